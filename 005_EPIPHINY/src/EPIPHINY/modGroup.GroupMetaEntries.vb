' Maintains XML metadata files that list group files, and the single-row header stored inside each
' group file, using DataSet.ReadXml and WriteXml as the read-modify-write step. Every function
' reports problems in a MessageBox and returns False, or an empty string, instead of throwing. A
' meta list file is created from an application template the first time it is written. After that,
' InsertAndSaveSingleGroupListToMeta and RemoveGroupFromMetaList keep at most one entry per group
' path. The template helpers show a modal download form when a template is missing under the
' application's Templates folder, and the XML or XSLT step only proceeds once that form reports
' success.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Collections.Generic
Imports System.Xml
Imports System.Xml.Schema

Imports System.Windows.Forms

Namespace EPIPHINY
Partial Module modGroup


    ''' <summary>
    ''' Upserts one group entry into the meta list file. It picks the template from the meta type,
    ''' loads the table named by strGivenMetaType, drops blank rows and any row whose GroupListPath
    ''' matches the given path (ignoring case), and then appends a fresh row built from the group
    ''' object. As a result, re-saving an existing group moves its entry to the end of the table
    ''' rather than editing it in place.
    ''' </summary>
    Public Function InsertAndSaveSingleGroupListToMeta(ByVal strGivenMetaType As String, ByVal objGivenGroupMetaInfo As EltaTix.clsGeneralGroup, ByVal strGivenDestinationPath As String) As Boolean

        If strGivenMetaType Is Nothing Then
            MessageBox.Show("Invalid meta name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Len(strGivenMetaType) = 0 Then
            MessageBox.Show("Empty meta name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' The template is copied only when the destination is absent, so an existing file keeps
        ' its rows. The Select compares upper-cased strings, so "parameterlistmeta" selects the
        ' same template as "ParameterListMeta".
        If File.Exists(strGivenDestinationPath) = False Then
            Select Case strGivenMetaType.ToUpper
                Case "LocationListMeta".ToUpper, "LocationPropertyMeta".ToUpper, "LayerPropertyMeta".ToUpper
                    If MakeCopyFromLatestTemplate_LocationGroupMeta(strGivenDestinationPath) = False Then
                        Return False
                    End If
                Case "ParameterListMeta".ToUpper, "ParameterPropertyMeta".ToUpper
                    If MakeCopyFromLatestTemplate_ParameterGroupMeta(strGivenDestinationPath) = False Then
                        Return False
                    End If
                Case "ValidValueListMeta".ToUpper
                    If MakeCopyFromLatestTemplate_ValiValueListMeta(strGivenDestinationPath) = False Then
                        Return False
                    End If
                Case Else
                    MessageBox.Show("invalid meta name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
            End Select
        End If

        Dim m_DataSet As New System.Data.DataSet
        Dim m_NewRow, m_Row As System.Data.DataRow
        Dim m_Table As New System.Data.DataTable

        Dim reader As XmlTextReader = Nothing
        Try
            reader = New XmlTextReader(strGivenDestinationPath)
            reader.XmlResolver = Nothing
            ' The XmlResolver was cleared before this load, so the reader does not resolve
            ' external resources while the DataSet infers or reads the tables.
            m_DataSet.Clear()
            m_DataSet.ReadXml(reader)
            m_Table = m_DataSet.Tables(strGivenMetaType)
            reader.Close()

            ' The template or existing file must contain an element table with the same name as
            ' the meta type; any other shape is rejected without writing.
            If m_Table Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If m_Table.Rows.Count <> 0 Then
                ' Walking from the last row down to row 0 means a deletion never changes the index
                ' of a row that has not been visited yet. A row counts as blank only when both its
                ' name and its path are empty; a row with a name but no path is kept unless the
                ' given path is also empty.
                For i As Integer = m_Table.Rows.Count - 1 To 0 Step -1
                    m_Row = m_Table.Rows(i)
                    Dim strInName As String = m_Row("GroupListName").ToString
                    Dim strInPath As String = m_Row("GroupListPath").ToString
                    If Len(strInPath) = 0 And Len(strInName) = 0 Then
                        m_Table.Rows(i).Delete()
                    Else
                        If objGivenGroupMetaInfo.GroupListPath.ToUpper = strInPath.ToUpper Then
                            m_Table.Rows(i).Delete()
                        End If
                    End If
                Next
            End If

            'add new 
            m_NewRow = m_Table.NewRow
            m_NewRow("GroupListName") = objGivenGroupMetaInfo.GroupListName.ToString
            m_NewRow("GroupListPath") = objGivenGroupMetaInfo.GroupListPath.ToString
            ' The boolean flags are stored as their ToString text ("True"/"False");
            ' GetDefaultAttributeTemplate later reads GroupListAsDefault back with CBool on that
            ' text.
            m_NewRow("GroupListCalibrated") = objGivenGroupMetaInfo.GroupListCalibrated.ToString
            m_NewRow("GroupListAsDefault") = objGivenGroupMetaInfo.GroupListAsDefault.ToString
            m_NewRow("GroupListAsLibrary") = objGivenGroupMetaInfo.GroupListAsLibrary.ToString
            m_NewRow("GroupListAvailable") = objGivenGroupMetaInfo.GroupListAvailable.ToString
            m_NewRow("GroupListAsShared") = objGivenGroupMetaInfo.GroupListAsShared.ToString
            m_NewRow("DataSetPath") = objGivenGroupMetaInfo.DataSetPath.ToString
            m_NewRow("GroupDescription") = objGivenGroupMetaInfo.GroupDescription.ToString
            m_NewRow("CreatedBy") = objGivenGroupMetaInfo.CreatedBy.ToString
            ' Both timestamps are written as text in the shared gC_GLOBALDATETIMEFORMAT pattern,
            ' matching the format used for the group file header below.
            m_NewRow("CreatedOn") = Format(objGivenGroupMetaInfo.CreatedOn, gC_GLOBALDATETIMEFORMAT)
            m_NewRow("LastModifiedBy") = objGivenGroupMetaInfo.LastModifiedBy.ToString
            m_NewRow("LastModifiedOn") = Format(objGivenGroupMetaInfo.LastModifiedOn, gC_GLOBALDATETIMEFORMAT)
            m_Table.Rows.Add(m_NewRow)
            ' Written without an inline schema, unlike SetAssociatedInfoToAnySingleGroupFile; the
            ' next load infers the columns again from the element names.
            m_DataSet.WriteXml(strGivenDestinationPath)
            m_Table.Dispose()
            m_DataSet.Dispose()

            Return True
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            ' Err.Description and Err.Number reflect the caught exception, so the message shows
            ' the underlying XML, IO or column error.
            MessageBox.Show("Error @ [Function_InsertAndSaveSingleGroupListToMeta]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function


    'to rewrite the meta group list
    Public Function RemoveGroupFromMetaList(ByVal strGivenMetaType As String, _
                                         ByVal strGivenGroupFilePath As String, _
                                         ByRef aGivenArrayListSavedGroupInfo As ArrayList, _
                                         ByVal strGivenDestinationPath As String, ByRef intReturnPosition As Integer) As Boolean

        ' intReturnPosition is reset to -1 before validation, so a caller that gets False from an
        ' input check still sees -1.
        Try
            intReturnPosition = -1
            If (strGivenMetaType Is Nothing) OrElse (Len(strGivenMetaType) = 0) Then
                MessageBox.Show("Empty meta group type.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If (strGivenGroupFilePath Is Nothing) OrElse (Len(strGivenGroupFilePath) = 0) Then
                MessageBox.Show("Empty group template path.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Searches the in-memory list from the end and stops at the first hit, so only one
            ' entry is removed: the last one whose path matches, ignoring case. For example, with
            ' paths [A, B, C] and a given path of "b", index 1 is removed, the list becomes [A, C]
            ' and intReturnPosition is 1.
            For i As Integer = aGivenArrayListSavedGroupInfo.Count - 1 To 0 Step -1
                ' Item(i) is an Object, and GroupListPath is resolved by late binding, which
                ' depends on Option Strict Off. Every element is expected to expose that property.
                If strGivenGroupFilePath.ToLower = aGivenArrayListSavedGroupInfo.Item(i).GroupListPath.ToLower Then
                    aGivenArrayListSavedGroupInfo.RemoveAt(i)
                    intReturnPosition = i
                    Exit For
                End If
            Next

            ' When no entry matched, nothing is written and the meta file on disk stays exactly as
            ' it was.
            If intReturnPosition = -1 Then
                'nothing to do
                Return True
            Else
                ' The whole meta file is rewritten from the trimmed list, so the file mirrors the
                ' caller's ArrayList after the removal.
                Return SaveGeneralGroupMeta(strGivenMetaType, aGivenArrayListSavedGroupInfo, strGivenDestinationPath)
            End If

        Catch ex As Exception
            MessageBox.Show("Error @ [Function_RemoveGroupFromMetaList]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function



    'return the template marked as DEFAULT, otherwise the last listed template (empty if none)
    Public Function GetDefaultAttributeTemplate(ByVal strGivenMetaType As String, _
                                                 ByVal strGivenMetaTemplatePath As String) As String
        ' strTemp holds the path of the most recent row that had a non-empty path. It becomes the
        ' fallback answer when no row is marked as default.
        Dim strTemp As String = ""
        Dim reader As XmlTextReader = Nothing
        Try
            ' A missing path or file is not reported; the caller simply gets an empty string.
            If strGivenMetaTemplatePath Is Nothing OrElse Len(strGivenMetaTemplatePath) = 0 OrElse File.Exists(strGivenMetaTemplatePath) = False Then
                Return strTemp
            End If
            reader = New XmlTextReader(strGivenMetaTemplatePath)
            reader.XmlResolver = Nothing
            Dim m_DataSet As New System.Data.DataSet
            Dim m_Row As System.Data.DataRow
            Dim m_Table As New System.Data.DataTable
            m_DataSet.Clear()
            m_DataSet.ReadXml(reader)
            m_Table = m_DataSet.Tables(strGivenMetaType)
            reader.Close()

            ' An absent table and an empty table both produce the same message and an empty
            ' result.
            If m_Table Is Nothing OrElse m_Table.Rows.Count = 0 Then
                MessageBox.Show("Attribute " & strGivenMetaType & " is not saved in meta file: " & strGivenMetaTemplatePath, g_objPublic.EPI_PRODUCTNAME, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return ""
            End If

            For i As Integer = 0 To m_Table.Rows.Count - 1
                m_Row = m_Table.Rows(i)
                ' Rows with a null or empty GroupListPath are skipped entirely and never become
                ' the fallback.
                If m_Row("GroupListPath") Is System.DBNull.Value OrElse Len(m_Row("GroupListPath").ToString) = 0 Then
                    Continue For
                End If

                strTemp = m_Row("GroupListPath").ToString

                ' Example: with rows A (AsDefault False), B (AsDefault empty) and C (AsDefault
                ' False), no row returns early, and the result is C. If A had been True, A would
                ' be returned at once, without looking at B or C.
                If m_Row("GroupListAsDefault") Is System.DBNull.Value OrElse Len(m_Row("GroupListAsDefault").ToString) = 0 Then
                    Continue For
                End If
                ' CBool parses the stored text "True"/"False". If the text cannot be converted,
                ' the exception is caught and the current row's path, already copied into strTemp,
                ' is returned.
                If CBool(m_Row("GroupListAsDefault").ToString) Then
                    Return strTemp
                End If
            Next

            Return strTemp
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strTemp
    End Function

    ''' <summary>
    ''' Rewrites the header of a group file as exactly one row in its "DataSet" table. The row holds
    ''' the data set path, the name, the description and the audit fields of the given group.
    ''' GroupListPath and the boolean flags are not written here; they live only in the meta list.
    ''' </summary>
    Public Function SetAssociatedInfoToAnySingleGroupFile(ByVal strGivenGroupTemplatePath As String, _
                                          ByVal strGivenPreferredDatabasePath As String, _
                                          ByVal objGivenGroup As EltaTix.clsGeneralGroup) As Boolean

        If Len(strGivenGroupTemplatePath) = 0 Or File.Exists(strGivenGroupTemplatePath) = False Then
            MessageBox.Show("File does not exist: " & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If
        If objGivenGroup Is Nothing OrElse strGivenGroupTemplatePath Is Nothing OrElse objGivenGroup.DataSetPath Is Nothing Then
            MessageBox.Show("Invalid input (NULL)", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' When the group's own data set path is empty or points to a missing file, the preferred
        ' path is used instead, but only if that file exists. Otherwise the old value is written
        ' unchanged. The substitution changes the caller's object, not only the file.
        If Len(objGivenGroup.DataSetPath) = 0 OrElse File.Exists(objGivenGroup.DataSetPath) = False Then
            If Len(strGivenPreferredDatabasePath) <> 0 Then
                If File.Exists(strGivenPreferredDatabasePath) Then
                    objGivenGroup.DataSetPath = strGivenPreferredDatabasePath
                End If
            End If
        End If

        Dim reader As XmlTextReader = Nothing
        Try


            reader = New XmlTextReader(strGivenGroupTemplatePath)
            reader.XmlResolver = Nothing

            Dim m_DataSet As New System.Data.DataSet
            Dim m_Row As System.Data.DataRow
            Dim m_Table As New System.Data.DataTable

            m_DataSet.Clear()
            m_DataSet.ReadXml(reader)
            m_Table = m_DataSet.Tables("DataSet")
            reader.Close()

            If m_Table Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' Clearing first guarantees that the header holds a single row, whatever the file
            ' contained before. Each column assigned below must already exist in the file's
            ' schema; a missing column throws and is caught below.
            m_Table.Rows.Clear()

            m_Row = m_Table.NewRow
            m_Row("DataSetPath") = objGivenGroup.DataSetPath
            m_Row("GroupListName") = objGivenGroup.GroupListName
            m_Row("GroupDescription") = objGivenGroup.GroupDescription
            m_Row("CreatedBy") = objGivenGroup.CreatedBy
            m_Row("CreatedOn") = Format(objGivenGroup.CreatedOn, gC_GLOBALDATETIMEFORMAT)
            m_Row("LastModifiedBy") = objGivenGroup.LastModifiedBy
            m_Row("LastModifiedOn") = Format(objGivenGroup.LastModifiedOn, gC_GLOBALDATETIMEFORMAT)

            m_Table.Rows.Add(m_Row)
            ' Accepting the changes leaves the new row in the Unchanged state before the write.
            m_Table.AcceptChanges()

            m_DataSet.AcceptChanges()
            ' Unlike the meta list, this file is written with its schema inline. The column
            ' definitions therefore travel with the file even when the header has no data.
            m_DataSet.WriteXml(strGivenGroupTemplatePath, System.Data.XmlWriteMode.WriteSchema)
            m_DataSet.Dispose()

            Return True
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            MessageBox.Show("Error @ [Function_SetAssociatedInfoToAnySingleGroupFile]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GC.Collect()
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The reverse of SetAssociatedInfoToAnySingleGroupFile. It reads row 0 of the "DataSet" table
    ''' into the group object, allocating one when the caller passes Nothing. A null path returns
    ''' False without any message.
    ''' </summary>
    Public Function ReadAssociatedInfoFromAnySingleGroupFile(ByVal strGivenGroupTemplatePath As String, _
                                          ByRef objReturnGroupList As EltaTix.clsGeneralGroup) As Boolean
        If strGivenGroupTemplatePath Is Nothing Then
            Return False
        End If
        If Len(strGivenGroupTemplatePath) = 0 Or File.Exists(strGivenGroupTemplatePath) = False Then
            MessageBox.Show("File does not exist: " & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If

        Dim reader As XmlTextReader = New XmlTextReader(strGivenGroupTemplatePath)
        reader.XmlResolver = Nothing
        Dim m_DataSet As New System.Data.DataSet
        Dim m_Row As System.Data.DataRow
        Dim m_Table As New System.Data.DataTable

        Try

            m_DataSet.Clear()
            m_DataSet.ReadXml(reader)
            m_Table = m_DataSet.Tables("DataSet")
            reader.Close()

            If m_Table Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If m_Table.Rows.Count = 0 Then
                MessageBox.Show("Format error." & vbCrLf & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Only the first row is used; additional rows, if any, are ignored.
            m_Row = m_Table.Rows(0)

            If (objReturnGroupList Is Nothing) Then
                objReturnGroupList = New EltaTix.clsGeneralGroup
            End If
            ' The object is reset before filling, so fields the file does not provide end up at
            ' InitializeAll's values, not at whatever the caller had set before.
            objReturnGroupList.InitializeAll()
            ' The group's path is never stored in its own header; it comes from the file location
            ' being read.
            objReturnGroupList.GroupListPath = strGivenGroupTemplatePath
            ' Each field is copied only when its column exists and is not DBNull, so files written
            ' with fewer columns still load, and the missing fields keep their reset values.
            If m_Table.Columns.Contains("GroupListName") AndAlso m_Row("GroupListName") IsNot System.DBNull.Value Then
                objReturnGroupList.GroupListName = m_Row("GroupListName").ToString
            End If
            If m_Table.Columns.Contains("DataSetPath") AndAlso m_Row("DataSetPath") IsNot System.DBNull.Value Then
                objReturnGroupList.DataSetPath = m_Row("DataSetPath").ToString
            End If
            If m_Table.Columns.Contains("GroupDescription") AndAlso m_Row("GroupDescription") IsNot System.DBNull.Value Then
                objReturnGroupList.GroupDescription = m_Row("GroupDescription").ToString
            End If
            If m_Table.Columns.Contains("CreatedBy") AndAlso m_Row("CreatedBy") IsNot System.DBNull.Value Then
                objReturnGroupList.CreatedBy = m_Row("CreatedBy").ToString
            End If
            If m_Table.Columns.Contains("LastModifiedBy") AndAlso m_Row("LastModifiedBy") IsNot System.DBNull.Value Then
                objReturnGroupList.LastModifiedBy = m_Row("LastModifiedBy").ToString
            End If
            ' IsDate checks that the stored text can be read as a date before converting it. CDate
            ' parses with the current culture; if that throws, the text is parsed again with the
            ' fixed culture held in g_myFixedCultureAsENUS.
            If m_Table.Columns.Contains("CreatedOn") AndAlso m_Row("CreatedOn") IsNot System.DBNull.Value _
                AndAlso IsDate(m_Row("CreatedOn")) Then

                Try
                    objReturnGroupList.CreatedOn = CDate(m_Row("CreatedOn").ToString)

                Catch ex As Exception
                    objReturnGroupList.CreatedOn = Date.Parse(m_Row("CreatedOn").ToString, g_myFixedCultureAsENUS)
                End Try
            End If
            If m_Table.Columns.Contains("LastModifiedOn") AndAlso m_Row("LastModifiedOn") IsNot System.DBNull.Value _
                AndAlso IsDate(m_Row("LastModifiedOn")) Then
                ' LastModifiedOn has only the current-culture CDate conversion; a failure here
                ' reaches the outer Catch, and the whole read returns False.
                objReturnGroupList.LastModifiedOn = CDate(m_Row("LastModifiedOn").ToString)
            End If
            m_DataSet.Dispose()

            Return True
        Catch ex As Exception
            reader.Close()
            MessageBox.Show("Error@[FUNCTION_ReadAssociatedInfoFromAnySingleGroupFile]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GC.Collect()
            Return False
        End Try
    End Function

    'generate HTML version of given meta
    'generate the HTML file based on the meta group list and the resolver (XSLT) file
    Public Function ConvertMetaGroupXMLtoSimpleHTML(ByVal intMetaIndex As Integer, ByVal strGivenMetaGroupListPath As String, _
                                              ByVal strGivenResolverFilePath As String, _
                                              ByRef strReturnSingleListFilePath As String) As Boolean
        ' Runs an XSLT transform that turns a meta list XML file into an HTML file. The output
        ' path defaults to a sibling file, and the stylesheet, when none is given, is chosen from
        ' intMetaIndex. The final output path is handed back through the ByRef argument.
        Try
            'Load up XSLT stylesheet
            Dim xsltSheet As New System.Xml.Xsl.XslCompiledTransform

            'assign the target path the data file
            'example: input: C:\abc\xxx.metalist.xml
            'output: c:\abc\xxx.html

            If Len(strReturnSingleListFilePath) = 0 Then
                strReturnSingleListFilePath = Path.GetDirectoryName(strGivenMetaGroupListPath) _
                                    & "\" & Path.GetFileNameWithoutExtension(strGivenMetaGroupListPath) & ".html"
            End If
            ' The index matters only when no stylesheet path is supplied: 0 selects the parameter
            ' stylesheet, 1 the location stylesheet, 2 the valid-value-list stylesheet and 3 the
            ' location property stylesheet. Any other value is rejected. Each choice is checked,
            ' and fetched if missing, before it is loaded.
            If Len(strGivenResolverFilePath) = 0 Then

                If intMetaIndex = 0 Then
                    'parameter
                    strGivenResolverFilePath = g_strApplPath & "\Templates\MetaParameter.xslt"
                    If CheckAndDownloadLatestTemplate_XSLT(strGivenResolverFilePath) = False Then
                        Return False
                    End If

                ElseIf intMetaIndex = 1 Then
                    '1: location path
                    strGivenResolverFilePath = g_strApplPath & "\Templates\MetaLocation.xslt"

                    If CheckAndDownloadLatestTemplate_XSLT(strGivenResolverFilePath) = False Then
                        Return False
                    End If

                ElseIf intMetaIndex = 2 Then
                    strGivenResolverFilePath = g_strApplPath & "\Templates\MetaValidValueList.xslt"

                    If CheckAndDownloadLatestTemplate_XSLT(strGivenResolverFilePath) = False Then
                        Return False
                    End If

                ElseIf intMetaIndex = 3 Then
                    strGivenResolverFilePath = g_strApplPath & "\Templates\MetaLocationProperty.xslt"

                    If CheckAndDownloadLatestTemplate_XSLT(strGivenResolverFilePath) = False Then
                        Return False
                    End If

                Else
                    MessageBox.Show("Invalid meta index: " & intMetaIndex, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            End If
            ' The resolver parameter is ByVal, so the chosen stylesheet path is not passed back to
            ' the caller.
            xsltSheet.Load(strGivenResolverFilePath)

            'Transform resulting HTML
            xsltSheet.Transform(strGivenMetaGroupListPath, strReturnSingleListFilePath)

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True at once when the file exists. Otherwise it shows the modal download form,
    ''' preloaded with the local path and the site address, and returns whatever SuccessfullyDone
    ''' reports. The file is not checked again after the form closes.
    ''' </summary>
    Public Function CheckAndDownloadLatestTemplate_XSLT(ByVal strGivenFilePath As String) As Boolean
        Try
            If File.Exists(strGivenFilePath) = False Then
                MessageBox.Show("XSLT template file is missing, " & vbCrLf & strGivenFilePath & vbCrLf & g_objPublic.EPI_PRODUCTNAME & " will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' SetValuesByLocalPath is given only the target local path and an empty second
                ' argument; the form works out the rest of the download from that item.
                Dim frmDownloader As New EltaTix.frmDownload
                Dim objDownloadItem As New EltaTix.clsDownloadItem
                objDownloadItem.SetValuesByLocalPath(strGivenFilePath, "")
                frmDownloader.UserSelectedDownloadItem = objDownloadItem
                frmDownloader.StatusMessage = "XSLT template file is missing, please download it from our web site."
                frmDownloader.UserURL = gObviroConst.WebUrl_ObviroWebSite
                frmDownloader.ShowDialog()
                If frmDownloader.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service (" & gObviroConst.Web_ObviroSupportEmail & ") for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ensures the parameter meta template exists, downloading it through the same modal form when
    ''' missing. It then copies the template over the destination, replacing any existing file
    ''' there. InsertAndSaveSingleGroupListToMeta relies on this copy to create a new parameter list
    ''' or property meta file.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_ParameterGroupMeta(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplate As String = g_strApplPath & "\Templates\MetaParameter.xml"
            If File.Exists(strTemplate) = False Then
                MessageBox.Show("XML template for ParameterGroup is missing, " & vbCrLf & strTemplate & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownloader As New EltaTix.frmDownload
                Dim objDownloadItem As New EltaTix.clsDownloadItem
                objDownloadItem.SetValuesByLocalPath(strTemplate, "")
                frmDownloader.UserSelectedDownloadItem = objDownloadItem
                frmDownloader.StatusMessage = "ParameterGroup template (xml file) is missing, please download it from our web site."
                frmDownloader.UserURL = gObviroConst.WebUrl_ObviroWebSite
                frmDownloader.ShowDialog()
                If frmDownloader.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            ' The overwrite flag is True, so calling this on an existing meta file discards its
            ' entries.
            File.Copy(strTemplate, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the meta version, but it copies the template for a single parameter group
    ''' file (Parameter.xml), overwriting the destination.
    ''' </summary>
    Public Function MakeCopyFromTemplate_ParameterGroupSingle(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplate As String = g_strApplPath & "\Templates\Parameter.xml"
            If File.Exists(strTemplate) = False Then
                MessageBox.Show("XML template for Parameter is missing, " & vbCrLf & strTemplate & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownloader As New EltaTix.frmDownload
                Dim objDownloadItem As New EltaTix.clsDownloadItem
                objDownloadItem.SetValuesByLocalPath(strTemplate, "")
                frmDownloader.UserSelectedDownloadItem = objDownloadItem
                frmDownloader.StatusMessage = "Parameter template (xml file) is missing, please download it from our web site."
                frmDownloader.UserURL = gObviroConst.WebUrl_ObviroWebSite
                frmDownloader.ShowDialog()
                If frmDownloader.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            File.Copy(strTemplate, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

 
End Module
End Namespace

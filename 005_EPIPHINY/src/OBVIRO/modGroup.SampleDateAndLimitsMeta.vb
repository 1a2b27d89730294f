Imports System.IO
Imports System.Xml
Imports System.Math
Imports System.Data

Namespace EPIPHINY
Partial Module modGroup

#Region "SaveSampleDateMeta (stores dates meta data in xml file)"
    ''' <summary>
    ''' Replaces the event list in a sample-date listing file with the given events. Each item is
    ''' read late-bound and must have all seven fields. A Nothing field raises an error that ends in
    ''' the Catch. Returns False on any failure, after showing a message.
    ''' </summary>
    Public Function SaveSampleDateMeta(ByVal aGivenEventList As ArrayList, _
                                            ByVal blnUsingEmptyTemplate As Boolean, _
                                            ByVal strGivenDestinationPath As String) As Boolean
        ' When an empty template is asked for, or the file is missing, the template copy must
        ' succeed before the file is read.
        If (blnUsingEmptyTemplate = True Or File.Exists(strGivenDestinationPath) = False) AndAlso Not (MakeCopyFromTemplate_SampleDate(strGivenDestinationPath)) Then
            Return False
        End If
        Dim objDataSet As New DataSet
        Dim objDataRow As DataRow
        Dim objDataTable As New DataTable
        Try
            Dim xmlFile As XmlTextReader
            xmlFile = New XmlTextReader(strGivenDestinationPath)
            Try
                ' No resolver is set, so external DTDs or entities referenced in the file are not
                ' fetched while reading.
                xmlFile.XmlResolver = Nothing
                objDataSet.Clear()
                objDataSet.ReadXml(xmlFile)
                ' The file must contain a DateListMeta table. Without it the save stops with a format
                ' error and the file is left as it was read.
                objDataTable = objDataSet.Tables("DateListMeta")
            Finally
                ' The reader is closed before WriteXml rewrites the same path, which would fail while
                ' the file is still open for reading.
                xmlFile.Close()
            End Try

            If objDataTable Is Nothing Then
                MessageBox.Show("Format error." & Chr(13) & Chr(10) & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Dim int_k As Integer
            ' The table keeps its columns from the file but loses all its rows, so the saved
            ' listing holds exactly the given events. Nothing is merged.
            objDataTable.Rows.Clear()
            Dim lngEventListCount As Integer = (aGivenEventList.Count)
            ' An empty event list does not write the cleared table. The file is replaced by a
            ' fresh template copy instead.
            If aGivenEventList.Count = 0 Then
                If (MakeCopyFromTemplate_SampleDate(strGivenDestinationPath)) Then
                    Return True
                Else
                    Return False
                End If
            Else
                For int_k = 0 To lngEventListCount - 1
                    objDataRow = objDataTable.NewRow
                    objDataRow("EventName") = aGivenEventList(int_k).EventName.ToString()
                    objDataRow("EventID") = aGivenEventList(int_k).EventID.ToString()
                    objDataRow("StartDate") = aGivenEventList(int_k).StartDate.ToString()
                    objDataRow("EndDate") = aGivenEventList(int_k).EndDate.ToString()
                    objDataRow("AsDefault") = aGivenEventList(int_k).AsDefault.ToString()
                    objDataRow("AsEvent") = aGivenEventList(int_k).AsEvent.ToString()
                    objDataRow("Comments") = aGivenEventList(int_k).Comments.ToString()
                    objDataTable.Rows.Add(objDataRow)
                Next
            End If
            objDataSet.WriteXml(strGivenDestinationPath)
            objDataSet.Dispose()
            objDataTable.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Function_SaveSampleDateMeta]" & Chr(13) & Chr(10) & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function
#End Region 'SaveSampleDateMeta (stores dates meta data in xml file)

#Region "MakeCopyFromTemplate_LimitsMeta (Copy the selected Template over when saving template"
    'Used to Create Meta File that stores Limits when none exists yet, so the data can be added to it
    Public Function MakeCopyFromTemplate_LimitsMeta(ByVal strGivenDestinationPath As String) As Boolean
        Try
            ' The template lives in the Templates folder under g_strApplPath.
            Dim strTemplateFileName As String = g_strApplPath & "\Templates\" & "MetaLimits.xml"
            If Not File.Exists(strTemplateFileName) Then
                MessageBox.Show("XML template for Limits Group is missing, " & Chr(13) & Chr(10) & strTemplateFileName & Chr(13) & Chr(10) & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim fDownload As New EltaTix.frmDownload
                Dim objDLItem As New EltaTix.clsDownloadItem
                ' The download item is given the template path, the same path that File.Copy reads
                ' from below.
                objDLItem.SetValuesByLocalPath(strTemplateFileName, "")

                fDownload.UserSelectedDownloadItem = objDLItem
                fDownload.StatusMessage = "LimitsGroup template (xml file) is missing, please download it from our web site."
                fDownload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                fDownload.ShowDialog()
                ' A reported success is not checked further. If the template is still absent,
                ' File.Copy throws and the Catch returns False.
                If fDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            ' Overwrite is on, so any existing listing at the destination is replaced. In this
            ' module it is only called when the file is missing, the path is empty, or an empty
            ' template is wanted.
            File.Copy(strTemplateFileName, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region 'MakeCopyFromTemplate_LimitsMeta (Copy the Template over)

#Region "SaveLimitsGroupMeta (Save/rewrite a Group to the group listing file"
    ''' <summary>
    ''' Rewrites the LimitsMeta table so that it holds exactly the given group. An empty group is
    ''' refused with False.
    ''' </summary>
    Public Function SaveLimitsGroupMeta(ByVal aGivenArrayListSavedGroupInfo As ArrayList, _
                                        ByVal blnUsingEmptyTemplate As Boolean, _
                                        ByVal strGivenDestinationPath As String) As Boolean
        ' When an empty template is asked for, or the file is missing, the template copy must
        ' succeed before the file is read.
        If (blnUsingEmptyTemplate = True Or File.Exists(strGivenDestinationPath) = False) AndAlso MakeCopyFromTemplate_LimitsMeta(strGivenDestinationPath) = False Then
            Return False
        End If
        Dim objDataSet As New DataSet
        Dim objDataRow As DataRow
        Dim objDataTable As New DataTable
        Try
            Dim xmlFile As XmlTextReader
            xmlFile = New XmlTextReader(strGivenDestinationPath)
            Try
                xmlFile.XmlResolver = Nothing
                objDataSet.Clear()
                objDataSet.ReadXml(xmlFile)
                objDataTable = objDataSet.Tables("LimitsMeta")
            Finally
                xmlFile.Close()
            End Try

            If objDataTable Is Nothing Then
                MessageBox.Show("Format error." & Chr(13) & Chr(10) & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Dim strAllcurrentAttributeValues As String = ""
            Dim int_i As Integer
            Dim int_k As Integer
            Dim intCurrentAttributeTotal As Integer
            ' Rows are cleared before the empty check, but the early return below writes nothing.
            ' An empty group therefore leaves the file as it was, unless an empty template was
            ' already copied over it at the top.
            objDataTable.Rows.Clear()
            If aGivenArrayListSavedGroupInfo.Count = 0 Then
                MessageBox.Show("Group is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            For int_k = 0 To aGivenArrayListSavedGroupInfo.Count - 1
                objDataRow = objDataTable.NewRow
                objDataRow("LimitsFileName") = aGivenArrayListSavedGroupInfo(int_k).LimitsFileName.ToString()
                objDataRow("LimitsFilePath") = aGivenArrayListSavedGroupInfo(int_k).LimitsFilePath.ToString()
                strAllcurrentAttributeValues = ""
                intCurrentAttributeTotal = (aGivenArrayListSavedGroupInfo(int_k).AllOtherMediumsTotal)
                If intCurrentAttributeTotal > 0 Then
                    For int_i = 0 To intCurrentAttributeTotal - 1
                        ' Packs the extra medium values behind the major medium, each one preceded
                        ' by its index marker. Example: MajorMedium "Water" with values "Soil" and
                        ' "Air" is stored as "Water[-#0]Soil[-#1]Air[-#2]".
                        strAllcurrentAttributeValues = strAllcurrentAttributeValues & "[-#" & CStr(int_i) & "]" & aGivenArrayListSavedGroupInfo(int_k).AllMediumValues(int_i)
                    Next 'int_i = 0 To intCurrentAttributeTotal - 1
                    ' The closing marker carrying the total count is needed because the reader
                    ' only takes a value that has a following marker. Without it the last value
                    ' would be lost.
                    strAllcurrentAttributeValues = strAllcurrentAttributeValues & "[-#" & CStr(intCurrentAttributeTotal) & "]"
                End If
                objDataRow("MajorMedium") = aGivenArrayListSavedGroupInfo(int_k).MajorMedium.ToString() & strAllcurrentAttributeValues
                objDataRow("IssuedDate") = aGivenArrayListSavedGroupInfo(int_k).IssuedDate.ToString()
                objDataRow("IssuedBy") = aGivenArrayListSavedGroupInfo(int_k).IssuedBy.ToString()
                ' Dates are written with gC_GLOBALDATETIMEFORMAT. The reader parses them back with
                ' CDate and falls back to en-US.
                objDataRow("CreatedOn") = Format(aGivenArrayListSavedGroupInfo(int_k).CreatedOn, gC_GLOBALDATETIMEFORMAT)
                objDataRow("CreatedBy") = aGivenArrayListSavedGroupInfo(int_k).CreatedBy.ToString()
                objDataRow("LastModifiedOn") = Format(aGivenArrayListSavedGroupInfo(int_k).LastModifiedOn, gC_GLOBALDATETIMEFORMAT)
                objDataRow("LastModifiedBy") = aGivenArrayListSavedGroupInfo(int_k).LastModifiedBy.ToString()
                objDataRow("Comments") = aGivenArrayListSavedGroupInfo(int_k).Comments.ToString()
                objDataTable.Rows.Add(objDataRow)
            Next
            objDataSet.WriteXml(strGivenDestinationPath)
            objDataTable.Dispose()
            objDataSet.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Function_SaveLimitsGroupMeta]" & Chr(13) & Chr(10) & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function
#End Region 'SaveLimitsGroupMeta (save Group to listing file)

#Region "Insert/save LimitsFile to listing file"
    ''' <summary>
    ''' Appends the given limits entries to the listing, skipping those whose path is already
    ''' listed.
    ''' </summary>
    Public Function InsertAndSaveLimitsGroupMeta(ByVal aGivenArrayListSavedGroupInfo As ArrayList, _
                                           ByVal strGivenDestinationPath As String) As Boolean
        ' Unlike SaveLimitsGroupMeta, existing entries are kept and new ones are appended.
        If File.Exists(strGivenDestinationPath) = False AndAlso Not (MakeCopyFromTemplate_LimitsMeta(strGivenDestinationPath)) Then
            Return False
        End If

        Dim objDataSet As New DataSet
        Dim objDataRow As DataRow
        Dim objDataTable As New DataTable
        Try
            Dim xmlFile As XmlTextReader
            xmlFile = New XmlTextReader(strGivenDestinationPath)
            Try
                xmlFile.XmlResolver = Nothing
                objDataSet.Clear()
                objDataSet.ReadXml(xmlFile)
                objDataTable = objDataSet.Tables("LimitsMeta")
            Finally
                xmlFile.Close()
            End Try

            If objDataTable Is Nothing Then
                MessageBox.Show("Format error." & Chr(13) & Chr(10) & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Dim objCurrentArrayList As New ArrayList
            Dim strCurrentLimitsFileName As String
            Dim strCurrentLimitsPath As String

            objCurrentArrayList.Clear()
            Dim bln_Keep As Boolean
            Dim int_j As Integer
            Dim int_k As Integer
            Dim int_i As Integer
            Dim strAllcurrentAttributeValues As String
            Dim intCurrentAttributeTotal As Integer
            Dim objCurrentLimits As EltaTix.clsLimitsFile
            For int_i = 0 To objDataTable.Rows.Count - 1 'Cell to check if the path already exists
                objDataRow = objDataTable.Rows(int_i)
                strCurrentLimitsFileName = objDataRow("LimitsFileName").ToString()
                strCurrentLimitsPath = objDataRow("LimitsFilePath").ToString()
                ' Rows with both name and path empty are dropped and take no part in the duplicate
                ' check.
                If Len(strCurrentLimitsFileName) = 0 And Len(strCurrentLimitsPath) = 0 Then
                    objDataTable.Rows(int_i).Delete()
                Else
                    objCurrentLimits = New EltaTix.clsLimitsFile(strCurrentLimitsFileName, strCurrentLimitsPath)
                    objCurrentArrayList.Add(objCurrentLimits)
                End If
            Next
            ' With an empty list the file is still rewritten, minus those blank rows.
            If aGivenArrayListSavedGroupInfo.Count > 0 Then
                For int_i = 0 To aGivenArrayListSavedGroupInfo.Count - 1
                    ' The new row is created before the duplicate check but is only added when
                    ' kept, so a duplicate adds nothing to the file.
                    objDataRow = objDataTable.NewRow
                    objDataRow("LimitsFileName") = aGivenArrayListSavedGroupInfo(int_i).LimitsFileName.ToString()
                    objDataRow("LimitsFilePath") = aGivenArrayListSavedGroupInfo(int_i).LimitsFilePath.ToString()
                    bln_Keep = True
                    For int_k = 0 To objCurrentArrayList.Count - 1
                        ' An entry is a duplicate when its path matches an existing row, ignoring
                        ' case. The file name is not compared. Given entries are checked only
                        ' against rows already in the file, not against each other.
                        If aGivenArrayListSavedGroupInfo(int_i).LimitsFilePath.ToUpper() = objCurrentArrayList(int_k).LimitsFilePath.ToUpper() Then
                            bln_Keep = False
                            Exit For
                        End If
                    Next
                    If bln_Keep = True Then
                        strAllcurrentAttributeValues = ""
                        intCurrentAttributeTotal = (aGivenArrayListSavedGroupInfo(int_i).AllOtherMediumsTotal)
                        If intCurrentAttributeTotal > 0 Then
                            For int_j = 0 To intCurrentAttributeTotal - 1
                                ' Same packed form as in SaveLimitsGroupMeta, so
                                ' ReadLimitsMetaAndAutoClean reads entries written by either
                                ' function.
                                strAllcurrentAttributeValues = strAllcurrentAttributeValues & "[-#" & CStr(int_j) & "]" & aGivenArrayListSavedGroupInfo(int_i).AllMediumValues(int_j)
                            Next 'int_j = 0 To intCurrentAttributeTotal - 1
                            strAllcurrentAttributeValues = strAllcurrentAttributeValues & "[-#" & CStr(intCurrentAttributeTotal) & "]"
                        End If
                        objDataRow("MajorMedium") = aGivenArrayListSavedGroupInfo(int_i).MajorMedium.ToString() & strAllcurrentAttributeValues
                        objDataRow("IssuedDate") = aGivenArrayListSavedGroupInfo(int_i).IssuedDate.ToString()
                        objDataRow("IssuedBy") = aGivenArrayListSavedGroupInfo(int_i).IssuedBy.ToString()
                        objDataRow("CreatedOn") = Format(aGivenArrayListSavedGroupInfo(int_i).CreatedOn, gC_GLOBALDATETIMEFORMAT)
                        objDataRow("CreatedBy") = aGivenArrayListSavedGroupInfo(int_i).CreatedBy.ToString()
                        objDataRow("LastModifiedOn") = Format(aGivenArrayListSavedGroupInfo(int_i).LastModifiedOn, gC_GLOBALDATETIMEFORMAT)
                        objDataRow("LastModifiedBy") = aGivenArrayListSavedGroupInfo(int_i).LastModifiedBy.ToString()
                        objDataRow("Comments") = aGivenArrayListSavedGroupInfo(int_i).Comments.ToString()
                        objDataTable.Rows.Add(objDataRow)
                    End If
                Next
            End If
            objDataSet.WriteXml(strGivenDestinationPath)
            objDataTable.Dispose()
            objDataSet.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Function_InsertAndSaveLimitsGroupMeta]" & Chr(13) & Chr(10) & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function
#End Region 'Insert/save LimitsFile to listing file

#Region "ReadLimitsMetaAndAutoClean (Read a limits listing xml file and load the array)"
    ''' <summary>
    ''' Fills aReturnArrayList from a limits listing and removes entries whose limits file no longer
    ''' exists. strRetunrErrMsg holds the last problem found.
    ''' </summary>
    Public Function ReadLimitsMetaAndAutoClean(ByVal strGivenMetaFilePath As String, _
                                               ByRef aReturnArrayList As ArrayList, _
                                               Optional ByRef strRetunrErrMsg As String = "") As Boolean
        'To fill a ArrayList with names from Limits listing file
        Try
            If strGivenMetaFilePath Is Nothing OrElse Len(strGivenMetaFilePath) = 0 Then
                If Not MakeCopyFromTemplate_LimitsMeta(strGivenMetaFilePath) Then
                    strRetunrErrMsg = "Invalid template file path"
                    MessageBox.Show(strRetunrErrMsg, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            If File.Exists(strGivenMetaFilePath) = False Then
                If MakeCopyFromTemplate_LimitsMeta(strGivenMetaFilePath) = False Then
                    strRetunrErrMsg = "File does not exist: " & strGivenMetaFilePath
                    MessageBox.Show("File does not exist: " & Chr(13) & Chr(10) & strGivenMetaFilePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            Dim objDataSet As New DataSet
            Dim objDataRow As DataRow
            Dim objDataTable As New DataTable
            Dim xmlFile As XmlTextReader
            xmlFile = New XmlTextReader(strGivenMetaFilePath)
            Try
                xmlFile.XmlResolver = Nothing
                objDataSet.Clear()
                objDataSet.ReadXml(xmlFile)
            Finally
                xmlFile.Close()
            End Try
            If objDataSet.Tables("LimitsMeta") Is Nothing Then
                strRetunrErrMsg = "Invalid file format of Limits Meta File: " & strGivenMetaFilePath
                MessageBox.Show(strRetunrErrMsg, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If objDataSet.Tables("LimitsMeta").Rows.Count = 0 Then
                strRetunrErrMsg = "Empty Limits Meta File: " & strGivenMetaFilePath
                MessageBox.Show(strRetunrErrMsg, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            objDataTable = objDataSet.Tables("LimitsMeta")
            ' The caller's list is cleared only after the file passes the format and empty checks,
            ' so a False from those checks leaves it unchanged. It must not be Nothing.
            aReturnArrayList.Clear()
            Dim objLimits As EltaTix.clsLimitsFile
            Dim strLimitsFileName As String
            Dim strLimitsPath As String
            Dim strMajorMedium As String
            Dim strAllOtherMediums As String
            Dim strMediumName As String
            Dim strMediumNameTEMP As String
            Dim strMediumNameTEMP01 As String
            Dim intMediumCount As Integer
            ' Walks backwards so that deleting a row at 358 does not shift the rows still to be
            ' visited. The returned list therefore comes out in reverse file order.
            For int_i As Integer = objDataTable.Rows.Count - 1 To 0 Step -1
                objDataRow = objDataTable.Rows(int_i)

                ' Rows missing a file name or a path are skipped but kept in the file. Only rows
                ' whose path names a file that does not exist are deleted.
                If Not objDataRow("LimitsFileName") Is DBNull.Value AndAlso Len(objDataRow("LimitsFileName").ToString) <> 0 Then
                    strLimitsFileName = objDataRow("LimitsFileName").ToString
                    If Not objDataRow("LimitsFilePath") Is DBNull.Value AndAlso Len(objDataRow("LimitsFilePath")) <> 0 Then
                        strLimitsPath = objDataRow("LimitsFilePath").ToString()
                        ' File.Exists also returns False for a path that cannot be reached, such
                        ' as one without read permission, and such an entry is deleted too.
                        If File.Exists(strLimitsPath) Then
                            objLimits = New EltaTix.clsLimitsFile(strLimitsFileName, strLimitsPath)
                            strMajorMedium = objDataRow("MajorMedium").ToString
                            ' Decodes the packed form written by the save functions. Example:
                            ' "Water[-#0]Soil[-#1]Air[-#2]" gives MajorMedium "Water", then "Soil"
                            ' (between [-#0] and [-#1]) and "Air" (between [-#1] and [-#2]). The
                            ' loop stops when [-#3] is not found.
                            If Len(strMajorMedium) > 0 AndAlso InStr(strMajorMedium, "[-#", CompareMethod.Text) > 0 Then
                                strMediumName = Mid(strMajorMedium, 1, InStr(strMajorMedium, "[-#", CompareMethod.Text) - 1)
                                objLimits.MajorMedium = strMediumName
                                strAllOtherMediums = Mid(strMajorMedium, InStr(strMajorMedium, "[-#", CompareMethod.Text))
                                intMediumCount = 0
                                Do While Len(strAllOtherMediums) > 0 AndAlso InStr(strAllOtherMediums, "[-#", CompareMethod.Text) > 0
                                    strMediumNameTEMP = "[-#" & CStr(intMediumCount) & "]"
                                    strMediumNameTEMP01 = "[-#" & CStr(intMediumCount + 1) & "]"
                                    If InStr(strAllOtherMediums, strMediumNameTEMP01, CompareMethod.Text) > 0 Then
                                        objLimits.AddMediumName(Mid(strAllOtherMediums, InStr(strAllOtherMediums, strMediumNameTEMP) + Len(strMediumNameTEMP), InStr(strAllOtherMediums, strMediumNameTEMP01) - (InStr(strAllOtherMediums, strMediumNameTEMP) + Len(strMediumNameTEMP))))
                                        intMediumCount += 1
                                        strAllOtherMediums = Mid(strAllOtherMediums, InStr(strAllOtherMediums, strMediumNameTEMP01, CompareMethod.Text))
                                    Else
                                        strAllOtherMediums = ""
                                    End If
                                Loop
                            Else
                                objLimits.MajorMedium = strMajorMedium
                            End If
                            objLimits.IssuedDate = objDataRow("IssuedDate").ToString
                            objLimits.IssuedBy = objDataRow("IssuedBy").ToString
                            objLimits.CreatedBy = objDataRow("CreatedBy").ToString
                            objLimits.LastModifiedBy = objDataRow("LastModifiedBy").ToString
                            ' CDate parses with the current culture, and the en-US parse is the
                            ' fallback. A value that is not a date leaves the property unset.
                            If IsDate(objDataRow("CreatedOn").ToString) Then
                                Try
                                    objLimits.CreatedOn = CDate(objDataRow("CreatedOn").ToString)
                                Catch ex As Exception
                                    objLimits.CreatedOn = DateTime.Parse(objDataRow("CreatedOn").ToString, g_myFixedCultureAsENUS)
                                End Try
                            End If
                            If IsDate(objDataRow("LastModifiedOn").ToString) Then
                                Try
                                    objLimits.LastModifiedOn = CDate(objDataRow("LastModifiedOn").ToString)
                                Catch ex As Exception
                                    objLimits.LastModifiedOn = DateTime.Parse(objDataRow("LastModifiedOn").ToString, g_myFixedCultureAsENUS)
                                End Try
                            End If
                            objLimits.Comments = objDataRow("Comments").ToString
                            aReturnArrayList.Add(objLimits)
                        Else
                            ' Only the last removed path is kept in the message, and the function
                            ' still returns True.
                            strRetunrErrMsg = "Limits File does not exist and is removed from meta list: " & strLimitsPath
                            objDataTable.Rows(int_i).Delete()
                        End If
                    End If
                End If
            Next

            ' The file is always rewritten, so removed entries are gone for good even if the
            ' caller ignores the result.
            objDataSet.WriteXml(strGivenMetaFilePath, System.Data.XmlWriteMode.WriteSchema)
            objDataTable.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region 'ReadLimitsMetaAndAutoClean (fills the array from saved meta)


End Module
End Namespace

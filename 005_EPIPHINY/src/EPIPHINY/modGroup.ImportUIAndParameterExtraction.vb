' Keeps a list of import UI templates in an XML file, and prepares Access databases by making sure
' they hold the data table and the three dynamic tables named by gTLOCATION_Dynamic,
' gTPARAMETER_Dynamic and gTRESULT_Dynamic. It also turns parameter group rows from a database's
' tSystem table into group objects. When a template file is missing, a download dialog fetches it
' and the file is then copied to the target path. The XML save routines call that copy step before
' reading, so a missing destination file is replaced by the template first. The Access routines
' copy or append whole tables between database files with queries that name the other file by its
' path. Failures are shown in a message box and returned as False instead of being thrown.
Imports System.Data.OleDb
Imports System.Xml

Namespace EPIPHINY
Partial Module modGroup


    ''' <summary>
    ''' Returns True once the template XML has been copied over strGivenDestinationPath. If the
    ''' template is not in the application's Templates folder, the user is told and a download
    ''' dialog is shown for that local path. The copy goes ahead only after a successful download;
    ''' otherwise the method returns False and the destination is not touched.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_MetaImportUI(ByVal strGivenDestinationPath As String) As Boolean
        Dim strTemplatePath As String
        Dim fDownload As EltaTix.frmDownload
        Dim objDownLoadItem As EltaTix.clsDownloadItem
        Try
            strTemplatePath = modSystem.g_strApplPath & "\Templates\MetaUIImportTemplate.xml"

            If Not IO.File.Exists(strTemplatePath) Then
                MessageBox.Show("Meta UI Template for Import is missing, " _
                    & vbCrLf & strTemplatePath _
                    & vbCrLf & "will download it.", "ERROR", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                fDownload = New EltaTix.frmDownload
                objDownLoadItem = New EltaTix.clsDownloadItem
                ' The download item gets the template's local path, which is the same path the
                ' copy below reads from.
                objDownLoadItem.SetValuesByLocalPath(strTemplatePath, "")
                fDownload.UserSelectedDownloadItem = objDownLoadItem
                fDownload.StatusMessage = "The Meta Import UI Template (xml file) is missing, please download it from our web site."
                fDownload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                fDownload.ShowDialog()
                If Not fDownload.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", _
                              MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' The True argument allows an existing file to be overwritten. This is what lets
            ' callers reset a destination file to the empty template.
            IO.File.Copy(strTemplatePath, strGivenDestinationPath, True)
            Return True

        Catch ex As Exception
            ' Err.Description and Err.Number reflect the caught exception, so copy and IO failures
            ' are reported here instead of propagating.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                   MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ' input the object to be added in the array list
    Public Function SaveMetaImportUICollection(ByVal aGivenMetaUICollection As ArrayList, _
                                               ByVal blnUsingEmptyTemplate As Boolean, _
                                               ByVal strGivenDestinationPath As String) As Boolean

        ' Rewrites the whole ImportUITemplateList table from the collection. The template is
        ' copied first when the caller asks for an empty start or when the file is missing,
        ' because the table's columns come from the file that is read, not from code.
        If blnUsingEmptyTemplate Or Not IO.File.Exists(strGivenDestinationPath) Then
            If Not modGroup.MakeCopyFromLatestTemplate_MetaImportUI(strGivenDestinationPath) Then Return False
        End If


        Dim dsList As New DataSet
        Dim drList As System.Data.DataRow
        Dim dtList As New DataTable
        Dim intRowCount As Integer
        Try

            ' The file is read only to recover the DataSet layout (table and column names). Its
            ' existing rows are discarded below and replaced.
            Dim xmlFileReader As New System.Xml.XmlTextReader(strGivenDestinationPath)

            dsList.Clear()
            dsList.ReadXml(xmlFileReader)
            dtList = dsList.Tables("ImportUITemplateList")
            xmlFileReader.Close() : xmlFileReader = Nothing

            ' ReadXml infers tables from the XML content, so a file with no ImportUITemplateList
            ' element yields no table and is rejected as a format error.
            If dtList Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' An existing but empty table is rejected as well. Because all rows are replaced on
            ' save, a destination written from an empty collection fails one of these checks on a
            ' later call, unless blnUsingEmptyTemplate forces a fresh template copy.
            If dtList.Rows.Count = 0 Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Clearing the rows keeps the inferred columns, so each new row below has the same
            ' column set as the template.
            dtList.Rows.Clear()

            Dim objMetaUITemplate As clsMetaImportUITemplate


            ' Every item must be a clsMetaImportUITemplate. Any other object fails the assignment
            ' and goes to the Catch, which returns False before anything is written.
            For intRowCount = 0 To aGivenMetaUICollection.Count - 1
                objMetaUITemplate = aGivenMetaUICollection.Item(intRowCount)

                drList = dtList.NewRow

                drList("UIType") = objMetaUITemplate.UIType
                drList("UIName") = objMetaUITemplate.UIName
                drList("UITemplatePath") = objMetaUITemplate.UITemplatePath
                ' Boolean flags are stored as their text, "True" or "False", because columns
                ' inferred from XML without a schema hold strings.
                drList("UITemplateAvailable") = objMetaUITemplate.UITemplateAvailable.ToString
                drList("UITemplateAsDefault") = objMetaUITemplate.UITemplateAsDefault.ToString
                drList("UISystemFlag") = objMetaUITemplate.UISystemFlag.ToString

                dtList.Rows.Add(drList)

            Next

            ' WriteXml writes the entire DataSet back to the same path without an inline schema.
            ' Any other tables read from the file are written back with it.
            dsList.WriteXml(strGivenDestinationPath)

            dtList.Dispose() : dtList = Nothing
            dsList.Dispose() : dsList = Nothing

            Return True

        Catch ex As Exception
            MessageBox.Show("Write XML file failed (SaveMetaImportUICollection)." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds one template entry to the XML list unless a non-system entry with the same template
    ''' path, compared case-insensitively, is already there. Existing rows are left unchanged. The
    ''' file is written only when a row is actually added, but True is returned either way.
    ''' </summary>
    Public Function InsertAndSaveMetaImportUICollection(ByVal objGivenUITemplateList As clsMetaImportUITemplate, _
                                               ByVal strGivenDestinationPath As String) As Boolean

        If Not IO.File.Exists(strGivenDestinationPath) Then
            If Not modGroup.MakeCopyFromLatestTemplate_MetaImportUI(strGivenDestinationPath) Then Return False
        End If


        Dim dsList As New DataSet
        Dim drList As System.Data.DataRow
        Dim drExistingList As System.Data.DataRow
        Dim dtList As New DataTable
        Try

            Dim xmlFileReader As New System.Xml.XmlTextReader(strGivenDestinationPath)

            dsList.Clear()
            dsList.ReadXml(xmlFileReader)
            dtList = dsList.Tables("ImportUITemplateList")
            xmlFileReader.Close() : xmlFileReader = Nothing

            ' Unlike SaveMetaImportUICollection, this method accepts an empty table, so the first
            ' entry can be inserted into an empty list.
            If dtList Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim alstUITemplateList As New ArrayList

            ' The new row is built before the duplicate scan but added only if no match is found.
            ' Only type, name and path are filled in; the flag columns are left empty.
            drList = dtList.NewRow

            drList("UIType") = objGivenUITemplateList.UIType.ToString
            drList("UIName") = objGivenUITemplateList.UIName.ToString
            drList("UITemplatePath") = objGivenUITemplateList.UITemplatePath.ToString
            Dim intRowCount As Integer
            Dim objMetaUITemplate As clsMetaImportUITemplate
            Dim strUIType As String, strUIName As String, strUITemplatePath As String
            Dim blnInsertNewRecord As Boolean = True
            If dtList.Rows.Count > 0 Then
                For intRowCount = 0 To dtList.Rows.Count - 1
                    drExistingList = dtList.Rows.Item(intRowCount)
                    strUIType = drExistingList("UIType").ToString
                    ' Rows whose UIType is SYSTEM, in any letter case, are skipped. A system entry
                    ' therefore never blocks a user entry with the same path.
                    If strUIType.ToUpper = "SYSTEM".ToUpper Then Continue For
                    strUIName = drExistingList("UIName").ToString
                    strUITemplatePath = drExistingList("UITemplatePath").ToString
                    ' Rows with no type or no template path are not collected, so they never count
                    ' as duplicates.
                    If Not (Len(strUIType) = 0 Or Len(strUITemplatePath) = 0) Then
                        objMetaUITemplate = New clsMetaImportUITemplate(strUIType, strUIName, strUITemplatePath)
                        alstUITemplateList.Add(objMetaUITemplate)
                    End If

                    Dim intRowIndex As Integer
                    ' On each outer pass, the inner scan covers everything collected so far. Once
                    ' blnInsertNewRecord is False it stays False, so the outcome matches a single
                    ' scan after the loop. Example: existing paths A.xml and b.xml with a given
                    ' path of B.XML stop the insert at the second row.
                    For intRowIndex = 0 To alstUITemplateList.Count - 1
                        If objGivenUITemplateList.UITemplatePath.ToUpper = alstUITemplateList.Item(intRowIndex).UITemplatePath.ToUpper Then
                            blnInsertNewRecord = False
                            Exit For
                        End If
                    Next
                Next
            End If

            ' When a duplicate is found nothing is written, and the file on disk stays exactly as
            ' it was.
            If blnInsertNewRecord Then
                dtList.Rows.Add(drList)
                dsList.WriteXml(strGivenDestinationPath)
            End If

            dtList.Dispose() : dtList = Nothing
            dsList.Dispose() : dsList = Nothing

            Return True

        Catch ex As Exception
            MessageBox.Show("Write XML file failed (InsertAndSaveMetaImportUICollection)." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    '-----------------------------
    ' database functions
    '-----------------------------

    Public Function CheckEpiphinyTableFormat_Access(ByVal strGivenDBPath As String) As Boolean
        ' Prepares an Access database for use. The given file must exist, and the bundled template
        ' database, downloaded on demand like the XML template, supplies any missing table. An
        ' existing data table is only checked for its systemFlag and QAFlag fields. A missing data
        ' table, like each missing dynamic table, is copied whole from the template. The first
        ' failed copy ends the method with False, and tables copied before it stay in the
        ' database.
        Dim strEDBTemplatePath As String
        Dim fDownload As EltaTix.frmDownload
        Dim objDownLoadItem As EltaTix.clsDownloadItem
        Try

            strEDBTemplatePath = modSystem.g_strApplPath & "\Templates\Demo.mdb"

            If Not System.IO.File.Exists(strGivenDBPath) Then
                MessageBox.Show("Invalid file path: " & strGivenDBPath, "ERROR", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' The template is checked before any table work because every missing table below is
            ' copied from this file.
            If Not System.IO.File.Exists(strEDBTemplatePath) Then
                MessageBox.Show("Internal Access template is missing, " _
                    & vbCrLf & strEDBTemplatePath _
                    & vbCrLf & "will download it.", "ERROR", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                fDownload = New EltaTix.frmDownload
                objDownLoadItem = New EltaTix.clsDownloadItem
                objDownLoadItem.SetValuesByLocalPath(strEDBTemplatePath, "")
                fDownload.UserSelectedDownloadItem = objDownLoadItem
                fDownload.StatusMessage = "Internal Access template is missing, please download it from our web site."
                fDownload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                fDownload.ShowDialog()
                If Not fDownload.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", _
                              MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            If modGeneralDatabase.TableExistsInAccess(strGivenDBPath, gTDATA) Then
                ' The results of these field checks are not tested, so neither field check can
                ' make the method return False.
                modGeneralDatabase.FieldExistsInAccessTableWithAction(strGivenDBPath, gTDATA, "systemFlag", "")
                modGeneralDatabase.FieldExistsInAccessTableWithAction(strGivenDBPath, gTDATA, "QAFlag", "")
            Else
                If Not modGroup.CopyTableAround_Access(strEDBTemplatePath, strGivenDBPath, gTDATA) Then Return False
            End If

            If Not modGeneralDatabase.TableExistsInAccess(strGivenDBPath, gTLOCATION_Dynamic) Then
                If Not modGroup.CopyTableAround_Access(strEDBTemplatePath, strGivenDBPath, gTLOCATION_Dynamic) Then Return False
            End If
            If Not modGeneralDatabase.TableExistsInAccess(strGivenDBPath, gTPARAMETER_Dynamic) Then
                If Not modGroup.CopyTableAround_Access(strEDBTemplatePath, strGivenDBPath, gTPARAMETER_Dynamic) Then Return False
            End If
            If Not modGeneralDatabase.TableExistsInAccess(strGivenDBPath, gTRESULT_Dynamic) Then
                If Not modGroup.CopyTableAround_Access(strEDBTemplatePath, strGivenDBPath, gTRESULT_Dynamic) Then Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show("Failed in [CheckEpiphinyTableFormat]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces a table in the destination database with a full copy of the same-named table from
    ''' the source. If the source lacks the table, the method returns False before the destination
    ''' is touched. An existing destination table is dropped first because SELECT INTO creates the
    ''' table and fails if it already exists. If the drop succeeds and the copy then fails, the
    ''' destination is left without the table.
    ''' </summary>
    Public Function CopyTableAround_Access(ByVal strSourceDBPath As String, _
        ByVal strDesternationDBPath As String, ByVal strGivenTableName As String) As Boolean
        Dim strSQL As String
        Try
            If Not modGeneralDatabase.TableExistsInAccess(strSourceDBPath, strGivenTableName) Then Return False
            If modGeneralDatabase.TableExistsInAccess(strDesternationDBPath, strGivenTableName) Then
                If Not modGeneralDatabase.RunQueryInAccess("DROP TABLE [" & strGivenTableName & "]", strDesternationDBPath) Then Return False
            End If

            ' Access SQL lets the FROM clause name another database file as [path].[table]. The
            ' query runs on the destination connection and pulls the source columns and rows
            ' straight from the source file.
            strSQL = "Select * Into [" & strGivenTableName & "] FROM [" & strSourceDBPath & "].[" & strGivenTableName & "]"
            If Not modGeneralDatabase.RunQueryInAccess(strSQL, strDesternationDBPath) Then
                Return False
            End If
            Return True

        Catch ex As Exception
            MessageBox.Show("Failed in [CopyTableAround]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Appends every row of the source data table to the destination data table. If the destination
    ''' has no such table, the call falls back to CopyTableAround_Access, so the result is a full
    ''' copy rather than an append.
    ''' </summary>
    Public Function AppendTable_TDATA_Around_Access(ByVal strSourceDBPath As String, _
         ByVal strDesternationDBPath As String) As Boolean
        Dim strSQL As String
        Try
            If Not modGeneralDatabase.TableExistsInAccess(strSourceDBPath, gTDATA) Then Return False
            If Not modGeneralDatabase.TableExistsInAccess(strDesternationDBPath, gTDATA) Then
                Return CopyTableAround_Access(strSourceDBPath, strDesternationDBPath, gTDATA)
            End If

            ' The append runs on the destination connection and reads the source file through the
            ' [path].[table] form. Rows already in the destination are kept alongside the appended
            ' ones.
            strSQL = "INSERT INTO [" & gTDATA & "] SELECT " & gTDATA & ".* FROM [" & strSourceDBPath & "].[" & gTDATA & "]"
            If Not modGeneralDatabase.RunQueryInAccess(strSQL, strDesternationDBPath) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show("Failed in [Function_AppendTable_TDATA_Around]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Public Function DatasetContainsParameter(ByVal strGivenDatasetName As String, _
                                             ByVal objGivenParameter As EltaTix.clsParameter, _
                                             ByRef strReturnMsg As String) As Boolean
        ' Counts data table rows that match the parameter and builds a message for the caller.
        ' True means some count was above zero, and strReturnMsg then holds the text ending with a
        ' full stop. The first query matches the parameter name alone. The second widens the same
        ' WHERE clause with the CasNum value, the alternative names and the alternative CasNum
        ' values. strGivenDatasetName is used only in the message text.
        Try
            Dim intCounter As Integer
            strReturnMsg = ""

            ' GroupName
            ' ParameterName
            ' CasNum

            Dim strParameterName As String = objGivenParameter.ParameterName.ToString
            ' The name goes through SingleQuoteHandlder before it is placed directly into the SQL
            ' text. The returned message shows the text as that call left it.
            g_objConnString.SingleQuoteHandlder(0, strParameterName)

            ' astrReservedFieldTranslated_tData(3) is the column compared with the name here and
            ' with each alternative name below. Index 7 is the column compared with CasNum values,
            ' and index 0 is only counted.
            Dim strCriteria As String = " WHERE [" & astrReservedFieldTranslated_tData(3) & "] = " & strParameterName
            Dim strQuery As String = "SELECT Count(" + modTableStructure.astrReservedFieldTranslated_tData(0) + ") AS CountOfID FROM " & gTDATA & strCriteria
            ' TableAndFieldNameHandler receives the finished query together with the project's
            ' selected database type index, so it is called only after the whole SQL string is
            ' built.
            modSystem.g_objConnString.TableAndFieldNameHandler(modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex, strQuery)
            Dim strReturnValue As String = ""
            If modGeneralDatabase.RunQueryGeneralWithScalarReturn(strQuery, g_objConnString.ConnectionString, strReturnValue) Then
                If Len(strReturnValue) > 0 Then
                    ' A blank or zero result leaves strReturnMsg empty. Int fails on non-numeric
                    ' text, and that failure is caught below.
                    If Int(strReturnValue) > 0 Then
                        strReturnMsg = "Parameter " & strParameterName & " is found at Dataset " & strGivenDatasetName & " : " & strReturnValue & " records"
                    End If
                End If
            End If

            ' intCounter starts at -1 and acts as the flag for the second query. It becomes 0 when
            ' a CasNum exists and ends at the item total after either alternatives loop, so it
            ' stays -1 only when there is no CasNum and no alternatives. Example: with no CasNum
            ' and two alternative names, the loop leaves intCounter at 2 and the second query
            ' runs.
            intCounter = -1
            Dim strCasNum As String = ""

            If Len(objGivenParameter.CasNum) > 0 Then
                intCounter = 0
                strCasNum = objGivenParameter.CasNum
                g_objConnString.SingleQuoteHandlder(modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex, strCasNum)
                ' Each extra condition is joined with OR onto the name criterion, so the second
                ' count includes the rows already counted by the first query.
                strCriteria += " OR [" & astrReservedFieldTranslated_tData(7) & "] = " & strCasNum
            End If
            If objGivenParameter.AltNamesTotal > 0 Then
                For intCounter = 0 To objGivenParameter.AltNamesTotal - 1
                    strCasNum = objGivenParameter.AltNames(intCounter).ToString
                    g_objConnString.SingleQuoteHandlder(modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex, strCasNum)
                    strCriteria += " OR [" & astrReservedFieldTranslated_tData(3) & "] = " & strCasNum
                Next
            End If
            If objGivenParameter.AltCasNumsTotal > 0 Then
                For intCounter = 0 To objGivenParameter.AltCasNumsTotal - 1
                    strCasNum = objGivenParameter.AltCasNums(intCounter).ToString
                    g_objConnString.SingleQuoteHandlder(modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex, strCasNum)
                    strCriteria += " OR [" & astrReservedFieldTranslated_tData(7) & "] = " & strCasNum
                Next
            End If

            If intCounter >= 0 Then
                strQuery = "SELECT Count(" + modTableStructure.astrReservedFieldTranslated_tData(0) + ") AS CountOfID FROM " & gTDATA & strCriteria
                modSystem.g_objConnString.TableAndFieldNameHandler(modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex, strQuery)
                strReturnValue = ""
                If modGeneralDatabase.RunQueryGeneralWithScalarReturn(strQuery, g_objConnString.ConnectionString, strReturnValue) Then
                    If Len(strReturnValue) > 0 Then
                        If Int(strReturnValue) > 0 Then
                            If Len(strReturnMsg) = 0 Then
                                ' If the first count found nothing, the message starts with a line
                                ' break followed by the alternatives sentence. Otherwise the
                                ' alternatives count is appended to the first sentence. Example: 5
                                ' direct rows and 7 with alternatives give "... : 5 records and 7
                                ' records with possible alternatives."
                                strReturnMsg &= vbCrLf & "Parameter " & strParameterName & " is found at Dataset " & strGivenDatasetName & " : " & strReturnValue & " records with possible alternatives"
                            Else
                                strReturnMsg = strReturnMsg & " and " & strReturnValue & " records with possible alternatives"
                            End If
                        End If
                    End If
                End If
            End If

            If Len(strReturnMsg) > 0 Then
                strReturnMsg &= "."
                Return True
            Else : Return False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                 "Error in [Function_DatasetContainsParameter]", _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills the check list with one group object per distinct group name in tSystem rows of
    ''' category ParameterGroups whose Data differs from Qualifier. The query is grouped and ordered
    ''' by group name, so equal names arrive together. A case-insensitive compare with the previous
    ''' row is therefore enough to skip repeats. Parameters are not loaded here; each group records
    ''' only its name, target XML path, share flag, source database and user names.
    ''' </summary>
    Public Function ExtractParameterGroupsFromTSystem(ByVal cnnCurrentDB As OleDbConnection, _
                              ByVal strGivenDBPath As String, _
                              ByVal blnGivenShare As Boolean, _
                              ByVal objGivenCheckListBox As System.Windows.Forms.CheckedListBox, _
                              ByRef objGivenRichTextBox As RichTextBox) As Boolean

        Dim odaParameterGroup As New OleDbDataAdapter
        Dim strQuery As String

        Dim ocmSQL As New OleDbCommand
        ocmSQL.Connection = cnnCurrentDB

        Dim objParameterGroupDS As New DataSet
        Dim drParameterGroup As DataRow
        Dim intParameterGroupCount As Integer
        Dim objGeneralGroup As EltaTix.clsGeneralGroup
        Try
            strQuery = "SELECT tSystem.Data AS GroupName, tSystem.Qualifier As ParameterName, tSystem.Modifier3 As CasNum  " & _
                "FROM(tSystem)  GROUP BY tSystem.Category, tSystem.Data, tSystem.Qualifier, tSystem.Modifier3 " & _
                "HAVING(((tSystem.Category) = 'ParameterGroups') And ((tSystem.Data) <> [tSystem].[Qualifier]))  " & _
                "ORDER BY tSystem.Data, tSystem.Qualifier"
            odaParameterGroup.SelectCommand = New OleDbCommand(strQuery, cnnCurrentDB)
            objParameterGroupDS.Clear()
            odaParameterGroup.Fill(objParameterGroupDS)

            If objParameterGroupDS Is Nothing Then Return False
            ' With no matching rows, the method returns True without clearing the list box, so
            ' entries from an earlier call stay visible.
            If objParameterGroupDS.Tables(0).Rows.Count = 0 Then Return True
            objGivenCheckListBox.Items.Clear()
            Dim strGroup As String = ""
            Dim strGroupOriginal As String
            Dim strTempString As String
            For intParameterGroupCount = 0 To objParameterGroupDS.Tables(0).Rows.Count - 1
                drParameterGroup = objParameterGroupDS.Tables(0).Rows(intParameterGroupCount)
                strTempString = drParameterGroup("GroupName").ToString
                strGroupOriginal = strTempString
                If strTempString.ToUpper <> strGroup.ToUpper Then


                    ' strGroupOriginal goes through the name check while strTempString keeps the
                    ' tSystem text. When the check fails, a line naming both values is appended to
                    ' the rich text box.
                    If Not modGeneralDatabase.PassNameChecking(strGroupOriginal, False) Then
                        objGivenRichTextBox.Text = objGivenRichTextBox.Text & vbCrLf & " - Parameter Group Name changed from " & _
                                            strTempString & " to " & strGroupOriginal
                    End If


                    ' The group's file path is built from the checked name inside the project's
                    ' meta parameter directory. For example, a group named Metals maps to
                    ' Metals.xml in DirectoryOfMetaParameter.
                    objGeneralGroup = New EltaTix.clsGeneralGroup( _
                              strGroupOriginal, modSystem.MyProject.DirectoryOfMetaParameter & "\" & strGroupOriginal & ".xml", _
                              modSystem.g_objEpiphinyConfig.DefaultUserName)
                    objGeneralGroup.GroupListAsShared = blnGivenShare
                    objGeneralGroup.DataSetPath = strGivenDBPath
                    objGeneralGroup.GroupDescription = "Extracted from GEMS database system table (tSystem)"
                    objGeneralGroup.CreatedBy = modSystem.g_objEpiphinyConfig.DefaultUserName
                    objGeneralGroup.LastModifiedBy = modSystem.g_objEpiphinyConfig.DefaultUserName

                    ' When the checked name differs from the tSystem text, TempFlag and TempText
                    ' keep the tSystem text with the group.
                    If strGroupOriginal <> strTempString Then
                        objGeneralGroup.TempFlag = True
                        objGeneralGroup.TempText = strTempString
                    End If

                    ' strGroup stores the raw tSystem text, not the checked name, because the next
                    ' row is compared against the raw text.
                    strGroup = strTempString
                    objGivenCheckListBox.Items.Add(objGeneralGroup)
                End If

            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error in [Function_ExtractParameterGroupsFromTSystem]", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Public Function ExtractParameterGroupsFromTSystemByName(ByVal strGivenDBPath As String, _
                               ByVal blnGivenShare As Boolean, _
                               ByVal strGivenOriginalName As String, _
                               ByVal strGivenNewName As String) As Boolean

        ' Builds one parameter group from the tSystem rows of a single named group and saves it
        ' under a new name. The query filters on strGivenOriginalName, while the group object, its
        ' XML file and its meta entry use strGivenNewName. The parameter list is saved first, and
        ' the group is added to the meta list only if that save succeeds.
        Dim strQuery As String
        Dim alstParameterList As New ArrayList
        Dim alstParameterGroupList As New ArrayList

        Dim odaParameterGroup As New OleDbDataAdapter
        Dim ocmSQL As New OleDbCommand
        Dim objParameterGroupDS As New DataSet

        Dim drParameterGroup As DataRow
        Dim intParameterGroupCount As Integer

        Dim strGroupName As String

        Dim objGeneralGroup As EltaTix.clsGeneralGroup
        Dim objParameter As EltaTix.clsParameter
        Dim strParameterName As String, strTempCasNum As String, strCasNum As String

        ' Setting ConnectionFilePath changes the shared g_objConnString. After this call its
        ' ConnectionString points at strGivenDBPath for every other user of that object.
        g_objConnString.ConnectionFilePath = strGivenDBPath
        Dim strJetConnectionString As String = g_objConnString.ConnectionString

        Dim cnnCurrentDB As OleDbConnection

        cnnCurrentDB = New OleDbConnection( _
        strJetConnectionString)

        ' The connection is opened before the Try, so an open failure goes to the caller instead
        ' of the message box below.
        cnnCurrentDB.Open()
        ocmSQL.Connection = cnnCurrentDB

        Try
            strQuery = "SELECT tSystem.Data AS GroupName, tSystem.Qualifier As ParameterName, tSystem.Modifier3 As CasNum  FROM(tSystem)  " & _
                       "WHERE tSystem.Data = ? " & _
                       "GROUP BY tSystem.Category, tSystem.Data, tSystem.Qualifier, tSystem.Modifier3 " & _
                         "HAVING(((tSystem.Category) = 'ParameterGroups') And ((tSystem.Data) <> [tSystem].[Qualifier]))  " & _
                         "ORDER BY tSystem.Data, tSystem.Qualifier"

            odaParameterGroup.SelectCommand = New OleDbCommand(strQuery, cnnCurrentDB)
            ' OleDb binds parameters by position, so the single ? in the WHERE clause takes this
            ' value. The name @GroupName is not matched against the query text.
            odaParameterGroup.SelectCommand.Parameters.AddWithValue("@GroupName", strGivenOriginalName)
            objParameterGroupDS.Clear()
            odaParameterGroup.Fill(objParameterGroupDS)

            If objParameterGroupDS Is Nothing Then Return False
            ' With no rows, no group file and no meta entry are written, but True is still
            ' returned.
            If objParameterGroupDS.Tables(0).Rows.Count = 0 Then Return True

            alstParameterGroupList.Clear()
            alstParameterList.Clear()

            ' Only one group object is created, and it is the sole element of
            ' alstParameterGroupList passed to the meta save below.
            objGeneralGroup = New EltaTix.clsGeneralGroup( _
                              strGivenNewName, modSystem.MyProject.DirectoryOfMetaParameter & "\" & strGivenNewName & ".xml", _
                              modSystem.g_objEpiphinyConfig.DefaultUserName)
            objGeneralGroup.GroupListAsShared = blnGivenShare
            objGeneralGroup.DataSetPath = strGivenDBPath
            objGeneralGroup.GroupDescription = "Extracted from GEMS database system table (tSystem)"
            objGeneralGroup.CreatedBy = modSystem.g_objEpiphinyConfig.DefaultUserName
            objGeneralGroup.LastModifiedBy = modSystem.g_objEpiphinyConfig.DefaultUserName
            alstParameterGroupList.Add(objGeneralGroup)


            For intParameterGroupCount = 0 To objParameterGroupDS.Tables(0).Rows.Count - 1
                drParameterGroup = objParameterGroupDS.Tables(0).Rows(intParameterGroupCount)


                strGroupName = drParameterGroup("GroupName").ToString

                objParameter = New EltaTix.clsParameter
                objParameter.ParameterName = drParameterGroup("ParameterName").ToString

                strTempCasNum = drParameterGroup("CasNum").ToString

                ' The CasNum is stored without dashes and the dashed form is kept as an alias. For
                ' example, 12-34-5 becomes CasNum 12345 with alias 12-34-5. An empty value, or one
                ' made only of dashes, adds neither.
                strCasNum = strTempCasNum.Replace("-", "")
                If Len(strCasNum) <> 0 Then
                    objParameter.CasNum = strCasNum
                    objParameter.AddAliasParameterCasNum(strTempCasNum)
                End If

                alstParameterList.Add(objParameter)
            Next

            ' SaveParameterGroupSingle writes the parameter list to the group's own XML path. Only
            ' after it returns True is SelfCheckAvailable called and the group inserted into the
            ' ParameterListMeta list of the project's meta parameter template. A failure there
            ' also returns False.
            If SaveParameterGroupSingle(alstParameterList, True, objGeneralGroup.GroupListPath, objGeneralGroup, False) Then
                objGeneralGroup.SelfCheckAvailable()

                If Not InsertAndSaveGeneralGroupAsArrayListToMeta("ParameterListMeta", alstParameterGroupList, modSystem.MyProject.MetaParameterTemplate) Then Return False
            Else : Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error in [FUNCTION_ExtractParameterGroupsFromTSystemByName]", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Module
End Namespace

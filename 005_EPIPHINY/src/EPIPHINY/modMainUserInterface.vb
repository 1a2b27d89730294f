' Builds, saves and reloads two XML-backed lists for the main window: a valid-value list of major
' buttons and task menu entries, and a list of module shortcuts. Each list follows the same path.
' A Check routine picks a default path, copies a fresh template over the file when it is missing
' or a reset is asked for, and writes the built-in defaults into it. A Populate routine reads the
' file back through a DataSet into an ArrayList the caller passes in. Failures are shown in
' message boxes and reported as a False result rather than thrown. A last routine turns the main
' window's background image on or off depending on how many child windows are active.
Imports EltaTix
Imports System.IO

Namespace EPIPHINY
Module modMainUserInterface
#Region "Setup Main UI ValidValueList Arraylist"
    ''' <summary>
    ''' Fills aReturnArrayList with copies of the source items and returns True. It returns False
    ''' when the source is Nothing or empty, or when any step throws. The caller must pass an
    ''' existing ArrayList, because Clear is called on it. If it is Nothing, that call throws and
    ''' the handler reports the error and returns False.
    ''' </summary>
    Public Function CopyMainUIArrayList(ByVal aSourceArrayList As ArrayList, ByRef aReturnArrayList As ArrayList) As Boolean
        Try
            ' The target is cleared before the empty-source check, so an empty or missing source
            ' leaves the target empty rather than holding stale items.
            aReturnArrayList.Clear()
            If aSourceArrayList Is Nothing OrElse aSourceArrayList.Count = 0 Then
                CopyMainUIArrayList = False
                Exit Function
            End If

            Dim aNewItem As clsValidValueList
            For j As Integer = 0 To aSourceArrayList.Count - 1
                aNewItem = New clsValidValueList
                ' Each entry is a new clsValidValueList filled through CopyFrom. The returned list
                ' therefore holds its own objects and not the source's references, and replacing
                ' an entry in one list does not touch the other.
                aNewItem.CopyFrom(aSourceArrayList(j))
                aReturnArrayList.Add(aNewItem)
            Next

            CopyMainUIArrayList = True

        Catch ex As Exception
            ' Err.Description and Err.Number are the legacy VB error object, which the Catch block
            ' sets from the caught exception. The message box shows them in place of ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CopyMainUIArrayList = False
        End Try
    End Function

    ''' <summary>
    ''' Ensures the valid-value template exists at strGivenTemplatePath. When the file is absent or
    ''' blnUserAskingForceReset is True, it recreates the file from the latest template, rebuilds
    ''' the defaults in aReturnArrayList and saves them there. When the file already exists and no
    ''' reset is asked for, it returns True and leaves aReturnArrayList untouched. A caller that
    ''' needs the list must then load it with PopulateUISelectionArrayList.
    ''' </summary>
    Public Function CheckMainUITemplate(ByRef strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList, ByVal blnUserAskingForceReset As Boolean) As Boolean
        Try

            ' The path is ByRef, so a caller that passes an empty path gets the configured default
            ' path back in its own variable. Len of Nothing is 0 in VB, so both tests are true for
            ' Nothing.
            If strGivenTemplatePath Is Nothing Or Len(strGivenTemplatePath) = 0 Then
                strGivenTemplatePath = g_objEpiphinyConfig.DefaultUserInterfaceTemplate
            End If

            ' A forced reset overwrites an existing file, discarding whatever was saved there
            ' before.
            If Not File.Exists(strGivenTemplatePath) Or blnUserAskingForceReset Then
                ' If the template copy step reports failure, nothing is initialized or saved and
                ' False is returned.
                If Not MakeCopyFromLatestTemplate_ValiValueList(strGivenTemplatePath) Then
                    Return False
                End If
                'create ValidValueList doc
                If InitializeMainUIArrayList(aReturnArrayList) Then
                    ' The defaults just built in aReturnArrayList are saved to the same path. The
                    ' save result becomes this function's result, so the caller ends up with both
                    ' the file and the in-memory list holding the same default entries.
                    Return SaveValidValueListCollection(aReturnArrayList, False, strGivenTemplatePath)
                End If
            End If

            ' Reached when the file already exists and no reset was requested.
            Return True

        Catch ex As Exception
            MessageBox.Show("Error @[Function_CheckMainUITemplate]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the contents of the given list with the built-in default entries, 23 in all. There
    ''' are eight MajorButtons entries, one FirstWindow entry and fourteen MajorTasks entries.
    ''' Within each entry the name, valid value and description carry the same text. FieldDataFormat
    ''' carries a position number as a string, and FieldFlag is set per entry. Returns False only if
    ''' something throws, for example when the list passed in is Nothing.
    ''' </summary>
    Public Function InitializeMainUIArrayList(ByRef aReturnInstantArrayList As ArrayList) As Boolean
        Try
            aReturnInstantArrayList.Clear()
            Dim aItem As clsValidValueList

            '**************************************************************
            'Program area and command area (Major Buttons)
            '**************************************************************
            aItem = New clsValidValueList
            ' MajorButtons entries are numbered "0" to "7" in FieldDataFormat in the order they
            ' are added. Of the eight, only Import, Data and Query have FieldFlag True.
            aItem.FieldTableName = "MajorButtons"
            aItem.FieldName = "Project"
            aItem.FieldDataFormat = "0"
            aItem.FieldValidValue = "Project"
            aItem.FieldDescription = "Project"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorButtons"
            aItem.FieldName = "Import"
            aItem.FieldDataFormat = "1"
            aItem.FieldValidValue = "Import"
            aItem.FieldDescription = "Import"
            aItem.FieldFlag = True
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorButtons"
            aItem.FieldName = "Data"
            aItem.FieldDataFormat = "2"
            aItem.FieldValidValue = "Data"
            aItem.FieldDescription = "Data"
            aItem.FieldFlag = True
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorButtons"
            aItem.FieldName = "Query"
            aItem.FieldDataFormat = "3"
            aItem.FieldValidValue = "Query"
            aItem.FieldDescription = "Query"
            aItem.FieldFlag = True
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorButtons"
            aItem.FieldName = "Graph"
            aItem.FieldDataFormat = "4"
            aItem.FieldValidValue = "Graph"
            aItem.FieldDescription = "Graph"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorButtons"
            aItem.FieldName = "Report"
            aItem.FieldDataFormat = "5"
            aItem.FieldValidValue = "Report"
            aItem.FieldDescription = "Report"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorButtons"
            aItem.FieldName = "Export"
            aItem.FieldDataFormat = "6"
            aItem.FieldValidValue = "Export"
            aItem.FieldDescription = "Export"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorButtons"
            aItem.FieldName = "Module"
            aItem.FieldDataFormat = "7"
            aItem.FieldValidValue = "Module"
            aItem.FieldDescription = "Module"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            ' FirstWindow holds a single entry, Data, at position "0" with FieldFlag False.
            aItem.FieldTableName = "FirstWindow"
            aItem.FieldName = "Data"
            aItem.FieldDataFormat = "0"
            aItem.FieldValidValue = "Data"
            aItem.FieldDescription = "Data"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)


            '**************************************************************
            'Major menu list (Major tasks)
            '**************************************************************
            aItem = New clsValidValueList
            ' The first seven MajorTasks entries are numbered "0" to "6" and all have FieldFlag
            ' True.
            aItem.FieldTableName = "MajorTasks"
            aItem.FieldName = "Import GEMS V6 Dataset"
            aItem.FieldDataFormat = "0"
            aItem.FieldValidValue = "Import GEMS V6 Dataset"
            aItem.FieldDescription = "Import GEMS V6 Dataset"
            aItem.FieldFlag = True
            aReturnInstantArrayList.Add(aItem)

            Dim objItemDefineQuery As clsValidValueList
            objItemDefineQuery = New clsValidValueList
            objItemDefineQuery.FieldTableName = "MajorTasks"
            objItemDefineQuery.FieldName = "Define a Query"
            objItemDefineQuery.FieldDataFormat = "1"
            objItemDefineQuery.FieldValidValue = "Define a Query"
            objItemDefineQuery.FieldDescription = "Define a Query"
            objItemDefineQuery.FieldFlag = True
            aReturnInstantArrayList.Add(objItemDefineQuery)

            Dim objItemGraphQueryResult As clsValidValueList
            objItemGraphQueryResult = New clsValidValueList
            objItemGraphQueryResult.FieldTableName = "MajorTasks"
            objItemGraphQueryResult.FieldName = "Graph Query Result"
            objItemGraphQueryResult.FieldDataFormat = "2"
            objItemGraphQueryResult.FieldValidValue = "Graph Query Result"
            objItemGraphQueryResult.FieldDescription = "Graph Query Result"
            objItemGraphQueryResult.FieldFlag = True
            aReturnInstantArrayList.Add(objItemGraphQueryResult)

            Dim objItemReportQueryResult As clsValidValueList
            objItemReportQueryResult = New clsValidValueList
            objItemReportQueryResult.FieldTableName = "MajorTasks"
            objItemReportQueryResult.FieldName = "Make Report on Query Result"
            objItemReportQueryResult.FieldDataFormat = "3"
            objItemReportQueryResult.FieldValidValue = "Make Report on Query Result"
            objItemReportQueryResult.FieldDescription = "Make Report on Query Result"
            objItemReportQueryResult.FieldFlag = True
            aReturnInstantArrayList.Add(objItemReportQueryResult)


            Dim objItemCheckUpdate As clsValidValueList
            objItemCheckUpdate = New clsValidValueList
            objItemCheckUpdate.FieldTableName = "MajorTasks"
            objItemCheckUpdate.FieldName = "Check for Updates"
            objItemCheckUpdate.FieldDataFormat = "4"
            objItemCheckUpdate.FieldValidValue = "Check for Updates"
            objItemCheckUpdate.FieldDescription = "Check for Updates"
            objItemCheckUpdate.FieldFlag = True
            aReturnInstantArrayList.Add(objItemCheckUpdate)

            Dim aItemPrintLog As clsValidValueList
            aItemPrintLog = New clsValidValueList
            aItemPrintLog.FieldTableName = "MajorTasks"
            aItemPrintLog.FieldName = "Print Log"
            aItemPrintLog.FieldDataFormat = "5"
            aItemPrintLog.FieldValidValue = "Print Log"
            aItemPrintLog.FieldDescription = "Print Log"
            aItemPrintLog.FieldFlag = True
            aReturnInstantArrayList.Add(aItemPrintLog)


            Dim aItemSystemPreferences As clsValidValueList
            aItemSystemPreferences = New clsValidValueList
            aItemSystemPreferences.FieldTableName = "MajorTasks"
            aItemSystemPreferences.FieldName = "Change System Preferences"
            aItemSystemPreferences.FieldDataFormat = "6"
            aItemSystemPreferences.FieldValidValue = "Change System Preferences"
            aItemSystemPreferences.FieldDescription = "Change System Preferences"
            aItemSystemPreferences.FieldFlag = True
            aReturnInstantArrayList.Add(aItemSystemPreferences)

            aItem = New clsValidValueList
            ' A second run of seven MajorTasks entries restarts the numbering at "0" and runs to
            ' "6", all with FieldFlag False. FieldDataFormat alone therefore does not identify a
            ' task. For example, "0" is both "Import GEMS V6 Dataset" (flag True) and "Query
            ' Results Management" (flag False), so the pair of number and flag is what tells them
            ' apart.
            aItem.FieldTableName = "MajorTasks"
            aItem.FieldName = "Query Results Management"
            aItem.FieldDataFormat = "0"
            aItem.FieldValidValue = "Query Results Management"
            aItem.FieldDescription = "Query Results Management"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            Dim objItem As clsValidValueList
            objItem = New clsValidValueList
            objItem.FieldTableName = "MajorTasks"
            objItem.FieldName = "Review SQL"
            objItem.FieldDataFormat = "1"
            objItem.FieldValidValue = "Review SQL"
            objItem.FieldDescription = "Review SQL"
            objItem.FieldFlag = False
            aReturnInstantArrayList.Add(objItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorTasks"
            aItem.FieldName = "Create a New Parameter Group"
            aItem.FieldDataFormat = "2"
            aItem.FieldValidValue = "Create a New Parameter Group"
            aItem.FieldDescription = "Create a New Parameter Group"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorTasks"
            aItem.FieldName = "Open Valid Value List Editor"
            aItem.FieldDataFormat = "3"
            aItem.FieldValidValue = "Open Valid Value List Editor"
            aItem.FieldDescription = "Open Valid Value List Editor"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorTasks"
            aItem.FieldName = "Launch Aqua TrueVue"
            aItem.FieldDataFormat = "4"
            aItem.FieldValidValue = "Launch Aqua TrueVue"
            aItem.FieldDescription = "Launch Aqua TrueVue"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorTasks"
            aItem.FieldName = "Launch SampleOptimizer™"
            aItem.FieldDataFormat = "5"
            aItem.FieldValidValue = "Launch SampleOptimizer™"
            aItem.FieldDescription = "Launch SampleOptimizer™"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            aItem = New clsValidValueList
            aItem.FieldTableName = "MajorTasks"
            aItem.FieldName = "Launch Sensor Data Fast Lane"
            aItem.FieldDataFormat = "6"
            aItem.FieldValidValue = "Launch Sensor Data Fast Lane"
            aItem.FieldDescription = "Launch Sensor Data Fast Lane"
            aItem.FieldFlag = False
            aReturnInstantArrayList.Add(aItem)

            ' Reached only after all 23 entries were added without an exception.
            InitializeMainUIArrayList = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InitializeMainUIArrayList = False
        End Try
    End Function

    ''' <summary>
    ''' Loads the valid-value list from the XML file at strGivenTemplatePath into aReturnArrayList.
    ''' The file must contain a FieldsValidValueList table with at least one row. Each row becomes
    ''' one clsValidValueList, in file order. A missing or empty path, or a missing file, is handled
    ''' by rebuilding the file with defaults rather than failing.
    ''' </summary>
    Public Function PopulateUISelectionArrayList(ByVal strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        Try
            If Len(strGivenTemplatePath) = 0 Or Not File.Exists(strGivenTemplatePath) Then
                ' This calls CheckMainUITemplate with a forced reset, so the file is recreated and
                ' aReturnArrayList receives the default entries. The path is ByVal here, so a
                ' default path substituted by CheckMainUITemplate changes only this local copy and
                ' not the caller's variable.
                PopulateUISelectionArrayList = CheckMainUITemplate(strGivenTemplatePath, aReturnArrayList, True)
                Exit Function
            End If

            Dim aDataSet As DataSet
            aDataSet = New DataSet

            Dim aDataTable As DataTable
            aDataTable = New DataTable

            Dim objXMLReader As Xml.XmlTextReader
            objXMLReader = New Xml.XmlTextReader(strGivenTemplatePath)
            ' Setting XmlResolver to Nothing stops the reader from fetching external DTDs or
            ' entities that the file refers to.
            objXMLReader.XmlResolver = Nothing
            aDataSet.Clear()
            Try
                ' ReadXml infers tables and columns from the file. The Finally block closes the
                ' reader even when parsing throws, and the outer handler then reports the failure.
                aDataSet.ReadXml(objXMLReader)
            Finally
                objXMLReader.Close()
            End Try
            ' Tables returns Nothing when the file has no FieldsValidValueList elements. That case
            ' is handled as a format error below.
            aDataTable = aDataSet.Tables("FieldsValidValueList")
            objXMLReader.Close()
            If aDataTable Is Nothing Then
                ' A missing table is treated as a damaged file. The user is warned and the list is
                ' not rebuilt.
                MessageBox.Show("Format error." & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                PopulateUISelectionArrayList = False
                Exit Function
            ElseIf aDataTable.Rows.Count = 0 Then
                ' A table with no rows gets the same format-error warning and returns False. Any
                ' previous contents of aReturnArrayList are left in place, because the list is
                ' only cleared in the branch below.
                MessageBox.Show("Format error." & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                PopulateUISelectionArrayList = False
                Exit Function
            Else
                Dim dr As DataRow
                ' The list is cleared just before filling it. If a row fails midway, for example
                ' because a column is missing from the file, the handler returns False with the
                ' rows read so far still in the list.
                aReturnArrayList.Clear()
                For j As Integer = 0 To aDataTable.Rows.Count - 1
                    dr = aDataTable.Rows(j)
                    Dim objItem As New clsValidValueList
                    With objItem
                        ' A Nothing FieldTableName leaves the new item at its constructor
                        ' defaults, and it is still added to the list below.
                        If dr.Item("FieldTableName") Is Nothing Then
                        ElseIf Len(dr.Item("FieldTableName")) = 0 Then
                            ' An empty FieldTableName in any row makes the whole file count as
                            ' unusable. It is overwritten with a fresh template and defaults, and
                            ' aReturnArrayList is cleared again and refilled with the default
                            ' entries. Rows already read are discarded.
                            PopulateUISelectionArrayList = CheckMainUITemplate(strGivenTemplatePath, aReturnArrayList, True)
                            Exit Function
                        Else
                            .FieldTableName = dr.Item("FieldTableName")
                            .FieldName() = dr.Item("FieldName")
                            .FieldDataFormat() = dr.Item("FieldDataFormat")
                            .FieldValidValue() = dr.Item("FieldValidValue")
                            .FieldDescription() = dr.Item("FieldDescription")
                            ' An empty FieldFlag cell becomes False. Any other value is converted
                            ' to Boolean on assignment, so text such as "true" or "False" is
                            ' accepted.
                            If Len(dr.Item("FieldFlag").ToString) = 0 Then
                                .FieldFlag = False
                            Else
                                .FieldFlag = dr.Item("FieldFlag")
                            End If
                        End If
                    End With
                    ' Items are added in row order, so positions in the list match row positions
                    ' in the file.
                    aReturnArrayList.Add(objItem)
                Next

                aDataTable.Dispose()
                aDataSet.Dispose()

                PopulateUISelectionArrayList = True
            End If
        Catch ex As Exception
            MessageBox.Show("Error @[Function_PopulateUISelectionArrayList]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            PopulateUISelectionArrayList = False
        End Try
    End Function
#End Region

#Region "Setup Main Interface Menu Shortcut"
    ''' <summary>
    ''' Copies the ModuleShortcut.xml template from the application's Templates folder to
    ''' strGivenDestinationPath, overwriting any file already there. If the template is absent, it
    ''' first asks the user to download it through frmDownload. Returns False when the download is
    ''' not completed or when the copy throws.
    ''' </summary>
    Public Function MakeCopyFromTemplate_ModuleShortCut(ByVal strGivenDestinationPath As String) As Boolean
        Try
            ' The source always lives under the application path, independent of the destination
            ' chosen by the caller.
            Dim strSourceTemplate As String = g_strApplPath & "\Templates\ModuleShortcut.xml"
            If Not File.Exists(strSourceTemplate) Then
                MessageBox.Show("XML template for ModuleShortCut is missing, " & vbCrLf & strSourceTemplate & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim aFrmDownload As New frmDownload
                Dim objItem As New clsDownloadItem
                ' The download item is pointed at the expected local template path, so a completed
                ' download places the file where the copy below reads it.
                objItem.SetValuesByLocalPath(strSourceTemplate, "")
                aFrmDownload.UserSelectedDownloadItem = objItem
                aFrmDownload.StatusMessage = "ModuleShortcut template (xml file) is missing, please download it from our web site."
                ' The dialog is modal, so execution waits here until the user finishes or cancels
                ' the download.
                aFrmDownload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                aFrmDownload.ShowDialog()
                ' Only the dialog's SuccessfullyDone result is checked. If the file is still
                ' absent afterwards, File.Copy below throws FileNotFoundException, and the handler
                ' returns False.
                If Not aFrmDownload.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' True as the third argument lets the copy replace an existing destination file.
            File.Copy(strSourceTemplate, strGivenDestinationPath, True)
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the shortcut entries whose ModuleFlag is True into the ModuleShortcut table of the
    ''' XML file at strGivenDestinationPath. With blnUsingEmptyTemplate True, the file is first
    ''' replaced by a fresh template copy and the table's existing rows are dropped, so the file
    ''' ends up holding only the given entries. With it False, and the file already present, the new
    ''' rows are appended after the rows already in the file. Items are read late-bound, so each one
    ''' must expose the Module properties used below.
    ''' </summary>
    Public Function SaveModuleShortCut(ByVal aGivenArrayListSavedModuleShortCut As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean

        ' A fresh template copy is needed either when the caller wants a clean file or when there
        ' is no file to read yet.
        If blnUsingEmptyTemplate Or Not File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromTemplate_ModuleShortCut(strGivenDestinationPath) Then
                SaveModuleShortCut = False
                Exit Function
            End If
        End If

        ' This check runs after the template copy. An empty list therefore still leaves a freshly
        ' copied template at the destination, while returning False.
        If aGivenArrayListSavedModuleShortCut.Count = 0 Then
            MessageBox.Show("Module Shortcut is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Dim objXMLReader As Xml.XmlTextReader
        objXMLReader = New Xml.XmlTextReader(strGivenDestinationPath)
        ' The reader is created before the Try, so it is closed by hand both on success and in the
        ' handler.
        objXMLReader.XmlResolver = Nothing

        Dim aDataSet As DataSet
        aDataSet = New DataSet

        Dim aDataTable As DataTable
        aDataTable = New DataTable
        Try
            aDataSet.Clear()
            aDataSet.ReadXml(objXMLReader)
            ' The template has to supply the ModuleShortcut table and its columns. NewRow below
            ' relies on those inferred columns, so a template lacking them fails here or in the
            ' handler.
            aDataTable = aDataSet.Tables("ModuleShortcut")
            objXMLReader.Close()
            If aDataTable Is Nothing Then
                'hidden template have to be the correct one, otherwise, just quite.
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                SaveModuleShortCut = False
                Exit Function
            End If

            If blnUsingEmptyTemplate Then
                ' Dropping the template's own rows here means the file ends up holding only the
                ' rows built from the list below.
                aDataTable.Rows.Clear()
            End If

            Dim dr As DataRow

            For j As Integer = 0 To aGivenArrayListSavedModuleShortCut.Count - 1
                ' Only entries whose ModuleFlag is True are written. InitializeAllMenuShortcuts
                ' sets this flag on every entry it creates, so the defaults are all saved.
                If aGivenArrayListSavedModuleShortCut(j).ModuleFlag = True Then
                    dr = aDataTable.NewRow
                    dr.Item("ModuleSessionName") = aGivenArrayListSavedModuleShortCut(j).ModuleSessionName().ToString
                    dr.Item("ModuleName") = aGivenArrayListSavedModuleShortCut(j).ModuleName().ToString
                    dr.Item("ModuleDisplayName") = aGivenArrayListSavedModuleShortCut(j).ModuleDisplayName().ToString
                    dr.Item("ModuleDescription") = aGivenArrayListSavedModuleShortCut(j).ModuleDescription().ToString
                    ' CStr stores the Boolean as "True" or "False". PopulateModuleArrayList
                    ' converts that text back to a Boolean when it reads the file.
                    dr.Item("ModuleSelected") = CStr(aGivenArrayListSavedModuleShortCut(j).ModuleSelected())

                    aDataTable.Rows.Add(dr)
                End If
            Next

            ' WriteXml writes the whole DataSet to the path the reader came from. Any other tables
            ' that were in the file are written back along with the updated ModuleShortcut table.
            aDataSet.WriteXml(strGivenDestinationPath)

            ' AcceptChanges only marks the in-memory rows as unchanged. The file has already been
            ' written by this point.
            aDataTable.AcceptChanges()
            aDataSet.AcceptChanges()
            aDataSet.Dispose()

            SaveModuleShortCut = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            objXMLReader.Close()
            SaveModuleShortCut = False
        End Try
    End Function

    ''' <summary>
    ''' Ensures the module shortcut file exists, mirroring CheckMainUITemplate. When the file is
    ''' missing or blnGivenReset is True, it copies the template, builds the 20 default shortcuts
    ''' into aReturnArrayList and saves them with the empty-template option, so they replace the
    ''' template's rows. Otherwise it returns True without loading anything into aReturnArrayList.
    ''' </summary>
    Public Function CheckModuleTemplate(ByRef strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList, Optional ByVal blnGivenReset As Boolean = False) As Boolean
        Try
            If strGivenTemplatePath Is Nothing Or Len(strGivenTemplatePath) = 0 Then
                ' The path is ByRef, so the default location under MyProject.DirectoryOfMetaUI is
                ' passed back to the caller.
                strGivenTemplatePath = MyProject.DirectoryOfMetaUI & "\ModuleShortcut.xml"
            End If

            If Not File.Exists(strGivenTemplatePath) Or blnGivenReset Then
                ' The template is copied here, and SaveModuleShortCut below is called with
                ' blnUsingEmptyTemplate True, so it copies the template once more before clearing
                ' its rows.
                If Not MakeCopyFromTemplate_ModuleShortCut(strGivenTemplatePath) Then
                    Return False
                End If

                'create ModuleShortcut doc
                If InitializeAllMenuShortcuts(aReturnArrayList) Then
                    ' The save result is returned. On success the file contains exactly the 20
                    ' default rows.
                    Return SaveModuleShortCut(aReturnArrayList, True, strGivenTemplatePath)
                End If
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckModuleTemplate = False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the contents of the given list with 20 default clsModuleSelection entries, grouped
    ''' by ModuleSessionName. LocationTab and ParameterTab have 2 entries each, QueryWindowParameter
    ''' and QueryWindowLocation 5 each, and the start and end sample-date sessions 3 each. In each
    ''' of these six sessions exactly one entry has ModuleSelected True.
    ''' </summary>
    Public Function InitializeAllMenuShortcuts(ByRef aReturnInstantArrayList As ArrayList) As Boolean
        Try
            aReturnInstantArrayList.Clear()

            Dim objItem As clsModuleSelection

            '**************************************************************
            'QueryDefault
            '**************************************************************
            objItem = New clsModuleSelection
            ' For the two tab sessions, ModuleName is the display text itself. The query window
            ' entries below use compact identifiers as ModuleName instead.
            objItem.ModuleSessionName = "LocationTab"
            objItem.ModuleName = "Add a new sample location"
            objItem.ModuleDisplayName = "Add a new sample location"
            objItem.ModuleDescription = "Add a new sample location"
            objItem.ModuleSelected = True
            aReturnInstantArrayList.Add(objItem)

            objItem = New clsModuleSelection
            objItem.ModuleSessionName = "LocationTab"
            objItem.ModuleName = "Input a new location manually"
            objItem.ModuleDisplayName = "Input a new location manually"
            objItem.ModuleDescription = "Input a new location manually"
            objItem.ModuleSelected = False
            aReturnInstantArrayList.Add(objItem)

            objItem = New clsModuleSelection
            objItem.ModuleSessionName = "ParameterTab"
            objItem.ModuleName = "Create a new parameter"
            objItem.ModuleDisplayName = "Create a new parameter"
            objItem.ModuleDescription = "Create a new parameter"
            objItem.ModuleSelected = True
            aReturnInstantArrayList.Add(objItem)

            objItem = New clsModuleSelection
            objItem.ModuleSessionName = "ParameterTab"
            objItem.ModuleName = "Open Group Editor"
            objItem.ModuleDisplayName = "Open Group Editor"
            objItem.ModuleDescription = "Open Group Editor"
            objItem.ModuleSelected = False
            aReturnInstantArrayList.Add(objItem)


            '**************************************************************
            'Query Window Parameter
            '**************************************************************
            Dim objItemEditGroup As clsModuleSelection
            objItemEditGroup = New clsModuleSelection
            ' The parameter and location groups follow the same five-entry pattern: edit, view,
            ' select from, create new and set filter. Only the create-new entry is selected by
            ' default.
            objItemEditGroup.ModuleSessionName = "QueryWindowParameter"
            objItemEditGroup.ModuleName = "EditParameterGroup"
            objItemEditGroup.ModuleDisplayName = "Edit Parameter Group"
            objItemEditGroup.ModuleDescription = "Edit Parameter Group"
            objItemEditGroup.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemEditGroup)

            Dim objItemViewGroup As clsModuleSelection
            objItemViewGroup = New clsModuleSelection
            objItemViewGroup.ModuleSessionName = "QueryWindowParameter"
            objItemViewGroup.ModuleName = "ViewParameterGroup"
            objItemViewGroup.ModuleDisplayName = "View Parameter Group"
            objItemViewGroup.ModuleDescription = "View Parameter Group"
            objItemViewGroup.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemViewGroup)

            Dim objItemSelectFromParameterGroup As clsModuleSelection
            objItemSelectFromParameterGroup = New clsModuleSelection
            objItemSelectFromParameterGroup.ModuleSessionName = "QueryWindowParameter"
            objItemSelectFromParameterGroup.ModuleName = "SelectFromParameterGroup"
            objItemSelectFromParameterGroup.ModuleDisplayName = "Select From Parameter Group"
            objItemSelectFromParameterGroup.ModuleDescription = "Select From Parameter Group"
            objItemSelectFromParameterGroup.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemSelectFromParameterGroup)

            Dim objItemCreateParameterGroup As clsModuleSelection
            objItemCreateParameterGroup = New clsModuleSelection
            objItemCreateParameterGroup.ModuleSessionName = "QueryWindowParameter"
            objItemCreateParameterGroup.ModuleName = "CreateNewParameterGroup"
            objItemCreateParameterGroup.ModuleDisplayName = "Create New Parameter Group"
            objItemCreateParameterGroup.ModuleDescription = "Create New Parameter Group"
            objItemCreateParameterGroup.ModuleSelected = True
            aReturnInstantArrayList.Add(objItemCreateParameterGroup)

            Dim objItemSetParameterGroupFilter As clsModuleSelection
            objItemSetParameterGroupFilter = New clsModuleSelection
            objItemSetParameterGroupFilter.ModuleSessionName = "QueryWindowParameter"
            objItemSetParameterGroupFilter.ModuleName = "SetParameterGroupFilter"
            objItemSetParameterGroupFilter.ModuleDisplayName = "Set Parameter Group Filter"
            objItemSetParameterGroupFilter.ModuleDescription = "Set Parameter Group Filter"
            objItemSetParameterGroupFilter.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemSetParameterGroupFilter)

            Dim objItemEditLocationGroup As clsModuleSelection
            objItemEditLocationGroup = New clsModuleSelection
            objItemEditLocationGroup.ModuleSessionName = "QueryWindowLocation"
            objItemEditLocationGroup.ModuleName = "EditLocationGroup"
            objItemEditLocationGroup.ModuleDisplayName = "Edit Location Group"
            objItemEditLocationGroup.ModuleDescription = "Edit Location Group"
            objItemEditLocationGroup.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemEditLocationGroup)

            Dim objItemViewLocationGroup As clsModuleSelection
            objItemViewLocationGroup = New clsModuleSelection
            objItemViewLocationGroup.ModuleSessionName = "QueryWindowLocation"
            objItemViewLocationGroup.ModuleName = "ViewLocationGroup"
            objItemViewLocationGroup.ModuleDisplayName = "View Location Group"
            objItemViewLocationGroup.ModuleDescription = "View Location Group"
            objItemViewLocationGroup.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemViewLocationGroup)

            Dim objItemSelectFromLocationGroup As clsModuleSelection
            objItemSelectFromLocationGroup = New clsModuleSelection
            objItemSelectFromLocationGroup.ModuleSessionName = "QueryWindowLocation"
            objItemSelectFromLocationGroup.ModuleName = "SelectFromLocationGroup"
            objItemSelectFromLocationGroup.ModuleDisplayName = "Select From Location Group"
            objItemSelectFromLocationGroup.ModuleDescription = "Select From Location Group"
            objItemSelectFromLocationGroup.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemSelectFromLocationGroup)

            Dim objItemCreateLocationGroup As clsModuleSelection
            objItemCreateLocationGroup = New clsModuleSelection
            objItemCreateLocationGroup.ModuleSessionName = "QueryWindowLocation"
            objItemCreateLocationGroup.ModuleName = "CreateNewLocationGroup"
            objItemCreateLocationGroup.ModuleDisplayName = "Create New Location Group"
            objItemCreateLocationGroup.ModuleDescription = "Create New Location Group"
            objItemCreateLocationGroup.ModuleSelected = True
            aReturnInstantArrayList.Add(objItemCreateLocationGroup)

            Dim objItemSetLocationGroupFilter As clsModuleSelection
            objItemSetLocationGroupFilter = New clsModuleSelection
            objItemSetLocationGroupFilter.ModuleSessionName = "QueryWindowLocation"
            objItemSetLocationGroupFilter.ModuleName = "SetLocationGroupFilter"
            objItemSetLocationGroupFilter.ModuleDisplayName = "Set Location Group Filter"
            objItemSetLocationGroupFilter.ModuleDescription = "Set Location Group Filter"
            objItemSetLocationGroupFilter.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemSetLocationGroupFilter)


            '**************************************************************
            'Sample Date
            '**************************************************************
            Dim objItemNewSampleDateGroup_Start As clsModuleSelection
            objItemNewSampleDateGroup_Start = New clsModuleSelection
            ' The start and end sessions repeat the same three ModuleName values.
            ' ModuleSessionName is therefore what distinguishes, for example,
            ' CreateNewSampleDateGroup for the start date from the one for the end date.
            objItemNewSampleDateGroup_Start.ModuleSessionName = "QueryWindowSampleDate_Start"
            objItemNewSampleDateGroup_Start.ModuleName = "CreateNewSampleDateGroup"
            objItemNewSampleDateGroup_Start.ModuleDisplayName = "Create new sampleDate range"
            objItemNewSampleDateGroup_Start.ModuleDescription = "Create new sampleDate range"
            objItemNewSampleDateGroup_Start.ModuleSelected = True
            aReturnInstantArrayList.Add(objItemNewSampleDateGroup_Start)

            Dim objItemShowPredefinedSampleDateRange_Start As clsModuleSelection
            objItemShowPredefinedSampleDateRange_Start = New clsModuleSelection
            objItemShowPredefinedSampleDateRange_Start.ModuleSessionName = "QueryWindowSampleDate_Start"
            objItemShowPredefinedSampleDateRange_Start.ModuleName = "ShowPredefinedSampleDateRange"
            objItemShowPredefinedSampleDateRange_Start.ModuleDisplayName = "Show pre-defined sampleDate range"
            objItemShowPredefinedSampleDateRange_Start.ModuleDescription = "Show pre-defined sampleDate range"
            objItemShowPredefinedSampleDateRange_Start.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemShowPredefinedSampleDateRange_Start)

            Dim objItemShowPredefinedSampleDateRangeUntil_Start As clsModuleSelection
            objItemShowPredefinedSampleDateRangeUntil_Start = New clsModuleSelection
            objItemShowPredefinedSampleDateRangeUntil_Start.ModuleSessionName = "QueryWindowSampleDate_Start"
            objItemShowPredefinedSampleDateRangeUntil_Start.ModuleName = "ShowPredefinedSampleDateRangeUntil"
            objItemShowPredefinedSampleDateRangeUntil_Start.ModuleDisplayName = "Show pre-defined sampleDate range until the selected date/time"
            objItemShowPredefinedSampleDateRangeUntil_Start.ModuleDescription = "Show pre-defined sampleDate range until the selected date/time"
            objItemShowPredefinedSampleDateRangeUntil_Start.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemShowPredefinedSampleDateRangeUntil_Start)

            Dim objItemNewSampleDateGroup_End As clsModuleSelection
            objItemNewSampleDateGroup_End = New clsModuleSelection
            objItemNewSampleDateGroup_End.ModuleSessionName = "QueryWindowSampleDate_End"
            objItemNewSampleDateGroup_End.ModuleName = "CreateNewSampleDateGroup"
            objItemNewSampleDateGroup_End.ModuleDisplayName = "Create new sampleDate range"
            objItemNewSampleDateGroup_End.ModuleDescription = "Create new sampleDate range"
            objItemNewSampleDateGroup_End.ModuleSelected = True
            aReturnInstantArrayList.Add(objItemNewSampleDateGroup_End)

            Dim objItemShowPredefinedSampleDateRange_End As clsModuleSelection
            objItemShowPredefinedSampleDateRange_End = New clsModuleSelection
            objItemShowPredefinedSampleDateRange_End.ModuleSessionName = "QueryWindowSampleDate_End"
            objItemShowPredefinedSampleDateRange_End.ModuleName = "ShowPredefinedSampleDateRange"
            objItemShowPredefinedSampleDateRange_End.ModuleDisplayName = "Show pre-defined sampleDate range"
            objItemShowPredefinedSampleDateRange_End.ModuleDescription = "Show pre-defined sampleDate range"
            objItemShowPredefinedSampleDateRange_End.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemShowPredefinedSampleDateRange_End)

            Dim objItemShowPredefinedSampleDateRangeUntil_End As clsModuleSelection
            objItemShowPredefinedSampleDateRangeUntil_End = New clsModuleSelection
            objItemShowPredefinedSampleDateRangeUntil_End.ModuleSessionName = "QueryWindowSampleDate_End"
            objItemShowPredefinedSampleDateRangeUntil_End.ModuleName = "ShowPredefinedSampleDateRangeUntil"
            objItemShowPredefinedSampleDateRangeUntil_End.ModuleDisplayName = "Show pre-defined sampleDate range until the selected date/time"
            objItemShowPredefinedSampleDateRangeUntil_End.ModuleDescription = "Show pre-defined sampleDate range until the selected date/time"
            objItemShowPredefinedSampleDateRangeUntil_End.ModuleSelected = False
            aReturnInstantArrayList.Add(objItemShowPredefinedSampleDateRangeUntil_End)

            ' Every entry is flagged only after all 20 are added. SaveModuleShortCut writes
            ' flagged entries only, so without this loop the saved defaults would be empty. Items
            ' are late-bound from the ArrayList.
            For j As Integer = 0 To aReturnInstantArrayList.Count - 1
                aReturnInstantArrayList.Item(j).ModuleFlag = True
            Next

            InitializeAllMenuShortcuts = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InitializeAllMenuShortcuts = False
        End Try
    End Function
    ''' <summary>
    ''' Reads the ModuleShortcut table from the XML file at strGivenShortcutTemplatePath into
    ''' aReturnArrayList, one clsModuleSelection per usable row, in file order. Returns False when
    ''' the table is missing or empty, or when reading throws. It does not rebuild the file in these
    ''' cases; CheckModuleTemplate does that.
    ''' </summary>
    Public Function PopulateModuleArrayList(ByVal strGivenShortcutTemplatePath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        Dim objXMLReader As Xml.XmlTextReader
        objXMLReader = New Xml.XmlTextReader(strGivenShortcutTemplatePath)
        ' Setting XmlResolver to Nothing keeps the reader from fetching external DTDs or entities
        ' that the file refers to.
        objXMLReader.XmlResolver = Nothing

        Dim aDataSet As DataSet
        aDataSet = New DataSet

        Dim aDataTable As DataTable
        aDataTable = New DataTable

        Try
            ' The list is cleared up front, so every failure below leaves it empty or partly
            ' filled rather than holding the caller's previous entries.
            aReturnArrayList.Clear()

            aDataSet.Clear()
            aDataSet.ReadXml(objXMLReader)
            ' Tables returns Nothing when the file has no ModuleShortcut elements, which is
            ' reported below as a format error.
            aDataTable = aDataSet.Tables("ModuleShortcut")
            objXMLReader.Close()

            If aDataTable Is Nothing Then
                MessageBox.Show("ModuleShortcut format error.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                PopulateModuleArrayList = False
                Exit Function
            ElseIf aDataTable.Rows.Count = 0 Then
                MessageBox.Show("ModuleShortcut template is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                PopulateModuleArrayList = False
                Exit Function
            Else
                Dim dr As DataRow
                Dim blnPotentialModuleFlag As Boolean
                Dim strSourceTemplateDescription As String
                Dim strSessionName As String
                Dim strModuleName As String
                Dim strModuleDescription As String
                For j As Integer = 0 To aDataTable.Rows.Count - 1
                    dr = aDataTable.Rows(j)
                    Dim objItem As clsModuleSelection
                    strSessionName = dr.Item("ModuleSessionName").ToString
                    strModuleName = dr.Item("ModuleName").ToString
                    strModuleDescription = dr.Item("ModuleDisplayName").ToString
                    ' A row with both session name and module name empty is skipped instead of
                    ' producing a blank shortcut.
                    If Len(strSessionName) = 0 And Len(strModuleName) = 0 Then
                        Continue For
                    ElseIf Len(strModuleDescription) = 0 Then
                        ' When the display name is empty, the module name is shown instead. For
                        ' example, a row with ModuleName "EditLocationGroup" and no display name
                        ' shows "EditLocationGroup".
                        strModuleDescription = strModuleName
                    End If

                    ' The text is converted to Boolean on assignment. "True" and "False", as
                    ' SaveModuleShortCut writes them, convert cleanly. An empty cell raises a cast
                    ' error, which sends the whole read to the handler and returns False.
                    blnPotentialModuleFlag = dr.Item("ModuleSelected").ToString
                    strSourceTemplateDescription = dr.Item("ModuleDescription").ToString
                    ' The display name goes in as the third argument and the file's
                    ' ModuleDescription as the fourth. The last argument is True for every row
                    ' read.
                    objItem = New clsModuleSelection(strSessionName, strModuleName, strModuleDescription, strSourceTemplateDescription, blnPotentialModuleFlag, True)
                    aReturnArrayList.Add(objItem)
                Next

                ' The DataSet and table are only scratch space for parsing. The list already holds
                ' new objects built from plain strings, so clearing and disposing here does not
                ' affect it.
                aDataTable.Clear()
                aDataTable.Dispose()
                aDataSet.Dispose()

                PopulateModuleArrayList = True
            End If

        Catch ex As Exception
            MessageBox.Show("ModuleShortcut template reader failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            objXMLReader.Close()
            PopulateModuleArrayList = False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Counts how many child windows are loaded and active, and toggles the main window's
    ''' background image from that count. All open result and graph windows together add only one to
    ''' the count. With 0 the image is turned on, with 1 it is turned off, and with 2 or more it is
    ''' left as it is. For example, an active query window plus two result windows counts 2, so the
    ''' image keeps its current state.
    ''' </summary>
    Public Sub SetMainFormBackgroundImage()
        Try
            Dim aCounter As Integer = 0
            If frmMyProject.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then aCounter += 1
            If frmMyDataMain.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then aCounter += 1
            If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then aCounter += 1
            If frmMyGraphMain.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then aCounter += 1
            If frmMyModuleMain.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then aCounter += 1
            If frmMyImportMain.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then aCounter += 1
            If frmMyReportMain.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then aCounter += 1
            If frmMyQuerySqlView.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then aCounter += 1
            If frmAllResultForms.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then aCounter += 1
            ' Result and graph windows are tracked in collections rather than by a status value,
            ' so any non-empty collection adds one.
            If g_aFrmResult.Count > 0 OrElse g_aFrmGraph.Count > 0 Then aCounter += 1

            If aCounter = 0 Then
                frmMyMainWindow.TurnOnMainWindowBackgroundImage()
            ElseIf aCounter = 1 Then
                'either only project window is on front and active or the number of active windows is 0
                frmMyMainWindow.TurnOffMainWindowBackgroundImage()
            End If
        Catch ex As Exception
            'do nothing since this function is just cosmetique
        End Try
    End Sub
End Module
End Namespace

' Implements the context-menu and open actions for database nodes in the project tree, where each
' child node's text is a file path or connection name and its parent node's text names the
' database kind. OpenSelectedMDB sends Access files to the shell and opens a table picker for
' server connections. The handlers for removing, deleting and switching the current Access
' database keep aExistingDatasetMeta, aExistingSqlConnectionMeta and MyProject in step. Each of
' them saves the dataset metadata and, where changed, the project template before rebuilding the
' tree. Each one captures the previous connection string and type index first and passes them to
' CheckAndCleanDeSelectedDatabase at the end, so that capture must stay ahead of any change to the
' current database.
Imports EltaTix
Imports System.Data.OleDb
Imports ValiTest

Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel

    ''' <summary>
    ''' Opens whatever the selected node stands for. The root node opens the project property
    ''' dialog, and a child node is dispatched on its parent's text. Any error in the outer Try,
    ''' including a failed server connection, is reported in a message box.
    ''' </summary>
    Private Sub OpenSelectedMDB()
        Dim strSelectedDB As String
        Dim objFrm As frmProjectProperty

        Try
            ' With no selection there is nothing to open, and the flag below is left as it was.
            If treShowAll.SelectedNode Is Nothing Then Return
            ' A node without a parent is the project root, so its text is not a database and it is
            ' handled by the project dialog instead.
            If treShowAll.SelectedNode.Parent Is Nothing Then
                objFrm = New frmProjectProperty
                objFrm.ProjectEPI = MyProject.ProjectTemplatePath
                objFrm.ShowDialog()
                ' The flag is set True only on the root path and reset to False for every child
                ' node, so it tells other handlers whether the last open acted on the root.
                blnRootNodeDoubleClick = True
                Exit Sub
            End If

            blnRootNodeDoubleClick = False
            strSelectedDB = treShowAll.SelectedNode.Text
            ' Anything not listed here, including "Project Portal Database", falls through and
            ' does nothing.
            Select Case treShowAll.SelectedNode.Parent.Text
                Case "Access Database"
                    If IO.File.Exists(strSelectedDB) Then
                        Try
                            ' Process.Start with a file path hands the file to its associated
                            ' shell program, so the database opens in whatever application is
                            ' registered for the extension.
                            System.Diagnostics.Process.Start(strSelectedDB)
                        Catch ex As Exception
                            ' Matched on the exact message text, so this branch only fires for
                            ' that wording. Every other start failure is shown with its error
                            ' number.
                            If Err.Description = "The operation was canceled by the user" Then
                                frmMyProject.InsertMessage("File might be opened already." & strSelectedDB, True)
                            Else
                                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End Try
                    Else
                        MessageBox.Show("Invalid File Path:" & vbCrLf & strSelectedDB, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Case "SQL Server Database"
                    Dim i As Integer
                    Dim nMatchedIndex As Integer

                    Dim strTestConnection As String
                    Dim ocn As OleDbConnection
                    Dim frm As frmOpenSQLAndSelectTable
                    Dim oDt As DataTable

                    nMatchedIndex = -1

                    ' Only entries with SystemFlag set and ConnectionTypeIndex 1 are candidates
                    ' here, while the MySQL and Oracle branches use 2 and 3. A name that matches
                    ' under another type index is skipped.
                    For i = 0 To aExistingSqlConnectionMeta.Count - 1
                        If Not aExistingSqlConnectionMeta(i).SystemFlag OrElse aExistingSqlConnectionMeta(i).ConnectionTypeIndex <> 1 Then Continue For
                        If aExistingSqlConnectionMeta(i).ConnectionName = strSelectedDB Then
                            nMatchedIndex = i
                            Exit For
                        End If
                    Next

                    If nMatchedIndex <> -1 Then
                        ' Exit For leaves i on the matched entry, so aExistingSqlConnectionMeta(i)
                        ' here is the same entry as nMatchedIndex.
                        strTestConnection = aExistingSqlConnectionMeta(i).ConnectionString
                        ocn = New OleDbConnection(strTestConnection)
                        Using ocn
                            ocn.Open()
                            ' The fourth restriction is TABLE_TYPE, so only base tables are listed
                            ' and views and system tables are excluded. The Using block closes the
                            ' connection before the form opens, so the form receives the
                            ' connection string and not an open connection.
                            oDt = ocn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                        End Using
                        ' A database with no tables shows nothing and gives no message. If Open
                        ' fails, the outer Catch reports the error instead.
                        If oDt Is Nothing Then Exit Sub
                        If oDt.Rows.Count = 0 Then Exit Sub

                        frm = New frmOpenSQLAndSelectTable
                        ' NeedPickTableWhenLeave is False because this is a browse-only open, not
                        ' a table selection that feeds back into the project.
                        frm.SQLConnection = strTestConnection
                        frm.NeedPickTableWhenLeave = False
                        frm.ConnectionTypeIndex = meDatabaseType.SqlServerDB
                        frm.ShowDialog()
                    End If

                ' Follows the same flow as the SQL Server branch, but it matches entries whose
                ' ConnectionTypeIndex is 2 and tags the form as MySqlDB.
                Case "MySQL Database"
                    Dim nMatchedIndex As Integer
                    Dim i As Integer

                    Dim strTestConnection As String
                    Dim ocn As OleDbConnection
                    Dim frm As frmOpenSQLAndSelectTable
                    Dim oDt As DataTable

                    nMatchedIndex = -1

                    For i = 0 To aExistingSqlConnectionMeta.Count - 1
                        If Not aExistingSqlConnectionMeta(i).SystemFlag OrElse aExistingSqlConnectionMeta(i).ConnectionTypeIndex <> 2 Then Continue For
                        If aExistingSqlConnectionMeta(i).ConnectionName = strSelectedDB Then
                            nMatchedIndex = i
                            Exit For
                        End If
                    Next

                    If nMatchedIndex <> -1 Then
                        strTestConnection = aExistingSqlConnectionMeta(i).ConnectionString
                        ocn = New OleDbConnection(strTestConnection)
                        Using ocn
                            ocn.Open()
                            oDt = ocn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                        End Using
                        If oDt Is Nothing Then Exit Sub
                        If oDt.Rows.Count = 0 Then Exit Sub

                        frm = New frmOpenSQLAndSelectTable
                        frm.SQLConnection = strTestConnection
                        frm.NeedPickTableWhenLeave = False
                        frm.ConnectionTypeIndex = meDatabaseType.MySqlDB
                        frm.ShowDialog()
                    End If

                ' Follows the same flow again, but it matches entries whose ConnectionTypeIndex is
                ' 3 and tags the form as OracleDB.
                Case "Oracle Database"

                    Dim nMatchedIndex As Integer
                    Dim i As Integer

                    Dim strTestConnection As String
                    Dim ocn As OleDbConnection
                    Dim frm As frmOpenSQLAndSelectTable
                    Dim oDt As DataTable

                    nMatchedIndex = -1

                    For i = 0 To aExistingSqlConnectionMeta.Count - 1
                        If Not aExistingSqlConnectionMeta(i).SystemFlag OrElse aExistingSqlConnectionMeta(i).ConnectionTypeIndex <> 3 Then Continue For
                        If aExistingSqlConnectionMeta(i).ConnectionName = strSelectedDB Then
                            nMatchedIndex = i
                            Exit For
                        End If
                    Next

                    If nMatchedIndex <> -1 Then
                        strTestConnection = aExistingSqlConnectionMeta(i).ConnectionString
                        ocn = New OleDbConnection(strTestConnection)
                        Using ocn
                            ocn.Open()
                            oDt = ocn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                        End Using
                        If oDt Is Nothing Then Exit Sub
                        If oDt.Rows.Count = 0 Then Exit Sub

                        frm = New frmOpenSQLAndSelectTable
                        frm.SQLConnection = strTestConnection
                        frm.NeedPickTableWhenLeave = False
                        frm.ConnectionTypeIndex = meDatabaseType.OracleDB
                        frm.ShowDialog()
                    End If

                Case "Project Portal Database"
                    Exit Sub
            End Select

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuFullPathMeta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFullPathMeta.Click
        Try
            Dim strTemp As String
            strTemp = "File://" & MyProject.MetaDatasetTemplate
            System.Diagnostics.Process.Start(strTemp)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Starts a process on the menu item's own caption, so that caption must hold a folder path for
    ''' this to open anything.
    ''' </summary>
    Private Sub cmnuFullPathMetaFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFullPathMetaFolder.Click
        Try
            System.Diagnostics.Process.Start(cmnuFullPathMetaFolder.Text)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder of the selected node's path in the shell. If that folder is gone, it climbs
    ''' up to three more parent levels and opens the first one that exists.
    ''' </summary>
    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Try
            Dim strTemp As String
            Dim strTarget As String

            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If Len(treShowAll.SelectedNode.Text) = 0 Then Exit Sub

            strTemp = treShowAll.SelectedNode.Text
            ' Example: "C:\a\b\c\x.mdb" gives "C:\a\b\c". If that folder is missing, "C:\a\b",
            ' "C:\a" and then "C:\" are tried in turn, and if none exists nothing is opened.
            strTarget = System.IO.Path.GetDirectoryName(strTemp)

            If System.IO.Directory.Exists(strTarget) Then
                System.Diagnostics.Process.Start(strTarget)
                Exit Sub
            End If

            strTarget = IO.Directory.GetParent(strTarget).FullName
            If System.IO.Directory.Exists(strTarget) Then
                System.Diagnostics.Process.Start(strTarget)
                Exit Sub
            End If

            strTarget = IO.Directory.GetParent(strTarget).FullName
            If System.IO.Directory.Exists(strTarget) Then
                System.Diagnostics.Process.Start(strTarget)
                Exit Sub
            End If

            strTarget = IO.Directory.GetParent(strTarget).FullName
            If System.IO.Directory.Exists(strTarget) Then
                System.Diagnostics.Process.Start(strTarget)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the selected Access database out of the project list without touching the file on
    ''' disk.
    ''' </summary>
    Private Sub cmnuRemoveFromListOnly_Access_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromListOnly_Access.Click
        Try
            Dim strSelectedFullPath As String

            ' Root-level nodes are not database entries, so they cannot be removed.
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            ' Counts the children of the first root node as the project's databases and refuses to
            ' drop the last one.
            If treShowAll.Nodes(0).Nodes.Count = 1 Then
                MessageBox.Show("Each project must have at least one database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            strSelectedFullPath = treShowAll.SelectedNode.Text
            ' Answering No cancels the removal, while Yes goes on to update the lists, the saved
            ' metadata and the tree.
            If MessageBox.Show("Remove file " & vbCrLf & strSelectedFullPath & vbCrLf & "from project list?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            RemoveSelectedAccessDatabaseFromProject()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected database file after confirmation, under the same root-node and
    ''' last-database checks as removing it from the list.
    ''' </summary>
    Private Sub cmnuDeleteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteFile.Click
        Try
            Dim strFileName As String

            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            If treShowAll.Nodes(0).Nodes.Count = 1 Then
                MessageBox.Show("Each project must have at least one database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            strFileName = treShowAll.SelectedNode.Text
            ' A path that no longer exists skips both the prompt and the delete, and the entry is
            ' still removed from the project list below.
            If IO.File.Exists(strFileName) Then
                If MessageBox.Show("Remove file " & vbCrLf & strFileName & "?", "Remove File", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                IO.File.Delete(strFileName)
            End If
            ' Runs after a confirmed delete and also when the file was missing, so the list entry
            ' is dropped in both cases.
            RemoveSelectedAccessDatabaseFromProject()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected node's path from aExistingDatasetMeta and moves the default to a
    ''' neighbouring entry when needed. It then persists the metadata and project, rebuilds the
    ''' tree, logs the change and cleans up the previously current database.
    ''' </summary>
    Private Sub RemoveSelectedAccessDatabaseFromProject()
        Try
            Dim nArrayIndex As Integer
            Dim strSelectedFullPath As String
            Dim strOldConnStr As String
            Dim nOldDBIdx As Integer
            Dim objLog As clsLogItem
            Dim objLogTwo As clsLogItem

            strSelectedFullPath = treShowAll.SelectedNode.Text
            ' Stays empty when the current type index is neither Access nor a server type, and it
            ' is handed to the cleanup call in that state.
            strOldConnStr = ""
            nOldDBIdx = MyProject.ProjectCurrentSelectedDBTypeIndex

            ' The Access connection string is built by loading the current file path into the
            ' shared g_objConnString. That object's path is overwritten as a side effect.
            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
                strOldConnStr = g_objConnString.ConnectionString
            End If
            ' Any type index at or above SqlServerDB takes its connection string from the current
            ' SQL connection object.
            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                strOldConnStr = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
            End If

            ' While an Access database is current, no SQL connection may stay marked as current,
            ' so every flag is cleared and the connection template is saved again.
            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB AndAlso aExistingSqlConnectionMeta.Count > 0 Then
                For nArrayIndex = 0 To aExistingSqlConnectionMeta.Count - 1
                    aExistingSqlConnectionMeta(nArrayIndex).UseAsCurrent = False
                Next
                objTempAction.SaveCurrentAsTemplate_Connection(aExistingSqlConnectionMeta, True, strSqlTemplatePath)
            End If

            For nArrayIndex = 0 To aExistingDatasetMeta.Count - 1
                ' Paths are compared after ToUpper, so removing "C:\DB\A.MDB" also matches an
                ' entry stored as "c:\db\a.mdb".
                If aExistingDatasetMeta(nArrayIndex).DatasetPath.ToString.ToUpper = strSelectedFullPath.ToUpper Then
                    If aExistingDatasetMeta(nArrayIndex).DatasetAsDefault Then
                        ' When the removed entry is the default, its neighbour takes over: the
                        ' next entry, or the previous one if the removed entry is last. Example:
                        ' with three entries, removing index 2 makes index 1 the default, and
                        ' removing index 0 makes index 1 the default.
                        If nArrayIndex = aExistingDatasetMeta.Count - 1 Then
                            aExistingDatasetMeta(nArrayIndex - 1).DatasetAsDefault = True
                            MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB
                            MyProject.ProjectCurrentSelectedDB = aExistingDatasetMeta(nArrayIndex - 1).DatasetPath.ToString
                        Else
                            aExistingDatasetMeta(nArrayIndex + 1).DatasetAsDefault = True
                            MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB
                            MyProject.ProjectCurrentSelectedDB = aExistingDatasetMeta(nArrayIndex + 1).DatasetPath.ToString
                        End If

                        ' The notice and the change signal are issued before RemoveAt, while the
                        ' list still holds the old default entry.
                        MessageBox.Show("Current working database is reset as " & MyProject.ProjectCurrentSelectedDB & " by default", "Notice", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        SendSignal_WhenCurrentDBChanged()
                    End If
                    ' Only the first matching entry is removed, and Exit For stops the loop
                    ' because the indexes shift after RemoveAt.
                    aExistingDatasetMeta.RemoveAt(nArrayIndex)
                    Exit For
                End If
            Next

            ' The dataset metadata is saved before the project template and before the tree is
            ' rebuilt, so the tree reads the list after the removal.
            SaveDatasetMeta(aExistingDatasetMeta, False, MyProject.MetaDatasetTemplate)
            MyProject.SaveEpiphinyProjectTemplate()

            ' If the tree cannot be rebuilt, the method stops here and skips the log entries, the
            ' messages and the cleanup of the old database.
            If Not ReadMetaDataSetInfoAndPopulateTreeView() Then
                Exit Sub
            End If

            objLog = New clsLogItem
            objLog.LogType = "Database Reset"
            objLog.LogEvent = "Removed database from project: " & strSelectedFullPath
            InsertLogItem(objLog)

            objLogTwo = New clsLogItem
            objLogTwo.LogType = "Database Reset"
            objLogTwo.LogEvent = "Currently working on database: " & MyProject.ProjectCurrentSelectedDB
            InsertLogItem(objLogTwo)
            frmMyProject.InsertMessage("Currently working on database: " & MyProject.ProjectCurrentSelectedDB, False)
            frmMyMainWindow.InsertMessageToMainWindow(MyProject.ProjectName & " is selected and current dataset is " & vbCrLf & MyProject.ProjectCurrentSelectedDB, False)
            ' Receives the connection string and type index captured before any change, so that
            ' cleanup works on the database that was current when the method started.
            CheckAndCleanDeSelectedDatabase(strOldConnStr, nOldDBIdx)


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the selected Access database the project's current one. Exactly the entries whose path
    ''' matches become default, all SQL connections lose their current flag, and the data is
    ''' reloaded and announced.
    ''' </summary>
    Private Sub cmnuUseAsCurrent_Access_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuUseAsCurrent_Access.Click
        Try
            Dim nArrayIndex, nOldDBIdx As Integer
            Dim objLog As clsLogItem
            Dim strOldConnStr, strSelectedFullPath As String

            ' The inner Try reports errors, and the outer Finally restores the default cursor on
            ' every exit, including the early Exit Sub.
            Try
                If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

                strOldConnStr = ""
                nOldDBIdx = MyProject.ProjectCurrentSelectedDBTypeIndex

                If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                    g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
                    strOldConnStr = g_objConnString.ConnectionString
                End If

                If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                    strOldConnStr = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
                End If

                strSelectedFullPath = treShowAll.SelectedNode.Text
                ' Every entry is rewritten, so the default flag moves to the matching paths and is
                ' cleared everywhere else. If no path matches, no entry stays default.
                For nArrayIndex = 0 To aExistingDatasetMeta.Count - 1
                    If aExistingDatasetMeta(nArrayIndex).DatasetPath.ToString.ToUpper = strSelectedFullPath.ToUpper Then
                        aExistingDatasetMeta(nArrayIndex).DatasetAsDefault = True
                    Else
                        aExistingDatasetMeta(nArrayIndex).DatasetAsDefault = False
                    End If
                Next
                SaveDatasetMeta(aExistingDatasetMeta, False, MyProject.MetaDatasetTemplate)

                ' The SQL template is rewritten only when at least one connection exists.
                If aExistingSqlConnectionMeta.Count > 0 Then
                    For nArrayIndex = 0 To aExistingSqlConnectionMeta.Count - 1
                        aExistingSqlConnectionMeta(nArrayIndex).UseAsCurrent = False
                    Next
                    objTempAction.SaveCurrentAsTemplate_Connection(aExistingSqlConnectionMeta, True, strSqlTemplatePath)
                End If

                ' The tree is rebuilt from the saved metadata before MyProject points at the new
                ' database. Its return value is ignored here, so the switch goes on even if the
                ' rebuild fails.
                ReadMetaDataSetInfoAndPopulateTreeView()

                ' The project is switched and saved before ExamDatasetAndLoadupData, so the load
                ' and the change signal see the new current database.
                MyProject.ProjectCurrentSelectedDB = strSelectedFullPath
                MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB
                MyProject.SaveEpiphinyProjectTemplate()
                ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)
                SendSignal_WhenCurrentDBChanged()

                objLog = New clsLogItem
                objLog.LogType = "Database Reset"
                objLog.LogEvent = "Current database is: " & MyProject.ProjectCurrentSelectedDB
                InsertLogItem(objLog)

                frmMyProject.InsertMessage("Currently working on database: " & MyProject.ProjectCurrentSelectedDB, False)
                frmMyMainWindow.InsertMessageToMainWindow(MyProject.ProjectName & " is selected and current dataset is " & vbCrLf & MyProject.ProjectCurrentSelectedDB, False)

                ' Uses the old state captured at the top, before the current database was
                ' switched.
                CheckAndCleanDeSelectedDatabase(strOldConnStr, nOldDBIdx)

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Delegates to the shared refresh of the current database.
    ''' </summary>
    Private Sub cmnuRefreshSingleDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefreshSingleDB.Click
        GeneralRefreshCurrentDB()
    End Sub

    ''' <summary>
    ''' Shows a property window for the selected Access database. The window receives a new
    ''' clsDataset filled from the list entry rather than the list element itself.
    ''' </summary>
    Private Sub cmnuShowSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowSummary.Click
        Try
            Dim strSelectedDBFullPath As String
            Dim nSelectedArrayIndex As Integer
            Dim objTempDataset As clsDataset
            Dim frm As frmSimpleDatasetProperty

            strSelectedDBFullPath = treShowAll.SelectedNode.Text
            nSelectedArrayIndex = -1

            ' Stops quietly when the lookup fails or leaves the index at -1, for example when the
            ' node's text is not in aExistingDatasetMeta.
            If Not FindSelectedAccessDatabaseIndex(nSelectedArrayIndex, strSelectedDBFullPath) OrElse nSelectedArrayIndex = -1 Then Exit Sub

            objTempDataset = New clsDataset
            objTempDataset.CopyDataSetPropertiesFrom(aExistingDatasetMeta(nSelectedArrayIndex))

            frm = New frmSimpleDatasetProperty

            frm.UserSelectdDataset = objTempDataset

            ' Show is used rather than ShowDialog, so the window is modeless and this handler
            ' returns at once.
            frm.Show()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace

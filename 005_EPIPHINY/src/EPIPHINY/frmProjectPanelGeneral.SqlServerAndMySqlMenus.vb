' Context-menu handlers for the project tree's SQL Server and MySQL groups. They remove, re-test,
' refresh, summarise and link database connections. They share the form-level
' aExistingSqlConnectionMeta collection, where ConnectionTypeIndex 1 marks SQL Server, 2 marks
' MySQL, and a False systemFlag marks an entry as removed. Handlers that change that collection
' either persist it and rebuild the whole tree, or take the edited collection back from a modal
' dialog and repopulate only their group node. Removal captures the current database identity
' before anything changes, so CheckAndCleanDeSelectedDatabase can be called last with the
' pre-removal values.
Imports System.IO

Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel

    Private Sub cmnuRemoveFromList_SqlServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromList_SqlServer.Click
        Try
            ' A node with no parent is a group root rather than a database entry, so nothing is
            ' removed. With no node selected at all, the property access throws and the Catch
            ' below reports it.
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            ' Captured before the list changes, so the cleanup call at the end still receives the
            ' database that was current before removal.
            Dim strCurrentDBPathOrName As String = ""
            Dim iCurrentDBTypeIndex As Integer = MyProject.ProjectCurrentSelectedDBTypeIndex
            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                ' For Access the identity is the connection string built from the file path. For
                ' SQL Server and any higher type index, it is the stored connection string of the
                ' selected SQL database.
                g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
                strCurrentDBPathOrName = g_objConnString.ConnectionString
            End If
            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                strCurrentDBPathOrName = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
            End If

            Dim strSDBFullName As String = treShowAll.SelectedNode.Text
            If MessageBox.Show("Remove SQL Server Database " + vbCrLf + strSDBFullName + vbCrLf + "from project list?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            Dim iCounter_I As Integer
            Dim bGetNewDefaultDB As Boolean = False
            Dim iIndexToDelete As Integer = -1
            ' Every entry is scanned without an early exit, so duplicate active SQL Server entries
            ' with the same name are all flagged off. iIndexToDelete and bGetNewDefaultDB then
            ' reflect only the last match.
            For iCounter_I = 0 To aExistingSqlConnectionMeta.Count - 1
                ' The match needs all three conditions: the entry is still active, its type is 1
                ' (SQL Server), and its name equals the node text exactly, including case. Only
                ' the Else branch acts.
                If Not CBool(aExistingSqlConnectionMeta.Item(iCounter_I).systemFlag) OrElse Not aExistingSqlConnectionMeta.Item(iCounter_I).ConnectionTypeIndex = 1 OrElse Not aExistingSqlConnectionMeta.Item(iCounter_I).ConnectionName = strSDBFullName Then
                Else
                    ' Removal is a soft delete that clears systemFlag. The entry stays in the
                    ' collection and is written back with the flag off.
                    aExistingSqlConnectionMeta.Item(iCounter_I).systemFlag = False
                    iIndexToDelete = iCounter_I
                    bGetNewDefaultDB = aExistingSqlConnectionMeta.Item(iCounter_I).UseAsCurrent
                End If
            Next iCounter_I
            ' Reaching here with -1 means the tree shows a name with no active SQL Server entry
            ' behind it.
            If iIndexToDelete = -1 Then
                MessageBox.Show("Selected SQL database is invalid, please remove it from the project list and try to link it back again.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' When the removed connection was the one in current use, the first dataset is marked
            ' as the default and the dataset metadata is saved. This needs aExistingDatasetMeta to
            ' hold at least one item, otherwise the Catch reports the error.
            If bGetNewDefaultDB Then
                aExistingDatasetMeta(0).DatasetAsDefault = True
                SaveDatasetMeta(aExistingDatasetMeta, False, MyProject.MetaDatasetTemplate)
            End If
            ' The collection is persisted before the tree is rebuilt, so the rebuild and project
            ' save see the flagged-off entry.
            objTempAction.SaveCurrentAsTemplate_Connection(aExistingSqlConnectionMeta, True, strSqlTemplatePath)

            Me.ReadMetaDataSetInfoAndPopulateTreeView()
            MyProject.SaveEpiphinyProjectTemplate()

            ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)
            SendSignal_WhenCurrentDBChanged()
            ' Two log items are written: one for the removal, and one for whatever database is
            ' current after the reload.
            Dim objLog As New clsLogItem
            objLog.LogType = "Database Reset"
            objLog.LogEvent = "SQL Server Database was removed: " + strSDBFullName
            InsertLogItem(objLog)

            objLog = New clsLogItem
            objLog.LogType = "Database Reset"
            objLog.LogEvent = "Current database is set as: " + MyProject.ProjectCurrentSelectedDB
            InsertLogItem(objLog)
            frmMyProject.InsertMessage("Currently working on database: " + MyProject.ProjectCurrentSelectedDB, False)
            frmMyMainWindow.InsertMessageToMainWindow("Currently working on database: " + MyProject.ProjectCurrentSelectedDB, False)

            Call CheckAndCleanDeSelectedDatabase(strCurrentDBPathOrName, iCurrentDBTypeIndex)
        Catch ex As Exception
            ' Err is filled from the caught exception, so its description and number show here.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuTestSqlConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTestSqlConnection.Click
        Try
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            Dim strSDBFullName As String = treShowAll.SelectedNode.Text
            Dim iIndexToDelete As Integer = -1
            Dim iSameTypeIndex As Integer = 0
            Dim iCounter_I As Integer
            ' Works out the selected entry's position among active SQL Server entries only, not
            ' its index in the full collection. Example: for [MySQL, SQL Server "A", inactive SQL
            ' Server, SQL Server "B"] with "B" selected, only "A" is counted before the match, so
            ' the result is 1.
            For iCounter_I = 0 To aExistingSqlConnectionMeta.Count - 1
                If Not CBool(aExistingSqlConnectionMeta.Item(iCounter_I).systemFlag) OrElse Not aExistingSqlConnectionMeta.Item(iCounter_I).ConnectionTypeIndex = 1 Then
                    Continue For
                End If
                If aExistingSqlConnectionMeta.Item(iCounter_I).ConnectionName = strSDBFullName Then
                    iIndexToDelete = iSameTypeIndex
                    Exit For
                End If
                iSameTypeIndex = iSameTypeIndex + 1
            Next iCounter_I
            If iIndexToDelete = -1 Then
                MessageBox.Show("Selected SQL database is invalid, please remove it from the project list and try to link it back again.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim ObjMeta As New EltaTix.clsConnectionSQL
            Dim formConnectSqlServer As frmSQLServer
            formConnectSqlServer = New frmSQLServer()
            ' The dialog gets that filtered position as its preselection, together with the whole
            ' collection.
            formConnectSqlServer.PreSelectedIndex = iIndexToDelete
            formConnectSqlServer.FinalSqlCollection = aExistingSqlConnectionMeta
            formConnectSqlServer.ShowDialog()

            If formConnectSqlServer.UserCancel Then
                frmMyProject.InsertMessage("User canceled action", False)
                Exit Sub
            End If
            ObjMeta = formConnectSqlServer.SelectedSQLConnection
            ' The collection coming back from the dialog replaces the form's copy.
            aExistingSqlConnectionMeta = formConnectSqlServer.FinalSqlCollection
            ' Only the SQL Server group, the second child of the root, is cleared and refilled.
            ' Nothing is saved here and the full tree is not rebuilt.
            treShowAll.Nodes(0).Nodes(1).Nodes.Clear()
            PopulateTreeNodeWithSqlServerCollection()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuRefresh_SqlServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefresh_SqlServer.Click
        Call GeneralRefreshCurrentDB()
    End Sub

    ''' <summary>
    ''' Shared refresh used by the SQL Server menu. It reloads data for the current database,
    ''' signals the change, and logs the time of the refresh.
    ''' </summary>
    Private Sub GeneralRefreshCurrentDB()
        Try
            ' A group root is ignored. An empty selection throws and is reported by the Catch.
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            ExamDatasetAndLoadupData(True, False, True, True, GlobalCurrentDataTable, Me)
            SendSignal_WhenCurrentDBChanged()

            frmMyProject.InsertMessage("Refreshed. Currently working on database: " + MyProject.ProjectCurrentSelectedDB, False)
            frmMyProject.FlashErrorIcon("Refreshed")
            Dim objLog As New clsLogItem
            objLog.LogType = "Database Refresh"
            objLog.LogEvent = "Current database was refreshed on: " + Now().ToString
            InsertLogItem(objLog)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The cursor is reset whether the reload succeeds or fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub cmnuShowSummary_SQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowSummary_SQL.Click
        Try
            Dim iIndexToDelete As Integer = -1
            Dim iCounter_I As Integer = 0
            Dim strSDBFullName As String = treShowAll.SelectedNode.Text
            Dim objSelectedSQL As New EltaTix.clsConnectionSQL
            ' Unlike the other handlers, the lookup here ignores case, connection type and
            ' systemFlag, and stops at the first name match.
            For iCounter_I = 0 To aExistingSqlConnectionMeta.Count - 1
                If strSDBFullName.ToLower = (aExistingSqlConnectionMeta.Item(iCounter_I).ConnectionName).ToLower Then
                    ' The form receives a newly created object filled from the matched entry, not
                    ' the collection item itself.
                    objSelectedSQL.CopyAllPropertiesFrom(aExistingSqlConnectionMeta.Item(iCounter_I))
                    iIndexToDelete = iCounter_I
                    Exit For
                End If
            Next
            ' No matching name, for example when a group root is selected, closes silently without
            ' a message.
            If iIndexToDelete = -1 Then
                Exit Sub
            End If

            Dim formShowSqlInfo As frmSimpleSqlProperty
            formShowSqlInfo = New frmSimpleSqlProperty()
            formShowSqlInfo.UserSelectdSQL = objSelectedSQL
            ' Shown modeless, so the tree stays usable while the summary is open.
            formShowSqlInfo.Show()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each time the MySQL menu opens, its two items are set to the metadata folder and the path of
    ''' Connection.xml, but only if that file exists. Otherwise they keep their earlier text. Any
    ''' error is swallowed so the menu still opens.
    ''' </summary>
    Private Sub ctxMySQLMeta_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxMySQLMeta.Popup
        Dim strFilePath As String
        Try
            strFilePath = (MyProject.DirectoryOfMetaDataset + "\Connection.xml")
            If File.Exists(strFilePath) Then
                cmnuMySQLConnStringFolder.Text = MyProject.DirectoryOfMetaDataset
                cmnuMySQLConnString.Text = strFilePath
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmnuMySQLConnStringFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMySQLConnStringFolder.Click
        Try
            ' Opens whatever path the Popup handler last placed in this item's text.
            Process.Start(cmnuMySQLConnStringFolder.Text)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmnuMySQLConnString_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMySQLConnString.Click
        Dim strFilePath, strCommand As String
        Try
            ' The path is rebuilt rather than read from the menu text. A missing file means
            ' nothing happens.
            strFilePath = (MyProject.DirectoryOfMetaDataset + "\Connection.xml")
            If File.Exists(strFilePath) Then
                strCommand = "File://" + strFilePath
                Process.Start(strCommand)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmnuLinkMySQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLinkMySQL.Click
        Try
            Dim objNewMySQL As New EltaTix.clsConnectionSQL
            Dim formConnectMySql As frmMySQL
            formConnectMySql = New frmMySQL()
            ' The count before the dialog tells afterwards whether the dialog added an entry.
            Dim iTempOriginal As Integer = aExistingSqlConnectionMeta.Count
            formConnectMySql.FinalSqlCollection = aExistingSqlConnectionMeta
            formConnectMySql.ShowDialog()
            If formConnectMySql.UserCancel Then
                frmMyProject.InsertMessage("User canceled action", False)
                Exit Sub
            End If
            objNewMySQL = formConnectMySql.SelectedSQLConnection
            aExistingSqlConnectionMeta = formConnectMySql.FinalSqlCollection
            ' The MySQL group is the third child of the root, and only that group is rebuilt.
            treShowAll.Nodes(0).Nodes(2).Nodes.Clear()
            PopulateTreeNodeWithMySQLCollection()
            frmMyProject.InsertMessage(objNewMySQL.ConnectionString, False)
            ' Example: 3 entries before and 4 after means a new connection was added. It is taken
            ' to be appended last and is selected. With no change in count, the selection stays
            ' where it was.
            If iTempOriginal < aExistingSqlConnectionMeta.Count Then
                treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(2).LastNode
            End If
            ' This log entry is written for any dialog that is not cancelled, including one that
            ' added nothing.
            Dim objLog As New clsLogItem
            objLog.LogType = "Add New Database"
            objLog.LogEvent = "Added new MySQL Database: " + objNewMySQL.ConnectionString
            InsertLogItem(objLog)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuTestMySQLConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTestMySQLConnection.Click
        Try
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            Dim strSDBFullName As String = treShowAll.SelectedNode.Text
            Dim iIndexToDelete As Integer = -1
            Dim iSameTypeIndex As Integer = 0
            Dim iCounter_I As Integer
            ' Same filtered-position count as the SQL Server test, but restricted to active type-2
            ' entries. Example: for [SQL Server, MySQL "M1", MySQL "M2"] with "M2" selected, the
            ' result is 1.
            For iCounter_I = 0 To aExistingSqlConnectionMeta.Count - 1
                If Not CBool(aExistingSqlConnectionMeta.Item(iCounter_I).systemFlag) OrElse Not aExistingSqlConnectionMeta.Item(iCounter_I).ConnectionTypeIndex = 2 Then
                    Continue For
                End If
                If aExistingSqlConnectionMeta.Item(iCounter_I).ConnectionName = strSDBFullName Then
                    iIndexToDelete = iSameTypeIndex
                    Exit For
                End If
                iSameTypeIndex = iSameTypeIndex + 1
            Next iCounter_I
            If iIndexToDelete = -1 Then
                MessageBox.Show("Selected SQL database is invalid, please remove it from the project list and try to link it back again.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim ObjMeta As New EltaTix.clsConnectionSQL
            Dim formConnectMySql As frmMySQL
            formConnectMySql = New frmMySQL()
            formConnectMySql.PreSelectedIndex = iIndexToDelete
            formConnectMySql.FinalSqlCollection = aExistingSqlConnectionMeta
            formConnectMySql.ShowDialog()
            If formConnectMySql.UserCancel Then
                frmMyProject.InsertMessage("User canceled action", False)
                Exit Sub
            End If
            ObjMeta = formConnectMySql.SelectedSQLConnection
            ' The collection from the dialog replaces the form's copy. Only the MySQL group is
            ' repopulated, and nothing is saved here.
            aExistingSqlConnectionMeta = formConnectMySql.FinalSqlCollection
            treShowAll.Nodes(0).Nodes(2).Nodes.Clear()
            PopulateTreeNodeWithMySQLCollection()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuRemoveFromList_MySQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromList_MySQL.Click
        Try
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            Dim strCurrentDBPathOrName As String = ""
            ' Same pre-removal capture as the SQL Server removal, so the final cleanup gets the
            ' database that was current beforehand.
            Dim iCurrentDBTypeIndex As Integer = MyProject.ProjectCurrentSelectedDBTypeIndex
            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
                strCurrentDBPathOrName = g_objConnString.ConnectionString
            End If
            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                strCurrentDBPathOrName = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
            End If

            Dim strSDBFullName As String = treShowAll.SelectedNode.Text
            If MessageBox.Show("Remove MySQL Database " + vbCrLf + strSDBFullName + vbCrLf + "from project list?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            Dim iCounter_I As Integer
            Dim bGetNewDefaultDB As Boolean = False
            Dim iIndexToDelete As Integer = -1
            ' The scan does not stop at the first match. Every active MySQL entry with exactly
            ' this name is flagged off, and the last one decides whether a new default is needed.
            For iCounter_I = 0 To aExistingSqlConnectionMeta.Count - 1
                If Not CBool(aExistingSqlConnectionMeta.Item(iCounter_I).systemFlag) OrElse Not aExistingSqlConnectionMeta.Item(iCounter_I).ConnectionTypeIndex = 2 OrElse Not aExistingSqlConnectionMeta.Item(iCounter_I).ConnectionName = strSDBFullName Then
                Else
                    aExistingSqlConnectionMeta.Item(iCounter_I).systemFlag = False
                    iIndexToDelete = iCounter_I
                    bGetNewDefaultDB = aExistingSqlConnectionMeta.Item(iCounter_I).UseAsCurrent
                End If
            Next iCounter_I
            If iIndexToDelete = -1 Then
                MessageBox.Show("Selected MySQL database is invalid, please remove it from the project list and try to link it back again.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If bGetNewDefaultDB Then
                ' Same dependency as the SQL Server path: the first dataset must exist to become
                ' the default. The metadata is saved before the connection list.
                aExistingDatasetMeta(0).DatasetAsDefault = True
                SaveDatasetMeta(aExistingDatasetMeta, False, MyProject.MetaDatasetTemplate)
            End If
            ' Persisting, rebuilding the tree, saving the project and reloading follow the same
            ' order as the SQL Server removal.
            objTempAction.SaveCurrentAsTemplate_Connection(aExistingSqlConnectionMeta, True, strSqlTemplatePath)

            Me.ReadMetaDataSetInfoAndPopulateTreeView()
            MyProject.SaveEpiphinyProjectTemplate()

            ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)
            SendSignal_WhenCurrentDBChanged()
            Dim objLog As New clsLogItem
            objLog.LogType = "Database Reset"
            objLog.LogEvent = "MySQL Database was removed: " + strSDBFullName
            InsertLogItem(objLog)

            objLog = New clsLogItem
            objLog.LogType = "Database Reset"
            objLog.LogEvent = "Current database is set as: " + MyProject.ProjectCurrentSelectedDB
            InsertLogItem(objLog)
            frmMyProject.InsertMessage("Currently working on database: " + MyProject.ProjectCurrentSelectedDB, False)
            frmMyMainWindow.InsertMessageToMainWindow("Currently working on database: " + MyProject.ProjectCurrentSelectedDB, False)

            ' The cleanup runs only after everything else has succeeded. An exception earlier in
            ' the method skips it.
            Call CheckAndCleanDeSelectedDatabase(strCurrentDBPathOrName, iCurrentDBTypeIndex)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
End Namespace

#Region "Imports"

Imports EltaTix.clsTemplate
Imports EltaTix.clsTemplateActions
Imports EltaTix.clsTemplateSqlActions
Imports EltaTix.modAutoTasks
Imports System.Drawing.Drawing2D
Imports System.IO

#End Region

Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel

#Region "Private properties"

#End Region

#Region "Menu Event Handlers"

    ''' <summary>
    ''' Makes the selected MySQL node the working database. In order, it marks its entry, clears the
    ''' dataset defaults, saves both templates and switches the project. It then reloads data,
    ''' signals other windows, logs, and cleans up the database that was current before.
    ''' </summary>
    Private Sub cmnuUseAsCurrent_MySQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuUseAsCurrent_MySQL.Click
        Try
            Dim iLoop As Integer
            Dim strConnStringForDeselectedDatabase As String
            Dim iDeselectedDatabaseTypeIndex As Integer

            Dim intMatchIndex As Integer
            Dim strMatch As String

            'Check if the parent node is selected

            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

            'Set the default current selected database variables to empty or null values
            'in case what we are actually selecting a MDB database
            strConnStringForDeselectedDatabase = ""
            ' The old type index and connection string are taken before anything changes. The
            ' project fields are overwritten below, and CheckAndCleanDeSelectedDatabase at the end
            ' needs the previous values. Index 0 reads a file database; any index of 1 or more
            ' reads the SQL connection object.
            iDeselectedDatabaseTypeIndex = MyProject.ProjectCurrentSelectedDBTypeIndex

            'Get the de-selected db information so that we can clean them out
            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                'Get Access connection string
                g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
                strConnStringForDeselectedDatabase = g_objConnString.ConnectionString
            End If
            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                'Get SQL Server connection string
                strConnStringForDeselectedDatabase = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
            End If

            'Get selected database name and server name
            strMatch = treShowAll.SelectedNode.Text
            intMatchIndex = -1

            'Find this new selected project meta
            'And set every other project to false
            For iLoop = 0 To aExistingSqlConnectionMeta.Count - 1
                ' A match needs systemFlag True, type index 2 and a name equal to the node text,
                ' case-sensitive. If several match, the last index is used. The flags are set
                ' only after a match is found.
                'Note: If systemFlag is true, then it's a user created SQL connection
                'so we are doing a double check to make sure we select the right one
                If aExistingSqlConnectionMeta(iLoop).systemFlag = False OrElse _
                aExistingSqlConnectionMeta(iLoop).ConnectionTypeIndex <> 2 OrElse _
                aExistingSqlConnectionMeta(iLoop).ConnectionName <> strMatch Then
                    'Don't care
                Else
                    'Put them to our int variable
                    intMatchIndex = iLoop
                End If
            Next iLoop


            'Check if the intMatchIndex is still -1, that would mean
            'that the selected database is invalid (Either deleted or moved)
            If intMatchIndex = -1 Then
                MessageBox.Show( _
                "Selected SQL database is invalid, please remove it from the project list and try to link it back again.", _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Nothing has been changed or saved yet, so the previous current entry keeps its
                ' flag.
                Exit Sub
            End If

            For iLoop = 0 To aExistingSqlConnectionMeta.Count - 1
                aExistingSqlConnectionMeta(iLoop).UseAsCurrent = (iLoop = intMatchIndex)
            Next iLoop


            'New selected database is valid

            'Make every dataset meta to false
            For iLoop = 0 To aExistingDatasetMeta.Count - 1
                ' The working database is now an SQL connection, so no dataset entry stays
                ' default.
                aExistingDatasetMeta(iLoop).DatasetAsDefault = False
            Next iLoop

            objSelectedSql = aExistingSqlConnectionMeta(intMatchIndex)

            'Template
            Call objTempAction.SaveCurrentAsTemplate_Connection(aExistingSqlConnectionMeta, True, strSqlTemplatePath)


            'Now we save the dataset meta
            SaveDatasetMeta(aExistingDatasetMeta, False, MyProject.MetaDatasetTemplate)

            'Dispaly the current project information
            ReadMetaDataSetInfoAndPopulateTreeView()

            'Set project's current SQL to objSelectedSql

            MyProject.ProjectCurrentSelectedDB = objSelectedSql.DatabaseName & "@" & objSelectedSql.ServerName
            ' 2 is the MySQL type index used in the match above. ProjectCurrentSelectedDB reads
            ' like "sales@db01" for database sales on server db01. These three fields are set
            ' before the project template is saved and the data reloaded.
            MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.MySqlDB
            MyProject.ProjectCurrentSelectedSqlDB = objSelectedSql
            'Save template
            MyProject.SaveEpiphinyProjectTemplate()

            'Reload the current dataset
            ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)

            'Send signals to all windows and forms
            'That current database connection has been changed
            SendSignal_WhenCurrentDBChanged()

            'Insert log event to log file
            Dim logitem As New clsLogItem
            logitem.LogType = "Database Reset"
            ' Written after the switch, so the logged name is the new one.
            logitem.LogEvent = "Current database is MySQL database: " & MyProject.ProjectCurrentSelectedDB
            InsertLogItem(logitem)

            'Insert message to our main window
            frmMyProject.InsertMessage("Currently working on MySQL database: " & MyProject.ProjectCurrentSelectedDB, False)
            frmMyMainWindow.InsertMessageToMainWindow("Currently working on MySQL database: " & MyProject.ProjectCurrentSelectedDB, False)

            'Check To See if we need to clean up any database Info

            CheckAndCleanDeSelectedDatabase(strConnStringForDeselectedDatabase, iDeselectedDatabaseTypeIndex)

        Catch ex As Exception
            ' Inside Catch, Err holds the caught exception's message and number.
            MessageBox.Show(Err.Description, "Error: " & Err.Number, _
             MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Runs on every path, including the early Exit Sub and errors.
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub cmnuRefresh_MySQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefresh_MySQL.Click

        Call GeneralRefreshCurrentDB()

    End Sub

    ''' <summary>
    ''' Opens a property form for the node's connection. The name match ignores case, type index and
    ''' systemFlag, and the first match wins. A node with no match does nothing.
    ''' </summary>
    Private Sub cmnuShowSummary_mySql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowSummary_mySql.Click
        Try

            Dim iLoop As Integer
            Dim intMatchIndex As Integer
            Dim strMatch As String
            Dim objSelectedSql As EltaTix.clsConnectionSQL

            Dim objNewFrm As frmSimpleSqlProperty

            intMatchIndex = -1
            strMatch = treShowAll.SelectedNode.Text

            ' The form receives this new object filled from the entry, not the list entry itself.
            objSelectedSql = New EltaTix.clsConnectionSQL

            For iLoop = 0 To aExistingSqlConnectionMeta.Count - 1

                If strMatch.ToLower = aExistingSqlConnectionMeta(iLoop).ConnectionName.ToLower Then

                    'Match Found
                    objSelectedSql.CopyAllPropertiesFrom(aExistingSqlConnectionMeta(iLoop))

                    intMatchIndex = iLoop

                    Exit For

                End If

            Next iLoop

            If intMatchIndex = -1 Then
                Exit Sub
            End If

            objNewFrm = New frmSimpleSqlProperty
            'Pass the current sql meta to this new form

            objNewFrm.UserSelectdSQL = objSelectedSql

            ' Show is modeless, so this handler returns at once.
            objNewFrm.Show()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, _
         MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

#End Region

#Region "Menu Event Handlers"

    ''' <summary>
    ''' Fills the two menu items with the folder and path of Connection.xml only when that file
    ''' exists; otherwise they keep their earlier text. Errors are ignored so the menu still opens.
    ''' </summary>
    Private Sub ctxOracleMeta_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxOracleMeta.Popup
        Try
            Dim strQuickConnectionPath As String = MyProject.DirectoryOfMetaDataset & "\Connection.xml"
            If System.IO.File.Exists(strQuickConnectionPath) = True Then
                cmnuOracleConnStringFolder.Text = MyProject.DirectoryOfMetaDataset
                cmnuOracleConnString.Text = strQuickConnectionPath
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "Oracle"

    Private Sub cmnuOracleConnStringFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOracleConnStringFolder.Click
        Try
            ' The menu text doubles as the path to open, so this depends on what the popup last
            ' set.
            System.Diagnostics.Process.Start(cmnuOracleConnStringFolder.Text)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub cmnuOracleConnString_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOracleConnString.Click
        Try
            Dim strQuickConnectionPath As String = MyProject.DirectoryOfMetaDataset & "\Connection.xml"
            ' Checked again because the file may have gone since the menu opened.
            If System.IO.File.Exists(strQuickConnectionPath) = True Then
                Dim str As String = "File://" & strQuickConnectionPath
                System.Diagnostics.Process.Start(str)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the Oracle link dialog on the current list. On cancel, the list and tree stay as they
    ''' were and nothing is logged.
    ''' </summary>
    Private Sub cmnuLinkOracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLinkOracle.Click
        Try
            Dim objTemp As EltaTix.clsConnectionSQL = New EltaTix.clsConnectionSQL
            Dim frmOracle As New frmOracle
            Dim intCount As Integer


            ' Counted before the dialog; a larger count afterwards means a connection was added.
            intCount = aExistingSqlConnectionMeta.Count

            frmOracle.FinalSqlCollection = aExistingSqlConnectionMeta

            frmOracle.ShowDialog()

            If frmOracle.UserCancel = True Then
                frmMyProject.InsertMessage("User canceled action", False)
                Exit Sub
            End If

            objTemp = frmOracle.SelectedSQLConnection
            ' The dialog may hand back a different list, so the field is replaced with it.
            aExistingSqlConnectionMeta = frmOracle.FinalSqlCollection

            'Clear SQL nodes
            treShowAll.Nodes(0).Nodes(3).Nodes.Clear()

            'Re-populate the SQL database
            PopulateTreeNodeWithOracleCollection()

            frmMyProject.InsertMessage(objTemp.ConnectionString, False)

            ' Only a grown list moves the selection; an edit without an addition keeps the
            ' selection unchanged.
            If intCount < aExistingSqlConnectionMeta.Count Then
                treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(3).LastNode
            End If

            Dim logitem As New clsLogItem
            logitem.LogType = "Add New Database"
            logitem.LogEvent = "Added new Oracle Database: " & objTemp.ConnectionString
            InsertLogItem(logitem)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub cmnuTestOracleConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTestOracleConnection.Click
        Try
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            Dim iLoop As Integer
            Dim intMatchIndex As Integer
            Dim strMatch As String
            Dim objTemp As EltaTix.clsConnectionSQL
            Dim frmOracle As frmOracle
            Dim k As Integer

            strMatch = treShowAll.SelectedNode.Text
            intMatchIndex = -1

            k = 0
            For iLoop = 0 To aExistingSqlConnectionMeta.Count - 1

                If aExistingSqlConnectionMeta(iLoop).systemFlag = False OrElse _
                aExistingSqlConnectionMeta(iLoop).ConnectionTypeIndex <> 3 Then
                    'Don't care
                Else
                    If aExistingSqlConnectionMeta(iLoop).ConnectionName = strMatch Then
                        ' k counts only Oracle entries with systemFlag True, so this is the
                        ' position among them, not the list index. Example: in [MySQL A, Oracle B,
                        ' Oracle C] with C selected, k is 1 while the list index is 2. The first
                        ' match ends the loop.
                        intMatchIndex = k
                        Exit For
                    End If
                    k = k + 1
                End If

            Next iLoop

            If intMatchIndex = -1 Then
                MessageBox.Show( _
                "Selected SQL database is invalid, please remove it from the project list and try to link it back again.", _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            objTemp = New EltaTix.clsConnectionSQL
            frmOracle = New frmOracle
            ' PreSelectedIndex takes that filtered position.
            frmOracle.PreSelectedIndex = intMatchIndex
            frmOracle.FinalSqlCollection = aExistingSqlConnectionMeta
            frmOracle.ShowDialog()

            If frmOracle.UserCancel = True Then
                frmMyProject.InsertMessage("User canceled action", False)
                Exit Sub
            End If

            objTemp = frmOracle.SelectedSQLConnection
            aExistingSqlConnectionMeta = frmOracle.FinalSqlCollection

            'Clear SQL nodes
            treShowAll.Nodes(0).Nodes(3).Nodes.Clear()

            'Re-populate the SQL database
            PopulateTreeNodeWithOracleCollection()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Removes an Oracle entry from the project list after the user confirms.
    ''' </summary>
    Private Sub cmnuRemoveFromList_Oracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromList_Oracle.Click
        Try
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

            Dim iLoop As Integer
            Dim intMatchIndex As Integer
            Dim strMatch As String
            Dim bolUseAsDefault As Boolean

            Dim strConnStringForDeselectedDatabase As String
            Dim iDeselectedDatabaseTypeIndex As Integer

            'Set the default current selected database variables to empty or null values
            'in case what we are actually selecting a MDB database
            strConnStringForDeselectedDatabase = ""
            ' Taken before the confirmation and before any change, for the cleanup call at the
            ' end.
            iDeselectedDatabaseTypeIndex = MyProject.ProjectCurrentSelectedDBTypeIndex

            'Get the de-selected db information so that we can clean them out
            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                'Get Access connection string
                g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
                strConnStringForDeselectedDatabase = g_objConnString.ConnectionString
            End If
            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                'Get SQL Server connection string
                strConnStringForDeselectedDatabase = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
            End If

            strMatch = treShowAll.SelectedNode.Text

            If MessageBox.Show( _
                "Remove Oracle Database " & vbNewLine & strMatch & vbNewLine & "from project list?", _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            intMatchIndex = -1
            bolUseAsDefault = False
            For iLoop = 0 To aExistingSqlConnectionMeta.Count - 1
                If aExistingSqlConnectionMeta(iLoop).systemFlag = False OrElse _
                aExistingSqlConnectionMeta(iLoop).ConnectionTypeIndex <> 3 OrElse _
                aExistingSqlConnectionMeta(iLoop).ConnectionName <> strMatch Then
                    'Don't care
                Else
                    ' The entry stays in the list. Clearing systemFlag makes the systemFlag checks
                    ' in these handlers skip it, and it is saved that way. Every entry with this
                    ' name is cleared; the last one sets intMatchIndex and bolUseAsDefault.
                    aExistingSqlConnectionMeta(iLoop).systemFlag = False
                    intMatchIndex = iLoop
                    bolUseAsDefault = aExistingSqlConnectionMeta(iLoop).UseAsCurrent
                End If
            Next iLoop

            If intMatchIndex = -1 Then
                MessageBox.Show( _
                "Selected Oracle database is invalid, please remove it from the project list and try to link it back again.", _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If


            ' If the removed entry was current, the first dataset entry becomes default again,
            ' which needs at least one dataset entry. Only then is the dataset meta saved.
            If bolUseAsDefault = True Then
                'Set the first project in the meta to be default
                aExistingDatasetMeta.Item(0).DatasetAsDefault = True
                SaveDatasetMeta(aExistingDatasetMeta, False, MyProject.MetaDatasetTemplate)
            End If

            objTempAction.SaveCurrentAsTemplate_Connection(aExistingSqlConnectionMeta, True, strSqlTemplatePath)

            ReadMetaDataSetInfoAndPopulateTreeView()

            MyProject.SaveEpiphinyProjectTemplate()

            ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)

            SendSignal_WhenCurrentDBChanged()

            'Insert log event to log file
            Dim logitem As New clsLogItem
            logitem.LogType = "Database Reset"
            logitem.LogEvent = "Oracle Database was removed: " & strMatch
            InsertLogItem(logitem)

            logitem = New clsLogItem
            logitem.LogType = "Database Reset"
            ' Read after the reload steps, so it logs the value they leave; this handler does not
            ' set it.
            logitem.LogEvent = "Current database is set as: " & MyProject.ProjectCurrentSelectedDB
            InsertLogItem(logitem)

            frmMyProject.InsertMessage("Currently working on database: " & MyProject.ProjectCurrentSelectedDB, False)
            frmMyMainWindow.InsertMessageToMainWindow("Currently working on database: " & MyProject.ProjectCurrentSelectedDB, False)

            Call CheckAndCleanDeSelectedDatabase(strConnStringForDeselectedDatabase, iDeselectedDatabaseTypeIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the MySQL handler, with type index 3 and Oracle texts.
    ''' </summary>
    Private Sub cmnuUseAsCurrent_Oracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuUseAsCurrent_Oracle.Click
        Try
            Dim iLoop As Integer
            Dim strConnStringForDeselectedDatabase As String
            Dim iDeselectedDatabaseTypeIndex As Integer

            Dim intMatchIndex As Integer
            Dim strMatch As String

            'Check if the parent node is selected

            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

            'Set the default current selected database variables to empty or null values
            'in case what we are actually selecting a MDB database
            strConnStringForDeselectedDatabase = ""
            iDeselectedDatabaseTypeIndex = MyProject.ProjectCurrentSelectedDBTypeIndex

            'Get the de-selected db information so that we can clean them out
            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                'Get Access connection string
                g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
                strConnStringForDeselectedDatabase = g_objConnString.ConnectionString
            End If
            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                'Get SQL Server connection string
                strConnStringForDeselectedDatabase = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
            End If

            'Get selected database name and server name
            strMatch = treShowAll.SelectedNode.Text
            intMatchIndex = -1

            'Find this new selected project meta
            'And set every other project to false
            For iLoop = 0 To aExistingSqlConnectionMeta.Count - 1
                ' Same rule as the MySQL handler, but with type index 3.
                'Note: If systemFlag is true, then it's a user created SQL connection
                'so we are doing a double check to make sure we select the right one
                If aExistingSqlConnectionMeta(iLoop).systemFlag = False OrElse _
                aExistingSqlConnectionMeta(iLoop).ConnectionTypeIndex <> 3 OrElse _
                aExistingSqlConnectionMeta(iLoop).ConnectionName <> strMatch Then
                    'Don't care
                Else
                    'Put them to our int variable
                    intMatchIndex = iLoop
                End If
            Next iLoop


            'Check if the intMatchIndex is still -1, that would mean
            'that the selected database is invalid (Either deleted or moved)
            If intMatchIndex = -1 Then
                MessageBox.Show( _
                "Selected SQL database is invalid, please remove it from the project list and try to link it back again.", _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            For iLoop = 0 To aExistingSqlConnectionMeta.Count - 1
                aExistingSqlConnectionMeta(iLoop).UseAsCurrent = (iLoop = intMatchIndex)
            Next iLoop


            'New selected database is valid

            'Make every dataset meta to false
            For iLoop = 0 To aExistingDatasetMeta.Count - 1
                aExistingDatasetMeta(iLoop).DatasetAsDefault = False
            Next iLoop

            objSelectedSql = aExistingSqlConnectionMeta(intMatchIndex)

            'Template
            Call objTempAction.SaveCurrentAsTemplate_Connection(aExistingSqlConnectionMeta, True, strSqlTemplatePath)


            'Now we save the dataset meta
            SaveDatasetMeta(aExistingDatasetMeta, False, MyProject.MetaDatasetTemplate)

            'Dispaly the current project information
            ReadMetaDataSetInfoAndPopulateTreeView()

            'Set project's current SQL to objSelectedSql

            MyProject.ProjectCurrentSelectedDB = objSelectedSql.DatabaseName & "@" & objSelectedSql.ServerName
            ' 3 is the Oracle type index matched above.
            MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.OracleDB
            MyProject.ProjectCurrentSelectedSqlDB = objSelectedSql
            'Save template
            MyProject.SaveEpiphinyProjectTemplate()

            'Reload the current dataset
            ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)

            'Send signals to all windows and forms
            'That current database connection has been changed
            SendSignal_WhenCurrentDBChanged()

            'Insert log event to log file
            Dim logitem As New clsLogItem
            logitem.LogType = "Database Reset"
            logitem.LogEvent = "Current database is Oracle database: " & MyProject.ProjectCurrentSelectedDB
            InsertLogItem(logitem)

            'Insert message to our main window
            frmMyProject.InsertMessage("Currently working on Oracle database: " & MyProject.ProjectCurrentSelectedDB, False)
            frmMyMainWindow.InsertMessageToMainWindow("Currently working on Oracle database: " & MyProject.ProjectCurrentSelectedDB, False)

            'Check To See if we need to clean up any database Info

            CheckAndCleanDeSelectedDatabase(strConnStringForDeselectedDatabase, iDeselectedDatabaseTypeIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, _
             MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmnuRefresh_Oracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefresh_Oracle.Click
        Call GeneralRefreshCurrentDB()

    End Sub

    ''' <summary>
    ''' Same as the MySQL summary; the match is not limited to Oracle entries.
    ''' </summary>
    Private Sub cmnuShowSummary_Oracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowSummary_Oracle.Click

        Try
            Dim iLoop As Integer
            Dim intMatchIndex As Integer
            Dim strMatch As String
            Dim objSelectedSql As EltaTix.clsConnectionSQL

            Dim objNewFrm As frmSimpleSqlProperty

            intMatchIndex = -1
            strMatch = treShowAll.SelectedNode.Text

            objSelectedSql = New EltaTix.clsConnectionSQL

            For iLoop = 0 To aExistingSqlConnectionMeta.Count - 1

                If strMatch.ToLower = aExistingSqlConnectionMeta(iLoop).ConnectionName.ToLower Then

                    'Match Found
                    objSelectedSql.CopyAllPropertiesFrom(aExistingSqlConnectionMeta(iLoop))

                    intMatchIndex = iLoop

                    Exit For

                End If

            Next iLoop

            If intMatchIndex = -1 Then
                Exit Sub
            End If

            objNewFrm = New frmSimpleSqlProperty
            'Pass the current sql meta to this new form

            objNewFrm.UserSelectdSQL = objSelectedSql

            objNewFrm.Show()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, _
         MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

#End Region


#End Region

End Class
End Namespace

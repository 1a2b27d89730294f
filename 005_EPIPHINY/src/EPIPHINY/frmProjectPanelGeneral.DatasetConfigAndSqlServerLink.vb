' Resolves and edits the per-dataset configuration templates, and links SQL Server connections
' into the project tree. CheckAndSetCurrentAccessDatasetConfig fills an Access dataset's template
' paths from its sibling .cfg file, the shared aExistingDatasetMeta list and default XML files in
' the meta folder, and saves the result to both places when anything changed. The edit-config menu
' handlers look up the selected tree node's dataset in aExistingDatasetMeta, copy it, and open
' frmFieldEditor modally on one template. The SQL Server handlers show Connection.xml, add
' connections through frmSQLServer and rebuild the tree. Switching the current database moves the
' UseAsCurrent flag in aExistingSqlConnectionMeta, saves both meta stores, reloads data and
' signals other views, and only then cleans up the database that was current before.
Imports System.Data.SqlClient
Imports ValiTest
Imports System.Configuration
Imports System.IO
Imports EltaTix
Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits EPIPHINY.SYS_frmEmptyPanel

#Region "Dimensions, Dataset, Configuration..."

#End Region


    ''' <summary>
    ''' Fills objGivenDatasetUnderChecking in place (ByRef) for the Access file at
    ''' strGivenAccessDatasetPath. The sibling .cfg takes priority over the shared project meta. Any
    ''' template path that is empty or points at a missing file is replaced by a default from the
    ''' meta folder or cleared. Errors are shown in a message box and the method simply returns, so
    ''' callers get whatever was filled before the failure.
    ''' </summary>
    Private Sub CheckAndSetCurrentAccessDatasetConfig(ByVal strGivenAccessDatasetPath As String, ByRef objGivenDatasetUnderChecking As clsDataset)
        Try
            Dim strTemp As String
            Dim strTempConfigPath As String 'config path for that imported_backup dataset with same name as the datasetname
            Dim boolDefaultDatasetConfig As Boolean
            Dim boolTemp As Boolean
            Dim intTblLoop As Integer
            Dim intFoundDb As Integer
            Dim strPrefix As String
            Dim arrayMeta As ArrayList

            ' The config file sits next to the database with a .cfg extension, e.g.
            ' D:\Data\Epi_site.mdb gives D:\Data\Epi_site.cfg.
            strTempConfigPath = System.IO.Path.GetDirectoryName(strGivenAccessDatasetPath) & "\" & System.IO.Path.GetFileNameWithoutExtension(strGivenAccessDatasetPath) & ".cfg"
            ' Stays True unless the .cfg both exists and is read successfully; it decides whether
            ' the project meta may overwrite the dataset's properties below.
            boolDefaultDatasetConfig = True
            If System.IO.File.Exists(strTempConfigPath) Then
                If modTableStructure.ReadDatasetConfigTemplate(strGivenAccessDatasetPath, strTempConfigPath, objGivenDatasetUnderChecking) Then
                    ' The .cfg path is recorded only when ReadDatasetConfigTemplate reports
                    ' success, so a file that fails to read leaves MetaCfgFilePath unchanged.
                    objGivenDatasetUnderChecking.MetaCfgFilePath = strTempConfigPath
                    boolDefaultDatasetConfig = False
                End If
            End If

            ' Index of the matching entry in aExistingDatasetMeta, or -1 when the dataset is not
            ' in the project list; it later controls the write-back and the flag.
            intFoundDb = -1
            For intTblLoop = 0 To aExistingDatasetMeta.Count - 1
                ' Paths are compared case-insensitively through ToLower, so D:\DATA\X.MDB matches
                ' d:\data\x.mdb. The first match wins.
                If strGivenAccessDatasetPath.ToLower = aExistingDatasetMeta.Item(intTblLoop).DatasetPath.ToLower Then
                    If boolDefaultDatasetConfig Then 'search in the ALL dataset meta, and found the correct dataset configuration
                        ' Project meta is copied only when no .cfg was read, so a valid .cfg
                        ' always takes priority over the shared list.
                        objGivenDatasetUnderChecking.CopyDataSetPropertiesFrom(CType(aExistingDatasetMeta.Item(intTblLoop), clsDataset))
                    End If

                    intFoundDb = intTblLoop

                    Exit For
                End If
            Next

            ' With strPrefix empty, each default template name below is only the suffix, e.g.
            ' DirectoryOfMetaDataset C:\Proj\Meta gives C:\Proj\Meta\_data.xml.
            strPrefix = ""
            strTemp = System.IO.Path.GetFileNameWithoutExtension(strGivenAccessDatasetPath)

            ' Set True whenever any of the five templates below is replaced or cleared; it
            ' triggers the saves at the end.
            boolTemp = False
            ' Each of the five blocks applies the same rule to one template. An existing file is
            ' kept. Otherwise the meta-folder default is used if it exists, else the path is
            ' emptied.
            If Len(objGivenDatasetUnderChecking.DataConfigurationTemplate) = 0 OrElse Not File.Exists(objGivenDatasetUnderChecking.DataConfigurationTemplate) Then
                strTemp = MyProject.DirectoryOfMetaDataset & "\" & strPrefix & "_data.xml"
                If System.IO.File.Exists(strTemp) Then
                    objGivenDatasetUnderChecking.DataConfigurationTemplate = strTemp
                    boolTemp = True
                Else
                    ' This branch is reached only when the current path is empty or missing, so
                    ' the test always holds. The path is emptied and saving is requested, even if
                    ' it was already empty.
                    If Not System.IO.File.Exists(objGivenDatasetUnderChecking.DataConfigurationTemplate) Then
                        objGivenDatasetUnderChecking.DataConfigurationTemplate = ""
                        boolTemp = True
                    End If
                End If
            End If
            ' Location template, same rule as the data template, with default _location.xml.
            If Len(objGivenDatasetUnderChecking.LocationConfigurationTemplate) = 0 OrElse Not File.Exists(objGivenDatasetUnderChecking.LocationConfigurationTemplate) Then
                strTemp = MyProject.DirectoryOfMetaDataset & "\" & strPrefix & "_location.xml"
                If System.IO.File.Exists(strTemp) Then
                    objGivenDatasetUnderChecking.LocationConfigurationTemplate = strTemp
                    boolTemp = True
                Else
                    If Not System.IO.File.Exists(objGivenDatasetUnderChecking.LocationConfigurationTemplate) Then
                        objGivenDatasetUnderChecking.LocationConfigurationTemplate = ""
                        boolTemp = True
                    End If
                End If
            End If
            ' Layer template, same rule, with default _layer.xml.
            If Len(objGivenDatasetUnderChecking.LayerConfigurationTemplate) = 0 OrElse Not File.Exists(objGivenDatasetUnderChecking.LayerConfigurationTemplate) Then
                strTemp = MyProject.DirectoryOfMetaDataset & "\" & strPrefix & "_layer.xml"
                If System.IO.File.Exists(strTemp) Then
                    objGivenDatasetUnderChecking.LayerConfigurationTemplate = strTemp
                    boolTemp = True
                Else
                    If Not System.IO.File.Exists(objGivenDatasetUnderChecking.LayerConfigurationTemplate) Then
                        objGivenDatasetUnderChecking.LayerConfigurationTemplate = ""
                        boolTemp = True
                    End If
                End If
            End If
            ' Limits template, same rule, with default _limits.xml.
            If Len(objGivenDatasetUnderChecking.LimitsConfigurationTemplate) = 0 OrElse Not File.Exists(objGivenDatasetUnderChecking.LimitsConfigurationTemplate) Then
                strTemp = MyProject.DirectoryOfMetaDataset & "\" & strPrefix & "_limits.xml"
                If System.IO.File.Exists(strTemp) Then
                    boolTemp = True
                    objGivenDatasetUnderChecking.LimitsConfigurationTemplate = strTemp
                Else
                    If Not System.IO.File.Exists(objGivenDatasetUnderChecking.LimitsConfigurationTemplate) Then
                        boolTemp = True
                        objGivenDatasetUnderChecking.LimitsConfigurationTemplate = ""
                    End If
                End If
            End If
            ' VVL template, same rule, with default _vvl.xml.
            If Len(objGivenDatasetUnderChecking.VVLConfigurationTemplate) = 0 OrElse Not File.Exists(objGivenDatasetUnderChecking.VVLConfigurationTemplate) Then
                strTemp = MyProject.DirectoryOfMetaDataset & "\" & strPrefix & "_vvl.xml"
                If System.IO.File.Exists(strTemp) Then
                    boolTemp = True
                    objGivenDatasetUnderChecking.VVLConfigurationTemplate = strTemp
                Else
                    If Not System.IO.File.Exists(objGivenDatasetUnderChecking.VVLConfigurationTemplate) Then
                        boolTemp = True
                        objGivenDatasetUnderChecking.VVLConfigurationTemplate = ""
                    End If
                End If
            End If
            'Start to update the dataset config, if found new dataset config for updating or need to insert new dataset config.
            If intFoundDb <> -1 Then
                ' Pushes the resolved template paths back into the shared list entry, so the
                ' project-wide save below writes the same paths as the .cfg.
                aExistingDatasetMeta.Item(intFoundDb).CopyDataSetConfigPropertiesFrom(objGivenDatasetUnderChecking)
            End If
            ' Saving happens only when a template path was changed, so a dataset whose five
            ' templates all exist causes no writes.
            If boolTemp Then
                arrayMeta = New ArrayList

                arrayMeta.Add(objGivenDatasetUnderChecking)

                ' Writes a one-item list to the dataset's .cfg path, whether or not that file
                ' existed before.
                Call SaveDatasetMeta(arrayMeta, True, strTempConfigPath)
                ' Saves the whole project list, which now includes the write-back from above.
                Call SaveDatasetMeta(aExistingDatasetMeta, False, MyProject.MetaDatasetTemplate)
            End If
            If intFoundDb <> -1 Then
                ' Set only for a dataset found in the project list, and only after both saves.
                aExistingDatasetMeta.Item(intFoundDb).DatasetFlag = True
            End If

        Catch ex As Exception
            ' Err is filled from the caught exception in VB, so its description and number
            ' describe this failure.
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#Region "Config File for Under Epi_*.mdb Tree Node."

#Region "Edit Configuration File"

    ''' <summary>
    ''' Opens the data configuration template of the Access dataset whose path is the selected
    ''' node's text.
    ''' </summary>
    Private Sub cmnuEditConfig_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditConfig_Data.Click
        Dim frmFieldDef As frmFieldEditor
        Dim intIndex As Integer
        Dim objTempDataset As clsDataset
        Dim objPublicRelay As ValiTest.clsPublicVariables
        Dim strTempNodeDatasetPath As String

        Try
            ' A missing selection or a node with empty text ends the handler quietly.
            If Me.treShowAll.SelectedNode Is Nothing OrElse Len(Me.treShowAll.SelectedNode.Text) = 0 Then
                Exit Sub
            End If

            strTempNodeDatasetPath = Me.treShowAll.SelectedNode.Text

            intIndex = -1
            ' FindSelectedAccessDatabaseIndex fills intIndex by reference. Either a False result
            ' or an index left at -1 means the node is not a known dataset.
            If Not FindSelectedAccessDatabaseIndex(intIndex, strTempNodeDatasetPath) OrElse intIndex = -1 Then
                Exit Sub
            End If

            '=> Let us open the data configuration template here.
            objTempDataset = New clsDataset
            'Copy out the dataset specific properties.
            objTempDataset.CopyDataSetPropertiesFrom(aExistingDatasetMeta.Item(intIndex))

            ' An empty or missing template only produces a notice; the editor still opens with
            ' that path.
            If Len(objTempDataset.DataConfigurationTemplate) = 0 OrElse Not File.Exists(objTempDataset.DataConfigurationTemplate) Then
                Call frmMyProject.InsertMessage("Default data config file ", False)
            End If

            'Open the data configuration template now.
            frmFieldDef = New frmFieldEditor

            ' Carries user, project, folder and library settings in a ValiTest.clsPublicVariables
            ' object.
            objPublicRelay = New ValiTest.clsPublicVariables

            With objPublicRelay
                .SystemUserName = g_objEpiphinyConfig.DefaultUserName
                .UserSetProjectName = MyProject.ProjectName
                .ApplicationPath = g_strApplPath
                .MyDocumentFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder
                .SystemTempFolder = g_objEpiphinyConfig.DefaultTempFolder
                .ProjectFixedWorkingPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
                .AiFolder = g_objAiFolder
                'Next line begins epi_for_dll things.
                .OpenAsDll = True
                .OpenAsQA = False
                .ValiTestSimpleReg = EpiphinyReg.SimpleReg
                .OutsideCallerConfigurationTemplate = ""
                .LibraryParameterTemplatePath = GetParameterLibrary()
                .LibraryLocationTemplatePath = GetLocationLibrary()
                .WorkLogFolder = MyProject.DirectoryOfMetaLog
            End With

            ' The template path and table type are assigned before OutSideCallToInitializeAll, so
            ' they are already set when it runs with the dataset's .cfg path.
            frmFieldDef.WorkingTemplatePath = objTempDataset.DataConfigurationTemplate
            ' Marks the editor as working on the user data table; the location handler uses
            ' tblLocation_User instead.
            frmFieldDef.EditingTableType = "tblData_User"

            frmFieldDef.OutSideCallToInitializeAll(objTempDataset.MetaCfgFilePath)

            ' Modal, so the handler waits here until the editor is closed.
            frmFieldDef.ShowDialog()
            If frmFieldDef.UpdatedChanges Then
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the data handler, but for the location template and the tblLocation_User table
    ''' type.
    ''' </summary>
    Private Sub cmnuEditConfig_Location_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditConfig_Location.Click
        Dim frmFieldDef As frmFieldEditor
        Dim intIndex As Integer
        Dim objTempDataset As clsDataset
        Dim objPublicRelay As ValiTest.clsPublicVariables
        Dim strTempNodeDatasetPath As String

        Try
            If Me.treShowAll.SelectedNode Is Nothing OrElse Len(Me.treShowAll.SelectedNode.Text) = 0 Then
                Exit Sub
            End If

            strTempNodeDatasetPath = Me.treShowAll.SelectedNode.Text

            intIndex = -1
            ' Both a failed lookup and an index of -1 end the handler without a message.
            If Not FindSelectedAccessDatabaseIndex(intIndex, strTempNodeDatasetPath) OrElse intIndex = -1 Then
                Exit Sub
            End If

            '=> Let us open the location configuration template here.
            objTempDataset = New clsDataset
            'Copy out the dataset specific properties.
            objTempDataset.CopyDataSetPropertiesFrom(aExistingDatasetMeta.Item(intIndex))

            ' As with data, a missing location template is reported but does not stop the editor
            ' from opening.
            If Len(objTempDataset.LocationConfigurationTemplate) = 0 OrElse Not File.Exists(objTempDataset.LocationConfigurationTemplate) Then
                Call frmMyProject.InsertMessage("Default location config file ", False)
            End If

            'Open the location configuration template now.
            frmFieldDef = New frmFieldEditor

            objPublicRelay = New ValiTest.clsPublicVariables

            With objPublicRelay
                .SystemUserName = g_objEpiphinyConfig.DefaultUserName
                .UserSetProjectName = MyProject.ProjectName
                .ApplicationPath = g_strApplPath
                .MyDocumentFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder
                .SystemTempFolder = g_objEpiphinyConfig.DefaultTempFolder
                .ProjectFixedWorkingPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
                .AiFolder = g_objAiFolder
                'Next line begins epi_for_dll things.
                .OpenAsDll = True
                .OpenAsQA = False
                .ValiTestSimpleReg = EpiphinyReg.SimpleReg
                .OutsideCallerConfigurationTemplate = ""
                .LibraryParameterTemplatePath = GetParameterLibrary()
                .LibraryLocationTemplatePath = GetLocationLibrary()
                .WorkLogFolder = MyProject.DirectoryOfMetaLog
            End With

            ' Location template and table type are set before initialization, matching the data
            ' handler's order.
            frmFieldDef.WorkingTemplatePath = objTempDataset.LocationConfigurationTemplate
            frmFieldDef.EditingTableType = "tblLocation_User"

            frmFieldDef.OutSideCallToInitializeAll(objTempDataset.MetaCfgFilePath)

            frmFieldDef.ShowDialog()
            If frmFieldDef.UpdatedChanges Then
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The body is empty, so the only behaviour is the shared error box.
    ''' </summary>
    Private Sub cmnuEditConfig_Layer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConfig_Layer.Click
        Try


        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub cmnuEditConfig_Limits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConfig_Limits.Click
        Try


        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub cmnuEditConfig_VVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConfig_VVL.Click
        Try


        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#End Region

#End Region

#Region "SQL Server Treenode Related."

    ''' <summary>
    ''' Runs when the SQL Server context menu opens. It shows the meta folder and Connection.xml
    ''' path in two menu items only if that file exists; otherwise the items keep their previous
    ''' text.
    ''' </summary>
    Private Sub ctxSqlServerMeta_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxSqlServerMeta.Popup
        Try
            Dim strTempConnFilePath As String

            strTempConnFilePath = MyProject.DirectoryOfMetaDataset & "\Connection.xml"
            If File.Exists(strTempConnFilePath) Then
                cmnuSqlServerConnStringFolder.Text = MyProject.DirectoryOfMetaDataset
                cmnuSqlServerConnString.Text = strTempConnFilePath
            End If

        Catch ex As Exception
            ' Any exception just ends the handler without a message, so the menu still opens.
            Exit Sub
        End Try
    End Sub

#Region "First SQL Server Treenode Popup Meun."

    ''' <summary>
    ''' Lets the user add or pick a SQL Server connection, then rebuilds the SQL Server branch of
    ''' the tree without making the connection current.
    ''' </summary>
    Private Sub cmnuLinkToSqlServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLinkToSqlServer.Click
        Try
            Dim objTempSqlConnection As clsConnectionSQL
            Dim frmTemp As frmSQLServer
            Dim intOriSqlDbTotalNumber As Integer
            Dim objTemplog As clsLogItem

            objTempSqlConnection = New clsConnectionSQL

            frmTemp = New frmSQLServer

            ' Count is captured as a number before the dialog, so the comparison below still works
            ' even if the dialog adds to the same collection object.
            intOriSqlDbTotalNumber = aExistingSqlConnectionMeta.Count

            frmTemp.FinalSqlCollection = aExistingSqlConnectionMeta
            frmTemp.ShowDialog()
            ' On cancel nothing is changed apart from the status message.
            If frmTemp.UserCancel Then
                Call frmMyProject.InsertMessage("User canceled action", False)

                Exit Sub
            Else
                'Some enw configuration has been already saved out...
                objTempSqlConnection = frmTemp.SelectedSQLConnection
                ' Takes back the dialog's collection as the project's connection list.
                aExistingSqlConnectionMeta = frmTemp.FinalSqlCollection

                ' The SQL Server branch is the second child of the first root node; it is emptied
                ' and refilled so entries from the dialog are not duplicated.
                Me.treShowAll.Nodes(0).Nodes(1).Nodes.Clear()
                Call PopulateTreeNodeWithSqlServerCollection()

                'here we DO NOT USE AS current sql server as default working database, just populate it to tree.
                frmMyProject.InsertMessage(objTempSqlConnection.ConnectionString, False)
                ' A larger count means a connection was added. New entries are taken to be last,
                ' so the last node is selected.
                If intOriSqlDbTotalNumber < aExistingSqlConnectionMeta.Count Then
                    Me.treShowAll.SelectedNode = Me.treShowAll.Nodes(0).Nodes(1).LastNode
                End If

                ' A log entry is written whenever the dialog was not cancelled, even if no
                ' connection was added.
                objTemplog = New clsLogItem
                objTemplog.LogType = "Add New Database"
                objTemplog.LogEvent = "Added new SQL Server Database: " & objTempSqlConnection.ConnectionString

                Call InsertLogItem(objTemplog)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder text that the Popup handler placed in this item through the shell.
    ''' </summary>
    Private Sub cmnuSqlServerConnStringFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSqlServerConnStringFolder.Click
        Try
            System.Diagnostics.Process.Start(cmnuSqlServerConnStringFolder.Text)

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the Connection.xml path instead of reading the menu text, and does nothing if the
    ''' file is gone.
    ''' </summary>
    Private Sub cmnuSqlServerConnString_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSqlServerConnString.Click
        Try
            Dim strTempConnFilePath As String

            strTempConnFilePath = MyProject.DirectoryOfMetaDataset & "\Connection.xml"
            If File.Exists(strTempConnFilePath) Then
                Dim strTemp As String
                strTemp = "File://" & strTempConnFilePath
                System.Diagnostics.Process.Start(strTemp)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#End Region


#End Region

#Region "Properties..."

#Region "Popup Menues for different file types on tree views..."

#Region "Group Properties Configuration..."

    ''' <summary>
    ''' Makes the SQL connection named by the selected node the project's working database. It
    ''' records the old database first so it can be cleaned up at the very end.
    ''' </summary>
    Private Sub cmnuUseAsCurrent_SqlServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuUseAsCurrent_SqlServer.Click
        Dim intTemp As Integer
        Dim objTempLog As clsLogItem
        Dim intFound As Integer
        Dim intOldType As Integer
        Dim strOldPath As String
        Dim strSQLTitle As String

        Try
            ' A root node has no parent and cannot be a connection entry, so the handler stops.
            If Me.treShowAll.SelectedNode.Parent Is Nothing Then
                Exit Sub
            End If

            strOldPath = ""
            ' Old type and connection string are kept for CheckAndCleanDeSelectedDatabase after
            ' the switch.
            intOldType = MyProject.ProjectCurrentSelectedDBTypeIndex

            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                'Set connection to access database
                g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
                strOldPath = g_objConnString.ConnectionString
            End If
            ' Any type index at or above SqlServerDB takes its old connection string from the
            ' stored SQL connection.
            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                strOldPath = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
            End If

            strSQLTitle = Me.treShowAll.SelectedNode.Text
            intFound = -1

            ' A match needs systemFlag set, type index 1 and a name equal to the node text,
            ' case-sensitive. If several match, the last one is used. The flags are set only after
            ' a match is found.
            For intTemp = 0 To aExistingSqlConnectionMeta.Count - 1
                'Clear up the old and found new 
                If Not aExistingSqlConnectionMeta.Item(intTemp).systemFlag OrElse _
                    aExistingSqlConnectionMeta.Item(intTemp).ConnectionTypeIndex <> 1 OrElse _
                    aExistingSqlConnectionMeta.Item(intTemp).ConnectionName <> strSQLTitle Then
                Else
                    intFound = intTemp
                End If
            Next

            ' Nothing has been changed or saved yet, so the previous current entry keeps its flag.
            If intFound = -1 Then
                MessageBox.Show("Selected SQL database is invalid, please remove it from the project list and try to link it back again.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Exactly one entry, the match, ends up with UseAsCurrent True; all others are
            ' cleared.
            For intTemp = 0 To aExistingSqlConnectionMeta.Count - 1
                aExistingSqlConnectionMeta.Item(intTemp).UseAsCurrent = (intTemp = intFound)
            Next

            ' No Access dataset stays default once a SQL Server database is current.
            For intTemp = 0 To aExistingDatasetMeta.Count - 1
                aExistingDatasetMeta.Item(intTemp).DatasetAsDefault = False
            Next


            objSelectedSql = aExistingSqlConnectionMeta.Item(intFound)

            ' Connections are saved before the dataset meta and before the tree is rebuilt from
            ' it.
            objTempAction.SaveCurrentAsTemplate_Connection(aExistingSqlConnectionMeta, True, strSqlTemplatePath)

            Call SaveDatasetMeta(aExistingDatasetMeta, False, MyProject.MetaDatasetTemplate)


            ' The tree is rebuilt before MyProject's current database fields are updated below.
            Call ReadMetaDataSetInfoAndPopulateTreeView()

            ' Display name is database@server, e.g. Sales on SRV01 gives Sales@SRV01.
            MyProject.ProjectCurrentSelectedDB = Me.objSelectedSql.DatabaseName & "@" & objSelectedSql.ServerName
            MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.SqlServerDB
            MyProject.ProjectCurrentSelectedSqlDB = objSelectedSql
            ' The project template is saved only after all three current-database fields are set.
            MyProject.SaveEpiphinyProjectTemplate()

            ' Loads data from the new current database into GlobalCurrentDataTable before other
            ' views are signalled.
            Call ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)

            'Send signals to all relevant objects that working database has been changed.
            Call SendSignal_WhenCurrentDBChanged()

            objTempLog = New clsLogItem
            objTempLog.LogType = "Database Reset"
            objTempLog.LogEvent = "Current database is SQL Server database: " & MyProject.ProjectCurrentSelectedDB

            Call InsertLogItem(objTempLog)

            Call frmMyProject.InsertMessage("Currently working on SQL Server database: " & MyProject.ProjectCurrentSelectedDB, False)
            Call frmMyMainWindow.InsertMessageToMainWindow("Currently working on SQL Server database: " & MyProject.ProjectCurrentSelectedDB, False)

            ' Cleanup of the previous database comes last, after the new one is loaded and
            ' announced.
            Call CheckAndCleanDeSelectedDatabase(strOldPath, intOldType)

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' The cursor is reset on every exit, including errors and early returns.
            Me.Cursor = Cursors.Default
        End Try
    End Sub


#End Region


#End Region

#End Region

End Class


End Namespace

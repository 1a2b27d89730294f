' Shows a context menu chosen by where the selected tree node sits, and adds an Access database to
' the project either as a copy or as a link. The copy and link handlers share one flow: pick a
' file with the form's OpenFileDialog1, stop if it is already listed under the first root node,
' check its table format, then hand it to GetNewAccessDatasetIn. That function builds the dataset
' meta, attaches an optional .cfg configuration template, saves the meta, rebuilds the tree and
' makes the file the project's current database through MyProject. Refresh rereads the same meta
' and reloads data without changing the selection.
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel

#Region "Initialization"

    ''' <summary>
    ''' The menu depends on the selected node's depth: a root node, a child of the "Database" root
    ''' (a database type), or any other child (one dataset under a type). Only the left button acts,
    ''' and with no selection nothing opens.
    ''' </summary>
    Private Sub btnOptions_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Dim xValue As Integer
        Dim yValue As Integer

        Try
            btnOptions.Focus()

            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                If treShowAll.SelectedNode Is Nothing Then
                    Exit Sub
                End If

                ' The menu opens one pixel down and right of the click point, relative to the
                ' button; a click at (10,4) shows the menu at (11,5).
                xValue = e.X
                yValue = e.Y

                ' Among root nodes only "User" has a menu; other roots show nothing.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    'Selected Node is a Main category.
                    If treShowAll.SelectedNode.Text = "User" Then ctxUserOptions.Show(btnOptions, New Point(xValue + 1, yValue + 1))

                ElseIf treShowAll.SelectedNode.Parent.Text = "Database" Then
                    'Database main category.
                    Select Case treShowAll.SelectedNode.Text
                        ' On the type node no single dataset is picked, so Remove and
                        ' Use-as-current are disabled here. They are re-enabled when a single
                        ' Access dataset is selected, so their state is set on every open.
                        Case "Access Database"
                            cmnuRemove.Enabled = False
                            cmnuUseAsCurrent_Access.Enabled = False
                            ctxMetaDatasetOptions.Show(btnOptions, New Point(xValue + 1, yValue + 1))
                        Case "SQL Server Database"
                            ctxSqlServerMeta.Show(btnOptions, New Point(xValue + 1, yValue + 1))
                        Case "MySQL Database"
                            ctxMySQLMeta.Show(btnOptions, New Point(xValue + 1, yValue + 1))
                        Case "Oracle Database"
                            ctxOracleMeta.Show(btnOptions, New Point(xValue + 1, yValue + 1))
                        ' The Project Portal type has no menu, so nothing is shown.
                        Case "Project Portal Database"
                            'Reserved.
                    End Select
                Else
                    ' Dataset nodes are matched to a menu by the exact label text of their parent.
                    ' Renaming a type label in the tree stops its menu from opening.
                    If treShowAll.SelectedNode.Parent.Text = "Access Database" Then
                        cmnuRemove.Enabled = True
                        cmnuUseAsCurrent_Access.Enabled = True
                        ctxSingleDatasetOptions.Show(btnOptions, New Point(xValue + 1, yValue + 1))
                    End If

                    If treShowAll.SelectedNode.Parent.Text = "SQL Server Database" Then ctxSingleSqlOptions.Show(btnOptions, New Point(xValue + 1, yValue + 1))
                    If treShowAll.SelectedNode.Parent.Text = "MySQL Database" Then ctxSingleMySQLOptions.Show(btnOptions, New Point(xValue + 1, yValue + 1))
                    If treShowAll.SelectedNode.Parent.Text = "Oracle Database" Then ctxSingleOracleOptions.Show(btnOptions, New Point(xValue + 1, yValue + 1))
                    If treShowAll.SelectedNode.Parent.Text = "Project Portal Database" Then
                        'Reserved.
                    End If
                End If

            End If

        Catch ex As Exception
            ' The legacy Err object carries the caught exception's message and number for the
            ' dialog.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region 'End of Initialization

#Region "Process"
    ''' <summary>
    ''' Copies the chosen Access file into the project's dataset folder and registers the copy, so
    ''' the project works on its own file rather than the original.
    ''' </summary>
    Private Sub cmnuCopyToLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToLocal.Click

        'This is for End User tool. Do NOT provide access to AutoCalculatedTable information.

        Dim i As Integer
        Dim strNewDBFilePath As String
        Dim strNewPhysicalFile As String
        Dim tempDialog As System.Windows.Forms.DialogResult
        Dim log As clsLogItem
        Dim blnNeedToRefreshSqlDB As String
        Dim frmStep1 As frmModule_OldGEMS_Step1

        Dim objDialog As OpenFileDialog
        objDialog = Me.OpenFileDialog1
        ' OpenFileDialog1 is shared with the other handlers, so title, filter and file name are
        ' reset each time before it opens.
        objDialog.InitialDirectory = g_objAiFolder.SelectFolder
        objDialog.Title = "Copy an EPIPHINY Database (Access Database)"
        objDialog.Filter = "Access Database (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb|All Files (*.*)|*.*"
        objDialog.FilterIndex = 1
        objDialog.FileName = ""

        If Me.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

        strNewDBFilePath = Me.OpenFileDialog1.FileName

        ' Children of the first root node are compared case-insensitively with the chosen path. On
        ' a match the user is warned, the current database is announced again, and nothing is
        ' changed.
        With Me.treShowAll
            For i = 0 To .Nodes(0).Nodes.Count - 1
                If strNewDBFilePath.ToLower = .Nodes(0).Nodes(i).Text.ToLower Then
                    MessageBox.Show("File " & vbNewLine & strNewDBFilePath & vbNewLine & "is already in the database list.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    frmMyProject.InsertMessage("Currently working on database: " & MyProject.ProjectCurrentSelectedDB, False)
                    frmMyMainWindow.InsertMessageToMainWindow(MyProject.ProjectName & " is selected and current dataset is " & vbNewLine & MyProject.ProjectCurrentSelectedDB, False)
                    Exit Sub
                End If
            Next i
        End With

        ' The copy keeps the file name and moves into MyProject.DirectoryOfMetaDataset; a chosen
        ' site.mdb becomes site.mdb inside that folder.
        strNewPhysicalFile = MyProject.DirectoryOfMetaDataset & "\" & System.IO.Path.GetFileName(strNewDBFilePath)

        Try
            ' If a file of that name is already there, answering No aborts; otherwise the copy
            ' below overwrites it.
            If System.IO.File.Exists(strNewPhysicalFile) Then
                If MessageBox.Show("File " & strNewPhysicalFile & " alreday exits, do you want to replace it?", "Copy and Add new DB", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            ' The format check runs on the source before copying, so a rejected file leaves
            ' nothing in the dataset folder.
            If Not CheckEpiphinyTableFormat_Access(strNewDBFilePath) Then Exit Sub

            System.IO.File.Copy(strNewDBFilePath, strNewPhysicalFile, True)

            ' When the current database is already Access, the SQL connection list is left alone.
            ' Otherwise GetNewAccessDatasetIn clears every saved SQL connection's current flag,
            ' because the Access dataset takes over as current.
            blnNeedToRefreshSqlDB = True

            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then blnNeedToRefreshSqlDB = False


            ' The copy's path is what gets registered and becomes current, not the source path.
            If GetNewAccessDatasetIn(strNewPhysicalFile, blnNeedToRefreshSqlDB) = True Then

                log = New clsLogItem()
                log.LogType = "Database Reset"
                log.LogEvent = "Copied Database: " & strNewDBFilePath
                Call InsertLogItem(log)


                ' The GEMS import is offered only after registration succeeds, and it is opened on
                ' the chosen source path.
                tempDialog = MessageBox.Show("Do you want to import the existing group setups saved in GEMS format?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If tempDialog = Windows.Forms.DialogResult.Yes Then 'Only for old projects saved with GEMS format.
                    frmStep1 = New frmModule_OldGEMS_Step1
                    frmStep1.SelectedDatasetPath = strNewDBFilePath
                    frmStep1.AppendDataSet = False
                    frmStep1.CopyAsNewDataSet = False
                    frmStep1.LinkAsNewDataSet = False
                    frmStep1.OpenDirectly = True

                    frmStep1.ShowDialog()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Registers the chosen Access file in place without copying it, so the project points at the
    ''' file where it lies.
    ''' </summary>
    Private Sub cmnuLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLink.Click

        'This is for End User tool. Do NOT provide access to AutoCalculatedTable information.

        Dim strNewDBFilePath As String
        Dim tempDialog As System.Windows.Forms.DialogResult
        Dim log As clsLogItem

        Dim i As Integer
        Dim blnNeedToRefreshSqlDB As String
        Dim frmStep1 As frmModule_OldGEMS_Step1


        Try
            Dim objDialog As OpenFileDialog
            objDialog = Me.OpenFileDialog1
            objDialog.InitialDirectory = g_objAiFolder.SelectFolder
            objDialog.Title = "Link an EPIPHINY Database (Access Database)"
            objDialog.Filter = "Access Database (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb|All Files (*.*)|*.*"
            objDialog.FilterIndex = 1
            objDialog.FileName = ""

            If Me.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

            strNewDBFilePath = Me.OpenFileDialog1.FileName

            With Me.treShowAll
                For i = 0 To .Nodes(0).Nodes.Count - 1
                    If strNewDBFilePath.ToLower = .Nodes(0).Nodes(i).Text.ToLower Then
                        MessageBox.Show("File " & vbNewLine & strNewDBFilePath & vbNewLine & "is already in the database list.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                        frmMyProject.InsertMessage("Currently working on database: " & MyProject.ProjectCurrentSelectedDB, False)
                        frmMyMainWindow.InsertMessageToMainWindow(MyProject.ProjectName & " is selected and current dataset is " & vbNewLine & MyProject.ProjectCurrentSelectedDB, False)
                        Exit Sub
                    End If
                Next i
            End With

            ' A file failing the table format check is not registered.
            If Not CheckEpiphinyTableFormat_Access(strNewDBFilePath) Then Exit Sub

            blnNeedToRefreshSqlDB = True

            If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then blnNeedToRefreshSqlDB = False


            ' The original path is registered and becomes the current database.
            If GetNewAccessDatasetIn(strNewDBFilePath, blnNeedToRefreshSqlDB) = True Then

                log = New clsLogItem()
                log.LogType = "Database Reset"
                log.LogEvent = "Linked Database: " & strNewDBFilePath
                Call InsertLogItem(log)


                tempDialog = MessageBox.Show("Do you want to import the existing group setups saved in GEMS format?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' The import form opens modally with all append, copy and link options off and
                ' OpenDirectly on.
                If tempDialog = Windows.Forms.DialogResult.Yes Then 'Only for old projects saved with GEMS format.
                    frmStep1 = New frmModule_OldGEMS_Step1
                    frmStep1.SelectedDatasetPath = strNewDBFilePath
                    frmStep1.AppendDataSet = False
                    frmStep1.CopyAsNewDataSet = False
                    frmStep1.LinkAsNewDataSet = False
                    frmStep1.OpenDirectly = True

                    frmStep1.ShowDialog()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks whether a .cfg template exists and lets the user pick one. It returns True with
    ''' strReturnPath set only when a file is chosen. Answering No returns the function's default
    ''' False, and cancelling the dialog returns False.
    ''' </summary>
    Private Function AskForDatasetConfigTemplate(ByVal strInitialDir As String, ByRef strReturnPath As String) As Boolean
        'This is the default handler function to deal with when the dataset is configured with the configuration template.

        'strReturnPath is to make sure that it returns a valid path if needed.

        Dim dlgResult As System.Windows.Forms.DialogResult

        Try
            ' Clearing first keeps the caller from acting on a stale value, since callers pass
            ' their own template path ByRef.
            strReturnPath = ""

            dlgResult = MessageBox.Show("Does this database have a configuration template?", "Database", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If dlgResult = Windows.Forms.DialogResult.Yes Then
                Dim objOpenFileDialog As OpenFileDialog

                objOpenFileDialog = Me.OpenFileDialog1
                ' The start folder is chosen from strInitialDir, with the project root as the
                ' other candidate.
                objOpenFileDialog.InitialDirectory = GetInitialFolderWithPreferred(strInitialDir, MyProject.DirectoryOfProjectRoot)
                objOpenFileDialog.Title = "Open a Database Configuration Template file"
                objOpenFileDialog.Filter = "Database Configuration Template (*.cfg)|*.cfg|All Files (*.*)|*.*"
                objOpenFileDialog.FilterIndex = 1
                objOpenFileDialog.FileName = ""

                If Me.OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
                    AskForDatasetConfigTemplate = False
                    Exit Function
                Else
                    strReturnPath = Me.OpenFileDialog1.FileName
                    AskForDatasetConfigTemplate = True
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            AskForDatasetConfigTemplate = False
        End Try

    End Function

    ''' <summary>
    ''' Builds and saves meta for an Access file, then makes it the project's current database and
    ''' reloads data. It returns True only when every step completes, and False on a template format
    ''' error, a failed save, a failed tree rebuild or an exception.
    ''' </summary>
    Private Function GetNewAccessDatasetIn(ByVal strGivenNewDBFilePath As String, ByVal blnGivenNeedToRefreshSqlDB As Boolean) As Boolean

        Dim objAccessDatasetMeta As clsDataset
        Dim strEpiphinyConfigFileFolderPath As String
        Dim strEpiphinyConfigFilePath As String
        Dim i As Integer

        Try
            ' The dataset takes the file name without extension as its name; site.mdb becomes
            ' "site".
            objAccessDatasetMeta = New clsDataset(System.IO.Path.GetFileNameWithoutExtension(strGivenNewDBFilePath), strGivenNewDBFilePath)

            objAccessDatasetMeta.SelfCheckAvailable()

            objAccessDatasetMeta.DatasetAsDefault = True
            objAccessDatasetMeta.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objAccessDatasetMeta.LastTimeModifiedBy = g_objEpiphinyConfig.DefaultUserName

            '2. add config setup to the dataset meta.
            strEpiphinyConfigFileFolderPath = System.IO.Path.GetDirectoryName(strGivenNewDBFilePath)
            ' A template is looked for beside the database with the same base name, so site.mdb
            ' pairs with site.cfg in the same folder.
            strEpiphinyConfigFilePath = strEpiphinyConfigFileFolderPath & "\" & System.IO.Path.GetFileNameWithoutExtension(strGivenNewDBFilePath) & ".cfg"
            If System.IO.File.Exists(strEpiphinyConfigFilePath) Then

                ' If the sibling template cannot be read, the user may pick another, starting in
                ' that folder. The dialog overwrites the path ByRef. A second failed read aborts,
                ' but declining the prompt continues without a template.
                If Not ReadDatasetConfigTemplate(strGivenNewDBFilePath, strEpiphinyConfigFilePath, objAccessDatasetMeta) Then
                    If AskForDatasetConfigTemplate(strEpiphinyConfigFileFolderPath, strEpiphinyConfigFilePath) Then
                        If Not ReadDatasetConfigTemplate(strGivenNewDBFilePath, strEpiphinyConfigFilePath, objAccessDatasetMeta) Then
                            'There is something wrong with the format.
                            Return False
                        End If
                    End If
                End If
            Else

                ' With no sibling template the user is asked with no preferred folder; declining
                ' continues without one.
                If AskForDatasetConfigTemplate("", strEpiphinyConfigFilePath) Then

                    If Not ReadDatasetConfigTemplate(strGivenNewDBFilePath, strEpiphinyConfigFilePath, objAccessDatasetMeta) Then
                        'There is something wrong with the format.
                        Return False
                    End If
                End If
            End If

            ' Meta is saved before SQL connections or the current selection change, so a failed
            ' save leaves the project's current database as it was.
            If InsertAndSaveDatasetMeta(objAccessDatasetMeta, MyProject.MetaDatasetTemplate) = False Then Return False

            If blnGivenNeedToRefreshSqlDB = True Then
                ' Every saved SQL connection loses its current flag, and the list is written back
                ' to strSqlTemplatePath.
                If aExistingSqlConnectionMeta.Count > 0 Then
                    For i = 0 To aExistingSqlConnectionMeta.Count - 1
                        aExistingSqlConnectionMeta(i).UseAsCurrent = False
                    Next

                    objTempAction.SaveCurrentAsTemplate_Connection(aExistingSqlConnectionMeta, True, strSqlTemplatePath)
                End If
            End If

            ' The tree is rebuilt from saved meta before the switch. If this fails, False is
            ' returned although the meta has already been saved.
            If ReadMetaDataSetInfoAndPopulateTreeView() = False Then Return False
            ' Selected path and type are set together and then persisted in the project template.
            MyProject.ProjectCurrentSelectedDB = strGivenNewDBFilePath
            MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB

            MyProject.SaveEpiphinyProjectTemplate()

            ' Data for the new dataset is loaded into GlobalCurrentDataTable with this form as
            ' owner.
            ExamDatasetAndLoadupData(True, False, True, True, GlobalCurrentDataTable, Me)

            ' Listeners are told about the change only after the project has switched.
            SendSignal_WhenCurrentDBChanged()

            frmMyProject.InsertMessage("Currently working on database: " & MyProject.ProjectCurrentSelectedDB, False)
            frmMyMainWindow.InsertMessageToMainWindow(MyProject.ProjectName & " is selected and current dataset is " & vbNewLine & MyProject.ProjectCurrentSelectedDB, False)

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The cursor is reset here because the failure path skips the normal flow.
            Me.Cursor = Cursors.Default
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rereads dataset meta into the tree and reloads the current dataset without changing which
    ''' database is selected, then notifies listeners and expands the tree.
    ''' </summary>
    Private Sub cmnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefresh.Click

        Try
            ' A failed reread stops here; the Finally block still resets the cursor.
            If ReadMetaDataSetInfoAndPopulateTreeView() = False Then
                Exit Sub
            End If

            ExamDatasetAndLoadupData(False, False, False, False, GlobalCurrentDataTable, Me)

            SendSignal_WhenCurrentDBChanged()

            Me.treShowAll.ExpandAll()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs on every path, including the early exit, so the cursor never stays in a
            ' wait state.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region 'End of Process

End Class
End Namespace

' Startup chooser shown before the main work begins, offering three ways in: create a new project
' through frmProjectNew, open a recent or browsed .epi file, or rebuild and load an empty
' temporary project. The outcome is recorded in three Boolean properties, and CloseMySelf also
' tells FormClosing whether to skip the exit prompt. The list always holds the browse entry at
' index 0, followed by recent paths from g_objEpiphinyConfig. Every action that changes the recent
' list saves the configuration file and then rebuilds the list.
Imports VB = Microsoft.VisualBasic
Namespace EPIPHINY
Public Class frmInitial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True only on a successful create, open or temp-project path. While it is False, any
    ''' close asks whether to exit the application.
    ''' </summary>
    Dim m_blnCloseMyself As Boolean
    Dim m_blnOpenAsNewProject As Boolean
    Dim m_blnOpenAsTempEmptyProject As Boolean
    ''' <summary>
    ''' Always the first list item. Handlers test SelectedIndex &lt;= 0 so that remove, preview and
    ''' open-folder never act on it.
    ''' </summary>
    Const BROWSEPRJ As String = "Browse for projects ..."

    Property CloseMySelf() As Boolean
        Get
            Return m_blnCloseMyself
        End Get
        Set(ByVal Value As Boolean)
            m_blnCloseMyself = Value
        End Set
    End Property
    ''' <summary>
    ''' True only when frmProjectNew reported a successful creation.
    ''' </summary>
    Property CreateNewProject() As Boolean
        Get
            Return m_blnOpenAsNewProject
        End Get
        Set(ByVal Value As Boolean)
            m_blnOpenAsNewProject = Value
        End Set
    End Property

    ''' <summary>
    ''' True only when the Cancel button has built and loaded the empty temporary project.
    ''' </summary>
    Property StartAsEmptyTempProject() As Boolean
        Get
            Return m_blnOpenAsTempEmptyProject
        End Get
        Set(ByVal Value As Boolean)
            m_blnOpenAsTempEmptyProject = Value
        End Set
    End Property

    ''' <summary>
    ''' A close that no successful choice requested, such as the title-bar X or Quit, asks for
    ''' confirmation. Yes ends the whole process through End, so nothing after it runs. No cancels
    ''' the close and keeps the form open.
    ''' </summary>
    Private Sub frmInitial_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.CloseMySelf = False Then
            Dim intChoice As DialogResult
            intChoice = MessageBox.Show("Exit EPIPHINY?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If intChoice = Windows.Forms.DialogResult.Yes Then
                End
            Else
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sizes the form to its minimum and fills the list with the browse entry selected. All three
    ''' flags start False, so closing before any choice still prompts.
    ''' </summary>
    Private Sub frmInitial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With Me
                .SuspendLayout()
                .Size = New System.Drawing.Size(.MinimumSize.Width, .MinimumSize.Height)
                .GroupBox1.Location = New System.Drawing.Point(7, 7)
                .GroupBox1.Size = New System.Drawing.Size(.GroupBox1.Width, .GroupBox1.Height)
                .ResumeLayout()
                RefreshProjectList()
                ' Index 0 exists because RefreshProjectList adds the browse entry before any
                ' recent path.
                .lstProject.SelectedIndex = 0

                .CloseMySelf = False
                .CreateNewProject = False
                .StartAsEmptyTempProject = False
            End With
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Runs on both the normal and the error path, so layout is resumed even if an
            ' exception occurs before ResumeLayout is reached.
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list as the browse entry plus each non-empty recent path, taken from slots 1 to
    ''' RecentProjectTotal. Empty slots are skipped, so list positions can differ from slot numbers.
    ''' For example, a total of 3 with slot 2 empty gives: browse, path 1, path 3.
    ''' </summary>
    Private Sub RefreshProjectList()
        Dim i As Integer
        Try
            Me.lstProject.Items.Clear()
            Me.lstProject.Items.Add(BROWSEPRJ)
            ' With a total of 0 the loop body never runs and only the browse entry remains.
            For i = 1 To g_objEpiphinyConfig.RecentProjectTotal
                If g_objEpiphinyConfig.RecentProjectList(i).Length <> 0 Then
                    Me.lstProject.Items.Add(g_objEpiphinyConfig.RecentProjectList(i))
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs on any change to this button's checked state and enables the list without reading
    ''' Checked.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOpenExisting.CheckedChanged
        Me.lstProject.Enabled = True
    End Sub

    ''' <summary>
    ''' Creating a new project does not use the list, so it is disabled while this option changes.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCreateNew.CheckedChanged
        Me.lstProject.Enabled = False
    End Sub
    ''' <summary>
    ''' Cancel does not quit. It builds the empty temporary project and, on success, closes without
    ''' a prompt. On refusal or failure the form stays open with CloseMySelf False.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            If CreateEmptyTempProject() = False Then
                Me.CloseMySelf = False
                Exit Sub
            Else
                Me.CloseMySelf = True
                Me.CreateNewProject = False
                Me.StartAsEmptyTempProject = True
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ProceedNextStep()
    End Sub

    ''' <summary>
    ''' Shared by the OK button and Ctrl/Alt+Enter. The form closes only when AfterSelectProject
    ''' succeeded and set CloseMySelf.
    ''' </summary>
    Private Sub ProceedNextStep()
        Try
            If AfterSelectProject() = False Then
                Exit Sub
            End If
            If Me.CloseMySelf Then Me.Close()
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only after a project was created or loaded, and sets the three flags to match.
    ''' If neither option is checked, no branch runs and the function ends with its default value,
    ''' False.
    ''' </summary>
    Private Function AfterSelectProject() As Boolean
        Dim frmNewProject As frmProjectNew
        Dim strProjectPath As String
        Dim intErrorLevel As Integer
        Try

            If optCreateNew.Checked Then
                frmNewProject = New frmProjectNew()
                ' Modal, so the result is read only after the new-project window has closed.
                frmNewProject.ShowDialog()
                If frmNewProject.CreateNewProjectSuccessfully Then
                    Me.CloseMySelf = True
                    Me.CreateNewProject = True
                    Me.StartAsEmptyTempProject = False
                    ReSetGlobalAiFolderObject()
                    Return True
                Else
                    Return False
                End If
            End If

            If optOpenExisting.Checked Then
                ' No selection is treated as the browse entry.
                If Me.lstProject.SelectedIndex = -1 Then
                    Me.lstProject.SelectedIndex = 0
                End If
                If Me.lstProject.SelectedItem.ToString() = BROWSEPRJ Then
                    ResetCurrentDirectory_AfterFileReturned(g_objEpiphinyConfig.DefaultUserEpiphinyDirectoryRoot, True)
                    With Me.OpenFileDialog1
                        .InitialDirectory = g_objAiFolder.SelectFolder
                        .Title = "Open an EPIPHINY project"
                        .Filter = "EPIPHINY Project (*.epi)|*.epi|All Files (*.*)|*.*"
                        .FilterIndex = 1
                        ' Clearing FileName keeps an earlier pick from being pre-filled.
                        .FileName = ""
                    End With
                    ' Cancelling the dialog leaves the form open and the recent list unchanged.
                    If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return False
                    ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False)
                    strProjectPath = OpenFileDialog1.FileName
                Else
                    strProjectPath = Me.lstProject.SelectedItem.ToString()
                End If
                ' Reset before the read so the level tested below comes only from this attempt.
                intErrorLevel = 0
                If MyProject.ReadFromEpiFile(strProjectPath, intErrorLevel) Then
                    Me.CloseMySelf = True
                    Me.CreateNewProject = False
                    Me.StartAsEmptyTempProject = False
                    ReSetGlobalAiFolderObject()
                    ' A successful open puts the path into the recent list and saves the
                    ' configuration at once.
                    g_objEpiphinyConfig.AddNewRecentProject(strProjectPath)
                    Call WriteEpiphinyConfigurationTemplateFile()

                    ' The shell's recent-documents list is Windows' own: where shell32 is missing (Mono) the open goes on without it.
                    Try
                        ' Value 2 is passed as the flag argument for a path string.
                        SHAddToRecentDocs(2, strProjectPath)
                    Catch ex As TypeLoadException
                    End Try

                    Return True
                Else
                    ' Removal is offered only when the error level is below 2. Higher levels just
                    ' return False.
                    If intErrorLevel < 2 Then
                        If MessageBox.Show("Do you want to remove project " & vbCrLf & strProjectPath & vbCrLf & "from project list?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            g_objEpiphinyConfig.RemoveRecentProject(strProjectPath)
                            Call WriteEpiphinyConfigurationTemplateFile()
                            RefreshProjectList()
                        End If
                    End If
                    Return False
                End If
            End If
        Catch ex As Exception
            ' Any exception is reported here and returns False, so the caller keeps the form open.
            MessageBox.Show("Can't open project window." & vbCrLf & VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a project named SysTempProject under the default root's Projects folder. It confirms
    ''' with the user if a recent entry lives there, deletes that folder and creates the directory
    ''' structure. It then copies each template in turn and registers a default dataset. Finally it
    ''' copies the result into MyProject and saves it. Any failed step returns False at once.
    ''' </summary>
    Private Function CreateEmptyTempProject() As Boolean
        Dim intI As Integer
        Dim intChoice As DialogResult
        Dim objProject As clsEpiphinyProject
        Dim objDatasetMeta As clsDataset
        Dim strSearch, strItem, strDir, strSysTempDir As String
        Try
            ' The folder the temporary project lives in, used both for the recent-list check and
            ' for deletion.
            strSysTempDir = g_objEpiphinyConfig.DefaultUserEpiphinyDirectoryRoot & "\Projects\SysTempProject"
            ' Starts at 1 to skip the browse entry. Directories are compared in upper case, so
            ' letter case does not matter: an entry root\projects\systempproject\a.epi matches.
            ' The prompt appears once per matching entry. No on any of them aborts; Yes moves on
            ' to the next.
            If lstProject.Items.Count > 1 Then
                For intI = 1 To Me.lstProject.Items.Count - 1
                    strItem = Me.lstProject.Items(intI).ToString()
                    strDir = IO.Path.GetDirectoryName(strItem)
                    If strDir.ToUpper = strSysTempDir.ToUpper Then
                        strSearch = "EPIPHINY is using " & vbCrLf & g_objEpiphinyConfig.DefaultUserEpiphinyDirectoryRoot & "\Projects" & vbCrLf & " as its default temporary project folder. " & vbCrLf & "Click Yes if you want to dump everyhthing under that folder and start with a new empty project, or, " & vbCrLf & "Click No to quit"
                        intChoice = MessageBox.Show(strSearch, "Start with system default temporary  project", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If intChoice = Windows.Forms.DialogResult.No Then
                            Return False
                        End If
                    End If
                Next
            End If


            objProject = New clsEpiphinyProject()
            ' The wait cursor is restored in Finally on every exit, including the early Returns.
            Cursor = Cursors.WaitCursor
            objProject.ProjectName = "SysTempProject"
            objProject.DirectoryOfProjectRoot = g_objEpiphinyConfig.DefaultUserEpiphinyDirectoryRoot & "\Projects"
            ' The recursive delete has its own handler so a locked folder is reported and aborts
            ' before anything is built.
            If IO.Directory.Exists(strSysTempDir) Then
                Try
                    IO.Directory.Delete(strSysTempDir, True)
                Catch ex As Exception
                    MessageBox.Show("Could not start with a new empty project." & vbCrLf & VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
            End If
            objProject.InitilizeDefaultDirectoryAndTemplateNames()
            objProject.ProjectCreatedBy = g_objEpiphinyConfig.DefaultUserName
            objProject.ProjectCreatedOn = VB.Now()

            ' The directory structure must exist before any template is copied into it.
            If objProject.CreatDirectoryStructure() Then
                If MakeCopyFromLatestTemplate_Project(objProject.ProjectTemplatePath) = False Then
                    Return False
                End If
            Else
                MsgBox("Can't create a project file system.")
                Return False
            End If

            If MakeCopyFromLatestTemplate_DatasetMeta(objProject.MetaDatasetTemplate) = False Then
                Return False
            End If

            ' The demo database is copied before the dataset below is built on
            ' ProjectCurrentSelectedDB.
            If MakeCopyFromLatestTemplate_DemoMDB(objProject.ProjectCurrentSelectedDB) = False Then
                Return False
            End If
            ' The dataset is marked default with the configured user as creator and modifier. It
            ' is then saved into the dataset meta template copied earlier, so that copy must come
            ' first.
            objDatasetMeta = New clsDataset("SystemNew", objProject.ProjectCurrentSelectedDB)
            objDatasetMeta.SelfCheckAvailable()
            objDatasetMeta.DatasetAsDefault = True
            objDatasetMeta.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objDatasetMeta.LastTimeModifiedBy = g_objEpiphinyConfig.DefaultUserName
            Call InsertAndSaveDatasetMeta(objDatasetMeta, objProject.MetaDatasetTemplate)

            If MakeCopyFromLatestTemplate_ParameterGroupMeta(objProject.MetaParameterTemplate) = False Then
                Return False
            End If

            If MakeCopyFromLatestTemplate_LocationGroupMeta(objProject.MetaLocationTemplate) = False Then
                Return False
            End If

            If MakeCopyFromTemplate_SampleDate(objProject.MetaSampleDateTemplate) = False Then
                Return False
            End If

            If MakeCopyFromTemplate_LimitsMeta(objProject.MetaLimitsTemplate) = False Then
                Return False
            End If
            If MakeCopyFromTemplate_FieldsSelector(objProject.MetaUIFieldsSelectorTemplate) = False Then
                Return False
            End If

            If MakeCopyFromLatestTemplate_ValiValueListMeta(objProject.MetaValidValueListTemplate) = False Then
                Return False
            End If
            ' MyProject is not touched before this point, so any earlier failure leaves the
            ' currently loaded project as it was.
            MyProject.CopyEverythingFromProject(objProject)
            MyProject.SaveEpiphinyProjectTemplate()
            Return True
        Catch ex As Exception
            MessageBox.Show("Could not start with a new empty project." & vbCrLf & VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Double-click with no selection does nothing. A successful open closes through BeginInvoke,
    ''' which posts the close to run after this list event has finished.
    ''' </summary>
    Private Sub lstProject_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProject.DoubleClick
        Try
            If lstProject.SelectedIndex = -1 Then Exit Sub
            If AfterSelectProject() Then
                If Me.CloseMySelf Then
                    Me.BeginInvoke(New EventHandler(AddressOf CloseForm))
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Ctrl+Enter or Alt+Enter opens the top recent entry at index 1 directly, and does nothing if
    ''' only the browse entry exists. Ctrl+Alt+Enter matches neither comparison and falls through to
    ''' plain Enter. Delete or Backspace removes the selected recent entry. Enter opens the
    ''' selection; on the browse entry that means the file dialog.
    ''' </summary>
    Private Sub lstProject_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstProject.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                If e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Control Then
                    If lstProject.Items.Count > 1 Then
                        lstProject.SelectedIndex = 1
                        ProceedNextStep()
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If

            End If
            ' Index 0 is excluded so the browse entry cannot be removed.
            If lstProject.SelectedIndex > 0 Then
                If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                    RemoveProjectList()
                End If
            End If

            If lstProject.SelectedIndex < 0 Then Exit Sub
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then
                If AfterSelectProject() Then
                    If Me.CloseMySelf Then Me.Close()
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Callers guarantee a selected index above 0. After confirmation, the entry is dropped from
    ''' the configuration, the configuration is saved and the list is rebuilt.
    ''' </summary>
    Private Sub RemoveProjectList()
        Dim strItem, strSearch As String
        Dim intCheck As DialogResult
        Try
            strItem = Me.lstProject.Items(lstProject.SelectedIndex).ToString
            strSearch = "Remove Project " & vbCrLf & strItem & vbCrLf & "from your EPIPHINY project list?"
            intCheck = MessageBox.Show(strSearch, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If intCheck = Windows.Forms.DialogResult.No Then Exit Sub
            g_objEpiphinyConfig.RemoveRecentProject(strItem)
            Call WriteEpiphinyConfigurationTemplateFile()
            RefreshProjectList()
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Selects the item under the pointer so the context menu acts on it. A click below the last
    ''' item gets -1 from IndexFromPoint and selects the last item instead. sender is used
    ''' late-bound, and any error is ignored.
    ''' </summary>
    Private Sub lstProject_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstProject.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If sender.SelectedIndex = -1 Then
                If sender.Items.Count > 0 Then
                    sender.SelectedIndex = sender.Items.Count - 1
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The tooltip shows the full path of the selection. It is skipped when only the browse entry
    ''' is listed.
    ''' </summary>
    Private Sub lstProject_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProject.SelectedIndexChanged
        Dim strToolTip As String
        Try
            If Me.lstProject.Items.Count = 1 Then Exit Sub
            If Me.lstProject.SelectedIndex = -1 Then
                Exit Sub
            End If
            strToolTip = Me.lstProject.Items(Me.lstProject.SelectedIndex).ToString
            ToolTip1.SetToolTip(Me.lstProject, strToolTip)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For an existing file, opens frmProjectProperty non-modally for that path. For a missing
    ''' file, offers to remove the entry. The browse entry or no selection exits before the Try.
    ''' </summary>
    Private Sub cmnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPreview.Click

        Dim strProjectPath As String
        Dim intCheck As DialogResult
        Dim frm As frmProjectProperty

        If Me.lstProject.SelectedIndex <= 0 Then Exit Sub
        Try
            strProjectPath = CType(Me.lstProject.Items(Me.lstProject.SelectedIndex), String)
            If Len(strProjectPath) = 0 Then
                MessageBox.Show("Empty Project Path", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If IO.File.Exists(strProjectPath) = False Then
                intCheck = MessageBox.Show("Invalid Project path" & vbCrLf & strProjectPath & vbCrLf & "Remove it from your EPIPHINY project list?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If intCheck = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    g_objEpiphinyConfig.RemoveRecentProject(strProjectPath)
                    Call WriteEpiphinyConfigurationTemplateFile()
                    RefreshProjectList()
                End If
            Else
                frm = New frmProjectProperty()
                frm.ProjectEPI = strProjectPath
                frm.Show()
            End If
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Clears the recent list in configuration, rebuilds the visible list from it and then saves
    ''' the configuration.
    ''' </summary>
    Private Sub cmnuResetList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetList.Click
        Dim intResponse As DialogResult
        Try
            intResponse = MessageBox.Show("Reset the whole project list?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If intResponse = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            g_objEpiphinyConfig.ResetRecentProjectList()
            RefreshProjectList()
            Call WriteEpiphinyConfigurationTemplateFile()
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub cmnuRemoveFromList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromList.Click
        Try
            If Me.lstProject.SelectedIndex <= 0 Then Exit Sub
            RemoveProjectList()
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the entry's folder through the shell. If it is gone, tries its parent, then the
    ''' grandparent. For root\A\B\p.epi with B missing but A present, A is opened. If none of the
    ''' three exists, nothing happens.
    ''' </summary>
    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Dim strItem, strFolder As String
        Try
            If Me.lstProject.SelectedIndex <= 0 Then Exit Sub
            strItem = Me.lstProject.Items(Me.lstProject.SelectedIndex).ToString
            strFolder = IO.Path.GetDirectoryName(strItem)
            If IO.Directory.Exists(strFolder) Then
                Process.Start(strFolder)
                Exit Sub
            Else
                strFolder = IO.Directory.GetParent(strFolder).FullName
                If IO.Directory.Exists(strFolder) Then
                    Process.Start(strFolder)
                    Exit Sub
                Else
                    strFolder = IO.Directory.GetParent(strFolder).FullName
                    If IO.Directory.Exists(strFolder) Then
                        Process.Start(strFolder)
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' CloseMySelf is forced False so FormClosing asks first; answering Yes ends the application.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Try
            Me.CloseMySelf = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(VB.Err.Description, "Error: " & VB.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
End Class
End Namespace

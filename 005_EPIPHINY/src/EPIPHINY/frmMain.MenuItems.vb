Imports Microsoft.Win32
Imports EltaTix.MyDOS.DOS
Imports EltaTix.EpiSensor.SENSOR
Imports EltaTix.clsSystemFiniteState
Imports EltaTix.Parser
Imports EltaTix.CrossThreadCall

Namespace EPIPHINY
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Menu Item "
    ''' <summary>
    ''' Every main button sends its Tag (given by AssignFunctionNameToLableTag) to the button pool.
    ''' </summary>
    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction0.Click, btnAction1.Click, btnAction2.Click, btnAction3.Click, btnAction4.Click, btnAction5.Click, btnAction6.Click, btnAction7.Click
        ' A button left without a command name sends nothing to the pool, and the check comes
        ' before ToString, which would fail on a Nothing Tag.
        If sender.Tag Is Nothing Then Exit Sub
        SendCommendToMainButtonsPool(sender.Tag.ToString)
    End Sub

    ''' <summary>
    ''' Asks before leaving when the preference says so, prints the log if asked, then writes the log
    ''' file and releases the project lock.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every step sits in one Try with an empty Catch. A failure in any step skips the steps
        ' after it, such as the lock release, but the window still closes, because Cancel is set
        ' only on a No answer.
        Try
            If g_objEpiphinyConfig.AskBeforeExit Then
                If MessageBox.Show("Exit EPIPHINY?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    ' Cancelling keeps the window open. Exit Sub then skips writing the log file
                    ' and releasing the lock, so the project stays locked while the program keeps
                    ' running.
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            If g_objEpiphinyConfig.PrintLogWhenExit Then
                Dim Title As String = ""
                Dim Content As String = ""
                MakePrintableLog(Title, Content)
            End If
            ' The log file is finished before the lock is released. The release runs only for a
            ' project that has a template path.
            FinializeEpiLogFile()
            If Len(MyProject.ProjectTemplatePath) > 0 Then MyProject.RemoveEpiFromLockList(MyProject.ProjectTemplatePath)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        CopyAllMessageToClipboard()
    End Sub

    Private Sub cmnuOpenTempFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenTempFolder.Click
        Try
            ' A missing folder is passed over without a message. An existing one is handed to the
            ' shell to open.
            If System.IO.Directory.Exists(MyProject.DirectoryOfProjectCurrent) Then
                System.Diagnostics.Process.Start(MyProject.DirectoryOfProjectCurrent)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the project file in place; a project without a file is saved where the user picks.
    ''' </summary>
    Private Sub cmnuSaveProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveProject.Click
        Try
            Dim blnSaved As Boolean
            ' A path whose file no longer exists is handled like a new project. The user picks a
            ' place, the latest project template is copied there, and only then is the project
            ' written into it. Because of AndAlso, a failed copy skips the save and no message is
            ' shown.
            If System.IO.File.Exists(MyProject.ProjectTemplatePath) Then
                blnSaved = MyProject.SaveEpiphinyProjectTemplate()
            Else
                SaveFileDialog_saveProject.Filter = "EPIPHINY Project (*.epi)|*.epi"
                SaveFileDialog_saveProject.InitialDirectory = g_objAiFolder.SelectFolder
                ' Cancelling the dialog leaves ProjectTemplatePath as it was, since the path is
                ' set only after OK.
                If SaveFileDialog_saveProject.ShowDialog() <> DialogResult.OK Then Exit Sub
                MyProject.ProjectTemplatePath = SaveFileDialog_saveProject.FileName
                blnSaved = MakeCopyFromLatestTemplate_Project(MyProject.ProjectTemplatePath) AndAlso MyProject.SaveEpiphinyProjectTemplate()
            End If
            If blnSaved Then InsertMessageToMainWindow("Project " & MyProject.ProjectName & " is saved.", False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuShowInstantHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowInstantHelp.Click
        Try
            ' Instant help is one shared window, attached here each time and kept on top.
            ' CloseAllModuleWindows skips it, so it stays open through project switches.
            g_frmMyInstantHelp.MdiParent = Me
            g_frmMyInstantHelp.WindowState = FormWindowState.Normal
            g_frmMyInstantHelp.Show()
            g_frmMyInstantHelp.Focus()
            g_frmMyInstantHelp.TopMost = True
            g_frmMyInstantHelp.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuRunTalneLio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRunTalneLio.Click
        RunTalneLio(True)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim dlgAbout As New frmAbout
        dlgAbout.ShowDialog()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Closing goes through frmMain_Closing, so the exit question, the log and the lock release
        ' apply to this menu item as well.
        Me.Close()
    End Sub

    Private Sub mnuHelpTopics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpTopics.Click
        ' The file is checked first, so a missing help file gets a message naming the path that
        ' was looked for.
        If System.IO.File.Exists(g_strHelpPath) Then
            Help.ShowHelp(Me, g_strHelpPath)
        Else
            MessageBox.Show("Help file is missing." & vbCrLf & g_strHelpPath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Runs the new-project wizard; a new project replaces the current one, as it does at the start.
    ''' </summary>
    Private Sub mnuNewProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewProject.Click
        Try
            Dim strCurrentEpi As String = MyProject.ProjectTemplatePath
            Dim frmNewProject As New frmProjectNew
            frmNewProject.ShowDialog()
            ' A cancelled or failed wizard returns here and leaves the current project and its
            ' lock untouched.
            If Not frmNewProject.CreateNewProjectSuccessfully Then Exit Sub
            ' strCurrentEpi was read before the wizard ran, so the lock released here belongs to
            ' the project that was open at that time.
            If Len(strCurrentEpi) > 0 Then MyProject.RemoveEpiFromLockList(strCurrentEpi)
            ReSetGlobalAiFolderObject()
            ' Only the first of the four flags is True here, while
            ' CheckCurrentProjectAndOpenAnother passes True in all four.
            Call modGroup.ExamDatasetAndLoadupData(True, False, False, False, GlobalCurrentDataTable, Me)
            Call InsertMessageToMainWindow(" -- Project " & MyProject.ProjectName & " is selected and current dataset is " & vbCrLf & MyProject.ProjectCurrentSelectedDB, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuOpenProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenProject.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open an EPIPHINY project"
                .Filter = "EPIPHINY Project (*.epi)|*.epi|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim strProjectPath As String = OpenFileDialog1.FileName
            ' Choosing the project that is already open does nothing. Both paths are upper-cased,
            ' so a difference in letter case alone still counts as the same file.
            If MyProject.ProjectTemplatePath.ToUpper = strProjectPath.ToUpper Then Exit Sub
            ' When SimpleEpiLockStatusValidationCheck rejects the path, nothing changes and the
            ' current project stays open.
            If Not SimpleEpiLockStatusValidationCheck(strProjectPath) Then Exit Sub
            Dim objSelectedProject As New clsEpiphinyProject
            ' Only the name and path are filled in. The name, which is the file name with its .epi
            ' extension, appears in the close-and-open question. CheckCurrentProjectAndOpenAnother
            ' then reads the full project from the file.
            objSelectedProject.ProjectName = System.IO.Path.GetFileName(strProjectPath)
            objSelectedProject.ProjectTemplatePath = strProjectPath
            CheckCurrentProjectAndOpenAnother(objSelectedProject)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuProject_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProject.Popup
        ' The recent list is rebuilt each time the Project menu opens, so projects added since it
        ' was last shown appear.
        RefreshRecentProjectMenu()
    End Sub

    ''' <summary>
    ''' Opens the activation page of the About window, as the expiry check does.
    ''' </summary>
    Private Sub mnuSysUtAc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSysUtAc.Click
        Dim frmMyAbout As New frmAbout
        frmMyAbout.TabSelectIndex = 1
        frmMyAbout.ShowDialog()
    End Sub

    Private Sub mnuSysUtPref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSysUtPref.Click
        ' Unlike the main buttons, which send their Tag, this item sends a fixed command name, and
        ' it goes to the task pool instead of the button pool.
        SendCommendToTaskPool("Change System Preferences")
    End Sub

    ''' <summary>
    ''' The "More" link is shown only while its menu holds shortcuts.
    ''' </summary>
    Private Sub tabTask_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tabTask.Paint
        ' This runs on every paint of the task tab, so the link follows whatever the menu holds at
        ' that moment, including changes made by AssignFunctionNameToLableTag.
        lnkTaskMore.Visible = ctxMoreShoucuts.MenuItems.Count > 0
    End Sub
#End Region

End Class
End Namespace

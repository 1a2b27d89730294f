' Shows and edits system preferences in a dialog: the user name, the working, work-log and temp
' folders, startup and exit options, the recent-project list, and the main window's button and
' task layout. Load reads a clsSystemPreference and g_objEpiphinyConfig into the controls, loads
' the layout template into aUIVVL and copies it to aOriginalUIVVL as the baseline. Each tab's
' Apply button writes its part into g_objEpiphinyConfig and then the configuration file. The
' layout is rebuilt from the controls into aUIVVL, compared entry by entry with the baseline, and
' saved to a template file. On closing, the form compares the old and new preferences and the
' layout, and asks once whether to save any difference.
Imports System.IO
Imports EltaTix
Namespace EPIPHINY
Public Class frmPreference
#Region "Dim variables"
    ''' <summary>
    ''' Both lists hold clsValidValueList entries in the order built by
    ''' PopulateMainUIArrayListFromUI: buttons, one first-window entry, selected tasks, then the
    ''' other tasks. OldSetupIsSameAsNewSetups compares the two lists position by position, so the
    ''' order of entries matters as much as their content.
    ''' </summary>
    Dim aOriginalUIVVL As New ArrayList   ' validvalue of the given user interface template, if saved, update this arraylist too.
    Dim aUIVVL As New ArrayList   ' user interface change (without apply will not change this array list)
    
#End Region
    Public Sub New()
        InitializeComponent()
    End Sub
#Region "Load - OK - Cancel - ApplyChangesOnDirectoryFolder - ApplyChangesOnStartupAndExit"
    ''' <summary>
    ''' Writes the recent-project list first, then closes. Close still raises the Closing handler,
    ''' so any other unsaved difference is offered for saving there.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        SaveProjectsInReg()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Close raises the Closing handler here too, so leaving through this button still prompts when
    ''' preferences or the layout differ from what was loaded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub
    Private Sub frmPreference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Dependance: Access the reg. or set Project/Data System system Setup -> System Preferences
        Dim clsMyPreference As clsSystemPreference
        Try
            ' Reads the stored preferences fresh on each load, so the controls start from saved
            ' values and not from anything left in memory by an earlier open of this form.
            clsMyPreference = New clsSystemPreference
            clsMyPreference.ReadAllFromSystemDefault()
            txtUserName.Text = clsMyPreference.UserName
            Dim iString As Integer
            lblOpt2.Text = MyProject.DirectoryOfProjectCurrent
            SelfCheck_DefaultWorkingOnFolder(True)  ' If call SelfCheck_DefaultWorkingOnFolder(False), will lead to user folder show as EPIPHINY Default folder
            txtWorkingPath.Text = clsMyPreference.PathOfWorkingProject
            txtWorkLogFolder.Text = clsMyPreference.PathOfWorkLog
            txtTempFolder.Text = clsMyPreference.DirectoryOfTemp
            chkShowTips.Checked = Not clsMyPreference.HideInstantHelp()
            chkShowAsk.Checked = clsMyPreference.AskBeforeExit
            chkPrintLog.Checked = clsMyPreference.PrintLogUponExit
            ' Index values -1, 0 and 1 map to the three fixed options, and any other value selects
            ' the fixed-folder option and shows its path box and finder. Closing writes 2 for that
            ' option, so a stored 2 comes back here as the fixed folder.
            Select Case clsMyPreference.AiFolderSelectIndex
                Case -1
                    optProjectFolder.Checked = True
                Case 0
                    optWindowsLastOpened.Checked = True
                Case 1
                    optEpiUserFolder.Checked = True
                Case Else
                    optFixedFolder.Checked = True
                    txtWorkingPath.Visible = True
                    btnWorkingPathFinder.Visible = True

            End Select
            ' Slot 1 of the recent-project list is the current project and goes to the label.
            ' Slots 2 to RecentProjectTotal fill the list box, and empty slots are skipped. For
            ' example, slots 2 to 5 holding "A", "", "B" and "" give a list of just A and B.
            lblCurrentProject.Text = g_objEpiphinyConfig.RecentProjectList(1)
            lstCurrentProjects.Items.Clear()
            For iString = 2 To g_objEpiphinyConfig.RecentProjectTotal
                If g_objEpiphinyConfig.RecentProjectList(iString).Length <> 0 Then
                    lstCurrentProjects.Items.Add(g_objEpiphinyConfig.RecentProjectList(iString))
                End If
            Next
            ' These three options are read from g_objEpiphinyConfig and not from clsMyPreference,
            ' so the Closing comparison never covers them; they are written only by the Start/Exit
            ' tab's Apply.
            chkRunItWhenWindowsStarts.Checked = g_objEpiphinyConfig.RunTalneLioWhenWindowsStarts
            chkRunItWhenEpiphinyStarts.Checked = g_objEpiphinyConfig.RunTalneLioWhenEpiphinyStarts
            chkSystemNewsOnly.Checked = g_objEpiphinyConfig.SystemNewsOnly
            ' The baseline copy is taken before the controls are filled, so right after loading
            ' the layout compares as unchanged. If the template cannot be read, both lists stay
            ' empty and the layout controls keep their designer items.
            If PopulateUISelectionArrayList(clsMyPreference.MainWindowSetupTemplate, aUIVVL) Then
                'Dependency: using current User interface 
                CopyMainUIArrayList(aUIVVL, aOriginalUIVVL)
                ApplyButtonAndLinkSelection()
            End If
        Catch ex As Exception

            ' Err is filled in by the Catch, so it reports the exception that was just caught.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmPreference_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Dependence: current form
        Try
            ' A second preference object is filled from the stored values and then overlaid with
            ' the form's values, so the comparison below only reports fields the user actually
            ' changed.
            Dim clsMyPreference As New clsSystemPreference
            Dim ClsOldPreference As New clsSystemPreference
            Dim bReturTrueForOldPref_SameAs_NewPref As Boolean
            Dim bOld_Setup_Is_Same_As_New_Setup As Boolean
            Dim bMsg As DialogResult
            ClsOldPreference.ReadAllFromSystemDefault()
            ' Keeps what the form does not show (the TalneLio start option); the rest is set below.
            clsMyPreference.CopyFrom(ClsOldPreference)
            clsMyPreference.UserName = txtUserName.Text
            clsMyPreference.PathOfWorkingProject = txtWorkingPath.Text
            clsMyPreference.PathOfWorkLog = txtWorkLogFolder.Text
            clsMyPreference.DirectoryOfTemp = txtTempFolder.Text
            ' The template path is taken from the config, so saving a layout under a new name
            ' (which updates the config) also counts as a preference change.
            clsMyPreference.MainWindowSetupTemplate = g_objEpiphinyConfig.DefaultUserInterfaceTemplate
            clsMyPreference.HideInstantHelp = Not chkShowTips.Checked
            clsMyPreference.AskBeforeExit = chkShowAsk.Checked
            clsMyPreference.PrintLogUponExit = chkPrintLog.Checked
            ' These four checks mirror the mapping in Load: -1 for the project folder, 0 for last
            ' opened, 1 for the EPIPHINY user folder and 2 for the fixed folder.
            If optProjectFolder.Checked Then clsMyPreference.AiFolderSelectIndex = -1
            If optWindowsLastOpened.Checked Then clsMyPreference.AiFolderSelectIndex = 0
            If optEpiUserFolder.Checked Then clsMyPreference.AiFolderSelectIndex = 1
            If optFixedFolder.Checked Then clsMyPreference.AiFolderSelectIndex = 2
            bOld_Setup_Is_Same_As_New_Setup = True
            bReturTrueForOldPref_SameAs_NewPref = True
            bReturTrueForOldPref_SameAs_NewPref = ClsOldPreference.ReferenceSimpleAsSameAs(clsMyPreference)
            ' This call also rebuilds aUIVVL from the controls, so after it the working list
            ' reflects the screen even if the user never pressed Apply.
            bOld_Setup_Is_Same_As_New_Setup = OldSetupIsSameAsNewSetups()

            ' When neither the preferences nor the layout changed, the form closes without a
            ' prompt.
            If bReturTrueForOldPref_SameAs_NewPref = True And bOld_Setup_Is_Same_As_New_Setup = True Then Exit Sub

            bMsg = MessageBox.Show("Save the changes?", "System Preferences", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Cancel keeps the form open. No falls through both checks and closes the form without
            ' saving.
            If bMsg = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True

            End If
            If bMsg = Windows.Forms.DialogResult.Yes Then
                ' On Yes, the layout is applied and saved only if it changed, and the preferences
                ' only if they changed. A failed preference save cancels the close so the user's
                ' edits are not lost.
                If bOld_Setup_Is_Same_As_New_Setup = False Then ApplyNow()
                If bReturTrueForOldPref_SameAs_NewPref = False Then
                    If clsMyPreference.SaveAsSystemDefault() = False Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True only when the controls can be read back into aUIVVL and every entry matches the
    ''' baseline in the same position via SimplySameAs. It has a side effect: it always replaces
    ''' aUIVVL with the current controls' state, which the callers rely on before saving. A read
    ''' failure or a difference in count also returns False, so either one is treated as a change.
    ''' </summary>
    Private Function OldSetupIsSameAsNewSetups() As Boolean
        Try
            If PopulateMainUIArrayListFromUI() = False Then
                OldSetupIsSameAsNewSetups = False
                Exit Function
            End If
            If aOriginalUIVVL.Count <> aUIVVL.Count Then
                OldSetupIsSameAsNewSetups = False
                Exit Function
            End If
            For iInt As Integer = 0 To aOriginalUIVVL.Count - 1
                ' The items are held as Object in an ArrayList, so SimplySameAs is resolved
                ' late-bound on each entry. Moving a button one place up without changing anything
                ' else already makes this return False.
                If aUIVVL.Item(iInt).SimplySameAs(aOriginalUIVVL.Item(iInt)) = False Then
                    OldSetupIsSameAsNewSetups = False
                    Exit Function
                End If
            Next
            OldSetupIsSameAsNewSetups = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            OldSetupIsSameAsNewSetups = False
        End Try
    End Function
    ''' <summary>
    ''' Applies the working-folder choice. The radio choice is copied to g_objAiFolder first. For
    ''' the fixed-folder option, the path must be non-empty and an existing directory. If it is not,
    ''' the text box is reset to the config default, an error is shown, and the method exits before
    ''' the index is copied to the config and before the file is written.
    ''' </summary>
    Private Sub ApplyChangesOnDirectory1()
        Try
            If optProjectFolder.Checked Then g_objAiFolder.SelectIndex = -1
            If optWindowsLastOpened.Checked Then g_objAiFolder.SelectIndex = 0
            If optEpiUserFolder.Checked Then g_objAiFolder.SelectIndex = 1
            If optFixedFolder.Checked Then
                g_objAiFolder.SelectIndex = 2
                If Len(txtWorkingPath.Text) = 0 Or Not IO.Directory.Exists(txtWorkingPath.Text) Then
                    txtWorkingPath.Text = g_objEpiphinyConfig.DefaultWorkingOnFolder
                    MessageBox.Show("Please input a valid EPIPHINY working path.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    ' A valid fixed path becomes both the config default working folder and the
                    ' folder object's fixed folder, so later folder selections start there.
                    g_objEpiphinyConfig.DefaultWorkingOnFolder = txtWorkingPath.Text
                    g_objAiFolder.FixedFolder = txtWorkingPath.Text
                End If
            End If
            g_objEpiphinyConfig.AiFolderSelectIndex = g_objAiFolder.SelectIndex
            WriteEpiphinyConfigurationTemplateFile()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Validates the work-log folder and then the temp folder. A folder is accepted only if its
    ''' path is non-empty and the directory exists. The first invalid folder resets its text box to
    ''' the config default and stops the method. So a valid work-log path may already sit in the
    ''' config in memory while a bad temp path keeps the configuration file from being written.
    ''' </summary>
    Private Sub ApplyChangesOnDirectory2()
        Try
            If Len(txtWorkLogFolder.Text) = 0 Or Not IO.Directory.Exists(txtWorkLogFolder.Text) Then
                txtWorkLogFolder.Text = g_objEpiphinyConfig.DefaultWorklogFolder
                MessageBox.Show("Please input a valid Work Log Folder.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                g_objEpiphinyConfig.DefaultWorklogFolder = txtWorkLogFolder.Text
            End If
            If Len(txtTempFolder.Text) = 0 Or Not IO.Directory.Exists(txtTempFolder.Text) Then
                txtTempFolder.Text = g_objEpiphinyConfig.DefaultTempFolder
                MessageBox.Show("Please input a valid temporary Folder.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                g_objEpiphinyConfig.DefaultTempFolder = txtTempFolder.Text
            End If

            WriteEpiphinyConfigurationTemplateFile()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts a non-empty name without '.', '\' or '/', stores it as the config default user name
    ''' and writes the configuration file. For example, "j.doe" is rejected and replaced by the
    ''' stored default, while "jdoe" is saved.
    ''' </summary>
    Private Sub btnResetName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetName.Click
        Try
            If Len(txtUserName.Text) = 0 Then
                txtUserName.Text = g_objEpiphinyConfig.DefaultUserName
                MessageBox.Show("Please input a valid user name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Dim sInput As String

                sInput = txtUserName.Text
                ' InStr returns 0 when the character is absent, so any nonzero result means a
                ' forbidden character is present.
                If (InStr(sInput, ".", CompareMethod.Text) <> 0) Or (InStr(sInput, "\", CompareMethod.Text) <> 0) Or (InStr(sInput, "/", CompareMethod.Text) <> 0) Then
                    MsgBox("The user name input is invalid, '.', '\', or '/' is not allowed.")
                    Me.txtUserName.Text = g_objEpiphinyConfig.DefaultUserName
                    Exit Sub
                Else
                    g_objEpiphinyConfig.DefaultUserName = sInput
                End If
                WriteEpiphinyConfigurationTemplateFile()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every Start/Exit checkbox into g_objEpiphinyConfig and writes the file in one step.
    ''' Of these options, only the first three are also compared and saved by the Closing handler;
    ''' the news and both TalneLio options are stored only through this Apply.
    ''' </summary>
    Private Sub ApplyChangesOnStartupAndExit()
        Try
            g_objEpiphinyConfig.HideInstantHelp = Not chkShowTips.Checked
            g_objEpiphinyConfig.AskBeforeExit = chkShowAsk.Checked
            g_objEpiphinyConfig.PrintLogWhenExit = chkPrintLog.Checked
            g_objEpiphinyConfig.SystemNewsOnly = chkSystemNewsOnly.Checked
            g_objEpiphinyConfig.RunTalneLioWhenEpiphinyStarts = chkRunItWhenEpiphinyStarts.Checked
            g_objEpiphinyConfig.RunTalneLioWhenWindowsStarts = chkRunItWhenWindowsStarts.Checked
            WriteEpiphinyConfigurationTemplateFile()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Finders"
    ''' <summary>
    ''' The config default working folder is checked and repaired first, so the dialog always opens
    ''' on an existing directory. The chosen path only fills the text box; it takes effect when the
    ''' Path tab is applied.
    ''' </summary>
    Private Sub btnWorkingPathFinder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorkingPathFinder.Click
        Try
            SelfCheck_DefaultWorkingOnFolder(False)
            PrjPreferenceFolderBrowserDialog.SelectedPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
            If PrjPreferenceFolderBrowserDialog.ShowDialog() = DialogResult.OK Then
                txtWorkingPath.Text = PrjPreferenceFolderBrowserDialog.SelectedPath
            End If
        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the EPIPHINY\Projects path under the config's My Documents folder. When the config
    ''' default working folder is empty or missing, that path is created if needed and becomes the
    ''' default. With True, the path is also created if needed and shown as the user-folder option's
    ''' label. The finder passes False so the label stays as Load set it.
    ''' </summary>
    Private Sub SelfCheck_DefaultWorkingOnFolder(ByVal blnSetAsUserFoler As Boolean)
        Try
            Dim sMydoc As String
            sMydoc = g_objEpiphinyConfig.DefaultMyDocumentFolder + "\EPIPHINY\Projects"
            If Len(g_objEpiphinyConfig.DefaultWorkingOnFolder) = 0 Or Not IO.Directory.Exists(g_objEpiphinyConfig.DefaultWorkingOnFolder) Then
                If Not IO.Directory.Exists(sMydoc) Then IO.Directory.CreateDirectory(sMydoc)
                g_objEpiphinyConfig.DefaultWorkingOnFolder = sMydoc
            End If
            If blnSetAsUserFoler Then
                If Not IO.Directory.Exists(sMydoc) Then IO.Directory.CreateDirectory(sMydoc)
                lblOpt3.Text = sMydoc
            End If
        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Falls back to EPIPHINY\WorkLog under My Documents when the configured work-log folder is
    ''' empty or missing. It creates that folder and stores it as the config default in memory
    ''' before opening the dialog there. The pick only fills the text box until the Path2 tab is
    ''' applied.
    ''' </summary>
    Private Sub btnWorkLogFolderFinder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorkLogFolderFinder.Click
        Try
            If Len(g_objEpiphinyConfig.DefaultWorklogFolder) = 0 Or Not IO.Directory.Exists(g_objEpiphinyConfig.DefaultWorklogFolder) Then
                g_objEpiphinyConfig.DefaultWorklogFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder + "\EPIPHINY\WorkLog"
                If Not IO.Directory.Exists(g_objEpiphinyConfig.DefaultWorklogFolder) Then
                    IO.Directory.CreateDirectory(g_objEpiphinyConfig.DefaultWorklogFolder)
                End If
            End If
            PrjPreferenceFolderBrowserDialog.SelectedPath = g_objEpiphinyConfig.DefaultWorklogFolder
            If PrjPreferenceFolderBrowserDialog.ShowDialog() = DialogResult.OK Then
                txtWorkLogFolder.Text = PrjPreferenceFolderBrowserDialog.SelectedPath
            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnTempFolderFinder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempFolderFinder.Click
        Try
            ' If the configured temp folder does not exist, it is created before the dialog is
            ' pointed at it. As with the other finders, the selection only fills the text box.
            If Len(g_objEpiphinyConfig.DefaultTempFolder) = 0 Or Not IO.Directory.Exists(g_objEpiphinyConfig.DefaultTempFolder) Then
                If Not IO.Directory.Exists(g_objEpiphinyConfig.DefaultTempFolder) Then IO.Directory.CreateDirectory(g_objEpiphinyConfig.DefaultTempFolder)
            End If
            PrjPreferenceFolderBrowserDialog.SelectedPath = g_objEpiphinyConfig.DefaultTempFolder
            If PrjPreferenceFolderBrowserDialog.ShowDialog() = DialogResult.OK Then
                txtTempFolder.Text = PrjPreferenceFolderBrowserDialog.SelectedPath
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Main User Interface "
    ''' <summary>
    ''' Save, Open and Apply act on the layout or on tab-specific settings, so they are hidden on
    ''' the General tab and shown on every other tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is tabGeneral Then
            btnSaveSetup.Visible = False
            btnOpenSetup.Visible = False
            btnApplyNow.Visible = False
        Else
            btnSaveSetup.Visible = True
            btnOpenSetup.Visible = True
            btnApplyNow.Visible = True
        End If
    End Sub
    Private Sub btnOpenSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSetup.Click
        Dim sTemplate As String
        Dim dlgResult As DialogResult
        Try
            ' Before a template replaces the current layout, unsaved edits may be written to the
            ' current default template. This check has already refreshed aUIVVL from the controls,
            ' so Yes saves what is on screen, and Cancel aborts the open.
            If OldSetupIsSameAsNewSetups() = False Then
                dlgResult = MessageBox.Show("Do you want to save the changes before open a new template?", _
                    "System Preferences", _
                    MessageBoxButtons.YesNoCancel, _
                    MessageBoxIcon.Question)

                If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
                If dlgResult = Windows.Forms.DialogResult.Yes Then SaveValidValueListCollection(aUIVVL, False, g_objEpiphinyConfig.DefaultUserInterfaceTemplate)
            End If
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Open Saved User Interface Setup Template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sTemplate = OpenFileDialog1.FileName()
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                ' A template that loads becomes the new baseline and is pushed into the controls.
                ' A template that fails to load leaves the controls as they were, but aUIVVL may
                ' already hold whatever PopulateUISelectionArrayList left in it.
                If PopulateUISelectionArrayList(sTemplate, aUIVVL) Then
                    'Dependency: Copy button and link array to the original array
                    CopyMainUIArrayList(aUIVVL, aOriginalUIVVL)
                    'Dependency: Interface
                    ApplyButtonAndLinkSelection()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSaveSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSetup.Click
        Dim sTemp As String
        With SaveFileDialog1
            .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
            .Title = "Save User Interface setup Template"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        ' Only Cancel stops the save; any other result goes on to use the chosen file name.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        sTemp = SaveFileDialog1.FileName()
        ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

        ' The working list is rebuilt from the controls, so the file receives exactly what is on
        ' screen and not the last applied layout.
        If Me.PopulateMainUIArrayListFromUI = True Then
            If SaveValidValueListCollection(aUIVVL, False, sTemp) Then
                ' The saved file becomes the default template and the new baseline, so closing
                ' right afterwards does not prompt for the layout again.
                g_objEpiphinyConfig.DefaultUserInterfaceTemplate = sTemp
                'Dependency: Copy button and link array to the original array
                CopyMainUIArrayList(aUIVVL, aOriginalUIVVL)
                'Dependency: Interface
                frmMyMainWindow.AssignFunctionNameToLableTag()
                ' SaveProjectsInReg ends by calling WriteEpiphinyConfigurationTemplateFile, which
                ' runs after the new template path has been set in g_objEpiphinyConfig.
                SaveProjectsInReg()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the layout from the controls, saves it to the default template, then tells the main
    ''' window to re-add its task tab and to reassign its label tags. The baseline is updated only
    ''' after a successful save, so a failed save still counts as unsaved on closing.
    ''' </summary>
    Private Sub ApplyNow()
        'Dependency: save data

        If PopulateMainUIArrayListFromUI = True Then

            If SaveValidValueListCollection(aUIVVL, True, g_objEpiphinyConfig.DefaultUserInterfaceTemplate) = True Then
                'Dependency: Interface
                frmMyMainWindow.UserAddTaskTabBack()
                'Dependency: Copy button and link array to the original array
                CopyMainUIArrayList(aUIVVL, aOriginalUIVVL)

                'Dependency: Interface
                frmMyMainWindow.AssignFunctionNameToLableTag()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears aUIVVL and refills it in four parts. First come the checked-list buttons, tagged
    ''' "MajorButtons" with their checked state and their position as FieldDataFormat. Next comes
    ''' one "FirstWindow" entry. Then come the selected tasks, tagged "MajorTasks" with flag True,
    ''' and finally the other tasks, tagged "MajorTasks" with flag False. For example, 3 buttons, 2
    ''' selected tasks and 4 other tasks give 10 entries, with the first-window entry at index 3.
    ''' The task positions restart at 0 in each task list, so the flag is what tells the two groups
    ''' apart.
    ''' </summary>
    Private Function PopulateMainUIArrayListFromUI() As Boolean
        Try
            Dim aUI As clsValidValueList
            Dim aFirstWindow As clsValidValueList
            Dim aSelectedTask As clsValidValueList
            Dim aAllTask As clsValidValueList
            aUIVVL.Clear()
            For iInt As Integer = 0 To chklstButtons.Items.Count - 1
                aUI = New clsValidValueList
                aUI.FieldTableName = "MajorButtons"
                aUI.FieldName = chklstButtons.Items(iInt).FieldName
                aUI.FieldDataFormat = iInt.ToString
                aUI.FieldValidValue = chklstButtons.Items(iInt).FieldValidValue
                aUI.FieldDescription = chklstButtons.Items(iInt).FieldDescription
                aUI.FieldFlag = chklstButtons.GetItemChecked(iInt)
                aUIVVL.Add(aUI)
            Next
            aFirstWindow = New clsValidValueList()
            With aFirstWindow
                .FieldTableName = "FirstWindow"
                .FieldDataFormat = "0"
                .FieldFlag = False
                ' With nothing selected in the combo, the first window defaults to "Project" in
                ' all three text fields.
                If cboFirstWindow.SelectedIndex = -1 Then
                    .FieldName = "Project"
                    .FieldValidValue = "Project"
                    .FieldDescription = "Project"
                Else
                    .FieldName = cboFirstWindow.SelectedItem.ToString
                    .FieldValidValue = cboFirstWindow.SelectedItem.ToString
                    .FieldDescription = cboFirstWindow.SelectedItem.ToString
                End If


            End With
            aUIVVL.Add(aFirstWindow)

            For iInt As Integer = 0 To lstSelectedTasks.Items.Count - 1
                aSelectedTask = New clsValidValueList()
                aSelectedTask.FieldTableName = "MajorTasks"
                aSelectedTask.FieldName = lstSelectedTasks.Items(iInt).FieldName
                aSelectedTask.FieldDataFormat = iInt.ToString
                aSelectedTask.FieldValidValue = lstSelectedTasks.Items(iInt).FieldValidValue
                aSelectedTask.FieldDescription = lstSelectedTasks.Items(iInt).FieldDescription
                aSelectedTask.FieldFlag = True
                aUIVVL.Add(aSelectedTask)
            Next
            For iInt As Integer = 0 To lstAllTasks.Items.Count - 1
                aAllTask = New clsValidValueList()
                aAllTask.FieldTableName = "MajorTasks"
                aAllTask.FieldName = lstAllTasks.Items(iInt).FieldName
                aAllTask.FieldDataFormat = iInt.ToString
                aAllTask.FieldValidValue = lstAllTasks.Items(iInt).FieldValidValue
                aAllTask.FieldDescription = lstAllTasks.Items(iInt).FieldDescription
                aAllTask.FieldFlag = False
                aUIVVL.Add(aAllTask)
            Next
            PopulateMainUIArrayListFromUI = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            PopulateMainUIArrayListFromUI = False
        End Try

    End Function
    ''' <summary>
    ''' Rebuilds the button list, both task lists and the combo selection from aUIVVL. An empty list
    ''' returns before any control is cleared, so the controls keep what they showed. Table names
    ''' are compared case-insensitively, and entries with any other table name are ignored.
    ''' </summary>
    Private Sub ApplyButtonAndLinkSelection()
        Dim aNewItem As clsValidValueList
        Try
            If aUIVVL.Count = 0 Then Exit Sub
            chklstButtons.Items.Clear()
            lstSelectedTasks.Items.Clear()
            lstAllTasks.Items.Clear()
            For iInt As Integer = 0 To aUIVVL.Count - 1
                aNewItem = aUIVVL.Item(iInt)
                If aNewItem.FieldTableName.ToUpper = "MajorButtons".ToUpper Then
                    chklstButtons.Items.Add(aNewItem)
                    ' The check state is set at position iInt of the whole list. That matches the
                    ' button just added only while all MajorButtons entries sit at the start of
                    ' aUIVVL, as PopulateMainUIArrayListFromUI writes them.
                    chklstButtons.SetItemChecked(iInt, aNewItem.FieldFlag)
                End If
                If aNewItem.FieldTableName.ToUpper = "MajorTasks".ToUpper Then
                    ' The flag sorts each task into its list, and the order within each list
                    ' follows the order in aUIVVL.
                    If aNewItem.FieldFlag = True Then
                        lstSelectedTasks.Items.Add(aNewItem)
                    Else
                        lstAllTasks.Items.Add(aNewItem)
                    End If
                End If
                If aNewItem.FieldTableName.ToUpper = "FirstWindow".ToUpper Then
                    ' The first-window entry selects the combo item whose text matches its
                    ' FieldName regardless of case. If no item matches, the current selection is
                    ' left as it is.
                    For iInt2 As Integer = 0 To cboFirstWindow.Items.Count - 1
                        If cboFirstWindow.Items.Item(iInt2).ToString.ToUpper = aNewItem.FieldName.ToUpper Then
                            cboFirstWindow.SelectedIndex = iInt2
                            Exit For
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected button up by removing it and inserting it one place higher. The checked
    ''' state is saved first because removing the item drops it. Reselecting the moved item lets
    ''' repeated clicks keep moving it.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            If chklstButtons.SelectedIndex <= 0 Then
                Exit Sub
            End If      ' the first item cannot be moved up
            Dim iInt As Integer
            Dim aString As Object
            Dim bCheck As Boolean
            iInt = chklstButtons.SelectedIndex
            aString = chklstButtons.Items.Item(iInt)
            bCheck = chklstButtons.GetItemChecked(iInt)
            chklstButtons.Items.RemoveAt(iInt)
            chklstButtons.Items.Insert(iInt - 1, aString)
            chklstButtons.SetItemChecked(iInt - 1, bCheck)
            chklstButtons.SelectedIndex = iInt - 1
        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same as moving up, but downward. An unselected list or the last item exits early, because
    ''' inserting at Count would fail the range check.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            'does not matter if clicked on last one
            Dim iInt As Integer
            Dim aString As Object
            Dim bCheck As Boolean
            iInt = chklstButtons.SelectedIndex
            If iInt = -1 Or iInt = chklstButtons.Items.Count - 1 Then Exit Sub ' if not selected or selected on last
            aString = chklstButtons.Items.Item(iInt)
            bCheck = chklstButtons.GetItemChecked(iInt)
            chklstButtons.Items.RemoveAt(iInt)
            chklstButtons.Items.Insert(iInt + 1, aString)
            chklstButtons.SetItemChecked(iInt + 1, bCheck)
            chklstButtons.SelectedIndex = iInt + 1
        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reorders the selected tasks. This order becomes the MajorTasks positions stored in the
    ''' template.
    ''' </summary>
    Private Sub btnLinkUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLinkUp.Click
        Try
            If Me.lstSelectedTasks.SelectedIndex <= 0 Then Exit Sub ' first item cannot be moved up
            Dim iInt As Integer
            Dim sString As Object
            iInt = lstSelectedTasks.SelectedIndex
            sString = lstSelectedTasks.Items.Item(iInt)
            lstSelectedTasks.Items.RemoveAt(iInt)
            lstSelectedTasks.Items.Insert(iInt - 1, sString)
            lstSelectedTasks.SelectedIndex = iInt - 1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The guard on the last index keeps the insert within range. For example, with 3 items, index
    ''' 2 exits and index 1 moves to 2.
    ''' </summary>
    Private Sub btnLinkDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLinkDown.Click
        Try
            Dim iInt As Integer
            Dim sString As Object
            iInt = lstSelectedTasks.SelectedIndex
            If iInt = -1 Or iInt = lstSelectedTasks.Items.Count - 1 Then Exit Sub ' if not selected or selected on last
            sString = lstSelectedTasks.Items.Item(iInt)
            lstSelectedTasks.Items.RemoveAt(iInt)
            lstSelectedTasks.Items.Insert(iInt + 1, sString)
            lstSelectedTasks.SelectedIndex = iInt + 1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lstAllTasks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllTasks.DoubleClick
        AddItemToSelectedPool()
    End Sub

    Private Sub lstSelectedTasks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectedTasks.DoubleClick
        RemoveItemFromSelectedPool()
    End Sub
    Private Sub btnRemoveFromAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFromAll.Click
        RemoveItemFromSelectedPool()
    End Sub
    Private Sub btnAddToSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToSelection.Click
        AddItemToSelectedPool()
    End Sub
    ''' <summary>
    ''' Moves the highlighted task from the other list into the selected list. It is inserted just
    ''' above the highlighted selected task, or appended when none is highlighted. For example, a
    ''' selected list of A, B, C with B highlighted becomes A, X, B, C. The item is read before it
    ''' is removed from its source list.
    ''' </summary>
    Private Sub AddItemToSelectedPool()
        Try
            If lstAllTasks.Items.Count = 0 Or lstAllTasks.SelectedIndex = -1 Then Exit Sub
            If lstSelectedTasks.SelectedIndex = -1 Then
                lstSelectedTasks.Items.Add(lstAllTasks.SelectedItem)
                lstAllTasks.Items.RemoveAt(lstAllTasks.SelectedIndex)
                Exit Sub
            Else
                lstSelectedTasks.Items.Insert(lstSelectedTasks.SelectedIndex, lstAllTasks.SelectedItem)
                lstAllTasks.Items.RemoveAt(lstAllTasks.SelectedIndex)
            End If

            Exit Sub
        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Moves the highlighted selected task to the end of the other list, so its former place in the
    ''' selected order is not kept.
    ''' </summary>
    Private Sub RemoveItemFromSelectedPool()
        Try
            If lstSelectedTasks.Items.Count = 0 Or lstSelectedTasks.SelectedIndex = -1 Then Exit Sub
            lstAllTasks.Items.Add(lstSelectedTasks.SelectedItem)
            lstSelectedTasks.Items.RemoveAt(lstSelectedTasks.SelectedIndex)
        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region
#Region "Current Project"
    ''' <summary>
    ''' Swaps the selected project with the one above by assigning the two items, then moves the
    ''' selection up so it follows the project. Nothing is stored until SaveProjectsInReg runs from
    ''' OK or from saving a layout.
    ''' </summary>
    Private Sub btnUp_Pro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp_Pro.Click
        Dim sTemp As String
        Dim sCompare As String
        Try
            If lstCurrentProjects.Items.Count = 0 OrElse lstCurrentProjects.SelectedIndex = -1 Then Exit Sub
            If lstCurrentProjects.SelectedIndex = 0 Then Exit Sub ' no need to move up if the first
            sTemp = lstCurrentProjects.Items.Item(lstCurrentProjects.SelectedIndex)
            sCompare = lstCurrentProjects.Items.Item((lstCurrentProjects.SelectedIndex) - 1)
            lstCurrentProjects.Items.Item((lstCurrentProjects.SelectedIndex) - 1) = sTemp
            lstCurrentProjects.Items.Item(lstCurrentProjects.SelectedIndex) = sCompare
            lstCurrentProjects.SelectedIndex = lstCurrentProjects.SelectedIndex - 1
        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the move-up swap. The last entry exits early so the index plus 1 stays in range.
    ''' </summary>
    Private Sub btnDown_pro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown_pro.Click
        Dim sTemp As String
        Dim sCompare As String
        Try
            If lstCurrentProjects.Items.Count = 0 OrElse lstCurrentProjects.SelectedIndex = -1 Then Exit Sub
            If lstCurrentProjects.SelectedIndex = (lstCurrentProjects.Items.Count - 1) Then Exit Sub ' no need to move down if it is the last
            sCompare = lstCurrentProjects.Items.Item(lstCurrentProjects.SelectedIndex)
            sTemp = lstCurrentProjects.Items.Item((lstCurrentProjects.SelectedIndex) + 1)
            lstCurrentProjects.Items.Item((lstCurrentProjects.SelectedIndex) + 1) = sCompare
            lstCurrentProjects.Items.Item(lstCurrentProjects.SelectedIndex) = sTemp
            lstCurrentProjects.SelectedIndex = lstCurrentProjects.SelectedIndex + 1
        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads slots 2 onward from the config, which drops any reordering or deletion made since
    ''' the last save. The current-project label is not refreshed.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim iInt As Integer
        Try
            lstCurrentProjects.Items.Clear()
            For iInt = 2 To g_objEpiphinyConfig.RecentProjectTotal
                If g_objEpiphinyConfig.RecentProjectList(iInt).Length <> 0 Then
                    lstCurrentProjects.Items.Add(g_objEpiphinyConfig.RecentProjectList(iInt))
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key removes the entry only from the list box. It leaves the recent-project list
    ''' when SaveProjectsInReg rewrites it.
    ''' </summary>
    Private Sub lstCurrentProjects_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstCurrentProjects.KeyDown
        Try
            If lstCurrentProjects.Items.Count = 0 OrElse lstCurrentProjects.SelectedIndex = -1 Then Exit Sub
            If e.KeyCode = Keys.Delete Then lstCurrentProjects.Items.RemoveAt(lstCurrentProjects.SelectedIndex)


        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The list is cleared before it is rewritten, so deleted entries do not linger in higher
    ''' slots. Slot 1 takes the label, and list item i goes to slot i + 2. For example, three list
    ''' items fill slots 2, 3 and 4.
    ''' </summary>
    Private Sub SaveProjectsInReg()
        Dim iInt As Integer
        Try
            g_objEpiphinyConfig.ResetRecentProjectList()
            g_objEpiphinyConfig.RecentProjectList(1) = lblCurrentProject.Text
            For iInt = 0 To lstCurrentProjects.Items.Count - 1
                g_objEpiphinyConfig.RecentProjectList(iInt + 2) = (lstCurrentProjects.Items.Item(iInt))
            Next
            'Then, write the history to the system default template
            WriteEpiphinyConfigurationTemplateFile()
        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' The path box and its finder are only meaningful for the fixed-folder option, so they are
    ''' shown only while that option is checked.
    ''' </summary>
    Private Sub optFixedFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFixedFolder.CheckedChanged
        Try

            If optFixedFolder.Checked Then
                txtWorkingPath.Visible = True
                btnWorkingPathFinder.Visible = True
            Else
                txtWorkingPath.Visible = False
                btnWorkingPathFinder.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnApplyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyNow.Click
        Try
            ' Dispatch is by tab name. The General tab has no Apply case, and errors here are
            ' reported in a message box.
            Select Case TabControl1.SelectedTab.Name
                Case tabPath.Name
                    ApplyChangesOnDirectory1()
                Case tabPath2.Name
                    ApplyChangesOnDirectory2()
                Case tabStartExit.Name
                    ApplyChangesOnStartupAndExit()
                ' Both layout tabs share ApplyNow because it rebuilds and saves the whole layout
                ' list, buttons and tasks together.
                Case tabTask.Name, tabUIButtons.Name
                    ApplyNow()
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace

' Manages the import window: it loads a per-project list of import UI templates from the XML file
' at MyProject.MetaUIImportTemplate into aUIMetaCollection, copies that list into lstUser and then
' into cboImportTemplate, and starts the chosen import when Run is clicked: the GEMS start window,
' the sensor data window or a ValiTest window. Users can add templates by opening .vat or .xml
' files or by saving one, and can remove or delete entries, reorder them, mark a default, or drag
' system items in from lstAll. List edits are written back through SaveMetaImportUICollection or
' InsertAndSaveMetaImportUICollection. Closing only hides the form, so its lists and the single
' tracked ValiTest window survive between uses. Text placed in txtTodo goes to TaskToDo, which
' forwards it, discards the tracked ValiTest window and may reload the current database.
Imports System.Reflection
Imports System.IO
Imports System.Xml
Imports EltaTix

Namespace EPIPHINY
''' <summary>
''' The form is hidden rather than disposed when closed, so its field state persists and the same
''' instance is shown again later.
''' </summary>
Public Class frmImportMain

    ''' <summary>
    ''' Backing field for MyStatus; the Closing handler sets it to LoadedandHide each time the form
    ''' is hidden.
    ''' </summary>
    Private m_stauts As clsWindowsStatus.WindowsStatus
    Public Property MyStatus() As clsWindowsStatus.WindowsStatus
        Get
            Return m_stauts
        End Get
        Set(ByVal Value As clsWindowsStatus.WindowsStatus)
            m_stauts = Value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for MemoToSaveAndPass; SaveImportTemplateAs appends one line per saved
    ''' template, so it grows until some caller resets it.
    ''' </summary>
    Private m_strMemoToSave As String
    Public Property MemoToSaveAndPass() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by ReadMetaUI_Import with clsMetaImportUITemplate entries, and used only to seed
    ''' lstUser during load; later list edits change lstUser, not this list.
    ''' </summary>
    Public aUIMetaCollection As New ArrayList
    ''' <summary>
    ''' Holds clsValidValueList entries, either read from a template file by
    ''' ReadSavedUITemplate_Import or built by CollectUIInfo_Import just before a save;
    ''' AppllySavedUITemplate_Import works on whatever it holds at that moment.
    ''' </summary>
    Public aUICollection As New ArrayList

    ''' <summary>
    ''' Holds at most one ValiTest window: RunValiTestDirectly adds only when the list is empty, and
    ''' both Load and TaskToDo clear it.
    ''' </summary>
    Private aOpenedValiTestWindowCollection As New ArrayList

    ''' <summary>
    ''' Any exception is shown through the VB Err object, which mirrors the caught exception, so the
    ''' caught variable itself is never read.
    ''' </summary>
    Private Sub frmImportMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Builds lstUser and the combo from the project's meta template file, creating that
            ' file first if it is missing.
            LoadupImportUITemplate()

            aOpenedValiTestWindowCollection.Clear()
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling the close turns every Close call in this form (btnClose,
    ''' StartImportFromUserSelection, RunValiTestDirectly) into a hide, so the same instance keeps
    ''' its lists for the next time it is shown.
    ''' </summary>
    Private Sub frmImportMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            e.Cancel = True
            Me.Hide()
            Me.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandHide
            ' Runs after the hide so the main form's background is updated once this window is out
            ' of view; any exception here is discarded.
            SetMainFormBackgroundImage()
        Catch myex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Goes through the Closing handler, which cancels the close and only hides the form.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The two option buttons pick the path; if neither is checked, clicking Run does nothing.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Try
            If optTotalTemplate.Checked Then
                StartImportFromUserSelection()
            ElseIf optValiTest.Checked Then
                RunValiTestDirectly()
            End If

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Launches whichever entry is selected in cboImportTemplate, choosing the target by name first
    ''' and then by type, with case ignored on both sides (for example "gems" matches "GEMS").
    ''' </summary>
    Private Sub StartImportFromUserSelection()
        If Me.cboImportTemplate.SelectedIndex = -1 Then
            MessageBox.Show("Please select a valid import routine to start.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The combo item is late-bound to clsMetaImportUITemplate below, so an empty slot is
        ' rejected here before its properties are read.
        If Me.cboImportTemplate.Items(Me.cboImportTemplate.SelectedIndex) Is Nothing Then
            MessageBox.Show("The selection is invalid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            Dim newVTTemplate As New clsMetaImportUITemplate
            newVTTemplate = Me.cboImportTemplate.Items(Me.cboImportTemplate.SelectedIndex)

            ' GEMS is matched by UIName, not by UIType, so the entry seeded by ReadMetaUI_Import
            ' or added from lstAll (which has only a name) still opens the GEMS start window.
            If newVTTemplate.UIName.ToUpper = "GEMS".ToUpper Then
                Dim newWindow_GEMS As New frmModule_OldGEMS_Start
                ' Close only hides this form (see the Closing handler), after which the GEMS start
                ' window is shown.
                Me.Close()
                newWindow_GEMS.Show()
                Exit Sub
            Else
                ' The sensor data window gets a copy of the global AI folder settings through
                ' CopyAllFrom, and this form stays visible.
                If newVTTemplate.UIName.ToUpper = "Import Sensor Data".ToUpper Then
                    Dim newWindows As New SensorDataFastLane.frmMain_TDFL
                    newWindows.AiFolder.CopyAllFrom(g_objAiFolder)
                    newWindows.Show()
                    newWindows.Focus()
                    Exit Sub
                End If
            End If

            ' Entries added through OpenImportValiTestAutoPilot carry the type "SYSTEM.ValiTest";
            ' for them the stored .vat path becomes the preselected auto pilot file of a new
            ' ValiTest window.
            If newVTTemplate.UIType.ToUpper = "SYSTEM.ValiTest".ToUpper Then

                Me.Close()

                Dim newVTWindows As New ValiTest.frmMain_ValiTest
                ' Here the fixed working path comes from the configuration default, whereas
                ' RunValiTestDirectly uses the project's current directory and also sets the
                ' library, database and log paths.
                Dim newAutoPilotSetup As New ValiTest.clsPublicVariables()
                With newAutoPilotSetup
                    .SystemUserName = g_objEpiphinyConfig.DefaultUserName
                    .UserSetProjectName = MyProject.ProjectName
                    .ApplicationPath = g_strApplPath
                    .MyDocumentFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder
                    .SystemTempFolder = g_objEpiphinyConfig.DefaultTempFolder
                    .ProjectFixedWorkingPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
                    .AiFolder = g_objAiFolder
                    .OpenAsDll = True
                    .OpenAsQA = False
                    .ValiTestSimpleReg = EpiphinyReg.SimpleReg

                    .OutsideCallerConfigurationTemplate = ""
                End With

                newVTWindows.PreSelectedVATPath = newVTTemplate.UITemplatePath

                newVTWindows.Show()
            End If
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens one ValiTest window with no preselected .vat file, or brings the already open one
    ''' forward, so repeated clicks never stack windows.
    ''' </summary>
    Public Sub RunValiTestDirectly()
        Try
            ' Hides this form first (Close is cancelled in the Closing handler); the form is
            ' passed to the new ValiTest window's constructor below.
            Me.Close()

            ' A window is created only when none is tracked; TaskToDo clears the tracker, which
            ' allows the next run to open a fresh window.
            If aOpenedValiTestWindowCollection Is Nothing OrElse aOpenedValiTestWindowCollection.Count = 0 Then
                Dim strNowUniq As String = FormatNowAsYYYYMMDD_HHMM()
                ' Builds the log path as the meta log folder, a backslash, then ProjectName_<time
                ' stamp>_DIN.log; for a project named "Lake" the file is Lake_<stamp>_DIN.log
                ' inside DirectoryOfMetaLog.
                Dim strPredefinedLogFilePath As String = MyProject.DirectoryOfMetaLog & "\" & MyProject.ProjectName & "_" & strNowUniq & "_DIN.log"

                Dim newVTWindows As New ValiTest.frmMain_ValiTest(Me)

                Dim newAutoPilotSetup As New ValiTest.clsPublicVariables()
                With newAutoPilotSetup
                    .SystemUserName = g_objEpiphinyConfig.DefaultUserName
                    .UserSetProjectName = MyProject.ProjectName
                    .ApplicationPath = g_strApplPath
                    .MyDocumentFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder
                    .SystemTempFolder = g_objEpiphinyConfig.DefaultTempFolder
                    .ProjectFixedWorkingPath = MyProject.DirectoryOfProjectCurrent
                    .AiFolder = g_objAiFolder
                    .OpenAsDll = True
                    .OpenAsQA = False

                    .ValiTestSimpleReg = EpiphinyReg.SimpleReg

                    .OutsideCallerConfigurationTemplate = ""
                    ' Unlike the template-driven launch, this setup also passes the parameter and
                    ' location libraries, the selected project database and the work log folder.
                    .LibraryParameterTemplatePath = GetParameterLibrary()
                    .LibraryLocationTemplatePath = GetLocationLibrary()

                    .PredefinedFinalDBPath = MyProject.ProjectCurrentSelectedDB

                    .WorkLogFolder = MyProject.DirectoryOfMetaLog
                    .OutsidePredefinedLogFilePath = strPredefinedLogFilePath
                End With

                newVTWindows.PreSelectedVATPath = ""

                ' Tracked before Show so that a second Run sees a non-empty collection and only
                ' focuses this window.
                aOpenedValiTestWindowCollection.Add(newVTWindows)

                newVTWindows.Show()

                ' Records the path of the QA/QC log in the project log, so that path can be found
                ' after the ValiTest window has closed.
                Dim newLog As New clsLogItem
                newLog.LogType = "Import Data"
                newLog.LogEvent = ""
                newLog.LogLink = "Database QA/QC Log file was saved at: " & strPredefinedLogFilePath
                InsertLogItem(newLog)
            Else
                ' The element is late-bound from the ArrayList, so focus is resolved at run time
                ' on the tracked ValiTest window.
                aOpenedValiTestWindowCollection(0).focus()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the meta template list: it makes sure the file exists, reads it into
    ''' aUIMetaCollection, copies every entry into lstUser, then rebuilds the combo from lstUser.
    ''' </summary>
    Private Sub LoadupImportUITemplate()
        ' An empty path or a missing file triggers a fresh copy from the latest template; if that
        ' copy fails, the method returns before touching either list.
        If Len(MyProject.MetaUIImportTemplate) = 0 Or Not File.Exists(MyProject.MetaUIImportTemplate) Then
            If Not MakeCopyFromLatestTemplate_MetaImportUI(MyProject.MetaUIImportTemplate) Then
                MessageBox.Show("Import template is missing, please contact customer service for help.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        Try
            Me.lstUser.Items.Clear()

            ' SuspendLayout is matched by ResumeLayout in the Finally block, so layout resumes
            ' even when reading fails.
            Me.SuspendLayout()

            ' When the read fails, lstUser stays empty (it was cleared above) and the combo is
            ' still rebuilt, which leaves it empty as well.
            If ReadMetaUI_Import(MyProject.MetaUIImportTemplate) Then
                If Me.aUIMetaCollection.Count > 0 Then
                    Dim intI As Integer
                    For intI = 0 To aUIMetaCollection.Count - 1
                        Me.lstUser.Items.Add(aUIMetaCollection.Item(intI))
                    Next intI
                End If
            End If

            RefreshComboBoxBasedOnListBox()
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a .vat auto pilot file and offers to register it as a "SYSTEM.ValiTest"
    ''' entry in the project list; the file content is not read into aUICollection here.
    ''' </summary>
    Private Sub OpenImportValiTestAutoPilot()
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open saved Import UI Template"
                .Filter = "auto pilot file (*.vat)|*.vat|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                ' The dialog's file name is made into a full path so it compares correctly against
                ' the full paths stored in the existing entries.
                Dim strNewTemplatePath As String = System.IO.Path.GetFullPath(Me.OpenFileDialog1.FileName)

                Call ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False)

                'Check if this template is already in this project
                Dim Found As Boolean = True
                ' Found starts True and is set False when a combo entry already has this path
                ' (case ignored), so the prompt below appears only for paths not yet listed.
                Dim intI As Integer
                For intI = 0 To Me.cboImportTemplate.Items.Count - 1
                    If Me.cboImportTemplate.Items(intI).UITemplatePath.ToUpper = strNewTemplatePath.ToUpper Then
                        Found = False
                        Exit For
                    End If
                Next intI

                If Found Then
                    If MessageBox.Show("Do you want to add the new selected template to current Template list? " & vbCrLf & strNewTemplatePath, "Import templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Dim strUITempName As String = ""
                        Dim objNewUTName As New frmAskForUserTextInput
                        objNewUTName.UserPredefinedTitle = "Add New Import Template"
                        objNewUTName.UserPredefinedLabel = "Please enter a meaningful name of this Import Template."
                        objNewUTName.ShowDialog()
                        If objNewUTName.UserCanceled Then
                            Exit Sub
                        Else
                            strUITempName = objNewUTName.UserInputText
                            Try
                                If Len(strUITempName) = 0 Then
                                    MessageBox.Show("Import Template name can not be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    ' An empty name skips registration but still jumps to the
                                    ' apply step below, whereas cancelling the name dialog exits
                                    ' without applying.
                                    GoTo ResumeStep
                                End If

                                Dim newMetaUI As New clsMetaImportUITemplate
                                newMetaUI.UIType = "SYSTEM.ValiTest"
                                newMetaUI.UIName = strUITempName
                                newMetaUI.UITemplatePath = strNewTemplatePath
                                newMetaUI.UITemplateAsDefault = False
                                newMetaUI.UISystemFlag = False

                                Me.SuspendLayout()

                                ' The entry is shown in lstUser and the combo only when it was
                                ' inserted and saved into the meta template file, which keeps the
                                ' screen and the file in step.
                                If InsertAndSaveMetaImportUICollection(newMetaUI, MyProject.MetaUIImportTemplate) Then
                                    Me.lstUser.Items.Add(newMetaUI)
                                    Me.cboImportTemplate.Items.Add(newMetaUI)
                                End If

                            Catch ex As Exception
                            Finally
                                Me.ResumeLayout()
                            End Try
                        End If
                    End If
                End If
ResumeStep:

                ' Re-applies flags to whatever aUICollection currently holds; this method does not
                ' reload it.
                AppllySavedUITemplate_Import()

            End If


        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Like OpenImportValiTestAutoPilot, but it also accepts .xml, reads the file into
    ''' aUICollection first, and registers the entry with type "ImportWindow".
    ''' </summary>
    Private Sub OpenImportTemplate()
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open saved Import UI Template"
                .Filter = "auto pilot file (*.vat)|*.vat|xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim strNewTemplatePath As String = System.IO.Path.GetFullPath(Me.OpenFileDialog1.FileName)

                Call ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False)

                ' Nothing is registered or applied unless the file parses and contains at least
                ' one FieldsValidValueList row.
                If ReadSavedUITemplate_Import(strNewTemplatePath) Then
                    'Check if this template is already in this project
                    Dim Found As Boolean = True
                    Dim intI As Integer
                    For intI = 0 To Me.cboImportTemplate.Items.Count - 1
                        If Me.cboImportTemplate.Items(intI).UITemplatePath.ToUpper = strNewTemplatePath.ToUpper Then
                            Found = False
                            Exit For
                        End If
                    Next intI

                    If Found Then
                        If MessageBox.Show("Do you want to add the new selected template to current Template list? " & vbCrLf & strNewTemplatePath, "Import templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            Dim strUITempName As String = ""
                            Dim objNewUTName As New frmAskForUserTextInput
                            objNewUTName.UserPredefinedTitle = "Add New Import Template"
                            objNewUTName.UserPredefinedLabel = "Please enter a meaningful name of this Import template."
                            objNewUTName.ShowDialog()
                            If objNewUTName.UserCanceled Then
                                Exit Sub
                            Else
                                strUITempName = objNewUTName.UserInputText
                                Try
                                    If Len(strUITempName) = 0 Then
                                        MessageBox.Show("Import Template name can not be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        ' An empty name skips registration but still applies the
                                        ' template that was just read.
                                        GoTo ResumeStep
                                    End If

                                    Dim newMetaUI As New clsMetaImportUITemplate
                                    newMetaUI.UIType = "ImportWindow"
                                    newMetaUI.UIName = strUITempName
                                    newMetaUI.UITemplatePath = strNewTemplatePath
                                    newMetaUI.UITemplateAsDefault = False
                                    newMetaUI.UISystemFlag = False

                                    ' A failure inside this block is swallowed by the empty Catch,
                                    ' so the user sees no message and the apply step still runs.
                                    If InsertAndSaveMetaImportUICollection(newMetaUI, MyProject.MetaUIImportTemplate) Then
                                        ' The entry is added to lstUser and the combo, so later
                                        ' list saves and combo rebuilds keep it.
                                        Me.lstUser.Items.Add(newMetaUI)
                                        Me.cboImportTemplate.Items.Add(newMetaUI)
                                    End If

                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End If
ResumeStep:

                    ' Applies the flags to the rows just loaded by ReadSavedUITemplate_Import.
                    AppllySavedUITemplate_Import()

                End If
            End If


        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a name, saves the current UI state to an XML file, records the save in
    ''' MemoToSaveAndPass, and offers to register the file as an "ImportWindow" entry.
    ''' </summary>
    Private Sub SaveImportTemplateAs()
        Try
            Dim strUITempName As String = ""
            Dim objNewUTName As New frmAskForUserTextInput
            objNewUTName.UserPredefinedTitle = "Save Import Template"
            objNewUTName.UserPredefinedLabel = "Please enter a meaningful name of this Import template."
            objNewUTName.ShowDialog()
            If objNewUTName.UserCanceled Then
                Exit Sub
            Else
                strUITempName = objNewUTName.UserInputText

                If Len(strUITempName) = 0 Then
                    MessageBox.Show("Import Template name can not be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                With SaveFileDialog1
                    ' The dialog opens in the project's meta UI folder when one is available and
                    ' proposes "<name>.xml"; for example, the name "Daily" proposes Daily.xml.
                    .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                    .Title = "Save the user interface As"
                    .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = strUITempName & ".xml"
                End With

                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    Dim NewUIPath As String = System.IO.Path.GetFullPath(Me.SaveFileDialog1.FileName)

                    Call ResetCurrentDirectory_AfterFileReturned(Me.SaveFileDialog1.FileName, False)

                    ' CollectUIInfo_Import replaces aUICollection with a single marker row, and
                    ' that row is what SaveValidValueListCollection writes.
                    If CollectUIInfo_Import() = False Then Exit Sub

                    If SaveValidValueListCollection(Me.aUICollection, False, NewUIPath) = False Then Exit Sub

                    ' The first save sets the memo to "Import Template was saved as <path>", and
                    ' each later save adds another such line after a line break.
                    If Len(MemoToSaveAndPass) = 0 Then
                        Me.MemoToSaveAndPass = "Import Template was saved as " & NewUIPath
                    Else
                        Me.MemoToSaveAndPass = Me.MemoToSaveAndPass & vbCrLf & "Import Template was saved as " & NewUIPath
                    End If

                    'Check if this template is already in this project
                    Dim Found As Boolean = True
                    Dim intI As Integer
                    For intI = 0 To Me.cboImportTemplate.Items.Count - 1
                        If Me.cboImportTemplate.Items(intI).UITemplatePath.ToUpper = NewUIPath.ToUpper Then
                            Found = False
                            Exit For
                        End If
                    Next intI

                    If Found Then
                        If MessageBox.Show("Do you want to add the new selected template to current Template list? " & vbCrLf & NewUIPath, "Import templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            Dim newMetaUI As New clsMetaImportUITemplate
                            newMetaUI.UIType = "ImportWindow"
                            newMetaUI.UIName = strUITempName
                            newMetaUI.UITemplatePath = NewUIPath
                            newMetaUI.UITemplateAsDefault = False
                            newMetaUI.UISystemFlag = False

                            If InsertAndSaveMetaImportUICollection(newMetaUI, MyProject.MetaUIImportTemplate) Then
                                Me.lstUser.Items.Add(newMetaUI)
                                Me.cboImportTemplate.Items.Add(newMetaUI)
                            End If
                        End If
                    End If
                End If
            End If

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the selected entry from lstUser only, rewrites the meta file from what remains in
    ''' lstUser, and rebuilds the combo to match.
    ''' </summary>
    Private Sub RemoveFromUserList()
        ' VB's Or evaluates both tests; either an empty list or no selection is enough to return.
        If Me.lstUser.Items.Count = 0 Or Me.lstUser.SelectedIndex = -1 Then Exit Sub

        ' When the selected entry is the only one left, the list is left unchanged;
        ' MakeCopyFromLatestTemplate_MetaImportUI is called on the meta file path instead, and the
        ' method returns.
        If Me.lstUser.Items.Count = 1 And Me.lstUser.SelectedIndex = 0 Then
            MakeCopyFromLatestTemplate_MetaImportUI(MyProject.MetaUIImportTemplate)
            Exit Sub
        End If

        Try
            Dim intI As Integer
            Me.lstUser.Items.RemoveAt(Me.lstUser.SelectedIndex)
            ' After RemoveAt the old index may be past the end or point at another item, so the
            ' selection is cleared.
            Me.lstUser.SelectedIndex = -1

            Dim aNewMCR_UserInput As New ArrayList
            aNewMCR_UserInput.Clear()
            For intI = 0 To Me.lstUser.Items.Count - 1
                Dim newMetaUI As clsMetaImportUITemplate
                newMetaUI = Me.lstUser.Items(intI)

                aNewMCR_UserInput.Add(newMetaUI)
            Next intI

            ' The file is rewritten in the current lstUser order, which also stores any reordering
            ' made with the up and down buttons since the last save.
            SaveMetaImportUICollection(aNewMCR_UserInput, False, MyProject.MetaUIImportTemplate)

            RefreshComboBoxBasedOnListBox()

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as RemoveFromUserList, but it also deletes the template file the entry points to.
    ''' </summary>
    Private Sub DeletePhicalFileFromUserList()
        If Me.lstUser.Items.Count = 0 Or Me.lstUser.SelectedIndex = -1 Then Exit Sub

        ' As in RemoveFromUserList, the last remaining entry is neither removed nor deleted; the
        ' meta file is recreated from the latest template instead.
        If Me.lstUser.Items.Count = 1 And Me.lstUser.SelectedIndex = 0 Then
            MakeCopyFromLatestTemplate_MetaImportUI(MyProject.MetaUIImportTemplate)
            Exit Sub
        End If

        Try
            ' The path is read before RemoveAt, because after removal SelectedIndex no longer
            ' refers to this entry.
            Dim strFileToDelete As String = Me.lstUser.Items.Item(Me.lstUser.SelectedIndex).UITemplatePath

            Dim intI As Integer
            Me.lstUser.Items.RemoveAt(Me.lstUser.SelectedIndex)
            Me.lstUser.SelectedIndex = -1

            ' Deletion is skipped when the file is already gone; entries that have no path, such
            ' as GEMS, lead to File.Exists returning False.
            If File.Exists(strFileToDelete) Then
                File.Delete(strFileToDelete)
            End If

            Dim aNewMCR_UserInput As New ArrayList
            aNewMCR_UserInput.Clear()
            For intI = 0 To Me.lstUser.Items.Count - 1
                Dim newMetaUI As clsMetaImportUITemplate
                newMetaUI = Me.lstUser.Items(intI)

                aNewMCR_UserInput.Add(newMetaUI)
            Next intI

            SaveMetaImportUICollection(aNewMCR_UserInput, False, MyProject.MetaUIImportTemplate)

            RefreshComboBoxBasedOnListBox()

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the combo an exact copy of lstUser, in the same order and with the same object
    ''' references, so a change to an entry's properties shows in both.
    ''' </summary>
    Private Sub RefreshComboBoxBasedOnListBox()
        Try
            Me.SuspendLayout()
            Me.cboImportTemplate.Items.Clear()

            ' Exit Sub inside Try still runs Finally, so ResumeLayout is always paired with
            ' SuspendLayout.
            If Me.lstUser.Items.Count = 0 Then
                Exit Sub
            Else
                Dim intI As Integer
                For intI = 0 To Me.lstUser.Items.Count - 1
                    Me.cboImportTemplate.Items.Add(Me.lstUser.Items(intI))
                Next intI
            End If
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces aUICollection with exactly one row: table "ImportWindow", format
    ''' "SimpleWindowsControl", flag True. That is the same pair AppllySavedUITemplate_Import keeps
    ''' flagged, so a template saved from here keeps its flag when it is opened again.
    ''' </summary>
    Public Function CollectUIInfo_Import() As Boolean
        Try
            aUICollection.Clear()

            Dim objNewInfoCarrier As New clsValidValueList

            With objNewInfoCarrier
                .FieldTableName = "ImportWindow"
                .FieldName = ""
                .FieldValidValue = ""
                .FieldDataFormat = "SimpleWindowsControl"
                .FieldDescription = ""
                .FieldFlag = True
            End With

            aUICollection.Add(objNewInfoCarrier)

            Return True
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the FieldsValidValueList table of a saved template into aUICollection; it returns
    ''' False with a message on an empty path, a missing file, a missing table or zero rows.
    ''' </summary>
    Public Function ReadSavedUITemplate_Import(ByVal strGivenTemplatePath As String) As Boolean
        Try
            ' VB's Or is not short-circuit, but Len of Nothing is 0, so a Nothing path is rejected
            ' without an exception.
            If strGivenTemplatePath Is Nothing Or Len(strGivenTemplatePath) = 0 Then
                MessageBox.Show("Invalid Query UI Template path: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If Not File.Exists(strGivenTemplatePath) Then
                MessageBox.Show("Invalid Query UI Template path: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim myDataSet As New DataSet
            Dim myImportUITemplate As New DataTable
            Dim myXmlTextReader As New XmlTextReader(strGivenTemplatePath)
            Try
                ' With no XmlResolver, the reader does not fetch external resources such as DTDs
                ' while it parses.
                myXmlTextReader.XmlResolver = Nothing
                myDataSet.Clear()
                myDataSet.ReadXml(myXmlTextReader)
                myImportUITemplate = myDataSet.Tables.Item("FieldsValidValueList")
            Finally
                ' The reader is closed in Finally so the file handle is released even when ReadXml
                ' throws.
                myXmlTextReader.Close()
            End Try

            If myImportUITemplate Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If myImportUITemplate.Rows.Count = 0 Then
                MessageBox.Show("Format error (the template is empty)." & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' aUICollection is cleared only after the file is known to contain rows, so a bad file
            ' leaves the previous contents untouched.
            Me.aUICollection.Clear()

            Dim intI As Integer
            For intI = 0 To myImportUITemplate.Rows.Count - 1

                Dim newInfoCarrier As New clsValidValueList

                Dim myDataRow As DataRow
                myDataRow = myImportUITemplate.Rows(intI)

                newInfoCarrier.FieldTableName = myDataRow.Item("FieldTableName").ToString
                newInfoCarrier.FieldName = myDataRow.Item("FieldName").ToString
                newInfoCarrier.FieldDataFormat = myDataRow.Item("FieldDataFormat").ToString
                newInfoCarrier.FieldValidValue = myDataRow.Item("FieldValidValue").ToString
                ' CStr and CBool throw on a DBNull cell, so a row with no FieldDescription or
                ' FieldFlag ends in the outer Catch, which shows a message and returns False with
                ' aUICollection partly filled.
                newInfoCarrier.FieldDescription = CStr(myDataRow.Item("FieldDescription"))
                newInfoCarrier.FieldFlag = CBool(myDataRow.Item("FieldFlag"))

                Me.aUICollection.Add(newInfoCarrier)
            Next intI

            myImportUITemplate.Dispose()
            myDataSet.Dispose()

            Return True

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Keeps FieldFlag only on rows whose table is "ImportWindow" and whose format is
    ''' "SimpleWindowsControl" (case ignored) and sets every other row to False; for rows
    ''' (ImportWindow, SimpleWindowsControl, True) and (Sites, Text, True), only the second becomes
    ''' False.
    ''' </summary>
    Public Function AppllySavedUITemplate_Import() As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor

            ' An empty collection returns False; the Finally block still restores the cursor.
            If Me.aUICollection.Count = 0 Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.aUICollection.Count - 1
                ' The empty Then branch leaves matching rows as they are; only the Else branch
                ' changes a flag.
                If aUICollection.Item(i).FieldTableName.ToString.ToUpper = "ImportWindow".ToUpper And aUICollection.Item(i).FieldDataFormat.ToString.ToUpper = "SimpleWindowsControl".ToUpper Then
                Else
                    aUICollection.Item(i).FieldFlag = False
                End If
            Next i

            Return True

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Reads the ImportUITemplateList table into aUIMetaCollection, keeping only entries that can
    ''' be launched, and seeds the file with the two built-in system entries when none are kept.
    ''' </summary>
    Public Function ReadMetaUI_Import(ByVal strGivenMetaTemplatePath As String) As Boolean
        Try
            If strGivenMetaTemplatePath Is Nothing Or Len(strGivenMetaTemplatePath) = 0 Then
                MessageBox.Show("Invalid Import UI Meta Template path: " & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If Not File.Exists(strGivenMetaTemplatePath) Then
                MessageBox.Show("Invalid Import UI Meta Template path: " & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim myDataSet As New DataSet
            Dim myImportUITemplate As New DataTable
            Dim myXmlTextReader As New XmlTextReader(strGivenMetaTemplatePath)
            Try
                myXmlTextReader.XmlResolver = Nothing
                myDataSet.Clear()
                myDataSet.ReadXml(myXmlTextReader)
                ' If the file has no table with this name, the lookup returns Nothing, which the
                ' next check reports as a format error.
                myImportUITemplate = myDataSet.Tables.Item("ImportUITemplateList")
            Finally
                myXmlTextReader.Close()
            End Try

            If myImportUITemplate Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If myImportUITemplate.Rows.Count = 0 Then
                MessageBox.Show("Format error (the template is empty)." & vbCrLf & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Cleared only after the file proved readable and non-empty, so a failed read keeps
            ' the old list.
            Me.aUIMetaCollection.Clear()

            Dim intI As Integer
            For intI = 0 To myImportUITemplate.Rows.Count - 1

                Dim newMetaUI As New clsMetaImportUITemplate

                Dim myDataRow As DataRow
                myDataRow = myImportUITemplate.Rows(intI)

                newMetaUI.UIType = myDataRow.Item("UIType").ToString
                newMetaUI.UIName = myDataRow.Item("UIName").ToString
                newMetaUI.UITemplatePath = myDataRow.Item("UITemplatePath").ToString

                ' A row that lacks a type or a path is kept only when its type is "System" (for
                ' example GEMS, which has no template path); a row with an empty type fails that
                ' test and is dropped.
                If Len(newMetaUI.UIType) = 0 Or Len(newMetaUI.UITemplatePath) = 0 Then
                    If newMetaUI.UIType.ToUpper = "System".ToUpper Then
                        aUIMetaCollection.Add(newMetaUI)
                    End If
                Else
                    ' Rows with both a type and a path are kept only when SelfCheckAvailable marks
                    ' their template as available; only then are the default and system flags
                    ' read.
                    newMetaUI.SelfCheckAvailable()
                    If newMetaUI.UITemplateAvailable = True Then
                        newMetaUI.UITemplateAsDefault = CBool(myDataRow.Item("UITemplateAsDefault"))
                        newMetaUI.UISystemFlag = CBool(myDataRow.Item("UISystemFlag"))

                        Me.aUIMetaCollection.Add(newMetaUI)
                    End If
                End If
            Next intI

            ' When every row was dropped, two system entries, GEMS and Import Sensor Data, are
            ' added both to the list and as new rows of the same table, then the whole data set is
            ' written back to the file.
            If aUIMetaCollection.Count = 0 Then
                Dim newMetaUI As New clsMetaImportUITemplate
                newMetaUI.UIType = "System"
                newMetaUI.UIName = "GEMS"
                Me.aUIMetaCollection.Add(newMetaUI)

                Dim myDataRow As DataRow
                myDataRow = myImportUITemplate.NewRow

                myDataRow.Item("UIType") = "System"
                myDataRow.Item("UIName") = "GEMS"

                myImportUITemplate.Rows.Add(myDataRow)

                Dim newMetaUI_Sensor As New clsMetaImportUITemplate
                newMetaUI_Sensor.UIType = "System"
                newMetaUI_Sensor.UIName = "Import Sensor Data"
                Me.aUIMetaCollection.Add(newMetaUI_Sensor)

                myDataRow = myImportUITemplate.NewRow

                myDataRow.Item("UIType") = "System"
                myDataRow.Item("UIName") = "Import Sensor Data"

                myImportUITemplate.Rows.Add(myDataRow)

                ' WriteXml rewrites the file with every row that was read, including the dropped
                ' ones, plus the two new rows; a later load can therefore keep both system entries
                ' and any rows that have become available again.
                myDataSet.WriteXml(strGivenMetaTemplatePath)
            End If

            myImportUITemplate.Dispose()
            myDataSet.Dispose()

            Return True

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The context-menu Open reads .vat or .xml templates into aUICollection, while the Open button
    ''' registers .vat auto pilot files only.
    ''' </summary>
    Private Sub cmnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpen.Click
        OpenImportTemplate()
    End Sub

    Private Sub btnOpenImportTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenImportTemplate.Click
        OpenImportValiTestAutoPilot()
    End Sub

    ''' <summary>
    ''' Exactly one entry ends up marked as default: every entry is cleared first, then the selected
    ''' one is set.
    ''' </summary>
    Private Sub cmnuSetAsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetAsDefault.Click
        If Me.lstUser.Items.Count = 0 Or Me.lstUser.SelectedIndex = -1 Then Exit Sub

        Try
            Dim aNewList As New ArrayList
            aNewList.Clear()

            Dim intI As Integer
            For intI = 0 To Me.lstUser.Items.Count - 1
                Dim newMetaUI As clsMetaImportUITemplate
                ' The list holds the same objects as lstUser and the combo, so clearing the flag
                ' here changes the entries shown on screen too.
                newMetaUI = Me.lstUser.Items(intI)
                newMetaUI.UITemplateAsDefault = False
                aNewList.Add(newMetaUI)
            Next intI


            ' aNewList was filled in lstUser order, so the selected index points at the same entry
            ' in both lists.
            aNewList(Me.lstUser.SelectedIndex).UITemplateAsDefault = True
            SaveMetaImportUICollection(aNewList, False, MyProject.MetaUIImportTemplate)

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the default flag on every entry and saves; unlike Set As Default, it works even when
    ''' nothing is selected.
    ''' </summary>
    Private Sub cmnuResetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetDefault.Click
        If Me.lstUser.Items.Count = 0 Then Exit Sub

        Try
            Dim aNewList As New ArrayList
            aNewList.Clear()

            Dim intI As Integer
            For intI = 0 To Me.lstUser.Items.Count - 1
                Dim newMetaUI As clsMetaImportUITemplate
                newMetaUI = Me.lstUser.Items(intI)
                newMetaUI.UITemplateAsDefault = False
                aNewList.Add(newMetaUI)
            Next intI

            SaveMetaImportUICollection(aNewList, False, MyProject.MetaUIImportTemplate)

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuRemoveFromList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromList.Click
        RemoveFromUserList()
    End Sub

    Private Sub cmnuRemoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFile.Click
        DeletePhicalFileFromUserList()
    End Sub

    ''' <summary>
    ''' Copies the selected lstAll entry into the user list; without a selection nothing happens.
    ''' </summary>
    Private Sub btnRemoveFromAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFromAll.Click
        Try
            If Me.lstAll.Items.Count = 0 Or Me.lstAll.SelectedIndex = -1 Then
            Else
                CopySystemItemToUserList(Me.lstAll.SelectedIndex)
            End If
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the lstAll item at the given index to lstUser and the combo as a name-only entry,
    ''' unless an entry with that name (case ignored) is already listed; the meta file is not
    ''' written here.
    ''' </summary>
    Private Sub CopySystemItemToUserList(ByVal intGivenIndex As Integer)
        Try
            'Prevent duplicate selections
            Dim Found As Boolean = True
            Dim intI As Integer
            For intI = 0 To Me.lstUser.Items.Count - 1
                If Me.lstUser.Items(intI).UIName.ToUpper = Me.lstAll.Items(intGivenIndex).ToString.ToUpper Then
                    Found = False
                    Exit For
                End If
            Next intI

            If Found Then
                ' Only UIName is set, so StartImportFromUserSelection can launch this entry only
                ' through its name checks (GEMS or Import Sensor Data).
                Dim newMetaUI As New clsMetaImportUITemplate
                newMetaUI.UIName = Me.lstAll.Items(intGivenIndex).ToString
                Me.lstUser.Items.Add(newMetaUI)

                Me.cboImportTemplate.Items.Add(newMetaUI)
            End If

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected entry one place up; an entry at index 0 stays where it is. For example,
    ''' with index 2 selected the entry moves to 1 and the selection follows it.
    ''' </summary>
    Private Sub btnLinkUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLinkUp.Click
        If Me.lstUser.SelectedIndex > 0 Then
            If Me.lstUser.Items.Count = 0 Then Exit Sub

            Try
                Dim intI As Integer = Me.lstUser.SelectedIndex

                Me.SuspendLayout()

                Dim objTemp As clsMetaImportUITemplate = Me.lstUser.Items.Item(intI)
                Me.lstUser.Items.RemoveAt(intI)
                ' Only lstUser is reordered; the combo keeps its old order until
                ' RefreshComboBoxBasedOnListBox runs, and the file keeps it until the next list
                ' save.
                Me.lstUser.Items.Insert(intI - 1, objTemp)

                Me.lstUser.SelectedIndex = intI - 1
            Catch myex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.ResumeLayout()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected entry down by pulling the next entry up into its place; the last entry
    ''' cannot move.
    ''' </summary>
    Private Sub btnLinkDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLinkDown.Click
        If Me.lstUser.SelectedIndex = -1 Then Exit Sub

        If Me.lstUser.Items.Count = 0 Then Exit Sub

        If Me.lstUser.SelectedIndex = Me.lstUser.Items.Count - 1 Then Exit Sub

        Try
            ' With index 1 selected, intI is 2; the entry at 2 is reinserted at 1, which pushes
            ' the selected entry to 2, and the selection is set to 2 so it follows.
            Dim intI As Integer = Me.lstUser.SelectedIndex + 1

            Me.SuspendLayout()

            Dim objTemp As clsMetaImportUITemplate = Me.lstUser.Items.Item(intI)
            Me.lstUser.Items.RemoveAt(intI)
            Me.lstUser.Items.Insert(intI - 1, objTemp)

            Me.lstUser.SelectedIndex = intI

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    Private Sub btnRefreshOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshOnline.Click
        Try

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' The drag data is the lstAll index as text, as set up in lstAll_MouseDown; CInt turns it back
    ''' into the index to copy, and text that is not a number ends in the Catch.
    ''' </summary>
    Private Sub lstUser_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstUser.DragDrop
        Try
            Dim strSelectedItemIndex As String = e.Data.GetData(DataFormats.Text).ToString()
            Me.CopySystemItemToUserList(CInt(strSelectedItemIndex))
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Every drag over lstUser is accepted as a move, whatever the data; the drop handler decides
    ''' what the data means.
    ''' </summary>
    Private Sub lstUser_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstUser.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' The Delete key offers the same three choices as btnRemove: Yes deletes the entry and its
    ''' file, No removes the entry from the list only, and Cancel does nothing.
    ''' </summary>
    Private Sub lstUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstUser.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                Dim answer As DialogResult = MessageBox.Show("Remove the selected item and its file also, click YES; " & vbCrLf & "Remove the selected item from the list only, click NO; " & vbCrLf & "To withdraw, click Cancel.", "Remove from list", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If answer = DialogResult.Cancel Then
                    Exit Sub
                ElseIf answer = DialogResult.No Then
                    RemoveFromUserList()
                Else
                    DeletePhicalFileFromUserList()
                End If
            End If
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A right click on lstUser opens the context menu at the click point; it needs an existing
    ''' selection and is skipped for double clicks.
    ''' </summary>
    Private Sub lstUser_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstUser.MouseDown
        If Me.lstUser.SelectedIndex = -1 Then Exit Sub
        If Me.lstUser.Items.Count = 0 Then Exit Sub
        If e.Clicks = 2 Then Exit Sub
        Try
            If e.Button = MouseButtons.Right Then
                Me.ctxMoreOptions.Show(Me.lstUser, New Point(e.X, e.Y))
            End If
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A single left click on lstAll starts a drag that carries the selected index as a string, to
    ''' be read back by lstUser_DragDrop.
    ''' </summary>
    Private Sub lstAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAll.MouseDown
        Try
            If Me.lstAll.SelectedIndex = -1 Then Exit Sub
            If Me.lstAll.Items.Count = 0 Then Exit Sub

            If e.Clicks = 2 Then Exit Sub

            If e.Button = MouseButtons.Left Then
                Dim strSelectedItemIndex As String = Me.lstAll.SelectedIndex.ToString()
                Me.lstAll.DoDragDrop(strSelectedItemIndex, DragDropEffects.Move)
            End If

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Choosing a template also selects the template option, so Run goes through
    ''' StartImportFromUserSelection.
    ''' </summary>
    Private Sub cboImportTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboImportTemplate.SelectedIndexChanged
        Try
            Me.optTotalTemplate.Checked = True
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Yes deletes the entry and its file, No removes the entry from the list only, and Cancel
    ''' leaves everything unchanged.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If Me.lstUser.SelectedIndex = -1 Then Exit Sub
        If Me.lstUser.Items.Count = 0 Then Exit Sub

        Try
            Dim answer As DialogResult = MessageBox.Show("Remove the selected item and its file also, click YES; " & vbCrLf & "Remove the selected item from the list only, click NO; " & vbCrLf & "To withdraw, click Cancel.", "Remove from list", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If answer = DialogResult.Cancel Then
                Exit Sub
            ElseIf answer = DialogResult.No Then
                RemoveFromUserList()
            Else
                DeletePhicalFileFromUserList()
            End If

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Tag stores the last text handled, so each distinct value is passed to TaskToDo only once;
    ''' empty text and a repeat of the same text are ignored.
    ''' </summary>
    Private Sub txtTodo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTodo.TextChanged
        Try
            If Len(Me.txtTodo.Text) = 0 Then Exit Sub

            If Me.txtTodo.Tag Is Nothing OrElse Me.txtTodo.Text <> Me.txtTodo.Tag.ToString Then
                Me.txtTodo.Tag = Me.txtTodo.Text

                TaskToDo(Me.txtTodo.Text)
            End If
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards the message to the data and query windows, discards the tracked ValiTest window so
    ''' that RunValiTestDirectly will open a new one, and reloads the current data when the message
    ''' asks for it.
    ''' </summary>
    Public Sub TaskToDo(ByVal strGivenText As String)
        Try
            frmMyDataMain.InsertMessage(strGivenText, False)
            frmMyQueryCriteria.InsertMessage(strGivenText, False)


            ' The element is late-bound; if no window is tracked, this indexing throws, the Catch
            ' shows the error, and the refresh check below is skipped.
            aOpenedValiTestWindowCollection(0).dispose()

            ' Requests a garbage collection right after the disposed ValiTest window is released.
            GC.Collect()

            ' With the tracker empty, the next RunValiTestDirectly creates a new window instead of
            ' focusing the disposed one.
            aOpenedValiTestWindowCollection.Clear()

            'Examine if database should be refreshed
            If InStr(strGivenText, "ValiTest", CompareMethod.Text) > 0 AndAlso InStr(strGivenText, "to be refreshed", CompareMethod.Text) > 0 Then
                ' Both phrases must appear, with case ignored; for example, "ValiTest done,
                ' database to be refreshed" triggers the reload, while "ValiTest done" alone does
                ' not.
                Dim boolRefreshAddinNSelectFile As Boolean = True
                Dim boolRefreshDBHeaderOnly As Boolean = False
                Dim boolRefreshMetaDBHeaderOnly As Boolean = True
                Dim boolTreeViewChanged As Boolean = True
                Call ExamDatasetAndLoadupData(boolRefreshAddinNSelectFile, boolRefreshDBHeaderOnly, boolRefreshMetaDBHeaderOnly, boolTreeViewChanged, GlobalCurrentDataTable, Me)
                ' Other windows are signalled after the reload, so they see the refreshed
                ' database.
                SendSignal_WhenCurrentDBChanged()
            End If
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace

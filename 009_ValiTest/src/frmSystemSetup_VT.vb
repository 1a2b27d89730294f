' Lets the user view and change the program's system settings, and packs an autopilot template
' with the files it refers to into a folder of its own. Load reads the settings file into the
' shared arrays g_strINIOriginals and g_strTemplatePath and copies them into labels and a text
' box. The buttons and double-clicks then change only those controls, apart from the dictionary
' and actions paths, which also go straight into g_strINIOriginals. FormClosing compares the
' controls with the arrays, optionally asks the user, and saves by copying the controls back and
' rewriting the file. Packing must call ReadAutopilot before WrapAutopilot, because the copy step
' takes its source paths from the globals that the read step sets.
Option Compare Text
Option Explicit On
Imports System.IO
Public Class frmSystemSetup_VT
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Backing store for PreferredFolder. Load shows it in lblPreferredFolder, and FormClosing
    ''' writes the label's value back to it.
    ''' </summary>
    Private m_strPreferredFolder As String
    ''' <summary>
    ''' Full path of the settings file. Load builds it and SaveIniFile writes to it, so a save that
    ''' happens before Load has run gets no path.
    ''' </summary>
    Private strDefaultINIPath As String
    ''' <summary>
    ''' True only after Cancel is clicked. FormClosing reads it to choose between asking the user
    ''' and saving at once. Load and OK both set it to False.
    ''' </summary>
    Private blnUserCancel As Boolean
    ''' <summary>
    ''' Carries the preferred start folder into and out of the form. A caller sets it before showing
    ''' the form and can read the user's choice from it after the form closes.
    ''' </summary>
    Public Property PreferredFolder() As String
        Get
            Return m_strPreferredFolder
        End Get
        Set(ByVal Value As String)
            m_strPreferredFolder = Value
        End Set
    End Property
    ''' <summary>
    ''' The flag has to be set before Close, because Close raises FormClosing at once and that
    ''' handler reads the flag to decide whether to prompt.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        blnUserCancel = True
        Close()
    End Sub
    ''' <summary>
    ''' Clearing the flag makes FormClosing save without asking.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        blnUserCancel = False
        Close()
    End Sub
    ''' <summary>
    ''' Returns True when any of the twelve values shown on the form differs from the stored global
    ''' it was loaded from, and False when all of them match.
    ''' </summary>
    Private Function CheckChanges() As Boolean
        Try

            ' Under Option Compare Text these = tests ignore case, so changing "C:\Data\a.xml" to
            ' "c:\data\A.XML" does not count as a change. All twelve comparisons are combined with
            ' And, so each one is evaluated. If only lblLog differs, the condition is False and
            ' the function returns True.
            If g_strINIOriginals(0) = lblParameter.Text And g_strINIOriginals(1) = lblLocation.Text And g_strINIOriginals(2) = lblLog.Text And g_strINIOriginals(3) = lblDictionary.Text And g_strINIOriginals(4) = txtBinSize.Text And g_strINIOriginals(5) = lblDefaultDB.Text And g_strINIOriginals(6) = lblActions.Text And g_strTemplatePath(0) = lblTFDT_Data.Text And g_strTemplatePath(1) = lblTFDT_Loc.Text And g_strTemplatePath(2) = lblTFDT_Layer.Text And g_strTemplatePath(3) = lblTFDT_Limits.Text And g_strTemplatePath(4) = lblTFDT_VVL.Text Then
                CheckChanges = False
            Else
                CheckChanges = True
            End If
        Catch exp As Exception
            ' If the comparison fails, for example because an array is too short for these
            ' indexes, the values count as changed, so the user is still asked before anything is
            ' lost.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckChanges = True
        End Try
    End Function
    ''' <summary>
    ''' Copies every value shown on the form into the shared arrays, in the same slots that Load
    ''' reads, and then rewrites the settings file. Any exception is swallowed with no message, so a
    ''' failed write goes unnoticed by the user.
    ''' </summary>
    Private Sub SaveIniFile()
        Try
            ' The write call further down receives only the file path and none of the settings, so
            ' the globals have to be filled here first. Slot order must match Load and
            ' CheckChanges: 0 parameter, 1 location, 2 log, 3 dictionary, 4 bin size, 5 default
            ' database, 6 actions.
            g_strINIOriginals(0) = lblParameter.Text
            g_strINIOriginals(1) = lblLocation.Text
            g_strINIOriginals(2) = lblLog.Text
            g_strINIOriginals(3) = lblDictionary.Text
            g_strINIOriginals(4) = txtBinSize.Text
            g_strINIOriginals(5) = lblDefaultDB.Text
            g_strINIOriginals(6) = lblActions.Text

            g_strTemplatePath(0) = lblTFDT_Data.Text
            g_strTemplatePath(1) = lblTFDT_Loc.Text
            g_strTemplatePath(2) = lblTFDT_Layer.Text
            g_strTemplatePath(3) = lblTFDT_Limits.Text
            g_strTemplatePath(4) = lblTFDT_VVL.Text

            'write system settings
            WriteBackSystemINI(strDefaultINIPath)
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether to save as the form closes. After Cancel with unsaved edits it asks the
    ''' user. In every other case it saves without asking, and that includes closing through the
    ''' window frame, because the flag is still False from Load.
    ''' </summary>
    Private Sub frmSystemSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' AndAlso means CheckChanges only runs after Cancel. When Cancel is clicked and
            ' nothing differs, control goes to the Else branch and saves anyway.
            If blnUserCancel AndAlso CheckChanges() Then
                Dim Msg As DialogResult = MessageBox.Show("Do you want to save the changes before cloing the window?" & vbNewLine & "Click NO to quit without saving the changes; " & vbNewLine & "click YES to save the changes; " & vbNewLine & "click CANCEL to abandon.", "System Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If Msg = DialogResult.Cancel Then
                    ' Setting e.Cancel keeps the form open with all edits still in place.
                    ' Execution still continues to the PreferredFolder update below.
                    e.Cancel = True
                ElseIf Msg = DialogResult.No Then
                    ' Leaving here skips both the save and the PreferredFolder update, so the
                    ' property keeps the value it had when the form opened.
                    Exit Sub
                Else
                    'save settings
                    SaveIniFile()
                End If
            Else
                ' Covers OK, closing through the window frame, and Cancel with no differences. All
                ' three write the file.
                SaveIniFile()
            End If
            ' Runs on the Yes, Cancel and save-without-asking paths, but not on No.
            PreferredFolder = lblPreferredFolder.Text
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the settings file into the shared arrays, copies them into the controls, shows the
    ''' active autopilot, and resets the cancel flag. Setting txtBinSize.Text here raises its
    ''' TextChanged check.
    ''' </summary>
    Private Sub frmSystemSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The file always sits at a fixed place under the documents folder: if that folder is
            ' "D:\Docs", the path is "D:\Docs\OBVIRO\System\ValiTest.ini".
            strDefaultINIPath = g_strMyDocumentFolder & "\OBVIRO\System\" & "ValiTest.ini"
            ' The controls below are filled from the globals right after this call, so the read
            ' has to come first. If it throws, the Catch skips every later line, including the
            ' flag reset.
            ReadAndFillSystemINI(strDefaultINIPath, False, "", False)
            lblParameter.Text = g_strINIOriginals(0)
            lblLocation.Text = g_strINIOriginals(1)
            lblLog.Text = g_strINIOriginals(2)
            lblDictionary.Text = g_strINIOriginals(3)
            txtBinSize.Text = g_strINIOriginals(4)
            lblDefaultDB.Text = g_strINIOriginals(5)
            lblActions.Text = g_strINIOriginals(6)

            lblTFDT_Data.Text = g_strTemplatePath(0)
            lblTFDT_Loc.Text = g_strTemplatePath(1)
            lblTFDT_Layer.Text = g_strTemplatePath(2)
            lblTFDT_Limits.Text = g_strTemplatePath(3)
            lblTFDT_VVL.Text = g_strTemplatePath(4)

            ' lblAutoPilotFolder receives the autopilot's file path, not a folder. btnPack_Click
            ' later uses that label as the template file to pack.
            If Not g_RunAutoPilot.Enabled Then
                lblAutoPilotName.Text = ""
                lblAutoPilotFolder.Text = ""
            Else
                lblAutoPilotName.Text = g_RunAutoPilot.AutoPilotName
                lblAutoPilotFolder.Text = g_RunAutoPilot.AutoPilotPath
            End If
            lblPreferredFolder.Text = PreferredFolder
            ' Resets the flag so that a form instance shown a second time does not keep a stale
            ' Cancel.
            blnUserCancel = False
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a parameter library. The label changes only if the file passes the
    ''' ProofReadingParametersGroup check, so a rejected file leaves the old path in place.
    ''' </summary>
    Private Sub btnOpenParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenParameter.Click

        With OpenFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open a Parameter Library"
            .Filter = "Parameter Library (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With

        Try
            ' Cancelling the dialog leaves before any check and keeps the current path.
            If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim strNewLibraryPath As String = OpenFileDialog1.FileName
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            If ProofReadingParametersGroup(strNewLibraryPath) Then
                lblParameter.Text = strNewLibraryPath
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the parameter picker, but the location check decides whether lblLocation takes
    ''' the new path.
    ''' </summary>
    Private Sub btnOpenLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLocation.Click
        With OpenFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open a Location Library"
            .Filter = "Location Library (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With

        Try
            If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            Dim strNewLeibraryLocationPath As String = OpenFileDialog1.FileName
            If ProofReadingLocationsGroup(strNewLeibraryLocationPath) Then
                lblLocation.Text = strNewLeibraryLocationPath
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick an .mdb or .accdb file as the default database, but refuses the program's
    ''' own template database.
    ''' </summary>
    Private Sub btnSetDefaultDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefaultDB.Click
        Dim strTemplatePath As String
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a EPIPHINY database"
                .Filter = "EPIPHINY database (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The template is expected at g_strApplPath\Templates\template.mdb. ToUpper on
                ' both sides makes the test ignore case, so "...\TEMPLATE.MDB" is refused as well.
                strTemplatePath = g_strApplPath & "\Templates" & "\" & "template.mdb"
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                If OpenFileDialog1.FileName.ToUpper = strTemplatePath.ToUpper Then
                    MessageBox.Show("You can't use the template as the default Database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    lblDefaultDB.Text = OpenFileDialog1.FileName
                End If
            End If

        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dictionary editor on the current path and takes back whatever path it reports when
    ''' it closes.
    ''' </summary>
    Private Sub lblDictionary_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDictionary.DoubleClick
        Try

            Dim objNewDic As New frmDictionaryEditor
            objNewDic.DictionaryPath = lblDictionary.Text
            objNewDic.ShowDialog()
            lblDictionary.Text = objNewDic.DictionaryPath
            ' The global is written here as well as the label. CheckChanges compares the two, so a
            ' dictionary change made this way does not count as unsaved and causes no prompt on
            ' Cancel.
            g_strINIOriginals(3) = objNewDic.DictionaryPath
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as double-clicking lblDictionary: edit the dictionary and store the returned path in
    ''' both the label and the global.
    ''' </summary>
    Private Sub btnEditDict_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDict.Click
        Try
            Dim objNewDic As New frmDictionaryEditor
            objNewDic.DictionaryPath = lblDictionary.Text
            objNewDic.ShowDialog()
            lblDictionary.Text = objNewDic.DictionaryPath
            g_strINIOriginals(3) = objNewDic.DictionaryPath
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Picks a .dic file. As with the editor, the path goes into the global at once, so it is
    ''' outside what CheckChanges compares.
    ''' </summary>
    Private Sub btnOpenDictionary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDictionary.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open an User Dictionary"
                .Filter = "User Dictionary (*.dic)|*.dic|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                lblDictionary.Text = OpenFileDialog1.FileName
                g_strINIOriginals(3) = OpenFileDialog1.FileName
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation, deletes the dictionary file itself from disk and then clears
    ''' the label. Does nothing if no path is set.
    ''' </summary>
    Private Sub btnCleanDictionary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCleanDictionary.Click
        Try
            Dim strPath As String = lblDictionary.Text
            If Len(strPath) = 0 Then Exit Sub
            Dim strMessage As String = "Do you want to delete the dictionary " & lblDictionary.Text & " ?"
            Dim strTitle As String = "QA/QC"
            Dim intStyle As MessageBoxButtons = MessageBoxButtons.YesNo
            Dim intResponse As DialogResult = MessageBox.Show(strMessage, strTitle, intStyle, MessageBoxIcon.Question)
            If intResponse = DialogResult.No Then
                Exit Sub
            End If
            ' If the file is already missing, the label keeps its text, because it is cleared only
            ' after a real delete. A failed delete throws before the label is cleared.
            If File.Exists(strPath) Then
                File.Delete(strPath)
                lblDictionary.Text = ""
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the actions editor on the current actions file, without allowing it to change the
    ''' path. If the editor reports a cancel, nothing here changes.
    ''' </summary>
    Private Sub EditActionGroupFile()
        Try
            Dim objNewAction As New frmActionsEditor
            objNewAction.UserSetMetaFilePath = lblActions.Text
            objNewAction.UserAllowChangeMetaFilePath = False
            objNewAction.ShowDialog()
            ' Only a completed edit updates the label and the global. Because both are written
            ' together, CheckChanges sees no difference afterwards.
            If objNewAction.UserCanceled Then Exit Sub
            lblActions.Text = objNewAction.UserSetMetaFilePath
            g_strINIOriginals(6) = objNewAction.UserSetMetaFilePath
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lblActions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblActions.DoubleClick
        EditActionGroupFile()
    End Sub

    ''' <summary>
    ''' Picks an .act file and accepts it only if the format check runs and also marks the file as
    ''' validated.
    ''' </summary>
    Private Sub btnOpenActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenActions.Click
        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open an User Actions Template File"
                .Filter = "User Actions Template File (*.act)|*.act|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim strNewActionsFilePath As String = OpenFileDialog1.FileName

            Dim aryCategories As New ArrayList
            Dim blnValidated As Boolean = False
            Dim strMessage As String = ""
            ' The function's return value and blnValidated are separate outcomes. When the check
            ' itself returns False, no message is shown here. When it runs but does not validate
            ' the file, the reason in strMessage is shown.
            If ProofReadingValidValueListAsActFileFormat(strNewActionsFilePath, blnValidated, aryCategories, strMessage, "") Then
                If blnValidated Then
                    ResetCurrentDirectory_AfterFileReturned(strNewActionsFilePath, False)
                    lblActions.Text = strNewActionsFilePath
                    g_strINIOriginals(6) = strNewActionsFilePath
                Else
                    MessageBox.Show("The selected file is invalid: " & vbNewLine & strNewActionsFilePath & vbNewLine & strMessage, "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnEditActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditActions.Click
        EditActionGroupFile()
    End Sub

    ''' <summary>
    ''' Resets the actions file to the default path that g_strINIOriginals(6) holds once the reset
    ''' call has run, restoring the previous path when the user declines or the default copy cannot
    ''' be made.
    ''' </summary>
    Private Sub btnCleanActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCleanActions.Click
        Try
            Dim strOldActionsFilePath As String = lblActions.Text
            Dim strNewActionsFilePath As String = ""
            ' From this point g_strINIOriginals(6) is read as the default path: it appears in the
            ' prompt and ends up in the label. The No branch and the failure branch write the old
            ' path back into it.
            ResetActionTemplateFile(strNewActionsFilePath, False)
            ' With no current path there is nothing to confirm, so the default is shown straight
            ' away.
            If Len(strOldActionsFilePath) = 0 Then
                lblActions.Text = g_strINIOriginals(6)
                Exit Sub
            End If
            Dim strMessage As String = "Do you want to reset the saved actions file from: " & vbNewLine & strOldActionsFilePath & _
                                                                              " to default " & g_strINIOriginals(6) & " ?"
            Dim strTitle As String = "QA/QC"
            Dim intStyle As MessageBoxButtons = MessageBoxButtons.YesNo
            Dim intResponse As DialogResult = MessageBox.Show(strMessage, strTitle, intStyle, MessageBoxIcon.Question)
            If intResponse = DialogResult.No Then
                g_strINIOriginals(6) = strOldActionsFilePath
                Exit Sub
            End If
            ' The check is on the old file, and a missing old file leads to a copy being made at
            ' the default path. If that copy fails, the old path is restored and the label stays
            ' unchanged.
            If Not File.Exists(strOldActionsFilePath) Then
                If Not MakeCopyFromLatestTemplate_ValiValueList(g_strINIOriginals(6)) Then
                    g_strINIOriginals(6) = strOldActionsFilePath
                    Exit Sub
                End If
            End If
            lblActions.Text = g_strINIOriginals(6)
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the temporary folder. Only a True result disables the button and relabels it, so
    ''' after a failure the user can try again.
    ''' </summary>
    Private Sub btnDump_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDump.Click
        If CleanTempDirectory() Then
            btnDump.Text = "Temp Bin is Empty"
            btnDump.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Empty text is allowed. Values that are not a whole number of zero or more, such as "1.5"
    ''' or "-2", are refused. Clearing the box raises this event again, which then passes on the
    ''' empty text. Load fills this box from the INI, so a non-numeric stored value triggers the
    ''' warning as the form opens. MaxLength 6 caps typed input at 999999.
    ''' </summary>
    Private Sub txtBinSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBinSize.TextChanged
        If Len(txtBinSize.Text) > 0 Then
            Dim intBinSize As Integer
            If Not Integer.TryParse(txtBinSize.Text, intBinSize) OrElse intBinSize < 0 Then
                MessageBox.Show("Only integer is allowed.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtBinSize.Text = ""
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Packs an autopilot template and the sub-templates it lists into a new folder named after the
    ''' autopilot, then shows the new .vat path and name. The steps are: pick the source, pick the
    ''' destination parent folder, read the source into the globals, create or confirm the
    ''' destination folder, then copy and rewrite.
    ''' </summary>
    Private Sub btnPack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPack.Click
        Try


            Dim strOldAutopilotPath As String = ""
            Dim strNewAutopilotFolderCopy As String = ""
            Dim strNewAutopilotPath As String = ""
            Dim strNewAutopilotName As String = ""

            'confirm user's autopilot template
            If Not g_RunAutoPilot.Enabled Then
                ' With no active autopilot, the user picks a .vat file. If the dialog is
                ' cancelled, the path stays empty and the File.Exists check below ends the pack.
                With OpenFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Open a " & EPI_ProductName_VT & " Autopilot Template"
                    .Filter = EPI_ProductName_VT & " Autopilot Template File (*.vat)|*.vat"
                    .FilterIndex = 1
                    .FileName = ""
                End With
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                    strOldAutopilotPath = Path.GetFullPath(OpenFileDialog1.FileName)
                End If
            Else
                ' With an active autopilot, its stored file path from Load is used as the source.
                strOldAutopilotPath = lblAutoPilotFolder.Text
            End If
            ' A missing source file, including the empty path from a cancelled dialog, also
            ' switches the run autopilot off.
            If Not File.Exists(strOldAutopilotPath) Then
                g_RunAutoPilot.Enabled = False
                Exit Sub
            End If

            'confirm user's autopilot copy folder
            With FolderBrowserDialog1
                .SelectedPath = g_objAiFolder.SelectFolder
                .Description = "Choose the directory you want to store Autopilot files"
            End With
            ' Cancelling the folder choice ends the pack before anything is read or written.
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                strNewAutopilotFolderCopy = FolderBrowserDialog1.SelectedPath
            Else
                Exit Sub
            End If

            'pack up
            ReadAutopilot(strOldAutopilotPath)
            ' ReadAutopilot turns Enabled off when the template is empty or cannot be read, and
            ' that is the only failure signal it gives, so this check has to follow it directly.
            If Not g_RunAutoPilot.Enabled Then Exit Sub
            ' The name read from the template wins. If it is empty, the file name is used:
            ' "Survey.vat" gives "Survey".
            If Len(g_RunAutoPilot.AutoPilotName) <> 0 Then
                strNewAutopilotName = g_RunAutoPilot.AutoPilotName
            Else
                strNewAutopilotName = Path.GetFileNameWithoutExtension(strOldAutopilotPath)
            End If
            ' For parent "C:\Packs" and name "Survey", the folder becomes "C:\Packs\Survey" and
            ' the new template "C:\Packs\Survey\Survey.vat".
            strNewAutopilotFolderCopy += "\" & strNewAutopilotName
            strNewAutopilotPath = strNewAutopilotFolderCopy & "\" & strNewAutopilotName & ".vat"

            'the user wants to overwrite his choise, then just do it
            If Not Directory.Exists(strNewAutopilotFolderCopy) Then
                ' An existing folder needs the user's consent, because the copies below overwrite
                ' files that have the same name.
                Directory.CreateDirectory(strNewAutopilotFolderCopy)
            Else
                Dim overWriteAlarm As DialogResult = MessageBox.Show("Folder " & strNewAutopilotFolderCopy & " already exists, any same files under this folder will be overwritten." & vbNewLine & "Do you want to continue?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If overWriteAlarm = DialogResult.No Then Exit Sub
            End If

            ' The labels change only on success. A failed copy or write can still leave some files
            ' already copied into the new folder.
            If WrapAutopilot(strOldAutopilotPath, strNewAutopilotFolderCopy, strNewAutopilotPath) Then
                lblAutoPilotFolder.Text = strNewAutopilotPath
                lblAutoPilotName.Text = strNewAutopilotName
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Loads the FieldsValidValueList table from an autopilot XML file and sets the run, range,
    ''' header, field and calculation autopilot globals from its rows. Sets g_RunAutoPilot.Enabled
    ''' to False on an empty table or any error, and to True otherwise.
    ''' </summary>
    Private Sub ReadAutopilot(ByVal strGivenAutopilotPath As String)
        Dim xWork As System.Xml.XmlTextReader = Nothing
        Try
            Dim ds As New DataSet
            Dim dtAutoPilot As New DataTable
            Dim drAutoPilot As DataRow

            xWork = New System.Xml.XmlTextReader(strGivenAutopilotPath)
            ' Setting XmlResolver to Nothing stops the reader from resolving outside resources,
            ' such as a DTD, that the file refers to.
            xWork.XmlResolver = Nothing
            ds.Clear()
            ds.ReadXml(xWork)
            ' If the file has no table by this name, dtAutoPilot is Nothing. The Count test below
            ' then throws, and the Catch turns the autopilot off.
            dtAutoPilot = ds.Tables("FieldsValidValueList")

            xWork.Close()
            ' An empty table disables the run autopilot and leaves the four sub-autopilots as they
            ' were.
            If dtAutoPilot.Rows.Count = 0 Then
                MessageBox.Show("Your Autopilot Template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                g_RunAutoPilot.Enabled = False
                Exit Sub
            End If
            Dim intRowWork As Integer
            For intRowWork = 0 To dtAutoPilot.Rows.Count - 1
                drAutoPilot = dtAutoPilot.Rows(intRowWork)
                ' A row counts only if its FieldTableName equals "Autopilot" ignoring case, its
                ' FieldDataFormat is not empty, and its FieldFlag is True. Because the last part
                ' uses And rather than AndAlso, both the length test and CBool are evaluated, so a
                ' FieldFlag that cannot be converted to Boolean throws.
                If drAutoPilot.Item("FieldTableName") IsNot DBNull.Value AndAlso Len(drAutoPilot.Item("FieldTableName")) <> 0 AndAlso drAutoPilot.Item("FieldTableName").ToUpper = "Autopilot".ToUpper AndAlso (Len(drAutoPilot.Item("FieldDataFormat")) <> 0 And CBool(drAutoPilot.Item("FieldFlag"))) Then
                    ' Each matching row overwrites the run name, so the last matching row decides
                    ' it.
                    g_RunAutoPilot.AutoPilotName = CStr(drAutoPilot.Item("FieldName"))
                    ' A row with FieldDataFormat "header" and FieldFlag True sets
                    ' g_HeaderAutoPilot's name from FieldDescription and its path from
                    ' FieldValidValue, and enables it. Sub-autopilots with no matching row keep
                    ' whatever an earlier read left in them.
                    If drAutoPilot.Item("FieldDataFormat").ToUpper = "Range".ToUpper Then
                        g_RangeAutoPilot.AutoPilotName = CStr(drAutoPilot.Item("FieldDescription"))
                        g_RangeAutoPilot.AutoPilotPath = CStr(drAutoPilot.Item("FieldValidValue"))
                        g_RangeAutoPilot.Enabled = True
                    End If
                    If drAutoPilot.Item("FieldDataFormat").ToUpper = "Header".ToUpper Then
                        g_HeaderAutoPilot.AutoPilotName = CStr(drAutoPilot.Item("FieldDescription"))
                        g_HeaderAutoPilot.AutoPilotPath = CStr(drAutoPilot.Item("FieldValidValue"))
                        g_HeaderAutoPilot.Enabled = True
                    End If
                    If drAutoPilot.Item("FieldDataFormat").ToUpper = "Field".ToUpper Then
                        g_FieldAutoPilot.AutoPilotName = CStr(drAutoPilot.Item("FieldDescription"))
                        g_FieldAutoPilot.AutoPilotPath = CStr(drAutoPilot.Item("FieldValidValue"))
                        g_FieldAutoPilot.Enabled = True
                    End If
                    If drAutoPilot.Item("FieldDataFormat").ToUpper = "Calculation".ToUpper Then
                        g_CalculationAutoPilot.AutoPilotName = CStr(drAutoPilot.Item("FieldDescription"))
                        g_CalculationAutoPilot.AutoPilotPath = CStr(drAutoPilot.Item("FieldValidValue"))
                        g_CalculationAutoPilot.Enabled = True
                    End If
                End If
            Next
            ' Runs even when no row matched, so an enabled run autopilot can have an empty name.
            ' The caller then falls back to the file name.
            g_RunAutoPilot.Enabled = True
            g_RunAutoPilot.AutoPilotPath = strGivenAutopilotPath
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Errors turn the run autopilot off and show a message. Callers find out about the
            ' failure only through Enabled.
            g_RunAutoPilot.Enabled = False
        Finally
            If xWork IsNot Nothing Then xWork.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies each flagged sub-template file into the new folder, points that row at the copy,
    ''' points any MasterFolder row at the new folder, and writes the changed table to the new .vat
    ''' path. Returns True only when the whole dataset was written.
    ''' </summary>
    Private Function WrapAutopilot(ByVal strGivenOldAutopilotPath As String, ByVal strGivenNewAutopilotFolder As String, ByVal strGivenNewAutopilotPath As String) As Boolean

        Dim ds As New DataSet
        Dim dtAutoPilot As New DataTable
        Dim drAutoPilot As DataRow
        Dim xWork As System.Xml.XmlTextReader

        ' This read has no Catch, so a load failure goes up to the handler in btnPack_Click
        ' instead of returning False.
        xWork = New System.Xml.XmlTextReader(strGivenOldAutopilotPath)
        Try
            xWork.XmlResolver = Nothing
            ds.Clear()
            ds.ReadXml(xWork)
            dtAutoPilot = ds.Tables("FieldsValidValueList")
        Finally
            xWork.Close()
        End Try
        ' Same empty-table rule as ReadAutopilot. This read is a second, separate load of the same
        ' file.
        If dtAutoPilot.Rows.Count = 0 Then
            MessageBox.Show("Your Autopilot Template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            g_RunAutoPilot.Enabled = False
            Return False
        End If

        Dim intRowWork As Integer
        Dim strPathWork As String 'store for tempory translated path
        Try
            ' The rows are edited in place inside ds, so the WriteXml call below saves these
            ' changes along with every other table and row in the file.
            For intRowWork = 0 To dtAutoPilot.Rows.Count - 1
                drAutoPilot = dtAutoPilot.Rows(intRowWork)
                'determines whether the field is an Autopilot storage or a generic one to copy.
                With drAutoPilot
                    ' As in ReadAutopilot, sub-template rows are copied only with FieldFlag on. The
                    ' source paths come from the globals set by ReadAutopilot, not from the row itself.
                    If .Item("FieldTableName") IsNot DBNull.Value AndAlso Len(.Item("FieldTableName")) <> 0 AndAlso .Item("FieldTableName").ToUpper = "Autopilot".ToUpper AndAlso Len(.Item("FieldDataFormat")) <> 0 Then
                        If .Item("FieldDataFormat").ToUpper = "Range".ToUpper AndAlso CBool(.Item("FieldFlag")) AndAlso File.Exists(g_RangeAutoPilot.AutoPilotPath) Then
                            ' With new folder "C:\Packs\Survey" and a range path ending in
                            ' "ranges.xml", the file is copied, overwriting any existing copy, to
                            ' "C:\Packs\Survey\ranges.xml", and the row then stores that new path.
                            strPathWork = strGivenNewAutopilotFolder & "\" & Path.GetFileName(g_RangeAutoPilot.AutoPilotPath)
                            File.Copy(g_RangeAutoPilot.AutoPilotPath, strPathWork, True)
                            .Item("FieldValidValue") = strPathWork
                        End If
                        If .Item("FieldDataFormat").ToUpper = "Header".ToUpper AndAlso CBool(.Item("FieldFlag")) AndAlso File.Exists(g_HeaderAutoPilot.AutoPilotPath) Then
                            strPathWork = strGivenNewAutopilotFolder & "\" & Path.GetFileName(g_HeaderAutoPilot.AutoPilotPath)
                            File.Copy(g_HeaderAutoPilot.AutoPilotPath, strPathWork, True)
                            .Item("FieldValidValue") = strPathWork
                        End If
                        If .Item("FieldDataFormat").ToUpper = "Field".ToUpper AndAlso CBool(.Item("FieldFlag")) AndAlso File.Exists(g_FieldAutoPilot.AutoPilotPath) Then
                            strPathWork = strGivenNewAutopilotFolder & "\" & Path.GetFileName(g_FieldAutoPilot.AutoPilotPath)
                            File.Copy(g_FieldAutoPilot.AutoPilotPath, strPathWork, True)
                            .Item("FieldValidValue") = strPathWork
                        End If
                        If .Item("FieldDataFormat").ToUpper = "Calculation".ToUpper AndAlso CBool(.Item("FieldFlag")) AndAlso File.Exists(g_CalculationAutoPilot.AutoPilotPath) Then
                            strPathWork = strGivenNewAutopilotFolder & "\" & Path.GetFileName(g_CalculationAutoPilot.AutoPilotPath)
                            File.Copy(g_CalculationAutoPilot.AutoPilotPath, strPathWork, True)
                            .Item("FieldValidValue") = strPathWork
                        End If
                        ' A MasterFolder row is rewritten without checking its flag, and its flag
                        ' is then forced on so the packed template records where it lives.
                        If .Item("FieldDataFormat").ToUpper = "MasterFolder".ToUpper Then
                            .Item("FieldValidValue") = strGivenNewAutopilotFolder
                            .Item("FieldFlag") = True
                        End If
                    End If
                End With
            Next
            ' Writes the dataset to the new path. A file already there with the same name is
            ' replaced.
            ds.WriteXml(strGivenNewAutopilotPath)
            Return True
        Catch exp As Exception
            ' A failed copy or write ends the loop early. Files copied before the failure stay in
            ' the new folder.
            MessageBox.Show(strGivenNewAutopilotPath & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Creates a new parameter library at the chosen path and opens it in the parameter editor. The
    ''' label changes only if the editor asks for a refresh when it closes.
    ''' </summary>
    Private Sub btnMakeNewP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeNewP.Click
        With SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Create a new Library file"
            .Filter = "Library file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        Try
            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strNewLibraryPath As String = Path.GetFullPath(SaveFileDialog1.FileName)
            'require standard parameter library
            If Not WriteDummyParameterLibrary(strNewLibraryPath) Then Exit Sub
            ' The editor gets a file that already exists, because the dummy library was written
            ' just above. SelectedItemIndex -1 is passed so that no item starts out selected.
            Dim objLibParameter As New frmLibraryParameter
            objLibParameter.WorkingOnGroupPath = strNewLibraryPath
            objLibParameter.SelectedItemIndex = -1
            objLibParameter.ShowDialog()
            ' Because the editor's path is read back, a path changed inside the editor is what
            ' ends up in the label.
            If objLibParameter.RequestRefreshWhenClose Then
                lblParameter.Text = objLibParameter.WorkingOnGroupPath
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the parameter version, but for a location library and the location editor.
    ''' </summary>
    Private Sub btnMakeNewL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeNewL.Click
        With SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Create a new Library file"
            .Filter = "Library file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        Try
            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
            Dim strNewLibraryPath As String = Path.GetFullPath(SaveFileDialog1.FileName)
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            'require standard location library
            If Not WriteDummyLocationLibrary(strNewLibraryPath) Then Exit Sub

            Dim objLibLocation As New frmLibraryLocation
            objLibLocation.WorkingOnGroupPath = strNewLibraryPath
            objLibLocation.SelectedItemIndex = -1
            objLibLocation.ShowDialog()

            If objLibLocation.RequestRefreshWhenClose Then
                lblLocation.Text = objLibLocation.WorkingOnGroupPath
            End If

        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the parameter editor on the current library. Used by both btnEditP and double-clicking
    ''' lblParameter, so the two behave the same.
    ''' </summary>
    Private Sub EditParameterLibrary()
        Try
            Dim objLibParameter As New frmLibraryParameter
            objLibParameter.WorkingOnGroupPath = lblParameter.Text
            objLibParameter.SelectedItemIndex = -1
            objLibParameter.ShowDialog()
            If objLibParameter.RequestRefreshWhenClose Then
                lblParameter.Text = objLibParameter.WorkingOnGroupPath
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEditP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditP.Click
        EditParameterLibrary()
    End Sub
    Private Sub lblParameter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblParameter.DoubleClick
        EditParameterLibrary()
    End Sub

    ''' <summary>
    ''' The location counterpart of EditParameterLibrary, shared by btnEditL and double-clicking
    ''' lblLocation.
    ''' </summary>
    Private Sub EditLocationLibrary()
        Try
            Dim objLibLocation As New frmLibraryLocation
            objLibLocation.WorkingOnGroupPath = lblLocation.Text
            objLibLocation.SelectedItemIndex = -1
            objLibLocation.ShowDialog()
            If objLibLocation.RequestRefreshWhenClose Then
                lblLocation.Text = objLibLocation.WorkingOnGroupPath
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEditL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditL.Click
        EditLocationLibrary()

    End Sub
    Private Sub lblLocation_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLocation.DoubleClick
        EditLocationLibrary()
    End Sub

    ''' <summary>
    ''' Opens the default database with whatever program the system associates with its file type.
    ''' Does nothing if the path is empty or the file is missing.
    ''' </summary>
    Private Sub lblDefaultDB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDefaultDB.DoubleClick
        If Len(lblDefaultDB.Text) = 0 Then Exit Sub
        Try
            Dim strPath As String = lblDefaultDB.Text
            If File.Exists(strPath) Then
                Process.Start(strPath)
            End If
            Return
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Each of the five template buttons sets only its own label from the chosen file. The path
    ''' reaches g_strTemplatePath only when SaveIniFile runs as the form closes.
    ''' </summary>
    Private Sub btnSetTFDT_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTFDT_Data.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open an Field Definition Template"
                .Filter = "Field Definition Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                lblTFDT_Data.Text = OpenFileDialog1.FileName
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSetTFDT_Loc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTFDT_Loc.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open an Field Definition Template"
                .Filter = "Field Definition Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                lblTFDT_Loc.Text = OpenFileDialog1.FileName
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSetTFDT_Layer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTFDT_Layer.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open an Field Definition Template"
                .Filter = "Field Definition Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                lblTFDT_Layer.Text = OpenFileDialog1.FileName
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSetTFDT_Limits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTFDT_Limits.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open an Field Definition Template"
                .Filter = "Field Definition Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                lblTFDT_Limits.Text = OpenFileDialog1.FileName
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSetTFDT_VVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTFDT_VVL.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open an Field Definition Template"
                .Filter = "Field Definition Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                lblTFDT_VVL.Text = OpenFileDialog1.FileName
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each template label opens the field editor read-only on its file, with a different table
    ''' type per label: data, location, layer, limits or valid value list. An empty label gives an
    ''' error message instead.
    ''' </summary>
    Private Sub lblTFDT_Data_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTFDT_Data.DoubleClick

        Try
            If Len(lblTFDT_Data.Text) = 0 Then
                MessageBox.Show("Field Definition template file is not selected.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim objFieldEditor As New frmFieldEditor
            objFieldEditor.WorkingTemplatePath = lblTFDT_Data.Text
            objFieldEditor.EditingTableType = "tblData_User"
            objFieldEditor.OpenAsReadOnly = True
            objFieldEditor.ShowDialog()
            Exit Sub
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lblTFDT_Loc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTFDT_Loc.DoubleClick
        Try
            If Len(lblTFDT_Loc.Text) = 0 Then
                MessageBox.Show("Field definition template file is not selected.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim objFieldEditor As New frmFieldEditor
            objFieldEditor.WorkingTemplatePath = lblTFDT_Loc.Text
            objFieldEditor.EditingTableType = "tblLocation_User"
            objFieldEditor.OpenAsReadOnly = True
            objFieldEditor.ShowDialog()
            Exit Sub
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lblTFDT_Layer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTFDT_Layer.DoubleClick
        Try
            If Len(lblTFDT_Layer.Text) = 0 Then
                MessageBox.Show("Field definition template file is not selected.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim objFieldEditor As New frmFieldEditor
            objFieldEditor.WorkingTemplatePath = lblTFDT_Layer.Text
            objFieldEditor.EditingTableType = "tblLayer_User"
            objFieldEditor.OpenAsReadOnly = True
            objFieldEditor.ShowDialog()
            Exit Sub
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lblTFDT_Limits_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTFDT_Limits.DoubleClick
        Try
            If Len(lblTFDT_Limits.Text) = 0 Then
                MessageBox.Show("Field definition template file is not selected.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim objFieldEditor As New frmFieldEditor
            objFieldEditor.WorkingTemplatePath = lblTFDT_Limits.Text
            objFieldEditor.EditingTableType = "tblLimits_User"
            objFieldEditor.OpenAsReadOnly = True
            objFieldEditor.ShowDialog()
            Exit Sub
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lblTFDT_VVL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTFDT_VVL.DoubleClick
        Try
            If Len(lblTFDT_VVL.Text) = 0 Then
                MessageBox.Show("Field definition template file is not selected.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim objFieldEditor As New frmFieldEditor
            objFieldEditor.WorkingTemplatePath = lblTFDT_VVL.Text
            objFieldEditor.EditingTableType = "tblValidValueList_User"
            objFieldEditor.OpenAsReadOnly = True
            objFieldEditor.ShowDialog()
            Exit Sub
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A left click picks the preferred folder directly. Any other mouse button lets the user pick
    ''' a file and takes that file's folder instead. Cancelling either dialog leaves the label as it
    ''' was.
    ''' </summary>
    Private Sub btnSetFolder_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSetFolder.MouseDown

        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                With FolderBrowserDialog1
                    .SelectedPath = g_objAiFolder.SelectFolder
                    .Description = "Choose the folder you want to start with when your open or write a file"
                End With
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    lblPreferredFolder.Text = FolderBrowserDialog1.SelectedPath
                Else
                    Return
                End If
            Else
                ' For a chosen file "D:\Work\a.txt", GetDirectoryName gives "D:\Work".
                With OpenFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Open a file to set the folder"
                    .Filter = "All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With
                If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                    lblPreferredFolder.Text = Path.GetDirectoryName(OpenFileDialog1.FileName)
                Else
                    Return
                End If
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Works like btnSetFolder but sets the log folder. A left click browses for a folder, and any
    ''' other button takes the folder of a chosen file.
    ''' </summary>
    Private Sub btnLog_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLog.MouseDown

        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                With FolderBrowserDialog1
                    .SelectedPath = g_objAiFolder.SelectFolder
                    .Description = "Choose the directory you want to save your log file"
                End With
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    lblLog.Text = FolderBrowserDialog1.SelectedPath
                Else
                    Return
                End If
            Else
                With OpenFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Open a file to set the folder"
                    .Filter = "All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With
                If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                    lblLog.Text = Path.GetDirectoryName(OpenFileDialog1.FileName)
                Else
                    Return
                End If
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Opens the SQL window modally. Any exception is swallowed without a message.
    ''' </summary>
    Private Sub btnSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSQL.Click

        Try


            Dim objSQL As New frmSQL
            objSQL.ShowDialog()

        Catch exp As Exception

        End Try
    End Sub
End Class

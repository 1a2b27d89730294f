Option Compare Text
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Reflection
Public Class frmSystemSetup_TDFL
#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region
#Region " Properties"
    Private m_blnSuccess As Boolean
#End Region
#Region " Global Variables "
    Dim strApplDir As String
    Dim strDefaultINIPath As String
    Dim strCurrentDir As String
#End Region
#Region " Public read write properties "
    Property UserSavedUpdates() As Boolean
        Get
            Return m_blnSuccess
        End Get
        Set(ByVal Value As Boolean)
            m_blnSuccess = Value
        End Set
    End Property
#End Region
#Region " Page initial and clean up tasks goes here"
    ''' <summary>
    ''' Closes without writing the INI file, so UserSavedUpdates stays False. Globals already
    ''' changed by the checkbox handlers, the database picker or a template save keep their new
    ''' values in memory.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The dialog closes only when the save succeeds. On failure SaveSetupAsIniFile has already
    ''' shown the error, and the form stays open so the user can correct the entries.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim blnSuccess As Boolean
        blnSuccess = SaveSetupAsIniFile(strDefaultINIPath)
        If blnSuccess = True Then
            UserSavedUpdates = True
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The location list starts disabled and is only enabled once PopulateSiteNameOnDemond has read
    ''' locations from a database. The working directory captured here is reused as the starting
    ''' folder for the folder and database pickers. The default INI path always sits beside the
    ''' executable.
    ''' </summary>
    Private Sub frmSystemSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cboLocation.Enabled = False
            strCurrentDir = System.Environment.CurrentDirectory
            strApplDir = Path.GetDirectoryName(Application.ExecutablePath)
            strDefaultINIPath = strApplDir & "\SensorDataFastLane.ini"
            LoadIniFileAndSetupForms(strDefaultINIPath)
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the given INI file and then copies each g_ global into its control, so the form shows
    ''' whatever the read left in those globals. It is used both at load and when opening a
    ''' template, and in both cases it resets UserSavedUpdates to False.
    ''' </summary>
    Private Sub LoadIniFileAndSetupForms(ByVal strGivenTemplateFilePath As String)
        Dim strAllMessages As String
        Try
            strAllMessages = ""
            ReadAndFillSystemINI(strGivenTemplateFilePath, False, strAllMessages)
            lblDBPath.Text = g_strDefaultDatabasePath
            lblTempFolder.Text = g_strDefaultTempFolder
            lblLog.Text = g_strDefaultLogFolder
            chkSaveCopies.Checked = g_blnSaveCopyOfEachFile
            chkSaveCopyOfOriginal.Checked = g_blnSaveCopyOfOriginal
            chkNewDataOnly.Checked = g_blnNewDataOnly
            txtFirstDataRowPosition.Text = g_intFirstDataRowPosition
            txtFirstDataRowPattern.Text = g_strFirstDataRowPattern
            txtSiteNamePosition.Text = g_intSiteNamePosition
            txtSiteNamePattern.Text = g_strSiteNamePattern
            txtGWEInput.Text = g_strFieldNameGWE
            txtFRInput.Text = g_strFieldNameFR
            txtFASInput.Text = g_strFieldNameFAS
            txtBPInput.Text = g_strFieldNameBP
            ' If g_intSiteNameDirection is outside the combo's item range, assigning SelectedIndex
            ' throws. The catch then reports the error, and the controls after this line keep
            ' their previous contents.
            cboPositionSite.SelectedIndex = g_intSiteNameDirection
            txtMaxRows.Text = g_intMaxHeaderRows
            txtPreResampling.Text = g_intPreResampling
            txtColumnIndexDate.Text = g_intColumnIndexDate
            txtColumnIndexTime.Text = g_intColumnIndexTime
            txtColumnIndexValue.Text = g_intColumnIndexValue
            ' Loading settings, including from a template, counts as not yet saved. Only a
            ' successful OK sets this back to True.
            UserSavedUpdates = False
            ' The progress bar is hosted inside the status bar so StatusBar1_DrawItem can lay it
            ' over the first panel while an update runs. Text style keeps the panel showing the
            ' version line until an update switches it to owner-draw.
            StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False
            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = "RealFlow (Sensor Data Fast Lane) 2007(c)    " & Assembly.GetExecutingAssembly().GetName().Version.Major & "." & Assembly.GetExecutingAssembly().GetName().Version.Minor & " ( Build: " & Assembly.GetExecutingAssembly().GetName().Version.Build & ")"
            ProgressBar1.Visible = False
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every control value back into the shared g_ globals first, then writes them all out
    ''' through WriteBackSystemINI. OK passes the default INI path and Save passes a template path,
    ''' so saving a template also changes the in-memory settings. If any assignment or the write
    ''' throws, the globals assigned so far keep their new values, the error is shown, and False is
    ''' returned.
    ''' </summary>
    Private Function SaveSetupAsIniFile(ByVal strGivenPath As String) As Boolean
        Try
            g_strDefaultDatabasePath = lblDBPath.Text
            g_strDefaultTempFolder = lblTempFolder.Text
            g_strDefaultLogFolder = lblLog.Text
            g_blnSaveCopyOfEachFile = chkSaveCopies.Checked
            g_blnSaveCopyOfOriginal = chkSaveCopyOfOriginal.Checked
            g_blnNewDataOnly = chkNewDataOnly.Checked
            g_intFirstDataRowPosition = txtFirstDataRowPosition.Text
            g_strFirstDataRowPattern = txtFirstDataRowPattern.Text
            g_intSiteNamePosition = txtSiteNamePosition.Text
            g_strSiteNamePattern = txtSiteNamePattern.Text
            g_intMaxHeaderRows = txtMaxRows.Text
            g_intPreResampling = txtPreResampling.Text
            g_intColumnIndexDate = txtColumnIndexDate.Text
            g_intColumnIndexTime = txtColumnIndexTime.Text
            g_intColumnIndexValue = txtColumnIndexValue.Text
            ' No site direction selected is stored as the first entry, index 0, so the saved value
            ' is never -1.
            If cboPositionSite.SelectedIndex = -1 Then
                cboPositionSite.SelectedIndex = 0
            End If
            g_intSiteNameDirection = cboPositionSite.SelectedIndex

            g_strFieldNameGWE = txtGWEInput.Text
            g_strFieldNameFR = txtFRInput.Text
            g_strFieldNameFAS = txtFASInput.Text
            g_strFieldNameBP = txtBPInput.Text

            WriteBackSystemINI(strGivenPath)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Asks before deleting, then disables the button only when CleanTempDirectory reports full
    ''' success. It uses the stored g_strDefaultTempFolder, not a folder just picked on the form and
    ''' not yet saved.
    ''' </summary>
    Private Sub btnDump_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDump.Click
        Try
            Dim strText As String = "Do you want to delete all the files under folder " & g_strDefaultTempFolder & " ?"
            Dim strTitle As String = "QA/QC"
            Dim MsgResponse As DialogResult

            MsgResponse = MessageBox.Show(strText, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If MsgResponse = DialogResult.No Then
                Return
            Else
                If CleanTempDirectory() Then
                    btnDump.Text = "Temp Bin is Empty"
                    btnDump.Enabled = False
                Else
                    Return
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes only the files directly inside the temp folder; Directory.GetFiles without options
    ''' does not descend into subfolders. A folder that does not exist counts as success. Each file
    ''' that cannot be deleted is reported on its own and the loop carries on, so one locked file
    ''' does not stop the rest but makes the result False.
    ''' </summary>
    Public Function CleanTempDirectory() As Boolean
        'this function will clean out everything under temp folder as to set the system ready
        Dim bError As Boolean
        Dim files() As String
        Dim i As Integer
        Try
            bError = False
            Try
                If Directory.Exists(g_strDefaultTempFolder) Then
                    files = Directory.GetFiles(g_strDefaultTempFolder)
                    If files.Length > 0 Then
                        For i = 0 To files.Length - 1
                            Try
                                File.Delete(files(i))
                            Catch ex As Exception
                                MsgBox(Err.Description())
                                bError = True
                            End Try
                        Next i
                    End If
                End If
            Catch ex As Exception
                MsgBox(Err.Description())
                bError = True
            End Try
            ' bError is True if any single delete or the folder listing failed. For example, three
            ' files with one locked give two deletions and a False result.
            If bError Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            'exit when in error 
        End Try
    End Function
#End Region
#Region " Select setup file and store selections to the ini file if changes detected 07/18/2007 "
    ''' <summary>
    ''' Cancelling the dialog leaves the label unchanged. The label text is what SaveSetupAsIniFile
    ''' copies into g_strDefaultTempFolder, so nothing takes effect until the settings are saved.
    ''' </summary>
    Private Sub btnTempFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempFolder.Click
        Try
            With FolderBrowserDialog1
                .SelectedPath = strCurrentDir
                .Description = "Choose the directory you want to save your log file"
            End With
            If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
                lblTempFolder.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the temp folder picker: the chosen folder only reaches g_strDefaultLogFolder
    ''' through lblLog when the settings are saved.
    ''' </summary>
    Private Sub btnSetLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetLog.Click
        Try
            With FolderBrowserDialog1
                .SelectedPath = strCurrentDir
                .Description = "Choose the directory you want to save your log file"
            End With
            If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
                lblLog.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the folder pickers, this writes g_strDefaultDatabasePath immediately so the location
    ''' list can be reloaded from the new database at once. The global keeps the new path even if
    ''' the dialog is later cancelled.
    ''' </summary>
    Private Sub btnSetDBPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDBPath.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = strCurrentDir
                .Title = "Append the result to"
                .Filter = ("GEMS/Epiphiny database (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb")
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                g_strDefaultDatabasePath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                lblDBPath.Text = g_strDefaultDatabasePath
                PopulateSiteNameOnDemond()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region " Online update and populate "
    ''' <summary>
    ''' Downloads a version description file and lets CompareVersionFile decide which of the four
    ''' components need updating. It then fetches the template, help file, updater and program in
    ''' that order, collecting one message line per attempt. The progress bar runs over 7 steps.
    ''' Each stage sets Value and then calls PerformStep, which adds Step=1, so stage values run 2,
    ''' 3, 4, 5, 6, 7. The final stage sets 7 and PerformStep cannot go past Maximum.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Me.Cursor = Cursors.WaitCursor
        Dim strLocalFilePath As String
        Dim strWebFileAddress As String
        Dim strWebVersionPath As String
        Dim strLocalVersionPath As String
        Dim pinfoStart As New System.Diagnostics.Process
        Dim blnUpdate_Program As Boolean
        Dim blnUpdate_HelpFile As Boolean
        Dim blnUpdate_Template As Boolean
        Dim blnUpdate_Updater As Boolean
        Dim strMsgTotal As String
        strLocalVersionPath = Path.GetDirectoryName(Application.ExecutablePath) & "\System\RealFlow.version"
        strWebFileAddress = c_strWebUpdateUrl & "RealFlow.version.xml"
        strWebVersionPath = Path.GetDirectoryName(Application.ExecutablePath) & "\System\WebRealFlow.version"
        strMsgTotal = ""
        Dim bNeedRestart As Boolean
        bNeedRestart = False
        Dim blnDownloadFailed As Boolean = False
        Try
            ' A missing local version file is created empty before comparing, so
            ' CompareVersionFile always has a local file to read. If creating it fails, the update
            ' stops quietly.
            If Not System.IO.File.Exists(strLocalVersionPath) Then
                If CreateEmptyVersionFile() Then
                Else
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' Deleting the previous downloaded version file ensures the comparison reads only what
            ' this download writes.
            If File.Exists(strWebVersionPath) Then
                File.Delete(strWebVersionPath)
            End If
            ' If the version file cannot be downloaded, every update step is skipped without a
            ' message and only the cursor is restored at the end.
            If DownloadFromUrl(strWebFileAddress, strWebVersionPath) Then
                ' Owner-draw style makes the status bar raise DrawItem, where the progress bar is
                ' sized to cover this panel.
                StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw
                StatusBar1.Refresh()
                ProgressBar1.Maximum = 7
                ProgressBar1.Step = 1
                ProgressBar1.Visible = True
                ProgressBar1.Value = 1
                ProgressBar1.PerformStep()
                ' The four flags start False and are what the later stages read. A False return
                ' from the comparison ends the update with the bar hidden.
                If CompareVersionFile(blnUpdate_Program, blnUpdate_Template, blnUpdate_HelpFile, blnUpdate_Updater) = False Then
                    ProgressBar1.Visible = False
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                'Update1
                ProgressBar1.Value = 2
                ProgressBar1.PerformStep()
                ' DownloadReplacing keeps the existing file as a .bak until the new download
                ' succeeds, so a failed download leaves the previous copy in place. Each failure
                ' sets blnDownloadFailed, which later decides whether the local version file is
                ' advanced.
                If blnUpdate_Template Then
                    strWebFileAddress = c_strWebUpdateUrl & "Templates/template.zip"
                    strLocalFilePath = Path.GetDirectoryName(Application.ExecutablePath) & "\Templates\template.mdb"
                    If DownloadReplacing(strWebFileAddress, strLocalFilePath) Then
                        ' The first message becomes the whole text and later ones are appended on
                        ' new lines. A template update followed by a help update therefore shows
                        ' two lines.
                        If Len(strMsgTotal) = 0 Then
                            strMsgTotal = "The internal database template has been updated to the latest edition."
                        Else
                            strMsgTotal += vbCrLf & "The internal database template has been updated to the latest edition."
                        End If
                    Else
                        blnDownloadFailed = True
                        If Len(strMsgTotal) = 0 Then
                            strMsgTotal = "The internal database template failed to update to the latest edition."
                        Else
                            strMsgTotal += vbCrLf & "The internal database template failed to update to the latest edition."
                        End If
                    End If
                End If
                'Update2
                ProgressBar1.Value = 3
                ProgressBar1.PerformStep()
                If blnUpdate_HelpFile Then
                    strWebFileAddress = c_strWebUpdateUrl & "SensorFastLane/help.chm"
                    strLocalFilePath = Path.GetDirectoryName(Application.ExecutablePath) & "\Help\help.chm"
                    If DownloadReplacing(strWebFileAddress, strLocalFilePath) Then
                        If Len(strMsgTotal) = 0 Then
                            strMsgTotal = "The help file has been updated to the latest edition."
                        Else
                            strMsgTotal += vbCrLf & "The help file has been updated to the latest edition."
                        End If
                    Else
                        blnDownloadFailed = True
                        If Len(strMsgTotal) = 0 Then
                            strMsgTotal = "The help file failed to update to the latest edition."
                        Else
                            strMsgTotal += vbCrLf & "The help file failed to update to the latest edition."
                        End If
                    End If
                End If
                'Update3
                ProgressBar1.Value = 4
                ProgressBar1.PerformStep()
                If blnUpdate_Updater Then
                    strWebFileAddress = c_strWebUpdateUrl & "SensorFastLane/Updates.exe"
                    strLocalFilePath = Path.GetDirectoryName(Application.ExecutablePath) & "\Updates.exe"
                    If DownloadReplacing(strWebFileAddress, strLocalFilePath) Then
                        If Len(strMsgTotal) = 0 Then
                            strMsgTotal = "The online updates executable file has been updated to the latest edition."
                        Else
                            strMsgTotal += vbCrLf & "The online updates executable file has been updated to the latest edition."
                        End If
                    Else
                        blnDownloadFailed = True
                        If Len(strMsgTotal) = 0 Then
                            strMsgTotal = "The online updates executable file failed to update to the latest edition."
                        Else
                            strMsgTotal += vbCrLf & "The online updates executable file failed to update to the latest edition."
                        End If
                    End If
                End If
                'update4
                ProgressBar1.Value = 5
                ProgressBar1.PerformStep()
                ' The new program is saved under a separate .web name instead of over the running
                ' executable. The updater started further down receives the version path argument.
                ' A successful download marks that a restart is needed.
                If blnUpdate_Program Then
                    strWebFileAddress = c_strWebUpdateUrl & "SensorFastLane/SensorDataFastLane.exe"
                    strLocalFilePath = Path.GetDirectoryName(Application.ExecutablePath) & "\SensorDataFastLane.web"
                    If File.Exists(strLocalFilePath) Then
                        File.Delete(strLocalFilePath)
                    End If
                    If DownloadFromUrl(strWebFileAddress, strLocalFilePath) Then
                        bNeedRestart = True
                        If Len(strMsgTotal) = 0 Then
                            strMsgTotal = "The latest edition of Sensor Data Fast Lane has been downloaded, please click OK to start the self-update."
                        Else
                            strMsgTotal += vbCrLf & "The latest edition of Sensor Data Fast Lane has been downloaded, please click OK to start the self-update."
                        End If
                    Else
                        blnDownloadFailed = True
                        If Len(strMsgTotal) = 0 Then
                            strMsgTotal = "Sensor Data Fast Lane failed to update to the latest edition."
                        Else
                            strMsgTotal += vbCrLf & "Sensor Data Fast Lane failed to update to the latest edition."
                        End If
                    End If
                End If
                ' An empty message means none of the four components was flagged, so the user is
                ' told no update is needed.
                If Len(strMsgTotal) = 0 Then
                    MessageBox.Show("No need to update.", "Sensor Data Fast Lane Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = Cursors.Default
                Else
                    MessageBox.Show(strMsgTotal)
                End If
                strLocalFilePath = Path.GetDirectoryName(Application.ExecutablePath) & "\System\WebRealFlow.version"
                ' The downloaded version file replaces the local one when every attempted download
                ' succeeded or when a program update is pending. For example, a failed template
                ' download with no program update leaves the old local version, so the next check
                ' flags the template again. The downloaded copy is deleted in every case.
                If bNeedRestart Or Not blnDownloadFailed Then System.IO.File.Copy(strLocalFilePath, strLocalVersionPath, True)
                File.Delete(strLocalFilePath)
                ProgressBar1.Value = 6
                ProgressBar1.PerformStep()
                ' The updater is launched with the local version file path as its only argument
                ' and runs as a separate process. The form itself does not close here.
                If bNeedRestart Then
                    strWebFileAddress = Path.GetDirectoryName(Application.ExecutablePath) & "\Updates.exe"
                    strWebVersionPath = Path.GetDirectoryName(Application.ExecutablePath) & "\System\RealFlow.version"
                    If File.Exists(strWebFileAddress) And File.Exists(strWebFileAddress) Then
                        pinfoStart.StartInfo.FileName = strWebFileAddress
                        pinfoStart.StartInfo.Arguments = strWebVersionPath
                        pinfoStart.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        pinfoStart.Start()
                    Else
                        MessageBox.Show("System self updates failed." & vbCrLf & Err.Description(), "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Me.Cursor = Cursors.Default
                        ProgressBar1.Visible = False
                        Exit Sub
                    End If
                End If
                ProgressBar1.Value = 7
                ProgressBar1.PerformStep()
                Me.Cursor = Cursors.Default
                ProgressBar1.Visible = False
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = False
            MessageBox.Show("Sensor Data Fast Lane auto-updates failed." & vbCrLf & Err.Description(), "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End Try
    End Sub

    'Downloads over an existing file, keeping the existing one aside until the download succeeds
    Private Function DownloadReplacing(ByVal strUrl As String, ByVal strFile As String) As Boolean
        ' For example, Templates\template.mdb is moved to Templates\template.mdb.bak. Any stale
        ' backup is removed first, because File.Move throws when the destination already exists.
        Dim strBackup As String = strFile & ".bak"
        Dim blnDone As Boolean = False
        If File.Exists(strBackup) Then File.Delete(strBackup)
        If File.Exists(strFile) Then File.Move(strFile, strBackup)
        Try
            blnDone = DownloadFromUrl(strUrl, strFile)
        Finally
            ' On failure or on an exception from DownloadFromUrl, any partial new file is removed
            ' and the backup is moved back. An exception still propagates to the caller after this
            ' Finally block.
            If blnDone = False AndAlso File.Exists(strBackup) Then
                If File.Exists(strFile) Then File.Delete(strFile)
                File.Move(strBackup, strFile)
            End If
        End Try
        ' The backup is only discarded after a successful download.
        If blnDone AndAlso File.Exists(strBackup) Then
            Try
                File.Delete(strBackup)
            Catch ex As Exception
                'Still in use; it is removed on a later run
            End Try
        End If
        Return blnDone
    End Function
#End Region
    ''' <summary>
    ''' Checkbox changes are pushed into the globals at once, so they stay in effect in memory even
    ''' if the dialog is cancelled.
    ''' </summary>
    Private Sub chkSaveCopies_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveCopies.CheckedChanged
        g_blnSaveCopyOfEachFile = chkSaveCopies.Checked
    End Sub
    Private Sub chkSaveCopyOfOriginal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveCopyOfOriginal.CheckedChanged
        g_blnSaveCopyOfOriginal = chkSaveCopyOfOriginal.Checked
    End Sub
    ''' <summary>
    ''' Only raised for owner-draw panels. It moves the progress bar onto StatusBarPanel1's bounds
    ''' each time the panel is drawn, so the bar follows the panel when the status bar is resized.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Dim rec As New Rectangle
        Try
            If sbdevent.Panel Is StatusBarPanel1 Then
                rec = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
                ProgressBar1.Bounds = rec
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a query for rows in tData that share date, location, parameter and result with at
    ''' least one other row. The rows are limited to the two parameters named by g_strFieldNameGWE
    ''' and g_strFieldNameFR. The query and database path are handed to frmShowTableDup, which is
    ''' shown modally.
    ''' </summary>
    Private Sub btnDeleteDups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDups.Click
        Try
            'before apply any changes, we need to gather the data into a datatable and disable related controls
            'we should filter on all the records with the possibility with existing duplicated records only to reduce the needed editing
            Dim arrFields(3) As String
            arrFields(0) = "TextResult"
            arrFields(3) = "SampleDate"
            arrFields(1) = "SampleLocation"
            arrFields(2) = "Parameter"
            Dim strSelect As String = "tData.SampleDate, tData.SampleLocation, tData.Parameter, tData.TextResult"
            Dim strSelectForGroup As String = "[tData].[SampleDate], [tData].[SampleLocation], [tData].[Parameter], [tData].[TextResult]"
            Dim strGroupBy As String = "[SampleDate], [SampleLocation], [Parameter], [TextResult]"
            Dim strWhere As String = "[SampleLocation] = [tData].[SampleLocation] And [Parameter] = [tData].[Parameter] And [TextResult] = [tData].[TextResult]"
            Dim strUnique As String = ", tData.ID"
            ' The subquery groups tData by date, location, parameter and result and keeps groups
            ' with more than one row, correlated to the outer row's location, parameter and
            ' result. An outer row is kept when its SampleDate is among those duplicated dates.
            ' Single quotes in the parameter names are doubled so they stay inside the SQL
            ' literals. ID is appended after the compared columns so each row stays individually
            ' identifiable, and sorting by the compared columns puts duplicates next to each
            ' other.
            Dim strSQL As String = "SELECT " & strSelect & strUnique & " FROM (tData)  WHERE ((([tData].[SampleDate]) In (SELECT [SampleDate]  FROM [tData] As Tmp GROUP BY " & strGroupBy & " HAVING Count(*)>1  And " & strWhere & ")))  AND (((tData.Parameter)='" & Replace(g_strFieldNameGWE, "'", "''") & "') OR ((tData.Parameter)='" & Replace(g_strFieldNameFR, "'", "''") & "'))  ORDER BY " & strSelect
            Dim frmTableJoin As New frmShowTableDup
            frmTableJoin.CurrentDatabasePath = g_strDefaultDatabasePath
            frmTableJoin.SQL_Statement = strSQL
            ' Four matches the number of compared columns in strSelect that come before the
            ' appended ID.
            frmTableJoin.CheckFieldsTotal = 4
            frmTableJoin.ShowDialog()
            'show how many rows got deleted
            If frmTableJoin.UpdatedChanges Then
                StatusBarPanel1.Text = " - Duplications deleted: " & frmTableJoin.DeletedRowsDescription & " - "
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Needs a location chosen from the list filled by PopulateSiteNameOnDemond. With no selection
    ''' or an empty name it does nothing. The resample form receives the groundwater field name,
    ''' that location and the current database path, and its result text goes to the second status
    ''' panel.
    ''' </summary>
    Private Sub btnResample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResample.Click
        Try
            If cboLocation.SelectedIndex = -1 Then
                Exit Sub
            End If
            If Len(cboLocation.SelectedItem.ToString()) = 0 Then
                Exit Sub
            End If
            Dim frmShowTableResample As New frmShowTableResample
            frmShowTableResample.SelectedParameter = g_strFieldNameGWE
            'need to pass the name of the first sample location to retrival the groundwater/flow rate properly 04/10/08
            frmShowTableResample.SelectedLocation = cboLocation.SelectedItem.ToString()
            frmShowTableResample.CurrentDatabasePath = g_strDefaultDatabasePath
            frmShowTableResample.ShowDialog()
            If frmShowTableResample.UpdatedChanges Then
                StatusBarPanel2.Text = " - Dataset resampled: " & frmShowTableResample.UpdatesDescription
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkLoadLocs_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadLocs.LinkClicked
        Try
            PopulateSiteNameOnDemond()
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the location list with the distinct non-null SampleLocation values from tData, in
    ''' sorted order, and selects the first one. An empty or missing database path leaves the list
    ''' as it was, disabled at first load.
    ''' </summary>
    Private Sub PopulateSiteNameOnDemond()
        ' check for empty database path
        If Len(g_strDefaultDatabasePath) = 0 Then
            Exit Sub
        End If
        'check if database path exists
        If System.IO.File.Exists(g_strDefaultDatabasePath) = False Then
            Exit Sub
        End If
        Dim myConnection As OleDbConnection
        Dim objDataTableQ As New DataTable("tSiteName")
        Try
            Dim strSQL As String
            Dim myAdapter As OleDbDataAdapter
            Dim myCommandBuilder As OleDbCommandBuilder

            ' The shared connection-string object is pointed at the current database before
            ' building the connection, so other code reading it afterwards also sees this path.
            g_objDbConnString.ConnectionFilePath = g_strDefaultDatabasePath
            myConnection = New OleDbConnection(g_objDbConnString.ConnectionString)
            myAdapter = New OleDbDataAdapter
            myCommandBuilder = New OleDbCommandBuilder
            strSQL = "Select distinct [SampleLocation] FROM tData Order by [SampleLocation]"
            myCommandBuilder = New OleDbCommandBuilder(myAdapter)
            myAdapter.SelectCommand = New OleDbCommand(strSQL, myConnection)
            myConnection.Open()
            objDataTableQ.Clear()
            myAdapter.Fill(objDataTableQ)
            cboLocation.Items.Clear()
            cboLocation.Enabled = True
            cboLocation.SuspendLayout()
            Dim i As Integer
            ' With no rows the list has already been cleared and enabled but stays empty. The
            ' Finally block still resumes layout and disposes the connection.
            If objDataTableQ.Rows.Count < 1 Then
                Exit Sub
            End If
            For i = 0 To objDataTableQ.Rows.Count - 1
                ' Null locations are skipped, so the list can hold fewer items than the query
                ' returned rows.
                If objDataTableQ.Rows(i).Item(0) Is System.DBNull.Value Then
                Else
                    cboLocation.Items.Add(objDataTableQ.Rows(i).Item(0).ToString)
                End If
            Next
            ' Selecting the first item gives the resample button a location to work with straight
            ' away.
            If cboLocation.Items.Count > 0 Then
                cboLocation.SelectedIndex = 0
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cboLocation.ResumeLayout()
            ' myConnection stays Nothing if the connection string or constructor threw, so it is
            ' only disposed when it was created.
            If myConnection IsNot Nothing Then
                myConnection.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Writes the current form values to a user-chosen INI file through SaveSetupAsIniFile. This
    ''' also updates the in-memory globals, but the default INI is not rewritten and
    ''' UserSavedUpdates is not set. The success message appears only when the save returned True,
    ''' since failures were already reported there.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            'get current folder and file path to save template ini file
            With SaveFileDialog1
                .InitialDirectory = System.Environment.CurrentDirectory
                .Title = "Save the setups as template file"
                .Filter = "Template file (*.ini)|*.ini|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            Dim strSaveTemplateFilePath As String
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                strSaveTemplateFilePath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                If SaveSetupAsIniFile(strSaveTemplateFilePath) Then
                    MessageBox.Show("Template file was saved successfully.", "Save Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Could not save file" & vbCrLf & Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads a chosen INI file into the globals and the form through LoadIniFileAndSetupForms. The
    ''' default INI file is only overwritten if the user then presses OK.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            'get current folder and file path to pick up template ini file
            With OpenFileDialog1
                .InitialDirectory = System.Environment.CurrentDirectory
                .Title = "Open saved template"
                .Filter = "Template file (*.ini)|*.ini|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            Dim strOpenTemplateFilePath As String
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                strOpenTemplateFilePath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                If System.IO.File.Exists(strOpenTemplateFilePath) = False Then
                    Exit Sub
                End If
                LoadIniFileAndSetupForms(strOpenTemplateFilePath)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description(), "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

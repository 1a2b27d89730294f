Namespace EPIPHINY
''' <summary>
''' About box that shows product, version and licence state. It keeps a 50-entry message history in
''' its status bar. It also runs the online update: it downloads a version description, decides
''' which items need replacing, replaces some files in place, stages others as .web copies, and then
''' starts Updates.exe to finish the staged ones.
''' </summary>
Public Class frmAbout

    ''' <summary>
    ''' Ring buffer of status-bar messages with 50 slots (0 to 49). InsertMessage writes to it, and
    ''' ShowLastMessage and ShowNextMessage browse it. Slots never written stay Nothing, and the
    ''' browse methods treat such a slot as the edge of the history.
    ''' </summary>
    Private strAllMsgs(49) As String
    ''' <summary>
    ''' Running count of messages flagged as errors, used to number them "Error (n): ...". It is
    ''' never reset, not even when the buffer wraps.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Slot that the next InsertMessage call writes to. It advances by one after each write.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot whose text stpMessage currently shows. Back and next browsing start from here.
    ''' </summary>
    Private intMsgIndex As Integer

    ''' <summary>
    ''' Backing field for TabSelectIndex. Its default of 0 opens the first tab.
    ''' </summary>
    Private m_strIntTabIndex As Integer = 0

    ''' <summary>
    ''' Only the Load handler reads this, so a caller must set it before the form is shown. Setting
    ''' it later does not switch the tab.
    ''' </summary>
    Public Property TabSelectIndex() As Integer
        Get
            Return m_strIntTabIndex
        End Get
        Set(ByVal value As Integer)
            m_strIntTabIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Fills the status bar history, the labels and the registration status, in that order. The
    ''' status check runs last so that a system failure ends the application before any registration
    ''' data is shown.
    ''' </summary>
    Private Sub frmNewAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim ApplicationTitle As String
            Dim strVersion As String

            'show tab
            TabControl1.SelectedIndex = TabSelectIndex
            'show progress bar
            Me.StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False
            'show stpMessage
            stpMessage.Style = StatusBarPanelStyle.Text
            'Set and hide the Progress Bar
            ProgressBar1.Visible = False
            ' On a fresh form this claim text fills slot 0 and the version line fills slot 1, so
            ' the history opens with these two entries.
            InsertMessage(g_objPublic.EPI_CLAIM, False)

            Dim objVersion As Version
            objVersion = Reflection.Assembly.GetExecutingAssembly().GetName().Version()
            strVersion = "Version " + objVersion.Major.ToString + "." + objVersion.Minor.ToString + " Build (" + objVersion.Build.ToString + ")"
            objVersion = Nothing
            InsertMessage(strVersion, False)

            ' Set the title of the form.
            If Not (My.Application.Info.Title) = "" Then
                ApplicationTitle = My.Application.Info.Title
            Else
                ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
            End If

            Me.Text = String.Format("About {0}", ApplicationTitle)
            ' Initialize all of the text displayed on the About Box.
            Me.LabelProductName.Text = My.Application.Info.ProductName
            Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
            Me.LabelCopyright.Text = My.Application.Info.Copyright
            Me.LabelCompanyName.Text = My.Application.Info.CompanyName
            Me.TextBoxDescription.Text = My.Application.Info.Description

            'Check reg
            If EpiphinyReg.SystemFailure Then
                MessageBox.Show("System Error (Error# H001)", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If

            'OK, ready to go
            ShowStatus()

        Catch ex As Exception
            ' Inside a Catch block, the VB Err object reflects the caught exception, so
            ' Err.Description and Err.Number describe ex. The form then closes, because it was
            ' only partly initialised.
            MessageBox.Show("Fail to load version information." & ControlChars.CrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Shows one of three registration states and sets the Activate and Update buttons to match. It
    ''' is called on load and again after a successful activation to refresh the display.
    ''' </summary>
    Private Sub ShowStatus()
        Me.SuspendLayout()

        ' These four labels are set before the Try block, so they are filled even when the status
        ' checks below throw.
        Me.lblProductID.Text = "Product ID: " + EpiphinyReg.EPI_ReleasedLicenseName
        Me.lblUser.Text = "User Name: " + g_objEpiphinyConfig.DefaultUserName
        Me.lblInstallID.Text = "Installation ID: " & EpiphinyReg.InstallationCode
        ' The activation number is reset to the bare prefix here. It is filled in only in the
        ' activated branch.
        Me.lblActiveID.Text = "Activation number: "
        Try
            ' There are three outcomes. If the check passes and the product is activated, Update
            ' is shown. If the check passes and it is not activated, Activate is shown with the
            ' days and usages left. If the check fails, an error status is shown and Update is
            ' disabled.
            If EpiphinyReg.ActivationCodeCheck = True Then
                If EpiphinyReg.Actived = True Then
                    Me.btnActivate.Visible = False
                    Me.btnUpdate.Visible = True

                    ' Each ShowStatus call appends a new status line to the history. After an
                    ' activation, the refreshed status is therefore added as a second entry rather
                    ' than replacing the first.
                    InsertMessage("Current status: Activated", False)
                    Me.lblMain.Text = "Current status: Activated"
                    Me.lblActiveID.Text = "Activation number: " & EpiphinyReg.ActivationCode
                    Me.btnActivate.Enabled = False
                    Me.btnUpdate.Enabled = True

                Else
                    InsertMessage("Current status: Not activated yet", False)
                    ' The counts are shown exactly as returned, for example "(12 days | 30 usages
                    ' left)". No arithmetic is done on them here.
                    Me.lblMain.Text = "Current status: Not activated yet (" & EpiphinyReg.LEFTDAYS & " days | " & EpiphinyReg.LEFTUSAGE & " usages left)"
                    Me.lblActiveID.Text = "Activation number: "
                    Me.btnActivate.Visible = True
                    Me.btnActivate.Enabled = True
                    Me.btnUpdate.Visible = False
                    Me.btnUpdate.Enabled = False

                End If
            Else
                ' This line goes into the history as a numbered error. The Activate button's
                ' visibility and enabled state are left as they were, either as set in the
                ' designer or by an earlier call.
                InsertMessage("Current status: Not activated yet with ERROR ", True)
                Me.lblMain.Text = "Current status: Not activated yet with ERROR "
                Me.btnUpdate.Enabled = False
            End If

            ' ResumeLayout applies the batched label and button changes in a single layout pass.
            Me.ResumeLayout()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Process.Start hands the site address to the shell's default handler. If no handler is
    ''' available, the exception is shown in a message box.
    ''' </summary>
    Private Sub LogoPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogoPictureBox.Click
        Try
            System.Diagnostics.Process.Start(gObviroConst.WebUrl_ObviroWebSite)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The activation dialog is opened only when the check passes and the product is not yet
    ''' activated. When the check fails, clicking the button does nothing.
    ''' </summary>
    Private Sub btnActivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Try
            If EpiphinyReg.ActivationCodeCheck = True Then
                If EpiphinyReg.Actived Then
                    MsgBox("Your " + g_objPublic.EPI_PRODUCTNAME + " is actived.")
                Else

                    Dim objOpenEAC As EltaTix.frmOpenEAC

                    objOpenEAC = New EltaTix.frmOpenEAC
                    objOpenEAC.MySimpleReg = EpiphinyReg
                    ' ShowDialog blocks until the activation dialog closes, so PassExam is read
                    ' only after the user has finished with it.
                    objOpenEAC.ShowDialog()

                    ' AndAlso means ClientCreateActivationCode is called only after the dialog
                    ' reports a pass. ShowStatus then re-reads the registration state to redraw
                    ' the labels and buttons.
                    If objOpenEAC.PassExam = True AndAlso EpiphinyReg.ClientCreateActivationCode Then
                        Me.ShowStatus()
                    Else
                        MessageBox.Show("Activation canceled or failed", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Cancelling or failing the activation closes the About box as well.
                        Me.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The result of OnLineUpdatesValidation only decides whether its message is logged as plain
    ''' text or as a numbered error. The update check runs either way, and the Boolean that
    ''' CheckUpdates returns is ignored.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try
            Dim strmsg As String = ""
            Me.Cursor = Cursors.WaitCursor
            If OnLineUpdatesValidation(strmsg) = True Then
                InsertMessage(strmsg, False)
                Me.CheckUpdates(False)
            Else
                InsertMessage(strmsg, True)
                Me.CheckUpdates(False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Removes the downloaded version description and the five staged .web files. The first flag
    ''' adopts the downloaded description as the local one, the third deletes the local one, and the
    ''' second decides whether errors are shown.
    ''' </summary>
    Private Sub CleanDownloadedTrash(ByVal blnGivenReplaceOldVersionFile As Boolean, ByVal blnGivenShowMoreErrMsgIfFailed As Boolean, ByVal blnGivenCleanOldVersionFile As Boolean)
        Try
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = False

            Dim strVersionFile As String = g_strApplPath + "\System\OBVIRO.version"
            Dim strFileName As String = g_strApplPath + "\System\WebObviro.version"
            'If self-update needed, then replace the version file by installing the latest comming one.
            If blnGivenReplaceOldVersionFile = True And System.IO.File.Exists(strVersionFile) And System.IO.File.Exists(strFileName) Then
                System.IO.File.Copy(strFileName, strVersionFile, True)
            End If
            'If given, the system will delete the old file.
            If blnGivenCleanOldVersionFile = True And System.IO.File.Exists(strVersionFile) Then
                System.IO.File.Delete(strVersionFile)
            End If
            ' The downloaded description is removed on every call that gets this far, whatever the
            ' flags.
            If System.IO.File.Exists(strFileName) Then
                System.IO.File.Delete(strFileName)
            End If

            ' These five names match the staging files that CheckUpdates writes for its staged
            ' items. Each file is deleted only if it exists.
            strFileName = g_strApplPath + "\OBVIRO.web"
            If System.IO.File.Exists(strFileName) Then
                System.IO.File.Delete(strFileName)
            End If
            strFileName = g_strApplPath + "\ELTATIX.web"
            If System.IO.File.Exists(strFileName) Then
                System.IO.File.Delete(strFileName)
            End If
            strFileName = g_strApplPath + "\RapidReport.web"
            If System.IO.File.Exists(strFileName) Then
                System.IO.File.Delete(strFileName)
            End If
            strFileName = g_strApplPath + "\ValiTest.web"
            If System.IO.File.Exists(strFileName) Then
                System.IO.File.Delete(strFileName)
            End If
            strFileName = g_strApplPath + "\SensorDataFastLane.web"
            If System.IO.File.Exists(strFileName) Then
                System.IO.File.Delete(strFileName)
            End If
        Catch ex As Exception
            ' All deletions share one Try block, so the first failure skips the rest. Unless the
            ' flag is set, that failure is silent.
            If blnGivenShowMoreErrMsgIfFailed = True Then
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when nothing needed updating or when Updates.exe was started. It returns
    ''' False when the description download fails, when CompareVersionFile returns False, when only
    ''' in-place items were tried, when a file needed for the launch is missing, or when an
    ''' exception occurs.
    ''' </summary>
    Public Function CheckUpdates(ByVal blnForceUpdate As Boolean) As Boolean
        Me.Cursor = Cursors.WaitCursor
        Dim strVersionFile As String = g_strApplPath + "\System\OBVIRO.version"
        Dim strDownloadURL As String = gObviroConst.WebUrl_DownloadSite + "OBVIRO.version.xml"
        Dim strFileName As String = g_strApplPath + "\System\WebObviro.version"
        ' Set by any successful staged (.web) download. It decides whether Updates.exe is launched
        ' at the end.
        Dim blnClassUpdateDone As Boolean = False
        ' Collects one line per attempted item, separated by CrLf. It is still empty at the end
        ' only if no flag was set.
        Dim strOutPut As String = ""

        ' One flag per update item. They are all False at the start, and only the force path or
        ' CompareVersionFile can change them.
        Dim blnObviroNeedUpdate As Boolean = False
        Dim blnValiTestNeedUpdate As Boolean = False
        Dim blnRapidReportNeedUpdate As Boolean = False
        Dim blnSensorDataFastLaneNeedUpdate As Boolean = False
        Dim blnEltaTixNeedUpdate As Boolean = False
        Dim blnSystemWebTemplateNeedUpdate As Boolean = False
        Dim blnSystemHelpFileNeedUpdate As Boolean = False
        Dim blnClassUpdateNeedUpdate As Boolean = False
        Dim blnLiveNeedUpdate As Boolean = False
        Dim blnUpdatesNeedUpdate As Boolean = False
        Try

            ' A missing local version file is created before any download. If that fails, the
            ' method returns early, and the Finally block still resets the cursor and hides the
            ' progress bar.
            If System.IO.File.Exists(strVersionFile) = False Then
                If CreateEmptyVersionFile() = False Then
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            End If
            ' The previous download is deleted first, so a failed download cannot leave an old
            ' description behind for the comparison.
            If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
            If DownloadFromUrl(strDownloadURL, strFileName) = False Then
                Me.CleanDownloadedTrash(False, False, False)
                Return False
            End If

            'display progressbar
            Me.StatusBar1.Controls.Add(ProgressBar1)
            'show stpMessage
            stpMessage.Style = StatusBarPanelStyle.OwnerDraw
            StatusBar1.Refresh()
            ' Each stage sets Value to n and then PerformStep adds Step 1, so the bar shows n+1.
            ' For example, 1 becomes 2 at the start and 12 becomes 13 at the end, staying within
            ' Maximum 14.
            ProgressBar1.Maximum = 14
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True
            ProgressBar1.Value = 1
            ProgressBar1.PerformStep()
            ' A forced run sets every flag, so CompareVersionFile is skipped and every item is
            ' tried.
            If blnForceUpdate = True Then
                blnObviroNeedUpdate = True
                blnSystemWebTemplateNeedUpdate = True
                blnSystemHelpFileNeedUpdate = True
                blnEltaTixNeedUpdate = True

                blnValiTestNeedUpdate = True
                blnRapidReportNeedUpdate = True
                blnSensorDataFastLaneNeedUpdate = True
                blnClassUpdateNeedUpdate = True
                blnLiveNeedUpdate = True
                blnUpdatesNeedUpdate = True
            Else
                ' A False return means no update is needed or the comparison failed. Either way,
                ' the downloaded files are removed quietly and nothing is downloaded.
                If CompareVersionFile(blnObviroNeedUpdate, blnSystemWebTemplateNeedUpdate, blnSystemHelpFileNeedUpdate, blnEltaTixNeedUpdate, blnValiTestNeedUpdate, blnRapidReportNeedUpdate, blnSensorDataFastLaneNeedUpdate, blnClassUpdateNeedUpdate, blnLiveNeedUpdate, blnUpdatesNeedUpdate) = False Then
                    'No need to update or update failed
                    Me.CleanDownloadedTrash(False, False, False)
                    Return False
                End If
            End If
            ProgressBar1.Value = 2
            ProgressBar1.PerformStep()
            'check update flags
            If blnSystemWebTemplateNeedUpdate = True Then
                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "Templates/template.zip"
                strFileName = g_strApplPath + "\Templates\template.mdb"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Copy(strFileName, strFileName + ".bak", True)
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                ' A success adds a line to the output and writes a "System Update" log item. A
                ' failure only adds a line, which always contains "failed to update".
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The internal database template has been updated to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The internal database template has been updated to the latest edition."
                    End If

                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "Internal Access MDB Template was updated."
                    InsertLogItem(objLogItem)
                Else
                    If System.IO.File.Exists(strFileName + ".bak") Then System.IO.File.Copy(strFileName + ".bak", strFileName, True)
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The internal database template failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The internal database template failed to update to the latest edition."
                    End If
                End If
            End If
            ProgressBar1.Value = 3
            ProgressBar1.PerformStep()
            ' The help file follows the same in-place backup, download and restore pattern as the
            ' template.
            If blnSystemHelpFileNeedUpdate = True Then
                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "OBVIRO/help.chm"
                strFileName = g_strApplPath + "\Help\help.chm"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Copy(strFileName, strFileName + ".bak", True)
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The help file has been updated to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The help file has been updated to the latest edition."
                    End If

                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "Help file was updated."
                    InsertLogItem(objLogItem)
                Else
                    If System.IO.File.Exists(strFileName + ".bak") Then System.IO.File.Copy(strFileName + ".bak", strFileName, True)
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The help file failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The help file failed to update to the latest edition."
                    End If
                End If
            End If
            ProgressBar1.Value = 4
            ProgressBar1.PerformStep()
            ' Staged pattern: the download goes to a .web file next to the live one, so the live
            ' file is never touched here and no backup is needed. A success sets
            ' blnClassUpdateDone, which later launches Updates.exe.
            If blnEltaTixNeedUpdate = True Then

                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "EltaTix.dll"
                strFileName = g_strApplPath + "\EltaTix.web"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    blnClassUpdateDone = True
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The EltaTix.dll file has been downloaded, please click OK to start the self-update."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The EltaTix.dll file has been downloaded, please click OK to start the self-update."
                    End If

                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "EltaTix file was updated."
                    InsertLogItem(objLogItem)
                Else
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The EltaTix.dll file failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The EltaTix.dll file failed to update to the latest edition."
                    End If
                End If

            End If
            ProgressBar1.Value = 5
            ProgressBar1.PerformStep()
            'Update Updates.exe program
            If blnUpdatesNeedUpdate Then

                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "OBVIRO/Updates.exe"
                strFileName = g_strApplPath + "\Updates.exe"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Copy(strFileName, strFileName + ".bak", True)
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The online updates executable file has been updated to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The online updates executable file has been updated to the latest edition."
                    End If

                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "Self-Updates Program was updated."
                    InsertLogItem(objLogItem)
                Else
                    If System.IO.File.Exists(strFileName + ".bak") Then System.IO.File.Copy(strFileName + ".bak", strFileName, True)
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The online updates executable file failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The online updates executable file failed to update to the latest edition."
                    End If
                End If
            End If
            ProgressBar1.Value = 6
            ProgressBar1.PerformStep()
            'Update Obviro Live program
            If blnLiveNeedUpdate Then
                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "OBVIRO/TalneLio.exe"
                strFileName = g_strApplPath + "\TalneLio.exe"

                Dim cnt As Integer = 0
                ' Every running process that IsProgramProcess matches is killed, and the loop
                ' waits for it to exit before the backup and delete. An exception from Kill ends
                ' the whole run through the Catch block.
                For Each p As Process In Process.GetProcesses()
                    If IsProgramProcess(p, "TalneLio") Then
                        p.Kill()
                        p.WaitForExit()
                    End If
                Next

                If System.IO.File.Exists(strFileName) Then System.IO.File.Copy(strFileName, strFileName + ".bak", True)
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The latest edition of TalneLio has been updated to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The latest edition of TalneLio has been updated to the latest edition."
                    End If

                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "TalneLio.exe was about to be updated."
                    InsertLogItem(objLogItem)
                Else
                    If System.IO.File.Exists(strFileName + ".bak") Then System.IO.File.Copy(strFileName + ".bak", strFileName, True)
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "TalneLio failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "TalneLio failed to update to the latest edition."
                    End If
                End If
            End If
            ProgressBar1.Value = 7
            ProgressBar1.PerformStep()
            ' The main executable is staged as OBVIRO.web rather than replaced, so the running
            ' program's file is left alone.
            If blnObviroNeedUpdate = True Then
                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "OBVIRO/OBVIRO.exe"
                strFileName = g_strApplPath + "\OBVIRO.web"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    blnClassUpdateDone = True
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The latest edition of OBVIRO has been downloaded, please click OK to start the self-update."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The latest edition of OBVIRO has been downloaded, please click OK to start the self-update."
                    End If

                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "OBVIRO.exe was about to be updated."
                    InsertLogItem(objLogItem)
                Else
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "OBVIRO failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "OBVIRO failed to update to the latest edition."
                    End If
                End If
            End If
            ProgressBar1.Value = 8
            ProgressBar1.PerformStep()

            ' The ValiTest, RapidReport and SensorDataFastLane steps repeat the staged pattern,
            ' each with its own .web file.
            If blnValiTestNeedUpdate = True Then
                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "ValiTest.dll"
                strFileName = g_strApplPath + "\ValiTest.web"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    blnClassUpdateDone = True
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The ValiTest.dll file has been downloaded, please click OK to start the self-update."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The ValiTest.dll file has been downloaded, please click OK to start the self-update."
                    End If
                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "ValiTest file was updated."
                    InsertLogItem(objLogItem)
                Else
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The ValiTest.dll file failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The ValiTest.dll file failed to update to the latest edition."
                    End If
                End If
            End If
            ProgressBar1.Value = 9
            ProgressBar1.PerformStep()

            If blnRapidReportNeedUpdate = True Then

                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "RapidReport.dll"
                strFileName = g_strApplPath + "\RapidReport.web"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    blnClassUpdateDone = True
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The RapidReport.dll file has been downloaded, please click OK to start the self-update."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The RapidReport.dll file has been downloaded, please click OK to start the self-update."
                    End If
                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "RapidReport file was updated."
                    InsertLogItem(objLogItem)
                Else
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The RapidReport.dll file failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The RapidReport.dll file failed to update to the latest edition."
                    End If
                End If
            End If
            ProgressBar1.Value = 10
            ProgressBar1.PerformStep()

            If blnSensorDataFastLaneNeedUpdate = True Then

                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "SensorDataFastLane.dll"
                strFileName = g_strApplPath + "\SensorDataFastLane.web"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    blnClassUpdateDone = True
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The SensorDataFastLane.dll file has been downloaded, please click OK to start the self-update."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The SensorDataFastLane.dll file has been downloaded, please click OK to start the self-update."
                    End If
                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "SensorDataFastLane file was updated."
                    InsertLogItem(objLogItem)
                Else
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The SensorDataFastLane.dll file failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The SensorDataFastLane.dll file failed to update to the latest edition."
                    End If
                End If
            End If
            ProgressBar1.Value = 11
            ProgressBar1.PerformStep()

            ' This one flag covers two files. Each is downloaded and reported separately, and
            ' either success alone sets blnClassUpdateDone.
            If blnClassUpdateNeedUpdate = True Then
                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "Gigasoft.ProEssentials.dll"
                strFileName = g_strApplPath + "\Gigasoft.ProEssentials.web"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    blnClassUpdateDone = True
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The Gigasoft.ProEssentials.dll file has been downloaded, please click OK to start the self-update."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The Gigasoft.ProEssentials.dll file has been downloaded, please click OK to start the self-update."
                    End If
                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "Gigasoft.ProEssentials file was updated."
                    InsertLogItem(objLogItem)
                Else
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The Gigasoft.ProEssentials.dll file failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The Gigasoft.ProEssentials.dll file failed to update to the latest edition."
                    End If
                End If
                strDownloadURL = gObviroConst.WebUrl_DownloadSite + "PEGRP32C.dll"
                strFileName = g_strApplPath + "\PEGRP32C.web"
                If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)
                If DownloadFromUrl(strDownloadURL, strFileName) = True Then
                    blnClassUpdateDone = True
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The PEGRP32C.dll file has been downloaded, please click OK to start the self-update."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The PEGRP32C.dll file has been downloaded, please click OK to start the self-update."
                    End If
                    Dim objLogItem As clsLogItem = New clsLogItem
                    objLogItem.LogType = "System Update"
                    objLogItem.LogEvent = "PEGRP32C.Dll file was updated."
                    InsertLogItem(objLogItem)
                Else
                    If (Len(strOutPut) = 0) Then
                        strOutPut = "The PEGRP32C.dll file failed to update to the latest edition."
                    Else
                        strOutPut = strOutPut + ControlChars.CrLf + "The PEGRP32C.dll file failed to update to the latest edition."
                    End If
                End If
            End If

            ' An empty output means no item was tried. The first flag of True copies the
            ' downloaded description over the local one before both downloads are cleaned up.
            If Len(strOutPut) = 0 Then
                MessageBox.Show("No need to update.", "OBVIRO Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.CleanDownloadedTrash(True, False, False)
                Return True
            End If
            MessageBox.Show(strOutPut)
            If blnClassUpdateDone = False Then
                ' Only in-place items, or only failed staged items, reach this point. The
                ' downloaded description is adopted only when no line contains "failed to update".
                ' The method returns False even if every item succeeded.
                Me.CleanDownloadedTrash(Not strOutPut.Contains("failed to update"), True, False)
                Return False
            End If

            Dim objShell As New Diagnostics.Process
            ' Value is set back to 11 before the launch, so the bar shows 12 again at this point.
            ProgressBar1.Value = 11
            ProgressBar1.PerformStep()
            If blnClassUpdateDone = True Then
                ' Made with the system's separator: under Mono a program started as <folder>\x.exe
                ' takes the folder above for its own, and an unquoted "\" in its arguments is lost.
                strFileName = System.IO.Path.Combine(g_strApplPath, "Updates.exe")
                strVersionFile = System.IO.Path.Combine(g_strApplPath, "System", "OBVIRO.version")
                ' Both the version file and Updates.exe must exist before the launch. If either is
                ' missing, the staged downloads are removed quietly and nothing is started.
                If System.IO.File.Exists(strVersionFile) = False Then
                    MessageBox.Show("System self updates failed." & ControlChars.CrLf & "File is missing: " & strVersionFile, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.CleanDownloadedTrash(False, False, False)
                    Return False
                End If
                If System.IO.File.Exists(strFileName) = False Then
                    MessageBox.Show("System self updates failed." & ControlChars.CrLf & "File is missing: " & strFileName, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.CleanDownloadedTrash(False, False, False)
                    Return False
                End If

                ' The log is finalised before the updater starts. On this path the staged .web
                ' files and WebObviro.version are left on disk rather than cleaned up.
                FinializeEpiLogFile()
                objShell.StartInfo.FileName = strFileName
                ' Updates.exe receives the full path of the local version file as its only
                ' argument.
                objShell.StartInfo.Arguments = strVersionFile
                objShell.StartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Normal
                objShell.Start()
                ' Dispose releases this Process object's handle. The updater it started keeps
                ' running.
                objShell.Dispose()
            End If

            ProgressBar1.Value = 12
            ProgressBar1.PerformStep()

            Return True
        Catch ex As Exception
            ' The third flag of True also deletes the local version file. No cleanup error is
            ' shown, and the next run recreates an empty local file before downloading.
            CleanDownloadedTrash(False, False, True)
            MessageBox.Show("Auto-updates failed." & ControlChars.CrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = Cursors.Default
            ' Finally runs on every return, including the early ones, so the cursor and progress
            ' bar are always restored.
            ProgressBar1.Visible = False
        End Try

    End Function

    ''' <summary>
    ''' Opens the same site as the logo click, through the shell's default handler.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Try
            System.Diagnostics.Process.Start(gObviroConst.WebUrl_ObviroWebSite)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSysInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSysInfo.Click
        Try
            Dim strCmdLine As String

            ' The system information tool's path is built under the common program files folder.
            ' If the file is absent, Process.Start throws and the error is shown.
            strCmdLine = Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles) + "\Microsoft Shared\MSInfo\msinfo32.exe"
            System.Diagnostics.Process.Start(strCmdLine)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The hover and leave handlers write stpMessage.Text directly without adding to the history.
    ''' Leaving restores the claim text, not the message that was being browsed.
    ''' </summary>
    Private Sub btnClose_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseHover
        Try
            stpMessage.Text = "Return to main menu."
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseLeave
        Try
            stpMessage.Text = g_objPublic.EPI_CLAIM
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnUpdate_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.MouseHover
        Try
            stpMessage.Text = "View the Net Access and get the latest updates."
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnUpdate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.MouseLeave
        Try
            stpMessage.Text = g_objPublic.EPI_CLAIM
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnActivate_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.MouseHover
        Try
            stpMessage.Text = "Please activate your prodcuct online, thanks."
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnActivate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.MouseLeave
        Try
            stpMessage.Text = g_objPublic.EPI_CLAIM
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' DrawItem is raised only for OwnerDraw panels. It resizes the progress bar to cover
    ''' stpMessage exactly, so the bar follows that panel when the status bar is resized.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Dim pnlRect As Rectangle


        ' Define rectangle to be painted in panel - position 2

        If sbdevent.Panel Is Me.stpMessage Then

            pnlRect = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = pnlRect

        End If
    End Sub

    ''' <summary>
    ''' Back and next panels browse the history. The end and message panels open the context menu at
    ''' the click point. A double-click on the front panel opens a modal dialog. All errors are
    ''' ignored.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpFront AndAlso e.Clicks = 2 Then
                Dim objGEMS As GEMS_Reloaded
                objGEMS = New GEMS_Reloaded
                objGEMS.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the message in the slot intAllMsgCount points to, shows it, marks it as the shown
    ''' slot, and then advances the write slot. Error messages get a running number.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Wrap trace: after 50 inserts the count is 50, which is greater than 49. Then 50 Mod 49
        ' is 1, and minus 1 gives 0, so the 51st message overwrites slot 0.
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If
        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        ' Setting the Text style also ends the OwnerDraw mode that CheckUpdates sets for the
        ' progress bar.
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 49. Example: with slots 0 and 1 filled and 1 shown,
    ''' Back shows 0. Back again tries slot 49, which is Nothing, so the display stays on 0.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intLastIndex As Integer

        intLastIndex = intMsgIndex
        If intLastIndex = 0 Then
            intLastIndex = UBound(strAllMsgs)
        Else
            intLastIndex = intLastIndex - 1
        End If


        If strAllMsgs(intLastIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(intLastIndex)) = 0 Then Exit Sub

        stpMessage.Text = strAllMsgs(intLastIndex)
        intMsgIndex = intLastIndex
    End Sub
    ''' <summary>
    ''' Mirror of ShowLastMessage, wrapping from 49 to 0. Until the buffer has filled, browsing
    ''' forward stops at the first unused slot after the newest message.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intLastIndex As Integer

        intLastIndex = intMsgIndex
        If intLastIndex = UBound(strAllMsgs) Then
            intLastIndex = 0
        Else
            intLastIndex = intLastIndex + 1
        End If


        If strAllMsgs(intLastIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(intLastIndex)) = 0 Then Exit Sub

        stpMessage.Text = strAllMsgs(intLastIndex)
        intMsgIndex = intLastIndex
    End Sub

    ''' <summary>
    ''' Same as the Update button but with CheckUpdates(True): every item is downloaded without
    ''' comparing versions, and Updates.exe starts if any staged download succeeds.
    ''' </summary>
    Private Sub ForceOnlineUpdateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ForceOnlineUpdateToolStripMenuItem.Click
        Try
            Dim strmsg As String = ""
            Me.Cursor = Cursors.WaitCursor
            If OnLineUpdatesValidation(strmsg) = True Then
                InsertMessage(strmsg, False)
                Me.CheckUpdates(True)
            Else
                InsertMessage(strmsg, True)
                Me.CheckUpdates(True)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Passes frmDownload a download item with an empty FileName, the description
    ''' "AllTemplateFiles", a status text and the site address, then shows it modally. Any exception
    ''' is reported as a failed online update.
    ''' </summary>
    Private Sub ResetTemplateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetTemplateToolStripMenuItem.Click
        Try
            Dim objDnload As EltaTix.frmDownload = New EltaTix.frmDownload
            Dim objItem As EltaTix.clsDownloadItem = New EltaTix.clsDownloadItem
            objItem.FileName = ""
            objItem.FieldDescription = "AllTemplateFiles"
            objDnload.UserSelectedDownloadItem = objItem
            objDnload.StatusMessage = ("Reset all template files.")
            objDnload.UserURL = gObviroConst.WebUrl_ObviroWebSite

            objDnload.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("online updates failed." & ControlChars.CrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace

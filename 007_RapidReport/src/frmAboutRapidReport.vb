Option Compare Text
#Region " Option settings"
Option Explicit On
Option Strict On
#End Region

#Region " Imports directives"
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports Microsoft.VisualBasic
#End Region


''' <summary>
''' Shows the application's version, licence and activation details, and handles activation, a
''' system-information launch and an online self-update. On load, the assembly version fills the
''' labels and the status panel. ShowStatus then sets the activation text and the enabled buttons
''' from the shared registration object, and it runs again after a successful activation. The update
''' handler downloads a remote version file and compares it with the local copy. It then fetches
''' each flagged component through DownloadReplacing or a plain download, and it ends either through
''' CleanDownloadedTrash or by starting the updater executable. During the update, the progress bar
''' sits inside the first status-bar panel, which is switched to owner-draw so DrawItem can size the
''' bar to the panel.
''' </summary>
Public Class frmAboutRapidReport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Events Processing"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim objVersion As System.Version
            objVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
            Dim strVersion As String = "Version " & objVersion.Major.ToString & "." & objVersion.Minor.ToString
            lblVersion.Text = strVersion
            lblBuild.Text = "(Build " & objVersion.Build.ToString & ")"
            objVersion = Nothing

            ' Adding the progress bar as a child of the status bar makes its Bounds relative to
            ' the status bar, which StatusBar1_DrawItem relies on when it copies the panel
            ' rectangle onto it.
            StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False

            ' The panel starts in Text style so the version text is drawn; btnUpdate_Click later
            ' switches it to OwnerDraw to host the progress bar.
            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = strVersion & " " & lblBuild.Text
            ProgressBar1.Visible = False

            ' ShowStatus catches its own exceptions, so an error there is reported by its own
            ' handler and does not skip the three licence labels below.
            ShowStatus()
            lblProductID.Text = "Product ID: " & g_MySimpleReg.EPI_ReleasedLicenseName
            lblUser.Text = "User Name: " & g_strSystemUserName
            lblInstallationCode.Text = "Installation ID: " & CStr(g_MySimpleReg.InstallationCode)

        Catch ex As Exception
            ' Err.Description and Err.Number reflect the caught exception, because Visual Basic
            ' fills the Err object when a Catch block is entered.
            MessageBox.Show("Fail to load version information." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Three outcomes are possible. A passing activation-code check with activation shows Activated
    ''' and enables only Update. A passing check without activation enables only Activate. A failing
    ''' check shows the error text and disables Update, leaving Activate as it was.
    ''' </summary>
    Private Sub ShowStatus()

        Try

            If g_MySimpleReg.ActivationCodeCheck Then
                If g_MySimpleReg.Actived Then
                    lblMain.Text = "Current status: Activated"
                    btnActivate.Enabled = False
                    btnUpdate.Enabled = True
                Else
                    lblMain.Text = "Current status: Not activated yet"
                    btnActivate.Enabled = True
                    btnUpdate.Enabled = False
                End If
            Else
                lblMain.Text = "Current status: Not activated yet with ERROR "
                btnUpdate.Enabled = False
            End If

            ' When opened as a library, the About tab is removed and the update button is hidden,
            ' so self-update cannot be started from this form in that mode.
            If g_blnOpenAsDLL Then
                Me.Text = "Rapid Report"
                TabControl1.TabPages.Remove(tabAbout) 'remove 'about' from the tab-
                btnUpdate.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The link label's own text is used as the target, so changing what the label shows changes
    ''' what opens; the picture box click does the same.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start(LinkLabel1.Text)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Process.Start(LinkLabel1.Text)
    End Sub

    ''' <summary>
    ''' Nothing happens when the activation-code check fails. If not yet activated, the dialog gets
    ''' the same shared registration object. ClientCreateActivationCode is called only when the
    ''' dialog reports PassExam, because AndAlso short-circuits, and either a failed dialog or a
    ''' failed code creation closes this form.
    ''' </summary>
    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Try
            If g_MySimpleReg.ActivationCodeCheck Then
                If g_MySimpleReg.Actived Then
                    MsgBox("Your RapidReport is actived, enjoy!")
                Else
                    Dim objActivate As New EltaTix.frmOpenEAC
                    objActivate.MySimpleReg = g_MySimpleReg
                    objActivate.ShowDialog()
                    If objActivate.PassExam AndAlso g_MySimpleReg.ClientCreateActivationCode() Then ShowStatus() Else Me.Close()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnSysInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSysInfo.Click
        'http://support.microsoft.com/kb/810322
        Const strSystemInfo As String = "\Microsoft Shared\MSInfo\msinfo32.exe"

        ' GetFolderPath with SpecialFolder.CommonProgramFiles fails on WIN95 and WinME, so throw exception.
        Dim strPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonProgramFiles) & strSystemInfo
        ' Only starting the process is guarded; the message includes the full path so the user can
        ' see which location was tried.
        Try
            Call Process.Start(strPath)
        Catch ex As Exception
            MessageBox.Show("Unable to execute '" & strPath & "'." & vbNewLine & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Components are checked in a fixed order: template database, help file, class library,
    ''' updater executable, then the main executable. Each attempted component appends one line to
    ''' strMsg, so the final message lists every result.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Me.Cursor = Cursors.WaitCursor

        Const cstrOnlineVersionFile As String = "\System\RapidReport.version"
        Const cstrWebRapidReportOnlineVersionFileName As String = "RapidReport.version.xml"
        ' strFile is the local version file, and strDestinationFile first holds the downloaded
        ' remote version file; strDestinationFile is then reused for each component below.
        Dim strFile As String = g_strApplPath & cstrOnlineVersionFile
        Dim strWebRapidReportUrl As String = gRapidReportConst.WebUrl_DownloadSite & cstrWebRapidReportOnlineVersionFileName
        Dim strDestinationFile As String = g_strApplPath & "\System\WebRapidReport.version"
        Dim blnShowHourglass As Boolean = False
        ' These five flags default to False and are passed to CompareVersionFile; a component is
        ' fetched only when its flag is True after that call.
        Dim blnNeedUpdate As Boolean
        Dim blnNeedClassUpdate As Boolean
        Dim blnNeedTemplateUpgrade As Boolean
        Dim blnNeedHelpUpgrade As Boolean
        Dim blnNeedUpdatesUpgrade As Boolean
        Dim blnDownloadFailed As Boolean = False
        Dim strMsg As String = ""

        Try
            ' With no local version file, an empty one is created so the comparison has something
            ' to read; if creation fails the update stops.
            If File.Exists(strFile) = False Then
                If CreateEmptyVersionFile() = False Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

            ' A remote version file left from an earlier run is deleted first, so a failed
            ' download cannot leave an old copy to be compared.
            If (File.Exists(strDestinationFile)) Then File.Delete(strDestinationFile)
            ' On failure, cleanup runs with all flags False, removing only the downloaded files
            ' and leaving the local version file untouched.
            If DownloadFromUrl(strWebRapidReportUrl, strDestinationFile) = False Then
                Call CleanDownloadedTrash(False, False, False)
                Exit Sub
            Else
                ' Switching to OwnerDraw and refreshing raises DrawItem, which places the progress
                ' bar over the panel before it is made visible.
                StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw
                StatusBar1.Refresh()

                ' Each stage sets Value and then calls PerformStep, so setting 1 shows 2, setting
                ' 2 shows 3, and so on. The final Value of 10 stays at the Maximum of 10.
                ProgressBar1.Maximum = 10
                ProgressBar1.Step = 1
                ProgressBar1.Visible = True
                ProgressBar1.Value = 1
                ProgressBar1.PerformStep()

                ' A False result stops here with the same cleanup as a failed download.
                If CompareVersionFile(blnNeedUpdate, blnNeedTemplateUpgrade, blnNeedHelpUpgrade, blnNeedClassUpdate, blnNeedUpdatesUpgrade) = False Then
                    Call CleanDownloadedTrash(False, False, False)
                    Exit Sub
                Else
                    ProgressBar1.Value = 2
                    ProgressBar1.PerformStep()

                    If blnNeedTemplateUpgrade Then
                        ' The template is fetched from a zip URL but saved under the .mdb name,
                        ' replacing the existing template through DownloadReplacing.
                        Dim strTemplateFile As String = g_strApplPath & "\Templates\DummyTable.mdb"
                        strWebRapidReportUrl = gRapidReportConst.WebUrl_DownloadSite & "Templates/DummyTable.zip"
                        If DownloadReplacing(strWebRapidReportUrl, strTemplateFile) = True Then
                            If Len(strMsg) = 0 Then
                                strMsg = "The internal database template has been updated to the latest edition."
                            Else
                                strMsg = strMsg & vbNewLine & "The internal database template has been updated to the latest edition."
                            End If
                        Else
                            blnDownloadFailed = True
                            If Len(strMsg) = 0 Then
                                strMsg = "The internal database template failed to update to the latest edition."
                            Else
                                strMsg = strMsg & vbNewLine & "The internal database template failed to update to the latest edition."
                            End If
                        End If
                    End If

                    ProgressBar1.Value = 3
                    ProgressBar1.PerformStep()

                    If blnNeedHelpUpgrade Then
                        ' RunningAsSE selects an edition-specific folder on the site for the help
                        ' file, updater and main executable; the template and class library come
                        ' from the site root.
                        If RunningAsSE Then
                            strWebRapidReportUrl = gRapidReportConst.WebUrl_DownloadSite & "RapidReportSE/help.chm"
                        Else
                            strWebRapidReportUrl = gRapidReportConst.WebUrl_DownloadSite & "RapidReport/help.chm"
                        End If
                        strDestinationFile = g_strApplPath & "\Help\help.chm"
                        If DownloadReplacing(strWebRapidReportUrl, strDestinationFile) = True Then
                            If Len(strMsg) = 0 Then
                                strMsg = "The help file has been updated to the latest edition."
                            Else
                                strMsg = strMsg & vbNewLine & "The help file has been updated to the latest edition."
                            End If
                        Else
                            blnDownloadFailed = True
                            If Len(strMsg) = 0 Then
                                strMsg = "The help file failed to update to the latest edition."
                            Else
                                strMsg = strMsg & vbNewLine & "The help file failed to update to the latest edition."
                            End If
                        End If
                    End If

                    ProgressBar1.Value = 4
                    ProgressBar1.PerformStep()

                    If blnNeedClassUpdate Then
                        strWebRapidReportUrl = gRapidReportConst.WebUrl_DownloadSite & "EltaTix.dll"
                        strDestinationFile = g_strApplPath & "\EltaTix.dll"
                        If DownloadReplacing(strWebRapidReportUrl, strDestinationFile) = True Then
                            If Len(strMsg) = 0 Then
                                strMsg = "The EltaTix.dll file has been updated to the latest edition."
                            Else
                                strMsg = strMsg & vbNewLine & "The EltaTix.dll file has been updated to the latest edition."
                            End If
                        Else
                            blnDownloadFailed = True
                            If Len(strMsg) = 0 Then
                                strMsg = "The EltaTix.dll file failed to update to the latest edition."
                            Else
                                strMsg = strMsg & vbNewLine & "The EltaTix.dll file failed to update to the latest edition."
                            End If
                        End If
                    End If

                    ProgressBar1.Value = 5
                    ProgressBar1.PerformStep()

                    If blnNeedUpdatesUpgrade Then
                        If RunningAsSE Then
                            strWebRapidReportUrl = gRapidReportConst.WebUrl_DownloadSite & "RapidReportSE/Updates.exe"
                        Else
                            strWebRapidReportUrl = gRapidReportConst.WebUrl_DownloadSite & "RapidReport/Updates.exe"
                        End If
                        strDestinationFile = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Updates.exe"
                        If DownloadReplacing(strWebRapidReportUrl, strDestinationFile) = True Then
                            If Len(strMsg) = 0 Then
                                strMsg = "The online updates executable file has been updated to the latest edition."
                            Else
                                strMsg = strMsg & vbNewLine & "The online updates executable file has been updated to the latest edition."
                            End If
                        Else
                            blnDownloadFailed = True
                            If Len(strMsg) = 0 Then
                                strMsg = "The online updates executable file failed to update to the latest edition."
                            Else
                                strMsg = strMsg & vbNewLine & "The online updates executable file failed to update to the latest edition."
                            End If
                        End If
                    End If

                    ProgressBar1.Value = 6
                    ProgressBar1.PerformStep()

                    If blnNeedUpdate Then
                        If RunningAsSE Then
                            strWebRapidReportUrl = gRapidReportConst.WebUrl_DownloadSite & "RapidReportSE/RapidReport.exe"
                        Else
                            strWebRapidReportUrl = gRapidReportConst.WebUrl_DownloadSite & "RapidReport/RapidReport.exe"
                        End If
                        ' The new main executable goes to a .web file by plain download, not over
                        ' the running executable, and any earlier .web file is deleted first.
                        ' Success sets blnShowHourglass, which selects the self-update path below.
                        strDestinationFile = g_strApplPath & "\RapidReport.web"
                        If (File.Exists(strDestinationFile)) Then File.Delete(strDestinationFile)
                        If DownloadFromUrl(strWebRapidReportUrl, strDestinationFile) = True Then
                            blnShowHourglass = True
                            If Len(strMsg) = 0 Then
                                strMsg = "The latest edition of RapidReport has been downloaded, please click OK to start the self-update."
                            Else
                                strMsg = strMsg & vbNewLine & "The latest edition of RapidReport has been downloaded, please click OK to start the self-update."
                            End If
                        Else
                            blnDownloadFailed = True
                            If Len(strMsg) = 0 Then
                                strMsg = "RapidReport failed to update to the latest edition."
                            Else
                                strMsg = strMsg & vbNewLine & "RapidReport failed to update to the latest edition."
                            End If
                        End If
                    End If

                    ' An empty strMsg means no flag was set; the downloaded version file is then
                    ' copied over the local one and the downloads are removed.
                    If Len(strMsg) = 0 Then
                        MessageBox.Show("No need to update.", "RapidReport Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call CleanDownloadedTrash(True, False, False)
                        Exit Sub
                    Else
                        MessageBox.Show(strMsg)
                        ' Without a main-executable download, the local version file is replaced
                        ' only when no component failed, so after any failure it keeps its earlier
                        ' content; errors in this cleanup are shown.
                        If blnShowHourglass = False Then
                            Call CleanDownloadedTrash(Not blnDownloadFailed, True, False)
                            Exit Sub
                        Else
                            ' No cleanup runs on this path, so the downloaded version file and the
                            ' .web file are still on disk when the updater starts.
                            Using p As New Process()

                            ProgressBar1.Value = 6
                            ProgressBar1.PerformStep()

                            If blnShowHourglass Then
                                Dim strUpdateExe As String = g_strApplPath & "\Updates.exe"
                                Dim gstrOnlineVersionFullFile As String = g_strApplPath & cstrOnlineVersionFile

                                ' Both the local version file, which is passed as the updater's
                                ' only argument, and the updater itself must exist. If either is
                                ' missing, cleanup removes the downloads and the update stops.
                                If System.IO.File.Exists(gstrOnlineVersionFullFile) = False Then
                                    MessageBox.Show("System self updates failed." & vbNewLine & _
                                                    "File is missing: " & gstrOnlineVersionFullFile, _
                                                    EPI_ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Call CleanDownloadedTrash(False, False, False)
                                    Exit Sub
                                End If
                                If System.IO.File.Exists(strUpdateExe) = False Then
                                    MessageBox.Show("System self updates failed." & vbNewLine & _
                                                    "File is missing: " & strUpdateExe, _
                                                    EPI_ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Call CleanDownloadedTrash(False, False, False)
                                    Exit Sub
                                End If

                                p.StartInfo.FileName = strUpdateExe
                                p.StartInfo.Arguments = gstrOnlineVersionFullFile
                                p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                Call p.Start()
                            End If

                            ProgressBar1.Value = 10
                            ProgressBar1.PerformStep()
                            End Using
                            Exit Sub
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' An unexpected error also deletes the local version file, so the next run finds it
            ' missing and creates an empty one at the start of this handler.
            Call CleanDownloadedTrash(False, False, True)
            MessageBox.Show("RapidReport auto-updates failed." & vbNewLine & Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' This runs on every exit from the Try, including each Exit Sub above, so the cursor
            ' and progress bar are reset even on early returns.
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = False
        End Try
    End Sub

    'Downloads over an existing file, keeping the existing one aside until the download succeeds
    Private Function DownloadReplacing(ByVal strUrl As String, ByVal strFile As String) As Boolean
        ' For help.chm the backup is help.chm.bak. Any leftover backup is deleted first, because
        ' File.Move throws when the destination already exists.
        Dim strBackup As String = strFile & ".bak"
        Dim blnDone As Boolean = False
        If File.Exists(strBackup) Then File.Delete(strBackup)
        If File.Exists(strFile) Then File.Move(strFile, strBackup)
        ' The Finally block also restores the backup when DownloadFromUrl throws, deleting any
        ' partly written target before moving the backup back; the exception then still reaches
        ' the caller's Catch.
        Try
            blnDone = DownloadFromUrl(strUrl, strFile)
        Finally
            If blnDone = False AndAlso File.Exists(strBackup) Then
                If File.Exists(strFile) Then File.Delete(strFile)
                File.Move(strBackup, strFile)
            End If
        End Try
        ' The backup is removed only after a successful download, and a failure to delete it does
        ' not change the True result.
        If blnDone AndAlso File.Exists(strBackup) Then
            Try
                File.Delete(strBackup)
            Catch ex As Exception
                'Still in use; it is removed on a later run
            End Try
        End If
        Return blnDone
    End Function

    ''' <summary>
    ''' The first flag copies the downloaded version file over the local one when both exist. The
    ''' second shows an error if cleanup throws, and the third deletes the local version file. Every
    ''' call resets the cursor, hides the progress bar, and deletes the downloaded version file and
    ''' the .web file, using paths built from the running executable's folder.
    ''' </summary>
    Private Sub CleanDownloadedTrash(ByVal blnGivenReplaceOldVersionFile As Boolean, _
                                     ByVal blnGivenShowMoreErrMsgIfFailed As Boolean, _
                                     ByVal blnGivenCleanOldVersionFile As Boolean)
        Try
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = False

            Dim strFileFullExistedPath As String
            Dim strFileFullDownloadedPath As String

            strFileFullExistedPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\System\RapidReport.version"
            strFileFullDownloadedPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\System\WebRapidReport.version"

            'If needed, copy the online version file to the existed download location
            If blnGivenReplaceOldVersionFile And File.Exists(strFileFullExistedPath) And File.Exists(strFileFullDownloadedPath) Then File.Copy(strFileFullDownloadedPath, strFileFullExistedPath, True)
            If blnGivenCleanOldVersionFile And File.Exists(strFileFullExistedPath) Then File.Delete(strFileFullExistedPath)

            'Clear the trash
            If File.Exists(strFileFullDownloadedPath) Then File.Delete(strFileFullDownloadedPath)
            strFileFullExistedPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\RapidReport.web"
            If File.Exists(strFileFullExistedPath) Then File.Delete(strFileFullExistedPath)

        Catch ex As Exception
            ' Any exception ends cleanup early, so the remaining deletions are skipped; the error
            ' is shown only when requested and is otherwise dropped.
            If blnGivenShowMoreErrMsgIfFailed Then MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' This fires for owner-drawn panels, and only the first panel is handled. Each redraw moves
    ''' and resizes the progress bar to that panel's bounds, so the bar follows the status bar when
    ''' it is resized.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If Not (sbdevent.Panel Is StatusBarPanel1) Then Exit Sub
        Dim rectPan As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, _
                                     sbdevent.Bounds.Width, sbdevent.Bounds.Height)

        ProgressBar1.Bounds = rectPan
    End Sub

#End Region


End Class

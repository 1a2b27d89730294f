Option Compare Text

''' <summary>
''' Shows the running build, licence and user details, drives activation through a dialog that
''' shares g_MySimpleReg, and runs a self-update that replaces support files in place and hands the
''' new executable to Updates.exe. The progress bar lives inside the status bar and is placed by
''' StatusBar1_DrawItem.
''' </summary>
Public Class frmAboutValiTest
    Inherits System.Windows.Forms.Form

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strVersion As String
        Try
            Dim RunningVersion As System.Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version()
            strVersion = "Version " & RunningVersion.Major.ToString & "." & RunningVersion.Minor.ToString()
            lblVersion.Text = strVersion
            lblBuild.Text = "(Build " & RunningVersion.Build.ToString & ")"
            RunningVersion = Nothing

            ' The progress bar is made a child of the status bar so that StatusBar1_DrawItem can
            ' lay it over StatusBarPanel1. The panel is kept in Text style here, so DrawItem does
            ' not fire until btnUpdate_Click switches it to OwnerDraw.
            Me.StatusBar1.Controls.Add(Me.ProgressBar1)
            Me.ProgressBar1.Visible = False
            Me.StatusBarPanel1.Style = StatusBarPanelStyle.Text
            Me.StatusBarPanel1.Text = strVersion & " " & lblBuild.Text

            Me.ProgressBar1.Visible = False
            Call ShowStatus()
            Me.lblProductID.Text = "Product ID: " & g_MySimpleReg.EPI_ReleasedLicenseName
            Me.lblUser.Text = "User Name: " & g_strSystemUserName
            Me.lblInstallationCode.Text = "Installation ID: " & g_MySimpleReg.InstallationCode

        Catch ex As Exception
            MessageBox.Show("Fail to load version information." & vbCrLf & Err.Description, _
                 "Error: " & Err.Number.ToString, _
                 MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the licence state to three outcomes: activated, not activated, or a failed
    ''' activation-code check. In the error case btnActivate's Enabled state is left as it was. When
    ''' the form runs inside another host (g_blnOpenAsDll), the About tab and the update button are
    ''' hidden whatever the licence state. This is also called again after a successful activation
    ''' to refresh the buttons.
    ''' </summary>
    Private Sub ShowStatus()
        Try
            If g_MySimpleReg.ActivationCodeCheck Then
                If g_MySimpleReg.Actived Then
                    Me.lblMain.Text = "Current status: Activated"
                    Me.btnActivate.Enabled = False
                    Me.btnUpdate.Enabled = True
                Else
                    Me.lblMain.Text = "Current status: Not activated yet"
                    Me.btnActivate.Enabled = True
                    Me.btnUpdate.Enabled = False
                End If
            Else
                Me.lblMain.Text = "Current status: Not activated yet with ERROR "
                Me.btnUpdate.Enabled = False
            End If
            If g_blnOpenAsDll Then
                Me.Text = EPI_ProductName_VT
                Me.TabControl1.TabPages.Remove(Me.tabAbout)
                Me.btnUpdate.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                "Error: " & Err.Number.ToString, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Process.Start with a URL relies on the shell to open it in the default handler.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Process.Start(gValiTestConst.WebUrl_ObviroWebSite)
    End Sub

    ''' <summary>
    ''' Does nothing unless the activation-code check passes. If the product is not yet activated,
    ''' the dialog works on the same g_MySimpleReg instance, so its changes are seen here. AndAlso
    ''' means ClientCreateActivationCode runs only when the dialog reports PassExam. If either step
    ''' fails, this About form is closed instead of refreshed.
    ''' </summary>
    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Try
            If g_MySimpleReg.ActivationCodeCheck Then
                If g_MySimpleReg.Actived Then
                    MsgBox("Your " & EPI_ProductName_VT & " is actived, enjoy!")
                Else
                    Dim frm As New EltaTix.frmOpenEAC
                    frm.MySimpleReg = g_MySimpleReg
                    frm.ShowDialog()
                    If frm.PassExam AndAlso g_MySimpleReg.ClientCreateActivationCode Then
                        ShowStatus()
                    Else
                        Me.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                "Error: " & Err.Number.ToString, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSysInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSysInfo.Click
        ' Built from the common program files folder, for example "C:\Program Files\Common
        ' Files\Microsoft Shared\MSInfo\msinfo32.exe". On failure the message shows this full
        ' path.
        Dim strProgram As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles) & "\Microsoft Shared\MSInfo\msinfo32.exe"
        Try
            Process.Start(strProgram)
        Catch ex As Exception
            MessageBox.Show("Unable to execute '" & strProgram & "'.")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the server for updates and applies them in order: version file, template, help,
    ''' EltaTix.dll, Updates.exe, then the main executable. Each Exit Sub inside the Try still runs
    ''' the Finally block, which restores the cursor and hides the progress bar.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Me.Cursor = Cursors.WaitCursor
        Const m_Str_Target_system As String = "System\ValiTest.version"
        Dim m_Str_DowloadFileVersionFileName As String = gValiTestConst.WebUrl_DownloadSite & "ValiTest.version.xml"
        Dim m_Str_LocalDowloadFileVersionFileName As String = g_strApplPath & "\System\WebValiTest.version"
        Dim m_Str_DowloadFileName As String = ""
        Dim boolDownloaded As Boolean = False

        Dim m_Str_TargetfullPath As String = g_strApplPath & "\" & m_Str_Target_system
        Try
            ' CreateEmptyVersionFile is only needed when System\ValiTest.version is absent, for
            ' example after a failed run has deleted it through the Catch block below.
            If Not System.IO.File.Exists(m_Str_TargetfullPath) Then
                If CreateEmptyVersionFile() = False Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

            ' Any leftover server copy is removed first, so a failed download cannot leave an old
            ' WebValiTest.version in place for CompareVersionFile to read.
            If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName) Then
                System.IO.File.Delete(m_Str_LocalDowloadFileVersionFileName)
            End If
            If DownloadFromUrl(m_Str_DowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName) = False Then
                CleanDownloadedTrash(False, False, False)
                Exit Sub
            End If

            ' OwnerDraw makes the status bar raise DrawItem for this panel, and Refresh forces
            ' that draw, which sizes the progress bar over the panel before it is shown.
            StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw
            Me.StatusBar1.Refresh()
            ' Each stage sets Value and then calls PerformStep, so the bar shows one more than the
            ' value set. For example, Value = 2 displays 3. At the end, Value = 10 stays at 10
            ' because PerformStep does not go past Maximum.
            ProgressBar1.Maximum = 10
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True
            ProgressBar1.Value = 1
            ProgressBar1.PerformStep()

            ' The flags start False and are passed in CompareVersionFile's parameter order: exe,
            ' template, help, dll, online. A block below runs only if its flag is True after the
            ' call.
            Dim boolDllUpdate, boolExeUpdate, boolHelpUpdate, boolTempltUpdate, boolOnlineUpdate As Boolean
            If CompareVersionFile(boolExeUpdate, boolTempltUpdate, boolHelpUpdate, boolDllUpdate, boolOnlineUpdate) = False Then
                CleanDownloadedTrash(False, False, False)
                Exit Sub
            End If
            ProgressBar1.Value = 2
            ProgressBar1.PerformStep()

            If boolTempltUpdate Then
                '  Update data template  '
                m_Str_DowloadFileVersionFileName = gValiTestConst.WebUrl_DownloadSite & "Templates/template.zip"
                m_Str_LocalDowloadFileVersionFileName = g_strApplPath & "\Templates\template.mdb"
                ' Same pattern in every component block: copy to .bak with overwrite, then delete
                ' the original so the download writes a fresh file. If the download fails, the
                ' .bak is copied back. The .bak is left on disk either way.
                If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName) Then
                    System.IO.File.Copy(m_Str_LocalDowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName & ".bak", True)
                    System.IO.File.Delete(m_Str_LocalDowloadFileVersionFileName)
                End If
                If DownloadFromUrl(m_Str_DowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName) Then
                    ' Result lines are collected in m_Str_DowloadFileName. The first line has no
                    ' separator and later ones get vbCrLf. For example, if the template succeeds
                    ' and help fails, the text is two lines, and "failed to update" in it later
                    ' stops the version file from being replaced.
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = "The internal database template has been updated to the latest edition."
                    Else
                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & "The internal database template has been updated to the latest edition."
                    End If
                Else
                    If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName & ".bak") Then System.IO.File.Copy(m_Str_LocalDowloadFileVersionFileName & ".bak", m_Str_LocalDowloadFileVersionFileName, True)
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = "The internal database template failed to update to the latest edition."
                    Else

                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & "The internal database template failed to update to the latest edition."
                    End If
                End If
            End If

            ProgressBar1.Value = 3
            ProgressBar1.PerformStep()
            If boolHelpUpdate Then
                ' RunningAsSE picks the server folder for the help file, Updates.exe and the main
                ' executable. The template and EltaTix.dll use the same path in both cases.
                If RunningAsSE Then
                    m_Str_DowloadFileVersionFileName = gValiTestConst.WebUrl_DownloadSite & "ValiTestSE/help.chm"
                Else
                    m_Str_DowloadFileVersionFileName = gValiTestConst.WebUrl_DownloadSite & "ValiTest/help.chm"
                End If
                m_Str_LocalDowloadFileVersionFileName = g_strApplPath & "\Help\help.chm"
                If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName) Then
                    System.IO.File.Copy(m_Str_LocalDowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName & ".bak", True)
                    System.IO.File.Delete(m_Str_LocalDowloadFileVersionFileName)
                End If
                If DownloadFromUrl(m_Str_DowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName) Then
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = "The help file has been updated to the latest edition."
                    Else
                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & "The help file has been updated to the latest edition."
                    End If
                Else
                    If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName & ".bak") Then System.IO.File.Copy(m_Str_LocalDowloadFileVersionFileName & ".bak", m_Str_LocalDowloadFileVersionFileName, True)
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = "The help file failed to update to the latest edition."
                    Else

                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & "The help file failed to update to the latest edition."
                    End If
                End If
            End If

            ProgressBar1.Value = 4
            ProgressBar1.PerformStep()
            If boolDllUpdate Then
                m_Str_DowloadFileVersionFileName = gValiTestConst.WebUrl_DownloadSite & "EltaTix.dll"
                m_Str_LocalDowloadFileVersionFileName = g_strApplPath & "\EltaTix.dll"
                If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName) Then
                    System.IO.File.Copy(m_Str_LocalDowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName & ".bak", True)
                    System.IO.File.Delete(m_Str_LocalDowloadFileVersionFileName)
                End If
                If DownloadFromUrl(m_Str_DowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName) Then
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = "The EltaTix.dll file has been updated to the latest edition."
                    Else
                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & "The EltaTix.dll file has been updated to the latest edition."
                    End If
                Else
                    If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName & ".bak") Then System.IO.File.Copy(m_Str_LocalDowloadFileVersionFileName & ".bak", m_Str_LocalDowloadFileVersionFileName, True)
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = "The EltaTix.dll file failed to update to the latest edition."
                    Else

                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & "The EltaTix.dll file failed to update to the latest edition."
                    End If
                End If
            End If
            ProgressBar1.Value = 5
            ProgressBar1.PerformStep()
            If boolOnlineUpdate Then
                If RunningAsSE Then
                    m_Str_DowloadFileVersionFileName = gValiTestConst.WebUrl_DownloadSite & "ValiTestSE/Updates.exe"
                Else
                    m_Str_DowloadFileVersionFileName = gValiTestConst.WebUrl_DownloadSite & "ValiTest/Updates.exe"
                End If
                ' Updates.exe is refreshed before the executable block, so the launcher started at
                ' the end is the newly downloaded one when this step succeeds.
                m_Str_LocalDowloadFileVersionFileName = g_strApplPath & "\Updates.exe"
                If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName) Then
                    System.IO.File.Copy(m_Str_LocalDowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName & ".bak", True)
                    System.IO.File.Delete(m_Str_LocalDowloadFileVersionFileName)
                End If
                If DownloadFromUrl(m_Str_DowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName) Then
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = "The online updates executable file has been updated to the latest edition."
                    Else
                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & "The online updates executable file has been updated to the latest edition."
                    End If
                Else
                    If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName & ".bak") Then System.IO.File.Copy(m_Str_LocalDowloadFileVersionFileName & ".bak", m_Str_LocalDowloadFileVersionFileName, True)
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = "The online updates executable file failed to update to the latest edition."
                    Else

                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & "The online updates executable file failed to update to the latest edition."
                    End If
                End If
            End If

            ProgressBar1.Value = 6
            ProgressBar1.PerformStep()
            ' The new executable is saved as ValiTest.web beside the running one rather than
            ' overwriting it. There is no .bak and no restore here. boolDownloaded is set only
            ' when this download succeeds.
            If boolExeUpdate Then
                If RunningAsSE Then
                    m_Str_DowloadFileVersionFileName = gValiTestConst.WebUrl_DownloadSite & "ValiTestSE/ValiTest.exe"
                Else
                    m_Str_DowloadFileVersionFileName = gValiTestConst.WebUrl_DownloadSite & "ValiTest/ValiTest.exe"
                End If
                m_Str_LocalDowloadFileVersionFileName = g_strApplPath & "\ValiTest.web"
                If System.IO.File.Exists(m_Str_LocalDowloadFileVersionFileName) Then
                    System.IO.File.Delete(m_Str_LocalDowloadFileVersionFileName)
                End If
                If DownloadFromUrl(m_Str_DowloadFileVersionFileName, m_Str_LocalDowloadFileVersionFileName) Then
                    boolDownloaded = True
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = "The latest edition of " & EPI_ProductName_VT & " has been downloaded. Please click OK to start the self-update."
                    Else
                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & "The latest edition of " & EPI_ProductName_VT & " has been downloaded. Please click OK to start the self-update."
                    End If
                Else
                    If Len(m_Str_DowloadFileName) = 0 Then
                        m_Str_DowloadFileName = EPI_ProductName_VT & " failed to update to the latest edition."
                    Else

                        m_Str_DowloadFileName = m_Str_DowloadFileName & vbCrLf & EPI_ProductName_VT & " failed to update to the latest edition."
                    End If
                End If
            End If
            ' An empty message means every flag was False. The server version file is then copied
            ' over the local one, so the two versions agree.
            If Len(m_Str_DowloadFileName) = 0 Then
                MessageBox.Show("No need to update.", EPI_ProductName_VT & " Status", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                CleanDownloadedTrash(True, False, False)
                Exit Sub
            Else
                MessageBox.Show(m_Str_DowloadFileName)
                If boolDownloaded = False Then
                    ' With no new executable, the local version file is replaced only when no line
                    ' contains "failed to update". InStr returns 0 when the text is absent and,
                    ' under Option Compare Text, ignores case. If any line failed, the old version
                    ' file stays, so the next check flags the same components again.
                    CleanDownloadedTrash(InStr(m_Str_DowloadFileName, "failed to update") = 0, True, False)
                    Exit Sub
                End If
            End If

            ' Both branches above exit unless boolDownloaded is True, so execution reaches this
            ' point only when a new executable is waiting in ValiTest.web.
            Dim psi As New Process
            ProgressBar1.Value = 8
            ProgressBar1.PerformStep()
            If boolDownloaded Then
                Dim strApp, strVerFileName As String
                strApp = g_strApplPath & "\Updates.exe"
                strVerFileName = g_strApplPath & "\System\ValiTest.version"
                ' Both the local version file and Updates.exe must exist. The version file's path
                ' is passed as Updates.exe's argument. CleanDownloadedTrash is not called on the
                ' launch path, so WebValiTest.version and ValiTest.web are still on disk when
                ' Updates.exe starts.
                If Not System.IO.File.Exists(strVerFileName) Then
                    MessageBox.Show("System self updates failed." & vbCrLf & "File is missing: " & strVerFileName, _
                        EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    CleanDownloadedTrash(False, False, False)
                    Exit Sub
                ElseIf Not System.IO.File.Exists(strApp) Then
                    MessageBox.Show("System self updates failed." & vbCrLf & "File is missing: " & strApp, _
                        EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    CleanDownloadedTrash(False, False, False)
                    Exit Sub
                Else
                    psi.StartInfo.FileName = strApp
                    psi.StartInfo.Arguments = strVerFileName
                    psi.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    psi.Start()
                    ' Disposing releases this Process object only. The started Updates.exe keeps
                    ' running.
                    psi.Dispose()
                End If
            End If
            ProgressBar1.Value = 10
            ProgressBar1.PerformStep()
        Catch ex As Exception
            ' After an unexpected error, the local version file is deleted as well. The next
            ' update run then goes through CreateEmptyVersionFile and compares from scratch.
            CleanDownloadedTrash(False, False, True)
            MessageBox.Show(EPI_ProductName_VT & " auto-updates failed." & vbCrLf & Err.Description, _
                    "Error: " & Err.Number.ToString, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' The first flag copies the server version file over the local one, but only when both files
    ''' exist. The second flag shows any error from this cleanup. The third flag deletes the local
    ''' version file. The copy must come before WebValiTest.version is deleted, because that file is
    ''' its source.
    ''' </summary>
    Private Sub CleanDownloadedTrash(ByVal blnGivenReplaceOldVersionFile As Boolean, _
            ByVal blnGivenShowMoreErrMsgIfFailed As Boolean, ByVal blnGivenCleanOldVersionFile As Boolean)
        Dim strTempVersion, strPrimVersion As String

        Try
            ' Resets the UI itself because it is also called on early exits, before the caller's
            ' Finally runs.
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = False

            strPrimVersion = g_strApplPath & "\System\ValiTest.version"
            strTempVersion = g_strApplPath & "\System\WebValiTest.version"
            If blnGivenReplaceOldVersionFile And System.IO.File.Exists(strPrimVersion) And System.IO.File.Exists(strTempVersion) Then
                System.IO.File.Copy(strTempVersion, strPrimVersion, True)
            End If
            If blnGivenCleanOldVersionFile And System.IO.File.Exists(strPrimVersion) Then
                System.IO.File.Delete(strPrimVersion)
            End If

            If System.IO.File.Exists(strTempVersion) Then
                System.IO.File.Delete(strTempVersion)
            End If

            ' ValiTest.web is deleted on every call, so a downloaded executable survives only on
            ' the launch path, which never calls this method.
            strTempVersion = g_strApplPath & "\ValiTest.web"
            If System.IO.File.Exists(strTempVersion) Then
                System.IO.File.Delete(strTempVersion)
            End If
        Catch ex As Exception
            If blnGivenShowMoreErrMsgIfFailed Then
                MessageBox.Show(Err.Description, _
                    "Error: " & Err.Number.ToString, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fires only while StatusBarPanel1 is in OwnerDraw style. It places the progress bar exactly
    ''' over the panel's drawn bounds, so the bar follows the panel when the status bar is redrawn.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is StatusBarPanel1 Then
            Dim TargetBounds As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, _
                    sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = TargetBounds
        End If
    End Sub

End Class

Option Compare Text

Imports System.IO
Imports System.Threading

Partial Public Class frmUpdates

    ''' <summary>
    ''' The designer builds the controls in InitializeComponent. The form's Load handler then checks
    ''' the command line and scans for downloaded files, so nothing here depends on that having run.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The seven update flags start False. frmUpdates_Load sets each one to True when its matching
    ''' .web file sits next to this executable, and btnClose_Click reads them to choose which files
    ''' to copy.
    ''' </summary>
    Dim blnUpdateObviro As Boolean
    Dim blnUpdateDll_EpiClass As Boolean
    Dim blnUpdateDll_VT As Boolean
    Dim blnUpdateDll_RR As Boolean
    Dim blnUpdateDll_TDFL As Boolean
    Dim blnUpdateDll_Gigasoft As Boolean
    Dim blnUpdateDll_PEGRP32C As Boolean

    ''' <summary>
    ''' This value is put into every "System fatal error" message that btnClose_Click shows when a
    ''' pair of files is incomplete.
    ''' </summary>
    Public g_strSupportEmail As String = "support@vendor.example"

    ''' <summary>
    ''' Runs the whole update: it ends the TalneLio and Obviro processes, overwrites each flagged
    ''' file with its .web copy, restarts OBVIRO.exe, then removes the .web files. Every path
    ''' through the method ends with the form closing in the Finally block, including the Exit Sub
    ''' branches.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Dim CurrentProcesses As Process()
            Dim i As Int32         ' counter
            Dim ProcessCounter As Int32       ' existing processes

            ' 1. Close all trouble-makers (Obviro and its helper programs)
            ' (1) Retrieve current processes
            CurrentProcesses = Process.GetProcesses()
            ' The progress scale is built on the process count, so each stage below is a multiple
            ' of it. For example, with 120 processes the Maximum is 840, and the EltaTix stage
            ' sets the bar to CInt(180.0) = 180.
            ProcessCounter = CurrentProcesses.Length

            ' (1.1) Setting Progress bar
            StatusBar1.Controls.Add(Me.ProgressBar1)
            ' Making the panel owner-drawn raises StatusBar1_DrawItem, and that handler sizes
            ' ProgressBar1 to fit over this panel.
            StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
            ProgressBar1.Visible = True   ' Set Invisible when Parameterization complete
            ' PerformStep adds Step to Value and stops at Maximum. Because of that, the last stage
            ' at ProcessCounter * 7 still ends in range.
            ProgressBar1.Maximum = ProcessCounter * 7
            ProgressBar1.Step = 1

            ' (2) Search and kill obviro first!
            Try
                ' TalneLio processes are ended first, with one second after each kill. An
                ' exception here is only reported, and the update carries on with the Obviro loop
                ' below.
                For i = 0 To CurrentProcesses.Length - 1
                    If IsProgramProcess(CurrentProcesses(i), "TalneLio") Then
                        CurrentProcesses(i).Kill()
                        Thread.Sleep(1000)
                    End If
                Next
            Catch ex As Exception
                ' Inside a Catch block, Visual Basic fills the Err object from the caught
                ' exception, so Err.Description and Err.Number describe ex.
                MessageBox.Show(Err.Description, "Error " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' The whole copy-and-restart sequence sits inside the match on Obviro. It runs once
            ' for each running Obviro process found, and it doesn't run at all when none is found.
            For i = 0 To CurrentProcesses.Length - 1
                ' i is always below Length, and Length is at most a seventh of Maximum, so this
                ' assignment stays within the bar's range.
                ProgressBar1.Value = i
                ProgressBar1.PerformStep()
                ' (2.1) Search and kill X-factors one by one ...
                If IsProgramProcess(CurrentProcesses(i), "Obviro") Then
                    rtfStatus.Text = rtfStatus.Text + vbCrLf + vbCrLf + "Obviro is quiting for updates ..."
                    CurrentProcesses(i).Kill()
                    ' This jumps to the first of seven bands, each ProcessCounter wide. One band
                    ' is used per file stage.
                    ProgressBar1.Value = ProcessCounter
                    ProgressBar1.PerformStep()
                    ' The three-second pause comes after the kill and before any copy, which gives
                    ' the ended process time to let go of its files.
                    Thread.Sleep(3000)

                    ' (3) EltaTix.dll
                    If blnUpdateDll_EpiClass Then
                        ' Each file is paired with a .web copy in the same folder as this
                        ' executable. The .web file replaces the live file only when both are
                        ' present.
                        Dim dllFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\EltaTix.dll"
                        Dim webFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\EltaTix.web"

                        '    (i) check all dll file exists
                        If Not (File.Exists(dllFile)) Or Not (File.Exists(webFile)) Then
                            ' If either file of the pair is missing, the update stops here. Files
                            ' already copied in earlier stages stay replaced, and the cleanup
                            ' deletes every .web file without replacing the version file.
                            MessageBox.Show("System fatal error (EltaTix.dll). Please contact " + g_strSupportEmail + " for help.", "Obviro Updates Error: 5", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CleanDownloadedTrashAtUpdateWindow(False, False)
                            Me.Close()
                            Exit Sub
                        Else
                            ' (ii) change the progress bar
                            ProgressBar1.Value = CInt(ProcessCounter * 1.5)
                            ProgressBar1.PerformStep()
                            ' (Iii) Copy dll from web to real
                            If File.Exists(webFile) Then
                                ' Passing True lets File.Copy overwrite the live file. An
                                ' IOException here, for example when the file is still in use,
                                ' goes to the outer Catch.
                                File.Copy(webFile, dllFile, True)
                            End If
                        End If
                        rtfStatus.Text = rtfStatus.Text + vbCrLf + "EltaTix.dll is updated."
                    End If

                    ' This value is set after the EltaTix block whether or not that block ran, so
                    ' skipped files still move the bar forward.
                    ProgressBar1.Value = ProcessCounter * 2
                    ProgressBar1.PerformStep()
                    ' (4) RapidReport.dll
                    If blnUpdateDll_RR Then
                        ' The files are processed in a fixed order: EltaTix, RapidReport,
                        ' ValiTest, SensorDataFastLane, then the two files behind
                        ' blnUpdateDll_Gigasoft and blnUpdateDll_PEGRP32C, and OBVIRO.exe last.
                        ' That differs from the order listed in frmUpdates_Load.
                        Dim dllFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\RapidReport.dll"
                        Dim webFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\RapidReport.web"

                        '    (i) check all dll file exists
                        If Not (File.Exists(dllFile)) Or Not (File.Exists(webFile)) Then
                            ' Every failing pair shows the same error number, 5. Only the file
                            ' name in the text tells them apart.
                            MessageBox.Show("System fatal error (RapidReport.dll). Please contact " + g_strSupportEmail + " for help.", "Obviro Updates Error: 5", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CleanDownloadedTrashAtUpdateWindow(False, False)
                            Me.Close()
                            Exit Sub
                        Else
                            ' (ii) change the progress bar
                            ProgressBar1.Value = CInt(ProcessCounter * 2.5)
                            ProgressBar1.PerformStep()
                            ' (Iii) Copy dll from web to real
                            If File.Exists(webFile) Then
                                File.Copy(webFile, dllFile, True)
                            End If
                        End If
                        rtfStatus.Text = rtfStatus.Text + vbCrLf + "RapidReport.dll is updated."
                    End If

                    ' This marks the start of the third band, which belongs to ValiTest. For 120
                    ' processes the value is 360.
                    ProgressBar1.Value = ProcessCounter * 3
                    ProgressBar1.PerformStep()
                    ' (5) ValiTest.dll
                    If blnUpdateDll_VT Then
                        Dim dllFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\ValiTest.dll"
                        Dim webFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\ValiTest.web"

                        '    (i) check all dll file exists
                        If Not (File.Exists(dllFile)) Or Not (File.Exists(webFile)) Then
                            MessageBox.Show("System fatal error (ValiTest.dll). Please contact " + g_strSupportEmail + " for help.", "Obviro Updates Error: 5", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CleanDownloadedTrashAtUpdateWindow(False, False)
                            Me.Close()
                            Exit Sub
                        Else
                            ' (ii) change the progress bar
                            ProgressBar1.Value = CInt(ProcessCounter * 3.5)
                            ProgressBar1.PerformStep()
                            ' (Iii) Copy dll from web to real
                            If File.Exists(webFile) Then
                                File.Copy(webFile, dllFile, True)
                            End If
                        End If
                        rtfStatus.Text = rtfStatus.Text + vbCrLf + "ValiTest.dll is updated."
                    End If

                    ProgressBar1.Value = ProcessCounter * 4
                    ProgressBar1.PerformStep()
                    ' (6) Sensor Data Fast Lane
                    If blnUpdateDll_TDFL Then
                        ' The same existence check, progress step and overwrite are repeated for
                        ' this pair.
                        Dim dllFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\SensorDataFastLane.dll"
                        Dim webFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\SensorDataFastLane.web"

                        '    (i) check all dll file exists
                        If Not (File.Exists(dllFile)) Or Not (File.Exists(webFile)) Then
                            MessageBox.Show("System fatal error (SensorDataFastLane.dll). Please contact " + g_strSupportEmail + " for help.", "Obviro Updates Error: 5", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CleanDownloadedTrashAtUpdateWindow(False, False)
                            Me.Close()
                            Exit Sub
                        Else
                            ' (ii) change the progress bar
                            ProgressBar1.Value = CInt(ProcessCounter * 4.5)
                            ProgressBar1.PerformStep()
                            ' (Iii) Copy dll from web to real
                            If File.Exists(webFile) Then
                                File.Copy(webFile, dllFile, True)
                            End If
                        End If
                        rtfStatus.Text = rtfStatus.Text + vbCrLf + "SensorDataFastLane.dll is updated."
                    End If

                    ' The two files after this point share the band from ProcessCounter * 5 to
                    ' ProcessCounter * 6. That is why their midpoints are 5.3 and 5.6 rather than
                    ' .5.
                    ProgressBar1.Value = ProcessCounter * 5
                    ProgressBar1.PerformStep()

                    ' (7) Gigasoft.dll
                    If blnUpdateDll_Gigasoft Then
                        ' Update Gigasoft.pro essential
                        Dim dllFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\Gigasoft.ProEssentials.dll"
                        ' The pair is copied only when blnUpdateDll_Gigasoft is True.
                        Dim webFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\Gigasoft.ProEssentials.web"

                        '    (i) check all dll file exists
                        If Not (File.Exists(dllFile)) Or Not (File.Exists(webFile)) Then
                            MessageBox.Show("System fatal error (Gigasoft.ProEssentials.dll). Please contact " + g_strSupportEmail + " for help.", "Obviro Updates Error: 5", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CleanDownloadedTrashAtUpdateWindow(False, False)
                            Me.Close()
                            Exit Sub
                        Else
                            ' (ii) change the progress bar
                            ProgressBar1.Value = CInt(ProcessCounter * 5.3)
                            ProgressBar1.PerformStep()
                            ' (Iii) Copy dll from web to real
                            If File.Exists(webFile) Then
                                File.Copy(webFile, dllFile, True)
                            End If
                        End If
                        rtfStatus.Text = rtfStatus.Text + vbCrLf + "Gigasoft.ProEssentials.dll is updated."
                    End If

                    ' This block has no band reset of its own before it. It continues directly
                    ' from the previous file's position.
                    If blnUpdateDll_PEGRP32C Then
                        ' Update PEGRP32C.dll
                        Dim dllFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\PEGRP32C.dll"
                        Dim webFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\PEGRP32C.web"

                        '    (i) check all dll file exists
                        If Not (File.Exists(dllFile)) Or Not (File.Exists(webFile)) Then
                            MessageBox.Show("System fatal error (PEGRP32C.dll). Please contact " + g_strSupportEmail + " for help.", "Obviro Updates Error: 5", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CleanDownloadedTrashAtUpdateWindow(False, False)
                            Me.Close()
                            Exit Sub
                        Else
                            ' (ii) change the progress bar
                            ProgressBar1.Value = CInt(ProcessCounter * 5.6)
                            ProgressBar1.PerformStep()
                            ' (Iii) Copy dll from web to real
                            If File.Exists(webFile) Then
                                File.Copy(webFile, dllFile, True)
                            End If

                        End If

                        rtfStatus.Text = rtfStatus.Text + vbCrLf + "PEGRP32C.dll is updated."
                    End If

                    ' The sixth band covers the executable itself, which is replaced last, after
                    ' every library file.
                    ProgressBar1.Value = ProcessCounter * 6
                    ProgressBar1.PerformStep()
                    ' (8) Obviro.Exe
                    If blnUpdateObviro Then
                        ' Here dllFile names the program executable, not a library. The check and
                        ' the overwrite work the same way as for the files above.
                        Dim dllFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\OBVIRO.exe"
                        Dim webFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\OBVIRO.web"

                        '    (i) check all dll file exists
                        If Not (File.Exists(dllFile)) Or Not (File.Exists(webFile)) Then
                            ' If the executable pair is incomplete, the program is not restarted,
                            ' because this exits before the restart step.
                            MessageBox.Show("System fatal error (Obviro.exe). Please contact " + g_strSupportEmail + " for help.", "Obviro Updates Error: 5", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CleanDownloadedTrashAtUpdateWindow(False, False)
                            Me.Close()
                            Exit Sub
                        Else
                            ' (ii) change the progress bar
                            ProgressBar1.Value = CInt(ProcessCounter * 6.5)
                            ProgressBar1.PerformStep()
                            ' (Iii) Copy dll from web to real
                            If File.Exists(webFile) Then
                                File.Copy(webFile, dllFile, True)
                            End If
                        End If
                        rtfStatus.Text = rtfStatus.Text + vbCrLf + "Obviro.exe is updated."
                    End If

                    ' 2. Restart Obviro again
                    Dim toBeRunProcess As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "OBVIRO.exe")
                    ' For 120 processes this is CInt(804.0) = 804.
                    ProgressBar1.Value = CInt(ProcessCounter * 6.7)
                    ProgressBar1.PerformStep()
                    ' This waits after the last copy and before the new process starts.
                    Thread.Sleep(3000)    ' force to wait for 3 sec

                    ProgressBar1.Value = CInt(ProcessCounter * 6.9)
                    ProgressBar1.PerformStep()
                    ' The program is started from this executable's folder without arguments.
                    ' Whether OBVIRO.exe was just replaced or left as it was, it is restarted as
                    ' long as it was running when the loop matched it.
                    Dim runProcess As New Process()

                    runProcess.StartInfo.FileName = toBeRunProcess
                    runProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal

                    ' If Start throws, the outer Catch runs the cleanup with False, so the
                    ' downloaded version file is not copied over the current one.
                    runProcess.Start()

                    ' This is the top of the scale, 840 for 120 processes.
                    ProgressBar1.Value = ProcessCounter * 7
                    ProgressBar1.PerformStep()

                    ' Final Step : Take a break first before quit
                    Thread.Sleep(1000)

                End If
            Next
            ' keep the new version
            CleanDownloadedTrashAtUpdateWindow(True, False)
            ' 3. Turn off progress bar
            ProgressBar1.Visible = False

        Catch ex As Exception
            ' On any exception the downloaded files are discarded, and the version file is left
            ' unchanged.
            CleanDownloadedTrashAtUpdateWindow(False, False)
            MessageBox.Show(Err.Description, "Error " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block also runs after each Exit Sub above, so the form is closed and the
            ' cursor is reset on every path out.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ProgressBar1.Visible = False
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' True when the process runs the program strName (no extension) of this program's folder.
    ''' Windows names a process after its program file, in any letter case; Mono names every other
    ''' managed program mono-sgen, so there the program file is the first argument of the process's
    ''' command line (/proc/&lt;pid&gt;/cmdline) that is no option: a full path as it stands, a
    ''' relative one (from a working folder the program moves) found among the files the process
    ''' maps (/proc/&lt;pid&gt;/maps). A process that has ended, or another user's whose maps
    ''' can't be read, is no match.
    ''' </summary>
    Private Function IsProgramProcess(ByVal p As Process, ByVal strName As String) As Boolean
        ' Any other exception type is not caught here and passes to the caller. In btnClose_Click
        ' it reaches that method's Catch block.
        Try
            ' With Option Compare Text, this comparison already ignores case. UCase makes that
            ' explicit.
            If UCase(p.ProcessName) = UCase(strName) Then Return True
            ' Each process has a /proc/<id>/ folder on systems that provide one. Where that folder
            ' is absent, the test ends at the next line.
            Dim strProc As String = "/proc/" & p.Id.ToString & "/"
            ' A missing cmdline file, as on Windows or for a process that has ended, means no
            ' match once the name test has failed.
            If Not File.Exists(strProc & "cmdline") Then Return False
            ' The expected program path is built from this executable's folder with "/"
            ' separators, then made absolute and upper-cased. For example, /opt/app plus Obviro
            ' gives /OPT/APP/OBVIRO.EXE.
            Dim strProgram As String = UCase(Path.GetFullPath((Path.GetDirectoryName(Application.ExecutablePath) + "\" + strName + ".exe").Replace("\", "/")))
            ' The cmdline file separates arguments with NUL characters. Skip(1) drops the runtime
            ' itself. A trailing NUL leaves an empty last item, which returns False below.
            For Each strArg As String In File.ReadAllText(strProc & "cmdline").Split(ChrW(0)).Skip(1)
                ' Only the first argument that is not an option is judged. The loop returns as
                ' soon as it finds one.
                If Not strArg.StartsWith("-") Then
                    Dim strFile As String = strArg.Replace("\", "/")
                    ' An absolute argument is compared as a full upper-cased path with the
                    ' expected path.
                    If Path.IsPathRooted(strFile) Then Return UCase(Path.GetFullPath(strFile)) = strProgram
                    ' A relative argument matches only if its file name agrees and some line of
                    ' the maps file ends with a space and the expected full path. EndsWith ignores
                    ' Option Compare Text, so both sides are upper-cased.
                    Return UCase(Path.GetFileName(strFile)) = Path.GetFileName(strProgram) AndAlso _
                        File.ReadAllLines(strProc & "maps").Any(Function(strLine) UCase(strLine).EndsWith(" " & strProgram))
                End If
            Next
        Catch exEnded As InvalidOperationException
        Catch exEnded As IOException
        Catch exOtherUser As UnauthorizedAccessException
        End Try
        ' This is reached when every argument is an option, or when the process ended or could not
        ' be read.
        Return False
    End Function

    ''' <summary>
    ''' Accepts a start only when the single argument names this folder's System\Obviro.version
    ''' file. It then records which .web files exist and lists them for the user.
    ''' </summary>
    Private Sub frmUpdates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Mono gives the command line with the exe unquoted: quote it as Windows does, so the
            ' lengths below hold.
            Dim strCommandLine As String = Environment.CommandLine
            ' Mid skips as many characters as the executable path has. For example, /a/u.exe
            ' /a/System/Obviro.version becomes "/a/u.exe" /a/System/Obviro.version.
            If Not strCommandLine.StartsWith("""") Then strCommandLine = """" & Application.ExecutablePath & """" & Mid(strCommandLine, Len(Application.ExecutablePath) + 1)
            ' check call flows
            If (Len(strCommandLine) = Len(Application.ExecutablePath) + 2) Or (Len(strCommandLine) = Len(Application.ExecutablePath) + 3) Then
                ' Call without any parameters, must be something went wrong.
                MessageBox.Show("You are not supposed to run it directly here.", "Obviro Updates Error: 1", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Me.Close does not leave this handler. The .web scan below still runs after each
                ' error message.
                Me.Close()
            Else
                ' Starting at path + 4 skips both quotes and one space. The whole rest, including
                ' any spaces, is taken as the version file path.
                Dim strTempCommand As String = Mid(strCommandLine, Len(Application.ExecutablePath) + 4)
                Dim strLocationOfObviroVersionFile As String

                strLocationOfObviroVersionFile = strTempCommand
                If Len(strLocationOfObviroVersionFile) = 0 Then
                    ' Call without 2nd parameter
                    MessageBox.Show("You are not supposed to run it directly here.", "Obviro Updates Error: 2", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' This case is reached when the quoted path is followed by more than one
                    ' character but the text after the separating space is empty.
                    Me.Close()
                ElseIf Not (File.Exists(strLocationOfObviroVersionFile)) Then
                    ' 2nd parameter makes no sense 
                    MessageBox.Show("You are not supposed to run it directly here.", "Obviro Updates Error: 3", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The argument is passed to File.Exists unchanged. If it is quoted, the quotes
                    ' are part of the tested path, so the check fails.
                    Me.Close()
                Else
                    ' Ok, qualified
                    ' Close it if it is very old or not current used version file
                    Dim strCurrentVersionLocation As String = Path.GetDirectoryName(Application.ExecutablePath) + "\System\Obviro.version"
                    ' "/" and "\" count as the same separator (the About windows hand on the path made with the system's).
                    If strCurrentVersionLocation.Replace("/", "\").ToUpper <> strLocationOfObviroVersionFile.Replace("/", "\").ToUpper Then
                        ' unknown version file origin, close
                        MessageBox.Show("You are not supposed to run it directly here.", "Obviro Updates Error: 4", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The comparison ignores case and treats "/" and "\" as the same, so only
                        ' the location has to agree.
                        Me.Close()
                    End If
                End If

            End If

            ' The counter numbers the displayed list from 1. It only increases when a .web file is
            ' found.
            Dim intCounter As Integer = 1
            Dim strList As String = ""

            ' The same file names are checked later by btnClose_Click and deleted by
            ' CleanDownloadedTrashAtUpdateWindow. The three lists must be kept in step.
            Dim webFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\OBVIRO.web"
            If File.Exists(webFile) Then

                ' This flag makes btnClose_Click replace OBVIRO.exe. That happens last, after the
                ' libraries.
                blnUpdateObviro = True

                strList = strList + intCounter.ToString + ". Obviro.exe" + vbCrLf
                intCounter += 1
            End If

            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\EltaTix.web"
            If File.Exists(webFile) Then

                ' The flag name differs from the file it controls, which is EltaTix.
                blnUpdateDll_EpiClass = True

                strList = strList + intCounter.ToString + ". EltaTix.Dll" + vbCrLf
                intCounter += 1
            End If

            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\ValiTest.web"
            If File.Exists(webFile) Then

                blnUpdateDll_VT = True

                strList = strList + intCounter.ToString + ". ValiTest.Dll" + vbCrLf
                intCounter += 1
            End If

            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\RapidReport.web"
            If File.Exists(webFile) Then

                blnUpdateDll_RR = True

                strList = strList + intCounter.ToString + ". RapidReport.Dll" + vbCrLf
                intCounter += 1
            End If

            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\SensorDataFastLane.web"
            If File.Exists(webFile) Then

                blnUpdateDll_TDFL = True

                strList = strList + intCounter.ToString + ". SensorDataFastLane.Dll" + vbCrLf
                intCounter += 1
            End If

            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\Gigasoft.ProEssentials.web"
            If File.Exists(webFile) Then

                blnUpdateDll_Gigasoft = True

                strList = strList + intCounter.ToString + ". Gigasoft.ProEssentials.Dll" + vbCrLf
                intCounter += 1
            End If

            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\PEGRP32C.web"
            If File.Exists(webFile) Then

                blnUpdateDll_PEGRP32C = True

                strList = strList + intCounter.ToString + ". PEGRP32C.DLL" + vbCrLf
                intCounter += 1
            End If

            ' If no .web file exists, the list is empty and only the heading and the prompt are
            ' shown.
            Dim strDisplay As String = "Files to be updated: " & vbCrLf & vbCrLf & strList & vbCrLf + "Click OK to continue, click CANCEL to quit."
            rtfStatus.Text = strDisplay


        Catch ex As Exception
            ' This title shows "System Error" with an Information icon, while the other handlers
            ' use "Error" with an Error icon.
            MessageBox.Show(Err.Description, "System Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Discards every downloaded file without replacing the version file. This is the only caller
    ''' that asks for cleanup failures to be reported.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clean what you just downloaded and close,
        CleanDownloadedTrashAtUpdateWindow(False, True)
        Me.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' This is raised only for owner-drawn panels. It keeps ProgressBar1 positioned over
    ''' StatusBarPanel2 whenever that panel is redrawn.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem

        ' This event handler draws the custom ProgressBar when the panel is drawn.
        If sbdevent.Panel Is StatusBarPanel2 Then
            ' Calculate the ProgressBar size and resize it.

            Dim r As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)

            ' The panel bounds are in StatusBar1 coordinates, and that matches the parent
            ' btnClose_Click gave the bar.
            ProgressBar1.Bounds = r

        End If

    End Sub

    ''' <summary>
    ''' The first flag decides whether the downloaded WebObviro.version replaces OBVIRO.version. The
    ''' second decides whether a failure is reported. Either way, every .web file and the downloaded
    ''' version file are deleted.
    ''' </summary>
    Private Sub CleanDownloadedTrashAtUpdateWindow(ByVal blnGivenReplaceOldVersionFile As Boolean, ByVal blnGivenShowMoreErrMsgIfFailed As Boolean)
        ' 1. Reset cursor and hide progress bar
        Try
            ' The cursor and the bar are reset first, so they are back to normal even if a later
            ' delete fails.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ProgressBar1.Visible = False

            ' Replace Obviro.version file by web one
            Dim strDestFile As String = Path.GetDirectoryName(Application.ExecutablePath) + "\System\OBVIRO.version"
            Dim webFile As String
            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\System\WebObviro.version"
            ' The version file is replaced only when asked to and when both files exist. A missing
            ' current version file is never created from the downloaded one.
            If blnGivenReplaceOldVersionFile And File.Exists(strDestFile) And File.Exists(webFile) Then
                File.Copy(webFile, strDestFile, True)
            End If

            ' Delete Web Obviro.version file
            If File.Exists(webFile) Then File.Delete(webFile)

            ' Delete Web Obviro.exe file
            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\OBVIRO.web"
            ' All deletes share one Try block, so an exception on one file leaves the files after
            ' it in place.
            If File.Exists(webFile) Then File.Delete(webFile)

            ' EltaTix.web
            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\EltaTix.web"
            If File.Exists(webFile) Then File.Delete(webFile)

            ' RapidReport.web
            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\RapidReport.web"
            If File.Exists(webFile) Then File.Delete(webFile)

            ' ValiTest.web
            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\ValiTest.web"
            If File.Exists(webFile) Then File.Delete(webFile)

            ' Sensor Data Fast Lane.web
            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\SensorDataFastLane.web"
            If File.Exists(webFile) Then File.Delete(webFile)

            ' Gigasoft.ProEssentials.web
            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\Gigasoft.ProEssentials.web"
            If File.Exists(webFile) Then File.Delete(webFile)

            ' PEGRP32C.web
            webFile = Path.GetDirectoryName(Application.ExecutablePath) + "\PEGRP32C.web"
            If File.Exists(webFile) Then File.Delete(webFile)

        Catch ex As Exception
            If blnGivenShowMoreErrMsgIfFailed Then
                ' Only btnCancel_Click passes True. From the other callers, a cleanup failure is
                ' silent.
                MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Sub

End Class

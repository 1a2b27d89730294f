' Runs a tray news window. On load it allows only one running copy, uses the command line and
' saved presets to decide whether to keep running, starts a two-hour timer, checks for newer news
' and shows the last locally stored item. News is held in two lists: aLocalNews is read from
' WebNews.xml and aInstantWebNews from WebNewsLatest.xml. CheckWebNewsNow reloads both lists,
' copies the latest file over the local one when its last item is newer, and asks CheckAlertRank
' whether to pop the window up. intGlobalCurrentIndex is shared by the display and the arrow
' buttons, and the window hides instead of closing unless CloseMySelfForSure is set first.
Option Compare Text

Imports System.Windows.Forms
Imports EltaTix
Imports System.Diagnostics


Partial Public Class frmEpiLiveMain
    Inherits System.Windows.Forms.Form

    Private m_blnCalledByObviroSystemStartUp As Boolean
    Private m_blnCalledByUser As Boolean
    Private m_intCurrentBuildNumber As Integer
    ''' <summary>
    ''' Backs CloseMySelfForSure, which frmMain_Closing reads to choose between hiding and really
    ''' closing.
    ''' </summary>
    Private m_blnblnRealClose As Boolean
    ''' <summary>
    ''' ArrayList items are Object, so members such as NewsTitle and NewerThan are bound at run time
    ''' and fail only when reached.
    ''' </summary>
    Private aLocalNews As New ArrayList
    Private aInstantWebNews As New ArrayList
    ''' <summary>
    ''' Position in aLocalNews of the item on screen; -1 means nothing has been chosen and
    ''' displayWebNews does nothing.
    ''' </summary>
    Private intGlobalCurrentIndex As Integer
    ''' <summary>
    ''' &amp;H11 is the Windows message sent when the session is ending.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = &H11
    ''' <summary>
    ''' Stays False until Load finishes, so the Setup menu item does nothing while startup is still
    ''' running.
    ''' </summary>
    Private blnStartReact As Boolean


#Region "Accessors"
    Public Property CalledByObviroSystemStartUp() As Boolean
        Get
            CalledByObviroSystemStartUp = m_blnCalledByObviroSystemStartUp
        End Get
        Set(ByVal Value As Boolean)
            m_blnCalledByObviroSystemStartUp = Value
        End Set
    End Property
    Public Property CalledByUser() As Boolean
        Get
            CalledByUser = m_blnCalledByUser
        End Get
        Set(ByVal Value As Boolean)
            m_blnCalledByUser = Value
        End Set
    End Property
    Public Property CurrentBuildNumber() As Integer
        Get
            CurrentBuildNumber = m_intCurrentBuildNumber
        End Get
        Set(ByVal Value As Integer)
            m_intCurrentBuildNumber = Value
        End Set
    End Property
    Public Property CloseMySelfForSure() As Boolean
        Get
            CloseMySelfForSure = m_blnblnRealClose
        End Get
        Set(ByVal Value As Boolean)
            m_blnblnRealClose = Value
        End Set
    End Property
#End Region

#Region "WINDOWS SHUTDOWN"
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' End stops the process at once without running the Closing handler, so the tray icon is
        ' hidden here first to avoid a leftover icon.
        If m.Msg = WM_QUERYENDSESSION Then
            NotifyIcon1.Visible = False
            End
        End If
        MyBase.WndProc(m)
    End Sub
#End Region 'WINDOWS SHUTDOWN

#Region "LOAD UP"
    Private Sub frmEpiLiveMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.blnStartReact = False


            Dim intEpiLiveProcessCount As Integer = 0
            Dim epi As System.Diagnostics.Process
            ' The count includes this process, so more than one match means another instance is
            ' already running and this one quits.
            For Each epi In Process.GetProcesses()
                If IsProgramProcess(epi, "TalneLio") Then
                    intEpiLiveProcessCount += 1
                End If
            Next
            If intEpiLiveProcessCount > 1 Then
                NotifyIcon1.Visible = False
                End
            End If

            ' These paths must be set before ReadPreSetValues and the news calls below, which take
            ' the files from the application folder.
            g_strAppPath = IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            g_strLocalWebNewsPath = g_strAppPath & "\WebNews.xml"
            Me.CurrentBuildNumber = GetCurrentBuildNumber()

            Me.CalledByObviroSystemStartUp = False
            Me.CalledByUser = False
            Dim strLaunchedSource As String = ""
            Dim strCalledByUserOrNot As String = ""
            Dim aryCmds() As String = Nothing
            aryCmds = Environment.GetCommandLineArgs()
            ' Only a single argument is read, so launches with no argument or with two or more
            ' count as Windows startups.
            If aryCmds.Length = 2 Then
                strCalledByUserOrNot = aryCmds(1).ToString()
                If Len(strCalledByUserOrNot) > 0 Then
                    ' The argument is converted to Boolean. "True" marks a user launch and "False"
                    ' a Obviro startup; any other text throws and ends in the load error handler
                    ' below.
                    If strCalledByUserOrNot Then
                        'called by user
                        Me.CalledByUser = True
                    Else
                        ' called by Obviro Startups
                        Me.CalledByObviroSystemStartUp = True
                    End If
                Else
                    ' called by Windows Startups
                End If
            End If

            ReadPreSetValues()
            ' An Obviro startup keeps running only if gRunItWhenEpiphinyStarts is set. A launch
            ' with no argument needs gRunItWhenWindowsStarts. A user launch always continues.
            If Me.CalledByObviroSystemStartUp Then
                If gRunItWhenEpiphinyStarts = False Then
                    NotifyIcon1.Visible = False
                    End
                End If
            Else
                If Me.CalledByUser Then
                Else
                    If gRunItWhenWindowsStarts = False Then
                        NotifyIcon1.Visible = False
                        End
                    End If
                End If
            End If

            CreateTimer()
            Me.Location = New Point(120, 60)
            Me.Size = New System.Drawing.Size(400, 228)
            ' The index is reset here so that displayWebNews shows nothing until a load below
            ' succeeds.
            intGlobalCurrentIndex = -1

            Dim blnCrashNow As Boolean = False
            ' The process ends only when both the online check and the local load fail; if either
            ' works, the window stays up.
            If CheckWebNewsNow() = False Then
                blnCrashNow = True
            End If
            If LoadUpWebNews(aLocalNews, g_strLocalWebNewsPath) = True Then
                ' Shows the last item first. For example, with 5 items the index becomes 4, so
                ' Forward is blocked and Backward goes to 3.
                intGlobalCurrentIndex = aLocalNews.Count - 1
                displayWebNews()
            Else
                If blnCrashNow Then
                    NotifyIcon1.Visible = False
                    End
                End If
            End If

            Me.blnStartReact = True

        Catch ex As Exception
            MessageBox.Show("TalneLio Loadup Error: " & vbCrLf & Err.Description, Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Setting the flag before Close makes frmMain_Closing let the form really close
            ' instead of hiding it.
            Me.CloseMySelfForSure = True
            Me.Close()
        End Try
    End Sub
#End Region 'LOAD UP

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing through the window's own close box only hides the form to the tray; cmnuQuit and
        ' the load error path set the flag to really close.
        If CloseMySelfForSure = False Then
            e.Cancel = True
            Me.Hide()
        Else
            NotifyIcon1.Visible = False
        End If
    End Sub

#Region "NextNext"
    Private Sub btnOptionsForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsForward.Click
        If intGlobalCurrentIndex < aLocalNews.Count - 1 Then
            intGlobalCurrentIndex += 1
            displayWebNews()
        End If

    End Sub
    Private Sub btnOptionsBackward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsBackward.Click
        ' Never moves below 0, so index 0 is the first item and Backward stops there.
        If intGlobalCurrentIndex >= 1 Then
            intGlobalCurrentIndex -= 1
            displayWebNews()
        End If
    End Sub
#End Region 'NextNext

#Region "CheckWebBtn"
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Try
            'IF this webnews is not a confirmed NewsJob
            If PictureBox1.Tag Is Nothing OrElse Len(PictureBox1.Tag.ToString) = 0 Then
                Exit Sub
            End If

            Dim linkUri As Uri = Nothing
            ' Only absolute http or https links are passed to Process.Start; any other text in the
            ' Tag gets the message instead of being launched.
            If Not Uri.TryCreate(PictureBox1.Tag.ToString(), UriKind.Absolute, linkUri) OrElse _
               (linkUri.Scheme <> Uri.UriSchemeHttp AndAlso linkUri.Scheme <> Uri.UriSchemeHttps) Then
                MessageBox.Show("Unable to open link that was clicked.")
                Exit Sub
            End If

            System.Diagnostics.Process.Start(linkUri.AbsoluteUri)

        Catch ex As Exception
            MessageBox.Show("Unable to open link that was clicked.")
        End Try
    End Sub
    Private Sub btnWebLive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWebLive.Click

        ' The list is reloaded, but the index and the text on screen are left as they were.
        If DownLoadWebNews(g_strLocalWebNewsPath) = True Then
            LoadUpWebNews(aLocalNews, g_strLocalWebNewsPath)
        End If
    End Sub
#End Region 'CheckWebBtn


#Region "CONTEXT MENU"
    Private Sub NotifyIcon1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
        If e.Button = MouseButtons.Left Then
            If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
            Me.Show()
            Me.Focus()
        End If
    End Sub
    Private Sub cmnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuQuit.Click
        Dim dlgYN As DialogResult = MessageBox.Show("Exit TalneLio now?", "TalneLio", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If dlgYN = DialogResult.Yes Then
            Me.CloseMySelfForSure = True
            Me.Close()
        End If
    End Sub
    Private Sub cmnuShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShow.Click
        Try
            If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
            Me.Show()
            Me.Focus()
        Catch ex As Exception
            ' Nothing ...
        End Try
    End Sub
    Private Sub cmunHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmunHide.Click
        Me.Hide()
    End Sub
    Private Sub cmnuSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetup.Click
        Try
            ' Ignored until Load has finished, so the dialog cannot open over a half-initialised
            ' form.
            If Me.blnStartReact = False Then Exit Sub
            Dim frmSetupDialog As New frmSetup
            frmSetupDialog.ShowDialog()
        Catch ex As Exception
            ' Nothing
        End Try

    End Sub
#End Region 'CONTEXT MENU

#Region "ROLE"
    Private Sub CreateTimer()
        ' The timer is a local variable and is never stopped here; it keeps raising Elapsed every
        ' two hours.
        Dim timer1 As New System.Timers.Timer

        timer1.Interval = 7200000 '2 hours. mSecs 
        ' The check changes the window, so Elapsed is raised on the window's thread.
        timer1.SynchronizingObject = Me
        timer1.Enabled = True
        AddHandler timer1.Elapsed, AddressOf Timer1_Elapsed

    End Sub
    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ' The Boolean result is dropped, so a failed timed check changes nothing beyond what
        ' CheckWebNewsNow itself did.
        Call CheckWebNewsNow()
    End Sub
    Private Function CheckWebNewsNow() As Boolean
        Try
            ' The return here is still inside Try, so Finally runs and re-enables the buttons on
            ' every exit path.
            If CheckInternetConnection() = False Then
                Return False
            End If


            rtfTips.Text = "Loading updates ..."

            btnOptionsBackward.Enabled = False
            btnOptionsForward.Enabled = False
            btnWebLive.Enabled = False


            Me.CurrentBuildNumber = GetCurrentBuildNumber()

            Dim g_strLocalInstantWebNewsPath As String = g_strAppPath & "\WebNewsLatest.xml"
            ' Any earlier copy of the latest file is deleted before that path is loaded into
            ' aInstantWebNews.
            If IO.File.Exists(g_strLocalInstantWebNewsPath) Then IO.File.Delete(g_strLocalInstantWebNewsPath)
            If LoadUpWebNews(aInstantWebNews, g_strLocalInstantWebNewsPath) = False Then
                Return False
            End If

            If LoadUpWebNews(aLocalNews, g_strLocalWebNewsPath) = False Then
                Return False
            End If
            ' VB Or evaluates both sides; the check makes sure both last indexes used below exist.
            If aLocalNews.Count = 0 Or aInstantWebNews.Count = 0 Then
                Return False
            End If

            ' Only the last item of each list is compared. The local file is replaced only when
            ' the latest last item is newer.
            If aInstantWebNews(aInstantWebNews.Count - 1).NewerThan(aLocalNews(aLocalNews.Count - 1)) Then
                'replace the webnews.xml
                IO.File.Copy(g_strLocalInstantWebNewsPath, g_strLocalWebNewsPath, True)
            End If

            ' aLocalNews is not reloaded after the copy above, so CheckAlertRank compares against
            ' the list as it was before the file was replaced.
            If Me.CheckAlertRank() Then
                If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
                Me.Show()
                Me.Focus()
            Else
                Me.Hide()
            End If
            rtfTips.Text = "Latest webNews is checked." & vbCrLf & Now.ToLongTimeString
            Return True
        Catch ex As Exception
            Return False
        Finally
            btnOptionsBackward.Enabled = True
            btnOptionsForward.Enabled = True
            btnWebLive.Enabled = True
        End Try
    End Function
    Private Function displayWebNews() As Boolean
        Try
            ' Protects the Item calls below from index -1 and from an index past the end. For
            ' example, with Count 3 and index 3 the method returns False.
            If aLocalNews.Count < 1 Or intGlobalCurrentIndex = -1 Then
                Return False
            End If
            If aLocalNews.Count - 1 < intGlobalCurrentIndex Then
                Return False
            End If

            lblTitle.ForeColor = Color.Black
            lblTitle.Text = aLocalNews.Item(intGlobalCurrentIndex).NewsTitle
            rtfTips.Text = aLocalNews.Item(intGlobalCurrentIndex).NewsHeadLine
            PictureBox1.Tag = aLocalNews.Item(intGlobalCurrentIndex).NewsLink
            ' A title turns red only for a red-alert update or internal item that names a higher
            ' build. For example, with current build 120 and subject "125" the title is red. A
            ' subject that is not numeric makes CInt throw after the title and text are already
            ' set.
            If aLocalNews.Item(intGlobalCurrentIndex).NewsAsRedAlert And (aLocalNews.Item(intGlobalCurrentIndex).NewsCategory.ToUpper = "SystemUpdates".ToUpper Or aLocalNews.Item(intGlobalCurrentIndex).NewsCategory.ToUpper = "SystemInternal".ToUpper) Then
                If CInt(aLocalNews.Item(intGlobalCurrentIndex).NewsSubjectName) > Me.CurrentBuildNumber Then
                    lblTitle.ForeColor = Color.Red
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show("@[displayWebNews]" & vbCrLf & Err.Description, Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Private Function CheckAlertRank() As Boolean
        Try
            If aLocalNews.Count = 0 Or aInstantWebNews.Count = 0 Then
                Return False
            End If

            Dim i As Integer

            ' First rule: any red-alert update or internal item in the latest list that names a
            ' build above the current one triggers an alert, wherever it sits in the list.
            For i = 0 To aInstantWebNews.Count - 1 Step 1
                If aInstantWebNews.Item(i).NewsAsRedAlert Then
                    If (aInstantWebNews.Item(i).NewsCategory.ToUpper = "SystemUpdates".ToUpper Or aInstantWebNews.Item(i).NewsCategory.ToUpper = "SystemInternal".ToUpper) Then
                        If CInt(aInstantWebNews.Item(i).NewsSubjectName) > Me.CurrentBuildNumber Then
                            Return True
                        End If
                    End If
                End If
            Next

            ' VB And evaluates both sides. This is safe because the emptiness check above ensures
            ' both last indexes exist.
            If aInstantWebNews.Count > aLocalNews.Count And aInstantWebNews.Item(aInstantWebNews.Count - 1).NewerThan(aLocalNews.Item(aLocalNews.Count - 1)) Then
                ' Second rule: scans the latest list from the local list's last index upward. For
                ' example, with 3 local and 5 latest items, i runs 2, 3 and 4, looking for a
                ' red-alert Project item.
                For i = aLocalNews.Count - 1 To aInstantWebNews.Count - 1 Step 1
                    If aInstantWebNews.Item(i).NewsAsRedAlert Then
                        'Instant webnews as red alert should be only for the important PROJECT STUFF
                        If aInstantWebNews.Item(i).NewsCategory.ToUpper() = "Project".ToUpper Then
                            Return True
                        End If
                    End If
                Next
            End If

            Return False

        Catch ex As Exception
            MessageBox.Show("@[CheckAlertRank]" & vbCrLf & Err.Description, Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region 'ROLE

End Class

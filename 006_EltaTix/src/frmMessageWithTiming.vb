' A message dialog that closes itself after a set number of seconds, showing a title, a message
' and optional details revealed by a link. Load reads the public properties once, so they must be
' set before the form is shown. A progress bar is placed in an owner-drawn status bar panel. A
' two-second timer advances a counter until it reaches the configured seconds. Clicking status bar
' panels copies the text or pauses the countdown.
Option Compare Text
Option Explicit On
Option Strict On

Public Class frmMessageWithTiming

    Private strTitle As String = ""
    Private strMsg As String = ""
    Private strMsgDetails As String = ""
    ''' <summary>
    ''' The default of 1 means the first tick (counter 4) closes the form.
    ''' </summary>
    Private intLastTimeInSeconds As Integer = 1

    ''' <summary>
    ''' Elapsed seconds. It starts at 2 and grows by 2 on each tick.
    ''' </summary>
    Private intStepValue As Integer

    Private blnPaused As Boolean = False

    Public Property UserAssignedTitle() As String
        Get
            Return strTitle
        End Get
        Set(ByVal Value As String)
            strTitle = Value
        End Set
    End Property
    Public Property UserAssignedMessage() As String
        Get
            Return strMsg
        End Get
        Set(ByVal Value As String)
            strMsg = Value
        End Set
    End Property
    Public Property UserAssignedMessageInDetails() As String
        Get
            Return strMsgDetails
        End Get
        Set(ByVal Value As String)
            strMsgDetails = Value
        End Set
    End Property

    Public Property UserAssignedLastTimeInSeconds() As Integer
        Get
            Return intLastTimeInSeconds
        End Get
        Set(ByVal Value As Integer)
            intLastTimeInSeconds = Value
        End Set
    End Property

    Private Sub frmMessageWithTiming_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Without details there is nothing to reveal, so the link is hidden.
            If Len(UserAssignedMessageInDetails) = 0 Then
                lnkDetails.Visible = False
            End If

            Me.Text = UserAssignedTitle
            Me.rtbMessage.Text = UserAssignedMessage

            ' The bar is hosted inside the status bar. Owner-drawing the panel raises DrawItem,
            ' which moves the bar onto that panel's bounds.
            Me.StatusBar1.Controls.Add(ProgressBar1)
            stpMessage.Style = StatusBarPanelStyle.OwnerDraw

            StatusBar1.Refresh()

            ' The 2000 ms interval matches the step of 2, so the counter tracks seconds.
            Timer1.Interval = 2000
            Timer1.Enabled = True

            intStepValue = 2

            ProgressBar1.Visible = True
            ProgressBar1.Minimum = intStepValue
            ProgressBar1.Maximum = UserAssignedLastTimeInSeconds

            Timer1.Start()

            blnPaused = False

        Catch ex As Exception
            ' Any setup failure closes the dialog instead of showing it half-initialised.
            Me.Close()
        End Try
    End Sub


    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) _
        Handles StatusBar1.DrawItem
        Dim rc As Rectangle

        Try
            If sbdevent.Panel Is stpMessage Then
                ' Set the bounds of the rectangle to the size of the panel
                ' we are drawing in.
                rc = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, _
                                    sbdevent.Bounds.Width, sbdevent.Bounds.Height)

                ' This runs on every redraw, so the bar follows the panel when the form is
                ' resized.
                ProgressBar1.Bounds = rc
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If blnPaused Then
                Exit Sub
            End If

            ' With 10 seconds, ticks yield 4, 6 and 8 on the bar; the fourth tick yields 10 and
            ' closes, about 8 seconds after load.
            intStepValue += 2

            If intStepValue >= UserAssignedLastTimeInSeconds Then
                Me.Close()
            Else
                ' Only values below the maximum reach here, and they are at least 4, above the
                ' minimum of 2.
                Me.ProgressBar1.Value = intStepValue
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub lnkDetails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDetails.LinkClicked
        Try
            ' The details are appended only once, because the visited flag is set after the first
            ' click.
            If Not Me.lnkDetails.LinkVisited Then
                Me.rtbMessage.Text += ControlChars.CrLf & ControlChars.CrLf & UserAssignedMessageInDetails
            End If

            Me.lnkDetails.LinkVisited = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is Me.stpFront Then
                ' Copies whatever is shown, including details if they were appended.
                Clipboard.SetDataObject(rtbMessage.Text)
            ElseIf e.StatusBarPanel Is Me.stpOptions Then
                ' While paused, the timer keeps ticking but each tick exits early, so the
                ' countdown freezes. The panel text shows the action the next click will take.
                If blnPaused Then
                    blnPaused = False
                    stpOptions.Text = " | | "
                Else
                    blnPaused = True
                    stpOptions.Text = " > "
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
End Class

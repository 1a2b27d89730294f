' Lets the user choose between the default license and a license file picked from disk, and
' exposes the choice through SelectedELFPath, which is empty for the default. Every close passes
' through the FormClosing handler, whether it comes from the OK button or from picking a file
' through the link. That handler asks AfterSelection to validate the choice and cancels the close
' when it fails. A ring of twenty status messages is stepped through by the back and next panels,
' and a progress bar is kept over the message panel.
Imports System.IO
Imports System.Reflection

Public Class frmOpenELF
    'Status Bar related variables:
    Dim strAllMsgs(19) As String
    ''' <summary>
    ''' Numbers error messages only, and is not reset when the ring wraps.
    ''' </summary>
    Dim intErrMsgCount As Integer
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer

    ''' <summary>
    ''' An empty string means the default license; otherwise this holds the full path of the chosen
    ''' file.
    ''' </summary>
    Private m_strELFPath As String = ""
    Public Property SelectedELFPath() As String
        Get
            Return m_strELFPath
        End Get
        Set(ByVal Value As String)
            m_strELFPath = Value
        End Set
    End Property

    Private Sub frmOpenELF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' A False result keeps the form open, so cancelling the dialog that AfterSelection
            ' shows leaves the user on this form.
            If AfterSelection() = False Then
                e.Cancel = True
            Else
                'Else go ahead and close the open dialog
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmOpenELF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkOpenELF_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpenELF.LinkClicked
        ' Checking the file option first makes AfterSelection, run by the Close below, validate
        ' the picked path instead of clearing it.
        optLoadFile.Checked = True
        Try
            With OpenFileDialog1
                .InitialDirectory = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
                .Title = "Open an OBVIRO License File"        'Give the dialog a title
                .Filter = "OBVIRO License File (*.elf)|*.elf|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""      'Clears the filename incase openDialog was previously run
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                SelectedELFPath = OpenFileDialog1.FileName
                ' The path just picked exists, so the closing check accepts it without showing the
                ' dialog again. If the dialog is cancelled, the form stays open.
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True when closing may proceed. The default option wins over any path picked earlier
    ''' and clears it. Otherwise an empty or missing path reopens the dialog, and only a confirmed
    ''' choice allows the close.
    ''' </summary>
    Private Function AfterSelection() As Boolean
        Try
            If optUseDefault.Checked Then
                SelectedELFPath = ""
                Return True
            End If
            ' Both an unset path and a path to a file that no longer exists lead to the dialog.
            If Len(SelectedELFPath) = 0 OrElse Not File.Exists(SelectedELFPath) Then
                With OpenFileDialog1
                    .InitialDirectory = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
                    .Title = "Open an OBVIRO License File"        'Give the dialog a title
                    .Filter = "OBVIRO License File (*.elf)|*.elf|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""      'Clears the filename incase openDialog was previously run
                End With

                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    SelectedELFPath = OpenFileDialog1.FileName
                Else
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A failure is treated as a refusal, so the form stays open.
            Return False
        End Try
    End Function

    Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' Resizes ProgressBar1 to the message panel's bounds each time that panel is drawn.
        If sbdevent.Panel Is stpMessage Then
            Dim ProgRect As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, _
              sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = ProgRect
        End If
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        ' Only the back and next panels act on a click; they move through the message ring.
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If

        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If

        If e.StatusBarPanel Is stpOptions Then

        End If

        If e.StatusBarPanel Is stpMessage Then

        End If

        If e.StatusBarPanel Is stpFront Then

        End If
    End Sub
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Wraps the write position once it passes the last slot. UBound is 19, so a count of 20
        ' gives (20 Mod 19) - 1 = 0, and writing restarts at slot 0, replacing the oldest message.
        If intAllMsgCount > UBound(strAllMsgs) Then 'Make sure we will not overflow
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If

        If blnIsItAError Then
            'Add more info to the error strings
            intErrMsgCount += 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " + strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)

        ' The newest message becomes the browsing position, so back starts from the one before it.
        intMsgIndex = intAllMsgCount
        intAllMsgCount += 1
    End Sub

    Private Sub ShowLastMessage()
        'Shows the previous message for the given index (if there is one)
        Dim intTemp As Integer

        intTemp = intMsgIndex
        ' Steps back, wrapping from slot 0 to slot 19. A slot that is Nothing or empty leaves the
        ' index and text unchanged, so browsing stops at the oldest message until the ring fills.
        If intTemp = 0 Then
            intTemp = UBound(strAllMsgs)
        Else
            intTemp -= 1
        End If

        If Not strAllMsgs(intTemp) Is Nothing AndAlso Len(strAllMsgs(intTemp)) <> 0 Then
            stpMessage.Text = strAllMsgs(intTemp)
            intMsgIndex = intTemp
        End If
    End Sub
    Private Sub ShowNextMessage()
        'Shows the next message for the given index (if there is one)
        Dim intTemp As Integer

        intTemp = intMsgIndex
        ' Steps forward, wrapping from 19 to 0. After three messages in slots 0 to 2, next from
        ' slot 2 finds slot 3 empty and stays on slot 2.
        If intTemp = UBound(strAllMsgs) Then
            intTemp = 0
        Else
            intTemp += 1
        End If

        If Not strAllMsgs(intTemp) Is Nothing AndAlso Len(strAllMsgs(intTemp)) <> 0 Then
            stpMessage.Text = strAllMsgs(intTemp)
            intMsgIndex = intTemp
        End If
    End Sub

End Class

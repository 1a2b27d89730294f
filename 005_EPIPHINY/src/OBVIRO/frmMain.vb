' Keeps a fixed-size ring of status-bar messages that the user can step through, and connects the
' task shortcut links to a task pool. InsertMessageToMainWindow writes each new message at
' intAllMsgCount, shows it and points intMsgIndex at it. ShowLastMessage and ShowNextMessage then
' move intMsgIndex around strAllMsgs, wrapping at both ends, when the back and next panels are
' clicked. Other panels open ctxStatusBar or copy the messages. Each lnkTask link passes its Tag
' text to SendCommendToTaskPool, and the more link opens ctxMoreShoucuts.
Option Strict On

Namespace EPIPHINY

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "SHORTCUTS AND STATUSBAR"

#Region "Statusbar"

#Region "Public declarations"

#End Region


#Region "Myfunctions"

#Region "Statusbar functions"

    ''' <summary>
    ''' Dispatches on which panel was clicked and exits after acting. Any exception is swallowed, so
    ''' a click never raises an error. Both stpEnd and stpFront open the same context menu at the
    ''' click position.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) _
            Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
                Exit Sub
            End If

            If e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
                Exit Sub
            End If

            If e.StatusBarPanel Is stpEnd Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
                Exit Sub
            End If
            If e.StatusBarPanel Is stpMessage Then
                ' Only a double click copies the messages; a single click on the message panel
                ' does nothing.
                If e.Clicks = 2 Then
                    CopyAllMessageToClipboard()
                End If
                Exit Sub
            End If
            If e.StatusBarPanel Is stpFront Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
                Exit Sub
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Public functions"
    ''' <summary>
    ''' Stores a message in the next ring slot and makes it the one displayed. Errors get a running
    ''' "Error (n): " prefix, and that counter is not reset in this code.
    ''' </summary>
    Public Sub InsertMessageToMainWindow(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try

            ' intAllMsgCount grows by one per call, so it passes the upper bound only by reaching
            ' UBound+1. With UBound 9, 10 Mod 9 - 1 gives 0, so the write wraps to slot 0 and
            ' overwrites it.
            If intAllMsgCount > UBound(strAllMsgs) Then
                intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
            End If

            If blnIsItAError Then
                intErrMsgCount += 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            ' Moving intMsgIndex here makes back and next navigation start from the newest
            ' message.
            intMsgIndex = intAllMsgCount
            intAllMsgCount += 1
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Private functions"
    ''' <summary>
    ''' Steps one message back through the ring and displays it only when that slot holds text.
    ''' </summary>
    Private Sub ShowLastMessage()
        Try
            Dim intMsgIndexCopy As Integer = intMsgIndex
            ' Wraps backwards: from slot 0 it moves to the last slot, for example slot 9 when
            ' UBound is 9.
            If intMsgIndexCopy = 0 Then
                intMsgIndexCopy = UBound(strAllMsgs)
            Else
                intMsgIndexCopy -= 1
            End If
            ' A Nothing or empty slot stops navigation and leaves intMsgIndex unchanged, so
            ' stepping onto an unused slot keeps the current message shown.
            If strAllMsgs(intMsgIndexCopy) IsNot Nothing Then
                If Len(strAllMsgs(intMsgIndexCopy)) = 0 Then
                    Exit Sub
                End If

                stpMessage.Text = strAllMsgs(intMsgIndexCopy)
                intMsgIndex = intMsgIndexCopy
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors ShowLastMessage going forward. From the last slot it wraps to 0, and an unused slot
    ''' likewise leaves the display and intMsgIndex as they were.
    ''' </summary>
    Private Sub ShowNextMessage()
        Try
            Dim intMsgIndexCopy As Integer = intMsgIndex
            If intMsgIndexCopy = UBound(strAllMsgs) Then
                intMsgIndexCopy = 0
            Else
                intMsgIndexCopy += 1
            End If
            If strAllMsgs(intMsgIndexCopy) IsNot Nothing Then
                If Len(strAllMsgs(intMsgIndexCopy)) = 0 Then Exit Sub
                stpMessage.Text = strAllMsgs(intMsgIndexCopy)
                intMsgIndex = intMsgIndexCopy
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#End Region

#End Region

#Region "MainMenu TaskBar's shortcuts"


    ''' <summary>
    ''' The Tag holds the command text for this shortcut; without one the link does nothing.
    ''' </summary>
    Private Sub lnkTask1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTask1.LinkClicked
        Try
            If lnkTask1.Tag Is Nothing Then
                Exit Sub
            End If
            ' The link is marked visited before sending, so it stays visited only when
            ' SendCommendToTaskPool reports success and is cleared on failure.
            lnkTask1.LinkVisited = True

            If Not SendCommendToTaskPool(lnkTask1.Tag.ToString) Then lnkTask1.LinkVisited = False
        Catch ex As Exception
            ' Err is filled from the caught exception, so the box shows its description and
            ' number.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as lnkTask1, using this link's own Tag; links 3 to 7 below do the
    ''' same.
    ''' </summary>
    Private Sub lnkTask2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTask2.LinkClicked
        Try
            If lnkTask2.Tag Is Nothing Then Exit Sub
            lnkTask2.LinkVisited = True

            If Not SendCommendToTaskPool(lnkTask2.Tag.ToString) Then lnkTask2.LinkVisited = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkTask3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTask3.LinkClicked
        Try
            If lnkTask3.Tag Is Nothing Then Exit Sub
            lnkTask3.LinkVisited = True

            If Not SendCommendToTaskPool(lnkTask3.Tag.ToString) Then lnkTask3.LinkVisited = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkTask4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTask4.LinkClicked
        Try
            If lnkTask4.Tag Is Nothing Then Exit Sub
            lnkTask4.LinkVisited = True

            If Not SendCommendToTaskPool(lnkTask4.Tag.ToString) Then lnkTask4.LinkVisited = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkTask5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTask5.LinkClicked
        Try
            If lnkTask5.Tag Is Nothing Then Exit Sub
            lnkTask5.LinkVisited = True

            If Not SendCommendToTaskPool(lnkTask5.Tag.ToString) Then lnkTask5.LinkVisited = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkTask6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTask6.LinkClicked
        Try
            If lnkTask6.Tag Is Nothing Then Exit Sub
            lnkTask6.LinkVisited = True

            If Not SendCommendToTaskPool(lnkTask6.Tag.ToString) Then lnkTask6.LinkVisited = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkTask7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTask7.LinkClicked
        Try
            If lnkTask7.Tag Is Nothing Then Exit Sub
            lnkTask7.LinkVisited = True

            If Not SendCommendToTaskPool(lnkTask7.Tag.ToString) Then lnkTask7.LinkVisited = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region "Click  on taskmore"
    ''' <summary>
    ''' Opens the extra shortcuts menu at the pointer position relative to the link. Any mouse
    ''' button triggers it, because the button is not checked.
    ''' </summary>
    Private Sub lnkTaskMore_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkTaskMore.MouseDown
        Try
            Dim X As Integer
            Dim Y As Integer
            X = e.X
            Y = e.Y
            ctxMoreShoucuts.Show(lnkTaskMore, New Point(X, Y))
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#End Region

End Class

End Namespace

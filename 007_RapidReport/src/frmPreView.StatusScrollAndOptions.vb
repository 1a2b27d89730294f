' Scrolls the status panel's text one character per timer tick, shows the progress form modally,
' and locks repeat on while multiple columns is checked.
Option Compare Text

Imports System.Drawing.Printing
Imports EltaTix.Pub_Functions


Imports EltaTix

Partial Public Class frmPreView
    Inherits System.Windows.Forms.Form
    'the following are for progressbar

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        With StatusBarPanel2
            ' The first tick caches the text with a fifth of its length in leading spaces (20
            ' characters gain 4). Later ticks trim one character and refill from the cache once
            ' the text is empty.
            If CStr(StatusBar1.Tag) = "" Then
                StatusBar1.Tag = Space(.Text.Length / 5) & .Text
                .Text = StatusBar1.Tag
            End If

            If Len(.Text) Then
                .Text = Mid(.Text, 2)
            Else
                .Text = StatusBar1.Tag
            End If
        End With
    End Sub


    Private Sub OpenTheProgressBar()
        Try
            frmMyprogress.ShowDialog()
        Catch ex As Exception
        End Try

    End Sub


    Private Sub chkMutipleColumns_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMutipleColumns.CheckedChanged
        If chkMutipleColumns.Checked Then
            chkRepeat.Checked = True
            chkRepeat.Enabled = False
        Else
            chkRepeat.Enabled = True
        End If
    End Sub

End Class

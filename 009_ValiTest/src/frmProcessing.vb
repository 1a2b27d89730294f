' Progress form that only takes input focus when it loads.
Option Compare Text

Public Class frmProcessing

    Private Sub frmProcessing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Focus()
    End Sub
End Class

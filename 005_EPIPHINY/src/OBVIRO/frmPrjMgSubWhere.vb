' A form panel whose options button opens a context menu under the cursor when pressed with the
' left mouse button.
Namespace EPIPHINY
Public Class frmPrjMgSubWhere
    Inherits SYS_frmEmptyPanel

#Region " Windows Form Designer generated code "

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

    Private Sub frmPrjMgSubWhere_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnOptions_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown

        btnOptions.Focus()
        Dim x As Integer = e.X
        Dim y As Integer = e.Y

        If (e.Button = MouseButtons.Left) Then

            ' The button is the anchor because e.X and e.Y are relative to it, so the menu opens
            ' at the press point; presses with other buttons open no menu.
            ctxOptions.Show(btnOptions, New Point(x, y))

        End If

    End Sub


End Class
End Namespace

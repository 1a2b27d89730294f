' A properties panel that selects its tree's third node when it loads and opens an options menu
' when its button is pressed with the left mouse button.
Namespace EPIPHINY
Partial Public Class frmPanelParameterProperties
    Inherits SYS_frmEmptyPanel

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmPanelParameterProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Item(2) is zero-based, so the tree needs at least three top-level nodes by load time.
        Me.treParameter.SelectedNode = treParameter.Nodes.Item(2)
    End Sub
    Private Sub treParameter_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles treParameter.DoubleClick

    End Sub
    Private Sub btnOptions_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Dim X As Integer
        Dim Y As Integer
        btnOptions.Focus()
        X = e.X
        Y = e.Y
        If e.Button = MouseButtons.Left Then
            ' e.X and e.Y are relative to btnOptions, so the menu opens where the pointer was
            ' pressed.
            ctxOptions.Show(btnOptions, New System.Drawing.Point(X, Y))
        End If

    End Sub
End Class
End Namespace

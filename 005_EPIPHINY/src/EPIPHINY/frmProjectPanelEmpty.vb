Namespace EPIPHINY
Public Class frmProjectPanelEmpty
    Inherits SYS_frmEmptyPanel

    Public Sub New()
        ' Base panel builds first, so designer settings below override its values.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmProjectPanelEmpty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
End Namespace

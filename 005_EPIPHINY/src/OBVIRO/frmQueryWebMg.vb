' A web-exchange form that adds only an empty Load handler to its base.
Namespace EPIPHINY
Public Class frmQueryWebMg
    Inherits EPIPHINY.SYS_frmWebExcge

    Private Sub frmQueryWebMg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub
End Class
End Namespace

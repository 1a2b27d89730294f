' Wires two handlers on this form through Handles clauses: one for the reset button's click and
' one for the form's own load.
Namespace EPIPHINY
Public Class frmGraphOptions

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

    End Sub

    Private Sub frmGraphOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace

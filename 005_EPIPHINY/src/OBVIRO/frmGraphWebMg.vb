' On load, sets up the inherited form for module template management, fixing the contents
' selection and clearing the form's Tag.
Namespace EPIPHINY
Public Class frmGraphWebMg
    Inherits SYS_frmWebExcge

    Private Sub frmModuleWebMg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "OBVIRO Module Template Management"
        Me.StatusBar1.Text = "Double click local module template file to edit it."
        cboContents.SelectedIndex = 4
        cboContents.Enabled = False

        Me.Tag = ""
    End Sub
End Class
End Namespace

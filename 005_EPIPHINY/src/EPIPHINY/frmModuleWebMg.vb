' Form for managing module templates; loading sets its title and status hint and locks the
' contents selector.
Namespace EPIPHINY
Public Class frmModuleWebMg

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " [Form method] "
    Private Sub frmModuleWebMg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "EPIPHINY Module Template Management"
        Me.StatusBar1.Text = "Double click local module template file to edit it."
        ' Index 4 selects the fifth entry, which the next line then makes fixed.
        Me.cboContents.SelectedIndex = 4
        Me.cboContents.Enabled = False
        Me.Tag = ""
    End Sub
#End Region

End Class
End Namespace

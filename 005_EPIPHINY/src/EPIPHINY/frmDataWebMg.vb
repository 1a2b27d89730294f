Namespace EPIPHINY
''' <summary>
''' Dataset template exchange window ("Dataset" in the project window's FTP list): the shared web
''' exchange window set to the dataset contents.
''' </summary>
Public Class frmDataWebMg
    Inherits SYS_frmWebExcge

    Private Sub frmDataWebMg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "OBVIRO Dataset Template Management"
        ' Index 1 of cboContents is "Dataset & Dataset Template", locked like the other exchange
        ' windows.
        cboContents.SelectedIndex = 1
        cboContents.Enabled = False
    End Sub
End Class
End Namespace

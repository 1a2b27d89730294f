' Gives an exchange window with a local list view and a web list view, plus FTP site, remote path,
' user and password fields. Moving the mouse over each input writes a one-line hint into
' StatusBar1, and the close button shuts the window. The load, mouse-down and selection handlers
' take no action, so the list views carry no logic in this class.
Namespace EPIPHINY
Public Class SYS_frmWebExcge

    Private Sub lvwLocal_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwLocal.MouseDown
    End Sub

    Private Sub lvwWeb_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwWeb.MouseDown
    End Sub


    Private Sub lvwLocal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLocal.SelectedIndexChanged
    End Sub

    Private Sub lvwWeb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwWeb.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' MouseMove fires again and again while the pointer crosses the box, so the same text is
    ''' reassigned each time, and no handler in this class clears it.
    ''' </summary>
    Private Sub txtUrl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtUrl.MouseMove
        StatusBar1.Text = "Please input only site name without ftp or http header."
    End Sub

    Private Sub txtRemotePath_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtRemotePath.MouseMove
        StatusBar1.Text = "Please input the remote directory you are allowed to enter."
    End Sub


    Private Sub txtPass_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPass.MouseMove
        StatusBar1.Text = "Please input your FTP account password."
    End Sub

    Private Sub txtUser_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtUser.MouseMove
        StatusBar1.Text = "Please input your FTP accouny name."
    End Sub

    Private Sub chkSaveAccount_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSaveAccount.MouseMove
        StatusBar1.Text = "Your FTP account info will be saved."
    End Sub




    Private Sub SYS_frmWebExcge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    ''' <summary>
    ''' Close raises FormClosing, where a handler could cancel, before the window goes.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace

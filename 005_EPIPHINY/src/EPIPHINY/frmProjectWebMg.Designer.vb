Namespace EPIPHINY
Partial Class frmProjectWebMg
    Inherits EPIPHINY.SYS_frmWebExcge

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'txtUser
        '
        Me.txtUser.Name = "txtUser"
        '
        'rtfStatus
        '
        Me.rtfStatus.Name = "rtfStatus"
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        '
        'txtUrl
        '
        Me.txtUrl.Name = "txtUrl"
        '
        'btnChangeDir
        '
        Me.btnChangeDir.Name = "btnChangeDir"
        '
        'cboContents
        '
        Me.cboContents.Name = "cboContents"
        '
        'btnConnect
        '
        Me.btnConnect.Name = "btnConnect"
        '
        'btnNewDir
        '
        Me.btnNewDir.Name = "btnNewDir"
        '
        'btnRename
        '
        Me.btnRename.Name = "btnRename"
        '
        'btnDelete
        '
        Me.btnDelete.Name = "btnDelete"
        '
        'txtRemotePath
        '
        Me.txtRemotePath.Name = "txtRemotePath"
        '
        'lblLocalPath
        '
        Me.lblLocalPath.Name = "lblLocalPath"
        '
        'lvwWeb
        '
        Me.lvwWeb.Name = "lvwWeb"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 413)
        Me.StatusBar1.Name = "StatusBar1"
        '
        'lblWebPath
        '
        Me.lblWebPath.Name = "lblWebPath"
        '
        'prgBar
        '
        Me.prgBar.Name = "prgBar"
        '
        'btnDown
        '
        Me.btnDown.Name = "btnDown"
        '
        'btnRefresh
        '
        Me.btnRefresh.Name = "btnRefresh"
        '
        'btnUp
        '
        Me.btnUp.Name = "btnUp"
        '
        'txtPass
        '
        Me.txtPass.Name = "txtPass"
        '
        'lvwLocal
        '
        Me.lvwLocal.Name = "lvwLocal"
        '
        'frmProjectWebMg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.ClientSize = New System.Drawing.Size(892, 429)
        Me.Name = "frmProjectWebMg"
        Me.Text = "Project template web exchange"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

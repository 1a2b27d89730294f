Namespace EPIPHINY
Partial Class frmReportWebMg
    Inherits EPIPHINY.SYS_frmWebExcge

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'btnConnect
        '
        Me.btnConnect.Name = "btnConnect"
        Me.ToolTip1.SetToolTip(Me.btnConnect, "Connect to FTP account.")
        '
        'txtUser
        '
        Me.txtUser.Name = "txtUser"
        '
        'lvwWeb
        '
        Me.lvwWeb.Name = "lvwWeb"
        Me.ToolTip1.SetToolTip(Me.lvwWeb, "To ensure quality transmission, you can select only one file each time.")
        '
        'txtRemotePath
        '
        Me.txtRemotePath.Name = "txtRemotePath"
        Me.ToolTip1.SetToolTip(Me.txtRemotePath, "Your FTP path.")
        '
        'lvwLocal
        '
        Me.lvwLocal.Name = "lvwLocal"
        Me.ToolTip1.SetToolTip(Me.lvwLocal, "To ensure quality transmission, you can select only one file each time.")
        '
        'StatusBar1
        '
        Me.StatusBar1.Name = "StatusBar1"
        '
        'txtPass
        '
        Me.txtPass.Name = "txtPass"
        Me.ToolTip1.SetToolTip(Me.txtPass, "User password.")
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        Me.ToolTip1.SetToolTip(Me.btnClose, "Close the session.")
        '
        'rtfStatus
        '
        Me.rtfStatus.Name = "rtfStatus"
        Me.ToolTip1.SetToolTip(Me.rtfStatus, "System message.")
        '
        'txtUrl
        '
        Me.txtUrl.Name = "txtUrl"
        Me.ToolTip1.SetToolTip(Me.txtUrl, "Your FTP site URL without header, default port number is 21.")
        '
        'btnDelete
        '
        Me.btnDelete.Name = "btnDelete"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete a file or a sub directory.")
        '
        'btnChangeDir
        '
        Me.btnChangeDir.Name = "btnChangeDir"
        '
        'prgBar
        '
        Me.prgBar.Name = "prgBar"
        '
        'btnRefresh
        '
        Me.btnRefresh.Name = "btnRefresh"
        '
        'btnNewDir
        '
        Me.btnNewDir.Name = "btnNewDir"
        '
        'btnDown
        '
        Me.btnDown.Name = "btnDown"
        '
        'btnUp
        '
        Me.btnUp.Name = "btnUp"
        '
        'btnRename
        '
        Me.btnRename.Name = "btnRename"
        '
        'lblLocalPath
        '
        Me.lblLocalPath.Name = "lblLocalPath"
        '
        'cboContents
        '
        Me.cboContents.Name = "cboContents"
        '
        'lblWebPath
        '
        Me.lblWebPath.Name = "lblWebPath"
        '
        'frmReportWebMg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.ClientSize = New System.Drawing.Size(892, 429)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmReportWebMg"

    End Sub

End Class
End Namespace

Namespace EPIPHINY
Partial Class frmGraphWebMg
    Inherits SYS_frmWebExcge

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        'cboContents
        '
        Me.cboContents.Name = "cboContents"
        '
        'txtUser
        '
        Me.txtUser.Name = "txtUser"
        '
        'txtPass
        '
        Me.txtPass.Name = "txtPass"
        '
        'txtUrl
        '
        Me.txtUrl.Name = "txtUrl"
        '
        'btnChangeDir
        '
        Me.btnChangeDir.Name = "btnChangeDir"
        '
        'rtfStatus
        '
        Me.rtfStatus.Name = "rtfStatus"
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
        'btnDelete
        '
        Me.btnDelete.Name = "btnDelete"
        '
        'btnRename
        '
        Me.btnRename.Name = "btnRename"
        '
        'lblLocalPath
        '
        Me.lblLocalPath.Name = "lblLocalPath"
        '
        'lblWebPath
        '
        Me.lblWebPath.Name = "lblWebPath"
        '
        'StatusBar1
        '
        Me.StatusBar1.Name = "StatusBar1"
        '
        'prgBar
        '
        Me.prgBar.Name = "prgBar"
        '
        'lvwLocal
        '
        Me.lvwLocal.Name = "lvwLocal"
        '
        'lvwWeb
        '
        Me.lvwWeb.Name = "lvwWeb"
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        '
        'btnRefresh
        '
        Me.btnRefresh.Name = "btnRefresh"
        '
        'txtRemotePath
        '
        Me.txtRemotePath.Name = "txtRemotePath"
        '
        'frmGraphWebMg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.ClientSize = New System.Drawing.Size(892, 429)
        Me.Name = "frmGraphWebMg"

    End Sub

End Class
End Namespace

Namespace EPIPHINY
Partial Class frmModuleWebMg
    Inherits EPIPHINY.SYS_frmWebExcge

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'StatusBar1
        '
        Me.StatusBar1.Name = "StatusBar1"
        '
        ' btnConnect
        '
        Me.btnConnect.Name = "btnConnect"
        Me.ToolTip1.SetToolTip(Me.btnConnect, "Connect to FTP account.")
        '
        'rtfStatus
        '
        Me.rtfStatus.Name = "rtfStatus"
        Me.ToolTip1.SetToolTip(Me.rtfStatus, "System message.")
        '
        'btnDelete
        '
        Me.btnDelete.Name = "btnDelete"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete a file or a sub directory.")
        '
        'btnRefresh
        '
        Me.btnRefresh.Name = "btnRefresh"
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Refresh local path and remote FTP site")
        '
        'txtRemotePath
        '
        Me.txtRemotePath.Name = "txtRemotePath"
        Me.ToolTip1.SetToolTip(Me.txtRemotePath, "Your FTP path.")
        '
        'cboContents
        '
        Me.cboContents.Name = "cboContents"
        Me.ToolTip1.SetToolTip(Me.cboContents, "Contents restrictions. ")
        '
        'txtUser
        '
        Me.txtUser.Name = "txtUser"
        '
        'txtPass
        '
        Me.txtPass.Name = "txtPass"
        Me.ToolTip1.SetToolTip(Me.txtPass, "User password.")
        '
        'txtUrl
        '
        Me.txtUrl.Name = "txtUrl"
        Me.ToolTip1.SetToolTip(Me.txtUrl, "Your FTP site URL without header, default port number is 21.")
        '
        'btnChangeDir
        '
        Me.btnChangeDir.Name = "btnChangeDir"
        Me.ToolTip1.SetToolTip(Me.btnChangeDir, "Change the relative path locally or at the FTP site.")
        '
        'btnNewDir
        '
        Me.btnNewDir.Name = "btnNewDir"
        Me.ToolTip1.SetToolTip(Me.btnNewDir, "Create a relative path locally or at the FTP site.")
        '
        'btnDown
        '
        Me.btnDown.Name = "btnDown"
        Me.ToolTip1.SetToolTip(Me.btnDown, "Download a file to your local path, same name file will be overwritten. Be carefu" & _
        "l!")
        '
        'btnUp
        '
        Me.btnUp.Name = "btnUp"
        Me.ToolTip1.SetToolTip(Me.btnUp, "Upload a file to your FTP account, same name file will be overwritten. Be carefu" & _
        "l!")
        '
        'btnRename
        '
        Me.btnRename.Name = "btnRename"
        Me.ToolTip1.SetToolTip(Me.btnRename, "Rename a file or a sub directory.")
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        '
        'lblLocalPath
        '
        Me.lblLocalPath.Name = "lblLocalPath"
        '
        ' lblWebPath
        '
        Me.lblWebPath.Name = "lblWebPath"
        '
        'prgBar
        '
        Me.prgBar.Name = "prgBar"
        '
        'lvwLocal
        '
        Me.lvwLocal.Name = "lvwLocal"
        '
        ' lvwWeb
        '
        Me.lvwWeb.Name = "lvwWeb"
        '
        'frmModuleWebMg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.ClientSize = New System.Drawing.Size(892, 429)
        Me.Name = "frmModuleWebMg"

    End Sub

End Class
End Namespace

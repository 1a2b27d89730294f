Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SYS_frmWebExcge
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Public WithEvents btnConnect As System.Windows.Forms.Button
    Public WithEvents cboContents As System.Windows.Forms.ComboBox
    Public WithEvents txtUser As System.Windows.Forms.TextBox
    Public WithEvents txtPass As System.Windows.Forms.TextBox
    Public WithEvents txtUrl As System.Windows.Forms.TextBox
    Public WithEvents btnChangeDir As System.Windows.Forms.Button
    Public WithEvents btnRefresh As System.Windows.Forms.Button
    Public WithEvents btnNewDir As System.Windows.Forms.Button
    Public WithEvents btnDown As System.Windows.Forms.Button
    Public WithEvents btnUp As System.Windows.Forms.Button
    Public WithEvents btnDelete As System.Windows.Forms.Button
    Public WithEvents btnRename As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents lblLocalPath As System.Windows.Forms.Label
    Public WithEvents lblWebPath As System.Windows.Forms.Label
    Public WithEvents prgBar As System.Windows.Forms.ProgressBar
    Public WithEvents lvwLocal As System.Windows.Forms.ListView
    Public WithEvents lvwWeb As System.Windows.Forms.ListView
    Public WithEvents chWebName As System.Windows.Forms.ColumnHeader
    Public WithEvents chWebSize As System.Windows.Forms.ColumnHeader
    Public WithEvents chWebTime As System.Windows.Forms.ColumnHeader
    Public WithEvents chLocalName As System.Windows.Forms.ColumnHeader
    Public WithEvents chLocalSize As System.Windows.Forms.ColumnHeader
    Public WithEvents chLocalTime As System.Windows.Forms.ColumnHeader
    Public WithEvents txtRemotePath As System.Windows.Forms.TextBox
    Friend WithEvents chkSaveAccount As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Public WithEvents rtfStatus As System.Windows.Forms.RichTextBox
    Public WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SYS_frmWebExcge))
        Me.btnConnect = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSaveAccount = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.txtPass = New System.Windows.Forms.TextBox
        Me.txtUrl = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRemotePath = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboContents = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lvwWeb = New System.Windows.Forms.ListView
        Me.chWebName = New System.Windows.Forms.ColumnHeader
        Me.chWebSize = New System.Windows.Forms.ColumnHeader
        Me.chWebTime = New System.Windows.Forms.ColumnHeader
        Me.lvwLocal = New System.Windows.Forms.ListView
        Me.chLocalName = New System.Windows.Forms.ColumnHeader
        Me.chLocalSize = New System.Windows.Forms.ColumnHeader
        Me.chLocalTime = New System.Windows.Forms.ColumnHeader
        Me.lblWebPath = New System.Windows.Forms.Label
        Me.lblLocalPath = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnRename = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnChangeDir = New System.Windows.Forms.Button
        Me.btnNewDir = New System.Windows.Forms.Button
        Me.prgBar = New System.Windows.Forms.ProgressBar
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rtfStatus = New System.Windows.Forms.RichTextBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnConnect
        '
        Me.btnConnect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnConnect.Location = New System.Drawing.Point(500, 101)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(104, 24)
        Me.btnConnect.TabIndex = 6
        Me.btnConnect.Text = "Connect"
        Me.ToolTip1.SetToolTip(Me.btnConnect, "Connect to FTP account.")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 416)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(892, 16)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 2
        Me.StatusBar1.Text = "EPIPHINY Web Exchange"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(424, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Project Site"
        '
        'chkSaveAccount
        '
        Me.chkSaveAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSaveAccount.Location = New System.Drawing.Point(768, 74)
        Me.chkSaveAccount.Name = "chkSaveAccount"
        Me.chkSaveAccount.Size = New System.Drawing.Size(104, 16)
        Me.chkSaveAccount.TabIndex = 7
        Me.chkSaveAccount.Text = "  Save account"
        Me.ToolTip1.SetToolTip(Me.chkSaveAccount, "You can save all above setups as defaults.")
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(676, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "User Password"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(766, 15)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(104, 20)
        Me.txtUser.TabIndex = 2
        Me.txtUser.Text = ""
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(766, 43)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.Size = New System.Drawing.Size(104, 20)
        Me.txtPass.TabIndex = 4
        Me.txtPass.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPass, "User password.")
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(500, 15)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(168, 20)
        Me.txtUrl.TabIndex = 1
        Me.txtUrl.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtUrl, "Your FTP site URL without header, default port number is 21.")
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Maroon
        Me.Label6.Location = New System.Drawing.Point(684, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "User Account"
        Me.ToolTip1.SetToolTip(Me.Label6, "User account")
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Maroon
        Me.Label5.Location = New System.Drawing.Point(415, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Remote Path"
        '
        'txtRemotePath
        '
        Me.txtRemotePath.Location = New System.Drawing.Point(500, 43)
        Me.txtRemotePath.Name = "txtRemotePath"
        Me.txtRemotePath.Size = New System.Drawing.Size(168, 20)
        Me.txtRemotePath.TabIndex = 3
        Me.txtRemotePath.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRemotePath, "Your FTP path.")
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(437, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 16)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Contents"
        '
        'cboContents
        '
        Me.cboContents.ItemHeight = 13
        Me.cboContents.Items.AddRange(New Object() {"Project Template", "Dataset & Dataset Template ", "Query Template ", "Graph Template ", "Module Template ", "Map Template "})
        Me.cboContents.Location = New System.Drawing.Point(500, 71)
        Me.cboContents.Name = "cboContents"
        Me.cboContents.Size = New System.Drawing.Size(168, 21)
        Me.cboContents.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cboContents, "Contents restrictions. ")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lvwWeb)
        Me.GroupBox1.Controls.Add(Me.lvwLocal)
        Me.GroupBox1.Controls.Add(Me.lblWebPath)
        Me.GroupBox1.Controls.Add(Me.lblLocalPath)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.prgBar)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(880, 272)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'lvwWeb
        '
        Me.lvwWeb.AllowColumnReorder = True
        Me.lvwWeb.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chWebName, Me.chWebSize, Me.chWebTime})
        Me.lvwWeb.FullRowSelect = True
        Me.lvwWeb.GridLines = True
        Me.lvwWeb.HideSelection = False
        Me.lvwWeb.Location = New System.Drawing.Point(500, 32)
        Me.lvwWeb.MultiSelect = False
        Me.lvwWeb.Name = "lvwWeb"
        Me.lvwWeb.Size = New System.Drawing.Size(370, 212)
        Me.lvwWeb.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.lvwWeb, "To ensure quality transmission, you can select only one file each time.")
        Me.lvwWeb.View = System.Windows.Forms.View.Details
        '
        'chWebName
        '
        Me.chWebName.Text = "Name"
        Me.chWebName.Width = 213
        '
        'chWebSize
        '
        Me.chWebSize.Text = "Size"
        Me.chWebSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chWebTime
        '
        Me.chWebTime.Text = "Modified"
        Me.chWebTime.Width = 93
        '
        'lvwLocal
        '
        Me.lvwLocal.AllowColumnReorder = True
        Me.lvwLocal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chLocalName, Me.chLocalSize, Me.chLocalTime})
        Me.lvwLocal.FullRowSelect = True
        Me.lvwLocal.GridLines = True
        Me.lvwLocal.HideSelection = False
        Me.lvwLocal.Location = New System.Drawing.Point(10, 32)
        Me.lvwLocal.MultiSelect = False
        Me.lvwLocal.Name = "lvwLocal"
        Me.lvwLocal.Size = New System.Drawing.Size(370, 212)
        Me.lvwLocal.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lvwLocal, "To ensure quality transmission, you can select only one file each time.")
        Me.lvwLocal.View = System.Windows.Forms.View.Details
        '
        'chLocalName
        '
        Me.chLocalName.Text = "Name"
        Me.chLocalName.Width = 200
        '
        'chLocalSize
        '
        Me.chLocalSize.Text = "Size"
        Me.chLocalSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chLocalTime
        '
        Me.chLocalTime.Text = "Modified"
        Me.chLocalTime.Width = 106
        '
        'lblWebPath
        '
        Me.lblWebPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWebPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWebPath.Location = New System.Drawing.Point(500, 248)
        Me.lblWebPath.Name = "lblWebPath"
        Me.lblWebPath.Size = New System.Drawing.Size(370, 16)
        Me.lblWebPath.TabIndex = 35
        '
        'lblLocalPath
        '
        Me.lblLocalPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLocalPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLocalPath.Location = New System.Drawing.Point(10, 248)
        Me.lblLocalPath.Name = "lblLocalPath"
        Me.lblLocalPath.Size = New System.Drawing.Size(370, 16)
        Me.lblLocalPath.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(500, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(370, 16)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = " Web"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(10, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(370, 16)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = " Local"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnDown)
        Me.GroupBox3.Controls.Add(Me.btnUp)
        Me.GroupBox3.Controls.Add(Me.btnDelete)
        Me.GroupBox3.Controls.Add(Me.btnRename)
        Me.GroupBox3.Controls.Add(Me.btnRefresh)
        Me.GroupBox3.Controls.Add(Me.btnChangeDir)
        Me.GroupBox3.Controls.Add(Me.btnNewDir)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(386, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(108, 216)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'btnDown
        '
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.Black
        Me.btnDown.Location = New System.Drawing.Point(7, 104)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(94, 24)
        Me.btnDown.TabIndex = 3
        Me.btnDown.Text = "Download"
        Me.ToolTip1.SetToolTip(Me.btnDown, "Download a file to your local path, same name file will be overwritten. Be carefu" & _
                "l!")
        '
        'btnUp
        '
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.Location = New System.Drawing.Point(7, 128)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(94, 24)
        Me.btnUp.TabIndex = 4
        Me.btnUp.Text = "Upload"
        Me.ToolTip1.SetToolTip(Me.btnUp, "Upload a file to your FTP account, same name file will be overwritten. Be careful" & _
                "!")
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(7, 160)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(94, 24)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete a file or a sub directory.")
        '
        'btnRename
        '
        Me.btnRename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRename.Location = New System.Drawing.Point(7, 184)
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Size = New System.Drawing.Size(94, 24)
        Me.btnRename.TabIndex = 6
        Me.btnRename.Text = "Rename"
        Me.ToolTip1.SetToolTip(Me.btnRename, "Rename a file or a sub directory.")
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.Location = New System.Drawing.Point(7, 72)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(94, 24)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Refresh"
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Refresh local path and remote FTP site")
        '
        'btnChangeDir
        '
        Me.btnChangeDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChangeDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeDir.Location = New System.Drawing.Point(7, 13)
        Me.btnChangeDir.Name = "btnChangeDir"
        Me.btnChangeDir.Size = New System.Drawing.Size(94, 24)
        Me.btnChangeDir.TabIndex = 0
        Me.btnChangeDir.Text = "Change Dir"
        Me.ToolTip1.SetToolTip(Me.btnChangeDir, "Change the relative path locally or at the FTP site.")
        '
        'btnNewDir
        '
        Me.btnNewDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNewDir.Location = New System.Drawing.Point(7, 37)
        Me.btnNewDir.Name = "btnNewDir"
        Me.btnNewDir.Size = New System.Drawing.Size(94, 24)
        Me.btnNewDir.TabIndex = 1
        Me.btnNewDir.Text = "Create Dir"
        Me.ToolTip1.SetToolTip(Me.btnNewDir, "Create a relative path locally or at the FTP site.")
        '
        'prgBar
        '
        Me.prgBar.Location = New System.Drawing.Point(386, 248)
        Me.prgBar.Name = "prgBar"
        Me.prgBar.Size = New System.Drawing.Size(108, 16)
        Me.prgBar.TabIndex = 36
        Me.prgBar.Visible = False
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(766, 101)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.btnClose, "Close the session.")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rtfStatus)
        Me.GroupBox4.Controls.Add(Me.txtUrl)
        Me.GroupBox4.Controls.Add(Me.txtRemotePath)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtUser)
        Me.GroupBox4.Controls.Add(Me.txtPass)
        Me.GroupBox4.Controls.Add(Me.chkSaveAccount)
        Me.GroupBox4.Controls.Add(Me.btnClose)
        Me.GroupBox4.Controls.Add(Me.btnConnect)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.cboContents)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(6, 272)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(880, 136)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'rtfStatus
        '
        Me.rtfStatus.Location = New System.Drawing.Point(10, 15)
        Me.rtfStatus.Name = "rtfStatus"
        Me.rtfStatus.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfStatus.Size = New System.Drawing.Size(370, 110)
        Me.rtfStatus.TabIndex = 28
        Me.rtfStatus.Text = ""
        Me.ToolTip1.SetToolTip(Me.rtfStatus, "System message.")
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'SYS_frmWebExcge
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(892, 432)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SYS_frmWebExcge"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

Namespace EPIPHINY
Partial Class frmProjectMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog_openProject As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblWho As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog_saveProject As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblHow As System.Windows.Forms.Label
    Friend WithEvents cboTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabFile As System.Windows.Forms.TabPage
    Friend WithEvents lnkFileSystem As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkWho As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkFacility As System.Windows.Forms.LinkLabel
    Friend WithEvents tabDB As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lnklblFTP As System.Windows.Forms.LinkLabel
    Friend WithEvents lnklblProjectPortal As System.Windows.Forms.LinkLabel
    Friend WithEvents lnklblUserOnline As System.Windows.Forms.LinkLabel
    Friend WithEvents lnklblAllDBs As System.Windows.Forms.LinkLabel
    Friend WithEvents tabProject As System.Windows.Forms.TabPage
    Friend WithEvents lnklblLog As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents pnlProject As System.Windows.Forms.Panel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjectMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboTemplate = New System.Windows.Forms.ComboBox
        Me.lblHow = New System.Windows.Forms.Label
        Me.lblWho = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.OpenFileDialog_openProject = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog_saveProject = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabDB = New System.Windows.Forms.TabPage
        Me.lnklblAllDBs = New System.Windows.Forms.LinkLabel
        Me.lnklblProjectPortal = New System.Windows.Forms.LinkLabel
        Me.lnklblUserOnline = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lnklblFTP = New System.Windows.Forms.LinkLabel
        Me.tabProject = New System.Windows.Forms.TabPage
        Me.lnkFacility = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.lnkWho = New System.Windows.Forms.LinkLabel
        Me.lnklblLog = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.tabFile = New System.Windows.Forms.TabPage
        Me.lnkFileSystem = New System.Windows.Forms.LinkLabel
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlProject = New System.Windows.Forms.Panel
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.tabDB.SuspendLayout()
        Me.tabProject.SuspendLayout()
        Me.tabFile.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboTemplate
        '
        Me.cboTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTemplate.Items.AddRange(New Object() {"Project", "Dataset", "Query", "Graph", "Report", "Module"})
        Me.cboTemplate.Location = New System.Drawing.Point(44, 204)
        Me.cboTemplate.Name = "cboTemplate"
        Me.cboTemplate.Size = New System.Drawing.Size(152, 21)
        Me.cboTemplate.TabIndex = 36
        Me.cboTemplate.Text = "Please select one ..."
        Me.cboTemplate.Visible = False
        '
        'lblHow
        '
        Me.lblHow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHow.ForeColor = System.Drawing.Color.Black
        Me.lblHow.Location = New System.Drawing.Point(20, 44)
        Me.lblHow.Name = "lblHow"
        Me.lblHow.Size = New System.Drawing.Size(216, 56)
        Me.lblHow.TabIndex = 35
        Me.lblHow.Text = "Check the file system by right clicking the item you select"
        '
        'lblWho
        '
        Me.lblWho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWho.ForeColor = System.Drawing.Color.Black
        Me.lblWho.Location = New System.Drawing.Point(16, 35)
        Me.lblWho.Name = "lblWho"
        Me.lblWho.Size = New System.Drawing.Size(224, 40)
        Me.lblWho.TabIndex = 14
        Me.lblWho.Text = "Click on a type of contact to retrieve their information"
        Me.lblWho.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(224, 284)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabDB)
        Me.TabControl1.Controls.Add(Me.tabProject)
        Me.TabControl1.Controls.Add(Me.tabFile)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ItemSize = New System.Drawing.Size(110, 18)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(272, 268)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 41
        '
        'tabDB
        '
        Me.tabDB.BackColor = System.Drawing.SystemColors.Control
        Me.tabDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabDB.Controls.Add(Me.lnklblAllDBs)
        Me.tabDB.Controls.Add(Me.lnklblProjectPortal)
        Me.tabDB.Controls.Add(Me.lnklblUserOnline)
        Me.tabDB.Controls.Add(Me.Label3)
        Me.tabDB.Controls.Add(Me.lnklblFTP)
        Me.tabDB.Controls.Add(Me.cboTemplate)
        Me.tabDB.Location = New System.Drawing.Point(4, 22)
        Me.tabDB.Name = "tabDB"
        Me.tabDB.Size = New System.Drawing.Size(264, 242)
        Me.tabDB.TabIndex = 6
        Me.tabDB.Text = "Database"
        '
        'lnklblAllDBs
        '
        Me.lnklblAllDBs.AutoSize = True
        Me.lnklblAllDBs.Location = New System.Drawing.Point(44, 52)
        Me.lnklblAllDBs.Name = "lnklblAllDBs"
        Me.lnklblAllDBs.Size = New System.Drawing.Size(72, 13)
        Me.lnklblAllDBs.TabIndex = 3
        Me.lnklblAllDBs.TabStop = True
        Me.lnklblAllDBs.Text = "All Databases"
        '
        'lnklblProjectPortal
        '
        Me.lnklblProjectPortal.AutoSize = True
        Me.lnklblProjectPortal.Location = New System.Drawing.Point(44, 92)
        Me.lnklblProjectPortal.Name = "lnklblProjectPortal"
        Me.lnklblProjectPortal.Size = New System.Drawing.Size(96, 13)
        Me.lnklblProjectPortal.TabIndex = 2
        Me.lnklblProjectPortal.TabStop = True
        Me.lnklblProjectPortal.Text = "Goto Project Portal"
        '
        'lnklblUserOnline
        '
        Me.lnklblUserOnline.AutoSize = True
        Me.lnklblUserOnline.Location = New System.Drawing.Point(44, 132)
        Me.lnklblUserOnline.Name = "lnklblUserOnline"
        Me.lnklblUserOnline.Size = New System.Drawing.Size(160, 13)
        Me.lnklblUserOnline.TabIndex = 1
        Me.lnklblUserOnline.TabStop = True
        Me.lnklblUserOnline.Text = "Obtain User Account Info Online"
        Me.lnklblUserOnline.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "User account management"
        '
        'lnklblFTP
        '
        Me.lnklblFTP.Location = New System.Drawing.Point(44, 172)
        Me.lnklblFTP.Name = "lnklblFTP"
        Me.lnklblFTP.Size = New System.Drawing.Size(132, 16)
        Me.lnklblFTP.TabIndex = 41
        Me.lnklblFTP.TabStop = True
        Me.lnklblFTP.Text = "Data Exchange via FTP"
        Me.lnklblFTP.Visible = False
        '
        'tabProject
        '
        Me.tabProject.BackColor = System.Drawing.SystemColors.Control
        Me.tabProject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabProject.Controls.Add(Me.lnkFacility)
        Me.tabProject.Controls.Add(Me.Label2)
        Me.tabProject.Controls.Add(Me.lblWho)
        Me.tabProject.Controls.Add(Me.lnkWho)
        Me.tabProject.Controls.Add(Me.lnklblLog)
        Me.tabProject.Controls.Add(Me.Label4)
        Me.tabProject.Location = New System.Drawing.Point(4, 22)
        Me.tabProject.Name = "tabProject"
        Me.tabProject.Size = New System.Drawing.Size(264, 242)
        Me.tabProject.TabIndex = 5
        Me.tabProject.Text = "Project Information"
        '
        'lnkFacility
        '
        Me.lnkFacility.Location = New System.Drawing.Point(16, 163)
        Me.lnkFacility.Name = "lnkFacility"
        Me.lnkFacility.Size = New System.Drawing.Size(208, 16)
        Me.lnkFacility.TabIndex = 41
        Me.lnkFacility.TabStop = True
        Me.lnkFacility.Text = "Facility Information"
        Me.lnkFacility.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(16, 187)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 40)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Manage facility information"
        Me.Label2.Visible = False
        '
        'lnkWho
        '
        Me.lnkWho.Location = New System.Drawing.Point(16, 15)
        Me.lnkWho.Name = "lnkWho"
        Me.lnkWho.Size = New System.Drawing.Size(208, 16)
        Me.lnkWho.TabIndex = 39
        Me.lnkWho.TabStop = True
        Me.lnkWho.Text = "Project Contacts"
        '
        'lnklblLog
        '
        Me.lnklblLog.Location = New System.Drawing.Point(16, 88)
        Me.lnklblLog.Name = "lnklblLog"
        Me.lnklblLog.Size = New System.Drawing.Size(208, 16)
        Me.lnklblLog.TabIndex = 38
        Me.lnklblLog.TabStop = True
        Me.lnklblLog.Text = "Project Log"
        Me.lnklblLog.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(16, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(224, 40)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Click on the log file to view its contents"
        Me.Label4.Visible = False
        '
        'tabFile
        '
        Me.tabFile.BackColor = System.Drawing.SystemColors.Control
        Me.tabFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabFile.Controls.Add(Me.lnkFileSystem)
        Me.tabFile.Controls.Add(Me.lblHow)
        Me.tabFile.Location = New System.Drawing.Point(4, 22)
        Me.tabFile.Name = "tabFile"
        Me.tabFile.Size = New System.Drawing.Size(264, 242)
        Me.tabFile.TabIndex = 1
        Me.tabFile.Text = "File System"
        '
        'lnkFileSystem
        '
        Me.lnkFileSystem.Location = New System.Drawing.Point(12, 22)
        Me.lnkFileSystem.Name = "lnkFileSystem"
        Me.lnkFileSystem.Size = New System.Drawing.Size(208, 16)
        Me.lnkFileSystem.TabIndex = 36
        Me.lnkFileSystem.TabStop = True
        Me.lnkFileSystem.Text = "File Structure"
        '
        'StatusBar1
        '
        Me.ErrorProvider1.SetIconAlignment(Me.StatusBar1, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.StatusBar1.Location = New System.Drawing.Point(0, 316)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(712, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 42
        Me.StatusBar1.Text = "StatusBar1"
        '
        'stpFront
        '
        Me.stpFront.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stpFront.Name = "stpFront"
        Me.stpFront.Width = 10
        '
        'stpBack
        '
        Me.stpBack.MinWidth = 14
        Me.stpBack.Name = "stpBack"
        Me.stpBack.Text = "<"
        Me.stpBack.Width = 14
        '
        'stpMessage
        '
        Me.stpMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpMessage.Name = "stpMessage"
        Me.stpMessage.Width = 664
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpEnd
        '
        Me.stpEnd.Name = "stpEnd"
        Me.stpEnd.Width = 10
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(288, 316)
        Me.Panel1.TabIndex = 43
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Location = New System.Drawing.Point(288, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(2, 316)
        Me.Splitter1.TabIndex = 44
        Me.Splitter1.TabStop = False
        '
        'pnlProject
        '
        Me.pnlProject.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProject.Location = New System.Drawing.Point(290, 0)
        Me.pnlProject.Name = "pnlProject"
        Me.pnlProject.Size = New System.Drawing.Size(422, 316)
        Me.pnlProject.TabIndex = 45
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmProjectMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(712, 338)
        Me.Controls.Add(Me.pnlProject)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 372)
        Me.Name = "frmProjectMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Project Management"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.tabDB.ResumeLayout(False)
        Me.tabDB.PerformLayout()
        Me.tabProject.ResumeLayout(False)
        Me.tabFile.ResumeLayout(False)
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace

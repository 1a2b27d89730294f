Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cboImportTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents optValiTest As System.Windows.Forms.RadioButton
    Friend WithEvents optTotalTemplate As System.Windows.Forms.RadioButton
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetAsDefault As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetDefault As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFromList As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFile As System.Windows.Forms.MenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents SplitContainer_OverAll_LR As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabImport As System.Windows.Forms.TabPage
    Friend WithEvents tabMoreOptions As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer_SubTab_LR As System.Windows.Forms.SplitContainer
    Public WithEvents btnLinkDown As System.Windows.Forms.Button
    Friend WithEvents btnOpenImportTemplate As System.Windows.Forms.Button
    Public WithEvents btnLinkUp As System.Windows.Forms.Button
    Friend WithEvents btnRemoveFromAll As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstUser As System.Windows.Forms.ListBox
    Friend WithEvents btnRefreshOnline As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents btnRemove As System.Windows.Forms.Button
    Public WithEvents txtTodo As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstAll As System.Windows.Forms.ListBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportMain))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optValiTest = New System.Windows.Forms.RadioButton()
        Me.optTotalTemplate = New System.Windows.Forms.RadioButton()
        Me.cboImportTemplate = New System.Windows.Forms.ComboBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnRefreshOnline = New System.Windows.Forms.Button()
        Me.btnOpenImportTemplate = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnLinkDown = New System.Windows.Forms.Button()
        Me.btnLinkUp = New System.Windows.Forms.Button()
        Me.btnRemoveFromAll = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ctxMoreOptions = New System.Windows.Forms.ContextMenu()
        Me.cmnuOpen = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.cmnuRemoveFromList = New System.Windows.Forms.MenuItem()
        Me.cmnuRemoveFile = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.cmnuSetAsDefault = New System.Windows.Forms.MenuItem()
        Me.cmnuResetDefault = New System.Windows.Forms.MenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.SplitContainer_OverAll_LR = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabImport = New System.Windows.Forms.TabPage()
        Me.tabMoreOptions = New System.Windows.Forms.TabPage()
        Me.SplitContainer_SubTab_LR = New System.Windows.Forms.SplitContainer()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstUser = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstAll = New System.Windows.Forms.ListBox()
        Me.txtTodo = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer_OverAll_LR.Panel1.SuspendLayout()
        Me.SplitContainer_OverAll_LR.Panel2.SuspendLayout()
        Me.SplitContainer_OverAll_LR.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabImport.SuspendLayout()
        Me.tabMoreOptions.SuspendLayout()
        Me.SplitContainer_SubTab_LR.Panel1.SuspendLayout()
        Me.SplitContainer_SubTab_LR.Panel2.SuspendLayout()
        Me.SplitContainer_SubTab_LR.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.optValiTest)
        Me.GroupBox1.Controls.Add(Me.optTotalTemplate)
        Me.GroupBox1.Controls.Add(Me.cboImportTemplate)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(386, 176)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'optValiTest
        '
        Me.optValiTest.Checked = True
        Me.optValiTest.Location = New System.Drawing.Point(23, 61)
        Me.optValiTest.Name = "optValiTest"
        Me.optValiTest.Size = New System.Drawing.Size(315, 20)
        Me.optValiTest.TabIndex = 1
        Me.optValiTest.TabStop = True
        Me.optValiTest.Text = "Import from xls, csv, txt, mdb, dbf, etc."
        '
        'optTotalTemplate
        '
        Me.optTotalTemplate.Location = New System.Drawing.Point(23, 102)
        Me.optTotalTemplate.Name = "optTotalTemplate"
        Me.optTotalTemplate.Size = New System.Drawing.Size(292, 20)
        Me.optTotalTemplate.TabIndex = 2
        Me.optTotalTemplate.Text = "Start from existing template"
        '
        'cboImportTemplate
        '
        Me.cboImportTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImportTemplate.Location = New System.Drawing.Point(42, 136)
        Me.cboImportTemplate.Name = "cboImportTemplate"
        Me.cboImportTemplate.Size = New System.Drawing.Size(314, 21)
        Me.cboImportTemplate.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboImportTemplate, "Available Import templates saved in this project. ")
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(127, 244)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 61
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Import Archive.")
        '
        'btnRefreshOnline
        '
        Me.btnRefreshOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshOnline.Image = CType(resources.GetObject("btnRefreshOnline.Image"), System.Drawing.Image)
        Me.btnRefreshOnline.Location = New System.Drawing.Point(159, 131)
        Me.btnRefreshOnline.Name = "btnRefreshOnline"
        Me.btnRefreshOnline.Size = New System.Drawing.Size(24, 24)
        Me.btnRefreshOnline.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.btnRefreshOnline, "Click here to get updates online.")
        '
        'btnOpenImportTemplate
        '
        Me.btnOpenImportTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenImportTemplate.Image = CType(resources.GetObject("btnOpenImportTemplate.Image"), System.Drawing.Image)
        Me.btnOpenImportTemplate.Location = New System.Drawing.Point(154, 57)
        Me.btnOpenImportTemplate.Name = "btnOpenImportTemplate"
        Me.btnOpenImportTemplate.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenImportTemplate.TabIndex = 160
        Me.ToolTip1.SetToolTip(Me.btnOpenImportTemplate, "Open an import template")
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(154, 134)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(24, 24)
        Me.btnRemove.TabIndex = 164
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Remove the selected item")
        '
        'btnLinkDown
        '
        Me.btnLinkDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLinkDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLinkDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLinkDown.Image = CType(resources.GetObject("btnLinkDown.Image"), System.Drawing.Image)
        Me.btnLinkDown.Location = New System.Drawing.Point(154, 110)
        Me.btnLinkDown.Name = "btnLinkDown"
        Me.btnLinkDown.Size = New System.Drawing.Size(24, 24)
        Me.btnLinkDown.TabIndex = 163
        Me.ToolTip1.SetToolTip(Me.btnLinkDown, "Move selected item down in the order")
        '
        'btnLinkUp
        '
        Me.btnLinkUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLinkUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLinkUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLinkUp.Image = CType(resources.GetObject("btnLinkUp.Image"), System.Drawing.Image)
        Me.btnLinkUp.Location = New System.Drawing.Point(154, 86)
        Me.btnLinkUp.Name = "btnLinkUp"
        Me.btnLinkUp.Size = New System.Drawing.Size(24, 24)
        Me.btnLinkUp.TabIndex = 162
        Me.ToolTip1.SetToolTip(Me.btnLinkUp, "Move selected item up in the order")
        '
        'btnRemoveFromAll
        '
        Me.btnRemoveFromAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveFromAll.Image = CType(resources.GetObject("btnRemoveFromAll.Image"), System.Drawing.Image)
        Me.btnRemoveFromAll.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemoveFromAll.Location = New System.Drawing.Point(154, 33)
        Me.btnRemoveFromAll.Name = "btnRemoveFromAll"
        Me.btnRemoveFromAll.Size = New System.Drawing.Size(24, 24)
        Me.btnRemoveFromAll.TabIndex = 161
        Me.ToolTip1.SetToolTip(Me.btnRemoveFromAll, "Add Available Template to User Selected List")
        '
        'btnRun
        '
        Me.btnRun.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(341, 217)
        Me.btnRun.Margin = New System.Windows.Forms.Padding(3, 3, 5, 5)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(60, 22)
        Me.btnRun.TabIndex = 0
        Me.btnRun.Text = "Run"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(261, 217)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 3, 5, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 22)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'ctxMoreOptions
        '
        Me.ctxMoreOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpen, Me.MenuItem2, Me.MenuItem3, Me.cmnuSetAsDefault, Me.cmnuResetDefault})
        '
        'cmnuOpen
        '
        Me.cmnuOpen.Index = 0
        Me.cmnuOpen.Text = "Add"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRemoveFromList, Me.cmnuRemoveFile})
        Me.MenuItem2.Text = "Delete"
        '
        'cmnuRemoveFromList
        '
        Me.cmnuRemoveFromList.Index = 0
        Me.cmnuRemoveFromList.Text = "From List"
        '
        'cmnuRemoveFile
        '
        Me.cmnuRemoveFile.Index = 1
        Me.cmnuRemoveFile.Text = "From List and Delete the Template File"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'cmnuSetAsDefault
        '
        Me.cmnuSetAsDefault.Index = 3
        Me.cmnuSetAsDefault.Text = "Set As Default"
        '
        'cmnuResetDefault
        '
        Me.cmnuResetDefault.Index = 4
        Me.cmnuResetDefault.Text = "Clear Default"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'SplitContainer_OverAll_LR
        '
        Me.SplitContainer_OverAll_LR.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_OverAll_LR.IsSplitterFixed = True
        Me.SplitContainer_OverAll_LR.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_OverAll_LR.Name = "SplitContainer_OverAll_LR"
        '
        'SplitContainer_OverAll_LR.Panel1
        '
        Me.SplitContainer_OverAll_LR.Panel1.Controls.Add(Me.PictureBox2)
        '
        'SplitContainer_OverAll_LR.Panel2
        '
        Me.SplitContainer_OverAll_LR.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer_OverAll_LR.Size = New System.Drawing.Size(534, 244)
        Me.SplitContainer_OverAll_LR.SplitterDistance = 127
        Me.SplitContainer_OverAll_LR.SplitterWidth = 1
        Me.SplitContainer_OverAll_LR.TabIndex = 62
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnRun, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(406, 244)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 3)
        Me.TabControl1.Controls.Add(Me.tabImport)
        Me.TabControl1.Controls.Add(Me.tabMoreOptions)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(400, 208)
        Me.TabControl1.TabIndex = 0
        '
        'tabImport
        '
        Me.tabImport.Controls.Add(Me.GroupBox1)
        Me.tabImport.Location = New System.Drawing.Point(4, 22)
        Me.tabImport.Name = "tabImport"
        Me.tabImport.Padding = New System.Windows.Forms.Padding(3)
        Me.tabImport.Size = New System.Drawing.Size(392, 182)
        Me.tabImport.TabIndex = 0
        Me.tabImport.Text = "Import"
        Me.tabImport.UseVisualStyleBackColor = True
        '
        'tabMoreOptions
        '
        Me.tabMoreOptions.Controls.Add(Me.SplitContainer_SubTab_LR)
        Me.tabMoreOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabMoreOptions.Name = "tabMoreOptions"
        Me.tabMoreOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMoreOptions.Size = New System.Drawing.Size(392, 182)
        Me.tabMoreOptions.TabIndex = 1
        Me.tabMoreOptions.Text = "More options"
        Me.tabMoreOptions.UseVisualStyleBackColor = True
        '
        'SplitContainer_SubTab_LR
        '
        Me.SplitContainer_SubTab_LR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_SubTab_LR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_SubTab_LR.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer_SubTab_LR.Name = "SplitContainer_SubTab_LR"
        '
        'SplitContainer_SubTab_LR.Panel1
        '
        Me.SplitContainer_SubTab_LR.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.btnRemove)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.btnLinkDown)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.btnOpenImportTemplate)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.btnLinkUp)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.btnRemoveFromAll)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.lstUser)
        '
        'SplitContainer_SubTab_LR.Panel2
        '
        Me.SplitContainer_SubTab_LR.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer_SubTab_LR.Panel2.Controls.Add(Me.btnRefreshOnline)
        Me.SplitContainer_SubTab_LR.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer_SubTab_LR.Panel2.Controls.Add(Me.lstAll)
        Me.SplitContainer_SubTab_LR.Size = New System.Drawing.Size(386, 176)
        Me.SplitContainer_SubTab_LR.SplitterDistance = 189
        Me.SplitContainer_SubTab_LR.SplitterWidth = 2
        Me.SplitContainer_SubTab_LR.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 159
        Me.Label2.Text = "User Selected"
        '
        'lstUser
        '
        Me.lstUser.AllowDrop = True
        Me.lstUser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUser.FormattingEnabled = True
        Me.lstUser.Location = New System.Drawing.Point(6, 21)
        Me.lstUser.Name = "lstUser"
        Me.lstUser.Size = New System.Drawing.Size(140, 134)
        Me.lstUser.TabIndex = 158
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Available Templates"
        '
        'lstAll
        '
        Me.lstAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAll.FormattingEnabled = True
        Me.lstAll.Items.AddRange(New Object() {"Import Sensor Data", "Import from GEMS"})
        Me.lstAll.Location = New System.Drawing.Point(9, 21)
        Me.lstAll.Name = "lstAll"
        Me.lstAll.Size = New System.Drawing.Size(140, 134)
        Me.lstAll.TabIndex = 9
        '
        'txtTodo
        '
        Me.txtTodo.Location = New System.Drawing.Point(540, 219)
        Me.txtTodo.Name = "txtTodo"
        Me.txtTodo.Size = New System.Drawing.Size(31, 20)
        Me.txtTodo.TabIndex = 2
        Me.txtTodo.Visible = False
        '
        'frmImportMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(534, 244)
        Me.Controls.Add(Me.txtTodo)
        Me.Controls.Add(Me.SplitContainer_OverAll_LR)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 280)
        Me.Name = "frmImportMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Management"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer_OverAll_LR.Panel1.ResumeLayout(False)
        Me.SplitContainer_OverAll_LR.Panel2.ResumeLayout(False)
        Me.SplitContainer_OverAll_LR.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabImport.ResumeLayout(False)
        Me.tabMoreOptions.ResumeLayout(False)
        Me.SplitContainer_SubTab_LR.Panel1.ResumeLayout(False)
        Me.SplitContainer_SubTab_LR.Panel1.PerformLayout()
        Me.SplitContainer_SubTab_LR.Panel2.ResumeLayout(False)
        Me.SplitContainer_SubTab_LR.Panel2.PerformLayout()
        Me.SplitContainer_SubTab_LR.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace

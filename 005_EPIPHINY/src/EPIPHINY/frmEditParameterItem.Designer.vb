Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditParameterItem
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditParameterItem))
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtParameterName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCAS = New System.Windows.Forms.TextBox
        Me.ToolTip_ParameterEditor = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider_ParameterEditor = New System.Windows.Forms.HelpProvider
        Me.optEntireProject = New System.Windows.Forms.RadioButton
        Me.optAllList = New System.Windows.Forms.RadioButton
        Me.optSessionOnly = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.lnkPull = New System.Windows.Forms.LinkLabel
        Me.btnAddCasAlias = New System.Windows.Forms.Button
        Me.btnDeleteCASAlias = New System.Windows.Forms.Button
        Me.treParameterCasAlias = New System.Windows.Forms.TreeView
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.treParameterAlias = New System.Windows.Forms.TreeView
        Me.Label18 = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.lnkReset = New System.Windows.Forms.LinkLabel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkAlwaysUpdate = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabBasic = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.tabAdvanced = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.chklstGroup = New System.Windows.Forms.CheckedListBox
        Me.ctxGroups = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.chklstAllDatabase = New System.Windows.Forms.CheckedListBox
        Me.lnkGroup = New System.Windows.Forms.LinkLabel
        Me.lnkDatabase = New System.Windows.Forms.LinkLabel
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuOpenDB = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ctxGroups.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label2, 2)
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(7, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Parameter Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtParameterName
        '
        Me.txtParameterName.AllowDrop = True
        Me.txtParameterName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtParameterName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtParameterName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtParameterName.Location = New System.Drawing.Point(113, 3)
        Me.txtParameterName.Name = "txtParameterName"
        Me.txtParameterName.Size = New System.Drawing.Size(383, 20)
        Me.txtParameterName.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label4, 2)
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(39, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "CAS Number"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCAS
        '
        Me.txtCAS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCAS.Location = New System.Drawing.Point(113, 31)
        Me.txtCAS.Name = "txtCAS"
        Me.txtCAS.Size = New System.Drawing.Size(383, 20)
        Me.txtCAS.TabIndex = 5
        '
        'optEntireProject
        '
        Me.optEntireProject.Enabled = False
        Me.optEntireProject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optEntireProject.Location = New System.Drawing.Point(20, 94)
        Me.optEntireProject.Name = "optEntireProject"
        Me.optEntireProject.Size = New System.Drawing.Size(227, 20)
        Me.optEntireProject.TabIndex = 2
        Me.optEntireProject.Text = "Selected Groups and Database"
        '
        'optAllList
        '
        Me.optAllList.Enabled = False
        Me.optAllList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllList.Location = New System.Drawing.Point(20, 60)
        Me.optAllList.Name = "optAllList"
        Me.optAllList.Size = New System.Drawing.Size(227, 20)
        Me.optAllList.TabIndex = 1
        Me.optAllList.Text = "All Groups"
        '
        'optSessionOnly
        '
        Me.optSessionOnly.Checked = True
        Me.optSessionOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSessionOnly.Location = New System.Drawing.Point(20, 26)
        Me.optSessionOnly.Name = "optSessionOnly"
        Me.optSessionOnly.Size = New System.Drawing.Size(118, 20)
        Me.optSessionOnly.TabIndex = 0
        Me.optSessionOnly.TabStop = True
        Me.optSessionOnly.Text = "Current Group Only"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(522, 329)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(57, 22)
        Me.btnOK.TabIndex = 33
        Me.btnOK.Text = "OK"
        '
        'lnkPull
        '
        Me.lnkPull.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkPull.AutoSize = True
        Me.lnkPull.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkPull.Location = New System.Drawing.Point(113, 295)
        Me.lnkPull.Name = "lnkPull"
        Me.lnkPull.Size = New System.Drawing.Size(223, 13)
        Me.lnkPull.TabIndex = 34
        Me.lnkPull.TabStop = True
        Me.lnkPull.Text = "Get info from library based on parameter name"
        '
        'btnAddCasAlias
        '
        Me.btnAddCasAlias.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddCasAlias.Image = CType(resources.GetObject("btnAddCasAlias.Image"), System.Drawing.Image)
        Me.btnAddCasAlias.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddCasAlias.Location = New System.Drawing.Point(83, 234)
        Me.btnAddCasAlias.Name = "btnAddCasAlias"
        Me.btnAddCasAlias.Size = New System.Drawing.Size(22, 22)
        Me.btnAddCasAlias.TabIndex = 63
        '
        'btnDeleteCASAlias
        '
        Me.btnDeleteCASAlias.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteCASAlias.Image = CType(resources.GetObject("btnDeleteCASAlias.Image"), System.Drawing.Image)
        Me.btnDeleteCASAlias.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDeleteCASAlias.Location = New System.Drawing.Point(83, 262)
        Me.btnDeleteCASAlias.Name = "btnDeleteCASAlias"
        Me.btnDeleteCASAlias.Size = New System.Drawing.Size(22, 22)
        Me.btnDeleteCASAlias.TabIndex = 62
        '
        'treParameterCasAlias
        '
        Me.treParameterCasAlias.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treParameterCasAlias.HideSelection = False
        Me.treParameterCasAlias.LabelEdit = True
        Me.treParameterCasAlias.Location = New System.Drawing.Point(113, 187)
        Me.treParameterCasAlias.Name = "treParameterCasAlias"
        Me.TableLayoutPanel1.SetRowSpan(Me.treParameterCasAlias, 4)
        Me.treParameterCasAlias.ShowLines = False
        Me.treParameterCasAlias.ShowPlusMinus = False
        Me.treParameterCasAlias.ShowRootLines = False
        Me.treParameterCasAlias.Size = New System.Drawing.Size(383, 97)
        Me.treParameterCasAlias.TabIndex = 61
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(54, 191)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "CAS Alias"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAdd.Location = New System.Drawing.Point(83, 131)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(22, 21)
        Me.btnAdd.TabIndex = 59
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDelete.Location = New System.Drawing.Point(83, 159)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(22, 22)
        Me.btnDelete.TabIndex = 58
        '
        'treParameterAlias
        '
        Me.treParameterAlias.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treParameterAlias.HideSelection = False
        Me.treParameterAlias.LabelEdit = True
        Me.treParameterAlias.Location = New System.Drawing.Point(113, 59)
        Me.treParameterAlias.Name = "treParameterAlias"
        Me.TableLayoutPanel1.SetRowSpan(Me.treParameterAlias, 4)
        Me.treParameterAlias.ShowLines = False
        Me.treParameterAlias.ShowPlusMinus = False
        Me.treParameterAlias.ShowRootLines = False
        Me.treParameterAlias.Size = New System.Drawing.Size(383, 122)
        Me.treParameterAlias.TabIndex = 57
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label18.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label18, 2)
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(27, 63)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 13)
        Me.Label18.TabIndex = 56
        Me.Label18.Text = "Parameter Alias"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 354)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(584, 23)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 40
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
        Me.stpMessage.Width = 536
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
        'lnkReset
        '
        Me.lnkReset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkReset.AutoSize = True
        Me.lnkReset.Location = New System.Drawing.Point(42, 295)
        Me.lnkReset.Name = "lnkReset"
        Me.lnkReset.Size = New System.Drawing.Size(35, 13)
        Me.lnkReset.TabIndex = 41
        Me.lnkReset.TabStop = True
        Me.lnkReset.Text = "Reset"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(522, 301)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(57, 22)
        Me.btnCancel.TabIndex = 35
        Me.btnCancel.Text = "Cancel"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAlwaysUpdate)
        Me.GroupBox2.Controls.Add(Me.optEntireProject)
        Me.GroupBox2.Controls.Add(Me.optAllList)
        Me.GroupBox2.Controls.Add(Me.optSessionOnly)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(278, 164)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Update options"
        '
        'chkAlwaysUpdate
        '
        Me.chkAlwaysUpdate.AutoSize = True
        Me.chkAlwaysUpdate.Enabled = False
        Me.chkAlwaysUpdate.Location = New System.Drawing.Point(21, 129)
        Me.chkAlwaysUpdate.Name = "chkAlwaysUpdate"
        Me.chkAlwaysUpdate.Size = New System.Drawing.Size(86, 17)
        Me.chkAlwaysUpdate.TabIndex = 4
        Me.chkAlwaysUpdate.Text = "Push update"
        Me.chkAlwaysUpdate.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabBasic)
        Me.TabControl1.Controls.Add(Me.tabAdvanced)
        Me.TabControl1.Controls.Add(Me.tabOptions)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TableLayoutPanel2.SetRowSpan(Me.TabControl1, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(513, 348)
        Me.TabControl1.TabIndex = 42
        '
        'tabBasic
        '
        Me.tabBasic.BackColor = System.Drawing.SystemColors.Control
        Me.tabBasic.Controls.Add(Me.TableLayoutPanel1)
        Me.tabBasic.Location = New System.Drawing.Point(4, 22)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(505, 322)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnDeleteCASAlias, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkPull, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkReset, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddCasAlias, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCAS, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAdd, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDelete, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtParameterName, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.treParameterAlias, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.treParameterCasAlias, 2, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(499, 316)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'tabAdvanced
        '
        Me.tabAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.tabAdvanced.Controls.Add(Me.TableLayoutPanel3)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdvanced.Size = New System.Drawing.Size(505, 322)
        Me.tabAdvanced.TabIndex = 1
        Me.tabAdvanced.Text = "Association"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chklstGroup, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.chklstAllDatabase, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkGroup, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkDatabase, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(499, 316)
        Me.TableLayoutPanel3.TabIndex = 44
        '
        'chklstGroup
        '
        Me.chklstGroup.CheckOnClick = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.chklstGroup, 2)
        Me.chklstGroup.ContextMenuStrip = Me.ctxGroups
        Me.chklstGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstGroup.Enabled = False
        Me.chklstGroup.FormattingEnabled = True
        Me.chklstGroup.Location = New System.Drawing.Point(3, 31)
        Me.chklstGroup.Name = "chklstGroup"
        Me.chklstGroup.Size = New System.Drawing.Size(493, 124)
        Me.chklstGroup.TabIndex = 0
        '
        'ctxGroups
        '
        Me.ctxGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ShowToolStripMenuItem})
        Me.ctxGroups.Name = "ctxGroups"
        Me.ctxGroups.Size = New System.Drawing.Size(104, 48)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.ShowToolStripMenuItem.Text = "Show"
        '
        'chklstAllDatabase
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.chklstAllDatabase, 2)
        Me.chklstAllDatabase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstAllDatabase.Enabled = False
        Me.chklstAllDatabase.FormattingEnabled = True
        Me.chklstAllDatabase.Location = New System.Drawing.Point(3, 189)
        Me.chklstAllDatabase.Name = "chklstAllDatabase"
        Me.chklstAllDatabase.Size = New System.Drawing.Size(493, 124)
        Me.chklstAllDatabase.TabIndex = 1
        '
        'lnkGroup
        '
        Me.lnkGroup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkGroup.AutoSize = True
        Me.lnkGroup.Location = New System.Drawing.Point(3, 7)
        Me.lnkGroup.Name = "lnkGroup"
        Me.lnkGroup.Size = New System.Drawing.Size(48, 13)
        Me.lnkGroup.TabIndex = 2
        Me.lnkGroup.TabStop = True
        Me.lnkGroup.Text = "In Group"
        '
        'lnkDatabase
        '
        Me.lnkDatabase.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkDatabase.AutoSize = True
        Me.lnkDatabase.Location = New System.Drawing.Point(3, 165)
        Me.lnkDatabase.Name = "lnkDatabase"
        Me.lnkDatabase.Size = New System.Drawing.Size(65, 13)
        Me.lnkDatabase.TabIndex = 3
        Me.lnkDatabase.TabStop = True
        Me.lnkDatabase.Text = "In Database"
        '
        'tabOptions
        '
        Me.tabOptions.BackColor = System.Drawing.SystemColors.Control
        Me.tabOptions.Controls.Add(Me.GroupBox2)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(505, 322)
        Me.tabOptions.TabIndex = 2
        Me.tabOptions.Text = "Options"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnOK, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(584, 354)
        Me.TableLayoutPanel2.TabIndex = 43
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenDB, Me.MenuItem28, Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuOpenDB
        '
        Me.cmnuOpenDB.Index = 0
        Me.cmnuOpenDB.Text = "Open Current Working on Database"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 1
        Me.MenuItem28.Text = "-"
        '
        'cmnuCopyAllMsgToClipBoard
        '
        Me.cmnuCopyAllMsgToClipBoard.Index = 2
        Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
        '
        'frmEditParameterItem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 377)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 360)
        Me.Name = "frmEditParameterItem"
        Me.HelpProvider_ParameterEditor.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Parameter Editor"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tabAdvanced.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ctxGroups.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtParameterName As System.Windows.Forms.TextBox
    Friend WithEvents txtCAS As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip_ParameterEditor As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider_ParameterEditor As System.Windows.Forms.HelpProvider
    Friend WithEvents optEntireProject As System.Windows.Forms.RadioButton
    Friend WithEvents optAllList As System.Windows.Forms.RadioButton
    Friend WithEvents optSessionOnly As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lnkPull As System.Windows.Forms.LinkLabel
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents treParameterAlias As System.Windows.Forms.TreeView
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnAddCasAlias As System.Windows.Forms.Button
    Friend WithEvents btnDeleteCASAlias As System.Windows.Forms.Button
    Friend WithEvents treParameterCasAlias As System.Windows.Forms.TreeView
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lnkReset As System.Windows.Forms.LinkLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabBasic As System.Windows.Forms.TabPage
    Friend WithEvents tabAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chklstGroup As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklstAllDatabase As System.Windows.Forms.CheckedListBox
    Friend WithEvents lnkGroup As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDatabase As System.Windows.Forms.LinkLabel
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents ctxGroups As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuOpenDB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents chkAlwaysUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
End Namespace

Namespace EPIPHINY
Partial Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenericDataCheckerWithGroup))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstTableRecords = New System.Windows.Forms.ListBox()
        Me.lstGroupItems = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optShowUM_DB1 = New System.Windows.Forms.RadioButton()
        Me.optShowM_DB1 = New System.Windows.Forms.RadioButton()
        Me.optShowAll_DB1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optShowUM_Group = New System.Windows.Forms.RadioButton()
        Me.optShowM_Group = New System.Windows.Forms.RadioButton()
        Me.optShowAll_Group = New System.Windows.Forms.RadioButton()
        Me.tabDataChecker = New System.Windows.Forms.TabPage()
        Me.Panel_DC_Right = New System.Windows.Forms.Panel()
        Me.cboFilters = New System.Windows.Forms.ComboBox()
        Me.txtSelectedValueTo = New System.Windows.Forms.TextBox()
        Me.lblFilterCombox = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnRenameFieldValue = New System.Windows.Forms.Button()
        Me.cboSelectedFieldFromDB2 = New System.Windows.Forms.ComboBox()
        Me.lblDataCheckerRenaming = New System.Windows.Forms.Label()
        Me.lblSelectedValueFrom = New System.Windows.Forms.Label()
        Me.lblUpdateFieldCombox = New System.Windows.Forms.Label()
        Me.btnAssignFieldValue = New System.Windows.Forms.Button()
        Me.txtAssignValue = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Splitter4 = New System.Windows.Forms.Splitter()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.grpVVL = New System.Windows.Forms.GroupBox()
        Me.cboFieldNameFromLib = New System.Windows.Forms.ComboBox()
        Me.optShowUM_VVL = New System.Windows.Forms.RadioButton()
        Me.optShowM_VVL = New System.Windows.Forms.RadioButton()
        Me.optShowAll_VVL = New System.Windows.Forms.RadioButton()
        Me.lstFieldValueFromVVLLib = New System.Windows.Forms.ListBox()
        Me.Splitter12 = New System.Windows.Forms.Splitter()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.grpField = New System.Windows.Forms.GroupBox()
        Me.optShowUM_DB = New System.Windows.Forms.RadioButton()
        Me.optShowM_DB = New System.Windows.Forms.RadioButton()
        Me.optShowAll_DB = New System.Windows.Forms.RadioButton()
        Me.lstAllValuesFromDB = New System.Windows.Forms.ListBox()
        Me.cboSelectedFieldFromDB = New System.Windows.Forms.ComboBox()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.lblVVLTemplatePath = New System.Windows.Forms.Label()
        Me.btnOpenVVLTemplateFile = New System.Windows.Forms.Button()
        Me.tabQuery = New System.Windows.Forms.TabPage()
        Me.SplitContainer_OverAll = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkNullField3 = New System.Windows.Forms.CheckBox()
        Me.chkFlagField3 = New System.Windows.Forms.CheckBox()
        Me.cboFFFieldValue3 = New System.Windows.Forms.ComboBox()
        Me.chkFilterField3 = New System.Windows.Forms.CheckBox()
        Me.chkFlagField2 = New System.Windows.Forms.CheckBox()
        Me.lblVVLItem = New System.Windows.Forms.Label()
        Me.chkNullField2 = New System.Windows.Forms.CheckBox()
        Me.chkFilterField2 = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cboFFFieldName3 = New System.Windows.Forms.ComboBox()
        Me.cboFFFieldValue2 = New System.Windows.Forms.ComboBox()
        Me.cboFFFieldName4 = New System.Windows.Forms.ComboBox()
        Me.cboFFFieldValue4 = New System.Windows.Forms.ComboBox()
        Me.chkFilterField4 = New System.Windows.Forms.CheckBox()
        Me.chkFlagField4 = New System.Windows.Forms.CheckBox()
        Me.chkNullField4 = New System.Windows.Forms.CheckBox()
        Me.cboFFFieldValue1 = New System.Windows.Forms.ComboBox()
        Me.chkFilterField1 = New System.Windows.Forms.CheckBox()
        Me.chkFlagField1 = New System.Windows.Forms.CheckBox()
        Me.chkNullField1 = New System.Windows.Forms.CheckBox()
        Me.cboFFFieldName1 = New System.Windows.Forms.ComboBox()
        Me.cboFFFieldName2 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboSortItem4 = New System.Windows.Forms.ComboBox()
        Me.cboSortItem3 = New System.Windows.Forms.ComboBox()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.cboSortItem2 = New System.Windows.Forms.ComboBox()
        Me.cboSortItem1 = New System.Windows.Forms.ComboBox()
        Me.lblAD4 = New System.Windows.Forms.Label()
        Me.lblSequence = New System.Windows.Forms.Label()
        Me.lblAD3 = New System.Windows.Forms.Label()
        Me.lblO1 = New System.Windows.Forms.Label()
        Me.lblO4 = New System.Windows.Forms.Label()
        Me.lblO2 = New System.Windows.Forms.Label()
        Me.lblAD2 = New System.Windows.Forms.Label()
        Me.lblO3 = New System.Windows.Forms.Label()
        Me.lblAD1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lnkSaveQuery = New System.Windows.Forms.LinkLabel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.linkRefreshSelection = New System.Windows.Forms.LinkLabel()
        Me.cmsShortcut = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuExportWholeColumnAsLocGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuExportSelectedRowsAsLocGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuExportWholeColumnToShapefile = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuExportSelectedRowsToShapefile = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ctxShowMoreActions_Filters = New System.Windows.Forms.ContextMenu()
        Me.cmnuDeleteFilter = New System.Windows.Forms.MenuItem()
        Me.cmnuResetFilters = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.cmnuShowRecords_Filters = New System.Windows.Forms.MenuItem()
        Me.cmnuDeleteRecords_Filter = New System.Windows.Forms.MenuItem()
        Me.ctxShowMoreActions_DBField = New System.Windows.Forms.ContextMenu()
        Me.cmnuDeleteFieldValueFromDB = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.cmunShowRecordsVVL = New System.Windows.Forms.MenuItem()
        Me.MenuItem19 = New System.Windows.Forms.MenuItem()
        Me.cmnuTruncate_Field = New System.Windows.Forms.MenuItem()
        Me.cmnuRemoveHiddenChars = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.cmnuAddAsNewFilter = New System.Windows.Forms.MenuItem()
        Me.cmnuSetUpRange = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.cmnuCopyToClipboard_VVL_DB = New System.Windows.Forms.MenuItem()
        Me.cmnuSaveGroupVVL = New System.Windows.Forms.MenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ctxSelectFFField = New System.Windows.Forms.ContextMenu()
        Me.cmnuMField1 = New System.Windows.Forms.MenuItem()
        Me.cmnuMField2 = New System.Windows.Forms.MenuItem()
        Me.cmnuMField3 = New System.Windows.Forms.MenuItem()
        Me.cmnuMField4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.cmnuSetConditions = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.cmnuResetAllFilters = New System.Windows.Forms.MenuItem()
        Me.cmnuResetSingleField = New System.Windows.Forms.MenuItem()
        Me.ctxShowMoreInfo_VVL = New System.Windows.Forms.ContextMenu()
        Me.cmnuInfo_VVL = New System.Windows.Forms.MenuItem()
        Me.MenuItem34 = New System.Windows.Forms.MenuItem()
        Me.cmnuEditLibraryVVL = New System.Windows.Forms.MenuItem()
        Me.MenuItem36 = New System.Windows.Forms.MenuItem()
        Me.cmnuCopyToClipboard_VVL_Library = New System.Windows.Forms.MenuItem()
        Me.cmnuSaveGroupVVL_Library = New System.Windows.Forms.MenuItem()
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu()
        Me.cmnuOpenFile = New System.Windows.Forms.MenuItem()
        Me.cmnuOpenFolder = New System.Windows.Forms.MenuItem()
        Me.MenuItem28 = New System.Windows.Forms.MenuItem()
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem()
        Me.ctxCalculation = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuFieldName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuCalculate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SortASCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortDESCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxShowMoreInfo_Group = New System.Windows.Forms.ContextMenu()
        Me.cmnuCopyToClipboard_Group = New System.Windows.Forms.MenuItem()
        Me.cmnuSaveGroupVVL_Group = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.cmnuFilterNow = New System.Windows.Forms.MenuItem()
        Me.ctxShowMoreInfo_DB = New System.Windows.Forms.ContextMenu()
        Me.cmnuCopyToClipboard_DB1 = New System.Windows.Forms.MenuItem()
        Me.cmnuSaveGroupVVL_DB1 = New System.Windows.Forms.MenuItem()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabDataChecker.SuspendLayout()
        Me.Panel_DC_Right.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.grpVVL.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.grpField.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.tabQuery.SuspendLayout()
        Me.SplitContainer_OverAll.Panel1.SuspendLayout()
        Me.SplitContainer_OverAll.Panel2.SuspendLayout()
        Me.SplitContainer_OverAll.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsShortcut.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxCalculation.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 472)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(744, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 95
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
        Me.stpMessage.Width = 696
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpOptions
        '
        Me.stpOptions.Name = "stpOptions"
        Me.stpOptions.Width = 10
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabDataChecker)
        Me.TabControl1.Controls.Add(Me.tabQuery)
        Me.TabControl1.ItemSize = New System.Drawing.Size(135, 18)
        Me.TabControl1.Location = New System.Drawing.Point(9, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(726, 434)
        Me.TabControl1.TabIndex = 96
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.TableLayoutPanel3)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(718, 408)
        Me.tabGeneral.TabIndex = 18
        Me.tabGeneral.Text = "General"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lstTableRecords, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lstGroupItems, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox1, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox2, 1, 4)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(718, 408)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(262, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Items in Group"
        '
        'lstTableRecords
        '
        Me.lstTableRecords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstTableRecords.FormattingEnabled = True
        Me.lstTableRecords.Location = New System.Drawing.Point(3, 31)
        Me.lstTableRecords.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lstTableRecords.Name = "lstTableRecords"
        Me.TableLayoutPanel3.SetRowSpan(Me.lstTableRecords, 3)
        Me.lstTableRecords.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstTableRecords.Size = New System.Drawing.Size(253, 277)
        Me.lstTableRecords.TabIndex = 0
        '
        'lstGroupItems
        '
        Me.lstGroupItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstGroupItems.FormattingEnabled = True
        Me.lstGroupItems.Location = New System.Drawing.Point(262, 31)
        Me.lstGroupItems.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lstGroupItems.Name = "lstGroupItems"
        Me.TableLayoutPanel3.SetRowSpan(Me.lstGroupItems, 3)
        Me.lstGroupItems.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstGroupItems.Size = New System.Drawing.Size(253, 277)
        Me.lstGroupItems.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Records in table"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optShowUM_DB1)
        Me.GroupBox1.Controls.Add(Me.optShowM_DB1)
        Me.GroupBox1.Controls.Add(Me.optShowAll_DB1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 308)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(259, 95)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'optShowUM_DB1
        '
        Me.optShowUM_DB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUM_DB1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUM_DB1.Location = New System.Drawing.Point(17, 41)
        Me.optShowUM_DB1.Name = "optShowUM_DB1"
        Me.optShowUM_DB1.Size = New System.Drawing.Size(204, 20)
        Me.optShowUM_DB1.TabIndex = 9
        Me.optShowUM_DB1.Text = " Unmatched"
        '
        'optShowM_DB1
        '
        Me.optShowM_DB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowM_DB1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowM_DB1.Location = New System.Drawing.Point(17, 17)
        Me.optShowM_DB1.Name = "optShowM_DB1"
        Me.optShowM_DB1.Size = New System.Drawing.Size(204, 20)
        Me.optShowM_DB1.TabIndex = 8
        Me.optShowM_DB1.Text = " Matched"
        '
        'optShowAll_DB1
        '
        Me.optShowAll_DB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAll_DB1.Checked = True
        Me.optShowAll_DB1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAll_DB1.Location = New System.Drawing.Point(17, 65)
        Me.optShowAll_DB1.Name = "optShowAll_DB1"
        Me.optShowAll_DB1.Size = New System.Drawing.Size(204, 20)
        Me.optShowAll_DB1.TabIndex = 7
        Me.optShowAll_DB1.TabStop = True
        Me.optShowAll_DB1.Text = " All"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optShowUM_Group)
        Me.GroupBox2.Controls.Add(Me.optShowM_Group)
        Me.GroupBox2.Controls.Add(Me.optShowAll_Group)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(259, 308)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(259, 95)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        '
        'optShowUM_Group
        '
        Me.optShowUM_Group.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUM_Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUM_Group.Location = New System.Drawing.Point(20, 40)
        Me.optShowUM_Group.Name = "optShowUM_Group"
        Me.optShowUM_Group.Size = New System.Drawing.Size(204, 20)
        Me.optShowUM_Group.TabIndex = 12
        Me.optShowUM_Group.Text = " Unmatched"
        '
        'optShowM_Group
        '
        Me.optShowM_Group.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowM_Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowM_Group.Location = New System.Drawing.Point(20, 16)
        Me.optShowM_Group.Name = "optShowM_Group"
        Me.optShowM_Group.Size = New System.Drawing.Size(204, 20)
        Me.optShowM_Group.TabIndex = 11
        Me.optShowM_Group.Text = " Matched"
        '
        'optShowAll_Group
        '
        Me.optShowAll_Group.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAll_Group.Checked = True
        Me.optShowAll_Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAll_Group.Location = New System.Drawing.Point(20, 64)
        Me.optShowAll_Group.Name = "optShowAll_Group"
        Me.optShowAll_Group.Size = New System.Drawing.Size(204, 20)
        Me.optShowAll_Group.TabIndex = 10
        Me.optShowAll_Group.TabStop = True
        Me.optShowAll_Group.Text = " All"
        '
        'tabDataChecker
        '
        Me.tabDataChecker.BackColor = System.Drawing.SystemColors.Control
        Me.tabDataChecker.Controls.Add(Me.Panel_DC_Right)
        Me.tabDataChecker.Controls.Add(Me.Splitter4)
        Me.tabDataChecker.Controls.Add(Me.Panel25)
        Me.tabDataChecker.Controls.Add(Me.Splitter12)
        Me.tabDataChecker.Controls.Add(Me.Panel24)
        Me.tabDataChecker.Controls.Add(Me.Panel23)
        Me.tabDataChecker.Location = New System.Drawing.Point(4, 22)
        Me.tabDataChecker.Name = "tabDataChecker"
        Me.tabDataChecker.Size = New System.Drawing.Size(718, 408)
        Me.tabDataChecker.TabIndex = 16
        Me.tabDataChecker.Text = "Data Checker"
        '
        'Panel_DC_Right
        '
        Me.Panel_DC_Right.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_DC_Right.Controls.Add(Me.cboFilters)
        Me.Panel_DC_Right.Controls.Add(Me.txtSelectedValueTo)
        Me.Panel_DC_Right.Controls.Add(Me.lblFilterCombox)
        Me.Panel_DC_Right.Controls.Add(Me.Label32)
        Me.Panel_DC_Right.Controls.Add(Me.btnRenameFieldValue)
        Me.Panel_DC_Right.Controls.Add(Me.cboSelectedFieldFromDB2)
        Me.Panel_DC_Right.Controls.Add(Me.lblDataCheckerRenaming)
        Me.Panel_DC_Right.Controls.Add(Me.lblSelectedValueFrom)
        Me.Panel_DC_Right.Controls.Add(Me.lblUpdateFieldCombox)
        Me.Panel_DC_Right.Controls.Add(Me.btnAssignFieldValue)
        Me.Panel_DC_Right.Controls.Add(Me.txtAssignValue)
        Me.Panel_DC_Right.Controls.Add(Me.Label30)
        Me.Panel_DC_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_DC_Right.Location = New System.Drawing.Point(487, 44)
        Me.Panel_DC_Right.Name = "Panel_DC_Right"
        Me.Panel_DC_Right.Size = New System.Drawing.Size(231, 364)
        Me.Panel_DC_Right.TabIndex = 47
        '
        'cboFilters
        '
        Me.cboFilters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFilters.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFilters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilters.Items.AddRange(New Object() {"Use None", "Use All", "--"})
        Me.cboFilters.Location = New System.Drawing.Point(27, 169)
        Me.cboFilters.Name = "cboFilters"
        Me.cboFilters.Size = New System.Drawing.Size(193, 21)
        Me.cboFilters.TabIndex = 50
        '
        'txtSelectedValueTo
        '
        Me.txtSelectedValueTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedValueTo.Location = New System.Drawing.Point(27, 77)
        Me.txtSelectedValueTo.Name = "txtSelectedValueTo"
        Me.txtSelectedValueTo.Size = New System.Drawing.Size(193, 20)
        Me.txtSelectedValueTo.TabIndex = 40
        '
        'lblFilterCombox
        '
        Me.lblFilterCombox.AutoSize = True
        Me.lblFilterCombox.Location = New System.Drawing.Point(7, 146)
        Me.lblFilterCombox.Name = "lblFilterCombox"
        Me.lblFilterCombox.Size = New System.Drawing.Size(111, 13)
        Me.lblFilterCombox.TabIndex = 49
        Me.lblFilterCombox.Text = "Stackable AND Filters"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(7, 81)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(16, 13)
        Me.Label32.TabIndex = 41
        Me.Label32.Text = "to"
        '
        'btnRenameFieldValue
        '
        Me.btnRenameFieldValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRenameFieldValue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRenameFieldValue.Location = New System.Drawing.Point(168, 105)
        Me.btnRenameFieldValue.Name = "btnRenameFieldValue"
        Me.btnRenameFieldValue.Size = New System.Drawing.Size(52, 22)
        Me.btnRenameFieldValue.TabIndex = 38
        Me.btnRenameFieldValue.Text = "Run"
        '
        'cboSelectedFieldFromDB2
        '
        Me.cboSelectedFieldFromDB2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSelectedFieldFromDB2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectedFieldFromDB2.Location = New System.Drawing.Point(27, 230)
        Me.cboSelectedFieldFromDB2.Name = "cboSelectedFieldFromDB2"
        Me.cboSelectedFieldFromDB2.Size = New System.Drawing.Size(193, 21)
        Me.cboSelectedFieldFromDB2.TabIndex = 48
        '
        'lblDataCheckerRenaming
        '
        Me.lblDataCheckerRenaming.AutoSize = True
        Me.lblDataCheckerRenaming.Location = New System.Drawing.Point(7, 25)
        Me.lblDataCheckerRenaming.Name = "lblDataCheckerRenaming"
        Me.lblDataCheckerRenaming.Size = New System.Drawing.Size(122, 13)
        Me.lblDataCheckerRenaming.TabIndex = 39
        Me.lblDataCheckerRenaming.Text = "Change Field Value from"
        '
        'lblSelectedValueFrom
        '
        Me.lblSelectedValueFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedValueFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelectedValueFrom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSelectedValueFrom.Location = New System.Drawing.Point(27, 49)
        Me.lblSelectedValueFrom.Name = "lblSelectedValueFrom"
        Me.lblSelectedValueFrom.Size = New System.Drawing.Size(193, 20)
        Me.lblSelectedValueFrom.TabIndex = 42
        Me.lblSelectedValueFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUpdateFieldCombox
        '
        Me.lblUpdateFieldCombox.AutoSize = True
        Me.lblUpdateFieldCombox.Location = New System.Drawing.Point(7, 204)
        Me.lblUpdateFieldCombox.Name = "lblUpdateFieldCombox"
        Me.lblUpdateFieldCombox.Size = New System.Drawing.Size(133, 13)
        Me.lblUpdateFieldCombox.TabIndex = 45
        Me.lblUpdateFieldCombox.Text = "Assign Field Value at Field "
        '
        'btnAssignFieldValue
        '
        Me.btnAssignFieldValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAssignFieldValue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAssignFieldValue.Location = New System.Drawing.Point(168, 285)
        Me.btnAssignFieldValue.Name = "btnAssignFieldValue"
        Me.btnAssignFieldValue.Size = New System.Drawing.Size(52, 22)
        Me.btnAssignFieldValue.TabIndex = 44
        Me.btnAssignFieldValue.Text = "Run"
        '
        'txtAssignValue
        '
        Me.txtAssignValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAssignValue.Location = New System.Drawing.Point(27, 257)
        Me.txtAssignValue.Name = "txtAssignValue"
        Me.txtAssignValue.Size = New System.Drawing.Size(193, 20)
        Me.txtAssignValue.TabIndex = 46
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(7, 261)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(16, 13)
        Me.Label30.TabIndex = 47
        Me.Label30.Text = "to"
        '
        'Splitter4
        '
        Me.Splitter4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter4.Location = New System.Drawing.Point(485, 44)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(2, 364)
        Me.Splitter4.TabIndex = 46
        Me.Splitter4.TabStop = False
        '
        'Panel25
        '
        Me.Panel25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel25.Controls.Add(Me.grpVVL)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel25.Location = New System.Drawing.Point(242, 44)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(243, 364)
        Me.Panel25.TabIndex = 43
        '
        'grpVVL
        '
        Me.grpVVL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpVVL.Controls.Add(Me.cboFieldNameFromLib)
        Me.grpVVL.Controls.Add(Me.optShowUM_VVL)
        Me.grpVVL.Controls.Add(Me.optShowM_VVL)
        Me.grpVVL.Controls.Add(Me.optShowAll_VVL)
        Me.grpVVL.Controls.Add(Me.lstFieldValueFromVVLLib)
        Me.grpVVL.Location = New System.Drawing.Point(5, 3)
        Me.grpVVL.Name = "grpVVL"
        Me.grpVVL.Size = New System.Drawing.Size(228, 354)
        Me.grpVVL.TabIndex = 32
        Me.grpVVL.TabStop = False
        Me.grpVVL.Text = "Valid Value List Data Checker"
        '
        'cboFieldNameFromLib
        '
        Me.cboFieldNameFromLib.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFieldNameFromLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldNameFromLib.Location = New System.Drawing.Point(11, 20)
        Me.cboFieldNameFromLib.Name = "cboFieldNameFromLib"
        Me.cboFieldNameFromLib.Size = New System.Drawing.Size(204, 21)
        Me.cboFieldNameFromLib.TabIndex = 43
        '
        'optShowUM_VVL
        '
        Me.optShowUM_VVL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUM_VVL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUM_VVL.Location = New System.Drawing.Point(16, 306)
        Me.optShowUM_VVL.Name = "optShowUM_VVL"
        Me.optShowUM_VVL.Size = New System.Drawing.Size(204, 20)
        Me.optShowUM_VVL.TabIndex = 33
        Me.optShowUM_VVL.Text = " Unmatched"
        '
        'optShowM_VVL
        '
        Me.optShowM_VVL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowM_VVL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowM_VVL.Location = New System.Drawing.Point(16, 282)
        Me.optShowM_VVL.Name = "optShowM_VVL"
        Me.optShowM_VVL.Size = New System.Drawing.Size(204, 20)
        Me.optShowM_VVL.TabIndex = 32
        Me.optShowM_VVL.Text = " Matched"
        '
        'optShowAll_VVL
        '
        Me.optShowAll_VVL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAll_VVL.Checked = True
        Me.optShowAll_VVL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAll_VVL.Location = New System.Drawing.Point(16, 330)
        Me.optShowAll_VVL.Name = "optShowAll_VVL"
        Me.optShowAll_VVL.Size = New System.Drawing.Size(204, 20)
        Me.optShowAll_VVL.TabIndex = 31
        Me.optShowAll_VVL.TabStop = True
        Me.optShowAll_VVL.Text = " All"
        '
        'lstFieldValueFromVVLLib
        '
        Me.lstFieldValueFromVVLLib.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFieldValueFromVVLLib.Location = New System.Drawing.Point(11, 56)
        Me.lstFieldValueFromVVLLib.Name = "lstFieldValueFromVVLLib"
        Me.lstFieldValueFromVVLLib.Size = New System.Drawing.Size(204, 212)
        Me.lstFieldValueFromVVLLib.TabIndex = 30
        '
        'Splitter12
        '
        Me.Splitter12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter12.Location = New System.Drawing.Point(240, 44)
        Me.Splitter12.Name = "Splitter12"
        Me.Splitter12.Size = New System.Drawing.Size(2, 364)
        Me.Splitter12.TabIndex = 42
        Me.Splitter12.TabStop = False
        '
        'Panel24
        '
        Me.Panel24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel24.Controls.Add(Me.grpField)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel24.Location = New System.Drawing.Point(0, 44)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(240, 364)
        Me.Panel24.TabIndex = 1
        '
        'grpField
        '
        Me.grpField.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpField.Controls.Add(Me.optShowUM_DB)
        Me.grpField.Controls.Add(Me.optShowM_DB)
        Me.grpField.Controls.Add(Me.optShowAll_DB)
        Me.grpField.Controls.Add(Me.lstAllValuesFromDB)
        Me.grpField.Controls.Add(Me.cboSelectedFieldFromDB)
        Me.grpField.Location = New System.Drawing.Point(4, 3)
        Me.grpField.Name = "grpField"
        Me.grpField.Size = New System.Drawing.Size(228, 354)
        Me.grpField.TabIndex = 31
        Me.grpField.TabStop = False
        Me.grpField.Text = "Select Field"
        '
        'optShowUM_DB
        '
        Me.optShowUM_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUM_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUM_DB.Location = New System.Drawing.Point(12, 306)
        Me.optShowUM_DB.Name = "optShowUM_DB"
        Me.optShowUM_DB.Size = New System.Drawing.Size(204, 20)
        Me.optShowUM_DB.TabIndex = 6
        Me.optShowUM_DB.Text = " Unmatched"
        '
        'optShowM_DB
        '
        Me.optShowM_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowM_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowM_DB.Location = New System.Drawing.Point(12, 282)
        Me.optShowM_DB.Name = "optShowM_DB"
        Me.optShowM_DB.Size = New System.Drawing.Size(204, 20)
        Me.optShowM_DB.TabIndex = 5
        Me.optShowM_DB.Text = " Matched"
        '
        'optShowAll_DB
        '
        Me.optShowAll_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAll_DB.Checked = True
        Me.optShowAll_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAll_DB.Location = New System.Drawing.Point(12, 330)
        Me.optShowAll_DB.Name = "optShowAll_DB"
        Me.optShowAll_DB.Size = New System.Drawing.Size(204, 20)
        Me.optShowAll_DB.TabIndex = 4
        Me.optShowAll_DB.TabStop = True
        Me.optShowAll_DB.Text = " All"
        '
        'lstAllValuesFromDB
        '
        Me.lstAllValuesFromDB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAllValuesFromDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstAllValuesFromDB.Location = New System.Drawing.Point(12, 56)
        Me.lstAllValuesFromDB.Name = "lstAllValuesFromDB"
        Me.lstAllValuesFromDB.Size = New System.Drawing.Size(204, 212)
        Me.lstAllValuesFromDB.TabIndex = 1
        '
        'cboSelectedFieldFromDB
        '
        Me.cboSelectedFieldFromDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSelectedFieldFromDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectedFieldFromDB.Location = New System.Drawing.Point(12, 20)
        Me.cboSelectedFieldFromDB.Name = "cboSelectedFieldFromDB"
        Me.cboSelectedFieldFromDB.Size = New System.Drawing.Size(204, 21)
        Me.cboSelectedFieldFromDB.TabIndex = 0
        '
        'Panel23
        '
        Me.Panel23.BackColor = System.Drawing.SystemColors.Control
        Me.Panel23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel23.Controls.Add(Me.lblVVLTemplatePath)
        Me.Panel23.Controls.Add(Me.btnOpenVVLTemplateFile)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel23.Location = New System.Drawing.Point(0, 0)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(718, 44)
        Me.Panel23.TabIndex = 0
        '
        'lblVVLTemplatePath
        '
        Me.lblVVLTemplatePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVVLTemplatePath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVVLTemplatePath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVVLTemplatePath.Location = New System.Drawing.Point(8, 8)
        Me.lblVVLTemplatePath.Name = "lblVVLTemplatePath"
        Me.lblVVLTemplatePath.Size = New System.Drawing.Size(665, 22)
        Me.lblVVLTemplatePath.TabIndex = 28
        Me.lblVVLTemplatePath.Text = "Select Valid Value List meta template or Valid Value List template"
        Me.lblVVLTemplatePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpenVVLTemplateFile
        '
        Me.btnOpenVVLTemplateFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenVVLTemplateFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpenVVLTemplateFile.Location = New System.Drawing.Point(685, 8)
        Me.btnOpenVVLTemplateFile.Name = "btnOpenVVLTemplateFile"
        Me.btnOpenVVLTemplateFile.Size = New System.Drawing.Size(22, 22)
        Me.btnOpenVVLTemplateFile.TabIndex = 29
        Me.btnOpenVVLTemplateFile.Text = "..."
        '
        'tabQuery
        '
        Me.tabQuery.BackColor = System.Drawing.SystemColors.Control
        Me.tabQuery.Controls.Add(Me.SplitContainer_OverAll)
        Me.tabQuery.Location = New System.Drawing.Point(4, 22)
        Me.tabQuery.Name = "tabQuery"
        Me.tabQuery.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQuery.Size = New System.Drawing.Size(718, 408)
        Me.tabQuery.TabIndex = 17
        Me.tabQuery.Text = "Show Records"
        '
        'SplitContainer_OverAll
        '
        Me.SplitContainer_OverAll.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_OverAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_OverAll.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_OverAll.IsSplitterFixed = True
        Me.SplitContainer_OverAll.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer_OverAll.Name = "SplitContainer_OverAll"
        Me.SplitContainer_OverAll.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_OverAll.Panel1
        '
        Me.SplitContainer_OverAll.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer_OverAll.Panel2
        '
        Me.SplitContainer_OverAll.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer_OverAll.Size = New System.Drawing.Size(712, 402)
        Me.SplitContainer_OverAll.SplitterDistance = 140
        Me.SplitContainer_OverAll.SplitterWidth = 1
        Me.SplitContainer_OverAll.TabIndex = 47
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel7)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer2.Size = New System.Drawing.Size(712, 140)
        Me.SplitContainer2.SplitterDistance = 412
        Me.SplitContainer2.SplitterWidth = 1
        Me.SplitContainer2.TabIndex = 0
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 5
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.chkNullField3, 4, 4)
        Me.TableLayoutPanel7.Controls.Add(Me.chkFlagField3, 3, 4)
        Me.TableLayoutPanel7.Controls.Add(Me.cboFFFieldValue3, 1, 4)
        Me.TableLayoutPanel7.Controls.Add(Me.chkFilterField3, 2, 4)
        Me.TableLayoutPanel7.Controls.Add(Me.chkFlagField2, 3, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.lblVVLItem, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.chkNullField2, 4, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.chkFilterField2, 2, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.Label34, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Label35, 2, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Label37, 3, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Label42, 4, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.cboFFFieldName3, 0, 4)
        Me.TableLayoutPanel7.Controls.Add(Me.cboFFFieldValue2, 1, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.cboFFFieldName4, 0, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.cboFFFieldValue4, 1, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.chkFilterField4, 2, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.chkFlagField4, 3, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.chkNullField4, 4, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.cboFFFieldValue1, 1, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.chkFilterField1, 2, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.chkFlagField1, 3, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.chkNullField1, 4, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.cboFFFieldName1, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.cboFFFieldName2, 0, 3)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel7.RowCount = 7
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(408, 136)
        Me.TableLayoutPanel7.TabIndex = 46
        '
        'chkNullField3
        '
        Me.chkNullField3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullField3.Enabled = False
        Me.chkNullField3.Location = New System.Drawing.Point(359, 82)
        Me.chkNullField3.Name = "chkNullField3"
        Me.chkNullField3.Size = New System.Drawing.Size(20, 17)
        Me.chkNullField3.TabIndex = 29
        Me.chkNullField3.TabStop = False
        Me.chkNullField3.Tag = "3"
        '
        'chkFlagField3
        '
        Me.chkFlagField3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagField3.Checked = True
        Me.chkFlagField3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlagField3.Enabled = False
        Me.chkFlagField3.Location = New System.Drawing.Point(302, 82)
        Me.chkFlagField3.Name = "chkFlagField3"
        Me.chkFlagField3.Size = New System.Drawing.Size(20, 17)
        Me.chkFlagField3.TabIndex = 28
        Me.chkFlagField3.TabStop = False
        Me.chkFlagField3.Tag = "3"
        '
        'cboFFFieldValue3
        '
        Me.cboFFFieldValue3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldValue3.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldValue3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldValue3.DropDownWidth = 175
        Me.cboFFFieldValue3.Enabled = False
        Me.cboFFFieldValue3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldValue3.ItemHeight = 13
        Me.cboFFFieldValue3.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFFieldValue3.Location = New System.Drawing.Point(98, 80)
        Me.cboFFFieldValue3.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldValue3.Name = "cboFFFieldValue3"
        Me.cboFFFieldValue3.Size = New System.Drawing.Size(132, 21)
        Me.cboFFFieldValue3.TabIndex = 26
        Me.cboFFFieldValue3.TabStop = False
        Me.cboFFFieldValue3.Tag = "3"
        '
        'chkFilterField3
        '
        Me.chkFilterField3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterField3.Enabled = False
        Me.chkFilterField3.Location = New System.Drawing.Point(247, 82)
        Me.chkFilterField3.Name = "chkFilterField3"
        Me.chkFilterField3.Size = New System.Drawing.Size(20, 17)
        Me.chkFilterField3.TabIndex = 27
        Me.chkFilterField3.TabStop = False
        Me.chkFilterField3.Tag = "3"
        '
        'chkFlagField2
        '
        Me.chkFlagField2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagField2.Checked = True
        Me.chkFlagField2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlagField2.Enabled = False
        Me.chkFlagField2.Location = New System.Drawing.Point(302, 59)
        Me.chkFlagField2.Name = "chkFlagField2"
        Me.chkFlagField2.Size = New System.Drawing.Size(20, 17)
        Me.chkFlagField2.TabIndex = 23
        Me.chkFlagField2.TabStop = False
        Me.chkFlagField2.Tag = "2"
        '
        'lblVVLItem
        '
        Me.lblVVLItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVVLItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblVVLItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVVLItem.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblVVLItem.ForeColor = System.Drawing.Color.Maroon
        Me.lblVVLItem.Location = New System.Drawing.Point(10, 10)
        Me.lblVVLItem.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVVLItem.Name = "lblVVLItem"
        Me.lblVVLItem.Size = New System.Drawing.Size(88, 23)
        Me.lblVVLItem.TabIndex = 52
        Me.lblVVLItem.Text = "Item"
        Me.lblVVLItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkNullField2
        '
        Me.chkNullField2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullField2.Enabled = False
        Me.chkNullField2.Location = New System.Drawing.Point(359, 59)
        Me.chkNullField2.Name = "chkNullField2"
        Me.chkNullField2.Size = New System.Drawing.Size(20, 17)
        Me.chkNullField2.TabIndex = 24
        Me.chkNullField2.TabStop = False
        Me.chkNullField2.Tag = "2"
        '
        'chkFilterField2
        '
        Me.chkFilterField2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterField2.Enabled = False
        Me.chkFilterField2.Location = New System.Drawing.Point(247, 59)
        Me.chkFilterField2.Name = "chkFilterField2"
        Me.chkFilterField2.Size = New System.Drawing.Size(20, 17)
        Me.chkFilterField2.TabIndex = 22
        Me.chkFilterField2.TabStop = False
        Me.chkFilterField2.Tag = "2"
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(98, 10)
        Me.Label34.Margin = New System.Windows.Forms.Padding(0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(132, 23)
        Me.Label34.TabIndex = 53
        Me.Label34.Text = "Value"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(230, 10)
        Me.Label35.Margin = New System.Windows.Forms.Padding(0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(55, 23)
        Me.Label35.TabIndex = 54
        Me.Label35.Text = "Exclude"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(285, 10)
        Me.Label37.Margin = New System.Windows.Forms.Padding(0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(55, 23)
        Me.Label37.TabIndex = 55
        Me.Label37.Text = "Include"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label42
        '
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(340, 10)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(58, 23)
        Me.Label42.TabIndex = 56
        Me.Label42.Text = "And Null"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboFFFieldName3
        '
        Me.cboFFFieldName3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldName3.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldName3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFFFieldName3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldName3.DropDownWidth = 175
        Me.cboFFFieldName3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldName3.ItemHeight = 13
        Me.cboFFFieldName3.Location = New System.Drawing.Point(10, 80)
        Me.cboFFFieldName3.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldName3.Name = "cboFFFieldName3"
        Me.cboFFFieldName3.Size = New System.Drawing.Size(88, 21)
        Me.cboFFFieldName3.TabIndex = 25
        Me.cboFFFieldName3.TabStop = False
        Me.cboFFFieldName3.Tag = "3"
        '
        'cboFFFieldValue2
        '
        Me.cboFFFieldValue2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldValue2.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldValue2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldValue2.DropDownWidth = 175
        Me.cboFFFieldValue2.Enabled = False
        Me.cboFFFieldValue2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldValue2.ItemHeight = 13
        Me.cboFFFieldValue2.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFFieldValue2.Location = New System.Drawing.Point(98, 57)
        Me.cboFFFieldValue2.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldValue2.Name = "cboFFFieldValue2"
        Me.cboFFFieldValue2.Size = New System.Drawing.Size(132, 21)
        Me.cboFFFieldValue2.TabIndex = 21
        Me.cboFFFieldValue2.TabStop = False
        Me.cboFFFieldValue2.Tag = "2"
        '
        'cboFFFieldName4
        '
        Me.cboFFFieldName4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldName4.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldName4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFFFieldName4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldName4.DropDownWidth = 175
        Me.cboFFFieldName4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldName4.ItemHeight = 13
        Me.cboFFFieldName4.Location = New System.Drawing.Point(10, 103)
        Me.cboFFFieldName4.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldName4.Name = "cboFFFieldName4"
        Me.cboFFFieldName4.Size = New System.Drawing.Size(88, 21)
        Me.cboFFFieldName4.TabIndex = 57
        Me.cboFFFieldName4.TabStop = False
        Me.cboFFFieldName4.Tag = "4"
        '
        'cboFFFieldValue4
        '
        Me.cboFFFieldValue4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldValue4.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldValue4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldValue4.DropDownWidth = 175
        Me.cboFFFieldValue4.Enabled = False
        Me.cboFFFieldValue4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldValue4.ItemHeight = 13
        Me.cboFFFieldValue4.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFFieldValue4.Location = New System.Drawing.Point(98, 103)
        Me.cboFFFieldValue4.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldValue4.Name = "cboFFFieldValue4"
        Me.cboFFFieldValue4.Size = New System.Drawing.Size(132, 21)
        Me.cboFFFieldValue4.TabIndex = 58
        Me.cboFFFieldValue4.TabStop = False
        Me.cboFFFieldValue4.Tag = "4"
        '
        'chkFilterField4
        '
        Me.chkFilterField4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterField4.Enabled = False
        Me.chkFilterField4.Location = New System.Drawing.Point(247, 105)
        Me.chkFilterField4.Name = "chkFilterField4"
        Me.chkFilterField4.Size = New System.Drawing.Size(20, 17)
        Me.chkFilterField4.TabIndex = 59
        Me.chkFilterField4.TabStop = False
        Me.chkFilterField4.Tag = "4"
        '
        'chkFlagField4
        '
        Me.chkFlagField4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagField4.Checked = True
        Me.chkFlagField4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlagField4.Enabled = False
        Me.chkFlagField4.Location = New System.Drawing.Point(302, 105)
        Me.chkFlagField4.Name = "chkFlagField4"
        Me.chkFlagField4.Size = New System.Drawing.Size(20, 17)
        Me.chkFlagField4.TabIndex = 60
        Me.chkFlagField4.TabStop = False
        Me.chkFlagField4.Tag = "4"
        '
        'chkNullField4
        '
        Me.chkNullField4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullField4.Enabled = False
        Me.chkNullField4.Location = New System.Drawing.Point(359, 105)
        Me.chkNullField4.Name = "chkNullField4"
        Me.chkNullField4.Size = New System.Drawing.Size(20, 17)
        Me.chkNullField4.TabIndex = 61
        Me.chkNullField4.TabStop = False
        Me.chkNullField4.Tag = "4"
        '
        'cboFFFieldValue1
        '
        Me.cboFFFieldValue1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldValue1.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldValue1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldValue1.DropDownWidth = 175
        Me.cboFFFieldValue1.Enabled = False
        Me.cboFFFieldValue1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldValue1.ItemHeight = 13
        Me.cboFFFieldValue1.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFFieldValue1.Location = New System.Drawing.Point(98, 34)
        Me.cboFFFieldValue1.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldValue1.Name = "cboFFFieldValue1"
        Me.cboFFFieldValue1.Size = New System.Drawing.Size(132, 21)
        Me.cboFFFieldValue1.TabIndex = 63
        Me.cboFFFieldValue1.TabStop = False
        Me.cboFFFieldValue1.Tag = "1"
        '
        'chkFilterField1
        '
        Me.chkFilterField1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterField1.Enabled = False
        Me.chkFilterField1.Location = New System.Drawing.Point(247, 36)
        Me.chkFilterField1.Name = "chkFilterField1"
        Me.chkFilterField1.Size = New System.Drawing.Size(20, 17)
        Me.chkFilterField1.TabIndex = 64
        Me.chkFilterField1.TabStop = False
        Me.chkFilterField1.Tag = "1"
        '
        'chkFlagField1
        '
        Me.chkFlagField1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagField1.Checked = True
        Me.chkFlagField1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlagField1.Enabled = False
        Me.chkFlagField1.Location = New System.Drawing.Point(302, 36)
        Me.chkFlagField1.Name = "chkFlagField1"
        Me.chkFlagField1.Size = New System.Drawing.Size(20, 17)
        Me.chkFlagField1.TabIndex = 65
        Me.chkFlagField1.TabStop = False
        Me.chkFlagField1.Tag = "1"
        '
        'chkNullField1
        '
        Me.chkNullField1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullField1.Enabled = False
        Me.chkNullField1.Location = New System.Drawing.Point(359, 36)
        Me.chkNullField1.Name = "chkNullField1"
        Me.chkNullField1.Size = New System.Drawing.Size(20, 17)
        Me.chkNullField1.TabIndex = 66
        Me.chkNullField1.TabStop = False
        Me.chkNullField1.Tag = "1"
        '
        'cboFFFieldName1
        '
        Me.cboFFFieldName1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldName1.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldName1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFFFieldName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldName1.DropDownWidth = 175
        Me.cboFFFieldName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldName1.ItemHeight = 13
        Me.cboFFFieldName1.Location = New System.Drawing.Point(10, 34)
        Me.cboFFFieldName1.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldName1.Name = "cboFFFieldName1"
        Me.cboFFFieldName1.Size = New System.Drawing.Size(88, 21)
        Me.cboFFFieldName1.TabIndex = 20
        Me.cboFFFieldName1.TabStop = False
        Me.cboFFFieldName1.Tag = "1"
        '
        'cboFFFieldName2
        '
        Me.cboFFFieldName2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldName2.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldName2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFFFieldName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldName2.DropDownWidth = 175
        Me.cboFFFieldName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldName2.ItemHeight = 13
        Me.cboFFFieldName2.Location = New System.Drawing.Point(10, 57)
        Me.cboFFFieldName2.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldName2.Name = "cboFFFieldName2"
        Me.cboFFFieldName2.Size = New System.Drawing.Size(88, 21)
        Me.cboFFFieldName2.TabIndex = 62
        Me.cboFFFieldName2.TabStop = False
        Me.cboFFFieldName2.Tag = "2"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cboSortItem4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSortItem3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblItem, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOrder, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSortItem2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSortItem1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAD4, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSequence, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAD3, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblO1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblO4, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblO2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAD2, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblO3, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAD1, 2, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(295, 136)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'cboSortItem4
        '
        Me.cboSortItem4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSortItem4.BackColor = System.Drawing.SystemColors.Window
        Me.cboSortItem4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortItem4.DropDownWidth = 135
        Me.cboSortItem4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSortItem4.Location = New System.Drawing.Point(10, 103)
        Me.cboSortItem4.Margin = New System.Windows.Forms.Padding(0)
        Me.cboSortItem4.Name = "cboSortItem4"
        Me.cboSortItem4.Size = New System.Drawing.Size(145, 21)
        Me.cboSortItem4.TabIndex = 17
        Me.cboSortItem4.TabStop = False
        Me.cboSortItem4.Tag = "4"
        '
        'cboSortItem3
        '
        Me.cboSortItem3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSortItem3.BackColor = System.Drawing.SystemColors.Window
        Me.cboSortItem3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortItem3.DropDownWidth = 135
        Me.cboSortItem3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSortItem3.Location = New System.Drawing.Point(10, 80)
        Me.cboSortItem3.Margin = New System.Windows.Forms.Padding(0)
        Me.cboSortItem3.Name = "cboSortItem3"
        Me.cboSortItem3.Size = New System.Drawing.Size(145, 21)
        Me.cboSortItem3.TabIndex = 14
        Me.cboSortItem3.TabStop = False
        Me.cboSortItem3.Tag = "3"
        '
        'lblItem
        '
        Me.lblItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblItem.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Maroon
        Me.lblItem.Location = New System.Drawing.Point(10, 10)
        Me.lblItem.Margin = New System.Windows.Forms.Padding(0)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(145, 23)
        Me.lblItem.TabIndex = 5
        Me.lblItem.Text = "Sort Order"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOrder
        '
        Me.lblOrder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOrder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder.ForeColor = System.Drawing.Color.Black
        Me.lblOrder.Location = New System.Drawing.Point(155, 10)
        Me.lblOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(50, 23)
        Me.lblOrder.TabIndex = 12
        Me.lblOrder.Text = "Order"
        Me.lblOrder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboSortItem2
        '
        Me.cboSortItem2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSortItem2.BackColor = System.Drawing.SystemColors.Window
        Me.cboSortItem2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortItem2.DropDownWidth = 135
        Me.cboSortItem2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSortItem2.Location = New System.Drawing.Point(10, 57)
        Me.cboSortItem2.Margin = New System.Windows.Forms.Padding(0)
        Me.cboSortItem2.Name = "cboSortItem2"
        Me.cboSortItem2.Size = New System.Drawing.Size(145, 21)
        Me.cboSortItem2.TabIndex = 9
        Me.cboSortItem2.TabStop = False
        Me.cboSortItem2.Tag = "2"
        '
        'cboSortItem1
        '
        Me.cboSortItem1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSortItem1.BackColor = System.Drawing.SystemColors.Window
        Me.cboSortItem1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortItem1.DropDownWidth = 135
        Me.cboSortItem1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSortItem1.Location = New System.Drawing.Point(10, 34)
        Me.cboSortItem1.Margin = New System.Windows.Forms.Padding(0)
        Me.cboSortItem1.Name = "cboSortItem1"
        Me.cboSortItem1.Size = New System.Drawing.Size(145, 21)
        Me.cboSortItem1.TabIndex = 6
        Me.cboSortItem1.TabStop = False
        Me.cboSortItem1.Tag = "1"
        '
        'lblAD4
        '
        Me.lblAD4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAD4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAD4.ForeColor = System.Drawing.Color.Black
        Me.lblAD4.Location = New System.Drawing.Point(205, 102)
        Me.lblAD4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAD4.Name = "lblAD4"
        Me.lblAD4.Size = New System.Drawing.Size(80, 23)
        Me.lblAD4.TabIndex = 19
        Me.lblAD4.Text = "ASC"
        Me.lblAD4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSequence
        '
        Me.lblSequence.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSequence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSequence.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSequence.ForeColor = System.Drawing.Color.Black
        Me.lblSequence.Location = New System.Drawing.Point(205, 10)
        Me.lblSequence.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSequence.Name = "lblSequence"
        Me.lblSequence.Size = New System.Drawing.Size(80, 23)
        Me.lblSequence.TabIndex = 13
        Me.lblSequence.Text = "ASC / DESC"
        Me.lblSequence.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAD3
        '
        Me.lblAD3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAD3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAD3.ForeColor = System.Drawing.Color.Black
        Me.lblAD3.Location = New System.Drawing.Point(205, 79)
        Me.lblAD3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAD3.Name = "lblAD3"
        Me.lblAD3.Size = New System.Drawing.Size(80, 23)
        Me.lblAD3.TabIndex = 16
        Me.lblAD3.Text = "ASC"
        Me.lblAD3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblO1
        '
        Me.lblO1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblO1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblO1.Location = New System.Drawing.Point(155, 33)
        Me.lblO1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblO1.Name = "lblO1"
        Me.lblO1.Size = New System.Drawing.Size(50, 23)
        Me.lblO1.TabIndex = 7
        Me.lblO1.Tag = "1"
        Me.lblO1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblO4
        '
        Me.lblO4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblO4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblO4.Location = New System.Drawing.Point(155, 102)
        Me.lblO4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblO4.Name = "lblO4"
        Me.lblO4.Size = New System.Drawing.Size(50, 23)
        Me.lblO4.TabIndex = 18
        Me.lblO4.Tag = "4"
        Me.lblO4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblO2
        '
        Me.lblO2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblO2.Location = New System.Drawing.Point(155, 56)
        Me.lblO2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblO2.Name = "lblO2"
        Me.lblO2.Size = New System.Drawing.Size(50, 23)
        Me.lblO2.TabIndex = 10
        Me.lblO2.Tag = "2"
        Me.lblO2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAD2
        '
        Me.lblAD2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAD2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAD2.ForeColor = System.Drawing.Color.Black
        Me.lblAD2.Location = New System.Drawing.Point(205, 56)
        Me.lblAD2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAD2.Name = "lblAD2"
        Me.lblAD2.Size = New System.Drawing.Size(80, 23)
        Me.lblAD2.TabIndex = 11
        Me.lblAD2.Text = "ASC"
        Me.lblAD2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblO3
        '
        Me.lblO3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblO3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblO3.Location = New System.Drawing.Point(155, 79)
        Me.lblO3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblO3.Name = "lblO3"
        Me.lblO3.Size = New System.Drawing.Size(50, 23)
        Me.lblO3.TabIndex = 15
        Me.lblO3.Tag = "3"
        Me.lblO3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAD1
        '
        Me.lblAD1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAD1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAD1.ForeColor = System.Drawing.Color.Black
        Me.lblAD1.Location = New System.Drawing.Point(205, 33)
        Me.lblAD1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAD1.Name = "lblAD1"
        Me.lblAD1.Size = New System.Drawing.Size(80, 23)
        Me.lblAD1.TabIndex = 8
        Me.lblAD1.Text = "ASC"
        Me.lblAD1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lnkSaveQuery, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.linkRefreshSelection, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(708, 257)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lnkSaveQuery
        '
        Me.lnkSaveQuery.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkSaveQuery.AutoSize = True
        Me.lnkSaveQuery.Location = New System.Drawing.Point(384, 7)
        Me.lnkSaveQuery.Margin = New System.Windows.Forms.Padding(30, 0, 3, 0)
        Me.lnkSaveQuery.Name = "lnkSaveQuery"
        Me.lnkSaveQuery.Size = New System.Drawing.Size(77, 13)
        Me.lnkSaveQuery.TabIndex = 2
        Me.lnkSaveQuery.TabStop = True
        Me.lnkSaveQuery.Text = "Save Changes"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel2.SetColumnSpan(Me.DataGridView1, 2)
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 31)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(702, 223)
        Me.DataGridView1.TabIndex = 0
        '
        'linkRefreshSelection
        '
        Me.linkRefreshSelection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.linkRefreshSelection.AutoSize = True
        Me.linkRefreshSelection.Location = New System.Drawing.Point(30, 7)
        Me.linkRefreshSelection.Margin = New System.Windows.Forms.Padding(30, 0, 3, 0)
        Me.linkRefreshSelection.Name = "linkRefreshSelection"
        Me.linkRefreshSelection.Size = New System.Drawing.Size(44, 13)
        Me.linkRefreshSelection.TabIndex = 1
        Me.linkRefreshSelection.TabStop = True
        Me.linkRefreshSelection.Text = "Refresh"
        '
        'cmsShortcut
        '
        Me.cmsShortcut.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuExportWholeColumnAsLocGroup, Me.cmnuExportSelectedRowsAsLocGroup, Me.ToolStripSeparator3, Me.cmnuExportWholeColumnToShapefile, Me.cmnuExportSelectedRowsToShapefile})
        Me.cmsShortcut.Name = "cmsShortcut"
        Me.cmsShortcut.Size = New System.Drawing.Size(306, 98)
        '
        'cmnuExportWholeColumnAsLocGroup
        '
        Me.cmnuExportWholeColumnAsLocGroup.Name = "cmnuExportWholeColumnAsLocGroup"
        Me.cmnuExportWholeColumnAsLocGroup.Size = New System.Drawing.Size(305, 22)
        Me.cmnuExportWholeColumnAsLocGroup.Text = "Export the whole column as Location Group"
        '
        'cmnuExportSelectedRowsAsLocGroup
        '
        Me.cmnuExportSelectedRowsAsLocGroup.Name = "cmnuExportSelectedRowsAsLocGroup"
        Me.cmnuExportSelectedRowsAsLocGroup.Size = New System.Drawing.Size(305, 22)
        Me.cmnuExportSelectedRowsAsLocGroup.Text = "Export the selected rows as Location Group"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(302, 6)
        '
        'cmnuExportWholeColumnToShapefile
        '
        Me.cmnuExportWholeColumnToShapefile.Name = "cmnuExportWholeColumnToShapefile"
        Me.cmnuExportWholeColumnToShapefile.Size = New System.Drawing.Size(305, 22)
        Me.cmnuExportWholeColumnToShapefile.Text = "Export the whole column as ESRI Shapefile"
        '
        'cmnuExportSelectedRowsToShapefile
        '
        Me.cmnuExportSelectedRowsToShapefile.Name = "cmnuExportSelectedRowsToShapefile"
        Me.cmnuExportSelectedRowsToShapefile.Size = New System.Drawing.Size(305, 22)
        Me.cmnuExportSelectedRowsToShapefile.Text = "Export the selected rows as ESRI Shapefile"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(672, 443)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 97
        Me.btnOK.Text = "Close"
        '
        'ctxShowMoreActions_Filters
        '
        Me.ctxShowMoreActions_Filters.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteFilter, Me.cmnuResetFilters, Me.MenuItem15, Me.cmnuShowRecords_Filters, Me.cmnuDeleteRecords_Filter})
        '
        'cmnuDeleteFilter
        '
        Me.cmnuDeleteFilter.Index = 0
        Me.cmnuDeleteFilter.Text = "Delete Selected Filter"
        '
        'cmnuResetFilters
        '
        Me.cmnuResetFilters.Index = 1
        Me.cmnuResetFilters.Text = "Clear All Filters"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 2
        Me.MenuItem15.Text = "-"
        '
        'cmnuShowRecords_Filters
        '
        Me.cmnuShowRecords_Filters.Index = 3
        Me.cmnuShowRecords_Filters.Text = "Show Records"
        '
        'cmnuDeleteRecords_Filter
        '
        Me.cmnuDeleteRecords_Filter.Index = 4
        Me.cmnuDeleteRecords_Filter.Text = "Delete Records"
        '
        'ctxShowMoreActions_DBField
        '
        Me.ctxShowMoreActions_DBField.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteFieldValueFromDB, Me.MenuItem5, Me.cmunShowRecordsVVL, Me.MenuItem19, Me.cmnuTruncate_Field, Me.cmnuRemoveHiddenChars, Me.MenuItem14, Me.cmnuAddAsNewFilter, Me.cmnuSetUpRange, Me.MenuItem4, Me.cmnuCopyToClipboard_VVL_DB, Me.cmnuSaveGroupVVL})
        '
        'cmnuDeleteFieldValueFromDB
        '
        Me.cmnuDeleteFieldValueFromDB.Index = 0
        Me.cmnuDeleteFieldValueFromDB.Text = "Delete Records"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'cmunShowRecordsVVL
        '
        Me.cmunShowRecordsVVL.Index = 2
        Me.cmunShowRecordsVVL.Text = "Show Records"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 3
        Me.MenuItem19.Text = "-"
        '
        'cmnuTruncate_Field
        '
        Me.cmnuTruncate_Field.Index = 4
        Me.cmnuTruncate_Field.Text = "Truncate  Blanks"
        '
        'cmnuRemoveHiddenChars
        '
        Me.cmnuRemoveHiddenChars.Index = 5
        Me.cmnuRemoveHiddenChars.Text = "Remove Hidden Characters"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 6
        Me.MenuItem14.Text = "-"
        '
        'cmnuAddAsNewFilter
        '
        Me.cmnuAddAsNewFilter.Index = 7
        Me.cmnuAddAsNewFilter.Text = "Add As New AND Filter"
        '
        'cmnuSetUpRange
        '
        Me.cmnuSetUpRange.Index = 8
        Me.cmnuSetUpRange.Text = "Set Range As New AND Filter"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 9
        Me.MenuItem4.Text = "-"
        '
        'cmnuCopyToClipboard_VVL_DB
        '
        Me.cmnuCopyToClipboard_VVL_DB.Index = 10
        Me.cmnuCopyToClipboard_VVL_DB.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupVVL
        '
        Me.cmnuSaveGroupVVL.Index = 11
        Me.cmnuSaveGroupVVL.Text = "Save As Valid Value List"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(616, 448)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 99
        Me.ProgressBar1.Visible = False
        '
        'ctxSelectFFField
        '
        Me.ctxSelectFFField.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuMField1, Me.cmnuMField2, Me.cmnuMField3, Me.cmnuMField4, Me.MenuItem2, Me.cmnuSetConditions, Me.MenuItem1, Me.cmnuResetAllFilters, Me.cmnuResetSingleField})
        '
        'cmnuMField1
        '
        Me.cmnuMField1.Index = 0
        Me.cmnuMField1.Text = "Multiple Field1"
        '
        'cmnuMField2
        '
        Me.cmnuMField2.Index = 1
        Me.cmnuMField2.Text = "Multiple Field2"
        '
        'cmnuMField3
        '
        Me.cmnuMField3.Index = 2
        Me.cmnuMField3.Text = "Multiple Field3"
        '
        'cmnuMField4
        '
        Me.cmnuMField4.Index = 3
        Me.cmnuMField4.Text = "Multiple Field4"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'cmnuSetConditions
        '
        Me.cmnuSetConditions.Index = 5
        Me.cmnuSetConditions.Text = "Set Conditions"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        '
        'cmnuResetAllFilters
        '
        Me.cmnuResetAllFilters.Index = 7
        Me.cmnuResetAllFilters.Text = "Reset All"
        '
        'cmnuResetSingleField
        '
        Me.cmnuResetSingleField.Index = 8
        Me.cmnuResetSingleField.Text = "Reset Field"
        '
        'ctxShowMoreInfo_VVL
        '
        Me.ctxShowMoreInfo_VVL.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuInfo_VVL, Me.MenuItem34, Me.cmnuEditLibraryVVL, Me.MenuItem36, Me.cmnuCopyToClipboard_VVL_Library, Me.cmnuSaveGroupVVL_Library})
        '
        'cmnuInfo_VVL
        '
        Me.cmnuInfo_VVL.Index = 0
        Me.cmnuInfo_VVL.Text = "Field Value"
        '
        'MenuItem34
        '
        Me.MenuItem34.Index = 1
        Me.MenuItem34.Text = "-"
        '
        'cmnuEditLibraryVVL
        '
        Me.cmnuEditLibraryVVL.Index = 2
        Me.cmnuEditLibraryVVL.Text = "Edit"
        '
        'MenuItem36
        '
        Me.MenuItem36.Index = 3
        Me.MenuItem36.Text = "-"
        '
        'cmnuCopyToClipboard_VVL_Library
        '
        Me.cmnuCopyToClipboard_VVL_Library.Index = 4
        Me.cmnuCopyToClipboard_VVL_Library.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupVVL_Library
        '
        Me.cmnuSaveGroupVVL_Library.Index = 5
        Me.cmnuSaveGroupVVL_Library.Text = "Save As Valid Value List"
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenFile, Me.cmnuOpenFolder, Me.MenuItem28, Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuOpenFile
        '
        Me.cmnuOpenFile.Index = 0
        Me.cmnuOpenFile.Text = "Open Database File"
        '
        'cmnuOpenFolder
        '
        Me.cmnuOpenFolder.Index = 1
        Me.cmnuOpenFolder.Text = "Open Database Folder"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 2
        Me.MenuItem28.Text = "-"
        '
        'cmnuCopyAllMsgToClipBoard
        '
        Me.cmnuCopyAllMsgToClipBoard.Index = 3
        Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
        '
        'ctxCalculation
        '
        Me.ctxCalculation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuFieldName, Me.ToolStripSeparator1, Me.cmnuCalculate, Me.ToolStripSeparator2, Me.SortASCToolStripMenuItem, Me.SortDESCToolStripMenuItem})
        Me.ctxCalculation.Name = "ctxCalculation"
        Me.ctxCalculation.Size = New System.Drawing.Size(135, 104)
        '
        'cmnuFieldName
        '
        Me.cmnuFieldName.Name = "cmnuFieldName"
        Me.cmnuFieldName.Size = New System.Drawing.Size(134, 22)
        Me.cmnuFieldName.Text = "Field Name"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(131, 6)
        '
        'cmnuCalculate
        '
        Me.cmnuCalculate.Name = "cmnuCalculate"
        Me.cmnuCalculate.Size = New System.Drawing.Size(134, 22)
        Me.cmnuCalculate.Text = "Calculate"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(131, 6)
        '
        'SortASCToolStripMenuItem
        '
        Me.SortASCToolStripMenuItem.Name = "SortASCToolStripMenuItem"
        Me.SortASCToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.SortASCToolStripMenuItem.Text = "Sort ASC"
        '
        'SortDESCToolStripMenuItem
        '
        Me.SortDESCToolStripMenuItem.Name = "SortDESCToolStripMenuItem"
        Me.SortDESCToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.SortDESCToolStripMenuItem.Text = "Sort DESC"
        '
        'ctxShowMoreInfo_Group
        '
        Me.ctxShowMoreInfo_Group.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCopyToClipboard_Group, Me.cmnuSaveGroupVVL_Group, Me.MenuItem3, Me.cmnuFilterNow})
        '
        'cmnuCopyToClipboard_Group
        '
        Me.cmnuCopyToClipboard_Group.Index = 0
        Me.cmnuCopyToClipboard_Group.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupVVL_Group
        '
        Me.cmnuSaveGroupVVL_Group.Index = 1
        Me.cmnuSaveGroupVVL_Group.Text = "Save As Valid Value List"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'cmnuFilterNow
        '
        Me.cmnuFilterNow.Index = 3
        Me.cmnuFilterNow.Text = "Initialize As Records Filter"
        '
        'ctxShowMoreInfo_DB
        '
        Me.ctxShowMoreInfo_DB.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCopyToClipboard_DB1, Me.cmnuSaveGroupVVL_DB1})
        '
        'cmnuCopyToClipboard_DB1
        '
        Me.cmnuCopyToClipboard_DB1.Index = 0
        Me.cmnuCopyToClipboard_DB1.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupVVL_DB1
        '
        Me.cmnuSaveGroupVVL_DB1.Index = 1
        Me.cmnuSaveGroupVVL_DB1.Text = "Save As Valid Value List"
        '
        'frmGenericDataCheckerWithGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 494)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(760, 530)
        Me.Name = "frmGenericDataCheckerWithGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Checker"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tabDataChecker.ResumeLayout(False)
        Me.Panel_DC_Right.ResumeLayout(False)
        Me.Panel_DC_Right.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.grpVVL.ResumeLayout(False)
        Me.Panel24.ResumeLayout(False)
        Me.grpField.ResumeLayout(False)
        Me.Panel23.ResumeLayout(False)
        Me.tabQuery.ResumeLayout(False)
        Me.SplitContainer_OverAll.Panel1.ResumeLayout(False)
        Me.SplitContainer_OverAll.Panel2.ResumeLayout(False)
        Me.SplitContainer_OverAll.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsShortcut.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxCalculation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

Namespace EPIPHINY
Partial Class frmQueryResult
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryResult))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnGraph = New System.Windows.Forms.Button
        Me.optShowSelected = New System.Windows.Forms.RadioButton
        Me.optShowAll = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chklstFields = New System.Windows.Forms.CheckedListBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabColumns = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel_Tab_Column = New System.Windows.Forms.TableLayoutPanel
        Me.btnAI = New System.Windows.Forms.Button
        Me.btnAll = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnNone = New System.Windows.Forms.Button
        Me.btnInverse = New System.Windows.Forms.Button
        Me.tabSort = New System.Windows.Forms.TabPage
        Me.TableLayoutPanelTab_Sort = New System.Windows.Forms.TableLayoutPanel
        Me.Label2 = New System.Windows.Forms.Label
        Me.lnkFreezeSort = New System.Windows.Forms.LinkLabel
        Me.lnkApplySort = New System.Windows.Forms.LinkLabel
        Me.lnkClearAllSort = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lnkResetSort = New System.Windows.Forms.LinkLabel
        Me.cboSort1 = New System.Windows.Forms.ComboBox
        Me.cboSort2 = New System.Windows.Forms.ComboBox
        Me.cboSort3 = New System.Windows.Forms.ComboBox
        Me.chkSort5 = New System.Windows.Forms.CheckBox
        Me.cboSort4 = New System.Windows.Forms.ComboBox
        Me.chkSort4 = New System.Windows.Forms.CheckBox
        Me.cboSort5 = New System.Windows.Forms.ComboBox
        Me.chkSort3 = New System.Windows.Forms.CheckBox
        Me.chkSort1 = New System.Windows.Forms.CheckBox
        Me.chkSort2 = New System.Windows.Forms.CheckBox
        Me.tabFilter = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel_Tab_Filter = New System.Windows.Forms.TableLayoutPanel
        Me.chkFilterP = New System.Windows.Forms.CheckBox
        Me.lnkOpenFilteredResultAsNewWindow = New System.Windows.Forms.LinkLabel
        Me.lnkOpenSelectedAsNewWindow = New System.Windows.Forms.LinkLabel
        Me.txtTodo1 = New System.Windows.Forms.TextBox
        Me.txtTodo2 = New System.Windows.Forms.TextBox
        Me.chkFilterL = New System.Windows.Forms.CheckBox
        Me.chkFilterD = New System.Windows.Forms.CheckBox
        Me.lnkResetFilters = New System.Windows.Forms.LinkLabel
        Me.lnkApplyAllFilters = New System.Windows.Forms.LinkLabel
        Me.tabParameter = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel_Tab_P = New System.Windows.Forms.TableLayoutPanel
        Me.lnkSearchParameterInLimits = New System.Windows.Forms.LinkLabel
        Me.lnFilterP = New System.Windows.Forms.LinkLabel
        Me.chklstParameter = New System.Windows.Forms.CheckedListBox
        Me.btnAllP = New System.Windows.Forms.Button
        Me.lnkCopyP = New System.Windows.Forms.LinkLabel
        Me.btnReverseP = New System.Windows.Forms.Button
        Me.lnkLoadP = New System.Windows.Forms.LinkLabel
        Me.btnNoneP = New System.Windows.Forms.Button
        Me.lnkSaveP = New System.Windows.Forms.LinkLabel
        Me.tabLocation = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel_Tab_L = New System.Windows.Forms.TableLayoutPanel
        Me.lnkOpenLocationInTable = New System.Windows.Forms.LinkLabel
        Me.chklstLocation = New System.Windows.Forms.CheckedListBox
        Me.btnAllL = New System.Windows.Forms.Button
        Me.lnkLoadL = New System.Windows.Forms.LinkLabel
        Me.btnInverseL = New System.Windows.Forms.Button
        Me.btnNoneL = New System.Windows.Forms.Button
        Me.lnkCopyL = New System.Windows.Forms.LinkLabel
        Me.lnkSaveL = New System.Windows.Forms.LinkLabel
        Me.lnFilterL = New System.Windows.Forms.LinkLabel
        Me.tabDate = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel_tab_D = New System.Windows.Forms.TableLayoutPanel
        Me.btnAllD = New System.Windows.Forms.Button
        Me.lnFilterD = New System.Windows.Forms.LinkLabel
        Me.lnkAssignReportDate = New System.Windows.Forms.LinkLabel
        Me.btnNoneD = New System.Windows.Forms.Button
        Me.btnInverseD = New System.Windows.Forms.Button
        Me.lnkCopyD = New System.Windows.Forms.LinkLabel
        Me.chklstSampleDate = New System.Windows.Forms.CheckedListBox
        Me.lnkLoadD = New System.Windows.Forms.LinkLabel
        Me.ctxMoreOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuRefresh = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.cmnuRunQAQC = New System.Windows.Forms.MenuItem
        Me.cmnuQuickDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmnuSidePanel = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.cmnuFileSelector = New System.Windows.Forms.MenuItem
        Me.cmnuSetSortOrder = New System.Windows.Forms.MenuItem
        Me.cmnuResetSort = New System.Windows.Forms.MenuItem
        Me.cmnuFreezeSort = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmnuHighLightExs = New System.Windows.Forms.MenuItem
        Me.cmnuFilter = New System.Windows.Forms.MenuItem
        Me.cmnuShowStatistics = New System.Windows.Forms.MenuItem
        Me.cmnuShowParameters = New System.Windows.Forms.MenuItem
        Me.cmnuShowLocations = New System.Windows.Forms.MenuItem
        Me.cmnuShowTime = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.cmnuTrendsAnalysis = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.cmnuRunSampleInterpolator = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuGOptions = New System.Windows.Forms.MenuItem
        Me.cmnuGrapgFieldOptionsX = New System.Windows.Forms.MenuItem
        Me.cmnuSampleDate = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.cmnuOtherFieldX = New System.Windows.Forms.MenuItem
        Me.cmnuGrapgFieldOptionsY = New System.Windows.Forms.MenuItem
        Me.cmnuGraphicResult = New System.Windows.Forms.MenuItem
        Me.cmnuNumericResult = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.cmnuOtherFieldY = New System.Windows.Forms.MenuItem
        Me.cmnuGrapgFieldOptionsLocation = New System.Windows.Forms.MenuItem
        Me.cmnuSampleLocation = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.cmnuOtherFieldL = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.cmnuDataPointOptions = New System.Windows.Forms.MenuItem
        Me.cmnuDPMax = New System.Windows.Forms.MenuItem
        Me.cmnuDPMin = New System.Windows.Forms.MenuItem
        Me.cmnuGraph = New System.Windows.Forms.MenuItem
        Me.cmnuExportOptions = New System.Windows.Forms.MenuItem
        Me.cmnuExportAllDataset = New System.Windows.Forms.MenuItem
        Me.cmnuExportSelectionOnly = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuExportToCSV = New System.Windows.Forms.MenuItem
        Me.cmnuExportToAccess = New System.Windows.Forms.MenuItem
        Me.cmnuExportToExcel = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.cmnuExportToHTML = New System.Windows.Forms.MenuItem
        Me.cmnuExportToXml = New System.Windows.Forms.MenuItem
        Me.cmnuExportToXmlSchema = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.cmnuExportToSO = New System.Windows.Forms.MenuItem
        Me.cmnuExportToShapeFile = New System.Windows.Forms.MenuItem
        Me.cmnuExportToEI = New System.Windows.Forms.MenuItem
        Me.cmnuExportToEQuIS = New System.Windows.Forms.MenuItem
        Me.cmnuExportToAT = New System.Windows.Forms.MenuItem
        Me.cmnuExportToWaterloo = New System.Windows.Forms.MenuItem
        Me.cmnuExportToTerrabase = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.cmnuAddMoreFormat = New System.Windows.Forms.MenuItem
        Me.cmnuReport = New System.Windows.Forms.MenuItem
        Me.cmnuExportJoinedFields = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuMakeGroup = New System.Windows.Forms.MenuItem
        Me.cmnuMakeGroupParameter = New System.Windows.Forms.MenuItem
        Me.cmnuMakeGroupLocation = New System.Windows.Forms.MenuItem
        Me.cmnuMakeNewParameter = New System.Windows.Forms.MenuItem
        Me.cmnuSummarize_D = New System.Windows.Forms.MenuItem
        Me.cmnuSummarize_P = New System.Windows.Forms.MenuItem
        Me.cmnuSummarize_L = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.btnX = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ctxPopupRecords = New System.Windows.Forms.ContextMenu
        Me.cmnuPopUpRecords = New System.Windows.Forms.MenuItem
        Me.cmnuEditPopUpRecords = New System.Windows.Forms.MenuItem
        Me.ctxCalculation = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuFieldName = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuCalculate = New System.Windows.Forms.ToolStripMenuItem
        Me.TableLayoutPanel_All_UpAndDown = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel_Upper_LeftAndRight = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel_SubPanelRight = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel_SubPanelButtom = New System.Windows.Forms.TableLayoutPanel
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuOpenFolder = New System.Windows.Forms.MenuItem
        Me.cmnuOpenCurrentWorkingOnDB = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabColumns.SuspendLayout()
        Me.TableLayoutPanel_Tab_Column.SuspendLayout()
        Me.tabSort.SuspendLayout()
        Me.TableLayoutPanelTab_Sort.SuspendLayout()
        Me.tabFilter.SuspendLayout()
        Me.TableLayoutPanel_Tab_Filter.SuspendLayout()
        Me.tabParameter.SuspendLayout()
        Me.TableLayoutPanel_Tab_P.SuspendLayout()
        Me.tabLocation.SuspendLayout()
        Me.TableLayoutPanel_Tab_L.SuspendLayout()
        Me.tabDate.SuspendLayout()
        Me.TableLayoutPanel_tab_D.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxCalculation.SuspendLayout()
        Me.TableLayoutPanel_All_UpAndDown.SuspendLayout()
        Me.TableLayoutPanel_Upper_LeftAndRight.SuspendLayout()
        Me.TableLayoutPanel_SubPanelRight.SuspendLayout()
        Me.TableLayoutPanel_SubPanelButtom.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.Size = New System.Drawing.Size(595, 553)
        Me.DataGridView1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.DataGridView1, "Show the query result as a table. Click on each field (column) will change the AS" & _
                "C/DESC sorting order. One field per time.")
        Me.DataGridView1.VirtualMode = True
        '
        'btnGraph
        '
        Me.btnGraph.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnGraph.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGraph.Location = New System.Drawing.Point(103, 5)
        Me.btnGraph.Name = "btnGraph"
        Me.btnGraph.Size = New System.Drawing.Size(64, 22)
        Me.btnGraph.TabIndex = 0
        Me.btnGraph.Text = "&Graph"
        Me.ToolTip1.SetToolTip(Me.btnGraph, "Graph")
        '
        'optShowSelected
        '
        Me.optShowSelected.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowSelected.AutoSize = True
        Me.optShowSelected.Location = New System.Drawing.Point(323, 7)
        Me.optShowSelected.Name = "optShowSelected"
        Me.optShowSelected.Size = New System.Drawing.Size(67, 17)
        Me.optShowSelected.TabIndex = 5
        Me.optShowSelected.Text = "Selected"
        Me.optShowSelected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optShowAll
        '
        Me.optShowAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowAll.AutoSize = True
        Me.optShowAll.Checked = True
        Me.optShowAll.Location = New System.Drawing.Point(243, 7)
        Me.optShowAll.Name = "optShowAll"
        Me.optShowAll.Size = New System.Drawing.Size(36, 17)
        Me.optShowAll.TabIndex = 4
        Me.optShowAll.TabStop = True
        Me.optShowAll.Text = "All"
        Me.optShowAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(183, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Show: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(734, 5)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 22)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        Me.ToolTip1.SetToolTip(Me.btnClose, "Close")
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(10, 5)
        Me.btnOptions.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(64, 22)
        Me.btnOptions.TabIndex = 1
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnOptions, "More actions and options")
        '
        'chklstFields
        '
        Me.chklstFields.AllowDrop = True
        Me.chklstFields.CheckOnClick = True
        Me.TableLayoutPanel_Tab_Column.SetColumnSpan(Me.chklstFields, 6)
        Me.chklstFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstFields.HorizontalScrollbar = True
        Me.chklstFields.Location = New System.Drawing.Point(3, 3)
        Me.chklstFields.Name = "chklstFields"
        Me.chklstFields.Size = New System.Drawing.Size(185, 454)
        Me.chklstFields.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.chklstFields, "Double click to select/unselect an item.")
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(167, 465)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(22, 22)
        Me.btnRefresh.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Refresh the column list.")
        '
        'TabControl1
        '
        Me.TableLayoutPanel_SubPanelRight.SetColumnSpan(Me.TabControl1, 2)
        Me.TabControl1.Controls.Add(Me.tabColumns)
        Me.TabControl1.Controls.Add(Me.tabSort)
        Me.TabControl1.Controls.Add(Me.tabFilter)
        Me.TabControl1.Controls.Add(Me.tabParameter)
        Me.TabControl1.Controls.Add(Me.tabLocation)
        Me.TabControl1.Controls.Add(Me.tabDate)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 22)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(201, 537)
        Me.TabControl1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, "Select all")
        '
        'tabColumns
        '
        Me.tabColumns.BackColor = System.Drawing.SystemColors.Control
        Me.tabColumns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabColumns.Controls.Add(Me.TableLayoutPanel_Tab_Column)
        Me.tabColumns.Location = New System.Drawing.Point(4, 40)
        Me.tabColumns.Name = "tabColumns"
        Me.tabColumns.Size = New System.Drawing.Size(193, 493)
        Me.tabColumns.TabIndex = 3
        Me.tabColumns.Text = "Columns"
        Me.tabColumns.Visible = False
        '
        'TableLayoutPanel_Tab_Column
        '
        Me.TableLayoutPanel_Tab_Column.ColumnCount = 6
        Me.TableLayoutPanel_Tab_Column.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_Column.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_Column.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_Column.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab_Column.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_Column.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_Column.Controls.Add(Me.chklstFields, 0, 0)
        Me.TableLayoutPanel_Tab_Column.Controls.Add(Me.btnRefresh, 5, 1)
        Me.TableLayoutPanel_Tab_Column.Controls.Add(Me.btnAI, 4, 1)
        Me.TableLayoutPanel_Tab_Column.Controls.Add(Me.btnAll, 0, 1)
        Me.TableLayoutPanel_Tab_Column.Controls.Add(Me.btnNone, 1, 1)
        Me.TableLayoutPanel_Tab_Column.Controls.Add(Me.btnInverse, 2, 1)
        Me.TableLayoutPanel_Tab_Column.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab_Column.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab_Column.Name = "TableLayoutPanel_Tab_Column"
        Me.TableLayoutPanel_Tab_Column.RowCount = 2
        Me.TableLayoutPanel_Tab_Column.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab_Column.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab_Column.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Tab_Column.Size = New System.Drawing.Size(191, 491)
        Me.TableLayoutPanel_Tab_Column.TabIndex = 99
        '
        'btnAI
        '
        Me.btnAI.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAI.Image = CType(resources.GetObject("btnAI.Image"), System.Drawing.Image)
        Me.btnAI.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAI.Location = New System.Drawing.Point(143, 465)
        Me.btnAI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAI.Name = "btnAI"
        Me.btnAI.Size = New System.Drawing.Size(22, 22)
        Me.btnAI.TabIndex = 98
        Me.btnAI.Tag = "Normal"
        Me.ToolTip1.SetToolTip(Me.btnAI, "Automatically select EPIPHINY reserved fields.")
        '
        'btnAll
        '
        Me.btnAll.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAll.ImageIndex = 0
        Me.btnAll.ImageList = Me.ImageList1
        Me.btnAll.Location = New System.Drawing.Point(2, 465)
        Me.btnAll.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(22, 22)
        Me.btnAll.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnAll, "Select all")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'btnNone
        '
        Me.btnNone.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNone.ImageIndex = 1
        Me.btnNone.ImageList = Me.ImageList1
        Me.btnNone.Location = New System.Drawing.Point(26, 465)
        Me.btnNone.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNone.Name = "btnNone"
        Me.btnNone.Size = New System.Drawing.Size(22, 22)
        Me.btnNone.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnNone, "Select none")
        '
        'btnInverse
        '
        Me.btnInverse.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverse.ImageIndex = 2
        Me.btnInverse.ImageList = Me.ImageList1
        Me.btnInverse.Location = New System.Drawing.Point(50, 465)
        Me.btnInverse.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInverse.Name = "btnInverse"
        Me.btnInverse.Size = New System.Drawing.Size(22, 22)
        Me.btnInverse.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnInverse, "Reverse selection ")
        '
        'tabSort
        '
        Me.tabSort.BackColor = System.Drawing.SystemColors.Control
        Me.tabSort.Controls.Add(Me.TableLayoutPanelTab_Sort)
        Me.tabSort.Location = New System.Drawing.Point(4, 40)
        Me.tabSort.Name = "tabSort"
        Me.tabSort.Size = New System.Drawing.Size(193, 493)
        Me.tabSort.TabIndex = 5
        Me.tabSort.Text = "Sort"
        '
        'TableLayoutPanelTab_Sort
        '
        Me.TableLayoutPanelTab_Sort.ColumnCount = 3
        Me.TableLayoutPanelTab_Sort.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelTab_Sort.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelTab_Sort.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.lnkFreezeSort, 0, 10)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.lnkApplySort, 0, 7)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.lnkClearAllSort, 0, 9)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.Label3, 1, 1)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.lnkResetSort, 0, 8)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.cboSort1, 0, 2)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.cboSort2, 0, 3)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.cboSort3, 0, 4)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.chkSort5, 2, 6)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.cboSort4, 0, 5)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.chkSort4, 2, 5)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.cboSort5, 0, 6)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.chkSort3, 2, 4)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.chkSort1, 2, 2)
        Me.TableLayoutPanelTab_Sort.Controls.Add(Me.chkSort2, 2, 3)
        Me.TableLayoutPanelTab_Sort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelTab_Sort.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelTab_Sort.Name = "TableLayoutPanelTab_Sort"
        Me.TableLayoutPanelTab_Sort.RowCount = 12
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanelTab_Sort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.TableLayoutPanelTab_Sort.Size = New System.Drawing.Size(193, 493)
        Me.TableLayoutPanelTab_Sort.TabIndex = 127
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 120
        Me.Label2.Text = "Sort Order"
        '
        'lnkFreezeSort
        '
        Me.lnkFreezeSort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkFreezeSort.AutoSize = True
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.lnkFreezeSort, 3)
        Me.lnkFreezeSort.Location = New System.Drawing.Point(77, 317)
        Me.lnkFreezeSort.Name = "lnkFreezeSort"
        Me.lnkFreezeSort.Size = New System.Drawing.Size(113, 13)
        Me.lnkFreezeSort.TabIndex = 125
        Me.lnkFreezeSort.TabStop = True
        Me.lnkFreezeSort.Text = "Freeze the current sort"
        Me.lnkFreezeSort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkApplySort
        '
        Me.lnkApplySort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkApplySort.AutoSize = True
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.lnkApplySort, 3)
        Me.lnkApplySort.Location = New System.Drawing.Point(157, 197)
        Me.lnkApplySort.Name = "lnkApplySort"
        Me.lnkApplySort.Size = New System.Drawing.Size(33, 13)
        Me.lnkApplySort.TabIndex = 126
        Me.lnkApplySort.TabStop = True
        Me.lnkApplySort.Text = "Apply"
        Me.lnkApplySort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkClearAllSort
        '
        Me.lnkClearAllSort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkClearAllSort.AutoSize = True
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.lnkClearAllSort, 3)
        Me.lnkClearAllSort.Location = New System.Drawing.Point(146, 277)
        Me.lnkClearAllSort.Name = "lnkClearAllSort"
        Me.lnkClearAllSort.Size = New System.Drawing.Size(44, 13)
        Me.lnkClearAllSort.TabIndex = 124
        Me.lnkClearAllSort.TabStop = True
        Me.lnkClearAllSort.Text = "Clear all"
        Me.lnkClearAllSort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Location = New System.Drawing.Point(162, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 121
        Me.Label3.Text = "ASC"
        '
        'lnkResetSort
        '
        Me.lnkResetSort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkResetSort.AutoSize = True
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.lnkResetSort, 3)
        Me.lnkResetSort.Location = New System.Drawing.Point(108, 237)
        Me.lnkResetSort.Name = "lnkResetSort"
        Me.lnkResetSort.Size = New System.Drawing.Size(82, 13)
        Me.lnkResetSort.TabIndex = 123
        Me.lnkResetSort.TabStop = True
        Me.lnkResetSort.Text = "Reset to default"
        Me.lnkResetSort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSort1
        '
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.cboSort1, 2)
        Me.cboSort1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSort1.FormattingEnabled = True
        Me.cboSort1.Location = New System.Drawing.Point(3, 47)
        Me.cboSort1.Name = "cboSort1"
        Me.cboSort1.Size = New System.Drawing.Size(167, 21)
        Me.cboSort1.TabIndex = 110
        '
        'cboSort2
        '
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.cboSort2, 2)
        Me.cboSort2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSort2.FormattingEnabled = True
        Me.cboSort2.Location = New System.Drawing.Point(3, 75)
        Me.cboSort2.Name = "cboSort2"
        Me.cboSort2.Size = New System.Drawing.Size(167, 21)
        Me.cboSort2.TabIndex = 112
        '
        'cboSort3
        '
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.cboSort3, 2)
        Me.cboSort3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSort3.FormattingEnabled = True
        Me.cboSort3.Location = New System.Drawing.Point(3, 103)
        Me.cboSort3.Name = "cboSort3"
        Me.cboSort3.Size = New System.Drawing.Size(167, 21)
        Me.cboSort3.TabIndex = 114
        '
        'chkSort5
        '
        Me.chkSort5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSort5.AutoSize = True
        Me.chkSort5.Checked = True
        Me.chkSort5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort5.Location = New System.Drawing.Point(176, 163)
        Me.chkSort5.Name = "chkSort5"
        Me.chkSort5.Size = New System.Drawing.Size(14, 14)
        Me.chkSort5.TabIndex = 119
        Me.chkSort5.UseVisualStyleBackColor = True
        '
        'cboSort4
        '
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.cboSort4, 2)
        Me.cboSort4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSort4.FormattingEnabled = True
        Me.cboSort4.Location = New System.Drawing.Point(3, 131)
        Me.cboSort4.Name = "cboSort4"
        Me.cboSort4.Size = New System.Drawing.Size(167, 21)
        Me.cboSort4.TabIndex = 116
        '
        'chkSort4
        '
        Me.chkSort4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSort4.AutoSize = True
        Me.chkSort4.Checked = True
        Me.chkSort4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort4.Location = New System.Drawing.Point(176, 135)
        Me.chkSort4.Name = "chkSort4"
        Me.chkSort4.Size = New System.Drawing.Size(14, 14)
        Me.chkSort4.TabIndex = 117
        Me.chkSort4.UseVisualStyleBackColor = True
        '
        'cboSort5
        '
        Me.TableLayoutPanelTab_Sort.SetColumnSpan(Me.cboSort5, 2)
        Me.cboSort5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSort5.FormattingEnabled = True
        Me.cboSort5.Location = New System.Drawing.Point(3, 159)
        Me.cboSort5.Name = "cboSort5"
        Me.cboSort5.Size = New System.Drawing.Size(167, 21)
        Me.cboSort5.TabIndex = 118
        '
        'chkSort3
        '
        Me.chkSort3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSort3.AutoSize = True
        Me.chkSort3.Checked = True
        Me.chkSort3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort3.Location = New System.Drawing.Point(176, 107)
        Me.chkSort3.Name = "chkSort3"
        Me.chkSort3.Size = New System.Drawing.Size(14, 14)
        Me.chkSort3.TabIndex = 115
        Me.chkSort3.UseVisualStyleBackColor = True
        '
        'chkSort1
        '
        Me.chkSort1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSort1.AutoSize = True
        Me.chkSort1.Checked = True
        Me.chkSort1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort1.Location = New System.Drawing.Point(176, 51)
        Me.chkSort1.Name = "chkSort1"
        Me.chkSort1.Size = New System.Drawing.Size(14, 14)
        Me.chkSort1.TabIndex = 111
        Me.chkSort1.UseVisualStyleBackColor = True
        '
        'chkSort2
        '
        Me.chkSort2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSort2.AutoSize = True
        Me.chkSort2.Checked = True
        Me.chkSort2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort2.Location = New System.Drawing.Point(176, 79)
        Me.chkSort2.Name = "chkSort2"
        Me.chkSort2.Size = New System.Drawing.Size(14, 14)
        Me.chkSort2.TabIndex = 113
        Me.chkSort2.UseVisualStyleBackColor = True
        '
        'tabFilter
        '
        Me.tabFilter.BackColor = System.Drawing.SystemColors.Control
        Me.tabFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabFilter.Controls.Add(Me.TableLayoutPanel_Tab_Filter)
        Me.tabFilter.Location = New System.Drawing.Point(4, 40)
        Me.tabFilter.Name = "tabFilter"
        Me.tabFilter.Size = New System.Drawing.Size(193, 493)
        Me.tabFilter.TabIndex = 4
        Me.tabFilter.Text = "Filters"
        '
        'TableLayoutPanel_Tab_Filter
        '
        Me.TableLayoutPanel_Tab_Filter.ColumnCount = 1
        Me.TableLayoutPanel_Tab_Filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab_Filter.Controls.Add(Me.chkFilterP, 0, 1)
        Me.TableLayoutPanel_Tab_Filter.Controls.Add(Me.lnkOpenFilteredResultAsNewWindow, 0, 6)
        Me.TableLayoutPanel_Tab_Filter.Controls.Add(Me.lnkOpenSelectedAsNewWindow, 0, 7)
        Me.TableLayoutPanel_Tab_Filter.Controls.Add(Me.txtTodo1, 0, 0)
        Me.TableLayoutPanel_Tab_Filter.Controls.Add(Me.txtTodo2, 0, 8)
        Me.TableLayoutPanel_Tab_Filter.Controls.Add(Me.chkFilterL, 0, 2)
        Me.TableLayoutPanel_Tab_Filter.Controls.Add(Me.chkFilterD, 0, 3)
        Me.TableLayoutPanel_Tab_Filter.Controls.Add(Me.lnkResetFilters, 0, 5)
        Me.TableLayoutPanel_Tab_Filter.Controls.Add(Me.lnkApplyAllFilters, 0, 4)
        Me.TableLayoutPanel_Tab_Filter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab_Filter.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab_Filter.Name = "TableLayoutPanel_Tab_Filter"
        Me.TableLayoutPanel_Tab_Filter.RowCount = 9
        Me.TableLayoutPanel_Tab_Filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel_Tab_Filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab_Filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab_Filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab_Filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab_Filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab_Filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab_Filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab_Filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel_Tab_Filter.Size = New System.Drawing.Size(191, 491)
        Me.TableLayoutPanel_Tab_Filter.TabIndex = 16
        '
        'chkFilterP
        '
        Me.chkFilterP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFilterP.Location = New System.Drawing.Point(15, 73)
        Me.chkFilterP.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.chkFilterP.Name = "chkFilterP"
        Me.chkFilterP.Size = New System.Drawing.Size(136, 20)
        Me.chkFilterP.TabIndex = 0
        Me.chkFilterP.Text = " Filter On Parameter"
        '
        'lnkOpenFilteredResultAsNewWindow
        '
        Me.lnkOpenFilteredResultAsNewWindow.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkOpenFilteredResultAsNewWindow.AutoSize = True
        Me.lnkOpenFilteredResultAsNewWindow.Location = New System.Drawing.Point(16, 272)
        Me.lnkOpenFilteredResultAsNewWindow.Name = "lnkOpenFilteredResultAsNewWindow"
        Me.lnkOpenFilteredResultAsNewWindow.Size = New System.Drawing.Size(172, 26)
        Me.lnkOpenFilteredResultAsNewWindow.TabIndex = 14
        Me.lnkOpenFilteredResultAsNewWindow.TabStop = True
        Me.lnkOpenFilteredResultAsNewWindow.Text = "Apply mutiple filters if any and open the result in a new window"
        Me.lnkOpenFilteredResultAsNewWindow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkOpenSelectedAsNewWindow
        '
        Me.lnkOpenSelectedAsNewWindow.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkOpenSelectedAsNewWindow.AutoSize = True
        Me.lnkOpenSelectedAsNewWindow.Location = New System.Drawing.Point(31, 322)
        Me.lnkOpenSelectedAsNewWindow.Name = "lnkOpenSelectedAsNewWindow"
        Me.lnkOpenSelectedAsNewWindow.Size = New System.Drawing.Size(157, 26)
        Me.lnkOpenSelectedAsNewWindow.TabIndex = 15
        Me.lnkOpenSelectedAsNewWindow.TabStop = True
        Me.lnkOpenSelectedAsNewWindow.Text = "Open selected records in a new window"
        Me.lnkOpenSelectedAsNewWindow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTodo1
        '
        Me.txtTodo1.Location = New System.Drawing.Point(3, 3)
        Me.txtTodo1.Name = "txtTodo1"
        Me.txtTodo1.Size = New System.Drawing.Size(10, 20)
        Me.txtTodo1.TabIndex = 7
        Me.txtTodo1.Tag = "Todo1"
        Me.txtTodo1.Visible = False
        '
        'txtTodo2
        '
        Me.txtTodo2.Location = New System.Drawing.Point(3, 363)
        Me.txtTodo2.Name = "txtTodo2"
        Me.txtTodo2.Size = New System.Drawing.Size(10, 20)
        Me.txtTodo2.TabIndex = 8
        Me.txtTodo2.Tag = "Todo2"
        Me.txtTodo2.Visible = False
        '
        'chkFilterL
        '
        Me.chkFilterL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFilterL.Location = New System.Drawing.Point(15, 103)
        Me.chkFilterL.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.chkFilterL.Name = "chkFilterL"
        Me.chkFilterL.Size = New System.Drawing.Size(136, 20)
        Me.chkFilterL.TabIndex = 1
        Me.chkFilterL.Text = " Filter On Location"
        '
        'chkFilterD
        '
        Me.chkFilterD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFilterD.Location = New System.Drawing.Point(15, 133)
        Me.chkFilterD.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.chkFilterD.Name = "chkFilterD"
        Me.chkFilterD.Size = New System.Drawing.Size(136, 20)
        Me.chkFilterD.TabIndex = 2
        Me.chkFilterD.Text = " Filter On SampleDate"
        '
        'lnkResetFilters
        '
        Me.lnkResetFilters.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkResetFilters.AutoSize = True
        Me.lnkResetFilters.Location = New System.Drawing.Point(117, 228)
        Me.lnkResetFilters.Name = "lnkResetFilters"
        Me.lnkResetFilters.Size = New System.Drawing.Size(71, 13)
        Me.lnkResetFilters.TabIndex = 13
        Me.lnkResetFilters.TabStop = True
        Me.lnkResetFilters.Text = "Clear all filters"
        Me.lnkResetFilters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkApplyAllFilters
        '
        Me.lnkApplyAllFilters.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkApplyAllFilters.AutoSize = True
        Me.lnkApplyAllFilters.Location = New System.Drawing.Point(92, 178)
        Me.lnkApplyAllFilters.Name = "lnkApplyAllFilters"
        Me.lnkApplyAllFilters.Size = New System.Drawing.Size(96, 13)
        Me.lnkApplyAllFilters.TabIndex = 12
        Me.lnkApplyAllFilters.TabStop = True
        Me.lnkApplyAllFilters.Text = "Apply mutiple filters"
        Me.lnkApplyAllFilters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabParameter
        '
        Me.tabParameter.BackColor = System.Drawing.SystemColors.Control
        Me.tabParameter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabParameter.Controls.Add(Me.TableLayoutPanel_Tab_P)
        Me.tabParameter.Location = New System.Drawing.Point(4, 40)
        Me.tabParameter.Name = "tabParameter"
        Me.tabParameter.Size = New System.Drawing.Size(193, 493)
        Me.tabParameter.TabIndex = 0
        Me.tabParameter.Text = "Parameter"
        '
        'TableLayoutPanel_Tab_P
        '
        Me.TableLayoutPanel_Tab_P.ColumnCount = 4
        Me.TableLayoutPanel_Tab_P.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_P.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_P.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_P.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab_P.Controls.Add(Me.lnkSearchParameterInLimits, 0, 6)
        Me.TableLayoutPanel_Tab_P.Controls.Add(Me.lnFilterP, 0, 5)
        Me.TableLayoutPanel_Tab_P.Controls.Add(Me.chklstParameter, 0, 0)
        Me.TableLayoutPanel_Tab_P.Controls.Add(Me.btnAllP, 0, 1)
        Me.TableLayoutPanel_Tab_P.Controls.Add(Me.lnkCopyP, 0, 4)
        Me.TableLayoutPanel_Tab_P.Controls.Add(Me.btnReverseP, 2, 1)
        Me.TableLayoutPanel_Tab_P.Controls.Add(Me.lnkLoadP, 0, 2)
        Me.TableLayoutPanel_Tab_P.Controls.Add(Me.btnNoneP, 1, 1)
        Me.TableLayoutPanel_Tab_P.Controls.Add(Me.lnkSaveP, 0, 3)
        Me.TableLayoutPanel_Tab_P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab_P.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab_P.Name = "TableLayoutPanel_Tab_P"
        Me.TableLayoutPanel_Tab_P.RowCount = 7
        Me.TableLayoutPanel_Tab_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Tab_P.Size = New System.Drawing.Size(191, 491)
        Me.TableLayoutPanel_Tab_P.TabIndex = 100
        '
        'lnkSearchParameterInLimits
        '
        Me.lnkSearchParameterInLimits.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkSearchParameterInLimits.AutoSize = True
        Me.TableLayoutPanel_Tab_P.SetColumnSpan(Me.lnkSearchParameterInLimits, 4)
        Me.lnkSearchParameterInLimits.Location = New System.Drawing.Point(106, 472)
        Me.lnkSearchParameterInLimits.Name = "lnkSearchParameterInLimits"
        Me.lnkSearchParameterInLimits.Size = New System.Drawing.Size(82, 13)
        Me.lnkSearchParameterInLimits.TabIndex = 17
        Me.lnkSearchParameterInLimits.TabStop = True
        Me.lnkSearchParameterInLimits.Text = "Search In Limits"
        Me.lnkSearchParameterInLimits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnFilterP
        '
        Me.lnFilterP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnFilterP.AutoSize = True
        Me.TableLayoutPanel_Tab_P.SetColumnSpan(Me.lnFilterP, 4)
        Me.lnFilterP.Location = New System.Drawing.Point(113, 448)
        Me.lnFilterP.Name = "lnFilterP"
        Me.lnFilterP.Size = New System.Drawing.Size(75, 13)
        Me.lnFilterP.TabIndex = 4
        Me.lnFilterP.TabStop = True
        Me.lnFilterP.Text = "Set single filter"
        Me.lnFilterP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chklstParameter
        '
        Me.chklstParameter.CheckOnClick = True
        Me.TableLayoutPanel_Tab_P.SetColumnSpan(Me.chklstParameter, 4)
        Me.chklstParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstParameter.Location = New System.Drawing.Point(3, 3)
        Me.chklstParameter.Name = "chklstParameter"
        Me.chklstParameter.Size = New System.Drawing.Size(185, 334)
        Me.chklstParameter.TabIndex = 0
        '
        'btnAllP
        '
        Me.btnAllP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAllP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAllP.ImageIndex = 0
        Me.btnAllP.ImageList = Me.ImageList1
        Me.btnAllP.Location = New System.Drawing.Point(2, 345)
        Me.btnAllP.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAllP.Name = "btnAllP"
        Me.btnAllP.Size = New System.Drawing.Size(22, 22)
        Me.btnAllP.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnAllP, "Select all")
        '
        'lnkCopyP
        '
        Me.lnkCopyP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkCopyP.AutoSize = True
        Me.TableLayoutPanel_Tab_P.SetColumnSpan(Me.lnkCopyP, 4)
        Me.lnkCopyP.Location = New System.Drawing.Point(99, 424)
        Me.lnkCopyP.Name = "lnkCopyP"
        Me.lnkCopyP.Size = New System.Drawing.Size(89, 13)
        Me.lnkCopyP.TabIndex = 2
        Me.lnkCopyP.TabStop = True
        Me.lnkCopyP.Text = "Copy to clipboard"
        Me.lnkCopyP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnReverseP
        '
        Me.btnReverseP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnReverseP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnReverseP.ImageIndex = 2
        Me.btnReverseP.ImageList = Me.ImageList1
        Me.btnReverseP.Location = New System.Drawing.Point(50, 345)
        Me.btnReverseP.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReverseP.Name = "btnReverseP"
        Me.btnReverseP.Size = New System.Drawing.Size(22, 22)
        Me.btnReverseP.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnReverseP, "Reverse selection ")
        '
        'lnkLoadP
        '
        Me.lnkLoadP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkLoadP.AutoSize = True
        Me.TableLayoutPanel_Tab_P.SetColumnSpan(Me.lnkLoadP, 4)
        Me.lnkLoadP.Location = New System.Drawing.Point(66, 376)
        Me.lnkLoadP.Name = "lnkLoadP"
        Me.lnkLoadP.Size = New System.Drawing.Size(122, 13)
        Me.lnkLoadP.TabIndex = 1
        Me.lnkLoadP.TabStop = True
        Me.lnkLoadP.Text = "Load distinct parameters"
        Me.lnkLoadP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNoneP
        '
        Me.btnNoneP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNoneP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNoneP.ImageIndex = 1
        Me.btnNoneP.ImageList = Me.ImageList1
        Me.btnNoneP.Location = New System.Drawing.Point(26, 345)
        Me.btnNoneP.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNoneP.Name = "btnNoneP"
        Me.btnNoneP.Size = New System.Drawing.Size(22, 22)
        Me.btnNoneP.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnNoneP, "Select none")
        '
        'lnkSaveP
        '
        Me.lnkSaveP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkSaveP.AutoSize = True
        Me.TableLayoutPanel_Tab_P.SetColumnSpan(Me.lnkSaveP, 4)
        Me.lnkSaveP.Location = New System.Drawing.Point(39, 400)
        Me.lnkSaveP.Name = "lnkSaveP"
        Me.lnkSaveP.Size = New System.Drawing.Size(149, 13)
        Me.lnkSaveP.TabIndex = 3
        Me.lnkSaveP.TabStop = True
        Me.lnkSaveP.Text = "Save as new parameter group"
        Me.lnkSaveP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabLocation
        '
        Me.tabLocation.BackColor = System.Drawing.SystemColors.Control
        Me.tabLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabLocation.Controls.Add(Me.TableLayoutPanel_Tab_L)
        Me.tabLocation.Location = New System.Drawing.Point(4, 40)
        Me.tabLocation.Name = "tabLocation"
        Me.tabLocation.Size = New System.Drawing.Size(193, 493)
        Me.tabLocation.TabIndex = 1
        Me.tabLocation.Text = "Location"
        Me.tabLocation.Visible = False
        '
        'TableLayoutPanel_Tab_L
        '
        Me.TableLayoutPanel_Tab_L.ColumnCount = 4
        Me.TableLayoutPanel_Tab_L.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_L.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_L.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_L.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab_L.Controls.Add(Me.lnkOpenLocationInTable, 0, 6)
        Me.TableLayoutPanel_Tab_L.Controls.Add(Me.chklstLocation, 0, 0)
        Me.TableLayoutPanel_Tab_L.Controls.Add(Me.btnAllL, 0, 1)
        Me.TableLayoutPanel_Tab_L.Controls.Add(Me.lnkLoadL, 0, 2)
        Me.TableLayoutPanel_Tab_L.Controls.Add(Me.btnInverseL, 2, 1)
        Me.TableLayoutPanel_Tab_L.Controls.Add(Me.btnNoneL, 1, 1)
        Me.TableLayoutPanel_Tab_L.Controls.Add(Me.lnkCopyL, 0, 4)
        Me.TableLayoutPanel_Tab_L.Controls.Add(Me.lnkSaveL, 0, 3)
        Me.TableLayoutPanel_Tab_L.Controls.Add(Me.lnFilterL, 0, 5)
        Me.TableLayoutPanel_Tab_L.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab_L.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab_L.Name = "TableLayoutPanel_Tab_L"
        Me.TableLayoutPanel_Tab_L.RowCount = 7
        Me.TableLayoutPanel_Tab_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab_L.Size = New System.Drawing.Size(191, 491)
        Me.TableLayoutPanel_Tab_L.TabIndex = 101
        '
        'lnkOpenLocationInTable
        '
        Me.lnkOpenLocationInTable.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkOpenLocationInTable.AutoSize = True
        Me.TableLayoutPanel_Tab_L.SetColumnSpan(Me.lnkOpenLocationInTable, 4)
        Me.lnkOpenLocationInTable.Location = New System.Drawing.Point(113, 472)
        Me.lnkOpenLocationInTable.Name = "lnkOpenLocationInTable"
        Me.lnkOpenLocationInTable.Size = New System.Drawing.Size(75, 13)
        Me.lnkOpenLocationInTable.TabIndex = 16
        Me.lnkOpenLocationInTable.TabStop = True
        Me.lnkOpenLocationInTable.Text = "Open in tables"
        Me.lnkOpenLocationInTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chklstLocation
        '
        Me.chklstLocation.CheckOnClick = True
        Me.TableLayoutPanel_Tab_L.SetColumnSpan(Me.chklstLocation, 4)
        Me.chklstLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstLocation.Location = New System.Drawing.Point(3, 3)
        Me.chklstLocation.Name = "chklstLocation"
        Me.chklstLocation.Size = New System.Drawing.Size(185, 334)
        Me.chklstLocation.TabIndex = 10
        '
        'btnAllL
        '
        Me.btnAllL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAllL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAllL.ImageIndex = 0
        Me.btnAllL.ImageList = Me.ImageList1
        Me.btnAllL.Location = New System.Drawing.Point(2, 345)
        Me.btnAllL.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAllL.Name = "btnAllL"
        Me.btnAllL.Size = New System.Drawing.Size(22, 22)
        Me.btnAllL.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.btnAllL, "Select all")
        '
        'lnkLoadL
        '
        Me.lnkLoadL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkLoadL.AutoSize = True
        Me.TableLayoutPanel_Tab_L.SetColumnSpan(Me.lnkLoadL, 4)
        Me.lnkLoadL.Location = New System.Drawing.Point(76, 376)
        Me.lnkLoadL.Name = "lnkLoadL"
        Me.lnkLoadL.Size = New System.Drawing.Size(112, 13)
        Me.lnkLoadL.TabIndex = 8
        Me.lnkLoadL.TabStop = True
        Me.lnkLoadL.Text = "Load distinct locations"
        Me.lnkLoadL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnInverseL
        '
        Me.btnInverseL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInverseL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverseL.ImageIndex = 2
        Me.btnInverseL.ImageList = Me.ImageList1
        Me.btnInverseL.Location = New System.Drawing.Point(50, 345)
        Me.btnInverseL.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInverseL.Name = "btnInverseL"
        Me.btnInverseL.Size = New System.Drawing.Size(22, 22)
        Me.btnInverseL.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.btnInverseL, "Reverse selection ")
        '
        'btnNoneL
        '
        Me.btnNoneL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNoneL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNoneL.ImageIndex = 1
        Me.btnNoneL.ImageList = Me.ImageList1
        Me.btnNoneL.Location = New System.Drawing.Point(26, 345)
        Me.btnNoneL.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNoneL.Name = "btnNoneL"
        Me.btnNoneL.Size = New System.Drawing.Size(22, 22)
        Me.btnNoneL.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.btnNoneL, "Select none")
        '
        'lnkCopyL
        '
        Me.lnkCopyL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkCopyL.AutoSize = True
        Me.TableLayoutPanel_Tab_L.SetColumnSpan(Me.lnkCopyL, 4)
        Me.lnkCopyL.Location = New System.Drawing.Point(99, 424)
        Me.lnkCopyL.Name = "lnkCopyL"
        Me.lnkCopyL.Size = New System.Drawing.Size(89, 13)
        Me.lnkCopyL.TabIndex = 9
        Me.lnkCopyL.TabStop = True
        Me.lnkCopyL.Text = "Copy to clipboard"
        Me.lnkCopyL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkSaveL
        '
        Me.lnkSaveL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkSaveL.AutoSize = True
        Me.TableLayoutPanel_Tab_L.SetColumnSpan(Me.lnkSaveL, 4)
        Me.lnkSaveL.Location = New System.Drawing.Point(49, 400)
        Me.lnkSaveL.Name = "lnkSaveL"
        Me.lnkSaveL.Size = New System.Drawing.Size(139, 13)
        Me.lnkSaveL.TabIndex = 6
        Me.lnkSaveL.TabStop = True
        Me.lnkSaveL.Text = "Save as new location group"
        Me.lnkSaveL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnFilterL
        '
        Me.lnFilterL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnFilterL.AutoSize = True
        Me.TableLayoutPanel_Tab_L.SetColumnSpan(Me.lnFilterL, 4)
        Me.lnFilterL.Location = New System.Drawing.Point(113, 448)
        Me.lnFilterL.Name = "lnFilterL"
        Me.lnFilterL.Size = New System.Drawing.Size(75, 13)
        Me.lnFilterL.TabIndex = 15
        Me.lnFilterL.TabStop = True
        Me.lnFilterL.Text = "Set single filter"
        Me.lnFilterL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabDate
        '
        Me.tabDate.BackColor = System.Drawing.SystemColors.Control
        Me.tabDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabDate.Controls.Add(Me.TableLayoutPanel_tab_D)
        Me.tabDate.Location = New System.Drawing.Point(4, 40)
        Me.tabDate.Name = "tabDate"
        Me.tabDate.Size = New System.Drawing.Size(193, 493)
        Me.tabDate.TabIndex = 2
        Me.tabDate.Text = "Date"
        Me.tabDate.Visible = False
        '
        'TableLayoutPanel_tab_D
        '
        Me.TableLayoutPanel_tab_D.ColumnCount = 4
        Me.TableLayoutPanel_tab_D.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_tab_D.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_tab_D.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_tab_D.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_tab_D.Controls.Add(Me.btnAllD, 0, 1)
        Me.TableLayoutPanel_tab_D.Controls.Add(Me.lnFilterD, 0, 5)
        Me.TableLayoutPanel_tab_D.Controls.Add(Me.lnkAssignReportDate, 0, 4)
        Me.TableLayoutPanel_tab_D.Controls.Add(Me.btnNoneD, 1, 1)
        Me.TableLayoutPanel_tab_D.Controls.Add(Me.btnInverseD, 2, 1)
        Me.TableLayoutPanel_tab_D.Controls.Add(Me.lnkCopyD, 0, 3)
        Me.TableLayoutPanel_tab_D.Controls.Add(Me.chklstSampleDate, 0, 0)
        Me.TableLayoutPanel_tab_D.Controls.Add(Me.lnkLoadD, 0, 2)
        Me.TableLayoutPanel_tab_D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_tab_D.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_tab_D.Name = "TableLayoutPanel_tab_D"
        Me.TableLayoutPanel_tab_D.RowCount = 7
        Me.TableLayoutPanel_tab_D.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_tab_D.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_tab_D.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_tab_D.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_tab_D.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_tab_D.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_tab_D.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_tab_D.Size = New System.Drawing.Size(191, 491)
        Me.TableLayoutPanel_tab_D.TabIndex = 101
        '
        'btnAllD
        '
        Me.btnAllD.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAllD.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAllD.ImageIndex = 0
        Me.btnAllD.ImageList = Me.ImageList1
        Me.btnAllD.Location = New System.Drawing.Point(2, 345)
        Me.btnAllD.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAllD.Name = "btnAllD"
        Me.btnAllD.Size = New System.Drawing.Size(22, 22)
        Me.btnAllD.TabIndex = 14
        '
        'lnFilterD
        '
        Me.lnFilterD.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnFilterD.AutoSize = True
        Me.TableLayoutPanel_tab_D.SetColumnSpan(Me.lnFilterD, 4)
        Me.lnFilterD.Location = New System.Drawing.Point(113, 448)
        Me.lnFilterD.Name = "lnFilterD"
        Me.lnFilterD.Size = New System.Drawing.Size(75, 13)
        Me.lnFilterD.TabIndex = 13
        Me.lnFilterD.TabStop = True
        Me.lnFilterD.Text = "Set single filter"
        Me.lnFilterD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkAssignReportDate
        '
        Me.lnkAssignReportDate.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkAssignReportDate.AutoSize = True
        Me.TableLayoutPanel_tab_D.SetColumnSpan(Me.lnkAssignReportDate, 4)
        Me.lnkAssignReportDate.Location = New System.Drawing.Point(92, 424)
        Me.lnkAssignReportDate.Name = "lnkAssignReportDate"
        Me.lnkAssignReportDate.Size = New System.Drawing.Size(96, 13)
        Me.lnkAssignReportDate.TabIndex = 17
        Me.lnkAssignReportDate.TabStop = True
        Me.lnkAssignReportDate.Text = "Assign ReportDate"
        Me.lnkAssignReportDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lnkAssignReportDate, "Open the queryResult window NOT in readonly mode will enable this feature.")
        '
        'btnNoneD
        '
        Me.btnNoneD.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNoneD.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNoneD.ImageIndex = 1
        Me.btnNoneD.ImageList = Me.ImageList1
        Me.btnNoneD.Location = New System.Drawing.Point(26, 345)
        Me.btnNoneD.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNoneD.Name = "btnNoneD"
        Me.btnNoneD.Size = New System.Drawing.Size(22, 22)
        Me.btnNoneD.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.btnNoneD, "Select none")
        '
        'btnInverseD
        '
        Me.btnInverseD.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInverseD.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverseD.ImageIndex = 2
        Me.btnInverseD.ImageList = Me.ImageList1
        Me.btnInverseD.Location = New System.Drawing.Point(50, 345)
        Me.btnInverseD.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInverseD.Name = "btnInverseD"
        Me.btnInverseD.Size = New System.Drawing.Size(22, 22)
        Me.btnInverseD.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.btnInverseD, "Reverse selection ")
        '
        'lnkCopyD
        '
        Me.lnkCopyD.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkCopyD.AutoSize = True
        Me.TableLayoutPanel_tab_D.SetColumnSpan(Me.lnkCopyD, 4)
        Me.lnkCopyD.Location = New System.Drawing.Point(99, 400)
        Me.lnkCopyD.Name = "lnkCopyD"
        Me.lnkCopyD.Size = New System.Drawing.Size(89, 13)
        Me.lnkCopyD.TabIndex = 11
        Me.lnkCopyD.TabStop = True
        Me.lnkCopyD.Text = "Copy to clipboard"
        Me.lnkCopyD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chklstSampleDate
        '
        Me.chklstSampleDate.CheckOnClick = True
        Me.TableLayoutPanel_tab_D.SetColumnSpan(Me.chklstSampleDate, 4)
        Me.chklstSampleDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstSampleDate.Location = New System.Drawing.Point(3, 3)
        Me.chklstSampleDate.Name = "chklstSampleDate"
        Me.chklstSampleDate.Size = New System.Drawing.Size(185, 334)
        Me.chklstSampleDate.TabIndex = 12
        '
        'lnkLoadD
        '
        Me.lnkLoadD.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkLoadD.AutoSize = True
        Me.TableLayoutPanel_tab_D.SetColumnSpan(Me.lnkLoadD, 4)
        Me.lnkLoadD.Location = New System.Drawing.Point(61, 376)
        Me.lnkLoadD.Name = "lnkLoadD"
        Me.lnkLoadD.Size = New System.Drawing.Size(127, 13)
        Me.lnkLoadD.TabIndex = 10
        Me.lnkLoadD.TabStop = True
        Me.lnkLoadD.Text = "Load distinct sample date"
        Me.lnkLoadD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxMoreOptions
        '
        Me.ctxMoreOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRefresh, Me.MenuItem17, Me.cmnuRunQAQC, Me.cmnuQuickDelete, Me.MenuItem3, Me.cmnuSidePanel, Me.MenuItem7, Me.cmnuFileSelector, Me.cmnuSetSortOrder, Me.cmnuResetSort, Me.cmnuFreezeSort, Me.MenuItem5, Me.cmnuHighLightExs, Me.cmnuFilter, Me.cmnuShowStatistics, Me.MenuItem8, Me.cmnuRunSampleInterpolator, Me.MenuItem2, Me.cmnuGOptions, Me.cmnuGraph, Me.cmnuExportOptions, Me.MenuItem1, Me.cmnuReport, Me.cmnuExportJoinedFields, Me.MenuItem4, Me.cmnuMakeGroup, Me.cmnuMakeNewParameter})
        '
        'cmnuRefresh
        '
        Me.cmnuRefresh.Index = 0
        Me.cmnuRefresh.Text = "Refresh"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 1
        Me.MenuItem17.Text = "-"
        '
        'cmnuRunQAQC
        '
        Me.cmnuRunQAQC.Index = 2
        Me.cmnuRunQAQC.Text = "Run QA/QC on the Query Result"
        '
        'cmnuQuickDelete
        '
        Me.cmnuQuickDelete.Index = 3
        Me.cmnuQuickDelete.Text = "Delete Query Result"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'cmnuSidePanel
        '
        Me.cmnuSidePanel.Index = 5
        Me.cmnuSidePanel.Text = "Show/Hide Side Panel"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'cmnuFileSelector
        '
        Me.cmnuFileSelector.Index = 7
        Me.cmnuFileSelector.Text = "Change The Columns to Display"
        '
        'cmnuSetSortOrder
        '
        Me.cmnuSetSortOrder.Index = 8
        Me.cmnuSetSortOrder.Text = "Set Sort Order"
        '
        'cmnuResetSort
        '
        Me.cmnuResetSort.Index = 9
        Me.cmnuResetSort.Text = "Reset Sort Order to Default"
        '
        'cmnuFreezeSort
        '
        Me.cmnuFreezeSort.Index = 10
        Me.cmnuFreezeSort.Text = "Freeze Sort Order"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 11
        Me.MenuItem5.Text = "-"
        '
        'cmnuHighLightExs
        '
        Me.cmnuHighLightExs.Index = 12
        Me.cmnuHighLightExs.Text = "Select Detects"
        '
        'cmnuFilter
        '
        Me.cmnuFilter.Index = 13
        Me.cmnuFilter.Text = "Set Row Filters"
        '
        'cmnuShowStatistics
        '
        Me.cmnuShowStatistics.Index = 14
        Me.cmnuShowStatistics.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuShowParameters, Me.cmnuShowLocations, Me.cmnuShowTime, Me.MenuItem14, Me.cmnuTrendsAnalysis})
        Me.cmnuShowStatistics.Text = "Show Statistics"
        '
        'cmnuShowParameters
        '
        Me.cmnuShowParameters.Index = 0
        Me.cmnuShowParameters.Text = "Distinct Parameters"
        '
        'cmnuShowLocations
        '
        Me.cmnuShowLocations.Index = 1
        Me.cmnuShowLocations.Text = "Distinct Locations"
        '
        'cmnuShowTime
        '
        Me.cmnuShowTime.Index = 2
        Me.cmnuShowTime.Text = "Distinct SampleDate"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 3
        Me.MenuItem14.Text = "-"
        '
        'cmnuTrendsAnalysis
        '
        Me.cmnuTrendsAnalysis.Index = 4
        Me.cmnuTrendsAnalysis.Text = "Trends Analysis"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 15
        Me.MenuItem8.Text = "-"
        '
        'cmnuRunSampleInterpolator
        '
        Me.cmnuRunSampleInterpolator.Index = 16
        Me.cmnuRunSampleInterpolator.Text = "Run Sample Interpolator ™"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 17
        Me.MenuItem2.Text = "-"
        '
        'cmnuGOptions
        '
        Me.cmnuGOptions.Index = 18
        Me.cmnuGOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGrapgFieldOptionsX, Me.cmnuGrapgFieldOptionsY, Me.cmnuGrapgFieldOptionsLocation, Me.MenuItem12, Me.cmnuDataPointOptions})
        Me.cmnuGOptions.Text = "Graph Options"
        '
        'cmnuGrapgFieldOptionsX
        '
        Me.cmnuGrapgFieldOptionsX.Index = 0
        Me.cmnuGrapgFieldOptionsX.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSampleDate, Me.MenuItem11, Me.cmnuOtherFieldX})
        Me.cmnuGrapgFieldOptionsX.Text = "Graphing Field (X)"
        '
        'cmnuSampleDate
        '
        Me.cmnuSampleDate.Checked = True
        Me.cmnuSampleDate.Index = 0
        Me.cmnuSampleDate.Text = "SampleDate"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'cmnuOtherFieldX
        '
        Me.cmnuOtherFieldX.Index = 2
        Me.cmnuOtherFieldX.Text = "Other Field"
        '
        'cmnuGrapgFieldOptionsY
        '
        Me.cmnuGrapgFieldOptionsY.Index = 1
        Me.cmnuGrapgFieldOptionsY.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGraphicResult, Me.cmnuNumericResult, Me.MenuItem9, Me.cmnuOtherFieldY})
        Me.cmnuGrapgFieldOptionsY.Text = "Graphing Field (Y)"
        '
        'cmnuGraphicResult
        '
        Me.cmnuGraphicResult.Checked = True
        Me.cmnuGraphicResult.Index = 0
        Me.cmnuGraphicResult.Text = "GraphicResult"
        '
        'cmnuNumericResult
        '
        Me.cmnuNumericResult.Index = 1
        Me.cmnuNumericResult.Text = "NumericResult"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 2
        Me.MenuItem9.Text = "-"
        '
        'cmnuOtherFieldY
        '
        Me.cmnuOtherFieldY.Index = 3
        Me.cmnuOtherFieldY.RadioCheck = True
        Me.cmnuOtherFieldY.Text = "Other Field"
        '
        'cmnuGrapgFieldOptionsLocation
        '
        Me.cmnuGrapgFieldOptionsLocation.Index = 2
        Me.cmnuGrapgFieldOptionsLocation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSampleLocation, Me.MenuItem16, Me.cmnuOtherFieldL})
        Me.cmnuGrapgFieldOptionsLocation.Text = "Graphing Location"
        '
        'cmnuSampleLocation
        '
        Me.cmnuSampleLocation.Checked = True
        Me.cmnuSampleLocation.Index = 0
        Me.cmnuSampleLocation.Text = "Sample Location"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.Text = "-"
        '
        'cmnuOtherFieldL
        '
        Me.cmnuOtherFieldL.Index = 2
        Me.cmnuOtherFieldL.Text = "Other Field"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 3
        Me.MenuItem12.Text = "-"
        '
        'cmnuDataPointOptions
        '
        Me.cmnuDataPointOptions.Index = 4
        Me.cmnuDataPointOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDPMax, Me.cmnuDPMin})
        Me.cmnuDataPointOptions.Text = "Multiple Data Point Options"
        '
        'cmnuDPMax
        '
        Me.cmnuDPMax.Checked = True
        Me.cmnuDPMax.Index = 0
        Me.cmnuDPMax.Text = "Max"
        '
        'cmnuDPMin
        '
        Me.cmnuDPMin.Index = 1
        Me.cmnuDPMin.Text = "Min"
        '
        'cmnuGraph
        '
        Me.cmnuGraph.Index = 19
        Me.cmnuGraph.Text = "Graph"
        '
        'cmnuExportOptions
        '
        Me.cmnuExportOptions.Index = 20
        Me.cmnuExportOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuExportAllDataset, Me.cmnuExportSelectionOnly, Me.MenuItem6})
        Me.cmnuExportOptions.Text = "Export Options"
        '
        'cmnuExportAllDataset
        '
        Me.cmnuExportAllDataset.Index = 0
        Me.cmnuExportAllDataset.Text = "Entire Query Result"
        '
        'cmnuExportSelectionOnly
        '
        Me.cmnuExportSelectionOnly.Checked = True
        Me.cmnuExportSelectionOnly.Index = 1
        Me.cmnuExportSelectionOnly.Text = "Partial Data in Selected Columns"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 21
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuExportToCSV, Me.cmnuExportToAccess, Me.cmnuExportToExcel, Me.MenuItem13, Me.cmnuExportToHTML, Me.cmnuExportToXml, Me.cmnuExportToXmlSchema, Me.MenuItem10, Me.cmnuExportToSO, Me.cmnuExportToShapeFile, Me.cmnuExportToEI, Me.cmnuExportToEQuIS, Me.cmnuExportToAT, Me.cmnuExportToWaterloo, Me.cmnuExportToTerrabase, Me.MenuItem15, Me.cmnuAddMoreFormat})
        Me.MenuItem1.Text = "Export The Query Result"
        '
        'cmnuExportToCSV
        '
        Me.cmnuExportToCSV.Index = 0
        Me.cmnuExportToCSV.Text = "Formatted Text File (.txt .csv)"
        '
        'cmnuExportToAccess
        '
        Me.cmnuExportToAccess.Index = 1
        Me.cmnuExportToAccess.Text = "Access Table (.mdb .accdb)"
        '
        'cmnuExportToExcel
        '
        Me.cmnuExportToExcel.Index = 2
        Me.cmnuExportToExcel.Text = "Excel Spreadsheet (.xls)"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 3
        Me.MenuItem13.Text = "-"
        '
        'cmnuExportToHTML
        '
        Me.cmnuExportToHTML.Index = 4
        Me.cmnuExportToHTML.Text = "Html File (.html .htm)"
        '
        'cmnuExportToXml
        '
        Me.cmnuExportToXml.Index = 5
        Me.cmnuExportToXml.Text = "XML File (.xml)"
        '
        'cmnuExportToXmlSchema
        '
        Me.cmnuExportToXmlSchema.Index = 6
        Me.cmnuExportToXmlSchema.Text = "XML File With Schema (.xml)"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 7
        Me.MenuItem10.Text = "-"
        '
        'cmnuExportToSO
        '
        Me.cmnuExportToSO.Index = 8
        Me.cmnuExportToSO.Text = "SampleOptimizer™"
        '
        'cmnuExportToShapeFile
        '
        Me.cmnuExportToShapeFile.Index = 9
        Me.cmnuExportToShapeFile.Text = "Shape File"
        '
        'cmnuExportToEI
        '
        Me.cmnuExportToEI.Index = 10
        Me.cmnuExportToEI.Text = "EnviroInsite"
        '
        'cmnuExportToEQuIS
        '
        Me.cmnuExportToEQuIS.Index = 11
        Me.cmnuExportToEQuIS.Text = "EQuIS"
        '
        'cmnuExportToAT
        '
        Me.cmnuExportToAT.Enabled = False
        Me.cmnuExportToAT.Index = 12
        Me.cmnuExportToAT.Text = "AccuTest"
        '
        'cmnuExportToWaterloo
        '
        Me.cmnuExportToWaterloo.Enabled = False
        Me.cmnuExportToWaterloo.Index = 13
        Me.cmnuExportToWaterloo.Text = "Waterloo"
        '
        'cmnuExportToTerrabase
        '
        Me.cmnuExportToTerrabase.Enabled = False
        Me.cmnuExportToTerrabase.Index = 14
        Me.cmnuExportToTerrabase.Text = "Terrabase"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 15
        Me.MenuItem15.Text = "-"
        '
        'cmnuAddMoreFormat
        '
        Me.cmnuAddMoreFormat.Enabled = False
        Me.cmnuAddMoreFormat.Index = 16
        Me.cmnuAddMoreFormat.Text = "Add New Format"
        '
        'cmnuReport
        '
        Me.cmnuReport.Index = 22
        Me.cmnuReport.Text = "Make Crosstab Report"
        '
        'cmnuExportJoinedFields
        '
        Me.cmnuExportJoinedFields.Index = 23
        Me.cmnuExportJoinedFields.Text = "Join With Other Tables"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 24
        Me.MenuItem4.Text = "-"
        '
        'cmnuMakeGroup
        '
        Me.cmnuMakeGroup.Index = 25
        Me.cmnuMakeGroup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuMakeGroupParameter, Me.cmnuMakeGroupLocation})
        Me.cmnuMakeGroup.Text = "Make Group Based on Query Result"
        '
        'cmnuMakeGroupParameter
        '
        Me.cmnuMakeGroupParameter.Index = 0
        Me.cmnuMakeGroupParameter.Text = "Parameter Group"
        '
        'cmnuMakeGroupLocation
        '
        Me.cmnuMakeGroupLocation.Index = 1
        Me.cmnuMakeGroupLocation.Text = "Location Group"
        '
        'cmnuMakeNewParameter
        '
        Me.cmnuMakeNewParameter.Index = 26
        Me.cmnuMakeNewParameter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSummarize_D, Me.cmnuSummarize_P, Me.cmnuSummarize_L})
        Me.cmnuMakeNewParameter.Text = "Make New Parameter"
        '
        'cmnuSummarize_D
        '
        Me.cmnuSummarize_D.Index = 0
        Me.cmnuSummarize_D.Text = "Summarize on Sample Date"
        '
        'cmnuSummarize_P
        '
        Me.cmnuSummarize_P.Index = 1
        Me.cmnuSummarize_P.Text = "Summarize on Parameter"
        '
        'cmnuSummarize_L
        '
        Me.cmnuSummarize_L.Index = 2
        Me.cmnuSummarize_L.Text = "Summarize on Sample Location"
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 597)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(808, 20)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 5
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
        Me.stpMessage.Width = 760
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
        'btnX
        '
        Me.btnX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnX.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnX.Location = New System.Drawing.Point(182, 3)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(16, 16)
        Me.btnX.TabIndex = 2
        Me.btnX.Text = "X"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(675, 600)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 15)
        Me.ProgressBar1.TabIndex = 95
        Me.ProgressBar1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ctxPopupRecords
        '
        Me.ctxPopupRecords.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuPopUpRecords, Me.cmnuEditPopUpRecords})
        '
        'cmnuPopUpRecords
        '
        Me.cmnuPopUpRecords.Index = 0
        Me.cmnuPopUpRecords.Text = "Pop up selected records"
        '
        'cmnuEditPopUpRecords
        '
        Me.cmnuEditPopUpRecords.Index = 1
        Me.cmnuEditPopUpRecords.Text = "Edit selected records"
        '
        'ctxCalculation
        '
        Me.ctxCalculation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuFieldName, Me.ToolStripSeparator1, Me.cmnuCalculate})
        Me.ctxCalculation.Name = "ctxCalculation"
        Me.ctxCalculation.Size = New System.Drawing.Size(135, 54)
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
        'TableLayoutPanel_All_UpAndDown
        '
        Me.TableLayoutPanel_All_UpAndDown.ColumnCount = 1
        Me.TableLayoutPanel_All_UpAndDown.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_All_UpAndDown.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_All_UpAndDown.Controls.Add(Me.TableLayoutPanel_Upper_LeftAndRight, 0, 0)
        Me.TableLayoutPanel_All_UpAndDown.Controls.Add(Me.TableLayoutPanel_SubPanelButtom, 0, 1)
        Me.TableLayoutPanel_All_UpAndDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_All_UpAndDown.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_All_UpAndDown.Name = "TableLayoutPanel_All_UpAndDown"
        Me.TableLayoutPanel_All_UpAndDown.RowCount = 2
        Me.TableLayoutPanel_All_UpAndDown.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_All_UpAndDown.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel_All_UpAndDown.Size = New System.Drawing.Size(808, 597)
        Me.TableLayoutPanel_All_UpAndDown.TabIndex = 98
        '
        'TableLayoutPanel_Upper_LeftAndRight
        '
        Me.TableLayoutPanel_Upper_LeftAndRight.ColumnCount = 2
        Me.TableLayoutPanel_Upper_LeftAndRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel_Upper_LeftAndRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_Upper_LeftAndRight.Controls.Add(Me.TableLayoutPanel_SubPanelRight, 1, 0)
        Me.TableLayoutPanel_Upper_LeftAndRight.Controls.Add(Me.DataGridView1, 0, 0)
        Me.TableLayoutPanel_Upper_LeftAndRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Upper_LeftAndRight.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_Upper_LeftAndRight.Name = "TableLayoutPanel_Upper_LeftAndRight"
        Me.TableLayoutPanel_Upper_LeftAndRight.RowCount = 1
        Me.TableLayoutPanel_Upper_LeftAndRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Upper_LeftAndRight.Size = New System.Drawing.Size(802, 559)
        Me.TableLayoutPanel_Upper_LeftAndRight.TabIndex = 0
        '
        'TableLayoutPanel_SubPanelRight
        '
        Me.TableLayoutPanel_SubPanelRight.ColumnCount = 2
        Me.TableLayoutPanel_SubPanelRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_SubPanelRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel_SubPanelRight.Controls.Add(Me.btnX, 1, 0)
        Me.TableLayoutPanel_SubPanelRight.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel_SubPanelRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_SubPanelRight.Location = New System.Drawing.Point(601, 0)
        Me.TableLayoutPanel_SubPanelRight.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_SubPanelRight.Name = "TableLayoutPanel_SubPanelRight"
        Me.TableLayoutPanel_SubPanelRight.RowCount = 2
        Me.TableLayoutPanel_SubPanelRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel_SubPanelRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_SubPanelRight.Size = New System.Drawing.Size(201, 559)
        Me.TableLayoutPanel_SubPanelRight.TabIndex = 3
        '
        'TableLayoutPanel_SubPanelButtom
        '
        Me.TableLayoutPanel_SubPanelButtom.ColumnCount = 7
        Me.TableLayoutPanel_SubPanelButtom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel_SubPanelButtom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel_SubPanelButtom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel_SubPanelButtom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel_SubPanelButtom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel_SubPanelButtom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_SubPanelButtom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.btnOptions, 0, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.btnGraph, 1, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.optShowSelected, 4, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.optShowAll, 3, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.btnClose, 6, 0)
        Me.TableLayoutPanel_SubPanelButtom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_SubPanelButtom.Location = New System.Drawing.Point(0, 565)
        Me.TableLayoutPanel_SubPanelButtom.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_SubPanelButtom.Name = "TableLayoutPanel_SubPanelButtom"
        Me.TableLayoutPanel_SubPanelButtom.RowCount = 1
        Me.TableLayoutPanel_SubPanelButtom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_SubPanelButtom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel_SubPanelButtom.Size = New System.Drawing.Size(808, 32)
        Me.TableLayoutPanel_SubPanelButtom.TabIndex = 1
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenFolder, Me.cmnuOpenCurrentWorkingOnDB, Me.MenuItem28, Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuOpenFolder
        '
        Me.cmnuOpenFolder.Index = 0
        Me.cmnuOpenFolder.Text = "Open Project Database Folder"
        '
        'cmnuOpenCurrentWorkingOnDB
        '
        Me.cmnuOpenCurrentWorkingOnDB.Index = 1
        Me.cmnuOpenCurrentWorkingOnDB.Text = "Open Current Working on Database"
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
        'frmQueryResult
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(808, 617)
        Me.Controls.Add(Me.TableLayoutPanel_All_UpAndDown)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(624, 655)
        Me.Name = "frmQueryResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Query result view as a table"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabColumns.ResumeLayout(False)
        Me.TableLayoutPanel_Tab_Column.ResumeLayout(False)
        Me.tabSort.ResumeLayout(False)
        Me.TableLayoutPanelTab_Sort.ResumeLayout(False)
        Me.TableLayoutPanelTab_Sort.PerformLayout()
        Me.tabFilter.ResumeLayout(False)
        Me.TableLayoutPanel_Tab_Filter.ResumeLayout(False)
        Me.TableLayoutPanel_Tab_Filter.PerformLayout()
        Me.tabParameter.ResumeLayout(False)
        Me.TableLayoutPanel_Tab_P.ResumeLayout(False)
        Me.TableLayoutPanel_Tab_P.PerformLayout()
        Me.tabLocation.ResumeLayout(False)
        Me.TableLayoutPanel_Tab_L.ResumeLayout(False)
        Me.TableLayoutPanel_Tab_L.PerformLayout()
        Me.tabDate.ResumeLayout(False)
        Me.TableLayoutPanel_tab_D.ResumeLayout(False)
        Me.TableLayoutPanel_tab_D.PerformLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxCalculation.ResumeLayout(False)
        Me.TableLayoutPanel_All_UpAndDown.ResumeLayout(False)
        Me.TableLayoutPanel_Upper_LeftAndRight.ResumeLayout(False)
        Me.TableLayoutPanel_SubPanelRight.ResumeLayout(False)
        Me.TableLayoutPanel_SubPanelButtom.ResumeLayout(False)
        Me.TableLayoutPanel_SubPanelButtom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace

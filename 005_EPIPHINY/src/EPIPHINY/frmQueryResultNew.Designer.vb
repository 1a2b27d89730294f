Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryResultNew
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryResultNew))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.txtTodo2 = New System.Windows.Forms.TextBox
        Me.txtTodo1 = New System.Windows.Forms.TextBox
        Me.SplitContainer_OverAll_UD = New System.Windows.Forms.SplitContainer
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripComboBox5 = New System.Windows.Forms.ToolStripComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SplitContainer_LR = New System.Windows.Forms.SplitContainer
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnX = New System.Windows.Forms.Button
        Me.grpButtons = New System.Windows.Forms.GroupBox
        Me.btnGraph = New System.Windows.Forms.Button
        Me.btnRefreshAll = New System.Windows.Forms.Button
        Me.optShowSelected = New System.Windows.Forms.RadioButton
        Me.optShowAll = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ctxMoreOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuFileSelector = New System.Windows.Forms.MenuItem
        Me.cmnuHighLightExs = New System.Windows.Forms.MenuItem
        Me.cmnuFilter = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.cmnuGraph = New System.Windows.Forms.MenuItem
        Me.cmnuReport = New System.Windows.Forms.MenuItem
        Me.cmnuExportOptions = New System.Windows.Forms.MenuItem
        Me.cmnuExportAllDataset = New System.Windows.Forms.MenuItem
        Me.cmnuExportSelectionOnly = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuExportToCSV = New System.Windows.Forms.MenuItem
        Me.cmnuExportToAccess = New System.Windows.Forms.MenuItem
        Me.cmnuExportToExcel = New System.Windows.Forms.MenuItem
        Me.cmnuExportToHTML = New System.Windows.Forms.MenuItem
        Me.cmnuExportToXml = New System.Windows.Forms.MenuItem
        Me.cmnuExportToXmlSchema = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.cmnuExportToSO = New System.Windows.Forms.MenuItem
        Me.cmnuExportToShapeFile = New System.Windows.Forms.MenuItem
        Me.cmnuExportToAT = New System.Windows.Forms.MenuItem
        Me.cmnuExportToWaterloo = New System.Windows.Forms.MenuItem
        Me.cmnuExportToTerrabase = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.cmnuAddMoreFormat = New System.Windows.Forms.MenuItem
        Me.cmnuMakeGroup = New System.Windows.Forms.MenuItem
        Me.cmnuMakeGroupParameter = New System.Windows.Forms.MenuItem
        Me.cmnuMakeGroupLocation = New System.Windows.Forms.MenuItem
        Me.cmnuShowStatistics = New System.Windows.Forms.MenuItem
        Me.cmnuShowParameters = New System.Windows.Forms.MenuItem
        Me.cmnuShowLocations = New System.Windows.Forms.MenuItem
        Me.cmnuShowTime = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuMakeNewParameter = New System.Windows.Forms.MenuItem
        Me.cmnuSummarize_P = New System.Windows.Forms.MenuItem
        Me.cmnuSummarize_D = New System.Windows.Forms.MenuItem
        Me.cmnuSummarize_L = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripComboBox6 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripComboBox7 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer_OverAll_UD.Panel1.SuspendLayout()
        Me.SplitContainer_OverAll_UD.Panel2.SuspendLayout()
        Me.SplitContainer_OverAll_UD.SuspendLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.RightToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SplitContainer_LR.Panel1.SuspendLayout()
        Me.SplitContainer_LR.Panel2.SuspendLayout()
        Me.SplitContainer_LR.SuspendLayout()
        Me.grpButtons.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 601)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(816, 20)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 6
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
        Me.stpMessage.Width = 768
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
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(454, 601)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 96
        Me.ProgressBar1.Visible = False
        '
        'txtTodo2
        '
        Me.txtTodo2.Location = New System.Drawing.Point(59, 601)
        Me.txtTodo2.Name = "txtTodo2"
        Me.txtTodo2.Size = New System.Drawing.Size(10, 20)
        Me.txtTodo2.TabIndex = 98
        Me.txtTodo2.Tag = "Todo2"
        Me.txtTodo2.Visible = False
        '
        'txtTodo1
        '
        Me.txtTodo1.Location = New System.Drawing.Point(75, 601)
        Me.txtTodo1.Name = "txtTodo1"
        Me.txtTodo1.Size = New System.Drawing.Size(10, 20)
        Me.txtTodo1.TabIndex = 97
        Me.txtTodo1.Tag = "Todo1"
        Me.txtTodo1.Visible = False
        '
        'SplitContainer_OverAll_UD
        '
        Me.SplitContainer_OverAll_UD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_OverAll_UD.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer_OverAll_UD.IsSplitterFixed = True
        Me.SplitContainer_OverAll_UD.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_OverAll_UD.Name = "SplitContainer_OverAll_UD"
        Me.SplitContainer_OverAll_UD.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_OverAll_UD.Panel1
        '
        Me.SplitContainer_OverAll_UD.Panel1.Controls.Add(Me.ToolStripContainer1)
        Me.SplitContainer_OverAll_UD.Panel1.Controls.Add(Me.SplitContainer_LR)
        '
        'SplitContainer_OverAll_UD.Panel2
        '
        Me.SplitContainer_OverAll_UD.Panel2.Controls.Add(Me.grpButtons)
        Me.SplitContainer_OverAll_UD.Size = New System.Drawing.Size(816, 601)
        Me.SplitContainer_OverAll_UD.SplitterDistance = 562
        Me.SplitContainer_OverAll_UD.SplitterWidth = 1
        Me.SplitContainer_OverAll_UD.TabIndex = 99
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripContainer1.BottomToolStripPanel.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripContainer1.ContentPanel.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Label3)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(457, 301)
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(82, 139)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        '
        'ToolStripContainer1.RightToolStripPanel
        '
        Me.ToolStripContainer1.RightToolStripPanel.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ToolStripContainer1.RightToolStripPanel.Controls.Add(Me.ToolStrip2)
        Me.ToolStripContainer1.Size = New System.Drawing.Size(606, 361)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1, Me.ToolStripComboBox2, Me.ToolStripComboBox3, Me.ToolStripComboBox4, Me.ToolStripComboBox5})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(182, 139)
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(121, 23)
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(121, 23)
        '
        'ToolStripComboBox4
        '
        Me.ToolStripComboBox4.Name = "ToolStripComboBox4"
        Me.ToolStripComboBox4.Size = New System.Drawing.Size(121, 23)
        '
        'ToolStripComboBox5
        '
        Me.ToolStripComboBox5.Name = "ToolStripComboBox5"
        Me.ToolStripComboBox5.Size = New System.Drawing.Size(121, 23)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 129)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "bcvvvvvvxbxcb"
        '
        'SplitContainer_LR
        '
        Me.SplitContainer_LR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_LR.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_LR.Name = "SplitContainer_LR"
        '
        'SplitContainer_LR.Panel1
        '
        Me.SplitContainer_LR.Panel1.Controls.Add(Me.Button1)
        '
        'SplitContainer_LR.Panel2
        '
        Me.SplitContainer_LR.Panel2.Controls.Add(Me.btnX)
        Me.SplitContainer_LR.Size = New System.Drawing.Size(816, 75)
        Me.SplitContainer_LR.SplitterDistance = 638
        Me.SplitContainer_LR.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(603, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(16, 16)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "X"
        '
        'btnX
        '
        Me.btnX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnX.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnX.Location = New System.Drawing.Point(148, 14)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(16, 16)
        Me.btnX.TabIndex = 2
        Me.btnX.Text = "X"
        '
        'grpButtons
        '
        Me.grpButtons.AutoSize = True
        Me.grpButtons.Controls.Add(Me.btnGraph)
        Me.grpButtons.Controls.Add(Me.btnRefreshAll)
        Me.grpButtons.Controls.Add(Me.optShowSelected)
        Me.grpButtons.Controls.Add(Me.optShowAll)
        Me.grpButtons.Controls.Add(Me.Label1)
        Me.grpButtons.Controls.Add(Me.btnClose)
        Me.grpButtons.Controls.Add(Me.btnOptions)
        Me.grpButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpButtons.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpButtons.Location = New System.Drawing.Point(0, 0)
        Me.grpButtons.Margin = New System.Windows.Forms.Padding(1)
        Me.grpButtons.Name = "grpButtons"
        Me.grpButtons.Padding = New System.Windows.Forms.Padding(1)
        Me.grpButtons.Size = New System.Drawing.Size(816, 38)
        Me.grpButtons.TabIndex = 2
        Me.grpButtons.TabStop = False
        '
        'btnGraph
        '
        Me.btnGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGraph.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGraph.Location = New System.Drawing.Point(86, 10)
        Me.btnGraph.Name = "btnGraph"
        Me.btnGraph.Size = New System.Drawing.Size(64, 22)
        Me.btnGraph.TabIndex = 0
        Me.btnGraph.Text = "Graph"
        '
        'btnRefreshAll
        '
        Me.btnRefreshAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefreshAll.Location = New System.Drawing.Point(670, 10)
        Me.btnRefreshAll.Name = "btnRefreshAll"
        Me.btnRefreshAll.Size = New System.Drawing.Size(64, 22)
        Me.btnRefreshAll.TabIndex = 3
        Me.btnRefreshAll.Text = "Refresh"
        '
        'optShowSelected
        '
        Me.optShowSelected.AutoSize = True
        Me.optShowSelected.Location = New System.Drawing.Point(320, 16)
        Me.optShowSelected.Name = "optShowSelected"
        Me.optShowSelected.Size = New System.Drawing.Size(67, 17)
        Me.optShowSelected.TabIndex = 5
        Me.optShowSelected.Text = "Selected"
        Me.optShowSelected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optShowAll
        '
        Me.optShowAll.AutoSize = True
        Me.optShowAll.Checked = True
        Me.optShowAll.Location = New System.Drawing.Point(278, 16)
        Me.optShowAll.Name = "optShowAll"
        Me.optShowAll.Size = New System.Drawing.Size(36, 17)
        Me.optShowAll.TabIndex = 4
        Me.optShowAll.TabStop = True
        Me.optShowAll.Text = "All"
        Me.optShowAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(232, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Show: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(744, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 22)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(10, 10)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(64, 22)
        Me.btnOptions.TabIndex = 1
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'ctxMoreOptions
        '
        Me.ctxMoreOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFileSelector, Me.cmnuHighLightExs, Me.cmnuFilter, Me.MenuItem16, Me.cmnuGraph, Me.cmnuReport, Me.cmnuExportOptions, Me.MenuItem1, Me.cmnuMakeGroup, Me.cmnuShowStatistics, Me.MenuItem2, Me.cmnuMakeNewParameter})
        '
        'cmnuFileSelector
        '
        Me.cmnuFileSelector.Index = 0
        Me.cmnuFileSelector.Text = "Change The Columns to Display"
        '
        'cmnuHighLightExs
        '
        Me.cmnuHighLightExs.Index = 1
        Me.cmnuHighLightExs.Text = "Select Detects"
        '
        'cmnuFilter
        '
        Me.cmnuFilter.Index = 2
        Me.cmnuFilter.Text = "Filter ..."
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 3
        Me.MenuItem16.Text = "-"
        '
        'cmnuGraph
        '
        Me.cmnuGraph.Index = 4
        Me.cmnuGraph.Text = "Graph"
        '
        'cmnuReport
        '
        Me.cmnuReport.Index = 5
        Me.cmnuReport.Text = "Make Crosstab Report"
        '
        'cmnuExportOptions
        '
        Me.cmnuExportOptions.Index = 6
        Me.cmnuExportOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuExportAllDataset, Me.cmnuExportSelectionOnly})
        Me.cmnuExportOptions.Text = "Export Options"
        '
        'cmnuExportAllDataset
        '
        Me.cmnuExportAllDataset.Checked = True
        Me.cmnuExportAllDataset.Index = 0
        Me.cmnuExportAllDataset.RadioCheck = True
        Me.cmnuExportAllDataset.Text = "The Whole Query Result"
        '
        'cmnuExportSelectionOnly
        '
        Me.cmnuExportSelectionOnly.Index = 1
        Me.cmnuExportSelectionOnly.RadioCheck = True
        Me.cmnuExportSelectionOnly.Text = "The Selection Only"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 7
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuExportToCSV, Me.cmnuExportToAccess, Me.cmnuExportToExcel, Me.cmnuExportToHTML, Me.cmnuExportToXml, Me.cmnuExportToXmlSchema, Me.MenuItem10, Me.cmnuExportToSO, Me.cmnuExportToShapeFile, Me.cmnuExportToAT, Me.cmnuExportToWaterloo, Me.cmnuExportToTerrabase, Me.MenuItem15, Me.cmnuAddMoreFormat})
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
        'cmnuExportToHTML
        '
        Me.cmnuExportToHTML.Index = 3
        Me.cmnuExportToHTML.Text = "Html File (.html .htm)"
        '
        'cmnuExportToXml
        '
        Me.cmnuExportToXml.Index = 4
        Me.cmnuExportToXml.Text = "XML File (.xml)"
        '
        'cmnuExportToXmlSchema
        '
        Me.cmnuExportToXmlSchema.Index = 5
        Me.cmnuExportToXmlSchema.Text = "XML File With Schema (.xml)"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 6
        Me.MenuItem10.Text = "-"
        '
        'cmnuExportToSO
        '
        Me.cmnuExportToSO.Index = 7
        Me.cmnuExportToSO.Text = "SampleOptimizer™"
        '
        'cmnuExportToShapeFile
        '
        Me.cmnuExportToShapeFile.Index = 8
        Me.cmnuExportToShapeFile.Text = "Shape File"
        '
        'cmnuExportToAT
        '
        Me.cmnuExportToAT.Enabled = False
        Me.cmnuExportToAT.Index = 9
        Me.cmnuExportToAT.Text = "AccuTest"
        '
        'cmnuExportToWaterloo
        '
        Me.cmnuExportToWaterloo.Enabled = False
        Me.cmnuExportToWaterloo.Index = 10
        Me.cmnuExportToWaterloo.Text = "Waterloo"
        '
        'cmnuExportToTerrabase
        '
        Me.cmnuExportToTerrabase.Enabled = False
        Me.cmnuExportToTerrabase.Index = 11
        Me.cmnuExportToTerrabase.Text = "Terrabase"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 12
        Me.MenuItem15.Text = "-"
        '
        'cmnuAddMoreFormat
        '
        Me.cmnuAddMoreFormat.Enabled = False
        Me.cmnuAddMoreFormat.Index = 13
        Me.cmnuAddMoreFormat.Text = "Add New Format"
        '
        'cmnuMakeGroup
        '
        Me.cmnuMakeGroup.Index = 8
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
        'cmnuShowStatistics
        '
        Me.cmnuShowStatistics.Index = 9
        Me.cmnuShowStatistics.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuShowParameters, Me.cmnuShowLocations, Me.cmnuShowTime})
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
        'MenuItem2
        '
        Me.MenuItem2.Index = 10
        Me.MenuItem2.Text = "-"
        '
        'cmnuMakeNewParameter
        '
        Me.cmnuMakeNewParameter.Index = 11
        Me.cmnuMakeNewParameter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSummarize_P, Me.cmnuSummarize_D, Me.cmnuSummarize_L})
        Me.cmnuMakeNewParameter.Text = "Make New Parameter"
        '
        'cmnuSummarize_P
        '
        Me.cmnuSummarize_P.Index = 0
        Me.cmnuSummarize_P.Text = "Summarize on Parameter"
        '
        'cmnuSummarize_D
        '
        Me.cmnuSummarize_D.Index = 1
        Me.cmnuSummarize_D.Text = "Summarize on Sample Date"
        '
        'cmnuSummarize_L
        '
        Me.cmnuSummarize_L.Index = 2
        Me.cmnuSummarize_L.Text = "Summarize on Sample Location"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(86, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 22)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Graph"
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(670, 16)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(64, 22)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Refresh"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(320, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(67, 17)
        Me.RadioButton1.TabIndex = 5
        Me.RadioButton1.Text = "Selected"
        Me.RadioButton1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(278, 16)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(36, 17)
        Me.RadioButton2.TabIndex = 4
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "All"
        Me.RadioButton2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(232, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Show: "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(744, 16)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(64, 22)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "Close"
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.Location = New System.Drawing.Point(10, 16)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(64, 22)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = " Options"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripButton1, Me.ToolStripLabel1, Me.ToolStripSplitButton1, Me.ToolStripSeparator1, Me.ToolStripComboBox6})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 25)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(571, 35)
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 32)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(89, 22)
        Me.ToolStripLabel1.Text = "ToolStripLabel1"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripSplitButton1.Text = "ToolStripSplitButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripComboBox6
        '
        Me.ToolStripComboBox6.Name = "ToolStripComboBox6"
        Me.ToolStripComboBox6.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripComboBox7, Me.ToolStripLabel2, Me.ToolStripTextBox1, Me.ToolStripButton3})
        Me.ToolStrip2.Location = New System.Drawing.Point(25, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(124, 112)
        Me.ToolStrip2.TabIndex = 0
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(122, 20)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'ToolStripComboBox7
        '
        Me.ToolStripComboBox7.Name = "ToolStripComboBox7"
        Me.ToolStripComboBox7.Size = New System.Drawing.Size(120, 23)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(122, 15)
        Me.ToolStripLabel2.Text = "ToolStripLabel2"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(120, 23)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(122, 20)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 32)
        '
        'frmQueryResultNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(816, 621)
        Me.Controls.Add(Me.SplitContainer_OverAll_UD)
        Me.Controls.Add(Me.txtTodo2)
        Me.Controls.Add(Me.txtTodo1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(624, 655)
        Me.Name = "frmQueryResultNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Query result view as a table"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer_OverAll_UD.Panel1.ResumeLayout(False)
        Me.SplitContainer_OverAll_UD.Panel2.ResumeLayout(False)
        Me.SplitContainer_OverAll_UD.Panel2.PerformLayout()
        Me.SplitContainer_OverAll_UD.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.RightToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.RightToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer_LR.Panel1.ResumeLayout(False)
        Me.SplitContainer_LR.Panel2.ResumeLayout(False)
        Me.SplitContainer_LR.ResumeLayout(False)
        Me.grpButtons.ResumeLayout(False)
        Me.grpButtons.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtTodo2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTodo1 As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer_OverAll_UD As System.Windows.Forms.SplitContainer
    Friend WithEvents grpButtons As System.Windows.Forms.GroupBox
    Friend WithEvents btnGraph As System.Windows.Forms.Button
    Friend WithEvents btnRefreshAll As System.Windows.Forms.Button
    Friend WithEvents optShowSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents SplitContainer_LR As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuFileSelector As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuHighLightExs As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFilter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGraph As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReport As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportOptions As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportAllDataset As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportSelectionOnly As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToCSV As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToAccess As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToExcel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToHTML As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToXml As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToXmlSchema As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToSO As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToShapeFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToAT As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToWaterloo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToTerrabase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddMoreFormat As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMakeGroup As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMakeGroupParameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMakeGroupLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowStatistics As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowParameters As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowLocations As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowTime As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMakeNewParameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSummarize_P As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSummarize_D As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSummarize_L As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox4 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox5 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripComboBox6 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBox7 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
End Class
End Namespace

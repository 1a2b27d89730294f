Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraphView_Normal))
		Me.btnExit = New System.Windows.Forms.Button
		Me.Pesgo1 = New Gigasoft.ProEssentials.Pesgo
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.ToolTip_ChartView = New System.Windows.Forms.ToolTip(Me.components)
		Me.lstSubset1 = New System.Windows.Forms.ListBox
		Me.btnExport = New System.Windows.Forms.Button
		Me.btnPrint = New System.Windows.Forms.Button
		Me.btnSetup = New System.Windows.Forms.Button
		Me.btnMax = New System.Windows.Forms.Button
		Me.lstSubset5 = New System.Windows.Forms.ListBox
		Me.lstSubset4 = New System.Windows.Forms.ListBox
		Me.lstSubset3 = New System.Windows.Forms.ListBox
		Me.lstSubset2 = New System.Windows.Forms.ListBox
		Me.btnAiStack = New System.Windows.Forms.Button
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.lblDataPoint = New System.Windows.Forms.Label
		Me.btnOpenPgFormatOnly = New System.Windows.Forms.Button
		Me.btnSaveToFile = New System.Windows.Forms.Button
		Me.btnOpenPgFormatAndData = New System.Windows.Forms.Button
		Me.lstSubsetAll = New System.Windows.Forms.ListBox
		Me.ctxAutoAssignBySubSets = New System.Windows.Forms.ContextMenu
		Me.cmnuAllGoesToSubChart1 = New System.Windows.Forms.MenuItem
		Me.MenuItem6 = New System.Windows.Forms.MenuItem
		Me.cmnuShowSubsetInfo_L = New System.Windows.Forms.MenuItem
		Me.cmnuShowSubsetInfo_P = New System.Windows.Forms.MenuItem
		Me.cmnuShowSubsetInfo_Medium = New System.Windows.Forms.MenuItem
		Me.cmnuShowSubsetInfo_Unit = New System.Windows.Forms.MenuItem
		Me.cmnuGeneralStatistics = New System.Windows.Forms.MenuItem
		Me.cmnuShowTotalDP = New System.Windows.Forms.MenuItem
		Me.MenuItem9 = New System.Windows.Forms.MenuItem
		Me.cmnuShowMaxY = New System.Windows.Forms.MenuItem
		Me.cmnuShowMinY = New System.Windows.Forms.MenuItem
		Me.cmnuShowMeanY = New System.Windows.Forms.MenuItem
		Me.cmnuShowStdDevY = New System.Windows.Forms.MenuItem
		Me.btnReset = New System.Windows.Forms.Button
		Me.lblSort = New System.Windows.Forms.Label
		Me.lstSubset6 = New System.Windows.Forms.ListBox
		Me.ctxAutoAssignByLocation = New System.Windows.Forms.ContextMenu
		Me.cmnuL_name = New System.Windows.Forms.MenuItem
		Me.MenuItem4 = New System.Windows.Forms.MenuItem
		Me.cmnuOneL = New System.Windows.Forms.MenuItem
		Me.cmnuSingleByLocation = New System.Windows.Forms.MenuItem
		Me.cmnuMultipleByLocation = New System.Windows.Forms.MenuItem
		Me.MenuItem14 = New System.Windows.Forms.MenuItem
		Me.cmnuSCL1 = New System.Windows.Forms.MenuItem
		Me.cmnuSCL2 = New System.Windows.Forms.MenuItem
		Me.cmnuSCL3 = New System.Windows.Forms.MenuItem
		Me.cmnuSCL4 = New System.Windows.Forms.MenuItem
		Me.cmnuSCL5 = New System.Windows.Forms.MenuItem
		Me.cmnuSCL6 = New System.Windows.Forms.MenuItem
		Me.cmnuSCLAll = New System.Windows.Forms.MenuItem
		Me.MenuItem8 = New System.Windows.Forms.MenuItem
		Me.cmnuUp_L = New System.Windows.Forms.MenuItem
		Me.cmnuDown_L = New System.Windows.Forms.MenuItem
		Me.MenuItem2 = New System.Windows.Forms.MenuItem
		Me.cmnuClearAll_L = New System.Windows.Forms.MenuItem
		Me.ctxAutoAssignByParameter = New System.Windows.Forms.ContextMenu
		Me.cmnuP_name = New System.Windows.Forms.MenuItem
		Me.MenuItem3 = New System.Windows.Forms.MenuItem
		Me.cmnuMoreP = New System.Windows.Forms.MenuItem
		Me.cmnuSingleByParameter = New System.Windows.Forms.MenuItem
		Me.cmnuMultipleByParameter = New System.Windows.Forms.MenuItem
		Me.MenuItem7 = New System.Windows.Forms.MenuItem
		Me.cmnuSCP1 = New System.Windows.Forms.MenuItem
		Me.cmnuSCP2 = New System.Windows.Forms.MenuItem
		Me.cmnuSCP3 = New System.Windows.Forms.MenuItem
		Me.cmnuSCP4 = New System.Windows.Forms.MenuItem
		Me.cmnuSCP5 = New System.Windows.Forms.MenuItem
		Me.cmnuSCP6 = New System.Windows.Forms.MenuItem
		Me.cmnuSCPAll = New System.Windows.Forms.MenuItem
		Me.MenuItem5 = New System.Windows.Forms.MenuItem
		Me.cmnuUp_P = New System.Windows.Forms.MenuItem
		Me.cmnuDown_P = New System.Windows.Forms.MenuItem
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.cmnuClearAll_P = New System.Windows.Forms.MenuItem
		Me.HelpProvider_ChartView = New System.Windows.Forms.HelpProvider
		Me.StatusBar1 = New System.Windows.Forms.StatusBar
		Me.stpFront = New System.Windows.Forms.StatusBarPanel
		Me.stpBack = New System.Windows.Forms.StatusBarPanel
		Me.stpMessage = New System.Windows.Forms.StatusBarPanel
		Me.stpNext = New System.Windows.Forms.StatusBarPanel
		Me.stpEnd = New System.Windows.Forms.StatusBarPanel
		Me.TabControl_OverAll = New System.Windows.Forms.TabControl
		Me.tabChart = New System.Windows.Forms.TabPage
		Me.tabSetup = New System.Windows.Forms.TabPage
		Me.SplitContainer_SubSets_LR = New System.Windows.Forms.SplitContainer
		Me.TableLayoutPanel_Reset = New System.Windows.Forms.TableLayoutPanel
		Me.TabControl_List = New System.Windows.Forms.TabControl
		Me.tabListAll = New System.Windows.Forms.TabPage
		Me.TableLayoutPanel_All_LIST = New System.Windows.Forms.TableLayoutPanel
		Me.tabList_PL = New System.Windows.Forms.TabPage
		Me.SplitContainer_PL_LIST_UD = New System.Windows.Forms.SplitContainer
		Me.TableLayoutPanel_Plist = New System.Windows.Forms.TableLayoutPanel
		Me.lblCountP = New System.Windows.Forms.Label
		Me.lblDistinctParameter = New System.Windows.Forms.Label
		Me.lstParameter = New System.Windows.Forms.ListBox
		Me.TableLayoutPanel_LList = New System.Windows.Forms.TableLayoutPanel
		Me.lblDistinctLocation = New System.Windows.Forms.Label
		Me.lblCountL = New System.Windows.Forms.Label
		Me.lstLocation = New System.Windows.Forms.ListBox
		Me.Label18 = New System.Windows.Forms.Label
		Me.txtMaxSubcharts = New System.Windows.Forms.TextBox
		Me.Panel11 = New System.Windows.Forms.Panel
		Me.TableLayoutPanel_Subset6 = New System.Windows.Forms.TableLayoutPanel
		Me.lblAxis6 = New System.Windows.Forms.Label
		Me.cboAxis6 = New System.Windows.Forms.ComboBox
		Me.Splitter8 = New System.Windows.Forms.Splitter
		Me.Panel10 = New System.Windows.Forms.Panel
		Me.TableLayoutPanel_Subset5 = New System.Windows.Forms.TableLayoutPanel
		Me.lblAxis5 = New System.Windows.Forms.Label
		Me.cboAxis5 = New System.Windows.Forms.ComboBox
		Me.Splitter7 = New System.Windows.Forms.Splitter
		Me.Panel9 = New System.Windows.Forms.Panel
		Me.TableLayoutPanel_Subset4 = New System.Windows.Forms.TableLayoutPanel
		Me.lblAxis4 = New System.Windows.Forms.Label
		Me.cboAxis4 = New System.Windows.Forms.ComboBox
		Me.Splitter6 = New System.Windows.Forms.Splitter
		Me.Panel8 = New System.Windows.Forms.Panel
		Me.TableLayoutPanel_Subset3 = New System.Windows.Forms.TableLayoutPanel
		Me.lblAxis3 = New System.Windows.Forms.Label
		Me.cboAxis3 = New System.Windows.Forms.ComboBox
		Me.Splitter5 = New System.Windows.Forms.Splitter
		Me.Panel7 = New System.Windows.Forms.Panel
		Me.TableLayoutPanel_Subset2 = New System.Windows.Forms.TableLayoutPanel
		Me.lblAxis2 = New System.Windows.Forms.Label
		Me.cboAxis2 = New System.Windows.Forms.ComboBox
		Me.Splitter4 = New System.Windows.Forms.Splitter
		Me.Panel6 = New System.Windows.Forms.Panel
		Me.TableLayoutPanel_Subset1 = New System.Windows.Forms.TableLayoutPanel
		Me.lblAxis1 = New System.Windows.Forms.Label
		Me.cboAxis1 = New System.Windows.Forms.ComboBox
		Me.tabOptions = New System.Windows.Forms.TabPage
		Me.TableLayoutPanel_TEXT = New System.Windows.Forms.TableLayoutPanel
		Me.cboYAxisOptions = New System.Windows.Forms.ComboBox
		Me.cboXAxisOptions = New System.Windows.Forms.ComboBox
		Me.cboSubTitleOptions = New System.Windows.Forms.ComboBox
		Me.cboMainTitleOptions = New System.Windows.Forms.ComboBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.chkPopAllInOne = New System.Windows.Forms.CheckBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtLegendSubTitle = New System.Windows.Forms.TextBox
		Me.cboLengendLocation = New System.Windows.Forms.ComboBox
		Me.txtYAxis = New System.Windows.Forms.TextBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.txtXAxis = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.txtSubTitle = New System.Windows.Forms.TextBox
		Me.Label16 = New System.Windows.Forms.Label
		Me.txtMainTitle = New System.Windows.Forms.TextBox
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtOffsetValue = New System.Windows.Forms.TextBox
		Me.chkStyleSticky = New System.Windows.Forms.CheckBox
		Me.lnkDistributionMap = New System.Windows.Forms.LinkLabel
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.Label3 = New System.Windows.Forms.Label
		Me.ctxMoreSubsetOptions = New System.Windows.Forms.ContextMenu
		Me.cmnuSubchartName = New System.Windows.Forms.MenuItem
		Me.cmnuSubsetName = New System.Windows.Forms.MenuItem
		Me.cmnuLegendName = New System.Windows.Forms.MenuItem
		Me.MenuItem13 = New System.Windows.Forms.MenuItem
		Me.cmnuDrawLines = New System.Windows.Forms.MenuItem
		Me.cmnuMultiplePlotMethod = New System.Windows.Forms.MenuItem
		Me.MenuItem10 = New System.Windows.Forms.MenuItem
		Me.cmnuResetAxes = New System.Windows.Forms.MenuItem
		Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
		Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
		Me.cmnuOpenCurrentWorkingOnDB = New System.Windows.Forms.MenuItem
		Me.cmnuOpenFolder = New System.Windows.Forms.MenuItem
		Me.MenuItem25 = New System.Windows.Forms.MenuItem
		Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
		CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabControl_OverAll.SuspendLayout()
		Me.tabChart.SuspendLayout()
		Me.tabSetup.SuspendLayout()
		Me.SplitContainer_SubSets_LR.Panel1.SuspendLayout()
		Me.SplitContainer_SubSets_LR.Panel2.SuspendLayout()
		Me.SplitContainer_SubSets_LR.SuspendLayout()
		Me.TableLayoutPanel_Reset.SuspendLayout()
		Me.TabControl_List.SuspendLayout()
		Me.tabListAll.SuspendLayout()
		Me.TableLayoutPanel_All_LIST.SuspendLayout()
		Me.tabList_PL.SuspendLayout()
		Me.SplitContainer_PL_LIST_UD.Panel1.SuspendLayout()
		Me.SplitContainer_PL_LIST_UD.Panel2.SuspendLayout()
		Me.SplitContainer_PL_LIST_UD.SuspendLayout()
		Me.TableLayoutPanel_Plist.SuspendLayout()
		Me.TableLayoutPanel_LList.SuspendLayout()
		Me.Panel11.SuspendLayout()
		Me.TableLayoutPanel_Subset6.SuspendLayout()
		Me.Panel10.SuspendLayout()
		Me.TableLayoutPanel_Subset5.SuspendLayout()
		Me.Panel9.SuspendLayout()
		Me.TableLayoutPanel_Subset4.SuspendLayout()
		Me.Panel8.SuspendLayout()
		Me.TableLayoutPanel_Subset3.SuspendLayout()
		Me.Panel7.SuspendLayout()
		Me.TableLayoutPanel_Subset2.SuspendLayout()
		Me.Panel6.SuspendLayout()
		Me.TableLayoutPanel_Subset1.SuspendLayout()
		Me.tabOptions.SuspendLayout()
		Me.TableLayoutPanel_TEXT.SuspendLayout()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnExit
		'
		Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnExit.Location = New System.Drawing.Point(712, 511)
		Me.btnExit.Name = "btnExit"
		Me.btnExit.Size = New System.Drawing.Size(64, 22)
		Me.btnExit.TabIndex = 4
		Me.btnExit.Text = "&Close"
		'
		'Pesgo1
		'
		Me.Pesgo1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Pesgo1.Location = New System.Drawing.Point(0, 0)
		Me.Pesgo1.Name = "Pesgo1"
		Me.Pesgo1.Size = New System.Drawing.Size(767, 472)
		Me.Pesgo1.TabIndex = 1
		Me.Pesgo1.Text = "Pesgo1"
		'
		'lstSubset1
		'
		Me.lstSubset1.AllowDrop = True
		Me.lstSubset1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstSubset1.Location = New System.Drawing.Point(3, 3)
		Me.lstSubset1.Name = "lstSubset1"
		Me.TableLayoutPanel_Subset1.SetRowSpan(Me.lstSubset1, 3)
		Me.lstSubset1.Size = New System.Drawing.Size(308, 56)
		Me.lstSubset1.TabIndex = 0
		Me.ToolTip_ChartView.SetToolTip(Me.lstSubset1, "Double click to remove the selected item back to the list pool.")
		'
		'btnExport
		'
		Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
		Me.btnExport.Location = New System.Drawing.Point(29, 511)
		Me.btnExport.Name = "btnExport"
		Me.btnExport.Size = New System.Drawing.Size(22, 22)
		Me.btnExport.TabIndex = 20
		Me.ToolTip_ChartView.SetToolTip(Me.btnExport, "Export")
		'
		'btnPrint
		'
		Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
		Me.btnPrint.Location = New System.Drawing.Point(8, 511)
		Me.btnPrint.Name = "btnPrint"
		Me.btnPrint.Size = New System.Drawing.Size(22, 22)
		Me.btnPrint.TabIndex = 16
		Me.ToolTip_ChartView.SetToolTip(Me.btnPrint, "Print")
		'
		'btnSetup
		'
		Me.btnSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnSetup.Image = CType(resources.GetObject("btnSetup.Image"), System.Drawing.Image)
		Me.btnSetup.Location = New System.Drawing.Point(71, 511)
		Me.btnSetup.Name = "btnSetup"
		Me.btnSetup.Size = New System.Drawing.Size(22, 22)
		Me.btnSetup.TabIndex = 18
		Me.ToolTip_ChartView.SetToolTip(Me.btnSetup, "Customize")
		'
		'btnMax
		'
		Me.btnMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnMax.Image = CType(resources.GetObject("btnMax.Image"), System.Drawing.Image)
		Me.btnMax.Location = New System.Drawing.Point(50, 511)
		Me.btnMax.Name = "btnMax"
		Me.btnMax.Size = New System.Drawing.Size(22, 22)
		Me.btnMax.TabIndex = 17
		Me.ToolTip_ChartView.SetToolTip(Me.btnMax, "Maximize")
		'
		'lstSubset5
		'
		Me.lstSubset5.AllowDrop = True
		Me.lstSubset5.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstSubset5.Location = New System.Drawing.Point(3, 3)
		Me.lstSubset5.Name = "lstSubset5"
		Me.TableLayoutPanel_Subset5.SetRowSpan(Me.lstSubset5, 3)
		Me.lstSubset5.Size = New System.Drawing.Size(308, 56)
		Me.lstSubset5.TabIndex = 40
		Me.ToolTip_ChartView.SetToolTip(Me.lstSubset5, "Double click to remove the selected item back to the list pool.")
		'
		'lstSubset4
		'
		Me.lstSubset4.AllowDrop = True
		Me.lstSubset4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstSubset4.Location = New System.Drawing.Point(3, 3)
		Me.lstSubset4.Name = "lstSubset4"
		Me.TableLayoutPanel_Subset4.SetRowSpan(Me.lstSubset4, 3)
		Me.lstSubset4.Size = New System.Drawing.Size(308, 56)
		Me.lstSubset4.TabIndex = 39
		Me.ToolTip_ChartView.SetToolTip(Me.lstSubset4, "Double click to remove the selected item back to the list pool.")
		'
		'lstSubset3
		'
		Me.lstSubset3.AllowDrop = True
		Me.lstSubset3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstSubset3.Location = New System.Drawing.Point(3, 3)
		Me.lstSubset3.Name = "lstSubset3"
		Me.TableLayoutPanel_Subset3.SetRowSpan(Me.lstSubset3, 3)
		Me.lstSubset3.Size = New System.Drawing.Size(308, 56)
		Me.lstSubset3.TabIndex = 2
		Me.ToolTip_ChartView.SetToolTip(Me.lstSubset3, "Double click to remove the selected item back to the list pool.")
		'
		'lstSubset2
		'
		Me.lstSubset2.AllowDrop = True
		Me.lstSubset2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstSubset2.Location = New System.Drawing.Point(3, 3)
		Me.lstSubset2.Name = "lstSubset2"
		Me.TableLayoutPanel_Subset2.SetRowSpan(Me.lstSubset2, 3)
		Me.lstSubset2.Size = New System.Drawing.Size(308, 56)
		Me.lstSubset2.TabIndex = 1
		Me.ToolTip_ChartView.SetToolTip(Me.lstSubset2, "Double click to remove the selected item back to the list pool.")
		'
		'btnAiStack
		'
		Me.btnAiStack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnAiStack.ImageIndex = 7
		Me.btnAiStack.ImageList = Me.ImageList1
		Me.btnAiStack.Location = New System.Drawing.Point(92, 511)
		Me.btnAiStack.Name = "btnAiStack"
		Me.btnAiStack.Size = New System.Drawing.Size(22, 22)
		Me.btnAiStack.TabIndex = 99
		Me.ToolTip_ChartView.SetToolTip(Me.btnAiStack, "Quick AI stack")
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
		Me.ImageList1.Images.SetKeyName(6, "ChartLineStack.jpg")
		Me.ImageList1.Images.SetKeyName(7, "ChartLine.jpg")
		'
		'lblDataPoint
		'
		Me.lblDataPoint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblDataPoint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblDataPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDataPoint.ForeColor = System.Drawing.Color.Navy
		Me.lblDataPoint.Location = New System.Drawing.Point(251, 512)
		Me.lblDataPoint.Name = "lblDataPoint"
		Me.lblDataPoint.Size = New System.Drawing.Size(441, 20)
		Me.lblDataPoint.TabIndex = 98
		Me.lblDataPoint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip_ChartView.SetToolTip(Me.lblDataPoint, "Double click on it to pop up the Data Point Window")
		'
		'btnOpenPgFormatOnly
		'
		Me.btnOpenPgFormatOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnOpenPgFormatOnly.ImageIndex = 3
		Me.btnOpenPgFormatOnly.ImageList = Me.ImageList1
		Me.btnOpenPgFormatOnly.Location = New System.Drawing.Point(177, 511)
		Me.btnOpenPgFormatOnly.Name = "btnOpenPgFormatOnly"
		Me.btnOpenPgFormatOnly.Size = New System.Drawing.Size(22, 22)
		Me.btnOpenPgFormatOnly.TabIndex = 100
		Me.ToolTip_ChartView.SetToolTip(Me.btnOpenPgFormatOnly, "Open a saved Graph (.pg file) and use its chart style setups.")
		'
		'btnSaveToFile
		'
		Me.btnSaveToFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnSaveToFile.ImageIndex = 4
		Me.btnSaveToFile.ImageList = Me.ImageList1
		Me.btnSaveToFile.Location = New System.Drawing.Point(199, 511)
		Me.btnSaveToFile.Name = "btnSaveToFile"
		Me.btnSaveToFile.Size = New System.Drawing.Size(22, 22)
		Me.btnSaveToFile.TabIndex = 101
		Me.ToolTip_ChartView.SetToolTip(Me.btnSaveToFile, "Save Graph as .pg file")
		'
		'btnOpenPgFormatAndData
		'
		Me.btnOpenPgFormatAndData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnOpenPgFormatAndData.ImageIndex = 3
		Me.btnOpenPgFormatAndData.ImageList = Me.ImageList1
		Me.btnOpenPgFormatAndData.Location = New System.Drawing.Point(155, 511)
		Me.btnOpenPgFormatAndData.Name = "btnOpenPgFormatAndData"
		Me.btnOpenPgFormatAndData.Size = New System.Drawing.Size(22, 22)
		Me.btnOpenPgFormatAndData.TabIndex = 102
		Me.ToolTip_ChartView.SetToolTip(Me.btnOpenPgFormatAndData, "Open a saved Graph (.pg file) and replace the data")
		'
		'lstSubsetAll
		'
		Me.lstSubsetAll.AllowDrop = True
		Me.lstSubsetAll.ContextMenu = Me.ctxAutoAssignBySubSets
		Me.lstSubsetAll.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstSubsetAll.Location = New System.Drawing.Point(3, 31)
		Me.lstSubsetAll.Name = "lstSubsetAll"
		Me.lstSubsetAll.Size = New System.Drawing.Size(304, 381)
		Me.lstSubsetAll.TabIndex = 41
		Me.ToolTip_ChartView.SetToolTip(Me.lstSubsetAll, "Double click to remove the selected item to next available subchart.")
		'
		'ctxAutoAssignBySubSets
		'
		Me.ctxAutoAssignBySubSets.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAllGoesToSubChart1, Me.MenuItem6, Me.cmnuShowSubsetInfo_L, Me.cmnuShowSubsetInfo_P, Me.cmnuShowSubsetInfo_Medium, Me.cmnuShowSubsetInfo_Unit, Me.cmnuGeneralStatistics})
		'
		'cmnuAllGoesToSubChart1
		'
		Me.cmnuAllGoesToSubChart1.Index = 0
		Me.cmnuAllGoesToSubChart1.Text = "Assign Max subsets to Subchart1"
		'
		'MenuItem6
		'
		Me.MenuItem6.Index = 1
		Me.MenuItem6.Text = "-"
		'
		'cmnuShowSubsetInfo_L
		'
		Me.cmnuShowSubsetInfo_L.Index = 2
		Me.cmnuShowSubsetInfo_L.Text = "Location"
		'
		'cmnuShowSubsetInfo_P
		'
		Me.cmnuShowSubsetInfo_P.Index = 3
		Me.cmnuShowSubsetInfo_P.Text = "Parameter"
		'
		'cmnuShowSubsetInfo_Medium
		'
		Me.cmnuShowSubsetInfo_Medium.Index = 4
		Me.cmnuShowSubsetInfo_Medium.Text = "Medium"
		'
		'cmnuShowSubsetInfo_Unit
		'
		Me.cmnuShowSubsetInfo_Unit.Index = 5
		Me.cmnuShowSubsetInfo_Unit.Text = "Unit"
		'
		'cmnuGeneralStatistics
		'
		Me.cmnuGeneralStatistics.Index = 6
		Me.cmnuGeneralStatistics.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuShowTotalDP, Me.MenuItem9, Me.cmnuShowMaxY, Me.cmnuShowMinY, Me.cmnuShowMeanY, Me.cmnuShowStdDevY})
		Me.cmnuGeneralStatistics.Text = "General Statistics"
		'
		'cmnuShowTotalDP
		'
		Me.cmnuShowTotalDP.Index = 0
		Me.cmnuShowTotalDP.Text = "Data Point"
		'
		'MenuItem9
		'
		Me.MenuItem9.Index = 1
		Me.MenuItem9.Text = "-"
		'
		'cmnuShowMaxY
		'
		Me.cmnuShowMaxY.Index = 2
		Me.cmnuShowMaxY.Text = "Max Y"
		'
		'cmnuShowMinY
		'
		Me.cmnuShowMinY.Index = 3
		Me.cmnuShowMinY.Text = "Min Y"
		'
		'cmnuShowMeanY
		'
		Me.cmnuShowMeanY.Index = 4
		Me.cmnuShowMeanY.Text = "Mean Y"
		'
		'cmnuShowStdDevY
		'
		Me.cmnuShowStdDevY.Index = 5
		Me.cmnuShowStdDevY.Text = "Std. Dev. of Y"
		'
		'btnReset
		'
		Me.btnReset.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnReset.Location = New System.Drawing.Point(272, 443)
		Me.btnReset.Name = "btnReset"
		Me.btnReset.Size = New System.Drawing.Size(51, 22)
		Me.btnReset.TabIndex = 96
		Me.btnReset.Text = "Reset"
		Me.ToolTip_ChartView.SetToolTip(Me.btnReset, "EPIPHINY quick auto assign subsets.")
		'
		'lblSort
		'
		Me.lblSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblSort.Location = New System.Drawing.Point(3, 5)
		Me.lblSort.Name = "lblSort"
		Me.lblSort.Size = New System.Drawing.Size(304, 18)
		Me.lblSort.TabIndex = 21
		Me.lblSort.Text = "Parameter     |     Location"
		Me.ToolTip_ChartView.SetToolTip(Me.lblSort, "Click on the lable to sort the list by Parameter Or Location")
		'
		'lstSubset6
		'
		Me.lstSubset6.AllowDrop = True
		Me.lstSubset6.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstSubset6.Location = New System.Drawing.Point(3, 3)
		Me.lstSubset6.Name = "lstSubset6"
		Me.TableLayoutPanel_Subset6.SetRowSpan(Me.lstSubset6, 3)
		Me.lstSubset6.Size = New System.Drawing.Size(308, 56)
		Me.lstSubset6.TabIndex = 41
		Me.ToolTip_ChartView.SetToolTip(Me.lstSubset6, "Double click to remove the selected item back to the list pool.")
		'
		'ctxAutoAssignByLocation
		'
		Me.ctxAutoAssignByLocation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuL_name, Me.MenuItem4, Me.cmnuOneL, Me.cmnuSCLAll, Me.MenuItem8, Me.cmnuUp_L, Me.cmnuDown_L, Me.MenuItem2, Me.cmnuClearAll_L})
		'
		'cmnuL_name
		'
		Me.cmnuL_name.Checked = True
		Me.cmnuL_name.Index = 0
		Me.cmnuL_name.Text = "Name"
		'
		'MenuItem4
		'
		Me.MenuItem4.Index = 1
		Me.MenuItem4.Text = "-"
		'
		'cmnuOneL
		'
		Me.cmnuOneL.Index = 2
		Me.cmnuOneL.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSingleByLocation, Me.cmnuMultipleByLocation, Me.MenuItem14, Me.cmnuSCL1, Me.cmnuSCL2, Me.cmnuSCL3, Me.cmnuSCL4, Me.cmnuSCL5, Me.cmnuSCL6})
		Me.cmnuOneL.Text = "Assign subsets which have selected item to"
		'
		'cmnuSingleByLocation
		'
		Me.cmnuSingleByLocation.Index = 0
		Me.cmnuSingleByLocation.Text = "Each subchart with only one subset"
		'
		'cmnuMultipleByLocation
		'
		Me.cmnuMultipleByLocation.Index = 1
		Me.cmnuMultipleByLocation.Text = "Each subchart with evenly distributed mutiple subsets"
		'
		'MenuItem14
		'
		Me.MenuItem14.Index = 2
		Me.MenuItem14.Text = "-"
		'
		'cmnuSCL1
		'
		Me.cmnuSCL1.Index = 3
		Me.cmnuSCL1.Text = "Subchart 1"
		'
		'cmnuSCL2
		'
		Me.cmnuSCL2.Index = 4
		Me.cmnuSCL2.Text = "Subchart 2"
		'
		'cmnuSCL3
		'
		Me.cmnuSCL3.Index = 5
		Me.cmnuSCL3.Text = "Subchart 3"
		'
		'cmnuSCL4
		'
		Me.cmnuSCL4.Index = 6
		Me.cmnuSCL4.Text = "Subchart 4"
		'
		'cmnuSCL5
		'
		Me.cmnuSCL5.Index = 7
		Me.cmnuSCL5.Text = "Subchart 5"
		'
		'cmnuSCL6
		'
		Me.cmnuSCL6.Index = 8
		Me.cmnuSCL6.Text = "Subchart 6"
		'
		'cmnuSCLAll
		'
		Me.cmnuSCLAll.Index = 3
		Me.cmnuSCLAll.Text = "Assign subsets to subcharts continuously"
		'
		'MenuItem8
		'
		Me.MenuItem8.Index = 4
		Me.MenuItem8.Text = "-"
		'
		'cmnuUp_L
		'
		Me.cmnuUp_L.Index = 5
		Me.cmnuUp_L.Text = "Move up"
		'
		'cmnuDown_L
		'
		Me.cmnuDown_L.Index = 6
		Me.cmnuDown_L.Text = "Move down"
		'
		'MenuItem2
		'
		Me.MenuItem2.Index = 7
		Me.MenuItem2.Text = "-"
		'
		'cmnuClearAll_L
		'
		Me.cmnuClearAll_L.Index = 8
		Me.cmnuClearAll_L.Text = "Clear All"
		'
		'ctxAutoAssignByParameter
		'
		Me.ctxAutoAssignByParameter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuP_name, Me.MenuItem3, Me.cmnuMoreP, Me.cmnuSCPAll, Me.MenuItem5, Me.cmnuUp_P, Me.cmnuDown_P, Me.MenuItem1, Me.cmnuClearAll_P})
		'
		'cmnuP_name
		'
		Me.cmnuP_name.Checked = True
		Me.cmnuP_name.Index = 0
		Me.cmnuP_name.Text = "Name"
		'
		'MenuItem3
		'
		Me.MenuItem3.Index = 1
		Me.MenuItem3.Text = "-"
		'
		'cmnuMoreP
		'
		Me.cmnuMoreP.Index = 2
		Me.cmnuMoreP.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSingleByParameter, Me.cmnuMultipleByParameter, Me.MenuItem7, Me.cmnuSCP1, Me.cmnuSCP2, Me.cmnuSCP3, Me.cmnuSCP4, Me.cmnuSCP5, Me.cmnuSCP6})
		Me.cmnuMoreP.Text = "Assign subsets which have selected item to"
		'
		'cmnuSingleByParameter
		'
		Me.cmnuSingleByParameter.Index = 0
		Me.cmnuSingleByParameter.Text = "Each subchart with only one subset"
		'
		'cmnuMultipleByParameter
		'
		Me.cmnuMultipleByParameter.Index = 1
		Me.cmnuMultipleByParameter.Text = "Each subchart with evenly distributed mutiple subsets"
		'
		'MenuItem7
		'
		Me.MenuItem7.Index = 2
		Me.MenuItem7.Text = "-"
		'
		'cmnuSCP1
		'
		Me.cmnuSCP1.Index = 3
		Me.cmnuSCP1.Text = "Subchart 1"
		'
		'cmnuSCP2
		'
		Me.cmnuSCP2.Index = 4
		Me.cmnuSCP2.Text = "Subchart 2"
		'
		'cmnuSCP3
		'
		Me.cmnuSCP3.Index = 5
		Me.cmnuSCP3.Text = "Subchart 3"
		'
		'cmnuSCP4
		'
		Me.cmnuSCP4.Index = 6
		Me.cmnuSCP4.Text = "Subchart 4"
		'
		'cmnuSCP5
		'
		Me.cmnuSCP5.Index = 7
		Me.cmnuSCP5.Text = "Subchart 5"
		'
		'cmnuSCP6
		'
		Me.cmnuSCP6.Index = 8
		Me.cmnuSCP6.Text = "Subchart 6"
		'
		'cmnuSCPAll
		'
		Me.cmnuSCPAll.Index = 3
		Me.cmnuSCPAll.Text = "Assign subsets to subcharts continuously"
		'
		'MenuItem5
		'
		Me.MenuItem5.Index = 4
		Me.MenuItem5.Text = "-"
		'
		'cmnuUp_P
		'
		Me.cmnuUp_P.Index = 5
		Me.cmnuUp_P.Text = "Move up"
		'
		'cmnuDown_P
		'
		Me.cmnuDown_P.Index = 6
		Me.cmnuDown_P.Text = "Move down"
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 7
		Me.MenuItem1.Text = "-"
		'
		'cmnuClearAll_P
		'
		Me.cmnuClearAll_P.Index = 8
		Me.cmnuClearAll_P.Text = "Clear All"
		'
		'StatusBar1
		'
		Me.StatusBar1.Location = New System.Drawing.Point(0, 540)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
		Me.StatusBar1.ShowPanels = True
		Me.StatusBar1.Size = New System.Drawing.Size(784, 22)
		Me.StatusBar1.SizingGrip = False
		Me.StatusBar1.TabIndex = 21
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
		Me.stpMessage.Width = 736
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
		'TabControl_OverAll
		'
		Me.TabControl_OverAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.TabControl_OverAll.Controls.Add(Me.tabChart)
		Me.TabControl_OverAll.Controls.Add(Me.tabSetup)
		Me.TabControl_OverAll.Controls.Add(Me.tabOptions)
		Me.TabControl_OverAll.ItemSize = New System.Drawing.Size(120, 18)
		Me.TabControl_OverAll.Location = New System.Drawing.Point(4, 4)
		Me.TabControl_OverAll.Name = "TabControl_OverAll"
		Me.TabControl_OverAll.SelectedIndex = 0
		Me.TabControl_OverAll.Size = New System.Drawing.Size(775, 498)
		Me.TabControl_OverAll.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
		Me.TabControl_OverAll.TabIndex = 22
		Me.TabControl_OverAll.Tag = "0"
		'
		'tabChart
		'
		Me.tabChart.Controls.Add(Me.Pesgo1)
		Me.tabChart.Location = New System.Drawing.Point(4, 22)
		Me.tabChart.Name = "tabChart"
		Me.tabChart.Size = New System.Drawing.Size(767, 472)
		Me.tabChart.TabIndex = 0
		Me.tabChart.Text = "Graph"
		'
		'tabSetup
		'
		Me.tabSetup.Controls.Add(Me.SplitContainer_SubSets_LR)
		Me.tabSetup.Location = New System.Drawing.Point(4, 22)
		Me.tabSetup.Name = "tabSetup"
		Me.tabSetup.Size = New System.Drawing.Size(767, 472)
		Me.tabSetup.TabIndex = 1
		Me.tabSetup.Text = "Subsets Setup"
		'
		'SplitContainer_SubSets_LR
		'
		Me.SplitContainer_SubSets_LR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.SplitContainer_SubSets_LR.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer_SubSets_LR.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer_SubSets_LR.Name = "SplitContainer_SubSets_LR"
		'
		'SplitContainer_SubSets_LR.Panel1
		'
		Me.SplitContainer_SubSets_LR.Panel1.Controls.Add(Me.TableLayoutPanel_Reset)
		Me.SplitContainer_SubSets_LR.Panel1MinSize = 200
		'
		'SplitContainer_SubSets_LR.Panel2
		'
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Panel11)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Splitter8)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Panel10)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Splitter7)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Panel9)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Splitter6)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Panel8)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Splitter5)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Panel7)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Splitter4)
		Me.SplitContainer_SubSets_LR.Panel2.Controls.Add(Me.Panel6)
		Me.SplitContainer_SubSets_LR.Size = New System.Drawing.Size(767, 472)
		Me.SplitContainer_SubSets_LR.SplitterDistance = 353
		Me.SplitContainer_SubSets_LR.SplitterWidth = 2
		Me.SplitContainer_SubSets_LR.TabIndex = 0
		'
		'TableLayoutPanel_Reset
		'
		Me.TableLayoutPanel_Reset.ColumnCount = 4
		Me.TableLayoutPanel_Reset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
		Me.TableLayoutPanel_Reset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
		Me.TableLayoutPanel_Reset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Reset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
		Me.TableLayoutPanel_Reset.Controls.Add(Me.TabControl_List, 0, 0)
		Me.TableLayoutPanel_Reset.Controls.Add(Me.Label18, 0, 1)
		Me.TableLayoutPanel_Reset.Controls.Add(Me.btnReset, 3, 1)
		Me.TableLayoutPanel_Reset.Controls.Add(Me.txtMaxSubcharts, 1, 1)
		Me.TableLayoutPanel_Reset.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_Reset.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_Reset.Name = "TableLayoutPanel_Reset"
		Me.TableLayoutPanel_Reset.RowCount = 2
		Me.TableLayoutPanel_Reset.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Reset.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_Reset.Size = New System.Drawing.Size(349, 468)
		Me.TableLayoutPanel_Reset.TabIndex = 106
		'
		'TabControl_List
		'
		Me.TabControl_List.Alignment = System.Windows.Forms.TabAlignment.Left
		Me.TableLayoutPanel_Reset.SetColumnSpan(Me.TabControl_List, 4)
		Me.TabControl_List.Controls.Add(Me.tabListAll)
		Me.TabControl_List.Controls.Add(Me.tabList_PL)
		Me.TabControl_List.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TabControl_List.Location = New System.Drawing.Point(3, 3)
		Me.TabControl_List.Multiline = True
		Me.TabControl_List.Name = "TabControl_List"
		Me.TabControl_List.SelectedIndex = 0
		Me.TabControl_List.Size = New System.Drawing.Size(343, 434)
		Me.TabControl_List.TabIndex = 107
		'
		'tabListAll
		'
		Me.tabListAll.BackColor = System.Drawing.SystemColors.Control
		Me.tabListAll.Controls.Add(Me.TableLayoutPanel_All_LIST)
		Me.tabListAll.Location = New System.Drawing.Point(23, 4)
		Me.tabListAll.Name = "tabListAll"
		Me.tabListAll.Padding = New System.Windows.Forms.Padding(3)
		Me.tabListAll.Size = New System.Drawing.Size(316, 426)
		Me.tabListAll.TabIndex = 0
		Me.tabListAll.Text = "All SubSets"
		'
		'TableLayoutPanel_All_LIST
		'
		Me.TableLayoutPanel_All_LIST.ColumnCount = 1
		Me.TableLayoutPanel_All_LIST.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_All_LIST.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel_All_LIST.Controls.Add(Me.lstSubsetAll, 0, 1)
		Me.TableLayoutPanel_All_LIST.Controls.Add(Me.lblSort, 0, 0)
		Me.TableLayoutPanel_All_LIST.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_All_LIST.Location = New System.Drawing.Point(3, 3)
		Me.TableLayoutPanel_All_LIST.Name = "TableLayoutPanel_All_LIST"
		Me.TableLayoutPanel_All_LIST.RowCount = 2
		Me.TableLayoutPanel_All_LIST.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_All_LIST.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_All_LIST.Size = New System.Drawing.Size(310, 420)
		Me.TableLayoutPanel_All_LIST.TabIndex = 104
		'
		'tabList_PL
		'
		Me.tabList_PL.BackColor = System.Drawing.SystemColors.Control
		Me.tabList_PL.Controls.Add(Me.SplitContainer_PL_LIST_UD)
		Me.tabList_PL.Location = New System.Drawing.Point(23, 4)
		Me.tabList_PL.Name = "tabList_PL"
		Me.tabList_PL.Size = New System.Drawing.Size(316, 426)
		Me.tabList_PL.TabIndex = 1
		Me.tabList_PL.Text = "Options"
		'
		'SplitContainer_PL_LIST_UD
		'
		Me.SplitContainer_PL_LIST_UD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.SplitContainer_PL_LIST_UD.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer_PL_LIST_UD.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer_PL_LIST_UD.Name = "SplitContainer_PL_LIST_UD"
		Me.SplitContainer_PL_LIST_UD.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer_PL_LIST_UD.Panel1
		'
		Me.SplitContainer_PL_LIST_UD.Panel1.Controls.Add(Me.TableLayoutPanel_Plist)
		'
		'SplitContainer_PL_LIST_UD.Panel2
		'
		Me.SplitContainer_PL_LIST_UD.Panel2.Controls.Add(Me.TableLayoutPanel_LList)
		Me.SplitContainer_PL_LIST_UD.Size = New System.Drawing.Size(316, 426)
		Me.SplitContainer_PL_LIST_UD.SplitterDistance = 210
		Me.SplitContainer_PL_LIST_UD.SplitterWidth = 2
		Me.SplitContainer_PL_LIST_UD.TabIndex = 0
		'
		'TableLayoutPanel_Plist
		'
		Me.TableLayoutPanel_Plist.ColumnCount = 2
		Me.TableLayoutPanel_Plist.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel_Plist.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel_Plist.Controls.Add(Me.lblCountP, 0, 0)
		Me.TableLayoutPanel_Plist.Controls.Add(Me.lblDistinctParameter, 1, 0)
		Me.TableLayoutPanel_Plist.Controls.Add(Me.lstParameter, 0, 1)
		Me.TableLayoutPanel_Plist.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_Plist.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_Plist.Name = "TableLayoutPanel_Plist"
		Me.TableLayoutPanel_Plist.RowCount = 2
		Me.TableLayoutPanel_Plist.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_Plist.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Plist.Size = New System.Drawing.Size(312, 206)
		Me.TableLayoutPanel_Plist.TabIndex = 103
		'
		'lblCountP
		'
		Me.lblCountP.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblCountP.Location = New System.Drawing.Point(3, 8)
		Me.lblCountP.Name = "lblCountP"
		Me.lblCountP.Size = New System.Drawing.Size(150, 13)
		Me.lblCountP.TabIndex = 46
		'
		'lblDistinctParameter
		'
		Me.lblDistinctParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblDistinctParameter.AutoSize = True
		Me.lblDistinctParameter.Location = New System.Drawing.Point(159, 8)
		Me.lblDistinctParameter.Name = "lblDistinctParameter"
		Me.lblDistinctParameter.Size = New System.Drawing.Size(150, 13)
		Me.lblDistinctParameter.TabIndex = 42
		Me.lblDistinctParameter.Text = "Parameter"
		'
		'lstParameter
		'
		Me.lstParameter.AllowDrop = True
		Me.TableLayoutPanel_Plist.SetColumnSpan(Me.lstParameter, 2)
		Me.lstParameter.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstParameter.Location = New System.Drawing.Point(3, 33)
		Me.lstParameter.Name = "lstParameter"
		Me.lstParameter.Size = New System.Drawing.Size(306, 160)
		Me.lstParameter.TabIndex = 43
		'
		'TableLayoutPanel_LList
		'
		Me.TableLayoutPanel_LList.ColumnCount = 2
		Me.TableLayoutPanel_LList.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel_LList.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel_LList.Controls.Add(Me.lblDistinctLocation, 1, 0)
		Me.TableLayoutPanel_LList.Controls.Add(Me.lblCountL, 0, 0)
		Me.TableLayoutPanel_LList.Controls.Add(Me.lstLocation, 0, 1)
		Me.TableLayoutPanel_LList.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_LList.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_LList.Name = "TableLayoutPanel_LList"
		Me.TableLayoutPanel_LList.RowCount = 2
		Me.TableLayoutPanel_LList.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_LList.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_LList.Size = New System.Drawing.Size(312, 210)
		Me.TableLayoutPanel_LList.TabIndex = 105
		'
		'lblDistinctLocation
		'
		Me.lblDistinctLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblDistinctLocation.AutoSize = True
		Me.lblDistinctLocation.Location = New System.Drawing.Point(159, 7)
		Me.lblDistinctLocation.Name = "lblDistinctLocation"
		Me.lblDistinctLocation.Size = New System.Drawing.Size(150, 13)
		Me.lblDistinctLocation.TabIndex = 103
		Me.lblDistinctLocation.Text = "Location"
		'
		'lblCountL
		'
		Me.lblCountL.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblCountL.Location = New System.Drawing.Point(3, 7)
		Me.lblCountL.Name = "lblCountL"
		Me.lblCountL.Size = New System.Drawing.Size(150, 13)
		Me.lblCountL.TabIndex = 47
		'
		'lstLocation
		'
		Me.lstLocation.AllowDrop = True
		Me.TableLayoutPanel_LList.SetColumnSpan(Me.lstLocation, 2)
		Me.lstLocation.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstLocation.Location = New System.Drawing.Point(3, 31)
		Me.lstLocation.Name = "lstLocation"
		Me.lstLocation.Size = New System.Drawing.Size(306, 173)
		Me.lstLocation.TabIndex = 45
		'
		'Label18
		'
		Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label18.AutoSize = True
		Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label18.ForeColor = System.Drawing.Color.Black
		Me.Label18.Location = New System.Drawing.Point(17, 447)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(80, 13)
		Me.Label18.TabIndex = 47
		Me.Label18.Text = "Total subcharts"
		Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtMaxSubcharts
		'
		Me.txtMaxSubcharts.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtMaxSubcharts.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxSubcharts.Location = New System.Drawing.Point(103, 444)
		Me.txtMaxSubcharts.Name = "txtMaxSubcharts"
		Me.txtMaxSubcharts.Size = New System.Drawing.Size(34, 20)
		Me.txtMaxSubcharts.TabIndex = 48
		Me.txtMaxSubcharts.Text = "6"
		'
		'Panel11
		'
		Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel11.Controls.Add(Me.TableLayoutPanel_Subset6)
		Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel11.Location = New System.Drawing.Point(0, 392)
		Me.Panel11.Name = "Panel11"
		Me.Panel11.Size = New System.Drawing.Size(408, 76)
		Me.Panel11.TabIndex = 10
		'
		'TableLayoutPanel_Subset6
		'
		Me.TableLayoutPanel_Subset6.ColumnCount = 2
		Me.TableLayoutPanel_Subset6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
		Me.TableLayoutPanel_Subset6.Controls.Add(Me.lstSubset6, 0, 0)
		Me.TableLayoutPanel_Subset6.Controls.Add(Me.lblAxis6, 1, 0)
		Me.TableLayoutPanel_Subset6.Controls.Add(Me.cboAxis6, 1, 1)
		Me.TableLayoutPanel_Subset6.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_Subset6.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_Subset6.Name = "TableLayoutPanel_Subset6"
		Me.TableLayoutPanel_Subset6.RowCount = 3
		Me.TableLayoutPanel_Subset6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_Subset6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
		Me.TableLayoutPanel_Subset6.Size = New System.Drawing.Size(404, 72)
		Me.TableLayoutPanel_Subset6.TabIndex = 107
		'
		'lblAxis6
		'
		Me.lblAxis6.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblAxis6.Location = New System.Drawing.Point(317, 5)
		Me.lblAxis6.Name = "lblAxis6"
		Me.lblAxis6.Size = New System.Drawing.Size(74, 18)
		Me.lblAxis6.TabIndex = 38
		Me.lblAxis6.Text = "Stack Chart 6"
		'
		'cboAxis6
		'
		Me.cboAxis6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboAxis6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAxis6.FormattingEnabled = True
		Me.cboAxis6.Items.AddRange(New Object() {"LEFT 6", "LEFT 5", "LEFT 4", "LEFT 3", "LEFT 2", "LEFT 1", "RIGHT 1", "RIGHT 2", "RIGHT 3", "RIGHT 4", "RIGHT 5", "RIGHT 6"})
		Me.cboAxis6.Location = New System.Drawing.Point(317, 31)
		Me.cboAxis6.Margin = New System.Windows.Forms.Padding(3, 3, 16, 3)
		Me.cboAxis6.Name = "cboAxis6"
		Me.cboAxis6.Size = New System.Drawing.Size(71, 21)
		Me.cboAxis6.TabIndex = 42
		'
		'Splitter8
		'
		Me.Splitter8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Splitter8.Dock = System.Windows.Forms.DockStyle.Top
		Me.Splitter8.Location = New System.Drawing.Point(0, 390)
		Me.Splitter8.Name = "Splitter8"
		Me.Splitter8.Size = New System.Drawing.Size(408, 2)
		Me.Splitter8.TabIndex = 9
		Me.Splitter8.TabStop = False
		'
		'Panel10
		'
		Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel10.Controls.Add(Me.TableLayoutPanel_Subset5)
		Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel10.Location = New System.Drawing.Point(0, 313)
		Me.Panel10.Name = "Panel10"
		Me.Panel10.Size = New System.Drawing.Size(408, 77)
		Me.Panel10.TabIndex = 8
		'
		'TableLayoutPanel_Subset5
		'
		Me.TableLayoutPanel_Subset5.ColumnCount = 2
		Me.TableLayoutPanel_Subset5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
		Me.TableLayoutPanel_Subset5.Controls.Add(Me.lstSubset5, 0, 0)
		Me.TableLayoutPanel_Subset5.Controls.Add(Me.lblAxis5, 1, 0)
		Me.TableLayoutPanel_Subset5.Controls.Add(Me.cboAxis5, 1, 1)
		Me.TableLayoutPanel_Subset5.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_Subset5.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_Subset5.Name = "TableLayoutPanel_Subset5"
		Me.TableLayoutPanel_Subset5.RowCount = 3
		Me.TableLayoutPanel_Subset5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_Subset5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
		Me.TableLayoutPanel_Subset5.Size = New System.Drawing.Size(404, 73)
		Me.TableLayoutPanel_Subset5.TabIndex = 106
		'
		'lblAxis5
		'
		Me.lblAxis5.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblAxis5.Location = New System.Drawing.Point(317, 5)
		Me.lblAxis5.Name = "lblAxis5"
		Me.lblAxis5.Size = New System.Drawing.Size(74, 18)
		Me.lblAxis5.TabIndex = 36
		Me.lblAxis5.Text = "Stack Chart 5"
		'
		'cboAxis5
		'
		Me.cboAxis5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboAxis5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAxis5.FormattingEnabled = True
		Me.cboAxis5.Items.AddRange(New Object() {"LEFT 5", "LEFT 4", "LEFT 3", "LEFT 2", "LEFT 1", "RIGHT 1", "RIGHT 2", "RIGHT 3", "RIGHT 4", "RIGHT 5"})
		Me.cboAxis5.Location = New System.Drawing.Point(317, 31)
		Me.cboAxis5.Margin = New System.Windows.Forms.Padding(3, 3, 16, 3)
		Me.cboAxis5.Name = "cboAxis5"
		Me.cboAxis5.Size = New System.Drawing.Size(71, 21)
		Me.cboAxis5.TabIndex = 41
		'
		'Splitter7
		'
		Me.Splitter7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Splitter7.Dock = System.Windows.Forms.DockStyle.Top
		Me.Splitter7.Location = New System.Drawing.Point(0, 311)
		Me.Splitter7.Name = "Splitter7"
		Me.Splitter7.Size = New System.Drawing.Size(408, 2)
		Me.Splitter7.TabIndex = 7
		Me.Splitter7.TabStop = False
		'
		'Panel9
		'
		Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel9.Controls.Add(Me.TableLayoutPanel_Subset4)
		Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel9.Location = New System.Drawing.Point(0, 234)
		Me.Panel9.Name = "Panel9"
		Me.Panel9.Size = New System.Drawing.Size(408, 77)
		Me.Panel9.TabIndex = 6
		'
		'TableLayoutPanel_Subset4
		'
		Me.TableLayoutPanel_Subset4.ColumnCount = 2
		Me.TableLayoutPanel_Subset4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
		Me.TableLayoutPanel_Subset4.Controls.Add(Me.lblAxis4, 1, 0)
		Me.TableLayoutPanel_Subset4.Controls.Add(Me.lstSubset4, 0, 0)
		Me.TableLayoutPanel_Subset4.Controls.Add(Me.cboAxis4, 1, 1)
		Me.TableLayoutPanel_Subset4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_Subset4.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_Subset4.Name = "TableLayoutPanel_Subset4"
		Me.TableLayoutPanel_Subset4.RowCount = 3
		Me.TableLayoutPanel_Subset4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_Subset4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
		Me.TableLayoutPanel_Subset4.Size = New System.Drawing.Size(404, 73)
		Me.TableLayoutPanel_Subset4.TabIndex = 105
		'
		'lblAxis4
		'
		Me.lblAxis4.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblAxis4.Location = New System.Drawing.Point(317, 5)
		Me.lblAxis4.Name = "lblAxis4"
		Me.lblAxis4.Size = New System.Drawing.Size(74, 18)
		Me.lblAxis4.TabIndex = 34
		Me.lblAxis4.Text = "Stack Chart 4"
		'
		'cboAxis4
		'
		Me.cboAxis4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboAxis4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAxis4.FormattingEnabled = True
		Me.cboAxis4.Items.AddRange(New Object() {"LEFT 4", "LEFT 3", "LEFT 2", "LEFT 1", "RIGHT 1", "RIGHT 2", "RIGHT 3", "RIGHT 4"})
		Me.cboAxis4.Location = New System.Drawing.Point(317, 31)
		Me.cboAxis4.Margin = New System.Windows.Forms.Padding(3, 3, 16, 3)
		Me.cboAxis4.Name = "cboAxis4"
		Me.cboAxis4.Size = New System.Drawing.Size(71, 21)
		Me.cboAxis4.TabIndex = 40
		'
		'Splitter6
		'
		Me.Splitter6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Splitter6.Dock = System.Windows.Forms.DockStyle.Top
		Me.Splitter6.Location = New System.Drawing.Point(0, 232)
		Me.Splitter6.Name = "Splitter6"
		Me.Splitter6.Size = New System.Drawing.Size(408, 2)
		Me.Splitter6.TabIndex = 5
		Me.Splitter6.TabStop = False
		'
		'Panel8
		'
		Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel8.Controls.Add(Me.TableLayoutPanel_Subset3)
		Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel8.Location = New System.Drawing.Point(0, 156)
		Me.Panel8.Name = "Panel8"
		Me.Panel8.Size = New System.Drawing.Size(408, 76)
		Me.Panel8.TabIndex = 4
		'
		'TableLayoutPanel_Subset3
		'
		Me.TableLayoutPanel_Subset3.ColumnCount = 2
		Me.TableLayoutPanel_Subset3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
		Me.TableLayoutPanel_Subset3.Controls.Add(Me.lstSubset3, 0, 0)
		Me.TableLayoutPanel_Subset3.Controls.Add(Me.lblAxis3, 1, 0)
		Me.TableLayoutPanel_Subset3.Controls.Add(Me.cboAxis3, 1, 1)
		Me.TableLayoutPanel_Subset3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_Subset3.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_Subset3.Name = "TableLayoutPanel_Subset3"
		Me.TableLayoutPanel_Subset3.RowCount = 3
		Me.TableLayoutPanel_Subset3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_Subset3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
		Me.TableLayoutPanel_Subset3.Size = New System.Drawing.Size(404, 72)
		Me.TableLayoutPanel_Subset3.TabIndex = 104
		'
		'lblAxis3
		'
		Me.lblAxis3.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblAxis3.Location = New System.Drawing.Point(317, 5)
		Me.lblAxis3.Name = "lblAxis3"
		Me.lblAxis3.Size = New System.Drawing.Size(74, 18)
		Me.lblAxis3.TabIndex = 32
		Me.lblAxis3.Text = "Stack Chart 3"
		'
		'cboAxis3
		'
		Me.cboAxis3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboAxis3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAxis3.FormattingEnabled = True
		Me.cboAxis3.Items.AddRange(New Object() {"LEFT 3", "LEFT 2", "LEFT 1", "RIGHT 1", "RIGHT 2", "RIGHT 3"})
		Me.cboAxis3.Location = New System.Drawing.Point(317, 31)
		Me.cboAxis3.Margin = New System.Windows.Forms.Padding(3, 3, 16, 3)
		Me.cboAxis3.Name = "cboAxis3"
		Me.cboAxis3.Size = New System.Drawing.Size(71, 21)
		Me.cboAxis3.TabIndex = 33
		'
		'Splitter5
		'
		Me.Splitter5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Splitter5.Dock = System.Windows.Forms.DockStyle.Top
		Me.Splitter5.Location = New System.Drawing.Point(0, 154)
		Me.Splitter5.Name = "Splitter5"
		Me.Splitter5.Size = New System.Drawing.Size(408, 2)
		Me.Splitter5.TabIndex = 3
		Me.Splitter5.TabStop = False
		'
		'Panel7
		'
		Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel7.Controls.Add(Me.TableLayoutPanel_Subset2)
		Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel7.Location = New System.Drawing.Point(0, 78)
		Me.Panel7.Name = "Panel7"
		Me.Panel7.Size = New System.Drawing.Size(408, 76)
		Me.Panel7.TabIndex = 2
		'
		'TableLayoutPanel_Subset2
		'
		Me.TableLayoutPanel_Subset2.ColumnCount = 2
		Me.TableLayoutPanel_Subset2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
		Me.TableLayoutPanel_Subset2.Controls.Add(Me.lblAxis2, 1, 0)
		Me.TableLayoutPanel_Subset2.Controls.Add(Me.lstSubset2, 0, 0)
		Me.TableLayoutPanel_Subset2.Controls.Add(Me.cboAxis2, 1, 1)
		Me.TableLayoutPanel_Subset2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_Subset2.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_Subset2.Name = "TableLayoutPanel_Subset2"
		Me.TableLayoutPanel_Subset2.RowCount = 3
		Me.TableLayoutPanel_Subset2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_Subset2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
		Me.TableLayoutPanel_Subset2.Size = New System.Drawing.Size(404, 72)
		Me.TableLayoutPanel_Subset2.TabIndex = 103
		'
		'lblAxis2
		'
		Me.lblAxis2.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblAxis2.Location = New System.Drawing.Point(317, 5)
		Me.lblAxis2.Name = "lblAxis2"
		Me.lblAxis2.Size = New System.Drawing.Size(74, 18)
		Me.lblAxis2.TabIndex = 30
		Me.lblAxis2.Text = "Stack Chart 2"
		'
		'cboAxis2
		'
		Me.cboAxis2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboAxis2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAxis2.FormattingEnabled = True
		Me.cboAxis2.Items.AddRange(New Object() {"LEFT 2", "LEFT 1", "RIGHT 1", "RIGHT 2"})
		Me.cboAxis2.Location = New System.Drawing.Point(317, 31)
		Me.cboAxis2.Margin = New System.Windows.Forms.Padding(3, 3, 16, 3)
		Me.cboAxis2.Name = "cboAxis2"
		Me.cboAxis2.Size = New System.Drawing.Size(71, 21)
		Me.cboAxis2.TabIndex = 31
		'
		'Splitter4
		'
		Me.Splitter4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Top
		Me.Splitter4.Location = New System.Drawing.Point(0, 76)
		Me.Splitter4.Name = "Splitter4"
		Me.Splitter4.Size = New System.Drawing.Size(408, 2)
		Me.Splitter4.TabIndex = 1
		Me.Splitter4.TabStop = False
		'
		'Panel6
		'
		Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel6.Controls.Add(Me.TableLayoutPanel_Subset1)
		Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel6.Location = New System.Drawing.Point(0, 0)
		Me.Panel6.Name = "Panel6"
		Me.Panel6.Size = New System.Drawing.Size(408, 76)
		Me.Panel6.TabIndex = 0
		'
		'TableLayoutPanel_Subset1
		'
		Me.TableLayoutPanel_Subset1.ColumnCount = 2
		Me.TableLayoutPanel_Subset1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
		Me.TableLayoutPanel_Subset1.Controls.Add(Me.lblAxis1, 1, 0)
		Me.TableLayoutPanel_Subset1.Controls.Add(Me.lstSubset1, 0, 0)
		Me.TableLayoutPanel_Subset1.Controls.Add(Me.cboAxis1, 1, 1)
		Me.TableLayoutPanel_Subset1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_Subset1.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_Subset1.Name = "TableLayoutPanel_Subset1"
		Me.TableLayoutPanel_Subset1.RowCount = 3
		Me.TableLayoutPanel_Subset1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_Subset1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_Subset1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
		Me.TableLayoutPanel_Subset1.Size = New System.Drawing.Size(404, 72)
		Me.TableLayoutPanel_Subset1.TabIndex = 103
		'
		'lblAxis1
		'
		Me.lblAxis1.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblAxis1.Location = New System.Drawing.Point(317, 5)
		Me.lblAxis1.Name = "lblAxis1"
		Me.lblAxis1.Size = New System.Drawing.Size(74, 18)
		Me.lblAxis1.TabIndex = 28
		Me.lblAxis1.Text = "Stack Chart 1"
		'
		'cboAxis1
		'
		Me.cboAxis1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboAxis1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAxis1.FormattingEnabled = True
		Me.cboAxis1.Items.AddRange(New Object() {"LEFT 1", "RIGHT 1"})
		Me.cboAxis1.Location = New System.Drawing.Point(317, 31)
		Me.cboAxis1.Margin = New System.Windows.Forms.Padding(3, 3, 16, 3)
		Me.cboAxis1.Name = "cboAxis1"
		Me.cboAxis1.Size = New System.Drawing.Size(71, 21)
		Me.cboAxis1.TabIndex = 29
		'
		'tabOptions
		'
		Me.tabOptions.Controls.Add(Me.TableLayoutPanel_TEXT)
		Me.tabOptions.Location = New System.Drawing.Point(4, 22)
		Me.tabOptions.Name = "tabOptions"
		Me.tabOptions.Size = New System.Drawing.Size(767, 472)
		Me.tabOptions.TabIndex = 2
		Me.tabOptions.Text = "More Options"
		'
		'TableLayoutPanel_TEXT
		'
		Me.TableLayoutPanel_TEXT.ColumnCount = 5
		Me.TableLayoutPanel_TEXT.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.TableLayoutPanel_TEXT.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
		Me.TableLayoutPanel_TEXT.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_TEXT.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
		Me.TableLayoutPanel_TEXT.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.cboYAxisOptions, 3, 4)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.cboXAxisOptions, 3, 3)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.cboSubTitleOptions, 3, 2)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.cboMainTitleOptions, 3, 1)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.Label11, 1, 1)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.chkPopAllInOne, 2, 7)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.Label1, 1, 2)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.txtLegendSubTitle, 2, 6)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.cboLengendLocation, 2, 5)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.txtYAxis, 2, 4)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.Label13, 1, 3)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.txtXAxis, 2, 3)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.Label12, 1, 4)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.txtSubTitle, 2, 2)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.Label16, 1, 5)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.txtMainTitle, 2, 1)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.Label15, 1, 6)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.Label2, 1, 8)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.txtOffsetValue, 2, 8)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.chkStyleSticky, 2, 9)
		Me.TableLayoutPanel_TEXT.Controls.Add(Me.lnkDistributionMap, 2, 10)
		Me.TableLayoutPanel_TEXT.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_TEXT.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_TEXT.Name = "TableLayoutPanel_TEXT"
		Me.TableLayoutPanel_TEXT.RowCount = 14
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.TableLayoutPanel_TEXT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel_TEXT.Size = New System.Drawing.Size(767, 472)
		Me.TableLayoutPanel_TEXT.TabIndex = 48
		'
		'cboYAxisOptions
		'
		Me.cboYAxisOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboYAxisOptions.BackColor = System.Drawing.SystemColors.Window
		Me.cboYAxisOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboYAxisOptions.Items.AddRange(New Object() {"Fixed", "System Assigned"})
		Me.cboYAxisOptions.Location = New System.Drawing.Point(640, 104)
		Me.cboYAxisOptions.Name = "cboYAxisOptions"
		Me.cboYAxisOptions.Size = New System.Drawing.Size(114, 21)
		Me.cboYAxisOptions.TabIndex = 50
		'
		'cboXAxisOptions
		'
		Me.cboXAxisOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboXAxisOptions.BackColor = System.Drawing.SystemColors.Window
		Me.cboXAxisOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboXAxisOptions.Items.AddRange(New Object() {"Fixed", "System Assigned"})
		Me.cboXAxisOptions.Location = New System.Drawing.Point(640, 74)
		Me.cboXAxisOptions.Name = "cboXAxisOptions"
		Me.cboXAxisOptions.Size = New System.Drawing.Size(114, 21)
		Me.cboXAxisOptions.TabIndex = 50
		'
		'cboSubTitleOptions
		'
		Me.cboSubTitleOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboSubTitleOptions.BackColor = System.Drawing.SystemColors.Window
		Me.cboSubTitleOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSubTitleOptions.Items.AddRange(New Object() {"Fixed", "System Assigned"})
		Me.cboSubTitleOptions.Location = New System.Drawing.Point(640, 44)
		Me.cboSubTitleOptions.Name = "cboSubTitleOptions"
		Me.cboSubTitleOptions.Size = New System.Drawing.Size(114, 21)
		Me.cboSubTitleOptions.TabIndex = 50
		'
		'cboMainTitleOptions
		'
		Me.cboMainTitleOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboMainTitleOptions.BackColor = System.Drawing.SystemColors.Window
		Me.cboMainTitleOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMainTitleOptions.Items.AddRange(New Object() {"Fixed", "System Assigned"})
		Me.cboMainTitleOptions.Location = New System.Drawing.Point(640, 14)
		Me.cboMainTitleOptions.Name = "cboMainTitleOptions"
		Me.cboMainTitleOptions.Size = New System.Drawing.Size(114, 21)
		Me.cboMainTitleOptions.TabIndex = 49
		'
		'Label11
		'
		Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label11.AutoSize = True
		Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label11.Location = New System.Drawing.Point(104, 18)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(53, 13)
		Me.Label11.TabIndex = 33
		Me.Label11.Text = "Main Title"
		Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chkPopAllInOne
		'
		Me.chkPopAllInOne.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.chkPopAllInOne.AutoSize = True
		Me.chkPopAllInOne.Location = New System.Drawing.Point(163, 196)
		Me.chkPopAllInOne.Name = "chkPopAllInOne"
		Me.chkPopAllInOne.Size = New System.Drawing.Size(220, 17)
		Me.chkPopAllInOne.TabIndex = 47
		Me.chkPopAllInOne.Text = " Show data point in same pop up window"
		Me.chkPopAllInOne.UseVisualStyleBackColor = True
		'
		'Label1
		'
		Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(108, 48)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(49, 13)
		Me.Label1.TabIndex = 34
		Me.Label1.Text = "Sub Title"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtLegendSubTitle
		'
		Me.txtLegendSubTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtLegendSubTitle.BackColor = System.Drawing.SystemColors.Window
		Me.txtLegendSubTitle.Location = New System.Drawing.Point(163, 165)
		Me.txtLegendSubTitle.Name = "txtLegendSubTitle"
		Me.txtLegendSubTitle.Size = New System.Drawing.Size(471, 20)
		Me.txtLegendSubTitle.TabIndex = 43
		'
		'cboLengendLocation
		'
		Me.cboLengendLocation.BackColor = System.Drawing.SystemColors.Window
		Me.cboLengendLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLengendLocation.Items.AddRange(New Object() {"Top", "Bottom", "Left", "Right"})
		Me.cboLengendLocation.Location = New System.Drawing.Point(163, 133)
		Me.cboLengendLocation.Name = "cboLengendLocation"
		Me.cboLengendLocation.Size = New System.Drawing.Size(120, 21)
		Me.cboLengendLocation.TabIndex = 44
		'
		'txtYAxis
		'
		Me.txtYAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtYAxis.BackColor = System.Drawing.SystemColors.Window
		Me.txtYAxis.Location = New System.Drawing.Point(163, 105)
		Me.txtYAxis.Name = "txtYAxis"
		Me.txtYAxis.Size = New System.Drawing.Size(471, 20)
		Me.txtYAxis.TabIndex = 40
		'
		'Label13
		'
		Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label13.AutoSize = True
		Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label13.Location = New System.Drawing.Point(121, 78)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(36, 13)
		Me.Label13.TabIndex = 35
		Me.Label13.Text = "X Axis"
		Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtXAxis
		'
		Me.txtXAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtXAxis.BackColor = System.Drawing.SystemColors.Window
		Me.txtXAxis.Location = New System.Drawing.Point(163, 75)
		Me.txtXAxis.Name = "txtXAxis"
		Me.txtXAxis.Size = New System.Drawing.Size(471, 20)
		Me.txtXAxis.TabIndex = 39
		'
		'Label12
		'
		Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label12.AutoSize = True
		Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label12.Location = New System.Drawing.Point(121, 108)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(36, 13)
		Me.Label12.TabIndex = 36
		Me.Label12.Text = "Y Axis"
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtSubTitle
		'
		Me.txtSubTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSubTitle.BackColor = System.Drawing.SystemColors.Window
		Me.txtSubTitle.Location = New System.Drawing.Point(163, 45)
		Me.txtSubTitle.Name = "txtSubTitle"
		Me.txtSubTitle.Size = New System.Drawing.Size(471, 20)
		Me.txtSubTitle.TabIndex = 38
		'
		'Label16
		'
		Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label16.AutoSize = True
		Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label16.Location = New System.Drawing.Point(70, 138)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(87, 13)
		Me.Label16.TabIndex = 41
		Me.Label16.Text = "Legend Location"
		Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtMainTitle
		'
		Me.txtMainTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtMainTitle.BackColor = System.Drawing.SystemColors.Window
		Me.txtMainTitle.Location = New System.Drawing.Point(163, 15)
		Me.txtMainTitle.Name = "txtMainTitle"
		Me.txtMainTitle.Size = New System.Drawing.Size(471, 20)
		Me.txtMainTitle.TabIndex = 37
		'
		'Label15
		'
		Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label15.AutoSize = True
		Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label15.Location = New System.Drawing.Point(85, 168)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(72, 13)
		Me.Label15.TabIndex = 42
		Me.Label15.Text = "Lengend Title"
		Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label2
		'
		Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(76, 228)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(81, 13)
		Me.Label2.TabIndex = 103
		Me.Label2.Text = "Null Data Value"
		'
		'txtOffsetValue
		'
		Me.txtOffsetValue.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.txtOffsetValue.Location = New System.Drawing.Point(163, 225)
		Me.txtOffsetValue.Name = "txtOffsetValue"
		Me.txtOffsetValue.Size = New System.Drawing.Size(70, 20)
		Me.txtOffsetValue.TabIndex = 104
		Me.txtOffsetValue.Text = "0"
		'
		'chkStyleSticky
		'
		Me.chkStyleSticky.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.chkStyleSticky.AutoSize = True
		Me.chkStyleSticky.Location = New System.Drawing.Point(163, 256)
		Me.chkStyleSticky.Name = "chkStyleSticky"
		Me.chkStyleSticky.Size = New System.Drawing.Size(236, 17)
		Me.chkStyleSticky.TabIndex = 105
		Me.chkStyleSticky.Text = "Bond Color/PointType/LineType with subset"
		Me.chkStyleSticky.UseVisualStyleBackColor = True
		'
		'lnkDistributionMap
		'
		Me.lnkDistributionMap.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lnkDistributionMap.AutoSize = True
		Me.lnkDistributionMap.Location = New System.Drawing.Point(163, 288)
		Me.lnkDistributionMap.Name = "lnkDistributionMap"
		Me.lnkDistributionMap.Size = New System.Drawing.Size(86, 13)
		Me.lnkDistributionMap.TabIndex = 106
		Me.lnkDistributionMap.TabStop = True
		Me.lnkDistributionMap.Text = "Distribution chart"
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.FileName = "OpenFileDialog1"
		'
		'Label3
		'
		Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(134, 7)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(125, 13)
		Me.Label3.TabIndex = 44
		Me.Label3.Text = "Location"
		'
		'ctxMoreSubsetOptions
		'
		Me.ctxMoreSubsetOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSubchartName, Me.MenuItem13, Me.cmnuDrawLines, Me.cmnuMultiplePlotMethod, Me.MenuItem10, Me.cmnuResetAxes})
		'
		'cmnuSubchartName
		'
		Me.cmnuSubchartName.Index = 0
		Me.cmnuSubchartName.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSubsetName, Me.cmnuLegendName})
		Me.cmnuSubchartName.Text = "Subchart"
		'
		'cmnuSubsetName
		'
		Me.cmnuSubsetName.Index = 0
		Me.cmnuSubsetName.Text = "Subset Label"
		'
		'cmnuLegendName
		'
		Me.cmnuLegendName.Index = 1
		Me.cmnuLegendName.Text = "Subset Legend"
		'
		'MenuItem13
		'
		Me.MenuItem13.Index = 1
		Me.MenuItem13.Text = "-"
		'
		'cmnuDrawLines
		'
		Me.cmnuDrawLines.Index = 2
		Me.cmnuDrawLines.Text = "Draw Lines"
		'
		'cmnuMultiplePlotMethod
		'
		Me.cmnuMultiplePlotMethod.Index = 3
		Me.cmnuMultiplePlotMethod.Text = "Mutilple Plot Method"
		'
		'MenuItem10
		'
		Me.MenuItem10.Index = 4
		Me.MenuItem10.Text = "-"
		'
		'cmnuResetAxes
		'
		Me.cmnuResetAxes.Index = 5
		Me.cmnuResetAxes.Text = "Reset All Subcharts Axis"
		'
		'ErrorProvider1
		'
		Me.ErrorProvider1.ContainerControl = Me
		'
		'ctxStatusBar
		'
		Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenCurrentWorkingOnDB, Me.cmnuOpenFolder, Me.MenuItem25, Me.cmnuCopyAllMsgToClipBoard})
		'
		'cmnuOpenCurrentWorkingOnDB
		'
		Me.cmnuOpenCurrentWorkingOnDB.Index = 0
		Me.cmnuOpenCurrentWorkingOnDB.Text = "Open Database File"
		'
		'cmnuOpenFolder
		'
		Me.cmnuOpenFolder.Index = 1
		Me.cmnuOpenFolder.Text = "Open Database Folder"
		'
		'MenuItem25
		'
		Me.MenuItem25.Index = 2
		Me.MenuItem25.Text = "-"
		'
		'cmnuCopyAllMsgToClipBoard
		'
		Me.cmnuCopyAllMsgToClipBoard.Index = 3
		Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
		'
		'frmGraphView_Normal
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(784, 562)
		Me.Controls.Add(Me.btnOpenPgFormatAndData)
		Me.Controls.Add(Me.btnSaveToFile)
		Me.Controls.Add(Me.btnOpenPgFormatOnly)
		Me.Controls.Add(Me.btnAiStack)
		Me.Controls.Add(Me.lblDataPoint)
		Me.Controls.Add(Me.TabControl_OverAll)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.btnExport)
		Me.Controls.Add(Me.btnSetup)
		Me.Controls.Add(Me.btnMax)
		Me.Controls.Add(Me.btnPrint)
		Me.Controls.Add(Me.btnExit)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(384, 264)
		Me.Name = "frmGraphView_Normal"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Graph"
		CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabControl_OverAll.ResumeLayout(False)
		Me.tabChart.ResumeLayout(False)
		Me.tabSetup.ResumeLayout(False)
		Me.SplitContainer_SubSets_LR.Panel1.ResumeLayout(False)
		Me.SplitContainer_SubSets_LR.Panel2.ResumeLayout(False)
		Me.SplitContainer_SubSets_LR.ResumeLayout(False)
		Me.TableLayoutPanel_Reset.ResumeLayout(False)
		Me.TableLayoutPanel_Reset.PerformLayout()
		Me.TabControl_List.ResumeLayout(False)
		Me.tabListAll.ResumeLayout(False)
		Me.TableLayoutPanel_All_LIST.ResumeLayout(False)
		Me.tabList_PL.ResumeLayout(False)
		Me.SplitContainer_PL_LIST_UD.Panel1.ResumeLayout(False)
		Me.SplitContainer_PL_LIST_UD.Panel2.ResumeLayout(False)
		Me.SplitContainer_PL_LIST_UD.ResumeLayout(False)
		Me.TableLayoutPanel_Plist.ResumeLayout(False)
		Me.TableLayoutPanel_Plist.PerformLayout()
		Me.TableLayoutPanel_LList.ResumeLayout(False)
		Me.TableLayoutPanel_LList.PerformLayout()
		Me.Panel11.ResumeLayout(False)
		Me.TableLayoutPanel_Subset6.ResumeLayout(False)
		Me.Panel10.ResumeLayout(False)
		Me.TableLayoutPanel_Subset5.ResumeLayout(False)
		Me.Panel9.ResumeLayout(False)
		Me.TableLayoutPanel_Subset4.ResumeLayout(False)
		Me.Panel8.ResumeLayout(False)
		Me.TableLayoutPanel_Subset3.ResumeLayout(False)
		Me.Panel7.ResumeLayout(False)
		Me.TableLayoutPanel_Subset2.ResumeLayout(False)
		Me.Panel6.ResumeLayout(False)
		Me.TableLayoutPanel_Subset1.ResumeLayout(False)
		Me.tabOptions.ResumeLayout(False)
		Me.TableLayoutPanel_TEXT.ResumeLayout(False)
		Me.TableLayoutPanel_TEXT.PerformLayout()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

#End Region
End Class
End Namespace

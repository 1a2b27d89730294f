Namespace EPIPHINY
Partial Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryMainNew2))
        Me.grpLocation = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel_Location = New System.Windows.Forms.TableLayoutPanel()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.optLocationGroup = New System.Windows.Forms.RadioButton()
        Me.optLocation = New System.Windows.Forms.RadioButton()
        Me.cboLocationGroup = New System.Windows.Forms.ComboBox()
        Me.btnShortcutLocation = New System.Windows.Forms.Button()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel()
        Me.grpParameter = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel_Parameter = New System.Windows.Forms.TableLayoutPanel()
        Me.btnShortcutParameter = New System.Windows.Forms.Button()
        Me.cboMedium = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.optParameter = New System.Windows.Forms.RadioButton()
        Me.cboParameterGroup = New System.Windows.Forms.ComboBox()
        Me.optParameterGroup = New System.Windows.Forms.RadioButton()
        Me.cboParameter = New System.Windows.Forms.ComboBox()
        Me.grpTime = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel_DateTime = New System.Windows.Forms.TableLayoutPanel()
        Me.btnShortcutDate_End = New System.Windows.Forms.Button()
        Me.cboDay2 = New System.Windows.Forms.ComboBox()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboYear2 = New System.Windows.Forms.ComboBox()
        Me.btnShortcutDate_Start = New System.Windows.Forms.Button()
        Me.cboDay = New System.Windows.Forms.ComboBox()
        Me.cboMonth2 = New System.Windows.Forms.ComboBox()
        Me.cboYear = New System.Windows.Forms.ComboBox()
        Me.lblSampleDateEnd = New System.Windows.Forms.Label()
        Me.cboMonth = New System.Windows.Forms.ComboBox()
        Me.lblSampleDateSatrt = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.cboDateSelect = New System.Windows.Forms.ComboBox()
        Me.TabControl_Universe = New System.Windows.Forms.TabControl()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_BasicTab = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel_Template = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTemplateUI_Query = New System.Windows.Forms.Label()
        Me.btnSaveTemplate_Query = New System.Windows.Forms.Button()
        Me.btnOpenTemplate_Query = New System.Windows.Forms.Button()
        Me.cboQueryTemplate = New System.Windows.Forms.ComboBox()
        Me.tabSortFilter = New System.Windows.Forms.TabPage()
        Me.SplitContainer_Options_UD = New System.Windows.Forms.SplitContainer()
        Me.grpSortOrder = New System.Windows.Forms.GroupBox()
        Me.cboSortItem1 = New System.Windows.Forms.ComboBox()
        Me.cboSortItem2 = New System.Windows.Forms.ComboBox()
        Me.lblAD5 = New System.Windows.Forms.Label()
        Me.lblAD4 = New System.Windows.Forms.Label()
        Me.lblAD3 = New System.Windows.Forms.Label()
        Me.lblAD2 = New System.Windows.Forms.Label()
        Me.lblAD1 = New System.Windows.Forms.Label()
        Me.lblO5 = New System.Windows.Forms.Label()
        Me.lblO4 = New System.Windows.Forms.Label()
        Me.lblO3 = New System.Windows.Forms.Label()
        Me.lblO2 = New System.Windows.Forms.Label()
        Me.lblO1 = New System.Windows.Forms.Label()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.lblSequence = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblS3 = New System.Windows.Forms.Label()
        Me.lblS2 = New System.Windows.Forms.Label()
        Me.lblS1 = New System.Windows.Forms.Label()
        Me.grpFilter = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel_filters = New System.Windows.Forms.TableLayoutPanel()
        Me.chkNullField2 = New System.Windows.Forms.CheckBox()
        Me.chkFlagField2 = New System.Windows.Forms.CheckBox()
        Me.cboFFFieldValue2 = New System.Windows.Forms.ComboBox()
        Me.chkFilterField2 = New System.Windows.Forms.CheckBox()
        Me.chkFlagField1 = New System.Windows.Forms.CheckBox()
        Me.lblVVLItem = New System.Windows.Forms.Label()
        Me.chkNullField1 = New System.Windows.Forms.CheckBox()
        Me.chkFlagCustomFlag = New System.Windows.Forms.CheckBox()
        Me.chkFilterField1 = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.chkFlagSource = New System.Windows.Forms.CheckBox()
        Me.cboFFValueCustomFlag = New System.Windows.Forms.ComboBox()
        Me.chkNullCustomFlag = New System.Windows.Forms.CheckBox()
        Me.chkFilterCustomFlag = New System.Windows.Forms.CheckBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cboFFValueSource = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.chkFilterSource = New System.Windows.Forms.CheckBox()
        Me.chkNullSource = New System.Windows.Forms.CheckBox()
        Me.cboFFValueQualifier = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cboFFValueModifier = New System.Windows.Forms.ComboBox()
        Me.lblFFNameModifier = New System.Windows.Forms.Label()
        Me.chkFlagModifier = New System.Windows.Forms.CheckBox()
        Me.lblFFNameQualifier = New System.Windows.Forms.Label()
        Me.lblFFNameSource = New System.Windows.Forms.Label()
        Me.lblFFNameCustom = New System.Windows.Forms.Label()
        Me.chkFlagQualifier = New System.Windows.Forms.CheckBox()
        Me.cboFFFieldName1 = New System.Windows.Forms.ComboBox()
        Me.cboFFFieldName2 = New System.Windows.Forms.ComboBox()
        Me.chkFilterModifier = New System.Windows.Forms.CheckBox()
        Me.chkNullModifier = New System.Windows.Forms.CheckBox()
        Me.chkFilterQualifier = New System.Windows.Forms.CheckBox()
        Me.chkNullQualifier = New System.Windows.Forms.CheckBox()
        Me.cboFFFieldValue1 = New System.Windows.Forms.ComboBox()
        Me.tabLimitDepth = New System.Windows.Forms.TabPage()
        Me.SplitContainer_MoreOptions_UD = New System.Windows.Forms.SplitContainer()
        Me.grpLimits = New System.Windows.Forms.GroupBox()
        Me.chkLimitsWeight = New System.Windows.Forms.CheckBox()
        Me.cboLimitsMedium = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtLimitsWeight = New System.Windows.Forms.TextBox()
        Me.cboLimitsName = New System.Windows.Forms.ComboBox()
        Me.optLimitsPotential = New System.Windows.Forms.RadioButton()
        Me.optLimitsActual = New System.Windows.Forms.RadioButton()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.grpOthers = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtSetNumMin = New System.Windows.Forms.TextBox()
        Me.txtSetNumMax = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtSetGrapMax = New System.Windows.Forms.TextBox()
        Me.txtSetGrapMin = New System.Windows.Forms.TextBox()
        Me.grpDepth = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDepthBottom = New System.Windows.Forms.TextBox()
        Me.txtDepthTop = New System.Windows.Forms.TextBox()
        Me.optDepthPartial = New System.Windows.Forms.RadioButton()
        Me.optDepthWhole = New System.Windows.Forms.RadioButton()
        Me.btnSeeResults = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnSeeGraph = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnMoreOptions = New System.Windows.Forms.Button()
        Me.HelpProvider_Query = New System.Windows.Forms.HelpProvider()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip_frmQ = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctxShowMoreSiteInfo = New System.Windows.Forms.ContextMenu()
        Me.mnuAlias = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDateRange_byL = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.cmnuLocationDescription = New System.Windows.Forms.MenuItem()
        Me.cmnuLocDecriptionDetails = New System.Windows.Forms.MenuItem()
        Me.cmnuCoordinates = New System.Windows.Forms.MenuItem()
        Me.cmnuCoordinatesName = New System.Windows.Forms.MenuItem()
        Me.MenuItem26 = New System.Windows.Forms.MenuItem()
        Me.cmnuCoordinatesEast = New System.Windows.Forms.MenuItem()
        Me.cmnuCoordinatesNorth = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuSearchWeb = New System.Windows.Forms.MenuItem()
        Me.ctxGroupOptions_Location = New System.Windows.Forms.ContextMenu()
        Me.cmnuCreateNewGroupOfLocation = New System.Windows.Forms.MenuItem()
        Me.cmnuDeleteSelectedGroup_Location = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.cmnuEditGroup_Location = New System.Windows.Forms.MenuItem()
        Me.cmnuSelectFromGroupPartially_Location = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.cmnuShowPath_L = New System.Windows.Forms.MenuItem()
        Me.cmnuShowFullPath_L = New System.Windows.Forms.MenuItem()
        Me.cmnuViewGroup_Location = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.cmnuFilterLocation = New System.Windows.Forms.MenuItem()
        Me.cmnuShortcutManageLocation = New System.Windows.Forms.MenuItem()
        Me.ctxGroupOptions_Parameter = New System.Windows.Forms.ContextMenu()
        Me.cmnuCreateNewGroupOfParameter = New System.Windows.Forms.MenuItem()
        Me.cmnuDeleteSelectedGroup_Parameter = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.cmnuEditGroup_Parameter = New System.Windows.Forms.MenuItem()
        Me.cmnuSelectFromGroupPartially_Parameter = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.cmnuShowPath = New System.Windows.Forms.MenuItem()
        Me.cmnuParameterGroupPath = New System.Windows.Forms.MenuItem()
        Me.cmnuViewGroup_Parameter = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.cmnuFilterParameter = New System.Windows.Forms.MenuItem()
        Me.cmnuShortcutManageParameter = New System.Windows.Forms.MenuItem()
        Me.ctxShowMoreParameterInfo = New System.Windows.Forms.ContextMenu()
        Me.mnuOtherNames = New System.Windows.Forms.MenuItem()
        Me.mnuCAS = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDateRange_byP = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuWeb = New System.Windows.Forms.MenuItem()
        Me.ctxSampleDate = New System.Windows.Forms.ContextMenu()
        Me.cmnuSampleDateRange_byPandL = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.cmnuShowDateAndTime = New System.Windows.Forms.MenuItem()
        Me.cmnuShowDateOnly = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.cmnuPresetDateTimeRange = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Day = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Week = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Month = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Quarter = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Year = New System.Windows.Forms.MenuItem()
        Me.MenuItem19 = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Day_Until = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Week_Until = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Month_Until = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Quarter_Until = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Year_Until = New System.Windows.Forms.MenuItem()
        Me.MenuItem23 = New System.Windows.Forms.MenuItem()
        Me.cmnuCreateSampleDateGroup = New System.Windows.Forms.MenuItem()
        Me.MenuItem28 = New System.Windows.Forms.MenuItem()
        Me.cmnuRefreshSampleDate = New System.Windows.Forms.MenuItem()
        Me.cmnuShortcutManageSampleDate = New System.Windows.Forms.MenuItem()
        Me.ctxSelectFFField = New System.Windows.Forms.ContextMenu()
        Me.cmnuMModifier = New System.Windows.Forms.MenuItem()
        Me.cmnuMQualifier = New System.Windows.Forms.MenuItem()
        Me.cmnuMSource = New System.Windows.Forms.MenuItem()
        Me.cmnuMCustomFlag = New System.Windows.Forms.MenuItem()
        Me.cmnuMField1 = New System.Windows.Forms.MenuItem()
        Me.cmnuMField2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem20 = New System.Windows.Forms.MenuItem()
        Me.cmnuSetConditions = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.cmnuResetAllFilters = New System.Windows.Forms.MenuItem()
        Me.cmnuResetSingleField = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ctxTemplate = New System.Windows.Forms.ContextMenu()
        Me.cmnuAddTemplate = New System.Windows.Forms.MenuItem()
        Me.cmnuAddTemplateAsXML = New System.Windows.Forms.MenuItem()
        Me.cmnuSaveCurrentAsTemplate = New System.Windows.Forms.MenuItem()
        Me.cmnuDeletTemplate = New System.Windows.Forms.MenuItem()
        Me.cmnuTemplateDeleteFromList = New System.Windows.Forms.MenuItem()
        Me.cmnuTemplateDeleteFile = New System.Windows.Forms.MenuItem()
        Me.MenuItem18 = New System.Windows.Forms.MenuItem()
        Me.cmnuTemplateSetAsDefault = New System.Windows.Forms.MenuItem()
        Me.cmnuClearDefault = New System.Windows.Forms.MenuItem()
        Me.MenuItem22 = New System.Windows.Forms.MenuItem()
        Me.cmnuShowTemplatePath = New System.Windows.Forms.MenuItem()
        Me.cmnuTemplateEdit = New System.Windows.Forms.MenuItem()
        Me.ctxMoreOptions = New System.Windows.Forms.ContextMenu()
        Me.cmnuShowFieldSelector = New System.Windows.Forms.MenuItem()
        Me.cmnuGraphOptions = New System.Windows.Forms.MenuItem()
        Me.cmnuGrapgFieldOptionsX = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate = New System.Windows.Forms.MenuItem()
        Me.MenuItem24 = New System.Windows.Forms.MenuItem()
        Me.cmnuOtherFieldX = New System.Windows.Forms.MenuItem()
        Me.cmnuGrapgFieldOptionsY = New System.Windows.Forms.MenuItem()
        Me.cmnuGraphicResult = New System.Windows.Forms.MenuItem()
        Me.cmnuNumericResult = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.cmnuOtherFieldY = New System.Windows.Forms.MenuItem()
        Me.cmnuGrapgFieldOptionsLocation = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleLocation = New System.Windows.Forms.MenuItem()
        Me.MenuItem21 = New System.Windows.Forms.MenuItem()
        Me.cmnuOtherFieldL = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.cmnuDataPointOptions = New System.Windows.Forms.MenuItem()
        Me.cmnuDPMax = New System.Windows.Forms.MenuItem()
        Me.cmnuDPMin = New System.Windows.Forms.MenuItem()
        Me.cmnuSidePanel = New System.Windows.Forms.MenuItem()
        Me.cmnuSidePanelOn = New System.Windows.Forms.MenuItem()
        Me.cmnuSidePanelOff = New System.Windows.Forms.MenuItem()
        Me.cmnuSetFieldFilter = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.cmnuViewAllResults = New System.Windows.Forms.MenuItem()
        Me.cmnuReviewSQL = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.cmnuClear = New System.Windows.Forms.MenuItem()
        Me.cmnuClearBasic = New System.Windows.Forms.MenuItem()
        Me.cmnuClearAdv = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.cmnuClearAll = New System.Windows.Forms.MenuItem()
        Me.TableLayoutPanel_OverAll = New System.Windows.Forms.TableLayoutPanel()
        Me.cmnuSampleDate_Day_Simple = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Week_Simple = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Month_Simple = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Quarter_Simple = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Year_Simple = New System.Windows.Forms.MenuItem()
        Me.ctxSimpleSampleDateGroup = New System.Windows.Forms.ContextMenu()
        Me.ctxSimpleSampleDateGroupUntil = New System.Windows.Forms.ContextMenu()
        Me.cmnuSampleDate_Day_Until_Simple = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Week_Until_Simple = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Month_Until_Simple = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Quarter_Until_Simple = New System.Windows.Forms.MenuItem()
        Me.cmnuSampleDate_Year_Until_Simple = New System.Windows.Forms.MenuItem()
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu()
        Me.cmnuOpenFile = New System.Windows.Forms.MenuItem()
        Me.cmnuOpenFolder = New System.Windows.Forms.MenuItem()
        Me.MenuItem25 = New System.Windows.Forms.MenuItem()
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem()
        Me.grpLocation.SuspendLayout()
        Me.TableLayoutPanel_Location.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpParameter.SuspendLayout()
        Me.TableLayoutPanel_Parameter.SuspendLayout()
        Me.grpTime.SuspendLayout()
        Me.TableLayoutPanel_DateTime.SuspendLayout()
        Me.TabControl_Universe.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.TableLayoutPanel_BasicTab.SuspendLayout()
        Me.TableLayoutPanel_Template.SuspendLayout()
        Me.tabSortFilter.SuspendLayout()
        Me.SplitContainer_Options_UD.Panel1.SuspendLayout()
        Me.SplitContainer_Options_UD.Panel2.SuspendLayout()
        Me.SplitContainer_Options_UD.SuspendLayout()
        Me.grpSortOrder.SuspendLayout()
        Me.grpFilter.SuspendLayout()
        Me.TableLayoutPanel_filters.SuspendLayout()
        Me.tabLimitDepth.SuspendLayout()
        Me.SplitContainer_MoreOptions_UD.Panel1.SuspendLayout()
        Me.SplitContainer_MoreOptions_UD.Panel2.SuspendLayout()
        Me.SplitContainer_MoreOptions_UD.SuspendLayout()
        Me.grpLimits.SuspendLayout()
        Me.grpOthers.SuspendLayout()
        Me.grpDepth.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_OverAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLocation
        '
        Me.grpLocation.BackColor = System.Drawing.SystemColors.Control
        Me.grpLocation.Controls.Add(Me.TableLayoutPanel_Location)
        Me.grpLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLocation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpLocation.Location = New System.Drawing.Point(3, 5)
        Me.grpLocation.Name = "grpLocation"
        Me.grpLocation.Size = New System.Drawing.Size(420, 80)
        Me.grpLocation.TabIndex = 2
        Me.grpLocation.TabStop = False
        Me.grpLocation.Text = "Location"
        '
        'TableLayoutPanel_Location
        '
        Me.TableLayoutPanel_Location.ColumnCount = 3
        Me.TableLayoutPanel_Location.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel_Location.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Location.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Location.Controls.Add(Me.cboLocation, 1, 2)
        Me.TableLayoutPanel_Location.Controls.Add(Me.optLocationGroup, 0, 1)
        Me.TableLayoutPanel_Location.Controls.Add(Me.optLocation, 0, 2)
        Me.TableLayoutPanel_Location.Controls.Add(Me.cboLocationGroup, 1, 1)
        Me.TableLayoutPanel_Location.Controls.Add(Me.btnShortcutLocation, 2, 1)
        Me.TableLayoutPanel_Location.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Location.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel_Location.Name = "TableLayoutPanel_Location"
        Me.TableLayoutPanel_Location.RowCount = 4
        Me.TableLayoutPanel_Location.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Location.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_Location.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_Location.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Location.Size = New System.Drawing.Size(414, 61)
        Me.TableLayoutPanel_Location.TabIndex = 0
        '
        'cboLocation
        '
        Me.cboLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_Location.SetColumnSpan(Me.cboLocation, 2)
        Me.cboLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboLocation.DropDownWidth = 148
        Me.cboLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLocation.Location = New System.Drawing.Point(133, 33)
        Me.cboLocation.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(266, 21)
        Me.cboLocation.TabIndex = 3
        '
        'optLocationGroup
        '
        Me.optLocationGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optLocationGroup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optLocationGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optLocationGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLocationGroup.ForeColor = System.Drawing.Color.Black
        Me.optLocationGroup.Location = New System.Drawing.Point(3, 8)
        Me.optLocationGroup.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.optLocationGroup.Name = "optLocationGroup"
        Me.optLocationGroup.Size = New System.Drawing.Size(112, 16)
        Me.optLocationGroup.TabIndex = 0
        Me.optLocationGroup.Text = "Location Group"
        '
        'optLocation
        '
        Me.optLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLocation.ForeColor = System.Drawing.Color.Black
        Me.optLocation.Location = New System.Drawing.Point(3, 36)
        Me.optLocation.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.optLocation.Name = "optLocation"
        Me.optLocation.Size = New System.Drawing.Size(112, 16)
        Me.optLocation.TabIndex = 2
        Me.optLocation.Text = "Single Location"
        '
        'cboLocationGroup
        '
        Me.cboLocationGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLocationGroup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboLocationGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocationGroup.DropDownWidth = 148
        Me.cboLocationGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLocationGroup.Location = New System.Drawing.Point(133, 5)
        Me.cboLocationGroup.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.cboLocationGroup.Name = "cboLocationGroup"
        Me.cboLocationGroup.Size = New System.Drawing.Size(236, 21)
        Me.cboLocationGroup.TabIndex = 1
        '
        'btnShortcutLocation
        '
        Me.btnShortcutLocation.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnShortcutLocation.Image = CType(resources.GetObject("btnShortcutLocation.Image"), System.Drawing.Image)
        Me.btnShortcutLocation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShortcutLocation.Location = New System.Drawing.Point(387, 8)
        Me.btnShortcutLocation.Name = "btnShortcutLocation"
        Me.btnShortcutLocation.Size = New System.Drawing.Size(16, 16)
        Me.btnShortcutLocation.TabIndex = 47
        Me.btnShortcutLocation.TabStop = False
        Me.btnShortcutLocation.Tag = "CreateNewLocationGroup"
        Me.btnShortcutLocation.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 448)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(534, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 8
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
        Me.stpMessage.Width = 486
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
        'grpParameter
        '
        Me.grpParameter.BackColor = System.Drawing.SystemColors.Control
        Me.grpParameter.Controls.Add(Me.TableLayoutPanel_Parameter)
        Me.grpParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpParameter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpParameter.Location = New System.Drawing.Point(3, 91)
        Me.grpParameter.Name = "grpParameter"
        Me.grpParameter.Size = New System.Drawing.Size(420, 110)
        Me.grpParameter.TabIndex = 9
        Me.grpParameter.TabStop = False
        Me.grpParameter.Text = "Parameter"
        '
        'TableLayoutPanel_Parameter
        '
        Me.TableLayoutPanel_Parameter.ColumnCount = 4
        Me.TableLayoutPanel_Parameter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel_Parameter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel_Parameter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Parameter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Parameter.Controls.Add(Me.btnShortcutParameter, 3, 1)
        Me.TableLayoutPanel_Parameter.Controls.Add(Me.cboMedium, 1, 3)
        Me.TableLayoutPanel_Parameter.Controls.Add(Me.Label36, 0, 3)
        Me.TableLayoutPanel_Parameter.Controls.Add(Me.optParameter, 0, 2)
        Me.TableLayoutPanel_Parameter.Controls.Add(Me.cboParameterGroup, 1, 1)
        Me.TableLayoutPanel_Parameter.Controls.Add(Me.optParameterGroup, 0, 1)
        Me.TableLayoutPanel_Parameter.Controls.Add(Me.cboParameter, 1, 2)
        Me.TableLayoutPanel_Parameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Parameter.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel_Parameter.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.TableLayoutPanel_Parameter.Name = "TableLayoutPanel_Parameter"
        Me.TableLayoutPanel_Parameter.RowCount = 5
        Me.TableLayoutPanel_Parameter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Parameter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_Parameter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_Parameter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_Parameter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Parameter.Size = New System.Drawing.Size(414, 91)
        Me.TableLayoutPanel_Parameter.TabIndex = 0
        '
        'btnShortcutParameter
        '
        Me.btnShortcutParameter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnShortcutParameter.Image = CType(resources.GetObject("btnShortcutParameter.Image"), System.Drawing.Image)
        Me.btnShortcutParameter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShortcutParameter.Location = New System.Drawing.Point(387, 9)
        Me.btnShortcutParameter.Name = "btnShortcutParameter"
        Me.btnShortcutParameter.Size = New System.Drawing.Size(16, 16)
        Me.btnShortcutParameter.TabIndex = 46
        Me.btnShortcutParameter.TabStop = False
        Me.btnShortcutParameter.Tag = "CreateNewParameterGroup"
        Me.btnShortcutParameter.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'cboMedium
        '
        Me.cboMedium.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMedium.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMedium.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMedium.ItemHeight = 13
        Me.cboMedium.Location = New System.Drawing.Point(133, 62)
        Me.cboMedium.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.cboMedium.Name = "cboMedium"
        Me.cboMedium.Size = New System.Drawing.Size(132, 21)
        Me.cboMedium.TabIndex = 4
        Me.cboMedium.Tag = "Mixed"
        '
        'Label36
        '
        Me.Label36.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label36.AutoSize = True
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(3, 66)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(62, 13)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "      Medium"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'optParameter
        '
        Me.optParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optParameter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optParameter.ForeColor = System.Drawing.Color.Black
        Me.optParameter.Location = New System.Drawing.Point(3, 37)
        Me.optParameter.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.optParameter.Name = "optParameter"
        Me.optParameter.Size = New System.Drawing.Size(112, 16)
        Me.optParameter.TabIndex = 2
        Me.optParameter.Text = "Single Parameter"
        '
        'cboParameterGroup
        '
        Me.cboParameterGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_Parameter.SetColumnSpan(Me.cboParameterGroup, 2)
        Me.cboParameterGroup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboParameterGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParameterGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParameterGroup.Location = New System.Drawing.Point(133, 6)
        Me.cboParameterGroup.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.cboParameterGroup.Name = "cboParameterGroup"
        Me.cboParameterGroup.Size = New System.Drawing.Size(236, 21)
        Me.cboParameterGroup.TabIndex = 1
        '
        'optParameterGroup
        '
        Me.optParameterGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optParameterGroup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.optParameterGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optParameterGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optParameterGroup.ForeColor = System.Drawing.Color.Black
        Me.optParameterGroup.Location = New System.Drawing.Point(3, 9)
        Me.optParameterGroup.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.optParameterGroup.Name = "optParameterGroup"
        Me.optParameterGroup.Size = New System.Drawing.Size(112, 16)
        Me.optParameterGroup.TabIndex = 0
        Me.optParameterGroup.Text = "Parameter Group"
        '
        'cboParameter
        '
        Me.cboParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_Parameter.SetColumnSpan(Me.cboParameter, 3)
        Me.cboParameter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParameter.Location = New System.Drawing.Point(133, 34)
        Me.cboParameter.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.cboParameter.Name = "cboParameter"
        Me.cboParameter.Size = New System.Drawing.Size(266, 21)
        Me.cboParameter.TabIndex = 3
        '
        'grpTime
        '
        Me.grpTime.BackColor = System.Drawing.SystemColors.Control
        Me.grpTime.Controls.Add(Me.TableLayoutPanel_DateTime)
        Me.grpTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpTime.Location = New System.Drawing.Point(3, 207)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(420, 164)
        Me.grpTime.TabIndex = 10
        Me.grpTime.TabStop = False
        Me.grpTime.Text = "Time"
        '
        'TableLayoutPanel_DateTime
        '
        Me.TableLayoutPanel_DateTime.ColumnCount = 6
        Me.TableLayoutPanel_DateTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel_DateTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel_DateTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel_DateTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel_DateTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DateTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.btnShortcutDate_End, 5, 3)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.cboDay2, 2, 3)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.txtEndDate, 4, 3)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.txtStartDate, 4, 1)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.Label2, 0, 5)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.cboYear2, 3, 3)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.btnShortcutDate_Start, 5, 1)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.cboDay, 2, 1)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.cboMonth2, 1, 3)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.cboYear, 3, 1)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.lblSampleDateEnd, 0, 3)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.cboMonth, 1, 1)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.lblSampleDateSatrt, 0, 1)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.dtpEnd, 1, 4)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.dtpStart, 1, 2)
        Me.TableLayoutPanel_DateTime.Controls.Add(Me.cboDateSelect, 1, 5)
        Me.TableLayoutPanel_DateTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_DateTime.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel_DateTime.Name = "TableLayoutPanel_DateTime"
        Me.TableLayoutPanel_DateTime.RowCount = 7
        Me.TableLayoutPanel_DateTime.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_DateTime.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_DateTime.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_DateTime.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_DateTime.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_DateTime.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_DateTime.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_DateTime.Size = New System.Drawing.Size(414, 145)
        Me.TableLayoutPanel_DateTime.TabIndex = 0
        '
        'btnShortcutDate_End
        '
        Me.btnShortcutDate_End.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnShortcutDate_End.Image = CType(resources.GetObject("btnShortcutDate_End.Image"), System.Drawing.Image)
        Me.btnShortcutDate_End.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShortcutDate_End.Location = New System.Drawing.Point(387, 64)
        Me.btnShortcutDate_End.Name = "btnShortcutDate_End"
        Me.btnShortcutDate_End.Size = New System.Drawing.Size(16, 16)
        Me.btnShortcutDate_End.TabIndex = 54
        Me.btnShortcutDate_End.TabStop = False
        Me.btnShortcutDate_End.Tag = ""
        Me.btnShortcutDate_End.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'cboDay2
        '
        Me.cboDay2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDay2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDay2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDay2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDay2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDay2.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cboDay2.Location = New System.Drawing.Point(99, 61)
        Me.cboDay2.Margin = New System.Windows.Forms.Padding(1)
        Me.cboDay2.Name = "cboDay2"
        Me.cboDay2.Size = New System.Drawing.Size(42, 21)
        Me.cboDay2.TabIndex = 6
        '
        'txtEndDate
        '
        Me.txtEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(199, 62)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(182, 20)
        Me.txtEndDate.TabIndex = 8
        '
        'txtStartDate
        '
        Me.txtStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(199, 6)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(182, 20)
        Me.txtStartDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(14, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 14)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Group"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboYear2
        '
        Me.cboYear2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboYear2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboYear2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboYear2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboYear2.Location = New System.Drawing.Point(143, 61)
        Me.cboYear2.Margin = New System.Windows.Forms.Padding(1)
        Me.cboYear2.Name = "cboYear2"
        Me.cboYear2.Size = New System.Drawing.Size(52, 21)
        Me.cboYear2.TabIndex = 7
        '
        'btnShortcutDate_Start
        '
        Me.btnShortcutDate_Start.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnShortcutDate_Start.Image = CType(resources.GetObject("btnShortcutDate_Start.Image"), System.Drawing.Image)
        Me.btnShortcutDate_Start.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShortcutDate_Start.Location = New System.Drawing.Point(387, 8)
        Me.btnShortcutDate_Start.Name = "btnShortcutDate_Start"
        Me.btnShortcutDate_Start.Size = New System.Drawing.Size(16, 16)
        Me.btnShortcutDate_Start.TabIndex = 52
        Me.btnShortcutDate_Start.TabStop = False
        Me.btnShortcutDate_Start.Tag = ""
        Me.btnShortcutDate_Start.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'cboDay
        '
        Me.cboDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDay.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDay.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDay.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cboDay.Location = New System.Drawing.Point(99, 5)
        Me.cboDay.Margin = New System.Windows.Forms.Padding(1)
        Me.cboDay.Name = "cboDay"
        Me.cboDay.Size = New System.Drawing.Size(42, 21)
        Me.cboDay.TabIndex = 1
        '
        'cboMonth2
        '
        Me.cboMonth2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMonth2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMonth2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMonth2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMonth2.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cboMonth2.Location = New System.Drawing.Point(55, 61)
        Me.cboMonth2.Margin = New System.Windows.Forms.Padding(1)
        Me.cboMonth2.Name = "cboMonth2"
        Me.cboMonth2.Size = New System.Drawing.Size(42, 21)
        Me.cboMonth2.TabIndex = 5
        '
        'cboYear
        '
        Me.cboYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboYear.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboYear.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboYear.Location = New System.Drawing.Point(143, 5)
        Me.cboYear.Margin = New System.Windows.Forms.Padding(1)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(52, 21)
        Me.cboYear.TabIndex = 2
        '
        'lblSampleDateEnd
        '
        Me.lblSampleDateEnd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSampleDateEnd.AutoSize = True
        Me.lblSampleDateEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleDateEnd.ForeColor = System.Drawing.Color.Black
        Me.lblSampleDateEnd.Location = New System.Drawing.Point(26, 65)
        Me.lblSampleDateEnd.Name = "lblSampleDateEnd"
        Me.lblSampleDateEnd.Size = New System.Drawing.Size(25, 14)
        Me.lblSampleDateEnd.TabIndex = 18
        Me.lblSampleDateEnd.Text = "End"
        Me.lblSampleDateEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboMonth
        '
        Me.cboMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMonth.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMonth.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMonth.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cboMonth.Location = New System.Drawing.Point(55, 5)
        Me.cboMonth.Margin = New System.Windows.Forms.Padding(1)
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Size = New System.Drawing.Size(42, 21)
        Me.cboMonth.TabIndex = 0
        '
        'lblSampleDateSatrt
        '
        Me.lblSampleDateSatrt.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSampleDateSatrt.AutoSize = True
        Me.lblSampleDateSatrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleDateSatrt.ForeColor = System.Drawing.Color.Black
        Me.lblSampleDateSatrt.Location = New System.Drawing.Point(18, 9)
        Me.lblSampleDateSatrt.Name = "lblSampleDateSatrt"
        Me.lblSampleDateSatrt.Size = New System.Drawing.Size(33, 14)
        Me.lblSampleDateSatrt.TabIndex = 17
        Me.lblSampleDateSatrt.Text = "Start"
        Me.lblSampleDateSatrt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpEnd
        '
        Me.TableLayoutPanel_DateTime.SetColumnSpan(Me.dtpEnd, 4)
        Me.dtpEnd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpEnd.CustomFormat = "MM/dd/yyyy hh:mm tt"
        Me.dtpEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(57, 89)
        Me.dtpEnd.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.dtpEnd.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(324, 20)
        Me.dtpEnd.TabIndex = 9
        '
        'dtpStart
        '
        Me.TableLayoutPanel_DateTime.SetColumnSpan(Me.dtpStart, 4)
        Me.dtpStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpStart.CustomFormat = "MM/dd/yyyy hh:mm tt"
        Me.dtpStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(57, 33)
        Me.dtpStart.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.dtpStart.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(324, 20)
        Me.dtpStart.TabIndex = 4
        '
        'cboDateSelect
        '
        Me.cboDateSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_DateTime.SetColumnSpan(Me.cboDateSelect, 4)
        Me.cboDateSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDateSelect.Location = New System.Drawing.Point(57, 117)
        Me.cboDateSelect.Name = "cboDateSelect"
        Me.cboDateSelect.Size = New System.Drawing.Size(324, 21)
        Me.cboDateSelect.TabIndex = 4
        Me.cboDateSelect.TabStop = False
        '
        'TabControl_Universe
        '
        Me.TabControl_Universe.Controls.Add(Me.tabBasic)
        Me.TabControl_Universe.Controls.Add(Me.tabSortFilter)
        Me.TabControl_Universe.Controls.Add(Me.tabLimitDepth)
        Me.TabControl_Universe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Universe.Location = New System.Drawing.Point(3, 3)
        Me.TabControl_Universe.Name = "TabControl_Universe"
        Me.TableLayoutPanel_OverAll.SetRowSpan(Me.TabControl_Universe, 5)
        Me.TabControl_Universe.SelectedIndex = 0
        Me.TabControl_Universe.Size = New System.Drawing.Size(440, 442)
        Me.TabControl_Universe.TabIndex = 12
        Me.TabControl_Universe.TabStop = False
        '
        'tabBasic
        '
        Me.tabBasic.BackColor = System.Drawing.SystemColors.Control
        Me.tabBasic.Controls.Add(Me.TableLayoutPanel_BasicTab)
        Me.tabBasic.Location = New System.Drawing.Point(4, 22)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(432, 416)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic"
        '
        'TableLayoutPanel_BasicTab
        '
        Me.TableLayoutPanel_BasicTab.ColumnCount = 1
        Me.TableLayoutPanel_BasicTab.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_BasicTab.Controls.Add(Me.grpTime, 0, 3)
        Me.TableLayoutPanel_BasicTab.Controls.Add(Me.TableLayoutPanel_Template, 0, 4)
        Me.TableLayoutPanel_BasicTab.Controls.Add(Me.grpLocation, 0, 1)
        Me.TableLayoutPanel_BasicTab.Controls.Add(Me.grpParameter, 0, 2)
        Me.TableLayoutPanel_BasicTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_BasicTab.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_BasicTab.Name = "TableLayoutPanel_BasicTab"
        Me.TableLayoutPanel_BasicTab.RowCount = 6
        Me.TableLayoutPanel_BasicTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_BasicTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel_BasicTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 116.0!))
        Me.TableLayoutPanel_BasicTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel_BasicTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel_BasicTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_BasicTab.Size = New System.Drawing.Size(426, 410)
        Me.TableLayoutPanel_BasicTab.TabIndex = 0
        '
        'TableLayoutPanel_Template
        '
        Me.TableLayoutPanel_Template.ColumnCount = 4
        Me.TableLayoutPanel_Template.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel_Template.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Template.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Template.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Template.Controls.Add(Me.lblTemplateUI_Query, 0, 0)
        Me.TableLayoutPanel_Template.Controls.Add(Me.btnSaveTemplate_Query, 3, 0)
        Me.TableLayoutPanel_Template.Controls.Add(Me.btnOpenTemplate_Query, 2, 0)
        Me.TableLayoutPanel_Template.Controls.Add(Me.cboQueryTemplate, 1, 0)
        Me.TableLayoutPanel_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Template.Location = New System.Drawing.Point(3, 377)
        Me.TableLayoutPanel_Template.Name = "TableLayoutPanel_Template"
        Me.TableLayoutPanel_Template.RowCount = 1
        Me.TableLayoutPanel_Template.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Template.Size = New System.Drawing.Size(420, 28)
        Me.TableLayoutPanel_Template.TabIndex = 16
        '
        'lblTemplateUI_Query
        '
        Me.lblTemplateUI_Query.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTemplateUI_Query.AutoSize = True
        Me.lblTemplateUI_Query.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTemplateUI_Query.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTemplateUI_Query.ForeColor = System.Drawing.Color.Black
        Me.lblTemplateUI_Query.Location = New System.Drawing.Point(28, 7)
        Me.lblTemplateUI_Query.Name = "lblTemplateUI_Query"
        Me.lblTemplateUI_Query.Size = New System.Drawing.Size(51, 13)
        Me.lblTemplateUI_Query.TabIndex = 6
        Me.lblTemplateUI_Query.Text = "Template"
        Me.lblTemplateUI_Query.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btnSaveTemplate_Query
        '
        Me.btnSaveTemplate_Query.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSaveTemplate_Query.Image = CType(resources.GetObject("btnSaveTemplate_Query.Image"), System.Drawing.Image)
        Me.btnSaveTemplate_Query.Location = New System.Drawing.Point(393, 3)
        Me.btnSaveTemplate_Query.Name = "btnSaveTemplate_Query"
        Me.btnSaveTemplate_Query.Size = New System.Drawing.Size(23, 21)
        Me.btnSaveTemplate_Query.TabIndex = 18
        Me.btnSaveTemplate_Query.TabStop = False
        '
        'btnOpenTemplate_Query
        '
        Me.btnOpenTemplate_Query.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOpenTemplate_Query.Image = CType(resources.GetObject("btnOpenTemplate_Query.Image"), System.Drawing.Image)
        Me.btnOpenTemplate_Query.Location = New System.Drawing.Point(363, 3)
        Me.btnOpenTemplate_Query.Name = "btnOpenTemplate_Query"
        Me.btnOpenTemplate_Query.Size = New System.Drawing.Size(24, 21)
        Me.btnOpenTemplate_Query.TabIndex = 17
        Me.btnOpenTemplate_Query.TabStop = False
        '
        'cboQueryTemplate
        '
        Me.cboQueryTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQueryTemplate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboQueryTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQueryTemplate.ItemHeight = 13
        Me.cboQueryTemplate.Location = New System.Drawing.Point(85, 3)
        Me.cboQueryTemplate.Name = "cboQueryTemplate"
        Me.cboQueryTemplate.Size = New System.Drawing.Size(272, 21)
        Me.cboQueryTemplate.TabIndex = 16
        Me.cboQueryTemplate.TabStop = False
        '
        'tabSortFilter
        '
        Me.tabSortFilter.BackColor = System.Drawing.SystemColors.Control
        Me.tabSortFilter.Controls.Add(Me.SplitContainer_Options_UD)
        Me.tabSortFilter.Location = New System.Drawing.Point(4, 22)
        Me.tabSortFilter.Name = "tabSortFilter"
        Me.tabSortFilter.Size = New System.Drawing.Size(432, 416)
        Me.tabSortFilter.TabIndex = 1
        Me.tabSortFilter.Text = "Options"
        '
        'SplitContainer_Options_UD
        '
        Me.SplitContainer_Options_UD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_Options_UD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_Options_UD.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_Options_UD.Name = "SplitContainer_Options_UD"
        Me.SplitContainer_Options_UD.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_Options_UD.Panel1
        '
        Me.SplitContainer_Options_UD.Panel1.Controls.Add(Me.grpSortOrder)
        '
        'SplitContainer_Options_UD.Panel2
        '
        Me.SplitContainer_Options_UD.Panel2.Controls.Add(Me.grpFilter)
        Me.SplitContainer_Options_UD.Size = New System.Drawing.Size(432, 416)
        Me.SplitContainer_Options_UD.SplitterDistance = 178
        Me.SplitContainer_Options_UD.SplitterWidth = 2
        Me.SplitContainer_Options_UD.TabIndex = 46
        '
        'grpSortOrder
        '
        Me.grpSortOrder.BackColor = System.Drawing.SystemColors.Control
        Me.grpSortOrder.Controls.Add(Me.cboSortItem1)
        Me.grpSortOrder.Controls.Add(Me.cboSortItem2)
        Me.grpSortOrder.Controls.Add(Me.lblAD5)
        Me.grpSortOrder.Controls.Add(Me.lblAD4)
        Me.grpSortOrder.Controls.Add(Me.lblAD3)
        Me.grpSortOrder.Controls.Add(Me.lblAD2)
        Me.grpSortOrder.Controls.Add(Me.lblAD1)
        Me.grpSortOrder.Controls.Add(Me.lblO5)
        Me.grpSortOrder.Controls.Add(Me.lblO4)
        Me.grpSortOrder.Controls.Add(Me.lblO3)
        Me.grpSortOrder.Controls.Add(Me.lblO2)
        Me.grpSortOrder.Controls.Add(Me.lblO1)
        Me.grpSortOrder.Controls.Add(Me.lblOrder)
        Me.grpSortOrder.Controls.Add(Me.lblSequence)
        Me.grpSortOrder.Controls.Add(Me.lblItem)
        Me.grpSortOrder.Controls.Add(Me.lblS3)
        Me.grpSortOrder.Controls.Add(Me.lblS2)
        Me.grpSortOrder.Controls.Add(Me.lblS1)
        Me.grpSortOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSortOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpSortOrder.Location = New System.Drawing.Point(14, 14)
        Me.grpSortOrder.Name = "grpSortOrder"
        Me.grpSortOrder.Size = New System.Drawing.Size(230, 152)
        Me.grpSortOrder.TabIndex = 1
        Me.grpSortOrder.TabStop = False
        Me.grpSortOrder.Text = "Sort Order"
        '
        'cboSortItem1
        '
        Me.cboSortItem1.BackColor = System.Drawing.SystemColors.Window
        Me.cboSortItem1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortItem1.DropDownWidth = 135
        Me.cboSortItem1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSortItem1.Location = New System.Drawing.Point(9, 102)
        Me.cboSortItem1.Name = "cboSortItem1"
        Me.cboSortItem1.Size = New System.Drawing.Size(88, 21)
        Me.cboSortItem1.TabIndex = 6
        '
        'cboSortItem2
        '
        Me.cboSortItem2.BackColor = System.Drawing.SystemColors.Window
        Me.cboSortItem2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortItem2.DropDownWidth = 135
        Me.cboSortItem2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSortItem2.Location = New System.Drawing.Point(9, 123)
        Me.cboSortItem2.Name = "cboSortItem2"
        Me.cboSortItem2.Size = New System.Drawing.Size(88, 21)
        Me.cboSortItem2.TabIndex = 9
        '
        'lblAD5
        '
        Me.lblAD5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAD5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAD5.ForeColor = System.Drawing.Color.Black
        Me.lblAD5.Location = New System.Drawing.Point(145, 123)
        Me.lblAD5.Name = "lblAD5"
        Me.lblAD5.Size = New System.Drawing.Size(76, 21)
        Me.lblAD5.TabIndex = 11
        Me.lblAD5.Text = "ASC"
        Me.lblAD5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAD4
        '
        Me.lblAD4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAD4.ForeColor = System.Drawing.Color.Black
        Me.lblAD4.Location = New System.Drawing.Point(145, 102)
        Me.lblAD4.Name = "lblAD4"
        Me.lblAD4.Size = New System.Drawing.Size(76, 21)
        Me.lblAD4.TabIndex = 8
        Me.lblAD4.Text = "ASC"
        Me.lblAD4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAD3
        '
        Me.lblAD3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAD3.ForeColor = System.Drawing.Color.Black
        Me.lblAD3.Location = New System.Drawing.Point(145, 81)
        Me.lblAD3.Name = "lblAD3"
        Me.lblAD3.Size = New System.Drawing.Size(76, 21)
        Me.lblAD3.TabIndex = 5
        Me.lblAD3.Text = "ASC"
        Me.lblAD3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAD2
        '
        Me.lblAD2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAD2.ForeColor = System.Drawing.Color.Black
        Me.lblAD2.Location = New System.Drawing.Point(145, 60)
        Me.lblAD2.Name = "lblAD2"
        Me.lblAD2.Size = New System.Drawing.Size(76, 21)
        Me.lblAD2.TabIndex = 3
        Me.lblAD2.Text = "ASC"
        Me.lblAD2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAD1
        '
        Me.lblAD1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAD1.ForeColor = System.Drawing.Color.Black
        Me.lblAD1.Location = New System.Drawing.Point(145, 39)
        Me.lblAD1.Name = "lblAD1"
        Me.lblAD1.Size = New System.Drawing.Size(76, 21)
        Me.lblAD1.TabIndex = 1
        Me.lblAD1.Text = "ASC"
        Me.lblAD1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblO5
        '
        Me.lblO5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblO5.Location = New System.Drawing.Point(97, 123)
        Me.lblO5.Name = "lblO5"
        Me.lblO5.Size = New System.Drawing.Size(48, 21)
        Me.lblO5.TabIndex = 10
        Me.lblO5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblO4
        '
        Me.lblO4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblO4.Location = New System.Drawing.Point(97, 102)
        Me.lblO4.Name = "lblO4"
        Me.lblO4.Size = New System.Drawing.Size(48, 21)
        Me.lblO4.TabIndex = 7
        Me.lblO4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblO3
        '
        Me.lblO3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblO3.Location = New System.Drawing.Point(97, 81)
        Me.lblO3.Name = "lblO3"
        Me.lblO3.Size = New System.Drawing.Size(48, 21)
        Me.lblO3.TabIndex = 4
        Me.lblO3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblO2
        '
        Me.lblO2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblO2.Location = New System.Drawing.Point(97, 60)
        Me.lblO2.Name = "lblO2"
        Me.lblO2.Size = New System.Drawing.Size(48, 21)
        Me.lblO2.TabIndex = 2
        Me.lblO2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblO1
        '
        Me.lblO1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblO1.Location = New System.Drawing.Point(97, 39)
        Me.lblO1.Name = "lblO1"
        Me.lblO1.Size = New System.Drawing.Size(48, 21)
        Me.lblO1.TabIndex = 0
        Me.lblO1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOrder
        '
        Me.lblOrder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOrder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder.ForeColor = System.Drawing.Color.Black
        Me.lblOrder.Location = New System.Drawing.Point(97, 18)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(48, 21)
        Me.lblOrder.TabIndex = 12
        Me.lblOrder.Text = "Order"
        Me.lblOrder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSequence
        '
        Me.lblSequence.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSequence.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSequence.ForeColor = System.Drawing.Color.Black
        Me.lblSequence.Location = New System.Drawing.Point(145, 18)
        Me.lblSequence.Name = "lblSequence"
        Me.lblSequence.Size = New System.Drawing.Size(76, 21)
        Me.lblSequence.TabIndex = 13
        Me.lblSequence.Text = "ASC / DESC"
        Me.lblSequence.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblItem.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Black
        Me.lblItem.Location = New System.Drawing.Point(9, 18)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(88, 20)
        Me.lblItem.TabIndex = 5
        Me.lblItem.Text = "Item"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblS3
        '
        Me.lblS3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblS3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS3.ForeColor = System.Drawing.Color.Black
        Me.lblS3.Location = New System.Drawing.Point(9, 81)
        Me.lblS3.Name = "lblS3"
        Me.lblS3.Size = New System.Drawing.Size(88, 20)
        Me.lblS3.TabIndex = 2
        Me.lblS3.Tag = "NumericResult"
        Me.lblS3.Text = "NumericResult"
        Me.lblS3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblS2
        '
        Me.lblS2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS2.ForeColor = System.Drawing.Color.Black
        Me.lblS2.Location = New System.Drawing.Point(9, 60)
        Me.lblS2.Name = "lblS2"
        Me.lblS2.Size = New System.Drawing.Size(88, 20)
        Me.lblS2.TabIndex = 1
        Me.lblS2.Tag = "SampleDate"
        Me.lblS2.Text = "SampleDate"
        Me.lblS2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblS1
        '
        Me.lblS1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS1.ForeColor = System.Drawing.Color.Black
        Me.lblS1.Location = New System.Drawing.Point(9, 39)
        Me.lblS1.Name = "lblS1"
        Me.lblS1.Size = New System.Drawing.Size(88, 20)
        Me.lblS1.TabIndex = 0
        Me.lblS1.Tag = "SampleLocation"
        Me.lblS1.Text = "Location"
        Me.lblS1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpFilter
        '
        Me.grpFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFilter.Controls.Add(Me.TableLayoutPanel_filters)
        Me.grpFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpFilter.Location = New System.Drawing.Point(14, 14)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Size = New System.Drawing.Size(397, 180)
        Me.grpFilter.TabIndex = 45
        Me.grpFilter.TabStop = False
        Me.grpFilter.Text = "Exclude / Include"
        '
        'TableLayoutPanel_filters
        '
        Me.TableLayoutPanel_filters.ColumnCount = 5
        Me.TableLayoutPanel_filters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel_filters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_filters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel_filters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel_filters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkNullField2, 4, 7)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFlagField2, 3, 7)
        Me.TableLayoutPanel_filters.Controls.Add(Me.cboFFFieldValue2, 1, 7)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFilterField2, 2, 7)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFlagField1, 3, 6)
        Me.TableLayoutPanel_filters.Controls.Add(Me.lblVVLItem, 0, 1)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkNullField1, 4, 6)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFlagCustomFlag, 3, 5)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFilterField1, 2, 6)
        Me.TableLayoutPanel_filters.Controls.Add(Me.Label34, 1, 1)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFlagSource, 3, 4)
        Me.TableLayoutPanel_filters.Controls.Add(Me.cboFFValueCustomFlag, 1, 5)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkNullCustomFlag, 4, 5)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFilterCustomFlag, 2, 5)
        Me.TableLayoutPanel_filters.Controls.Add(Me.Label35, 2, 1)
        Me.TableLayoutPanel_filters.Controls.Add(Me.cboFFValueSource, 1, 4)
        Me.TableLayoutPanel_filters.Controls.Add(Me.Label37, 3, 1)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFilterSource, 2, 4)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkNullSource, 4, 4)
        Me.TableLayoutPanel_filters.Controls.Add(Me.cboFFValueQualifier, 1, 3)
        Me.TableLayoutPanel_filters.Controls.Add(Me.Label42, 4, 1)
        Me.TableLayoutPanel_filters.Controls.Add(Me.cboFFValueModifier, 1, 2)
        Me.TableLayoutPanel_filters.Controls.Add(Me.lblFFNameModifier, 0, 2)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFlagModifier, 3, 2)
        Me.TableLayoutPanel_filters.Controls.Add(Me.lblFFNameQualifier, 0, 3)
        Me.TableLayoutPanel_filters.Controls.Add(Me.lblFFNameSource, 0, 4)
        Me.TableLayoutPanel_filters.Controls.Add(Me.lblFFNameCustom, 0, 5)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFlagQualifier, 3, 3)
        Me.TableLayoutPanel_filters.Controls.Add(Me.cboFFFieldName1, 0, 6)
        Me.TableLayoutPanel_filters.Controls.Add(Me.cboFFFieldName2, 0, 7)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFilterModifier, 2, 2)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkNullModifier, 4, 2)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkFilterQualifier, 2, 3)
        Me.TableLayoutPanel_filters.Controls.Add(Me.chkNullQualifier, 4, 3)
        Me.TableLayoutPanel_filters.Controls.Add(Me.cboFFFieldValue1, 1, 6)
        Me.TableLayoutPanel_filters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_filters.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel_filters.Name = "TableLayoutPanel_filters"
        Me.TableLayoutPanel_filters.RowCount = 9
        Me.TableLayoutPanel_filters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_filters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_filters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_filters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_filters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_filters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_filters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_filters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_filters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_filters.Size = New System.Drawing.Size(391, 161)
        Me.TableLayoutPanel_filters.TabIndex = 46
        '
        'chkNullField2
        '
        Me.chkNullField2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullField2.Location = New System.Drawing.Point(353, 141)
        Me.chkNullField2.Name = "chkNullField2"
        Me.chkNullField2.Size = New System.Drawing.Size(20, 16)
        Me.chkNullField2.TabIndex = 29
        '
        'chkFlagField2
        '
        Me.chkFlagField2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagField2.Location = New System.Drawing.Point(298, 141)
        Me.chkFlagField2.Name = "chkFlagField2"
        Me.chkFlagField2.Size = New System.Drawing.Size(20, 16)
        Me.chkFlagField2.TabIndex = 28
        '
        'cboFFFieldValue2
        '
        Me.cboFFFieldValue2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldValue2.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldValue2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldValue2.DropDownWidth = 175
        Me.cboFFFieldValue2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldValue2.ItemHeight = 13
        Me.cboFFFieldValue2.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFFieldValue2.Location = New System.Drawing.Point(90, 139)
        Me.cboFFFieldValue2.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldValue2.Name = "cboFFFieldValue2"
        Me.cboFFFieldValue2.Size = New System.Drawing.Size(136, 21)
        Me.cboFFFieldValue2.TabIndex = 26
        '
        'chkFilterField2
        '
        Me.chkFilterField2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterField2.Location = New System.Drawing.Point(243, 141)
        Me.chkFilterField2.Name = "chkFilterField2"
        Me.chkFilterField2.Size = New System.Drawing.Size(20, 16)
        Me.chkFilterField2.TabIndex = 27
        '
        'chkFlagField1
        '
        Me.chkFlagField1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagField1.Location = New System.Drawing.Point(298, 118)
        Me.chkFlagField1.Name = "chkFlagField1"
        Me.chkFlagField1.Size = New System.Drawing.Size(20, 16)
        Me.chkFlagField1.TabIndex = 23
        '
        'lblVVLItem
        '
        Me.lblVVLItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVVLItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblVVLItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVVLItem.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblVVLItem.ForeColor = System.Drawing.Color.Black
        Me.lblVVLItem.Location = New System.Drawing.Point(0, 0)
        Me.lblVVLItem.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVVLItem.Name = "lblVVLItem"
        Me.lblVVLItem.Size = New System.Drawing.Size(90, 23)
        Me.lblVVLItem.TabIndex = 52
        Me.lblVVLItem.Tag = "0"
        Me.lblVVLItem.Text = "Item"
        Me.lblVVLItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkNullField1
        '
        Me.chkNullField1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullField1.Location = New System.Drawing.Point(353, 118)
        Me.chkNullField1.Name = "chkNullField1"
        Me.chkNullField1.Size = New System.Drawing.Size(20, 16)
        Me.chkNullField1.TabIndex = 24
        '
        'chkFlagCustomFlag
        '
        Me.chkFlagCustomFlag.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagCustomFlag.Location = New System.Drawing.Point(298, 95)
        Me.chkFlagCustomFlag.Name = "chkFlagCustomFlag"
        Me.chkFlagCustomFlag.Size = New System.Drawing.Size(20, 16)
        Me.chkFlagCustomFlag.TabIndex = 18
        '
        'chkFilterField1
        '
        Me.chkFilterField1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterField1.Location = New System.Drawing.Point(243, 118)
        Me.chkFilterField1.Name = "chkFilterField1"
        Me.chkFilterField1.Size = New System.Drawing.Size(20, 16)
        Me.chkFilterField1.TabIndex = 22
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(90, 0)
        Me.Label34.Margin = New System.Windows.Forms.Padding(0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(136, 23)
        Me.Label34.TabIndex = 53
        Me.Label34.Text = "Value"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkFlagSource
        '
        Me.chkFlagSource.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagSource.Location = New System.Drawing.Point(298, 72)
        Me.chkFlagSource.Name = "chkFlagSource"
        Me.chkFlagSource.Size = New System.Drawing.Size(20, 16)
        Me.chkFlagSource.TabIndex = 13
        '
        'cboFFValueCustomFlag
        '
        Me.cboFFValueCustomFlag.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFValueCustomFlag.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFValueCustomFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFValueCustomFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFValueCustomFlag.ItemHeight = 13
        Me.cboFFValueCustomFlag.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFValueCustomFlag.Location = New System.Drawing.Point(90, 93)
        Me.cboFFValueCustomFlag.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFValueCustomFlag.Name = "cboFFValueCustomFlag"
        Me.cboFFValueCustomFlag.Size = New System.Drawing.Size(136, 21)
        Me.cboFFValueCustomFlag.TabIndex = 16
        '
        'chkNullCustomFlag
        '
        Me.chkNullCustomFlag.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullCustomFlag.Location = New System.Drawing.Point(353, 95)
        Me.chkNullCustomFlag.Name = "chkNullCustomFlag"
        Me.chkNullCustomFlag.Size = New System.Drawing.Size(20, 16)
        Me.chkNullCustomFlag.TabIndex = 19
        '
        'chkFilterCustomFlag
        '
        Me.chkFilterCustomFlag.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterCustomFlag.Location = New System.Drawing.Point(243, 95)
        Me.chkFilterCustomFlag.Name = "chkFilterCustomFlag"
        Me.chkFilterCustomFlag.Size = New System.Drawing.Size(20, 16)
        Me.chkFilterCustomFlag.TabIndex = 17
        '
        'Label35
        '
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(226, 0)
        Me.Label35.Margin = New System.Windows.Forms.Padding(0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(55, 23)
        Me.Label35.TabIndex = 54
        Me.Label35.Text = "Exclude"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboFFValueSource
        '
        Me.cboFFValueSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFValueSource.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFValueSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFValueSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFValueSource.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFValueSource.Location = New System.Drawing.Point(90, 70)
        Me.cboFFValueSource.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFValueSource.Name = "cboFFValueSource"
        Me.cboFFValueSource.Size = New System.Drawing.Size(136, 21)
        Me.cboFFValueSource.TabIndex = 11
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(281, 0)
        Me.Label37.Margin = New System.Windows.Forms.Padding(0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(55, 23)
        Me.Label37.TabIndex = 55
        Me.Label37.Text = "Include"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkFilterSource
        '
        Me.chkFilterSource.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterSource.Location = New System.Drawing.Point(243, 72)
        Me.chkFilterSource.Name = "chkFilterSource"
        Me.chkFilterSource.Size = New System.Drawing.Size(20, 16)
        Me.chkFilterSource.TabIndex = 12
        '
        'chkNullSource
        '
        Me.chkNullSource.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullSource.Location = New System.Drawing.Point(353, 72)
        Me.chkNullSource.Name = "chkNullSource"
        Me.chkNullSource.Size = New System.Drawing.Size(20, 16)
        Me.chkNullSource.TabIndex = 14
        '
        'cboFFValueQualifier
        '
        Me.cboFFValueQualifier.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFValueQualifier.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFValueQualifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFValueQualifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFValueQualifier.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFValueQualifier.Location = New System.Drawing.Point(90, 47)
        Me.cboFFValueQualifier.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFValueQualifier.Name = "cboFFValueQualifier"
        Me.cboFFValueQualifier.Size = New System.Drawing.Size(136, 21)
        Me.cboFFValueQualifier.TabIndex = 6
        '
        'Label42
        '
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(336, 0)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(55, 23)
        Me.Label42.TabIndex = 56
        Me.Label42.Text = "And Null"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboFFValueModifier
        '
        Me.cboFFValueModifier.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFValueModifier.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFValueModifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFValueModifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFValueModifier.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFValueModifier.Location = New System.Drawing.Point(90, 24)
        Me.cboFFValueModifier.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFValueModifier.Name = "cboFFValueModifier"
        Me.cboFFValueModifier.Size = New System.Drawing.Size(136, 21)
        Me.cboFFValueModifier.TabIndex = 1
        '
        'lblFFNameModifier
        '
        Me.lblFFNameModifier.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFFNameModifier.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFFNameModifier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFFNameModifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFFNameModifier.ForeColor = System.Drawing.Color.Black
        Me.lblFFNameModifier.Location = New System.Drawing.Point(0, 23)
        Me.lblFFNameModifier.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFFNameModifier.Name = "lblFFNameModifier"
        Me.lblFFNameModifier.Size = New System.Drawing.Size(90, 23)
        Me.lblFFNameModifier.TabIndex = 0
        Me.lblFFNameModifier.Tag = "1"
        Me.lblFFNameModifier.Text = "Modifier"
        Me.lblFFNameModifier.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkFlagModifier
        '
        Me.chkFlagModifier.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagModifier.Location = New System.Drawing.Point(298, 26)
        Me.chkFlagModifier.Name = "chkFlagModifier"
        Me.chkFlagModifier.Size = New System.Drawing.Size(20, 16)
        Me.chkFlagModifier.TabIndex = 3
        '
        'lblFFNameQualifier
        '
        Me.lblFFNameQualifier.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFFNameQualifier.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFFNameQualifier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFFNameQualifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFFNameQualifier.ForeColor = System.Drawing.Color.Black
        Me.lblFFNameQualifier.Location = New System.Drawing.Point(0, 46)
        Me.lblFFNameQualifier.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFFNameQualifier.Name = "lblFFNameQualifier"
        Me.lblFFNameQualifier.Size = New System.Drawing.Size(90, 23)
        Me.lblFFNameQualifier.TabIndex = 5
        Me.lblFFNameQualifier.Tag = "2"
        Me.lblFFNameQualifier.Text = "Qualifier"
        Me.lblFFNameQualifier.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFFNameSource
        '
        Me.lblFFNameSource.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFFNameSource.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFFNameSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFFNameSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFFNameSource.ForeColor = System.Drawing.Color.Black
        Me.lblFFNameSource.Location = New System.Drawing.Point(0, 69)
        Me.lblFFNameSource.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFFNameSource.Name = "lblFFNameSource"
        Me.lblFFNameSource.Size = New System.Drawing.Size(90, 23)
        Me.lblFFNameSource.TabIndex = 10
        Me.lblFFNameSource.Tag = "3"
        Me.lblFFNameSource.Text = "Source"
        Me.lblFFNameSource.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFFNameCustom
        '
        Me.lblFFNameCustom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFFNameCustom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFFNameCustom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFFNameCustom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFFNameCustom.ForeColor = System.Drawing.Color.Black
        Me.lblFFNameCustom.Location = New System.Drawing.Point(0, 92)
        Me.lblFFNameCustom.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFFNameCustom.Name = "lblFFNameCustom"
        Me.lblFFNameCustom.Size = New System.Drawing.Size(90, 23)
        Me.lblFFNameCustom.TabIndex = 15
        Me.lblFFNameCustom.Tag = "4"
        Me.lblFFNameCustom.Text = "Custom Flag"
        Me.lblFFNameCustom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkFlagQualifier
        '
        Me.chkFlagQualifier.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFlagQualifier.Location = New System.Drawing.Point(298, 49)
        Me.chkFlagQualifier.Name = "chkFlagQualifier"
        Me.chkFlagQualifier.Size = New System.Drawing.Size(20, 16)
        Me.chkFlagQualifier.TabIndex = 8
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
        Me.cboFFFieldName1.Location = New System.Drawing.Point(0, 116)
        Me.cboFFFieldName1.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldName1.Name = "cboFFFieldName1"
        Me.cboFFFieldName1.Size = New System.Drawing.Size(90, 21)
        Me.cboFFFieldName1.TabIndex = 20
        Me.cboFFFieldName1.Tag = "5"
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
        Me.cboFFFieldName2.Location = New System.Drawing.Point(0, 139)
        Me.cboFFFieldName2.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldName2.Name = "cboFFFieldName2"
        Me.cboFFFieldName2.Size = New System.Drawing.Size(90, 21)
        Me.cboFFFieldName2.TabIndex = 25
        Me.cboFFFieldName2.Tag = "6"
        '
        'chkFilterModifier
        '
        Me.chkFilterModifier.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterModifier.Location = New System.Drawing.Point(243, 26)
        Me.chkFilterModifier.Name = "chkFilterModifier"
        Me.chkFilterModifier.Size = New System.Drawing.Size(20, 16)
        Me.chkFilterModifier.TabIndex = 2
        '
        'chkNullModifier
        '
        Me.chkNullModifier.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullModifier.Location = New System.Drawing.Point(353, 26)
        Me.chkNullModifier.Name = "chkNullModifier"
        Me.chkNullModifier.Size = New System.Drawing.Size(20, 16)
        Me.chkNullModifier.TabIndex = 4
        '
        'chkFilterQualifier
        '
        Me.chkFilterQualifier.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkFilterQualifier.Location = New System.Drawing.Point(243, 49)
        Me.chkFilterQualifier.Name = "chkFilterQualifier"
        Me.chkFilterQualifier.Size = New System.Drawing.Size(20, 16)
        Me.chkFilterQualifier.TabIndex = 7
        '
        'chkNullQualifier
        '
        Me.chkNullQualifier.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkNullQualifier.Location = New System.Drawing.Point(353, 49)
        Me.chkNullQualifier.Name = "chkNullQualifier"
        Me.chkNullQualifier.Size = New System.Drawing.Size(20, 16)
        Me.chkNullQualifier.TabIndex = 9
        '
        'cboFFFieldValue1
        '
        Me.cboFFFieldValue1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFFFieldValue1.BackColor = System.Drawing.SystemColors.Window
        Me.cboFFFieldValue1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFFFieldValue1.DropDownWidth = 175
        Me.cboFFFieldValue1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFFFieldValue1.ItemHeight = 13
        Me.cboFFFieldValue1.Items.AddRange(New Object() {"All", "None"})
        Me.cboFFFieldValue1.Location = New System.Drawing.Point(90, 116)
        Me.cboFFFieldValue1.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFFFieldValue1.Name = "cboFFFieldValue1"
        Me.cboFFFieldValue1.Size = New System.Drawing.Size(136, 21)
        Me.cboFFFieldValue1.TabIndex = 21
        '
        'tabLimitDepth
        '
        Me.tabLimitDepth.BackColor = System.Drawing.SystemColors.Control
        Me.tabLimitDepth.Controls.Add(Me.SplitContainer_MoreOptions_UD)
        Me.tabLimitDepth.Location = New System.Drawing.Point(4, 22)
        Me.tabLimitDepth.Name = "tabLimitDepth"
        Me.tabLimitDepth.Size = New System.Drawing.Size(432, 416)
        Me.tabLimitDepth.TabIndex = 2
        Me.tabLimitDepth.Text = "More Options"
        '
        'SplitContainer_MoreOptions_UD
        '
        Me.SplitContainer_MoreOptions_UD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_MoreOptions_UD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_MoreOptions_UD.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_MoreOptions_UD.Name = "SplitContainer_MoreOptions_UD"
        Me.SplitContainer_MoreOptions_UD.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_MoreOptions_UD.Panel1
        '
        Me.SplitContainer_MoreOptions_UD.Panel1.Controls.Add(Me.grpLimits)
        '
        'SplitContainer_MoreOptions_UD.Panel2
        '
        Me.SplitContainer_MoreOptions_UD.Panel2.Controls.Add(Me.grpOthers)
        Me.SplitContainer_MoreOptions_UD.Panel2.Controls.Add(Me.grpDepth)
        Me.SplitContainer_MoreOptions_UD.Size = New System.Drawing.Size(432, 416)
        Me.SplitContainer_MoreOptions_UD.SplitterDistance = 208
        Me.SplitContainer_MoreOptions_UD.SplitterWidth = 2
        Me.SplitContainer_MoreOptions_UD.TabIndex = 0
        '
        'grpLimits
        '
        Me.grpLimits.Controls.Add(Me.chkLimitsWeight)
        Me.grpLimits.Controls.Add(Me.cboLimitsMedium)
        Me.grpLimits.Controls.Add(Me.Label33)
        Me.grpLimits.Controls.Add(Me.txtLimitsWeight)
        Me.grpLimits.Controls.Add(Me.cboLimitsName)
        Me.grpLimits.Controls.Add(Me.optLimitsPotential)
        Me.grpLimits.Controls.Add(Me.optLimitsActual)
        Me.grpLimits.Controls.Add(Me.Label32)
        Me.grpLimits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpLimits.Location = New System.Drawing.Point(15, 14)
        Me.grpLimits.Name = "grpLimits"
        Me.grpLimits.Size = New System.Drawing.Size(344, 150)
        Me.grpLimits.TabIndex = 3
        Me.grpLimits.TabStop = False
        Me.grpLimits.Text = "Limit Exceeds"
        '
        'chkLimitsWeight
        '
        Me.chkLimitsWeight.BackColor = System.Drawing.SystemColors.Control
        Me.chkLimitsWeight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLimitsWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLimitsWeight.ForeColor = System.Drawing.Color.Black
        Me.chkLimitsWeight.Location = New System.Drawing.Point(14, 48)
        Me.chkLimitsWeight.Name = "chkLimitsWeight"
        Me.chkLimitsWeight.Size = New System.Drawing.Size(64, 20)
        Me.chkLimitsWeight.TabIndex = 54
        Me.chkLimitsWeight.TabStop = False
        Me.chkLimitsWeight.Text = "Multiple"
        Me.chkLimitsWeight.UseVisualStyleBackColor = False
        '
        'cboLimitsMedium
        '
        Me.cboLimitsMedium.BackColor = System.Drawing.SystemColors.Control
        Me.cboLimitsMedium.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLimitsMedium.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboLimitsMedium.ItemHeight = 13
        Me.cboLimitsMedium.Location = New System.Drawing.Point(62, 117)
        Me.cboLimitsMedium.Name = "cboLimitsMedium"
        Me.cboLimitsMedium.Size = New System.Drawing.Size(142, 21)
        Me.cboLimitsMedium.TabIndex = 5
        '
        'Label33
        '
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(14, 117)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(48, 20)
        Me.Label33.TabIndex = 53
        Me.Label33.Text = "Medium"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLimitsWeight
        '
        Me.txtLimitsWeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimitsWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitsWeight.Location = New System.Drawing.Point(89, 48)
        Me.txtLimitsWeight.Name = "txtLimitsWeight"
        Me.txtLimitsWeight.Size = New System.Drawing.Size(71, 20)
        Me.txtLimitsWeight.TabIndex = 3
        Me.txtLimitsWeight.Text = "1.00"
        Me.txtLimitsWeight.Visible = False
        '
        'cboLimitsName
        '
        Me.cboLimitsName.BackColor = System.Drawing.SystemColors.Window
        Me.cboLimitsName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLimitsName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboLimitsName.ItemHeight = 13
        Me.cboLimitsName.Location = New System.Drawing.Point(14, 96)
        Me.cboLimitsName.Name = "cboLimitsName"
        Me.cboLimitsName.Size = New System.Drawing.Size(314, 21)
        Me.cboLimitsName.TabIndex = 4
        '
        'optLimitsPotential
        '
        Me.optLimitsPotential.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optLimitsPotential.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optLimitsPotential.ForeColor = System.Drawing.Color.Black
        Me.optLimitsPotential.Location = New System.Drawing.Point(89, 22)
        Me.optLimitsPotential.Name = "optLimitsPotential"
        Me.optLimitsPotential.Size = New System.Drawing.Size(98, 16)
        Me.optLimitsPotential.TabIndex = 1
        Me.optLimitsPotential.TabStop = True
        Me.optLimitsPotential.Text = "Potential"
        '
        'optLimitsActual
        '
        Me.optLimitsActual.Checked = True
        Me.optLimitsActual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optLimitsActual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optLimitsActual.ForeColor = System.Drawing.Color.Black
        Me.optLimitsActual.Location = New System.Drawing.Point(14, 22)
        Me.optLimitsActual.Name = "optLimitsActual"
        Me.optLimitsActual.Size = New System.Drawing.Size(56, 16)
        Me.optLimitsActual.TabIndex = 0
        Me.optLimitsActual.TabStop = True
        Me.optLimitsActual.Text = "Actual"
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(14, 75)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(312, 21)
        Me.Label32.TabIndex = 50
        Me.Label32.Text = "Regulation name"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpOthers
        '
        Me.grpOthers.Controls.Add(Me.Label31)
        Me.grpOthers.Controls.Add(Me.txtSetNumMin)
        Me.grpOthers.Controls.Add(Me.txtSetNumMax)
        Me.grpOthers.Controls.Add(Me.Label30)
        Me.grpOthers.Controls.Add(Me.Label29)
        Me.grpOthers.Controls.Add(Me.Label27)
        Me.grpOthers.Controls.Add(Me.Label28)
        Me.grpOthers.Controls.Add(Me.txtSetGrapMax)
        Me.grpOthers.Controls.Add(Me.txtSetGrapMin)
        Me.grpOthers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpOthers.Location = New System.Drawing.Point(155, 14)
        Me.grpOthers.Name = "grpOthers"
        Me.grpOthers.Size = New System.Drawing.Size(204, 150)
        Me.grpOthers.TabIndex = 0
        Me.grpOthers.TabStop = False
        Me.grpOthers.Text = "Others"
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(12, 20)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(52, 20)
        Me.Label31.TabIndex = 41
        Me.Label31.Text = "Set Limit"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSetNumMin
        '
        Me.txtSetNumMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtSetNumMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetNumMin.Location = New System.Drawing.Point(120, 40)
        Me.txtSetNumMin.Name = "txtSetNumMin"
        Me.txtSetNumMin.Size = New System.Drawing.Size(56, 20)
        Me.txtSetNumMin.TabIndex = 1
        Me.txtSetNumMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSetNumMax
        '
        Me.txtSetNumMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtSetNumMax.Location = New System.Drawing.Point(64, 40)
        Me.txtSetNumMax.Name = "txtSetNumMax"
        Me.txtSetNumMax.Size = New System.Drawing.Size(56, 20)
        Me.txtSetNumMax.TabIndex = 0
        Me.txtSetNumMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(64, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(56, 20)
        Me.Label30.TabIndex = 33
        Me.Label30.Text = "Max"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(120, 20)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(56, 20)
        Me.Label29.TabIndex = 34
        Me.Label29.Text = "Min"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(12, 60)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(52, 20)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Graphic"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(12, 40)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(52, 20)
        Me.Label28.TabIndex = 35
        Me.Label28.Text = "Numeric"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSetGrapMax
        '
        Me.txtSetGrapMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtSetGrapMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetGrapMax.Location = New System.Drawing.Point(64, 60)
        Me.txtSetGrapMax.Name = "txtSetGrapMax"
        Me.txtSetGrapMax.Size = New System.Drawing.Size(56, 20)
        Me.txtSetGrapMax.TabIndex = 2
        Me.txtSetGrapMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSetGrapMin
        '
        Me.txtSetGrapMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtSetGrapMin.Location = New System.Drawing.Point(120, 60)
        Me.txtSetGrapMin.Name = "txtSetGrapMin"
        Me.txtSetGrapMin.Size = New System.Drawing.Size(56, 20)
        Me.txtSetGrapMin.TabIndex = 3
        Me.txtSetGrapMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grpDepth
        '
        Me.grpDepth.Controls.Add(Me.Label7)
        Me.grpDepth.Controls.Add(Me.Label8)
        Me.grpDepth.Controls.Add(Me.txtDepthBottom)
        Me.grpDepth.Controls.Add(Me.txtDepthTop)
        Me.grpDepth.Controls.Add(Me.optDepthPartial)
        Me.grpDepth.Controls.Add(Me.optDepthWhole)
        Me.grpDepth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpDepth.Location = New System.Drawing.Point(14, 14)
        Me.grpDepth.Name = "grpDepth"
        Me.grpDepth.Size = New System.Drawing.Size(131, 152)
        Me.grpDepth.TabIndex = 2
        Me.grpDepth.TabStop = False
        Me.grpDepth.Text = "Depth Query"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(10, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 20)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Bottom"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(10, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 20)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Top"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDepthBottom
        '
        Me.txtDepthBottom.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthBottom.Location = New System.Drawing.Point(56, 104)
        Me.txtDepthBottom.Name = "txtDepthBottom"
        Me.txtDepthBottom.Size = New System.Drawing.Size(60, 20)
        Me.txtDepthBottom.TabIndex = 3
        '
        'txtDepthTop
        '
        Me.txtDepthTop.BackColor = System.Drawing.SystemColors.Window
        Me.txtDepthTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthTop.Location = New System.Drawing.Point(56, 84)
        Me.txtDepthTop.Name = "txtDepthTop"
        Me.txtDepthTop.Size = New System.Drawing.Size(60, 20)
        Me.txtDepthTop.TabIndex = 2
        '
        'optDepthPartial
        '
        Me.optDepthPartial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDepthPartial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDepthPartial.ForeColor = System.Drawing.Color.Black
        Me.optDepthPartial.Location = New System.Drawing.Point(11, 52)
        Me.optDepthPartial.Name = "optDepthPartial"
        Me.optDepthPartial.Size = New System.Drawing.Size(56, 16)
        Me.optDepthPartial.TabIndex = 1
        Me.optDepthPartial.TabStop = True
        Me.optDepthPartial.Text = "Partial"
        '
        'optDepthWhole
        '
        Me.optDepthWhole.Checked = True
        Me.optDepthWhole.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDepthWhole.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDepthWhole.ForeColor = System.Drawing.Color.Black
        Me.optDepthWhole.Location = New System.Drawing.Point(11, 28)
        Me.optDepthWhole.Name = "optDepthWhole"
        Me.optDepthWhole.Size = New System.Drawing.Size(56, 16)
        Me.optDepthWhole.TabIndex = 0
        Me.optDepthWhole.TabStop = True
        Me.optDepthWhole.Text = "Whole"
        '
        'btnSeeResults
        '
        Me.btnSeeResults.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSeeResults.BackColor = System.Drawing.SystemColors.Control
        Me.btnSeeResults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSeeResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnSeeResults.ForeColor = System.Drawing.Color.Black
        Me.ErrorProvider1.SetIconAlignment(Me.btnSeeResults, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.btnSeeResults.Location = New System.Drawing.Point(461, 419)
        Me.btnSeeResults.Margin = New System.Windows.Forms.Padding(3, 3, 5, 3)
        Me.btnSeeResults.Name = "btnSeeResults"
        Me.btnSeeResults.Size = New System.Drawing.Size(68, 22)
        Me.btnSeeResults.TabIndex = 0
        Me.btnSeeResults.Text = "&Result"
        Me.btnSeeResults.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.Black
        Me.ErrorProvider1.SetIconAlignment(Me.btnRefresh, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.btnRefresh.Location = New System.Drawing.Point(461, 347)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(3, 3, 5, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(68, 22)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Re&load"
        '
        'btnSeeGraph
        '
        Me.btnSeeGraph.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSeeGraph.BackColor = System.Drawing.SystemColors.Control
        Me.btnSeeGraph.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSeeGraph.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnSeeGraph.ForeColor = System.Drawing.Color.Black
        Me.ErrorProvider1.SetIconAlignment(Me.btnSeeGraph, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.btnSeeGraph.Location = New System.Drawing.Point(461, 383)
        Me.btnSeeGraph.Margin = New System.Windows.Forms.Padding(3, 3, 5, 3)
        Me.btnSeeGraph.Name = "btnSeeGraph"
        Me.btnSeeGraph.Size = New System.Drawing.Size(68, 22)
        Me.btnSeeGraph.TabIndex = 1
        Me.btnSeeGraph.Text = "&Graph"
        Me.btnSeeGraph.UseVisualStyleBackColor = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnMoreOptions
        '
        Me.btnMoreOptions.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnMoreOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoreOptions.ForeColor = System.Drawing.Color.Black
        Me.ErrorProvider1.SetIconAlignment(Me.btnMoreOptions, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.btnMoreOptions.Image = CType(resources.GetObject("btnMoreOptions.Image"), System.Drawing.Image)
        Me.btnMoreOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMoreOptions.Location = New System.Drawing.Point(461, 311)
        Me.btnMoreOptions.Margin = New System.Windows.Forms.Padding(3, 3, 5, 3)
        Me.btnMoreOptions.Name = "btnMoreOptions"
        Me.btnMoreOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnMoreOptions.TabIndex = 3
        Me.btnMoreOptions.Text = "Options ..."
        Me.btnMoreOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HelpProvider_Query
        '
        Me.HelpProvider_Query.HelpNamespace = "C:\Bratador\Work\GEMS\GEMS\help.chm"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'ctxShowMoreSiteInfo
        '
        Me.ctxShowMoreSiteInfo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAlias, Me.cmnuSampleDateRange_byL, Me.MenuItem3, Me.cmnuLocationDescription, Me.cmnuCoordinates, Me.MenuItem2, Me.mnuSearchWeb})
        '
        'mnuAlias
        '
        Me.mnuAlias.Index = 0
        Me.mnuAlias.Text = "Alias List"
        '
        'cmnuSampleDateRange_byL
        '
        Me.cmnuSampleDateRange_byL.Index = 1
        Me.cmnuSampleDateRange_byL.Text = "Sample Date Range"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'cmnuLocationDescription
        '
        Me.cmnuLocationDescription.Index = 3
        Me.cmnuLocationDescription.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLocDecriptionDetails})
        Me.cmnuLocationDescription.Text = "Description"
        '
        'cmnuLocDecriptionDetails
        '
        Me.cmnuLocDecriptionDetails.Index = 0
        Me.cmnuLocDecriptionDetails.Text = "  "
        '
        'cmnuCoordinates
        '
        Me.cmnuCoordinates.Index = 4
        Me.cmnuCoordinates.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCoordinatesName, Me.MenuItem26, Me.cmnuCoordinatesEast, Me.cmnuCoordinatesNorth})
        Me.cmnuCoordinates.Text = "Coordinates"
        '
        'cmnuCoordinatesName
        '
        Me.cmnuCoordinatesName.Index = 0
        Me.cmnuCoordinatesName.Tag = "Coordinates Name"
        Me.cmnuCoordinatesName.Text = "Coordinates Name"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 1
        Me.MenuItem26.Text = "-"
        '
        'cmnuCoordinatesEast
        '
        Me.cmnuCoordinatesEast.Index = 2
        Me.cmnuCoordinatesEast.Tag = "East (X)"
        Me.cmnuCoordinatesEast.Text = "East (X)"
        '
        'cmnuCoordinatesNorth
        '
        Me.cmnuCoordinatesNorth.Index = 3
        Me.cmnuCoordinatesNorth.Tag = "North (Y)"
        Me.cmnuCoordinatesNorth.Text = "North (Y)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'mnuSearchWeb
        '
        Me.mnuSearchWeb.Index = 6
        Me.mnuSearchWeb.Text = "Search online"
        '
        'ctxGroupOptions_Location
        '
        Me.ctxGroupOptions_Location.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCreateNewGroupOfLocation, Me.cmnuDeleteSelectedGroup_Location, Me.MenuItem13, Me.cmnuEditGroup_Location, Me.cmnuSelectFromGroupPartially_Location, Me.MenuItem15, Me.cmnuShowPath_L, Me.cmnuViewGroup_Location, Me.MenuItem16, Me.cmnuFilterLocation, Me.cmnuShortcutManageLocation})
        '
        'cmnuCreateNewGroupOfLocation
        '
        Me.cmnuCreateNewGroupOfLocation.Index = 0
        Me.cmnuCreateNewGroupOfLocation.Text = "Create a new group"
        '
        'cmnuDeleteSelectedGroup_Location
        '
        Me.cmnuDeleteSelectedGroup_Location.Index = 1
        Me.cmnuDeleteSelectedGroup_Location.Text = "Delete selected group"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 2
        Me.MenuItem13.Text = "-"
        '
        'cmnuEditGroup_Location
        '
        Me.cmnuEditGroup_Location.Index = 3
        Me.cmnuEditGroup_Location.Text = "Edit group"
        '
        'cmnuSelectFromGroupPartially_Location
        '
        Me.cmnuSelectFromGroupPartially_Location.Index = 4
        Me.cmnuSelectFromGroupPartially_Location.Text = "Select from group "
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 5
        Me.MenuItem15.Text = "-"
        '
        'cmnuShowPath_L
        '
        Me.cmnuShowPath_L.Index = 6
        Me.cmnuShowPath_L.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuShowFullPath_L})
        Me.cmnuShowPath_L.Text = "Path"
        '
        'cmnuShowFullPath_L
        '
        Me.cmnuShowFullPath_L.Index = 0
        Me.cmnuShowFullPath_L.Text = ""
        '
        'cmnuViewGroup_Location
        '
        Me.cmnuViewGroup_Location.Index = 7
        Me.cmnuViewGroup_Location.Text = "View all group items"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 8
        Me.MenuItem16.Text = "-"
        '
        'cmnuFilterLocation
        '
        Me.cmnuFilterLocation.Index = 9
        Me.cmnuFilterLocation.Text = "Turn group filter on"
        '
        'cmnuShortcutManageLocation
        '
        Me.cmnuShortcutManageLocation.Index = 10
        Me.cmnuShortcutManageLocation.Text = "Manage shortcut menu"
        '
        'ctxGroupOptions_Parameter
        '
        Me.ctxGroupOptions_Parameter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCreateNewGroupOfParameter, Me.cmnuDeleteSelectedGroup_Parameter, Me.MenuItem10, Me.cmnuEditGroup_Parameter, Me.cmnuSelectFromGroupPartially_Parameter, Me.MenuItem5, Me.cmnuShowPath, Me.cmnuViewGroup_Parameter, Me.MenuItem7, Me.cmnuFilterParameter, Me.cmnuShortcutManageParameter})
        '
        'cmnuCreateNewGroupOfParameter
        '
        Me.cmnuCreateNewGroupOfParameter.Index = 0
        Me.cmnuCreateNewGroupOfParameter.Text = "Create a new group"
        '
        'cmnuDeleteSelectedGroup_Parameter
        '
        Me.cmnuDeleteSelectedGroup_Parameter.Index = 1
        Me.cmnuDeleteSelectedGroup_Parameter.Text = "Delete selected group"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.Text = "-"
        '
        'cmnuEditGroup_Parameter
        '
        Me.cmnuEditGroup_Parameter.Index = 3
        Me.cmnuEditGroup_Parameter.Text = "Edit selected group"
        '
        'cmnuSelectFromGroupPartially_Parameter
        '
        Me.cmnuSelectFromGroupPartially_Parameter.Index = 4
        Me.cmnuSelectFromGroupPartially_Parameter.Text = "Select from group "
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'cmnuShowPath
        '
        Me.cmnuShowPath.Index = 6
        Me.cmnuShowPath.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuParameterGroupPath})
        Me.cmnuShowPath.Text = "Path"
        '
        'cmnuParameterGroupPath
        '
        Me.cmnuParameterGroupPath.Index = 0
        Me.cmnuParameterGroupPath.Text = ""
        '
        'cmnuViewGroup_Parameter
        '
        Me.cmnuViewGroup_Parameter.Index = 7
        Me.cmnuViewGroup_Parameter.Text = "View all group items"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        '
        'cmnuFilterParameter
        '
        Me.cmnuFilterParameter.Index = 9
        Me.cmnuFilterParameter.Text = "Turn group filter on"
        '
        'cmnuShortcutManageParameter
        '
        Me.cmnuShortcutManageParameter.Index = 10
        Me.cmnuShortcutManageParameter.Text = "Manage shortcut menu"
        '
        'ctxShowMoreParameterInfo
        '
        Me.ctxShowMoreParameterInfo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOtherNames, Me.mnuCAS, Me.cmnuSampleDateRange_byP, Me.MenuItem1, Me.mnuWeb})
        '
        'mnuOtherNames
        '
        Me.mnuOtherNames.Index = 0
        Me.mnuOtherNames.Text = "Parameter Name"
        '
        'mnuCAS
        '
        Me.mnuCAS.Index = 1
        Me.mnuCAS.Text = "CAS Number"
        '
        'cmnuSampleDateRange_byP
        '
        Me.cmnuSampleDateRange_byP.Index = 2
        Me.cmnuSampleDateRange_byP.Text = "Sample Date Range"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'mnuWeb
        '
        Me.mnuWeb.Index = 4
        Me.mnuWeb.Text = "Search online"
        '
        'ctxSampleDate
        '
        Me.ctxSampleDate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSampleDateRange_byPandL, Me.MenuItem9, Me.cmnuShowDateAndTime, Me.cmnuShowDateOnly, Me.MenuItem11, Me.cmnuPresetDateTimeRange, Me.MenuItem23, Me.cmnuCreateSampleDateGroup, Me.MenuItem28, Me.cmnuRefreshSampleDate, Me.cmnuShortcutManageSampleDate})
        '
        'cmnuSampleDateRange_byPandL
        '
        Me.cmnuSampleDateRange_byPandL.Index = 0
        Me.cmnuSampleDateRange_byPandL.Text = "Sample Date Range"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "-"
        '
        'cmnuShowDateAndTime
        '
        Me.cmnuShowDateAndTime.Checked = True
        Me.cmnuShowDateAndTime.Index = 2
        Me.cmnuShowDateAndTime.Text = "Show Date and Time"
        '
        'cmnuShowDateOnly
        '
        Me.cmnuShowDateOnly.Index = 3
        Me.cmnuShowDateOnly.Text = "Show Date Only"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 4
        Me.MenuItem11.Text = "-"
        '
        'cmnuPresetDateTimeRange
        '
        Me.cmnuPresetDateTimeRange.Index = 5
        Me.cmnuPresetDateTimeRange.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSampleDate_Day, Me.cmnuSampleDate_Week, Me.cmnuSampleDate_Month, Me.cmnuSampleDate_Quarter, Me.cmnuSampleDate_Year, Me.MenuItem19, Me.cmnuSampleDate_Day_Until, Me.cmnuSampleDate_Week_Until, Me.cmnuSampleDate_Month_Until, Me.cmnuSampleDate_Quarter_Until, Me.cmnuSampleDate_Year_Until})
        Me.cmnuPresetDateTimeRange.Text = "Set Date/Time Range"
        '
        'cmnuSampleDate_Day
        '
        Me.cmnuSampleDate_Day.Index = 0
        Me.cmnuSampleDate_Day.Text = "Select Current Day"
        '
        'cmnuSampleDate_Week
        '
        Me.cmnuSampleDate_Week.Index = 1
        Me.cmnuSampleDate_Week.Text = "Select Current Week"
        '
        'cmnuSampleDate_Month
        '
        Me.cmnuSampleDate_Month.Index = 2
        Me.cmnuSampleDate_Month.Text = "Select Current Month"
        '
        'cmnuSampleDate_Quarter
        '
        Me.cmnuSampleDate_Quarter.Index = 3
        Me.cmnuSampleDate_Quarter.Text = "Select Current Quarter"
        '
        'cmnuSampleDate_Year
        '
        Me.cmnuSampleDate_Year.Index = 4
        Me.cmnuSampleDate_Year.Text = "Select Current Year"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 5
        Me.MenuItem19.Text = "-"
        '
        'cmnuSampleDate_Day_Until
        '
        Me.cmnuSampleDate_Day_Until.Index = 6
        Me.cmnuSampleDate_Day_Until.Text = "Select Current Day until"
        '
        'cmnuSampleDate_Week_Until
        '
        Me.cmnuSampleDate_Week_Until.Index = 7
        Me.cmnuSampleDate_Week_Until.Text = "Select Current Week until"
        '
        'cmnuSampleDate_Month_Until
        '
        Me.cmnuSampleDate_Month_Until.Index = 8
        Me.cmnuSampleDate_Month_Until.Text = "Select Current Month until"
        '
        'cmnuSampleDate_Quarter_Until
        '
        Me.cmnuSampleDate_Quarter_Until.Index = 9
        Me.cmnuSampleDate_Quarter_Until.Text = "Select Current Quarter until"
        '
        'cmnuSampleDate_Year_Until
        '
        Me.cmnuSampleDate_Year_Until.Index = 10
        Me.cmnuSampleDate_Year_Until.Text = "Select Current Year until"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 6
        Me.MenuItem23.Text = "-"
        '
        'cmnuCreateSampleDateGroup
        '
        Me.cmnuCreateSampleDateGroup.Index = 7
        Me.cmnuCreateSampleDateGroup.Text = "Create a New Sample Date Group"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 8
        Me.MenuItem28.Text = "-"
        '
        'cmnuRefreshSampleDate
        '
        Me.cmnuRefreshSampleDate.Index = 9
        Me.cmnuRefreshSampleDate.Text = "Refresh"
        '
        'cmnuShortcutManageSampleDate
        '
        Me.cmnuShortcutManageSampleDate.Index = 10
        Me.cmnuShortcutManageSampleDate.Text = "Manage shortcut menu"
        '
        'ctxSelectFFField
        '
        Me.ctxSelectFFField.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuMModifier, Me.cmnuMQualifier, Me.cmnuMSource, Me.cmnuMCustomFlag, Me.cmnuMField1, Me.cmnuMField2, Me.MenuItem20, Me.cmnuSetConditions, Me.MenuItem12, Me.cmnuResetAllFilters, Me.cmnuResetSingleField})
        '
        'cmnuMModifier
        '
        Me.cmnuMModifier.Index = 0
        Me.cmnuMModifier.Text = "Multiple Modifier"
        '
        'cmnuMQualifier
        '
        Me.cmnuMQualifier.Index = 1
        Me.cmnuMQualifier.Text = "Multiple Qualifier"
        '
        'cmnuMSource
        '
        Me.cmnuMSource.Index = 2
        Me.cmnuMSource.Text = "Multiple Source"
        '
        'cmnuMCustomFlag
        '
        Me.cmnuMCustomFlag.Index = 3
        Me.cmnuMCustomFlag.Text = "Multiple CustomFlag"
        '
        'cmnuMField1
        '
        Me.cmnuMField1.Index = 4
        Me.cmnuMField1.Text = "Multiple Field1"
        '
        'cmnuMField2
        '
        Me.cmnuMField2.Index = 5
        Me.cmnuMField2.Text = "Multiple Field2"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 6
        Me.MenuItem20.Text = "-"
        '
        'cmnuSetConditions
        '
        Me.cmnuSetConditions.Index = 7
        Me.cmnuSetConditions.Text = "Set Conditions"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 8
        Me.MenuItem12.Text = "-"
        '
        'cmnuResetAllFilters
        '
        Me.cmnuResetAllFilters.Index = 9
        Me.cmnuResetAllFilters.Text = "Reset All"
        '
        'cmnuResetSingleField
        '
        Me.cmnuResetSingleField.Index = 10
        Me.cmnuResetSingleField.Text = "Reset Field"
        '
        'OpenFileDialog1
        '
        '
        'SaveFileDialog1
        '
        '
        'ctxTemplate
        '
        Me.ctxTemplate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddTemplate, Me.cmnuDeletTemplate, Me.MenuItem18, Me.cmnuTemplateSetAsDefault, Me.cmnuClearDefault, Me.MenuItem22, Me.cmnuShowTemplatePath, Me.cmnuTemplateEdit})
        '
        'cmnuAddTemplate
        '
        Me.cmnuAddTemplate.Index = 0
        Me.cmnuAddTemplate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddTemplateAsXML, Me.cmnuSaveCurrentAsTemplate})
        Me.cmnuAddTemplate.Text = "Add New"
        '
        'cmnuAddTemplateAsXML
        '
        Me.cmnuAddTemplateAsXML.Index = 0
        Me.cmnuAddTemplateAsXML.Text = "From Existing Template"
        '
        'cmnuSaveCurrentAsTemplate
        '
        Me.cmnuSaveCurrentAsTemplate.Index = 1
        Me.cmnuSaveCurrentAsTemplate.Text = "Save Current As"
        '
        'cmnuDeletTemplate
        '
        Me.cmnuDeletTemplate.Index = 1
        Me.cmnuDeletTemplate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTemplateDeleteFromList, Me.cmnuTemplateDeleteFile})
        Me.cmnuDeletTemplate.Text = "Delete"
        '
        'cmnuTemplateDeleteFromList
        '
        Me.cmnuTemplateDeleteFromList.Index = 0
        Me.cmnuTemplateDeleteFromList.Text = "From List"
        '
        'cmnuTemplateDeleteFile
        '
        Me.cmnuTemplateDeleteFile.Index = 1
        Me.cmnuTemplateDeleteFile.Text = "From List and Template File"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "-"
        '
        'cmnuTemplateSetAsDefault
        '
        Me.cmnuTemplateSetAsDefault.Index = 3
        Me.cmnuTemplateSetAsDefault.Text = "Set As Default"
        '
        'cmnuClearDefault
        '
        Me.cmnuClearDefault.Index = 4
        Me.cmnuClearDefault.Text = "Clear Default"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 5
        Me.MenuItem22.Text = "-"
        '
        'cmnuShowTemplatePath
        '
        Me.cmnuShowTemplatePath.Index = 6
        Me.cmnuShowTemplatePath.Text = "Path"
        '
        'cmnuTemplateEdit
        '
        Me.cmnuTemplateEdit.Index = 7
        Me.cmnuTemplateEdit.Text = "Edit"
        '
        'ctxMoreOptions
        '
        Me.ctxMoreOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuShowFieldSelector, Me.cmnuGraphOptions, Me.cmnuSidePanel, Me.cmnuSetFieldFilter, Me.MenuItem8, Me.cmnuViewAllResults, Me.cmnuReviewSQL, Me.MenuItem6, Me.cmnuClear})
        '
        'cmnuShowFieldSelector
        '
        Me.cmnuShowFieldSelector.Index = 0
        Me.cmnuShowFieldSelector.Text = "Select Columns to Show and Export"
        '
        'cmnuGraphOptions
        '
        Me.cmnuGraphOptions.Index = 1
        Me.cmnuGraphOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGrapgFieldOptionsX, Me.cmnuGrapgFieldOptionsY, Me.cmnuGrapgFieldOptionsLocation, Me.MenuItem17, Me.cmnuDataPointOptions})
        Me.cmnuGraphOptions.Text = "Graph Options"
        '
        'cmnuGrapgFieldOptionsX
        '
        Me.cmnuGrapgFieldOptionsX.Index = 0
        Me.cmnuGrapgFieldOptionsX.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSampleDate, Me.MenuItem24, Me.cmnuOtherFieldX})
        Me.cmnuGrapgFieldOptionsX.Text = "Graphing Field (X)"
        '
        'cmnuSampleDate
        '
        Me.cmnuSampleDate.Checked = True
        Me.cmnuSampleDate.Index = 0
        Me.cmnuSampleDate.RadioCheck = True
        Me.cmnuSampleDate.Text = "SampleDate"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 1
        Me.MenuItem24.Text = "-"
        '
        'cmnuOtherFieldX
        '
        Me.cmnuOtherFieldX.Index = 2
        Me.cmnuOtherFieldX.RadioCheck = True
        Me.cmnuOtherFieldX.Text = "Other Field"
        '
        'cmnuGrapgFieldOptionsY
        '
        Me.cmnuGrapgFieldOptionsY.Index = 1
        Me.cmnuGrapgFieldOptionsY.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGraphicResult, Me.cmnuNumericResult, Me.MenuItem14, Me.cmnuOtherFieldY})
        Me.cmnuGrapgFieldOptionsY.Text = "Graphing Field (Y)"
        '
        'cmnuGraphicResult
        '
        Me.cmnuGraphicResult.Checked = True
        Me.cmnuGraphicResult.Index = 0
        Me.cmnuGraphicResult.RadioCheck = True
        Me.cmnuGraphicResult.Text = "GraphicResult"
        '
        'cmnuNumericResult
        '
        Me.cmnuNumericResult.Index = 1
        Me.cmnuNumericResult.RadioCheck = True
        Me.cmnuNumericResult.Text = "NumericResult"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 2
        Me.MenuItem14.Text = "-"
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
        Me.cmnuGrapgFieldOptionsLocation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSampleLocation, Me.MenuItem21, Me.cmnuOtherFieldL})
        Me.cmnuGrapgFieldOptionsLocation.Text = "Graphing Location"
        '
        'cmnuSampleLocation
        '
        Me.cmnuSampleLocation.Checked = True
        Me.cmnuSampleLocation.Index = 0
        Me.cmnuSampleLocation.RadioCheck = True
        Me.cmnuSampleLocation.Text = "Sample Location"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 1
        Me.MenuItem21.Text = "-"
        '
        'cmnuOtherFieldL
        '
        Me.cmnuOtherFieldL.Index = 2
        Me.cmnuOtherFieldL.Text = "Other Field"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 3
        Me.MenuItem17.Text = "-"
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
        Me.cmnuDPMax.RadioCheck = True
        Me.cmnuDPMax.Text = "Max"
        '
        'cmnuDPMin
        '
        Me.cmnuDPMin.Index = 1
        Me.cmnuDPMin.RadioCheck = True
        Me.cmnuDPMin.Text = "Min"
        '
        'cmnuSidePanel
        '
        Me.cmnuSidePanel.Index = 2
        Me.cmnuSidePanel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSidePanelOn, Me.cmnuSidePanelOff})
        Me.cmnuSidePanel.Text = "Side Panel On Query Result Window"
        '
        'cmnuSidePanelOn
        '
        Me.cmnuSidePanelOn.Index = 0
        Me.cmnuSidePanelOn.RadioCheck = True
        Me.cmnuSidePanelOn.Text = "On"
        '
        'cmnuSidePanelOff
        '
        Me.cmnuSidePanelOff.Checked = True
        Me.cmnuSidePanelOff.Index = 1
        Me.cmnuSidePanelOff.RadioCheck = True
        Me.cmnuSidePanelOff.Text = "Off"
        '
        'cmnuSetFieldFilter
        '
        Me.cmnuSetFieldFilter.Index = 3
        Me.cmnuSetFieldFilter.Text = "Use Fields Filter"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4
        Me.MenuItem8.Text = "-"
        '
        'cmnuViewAllResults
        '
        Me.cmnuViewAllResults.Index = 5
        Me.cmnuViewAllResults.Text = "Query Results Management"
        '
        'cmnuReviewSQL
        '
        Me.cmnuReviewSQL.Index = 6
        Me.cmnuReviewSQL.Text = "Review SQL"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 7
        Me.MenuItem6.Text = "-"
        '
        'cmnuClear
        '
        Me.cmnuClear.Index = 8
        Me.cmnuClear.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuClearBasic, Me.cmnuClearAdv, Me.MenuItem4, Me.cmnuClearAll})
        Me.cmnuClear.Text = "Clear Query Criteria"
        '
        'cmnuClearBasic
        '
        Me.cmnuClearBasic.Index = 0
        Me.cmnuClearBasic.Text = "Clear Basic Query Setups"
        '
        'cmnuClearAdv
        '
        Me.cmnuClearAdv.Index = 1
        Me.cmnuClearAdv.Text = "Clear Advanced Query Setups"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'cmnuClearAll
        '
        Me.cmnuClearAll.Index = 3
        Me.cmnuClearAll.Text = "Clear All Setups"
        '
        'TableLayoutPanel_OverAll
        '
        Me.TableLayoutPanel_OverAll.ColumnCount = 2
        Me.TableLayoutPanel_OverAll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_OverAll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel_OverAll.Controls.Add(Me.TabControl_Universe, 0, 0)
        Me.TableLayoutPanel_OverAll.Controls.Add(Me.btnRefresh, 1, 2)
        Me.TableLayoutPanel_OverAll.Controls.Add(Me.btnMoreOptions, 1, 1)
        Me.TableLayoutPanel_OverAll.Controls.Add(Me.btnSeeGraph, 1, 3)
        Me.TableLayoutPanel_OverAll.Controls.Add(Me.btnSeeResults, 1, 4)
        Me.TableLayoutPanel_OverAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_OverAll.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_OverAll.Name = "TableLayoutPanel_OverAll"
        Me.TableLayoutPanel_OverAll.RowCount = 5
        Me.TableLayoutPanel_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel_OverAll.Size = New System.Drawing.Size(534, 448)
        Me.TableLayoutPanel_OverAll.TabIndex = 18
        '
        'cmnuSampleDate_Day_Simple
        '
        Me.cmnuSampleDate_Day_Simple.Index = 0
        Me.cmnuSampleDate_Day_Simple.Text = "Select Current Day"
        '
        'cmnuSampleDate_Week_Simple
        '
        Me.cmnuSampleDate_Week_Simple.Index = 1
        Me.cmnuSampleDate_Week_Simple.Text = "Select Current Week"
        '
        'cmnuSampleDate_Month_Simple
        '
        Me.cmnuSampleDate_Month_Simple.Index = 2
        Me.cmnuSampleDate_Month_Simple.Text = "Select Current Month"
        '
        'cmnuSampleDate_Quarter_Simple
        '
        Me.cmnuSampleDate_Quarter_Simple.Index = 3
        Me.cmnuSampleDate_Quarter_Simple.Text = "Select Current Quarter"
        '
        'cmnuSampleDate_Year_Simple
        '
        Me.cmnuSampleDate_Year_Simple.Index = 4
        Me.cmnuSampleDate_Year_Simple.Text = "Select Current Year"
        '
        'ctxSimpleSampleDateGroup
        '
        Me.ctxSimpleSampleDateGroup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSampleDate_Day_Simple, Me.cmnuSampleDate_Week_Simple, Me.cmnuSampleDate_Month_Simple, Me.cmnuSampleDate_Quarter_Simple, Me.cmnuSampleDate_Year_Simple})
        '
        'ctxSimpleSampleDateGroupUntil
        '
        Me.ctxSimpleSampleDateGroupUntil.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSampleDate_Day_Until_Simple, Me.cmnuSampleDate_Week_Until_Simple, Me.cmnuSampleDate_Month_Until_Simple, Me.cmnuSampleDate_Quarter_Until_Simple, Me.cmnuSampleDate_Year_Until_Simple})
        '
        'cmnuSampleDate_Day_Until_Simple
        '
        Me.cmnuSampleDate_Day_Until_Simple.Index = 0
        Me.cmnuSampleDate_Day_Until_Simple.Text = "Select Current Day until"
        '
        'cmnuSampleDate_Week_Until_Simple
        '
        Me.cmnuSampleDate_Week_Until_Simple.Index = 1
        Me.cmnuSampleDate_Week_Until_Simple.Text = "Select Current Week until"
        '
        'cmnuSampleDate_Month_Until_Simple
        '
        Me.cmnuSampleDate_Month_Until_Simple.Index = 2
        Me.cmnuSampleDate_Month_Until_Simple.Text = "Select Current Month until"
        '
        'cmnuSampleDate_Quarter_Until_Simple
        '
        Me.cmnuSampleDate_Quarter_Until_Simple.Index = 3
        Me.cmnuSampleDate_Quarter_Until_Simple.Text = "Select Current Quarter until"
        '
        'cmnuSampleDate_Year_Until_Simple
        '
        Me.cmnuSampleDate_Year_Until_Simple.Index = 4
        Me.cmnuSampleDate_Year_Until_Simple.Text = "Select Current Year until"
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenFile, Me.cmnuOpenFolder, Me.MenuItem25, Me.cmnuCopyAllMsgToClipBoard})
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
        'frmQueryMainNew2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 470)
        Me.Controls.Add(Me.TableLayoutPanel_OverAll)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1550, 508)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 508)
        Me.Name = "frmQueryMainNew2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  Set up query criteria"
        Me.grpLocation.ResumeLayout(False)
        Me.TableLayoutPanel_Location.ResumeLayout(False)
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpParameter.ResumeLayout(False)
        Me.TableLayoutPanel_Parameter.ResumeLayout(False)
        Me.TableLayoutPanel_Parameter.PerformLayout()
        Me.grpTime.ResumeLayout(False)
        Me.TableLayoutPanel_DateTime.ResumeLayout(False)
        Me.TableLayoutPanel_DateTime.PerformLayout()
        Me.TabControl_Universe.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.TableLayoutPanel_BasicTab.ResumeLayout(False)
        Me.TableLayoutPanel_Template.ResumeLayout(False)
        Me.TableLayoutPanel_Template.PerformLayout()
        Me.tabSortFilter.ResumeLayout(False)
        Me.SplitContainer_Options_UD.Panel1.ResumeLayout(False)
        Me.SplitContainer_Options_UD.Panel2.ResumeLayout(False)
        Me.SplitContainer_Options_UD.ResumeLayout(False)
        Me.grpSortOrder.ResumeLayout(False)
        Me.grpFilter.ResumeLayout(False)
        Me.TableLayoutPanel_filters.ResumeLayout(False)
        Me.tabLimitDepth.ResumeLayout(False)
        Me.SplitContainer_MoreOptions_UD.Panel1.ResumeLayout(False)
        Me.SplitContainer_MoreOptions_UD.Panel2.ResumeLayout(False)
        Me.SplitContainer_MoreOptions_UD.ResumeLayout(False)
        Me.grpLimits.ResumeLayout(False)
        Me.grpLimits.PerformLayout()
        Me.grpOthers.ResumeLayout(False)
        Me.grpOthers.PerformLayout()
        Me.grpDepth.ResumeLayout(False)
        Me.grpDepth.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_OverAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

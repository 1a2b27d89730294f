Partial Class frmReport
    Inherits System.Windows.Forms.Form

<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabParameter = New System.Windows.Forms.TabPage
        Me.Panel_P_Right = New System.Windows.Forms.Panel
        Me.lnkReMatchParameter = New System.Windows.Forms.LinkLabel
        Me.lnkPopulateCAS = New System.Windows.Forms.LinkLabel
        Me.txtSelectedParameterTo = New System.Windows.Forms.TextBox
        Me.btnRenameP = New System.Windows.Forms.Button
        Me.lblRenaming_P = New System.Windows.Forms.Label
        Me.lblHiddenCas = New System.Windows.Forms.Label
        Me.lblSelectedParameterFrom = New System.Windows.Forms.Label
        Me.chkKeepCAS = New System.Windows.Forms.CheckBox
        Me.chkCompare_P = New System.Windows.Forms.CheckBox
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel_P_Middle = New System.Windows.Forms.Panel
        Me.grpP_Lib = New System.Windows.Forms.GroupBox
        Me.lstParameterFromLib = New System.Windows.Forms.ListBox
        Me.ctxShowMoreInfo_Parameter = New System.Windows.Forms.ContextMenu
        Me.cmnuOtherNames = New System.Windows.Forms.MenuItem
        Me.cmnuCAS = New System.Windows.Forms.MenuItem
        Me.cmnuWeb_ParameterLib = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuEditLibraryP = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_P_Library = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupP_Library = New System.Windows.Forms.MenuItem
        Me.optShowMP_Lib = New System.Windows.Forms.RadioButton
        Me.optShowUMP_Lib = New System.Windows.Forms.RadioButton
        Me.optShowALLP_Lib = New System.Windows.Forms.RadioButton
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel_P_Left = New System.Windows.Forms.Panel
        Me.grpP_Data = New System.Windows.Forms.GroupBox
        Me.optShowUMP_DB = New System.Windows.Forms.RadioButton
        Me.optShowMP_DB = New System.Windows.Forms.RadioButton
        Me.optShowAllP_DB = New System.Windows.Forms.RadioButton
        Me.lstParameterFromDB = New System.Windows.Forms.ListBox
        Me.ctxShowMoreActions_Parameter = New System.Windows.Forms.ContextMenu
        Me.cmnuDeleteParameterFromDB = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.cmnuShowRecordsP = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuCASfromDB = New System.Windows.Forms.MenuItem
        Me.cmnuSearchWeb_Parameter = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuTruncate_P = New System.Windows.Forms.MenuItem
        Me.cmnuSearchMatchingP = New System.Windows.Forms.MenuItem
        Me.cmnuBatchRenameP = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_P = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupP = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.cmnuAddToLibraryP = New System.Windows.Forms.MenuItem
        Me.cmnuAddAliasP = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.cmnuResetField_Parameter = New System.Windows.Forms.MenuItem
        Me.cmnuResetField_CAS = New System.Windows.Forms.MenuItem
        Me.Panel_P_Top = New System.Windows.Forms.Panel
        Me.btnSetLib_P = New System.Windows.Forms.Button
        Me.lblPath_P = New System.Windows.Forms.Label
        Me.ctxLabel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuEditFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuOpenFile = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuOpenFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.tabLocation = New System.Windows.Forms.TabPage
        Me.Panel_LocRight = New System.Windows.Forms.Panel
        Me.lnkReMatchLocation = New System.Windows.Forms.LinkLabel
        Me.lnkSetDepthMoreOptions = New System.Windows.Forms.LinkLabel
        Me.lnkSetDepth = New System.Windows.Forms.LinkLabel
        Me.lblRenaming_L = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblSelectedLocationFrom = New System.Windows.Forms.Label
        Me.txtSelectedLocationTo = New System.Windows.Forms.TextBox
        Me.btnRenameL = New System.Windows.Forms.Button
        Me.cboDepthField = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.chkCompare_L = New System.Windows.Forms.CheckBox
        Me.Splitter_Loc_MiddleRight = New System.Windows.Forms.Splitter
        Me.Panel_LocMiddle = New System.Windows.Forms.Panel
        Me.grpL_Lib = New System.Windows.Forms.GroupBox
        Me.optShowUML_Lib = New System.Windows.Forms.RadioButton
        Me.optShowML_Lib = New System.Windows.Forms.RadioButton
        Me.optShowAllL_Lib = New System.Windows.Forms.RadioButton
        Me.lstLocationFromLib = New System.Windows.Forms.ListBox
        Me.ctxShowMoreInfo_Site = New System.Windows.Forms.ContextMenu
        Me.cmnuAlias = New System.Windows.Forms.MenuItem
        Me.cmnuSiteInfo = New System.Windows.Forms.MenuItem
        Me.cmnuLocationCoorSystem = New System.Windows.Forms.MenuItem
        Me.cmnuLocEast = New System.Windows.Forms.MenuItem
        Me.cmnuLocNorth = New System.Windows.Forms.MenuItem
        Me.cmnuWeb_LocationLib = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmnuEditLibraryL = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_L_Library = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupL_Library = New System.Windows.Forms.MenuItem
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.Panel_locLeft = New System.Windows.Forms.Panel
        Me.grpL_Data = New System.Windows.Forms.GroupBox
        Me.optShowUML_DB = New System.Windows.Forms.RadioButton
        Me.optShowML_DB = New System.Windows.Forms.RadioButton
        Me.optShowAllL_DB = New System.Windows.Forms.RadioButton
        Me.lstLocationFromDB = New System.Windows.Forms.ListBox
        Me.ctxShowMoreActions_Site = New System.Windows.Forms.ContextMenu
        Me.cmnuDeleteLocationFromDB = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.cmnuShowRecordsL = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.cmnuTruncate_L = New System.Windows.Forms.MenuItem
        Me.cmnuSearchMatchingL = New System.Windows.Forms.MenuItem
        Me.cmnuBatchRenameL = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_L = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupL = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.cmnuAddToLibraryL = New System.Windows.Forms.MenuItem
        Me.cmnuAddAliasL = New System.Windows.Forms.MenuItem
        Me.MenuItem41 = New System.Windows.Forms.MenuItem
        Me.cmnuResetField_SampleLocation = New System.Windows.Forms.MenuItem
        Me.Panel_LocTop = New System.Windows.Forms.Panel
        Me.btnSetLib_L = New System.Windows.Forms.Button
        Me.lblPath_L = New System.Windows.Forms.Label
        Me.tabDate = New System.Windows.Forms.TabPage
        Me.Panel_D_Right = New System.Windows.Forms.Panel
        Me.TabControl2_Histrogram = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.PegoHistogram = New Gigasoft.ProEssentials.Pego
        Me.tabHistroP = New System.Windows.Forms.TabPage
        Me.PegoParameter = New Gigasoft.ProEssentials.Pego
        Me.lblParameter = New System.Windows.Forms.Label
        Me.cboGraphParameter = New System.Windows.Forms.ComboBox
        Me.tabHistroL = New System.Windows.Forms.TabPage
        Me.lblSampleLocation = New System.Windows.Forms.Label
        Me.cboGraphLocation = New System.Windows.Forms.ComboBox
        Me.PegoLocation = New Gigasoft.ProEssentials.Pego
        Me.Splitter_D_TopRight = New System.Windows.Forms.Splitter
        Me.Panel_D_Top = New System.Windows.Forms.Panel
        Me.TableLayoutPanel_SampleDate = New System.Windows.Forms.TableLayoutPanel
        Me.btnRenameD = New System.Windows.Forms.Button
        Me.lblRenaming_D = New System.Windows.Forms.Label
        Me.lblSelectSampleDateFrom = New System.Windows.Forms.Label
        Me.txtSelectSampleDateTo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Splitter7 = New System.Windows.Forms.Splitter
        Me.Panel_D_Left = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnRefreshDate = New System.Windows.Forms.Button
        Me.optShowDataAndTime = New System.Windows.Forms.RadioButton
        Me.optShowDateOnly = New System.Windows.Forms.RadioButton
        Me.lstSampleDateFromDB = New System.Windows.Forms.ListBox
        Me.ctxShowMoreActions_Date = New System.Windows.Forms.ContextMenu
        Me.cmnuDeleteSampleDateFromDB = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.cmnuShowRecordsD = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.MenuItem37 = New System.Windows.Forms.MenuItem
        Me.cmnuDowngrageToDate = New System.Windows.Forms.MenuItem
        Me.cmnuDowngrageToMonth = New System.Windows.Forms.MenuItem
        Me.MenuItem38 = New System.Windows.Forms.MenuItem
        Me.cmnuResetField_SampleDate = New System.Windows.Forms.MenuItem
        Me.tabQualifier = New System.Windows.Forms.TabPage
        Me.Panel_Q_Right = New System.Windows.Forms.Panel
        Me.TabControl_Q = New System.Windows.Forms.TabControl
        Me.tabBasic = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtQualifierAssigned = New System.Windows.Forms.TextBox
        Me.btnRenameQ = New System.Windows.Forms.Button
        Me.txtSelectedQualifierTo = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblSelectedQualifierFrom = New System.Windows.Forms.Label
        Me.cboSelectDetectionLimit = New System.Windows.Forms.ComboBox
        Me.lstPresetQDL = New System.Windows.Forms.ListBox
        Me.ctxEdit_QualifierList = New System.Windows.Forms.ContextMenu
        Me.cmnuAddNewQ = New System.Windows.Forms.MenuItem
        Me.cmnuReAssignQList = New System.Windows.Forms.MenuItem
        Me.MenuItem40 = New System.Windows.Forms.MenuItem
        Me.cmnuInfo_QList = New System.Windows.Forms.MenuItem
        Me.MenuItem42 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_Q_List = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupQ_List = New System.Windows.Forms.MenuItem
        Me.MenuItem45 = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveQ = New System.Windows.Forms.MenuItem
        Me.cmnuClearQList = New System.Windows.Forms.MenuItem
        Me.lblRenaming_Q = New System.Windows.Forms.Label
        Me.btnInsertQualifier = New System.Windows.Forms.Button
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtDefaultNDSymbolUsedInQuaifier = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtDefaultGraphicResultValue = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboDefaultDL = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDefaultNDSymbolUsedInTextResult = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.tabActions = New System.Windows.Forms.TabPage
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnQuickFixLevel2 = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkFlushAll = New System.Windows.Forms.CheckBox
        Me.optNumericResult = New System.Windows.Forms.RadioButton
        Me.optTextResult = New System.Windows.Forms.RadioButton
        Me.btnShowResultWithErrorCheck = New System.Windows.Forms.Button
        Me.btnPreScan = New System.Windows.Forms.Button
        Me.btnQuickFixLevel1 = New System.Windows.Forms.Button
        Me.Splitter9 = New System.Windows.Forms.Splitter
        Me.Panel_Q_Middle = New System.Windows.Forms.Panel
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.optShowUMQ_Lib = New System.Windows.Forms.RadioButton
        Me.optShowMQ_Lib = New System.Windows.Forms.RadioButton
        Me.optShowAllQ_Lib = New System.Windows.Forms.RadioButton
        Me.lstQualifierFromLib = New System.Windows.Forms.ListBox
        Me.ctxEdit_Qualifier = New System.Windows.Forms.ContextMenu
        Me.cmnuInfo_Q = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.cmnuEditLibraryQ = New System.Windows.Forms.MenuItem
        Me.MenuItem39 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_Q_Library = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupQ_Library = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.cmnuTransferQList = New System.Windows.Forms.MenuItem
        Me.Splitter8 = New System.Windows.Forms.Splitter
        Me.Panel_Q_Left = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optShowUMQ_DB = New System.Windows.Forms.RadioButton
        Me.optShowMQ_DB = New System.Windows.Forms.RadioButton
        Me.optShowAllQ_DB = New System.Windows.Forms.RadioButton
        Me.lstQualifierFromDB = New System.Windows.Forms.ListBox
        Me.ctxShowMoreActions_Qualifier = New System.Windows.Forms.ContextMenu
        Me.cmnuDeleteQualifierFromDB = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.cmnuShowRecordsQ = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.cmnuInfo_Q_DB = New System.Windows.Forms.MenuItem
        Me.cmnuSetND = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_Q = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupQ = New System.Windows.Forms.MenuItem
        Me.Panel_Q_Top = New System.Windows.Forms.Panel
        Me.lblVVL_Qualifier = New System.Windows.Forms.Label
        Me.btnOpenQ = New System.Windows.Forms.Button
        Me.tabUnit = New System.Windows.Forms.TabPage
        Me.Panel_Unit_Right = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblRenaming_U = New System.Windows.Forms.Label
        Me.btnAdvUnitConvert = New System.Windows.Forms.Button
        Me.txtSelectedMediumTo = New System.Windows.Forms.TextBox
        Me.btnSimpleUnitRename = New System.Windows.Forms.Button
        Me.lblSelectedUnitFrom = New System.Windows.Forms.Label
        Me.lblSelectedMediumFrom = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSelectedUnitTo = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Splitter6 = New System.Windows.Forms.Splitter
        Me.Panel_Unit_Middle = New System.Windows.Forms.Panel
        Me.grpLabelColumn2 = New System.Windows.Forms.GroupBox
        Me.optShowUMU_Lib = New System.Windows.Forms.RadioButton
        Me.optShowMU_Lib = New System.Windows.Forms.RadioButton
        Me.optShowAllU_Lib = New System.Windows.Forms.RadioButton
        Me.lstUnitsFromLib = New System.Windows.Forms.ListBox
        Me.ctxEdit_Unit = New System.Windows.Forms.ContextMenu
        Me.cmnuInfo_Unit = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.cmnuEditLibraryU = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_U_Library = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupU_Library = New System.Windows.Forms.MenuItem
        Me.Splitter5 = New System.Windows.Forms.Splitter
        Me.Panel_Unit_Left = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.optShowUMU_DB = New System.Windows.Forms.RadioButton
        Me.optShowMU_DB = New System.Windows.Forms.RadioButton
        Me.optShowAllU_DB = New System.Windows.Forms.RadioButton
        Me.lstUnitsFromDB = New System.Windows.Forms.ListBox
        Me.ctxShowMoreActions_Unit = New System.Windows.Forms.ContextMenu
        Me.cmnuDeleteUnitFromDB = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.cmnuShowRecordsU = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.cmnuMedium = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.cmnuConvertUnit = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_U = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupU = New System.Windows.Forms.MenuItem
        Me.MenuItem43 = New System.Windows.Forms.MenuItem
        Me.cmnuResetField_Unit = New System.Windows.Forms.MenuItem
        Me.cmnuResetField_Medium = New System.Windows.Forms.MenuItem
        Me.Panel_Unit_Top = New System.Windows.Forms.Panel
        Me.lblVVL_Unit = New System.Windows.Forms.Label
        Me.btnOpenUnit = New System.Windows.Forms.Button
        Me.tabResult = New System.Windows.Forms.TabPage
        Me.lnkPotentialOverlaps = New System.Windows.Forms.LinkLabel
        Me.lnkJoinCalculation = New System.Windows.Forms.LinkLabel
        Me.lnkStat = New System.Windows.Forms.LinkLabel
        Me.lnkMakeNewParameter = New System.Windows.Forms.LinkLabel
        Me.lnkNormalResampling = New System.Windows.Forms.LinkLabel
        Me.lnkQuickResampling = New System.Windows.Forms.LinkLabel
        Me.btnGraphNow = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboSelectField = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboGraphParameterAll = New System.Windows.Forms.ComboBox
        Me.PegoAll = New Gigasoft.ProEssentials.Pego
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboGraphLocationAll = New System.Windows.Forms.ComboBox
        Me.grpDups = New System.Windows.Forms.GroupBox
        Me.chkKeepNewer = New System.Windows.Forms.CheckBox
        Me.chkDupsWithNoNulls = New System.Windows.Forms.CheckBox
        Me.btnFieldsRemove = New System.Windows.Forms.Button
        Me.btnFieldsAdd = New System.Windows.Forms.Button
        Me.lstAllFieldsForDupsChecking = New System.Windows.Forms.ListBox
        Me.lstSelectedFields = New System.Windows.Forms.ListBox
        Me.btnShowDups = New System.Windows.Forms.Button
        Me.tabDataChecker = New System.Windows.Forms.TabPage
        Me.Panel_DC_Right = New System.Windows.Forms.Panel
        Me.TableLayoutPanel_DataChecker_OverAll = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl_dataChecker_savedActions = New System.Windows.Forms.TabControl
        Me.tabSimple = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel_DataChecker_Insider = New System.Windows.Forms.TableLayoutPanel
        Me.btnAssignFieldValue = New System.Windows.Forms.Button
        Me.txtAssignValue = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.cboFilters = New System.Windows.Forms.ComboBox
        Me.ctxShowMoreActions_Filters = New System.Windows.Forms.ContextMenu
        Me.cmnuShowSelectedItem = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.cmnuDeleteFilter = New System.Windows.Forms.MenuItem
        Me.cmnuResetFilters = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.cmnuShowRecords_Filters = New System.Windows.Forms.MenuItem
        Me.cmnuDeleteRecords_Filter = New System.Windows.Forms.MenuItem
        Me.cboSelectedFieldFromDB2 = New System.Windows.Forms.ComboBox
        Me.lblUpdateFieldCombox = New System.Windows.Forms.Label
        Me.lblFilterCombox = New System.Windows.Forms.Label
        Me.lnkSaveOperation = New System.Windows.Forms.LinkLabel
        Me.tabDataCheckerMoreOptions = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.txtActionInDetails = New System.Windows.Forms.TextBox
        Me.cboActionGroup = New System.Windows.Forms.ComboBox
        Me.cboActionSingle = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnRunSavedAction = New System.Windows.Forms.Button
        Me.btnOpenSavedActionTemplate = New System.Windows.Forms.Button
        Me.Label32 = New System.Windows.Forms.Label
        Me.lblSelectedValueFrom = New System.Windows.Forms.Label
        Me.lblRenaming_DC = New System.Windows.Forms.Label
        Me.txtSelectedValueTo = New System.Windows.Forms.TextBox
        Me.btnRenameFieldValue = New System.Windows.Forms.Button
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.Panel_DC_Middle = New System.Windows.Forms.Panel
        Me.grpVVL = New System.Windows.Forms.GroupBox
        Me.cboFieldNameFromLib = New System.Windows.Forms.ComboBox
        Me.optShowUMVVL_Lib = New System.Windows.Forms.RadioButton
        Me.optShowMVVL_Lib = New System.Windows.Forms.RadioButton
        Me.optShowAllVVL_Lib = New System.Windows.Forms.RadioButton
        Me.lstFieldValueFromVVLLib = New System.Windows.Forms.ListBox
        Me.ctxShowMoreInfo_VVL = New System.Windows.Forms.ContextMenu
        Me.cmnuInfo_VVL = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.cmnuEditLibraryVVL = New System.Windows.Forms.MenuItem
        Me.MenuItem36 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_VVL_Library = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupVVL_Library = New System.Windows.Forms.MenuItem
        Me.Splitter12 = New System.Windows.Forms.Splitter
        Me.Panel_DC_Left = New System.Windows.Forms.Panel
        Me.grpField = New System.Windows.Forms.GroupBox
        Me.optShowUM_DB = New System.Windows.Forms.RadioButton
        Me.optShowM_DB = New System.Windows.Forms.RadioButton
        Me.optShowAll_DB = New System.Windows.Forms.RadioButton
        Me.lstAllValuesFromDB = New System.Windows.Forms.ListBox
        Me.ctxShowMoreActions_DBField = New System.Windows.Forms.ContextMenu
        Me.cmnuDeleteFieldValueFromDB = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmunShowRecordsVVL = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.cmnuTruncate_Field = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveHiddenChars = New System.Windows.Forms.MenuItem
        Me.cmnuNH = New System.Windows.Forms.MenuItem
        Me.cmnuRoundAction = New System.Windows.Forms.MenuItem
        Me.cmnuShowStatistics = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.cmnuAddAsNewFilter = New System.Windows.Forms.MenuItem
        Me.cmnuSetUpRange = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_VVL_DB = New System.Windows.Forms.MenuItem
        Me.cmnuSaveGroupVVL = New System.Windows.Forms.MenuItem
        Me.cboSelectedFieldFromDB = New System.Windows.Forms.ComboBox
        Me.Panel_DC_Top = New System.Windows.Forms.Panel
        Me.lblVVLTemplatePath = New System.Windows.Forms.Label
        Me.btnOpenVVLTemplateFile = New System.Windows.Forms.Button
        Me.tabFinalize = New System.Windows.Forms.TabPage
        Me.grpAutoPilot = New System.Windows.Forms.GroupBox
        Me.txtPilotName = New System.Windows.Forms.TextBox
        Me.chkStartNew = New System.Windows.Forms.CheckBox
        Me.btnSaveAutoPilot = New System.Windows.Forms.Button
        Me.lblDBToPath = New System.Windows.Forms.Label
        Me.ctxLabelSimple = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuOpenFileSimple = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuOpenFolerSimple = New System.Windows.Forms.ToolStripMenuItem
        Me.btnAppendDB = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkAsk = New System.Windows.Forms.CheckBox
        Me.cbxPreViewOrder = New System.Windows.Forms.ComboBox
        Me.chkReadonly = New System.Windows.Forms.CheckBox
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.optFirst1000 = New System.Windows.Forms.RadioButton
        Me.lblDBPath = New System.Windows.Forms.Label
        Me.lblLogPath = New System.Windows.Forms.Label
        Me.btnResult = New System.Windows.Forms.Button
        Me.btnSaveLog = New System.Windows.Forms.Button
        Me.rtfLog = New System.Windows.Forms.RichTextBox
        Me.btnRefreshFromDB = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnShowAllData = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnBack = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuSaveFieldMatchingTemplate = New System.Windows.Forms.MenuItem
        Me.cmnuOpenTempFolder = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        Me.TabControl1.SuspendLayout()
        Me.tabParameter.SuspendLayout()
        Me.Panel_P_Right.SuspendLayout()
        Me.Panel_P_Middle.SuspendLayout()
        Me.grpP_Lib.SuspendLayout()
        Me.Panel_P_Left.SuspendLayout()
        Me.grpP_Data.SuspendLayout()
        Me.Panel_P_Top.SuspendLayout()
        Me.ctxLabel.SuspendLayout()
        Me.tabLocation.SuspendLayout()
        Me.Panel_LocRight.SuspendLayout()
        Me.Panel_LocMiddle.SuspendLayout()
        Me.grpL_Lib.SuspendLayout()
        Me.Panel_locLeft.SuspendLayout()
        Me.grpL_Data.SuspendLayout()
        Me.Panel_LocTop.SuspendLayout()
        Me.tabDate.SuspendLayout()
        Me.Panel_D_Right.SuspendLayout()
        Me.TabControl2_Histrogram.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabHistroP.SuspendLayout()
        Me.tabHistroL.SuspendLayout()
        Me.Panel_D_Top.SuspendLayout()
        Me.TableLayoutPanel_SampleDate.SuspendLayout()
        Me.Panel_D_Left.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabQualifier.SuspendLayout()
        Me.Panel_Q_Right.SuspendLayout()
        Me.TabControl_Q.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tabActions.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.Panel_Q_Middle.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.Panel_Q_Left.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel_Q_Top.SuspendLayout()
        Me.tabUnit.SuspendLayout()
        Me.Panel_Unit_Right.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel_Unit_Middle.SuspendLayout()
        Me.grpLabelColumn2.SuspendLayout()
        Me.Panel_Unit_Left.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel_Unit_Top.SuspendLayout()
        Me.tabResult.SuspendLayout()
        Me.grpDups.SuspendLayout()
        Me.tabDataChecker.SuspendLayout()
        Me.Panel_DC_Right.SuspendLayout()
        Me.TableLayoutPanel_DataChecker_OverAll.SuspendLayout()
        Me.TabControl_dataChecker_savedActions.SuspendLayout()
        Me.tabSimple.SuspendLayout()
        Me.TableLayoutPanel_DataChecker_Insider.SuspendLayout()
        Me.tabDataCheckerMoreOptions.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel_DC_Middle.SuspendLayout()
        Me.grpVVL.SuspendLayout()
        Me.Panel_DC_Left.SuspendLayout()
        Me.grpField.SuspendLayout()
        Me.Panel_DC_Top.SuspendLayout()
        Me.tabFinalize.SuspendLayout()
        Me.grpAutoPilot.SuspendLayout()
        Me.ctxLabelSimple.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabParameter)
        Me.TabControl1.Controls.Add(Me.tabLocation)
        Me.TabControl1.Controls.Add(Me.tabDate)
        Me.TabControl1.Controls.Add(Me.tabQualifier)
        Me.TabControl1.Controls.Add(Me.tabUnit)
        Me.TabControl1.Controls.Add(Me.tabResult)
        Me.TabControl1.Controls.Add(Me.tabDataChecker)
        Me.TabControl1.Controls.Add(Me.tabFinalize)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ItemSize = New System.Drawing.Size(90, 22)
        Me.TabControl1.Location = New System.Drawing.Point(8, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(6, 4)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(729, 430)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'tabParameter
        '
        Me.tabParameter.Controls.Add(Me.Panel_P_Right)
        Me.tabParameter.Controls.Add(Me.Splitter2)
        Me.tabParameter.Controls.Add(Me.Panel_P_Middle)
        Me.tabParameter.Controls.Add(Me.Splitter1)
        Me.tabParameter.Controls.Add(Me.Panel_P_Left)
        Me.tabParameter.Controls.Add(Me.Panel_P_Top)
        Me.tabParameter.Location = New System.Drawing.Point(4, 26)
        Me.tabParameter.Name = "tabParameter"
        Me.tabParameter.Size = New System.Drawing.Size(721, 400)
        Me.tabParameter.TabIndex = 0
        Me.tabParameter.Text = "Parameter"
        '
        'Panel_P_Right
        '
        Me.Panel_P_Right.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_P_Right.Controls.Add(Me.lnkReMatchParameter)
        Me.Panel_P_Right.Controls.Add(Me.lnkPopulateCAS)
        Me.Panel_P_Right.Controls.Add(Me.txtSelectedParameterTo)
        Me.Panel_P_Right.Controls.Add(Me.btnRenameP)
        Me.Panel_P_Right.Controls.Add(Me.lblRenaming_P)
        Me.Panel_P_Right.Controls.Add(Me.lblHiddenCas)
        Me.Panel_P_Right.Controls.Add(Me.lblSelectedParameterFrom)
        Me.Panel_P_Right.Controls.Add(Me.chkKeepCAS)
        Me.Panel_P_Right.Controls.Add(Me.chkCompare_P)
        Me.Panel_P_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_P_Right.Location = New System.Drawing.Point(484, 44)
        Me.Panel_P_Right.Name = "Panel_P_Right"
        Me.Panel_P_Right.Size = New System.Drawing.Size(237, 356)
        Me.Panel_P_Right.TabIndex = 44
        '
        'lnkReMatchParameter
        '
        Me.lnkReMatchParameter.Location = New System.Drawing.Point(35, 253)
        Me.lnkReMatchParameter.Name = "lnkReMatchParameter"
        Me.lnkReMatchParameter.Size = New System.Drawing.Size(138, 22)
        Me.lnkReMatchParameter.TabIndex = 39
        Me.lnkReMatchParameter.TabStop = True
        Me.lnkReMatchParameter.Text = "Rematch Parameter List"
        '
        'lnkPopulateCAS
        '
        Me.lnkPopulateCAS.Location = New System.Drawing.Point(35, 169)
        Me.lnkPopulateCAS.Name = "lnkPopulateCAS"
        Me.lnkPopulateCAS.Size = New System.Drawing.Size(183, 36)
        Me.lnkPopulateCAS.TabIndex = 38
        Me.lnkPopulateCAS.TabStop = True
        Me.lnkPopulateCAS.Text = "Populate CAS number based on given library"
        '
        'txtSelectedParameterTo
        '
        Me.txtSelectedParameterTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedParameterTo.Location = New System.Drawing.Point(26, 64)
        Me.txtSelectedParameterTo.Name = "txtSelectedParameterTo"
        Me.txtSelectedParameterTo.Size = New System.Drawing.Size(196, 20)
        Me.txtSelectedParameterTo.TabIndex = 25
        '
        'btnRenameP
        '
        Me.btnRenameP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRenameP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRenameP.Location = New System.Drawing.Point(158, 92)
        Me.btnRenameP.Name = "btnRenameP"
        Me.btnRenameP.Size = New System.Drawing.Size(60, 22)
        Me.btnRenameP.TabIndex = 22
        Me.btnRenameP.Text = "Rename"
        '
        'lblRenaming_P
        '
        Me.lblRenaming_P.AutoSize = True
        Me.lblRenaming_P.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRenaming_P.Location = New System.Drawing.Point(26, 12)
        Me.lblRenaming_P.Name = "lblRenaming_P"
        Me.lblRenaming_P.Size = New System.Drawing.Size(147, 13)
        Me.lblRenaming_P.TabIndex = 24
        Me.lblRenaming_P.Text = "Change Parameter name from"
        Me.ToolTip1.SetToolTip(Me.lblRenaming_P, "Double click to reset.")
        '
        'lblHiddenCas
        '
        Me.lblHiddenCas.AutoSize = True
        Me.lblHiddenCas.Location = New System.Drawing.Point(6, 64)
        Me.lblHiddenCas.Name = "lblHiddenCas"
        Me.lblHiddenCas.Size = New System.Drawing.Size(16, 13)
        Me.lblHiddenCas.TabIndex = 36
        Me.lblHiddenCas.Text = "to"
        '
        'lblSelectedParameterFrom
        '
        Me.lblSelectedParameterFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedParameterFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelectedParameterFrom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ErrorProvider1.SetIconAlignment(Me.lblSelectedParameterFrom, System.Windows.Forms.ErrorIconAlignment.TopLeft)
        Me.lblSelectedParameterFrom.Location = New System.Drawing.Point(26, 35)
        Me.lblSelectedParameterFrom.Name = "lblSelectedParameterFrom"
        Me.lblSelectedParameterFrom.Size = New System.Drawing.Size(196, 20)
        Me.lblSelectedParameterFrom.TabIndex = 37
        Me.lblSelectedParameterFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSelectedParameterFrom, "Double click here to get back the previous value")
        '
        'chkKeepCAS
        '
        Me.chkKeepCAS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkKeepCAS.AutoSize = True
        Me.chkKeepCAS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkKeepCAS.Location = New System.Drawing.Point(18, 148)
        Me.chkKeepCAS.Name = "chkKeepCAS"
        Me.chkKeepCAS.Size = New System.Drawing.Size(117, 18)
        Me.chkKeepCAS.TabIndex = 28
        Me.chkKeepCAS.Text = "Keep original CAS"
        '
        'chkCompare_P
        '
        Me.chkCompare_P.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompare_P.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompare_P.Location = New System.Drawing.Point(18, 210)
        Me.chkCompare_P.Name = "chkCompare_P"
        Me.chkCompare_P.Size = New System.Drawing.Size(200, 40)
        Me.chkCompare_P.TabIndex = 29
        Me.chkCompare_P.Text = "Compare Parameter Name, Alias, CAS Number and alternative CAS Numbers"
        '
        'Splitter2
        '
        Me.Splitter2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter2.Location = New System.Drawing.Point(482, 44)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(2, 356)
        Me.Splitter2.TabIndex = 43
        Me.Splitter2.TabStop = False
        '
        'Panel_P_Middle
        '
        Me.Panel_P_Middle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_P_Middle.Controls.Add(Me.grpP_Lib)
        Me.Panel_P_Middle.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_P_Middle.Location = New System.Drawing.Point(242, 44)
        Me.Panel_P_Middle.Name = "Panel_P_Middle"
        Me.Panel_P_Middle.Size = New System.Drawing.Size(240, 356)
        Me.Panel_P_Middle.TabIndex = 42
        '
        'grpP_Lib
        '
        Me.grpP_Lib.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpP_Lib.Controls.Add(Me.lstParameterFromLib)
        Me.grpP_Lib.Controls.Add(Me.optShowMP_Lib)
        Me.grpP_Lib.Controls.Add(Me.optShowUMP_Lib)
        Me.grpP_Lib.Controls.Add(Me.optShowALLP_Lib)
        Me.grpP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpP_Lib.Location = New System.Drawing.Point(4, 1)
        Me.grpP_Lib.Name = "grpP_Lib"
        Me.grpP_Lib.Size = New System.Drawing.Size(228, 350)
        Me.grpP_Lib.TabIndex = 20
        Me.grpP_Lib.TabStop = False
        Me.grpP_Lib.Text = "Parameters Library"
        '
        'lstParameterFromLib
        '
        Me.lstParameterFromLib.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstParameterFromLib.ContextMenu = Me.ctxShowMoreInfo_Parameter
        Me.lstParameterFromLib.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstParameterFromLib.HorizontalScrollbar = True
        Me.lstParameterFromLib.Location = New System.Drawing.Point(12, 24)
        Me.lstParameterFromLib.Name = "lstParameterFromLib"
        Me.lstParameterFromLib.Size = New System.Drawing.Size(204, 225)
        Me.lstParameterFromLib.TabIndex = 1
        '
        'ctxShowMoreInfo_Parameter
        '
        Me.ctxShowMoreInfo_Parameter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOtherNames, Me.cmnuCAS, Me.cmnuWeb_ParameterLib, Me.MenuItem1, Me.cmnuEditLibraryP, Me.MenuItem24, Me.cmnuCopyToClipboard_P_Library, Me.cmnuSaveGroupP_Library})
        '
        'cmnuOtherNames
        '
        Me.cmnuOtherNames.Index = 0
        Me.cmnuOtherNames.Text = "Parameter Name"
        '
        'cmnuCAS
        '
        Me.cmnuCAS.Index = 1
        Me.cmnuCAS.Text = "CAS Number"
        '
        'cmnuWeb_ParameterLib
        '
        Me.cmnuWeb_ParameterLib.Index = 2
        Me.cmnuWeb_ParameterLib.Text = "Search Online"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'cmnuEditLibraryP
        '
        Me.cmnuEditLibraryP.Index = 4
        Me.cmnuEditLibraryP.Text = "Edit"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 5
        Me.MenuItem24.Text = "-"
        '
        'cmnuCopyToClipboard_P_Library
        '
        Me.cmnuCopyToClipboard_P_Library.Index = 6
        Me.cmnuCopyToClipboard_P_Library.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupP_Library
        '
        Me.cmnuSaveGroupP_Library.Index = 7
        Me.cmnuSaveGroupP_Library.Text = "Save As Parameter Group"
        '
        'optShowMP_Lib
        '
        Me.optShowMP_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowMP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowMP_Lib.Location = New System.Drawing.Point(21, 271)
        Me.optShowMP_Lib.Name = "optShowMP_Lib"
        Me.optShowMP_Lib.Size = New System.Drawing.Size(187, 20)
        Me.optShowMP_Lib.TabIndex = 5
        Me.optShowMP_Lib.Text = " Matched"
        '
        'optShowUMP_Lib
        '
        Me.optShowUMP_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUMP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUMP_Lib.Location = New System.Drawing.Point(21, 295)
        Me.optShowUMP_Lib.Name = "optShowUMP_Lib"
        Me.optShowUMP_Lib.Size = New System.Drawing.Size(187, 20)
        Me.optShowUMP_Lib.TabIndex = 6
        Me.optShowUMP_Lib.Text = " Unmatched"
        '
        'optShowALLP_Lib
        '
        Me.optShowALLP_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowALLP_Lib.Checked = True
        Me.optShowALLP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowALLP_Lib.Location = New System.Drawing.Point(21, 319)
        Me.optShowALLP_Lib.Name = "optShowALLP_Lib"
        Me.optShowALLP_Lib.Size = New System.Drawing.Size(187, 20)
        Me.optShowALLP_Lib.TabIndex = 4
        Me.optShowALLP_Lib.TabStop = True
        Me.optShowALLP_Lib.Text = " All"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Location = New System.Drawing.Point(240, 44)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(2, 356)
        Me.Splitter1.TabIndex = 41
        Me.Splitter1.TabStop = False
        '
        'Panel_P_Left
        '
        Me.Panel_P_Left.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_P_Left.Controls.Add(Me.grpP_Data)
        Me.Panel_P_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_P_Left.Location = New System.Drawing.Point(0, 44)
        Me.Panel_P_Left.Name = "Panel_P_Left"
        Me.Panel_P_Left.Size = New System.Drawing.Size(240, 356)
        Me.Panel_P_Left.TabIndex = 40
        '
        'grpP_Data
        '
        Me.grpP_Data.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpP_Data.Controls.Add(Me.optShowUMP_DB)
        Me.grpP_Data.Controls.Add(Me.optShowMP_DB)
        Me.grpP_Data.Controls.Add(Me.optShowAllP_DB)
        Me.grpP_Data.Controls.Add(Me.lstParameterFromDB)
        Me.grpP_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpP_Data.Location = New System.Drawing.Point(4, 1)
        Me.grpP_Data.Name = "grpP_Data"
        Me.grpP_Data.Size = New System.Drawing.Size(228, 350)
        Me.grpP_Data.TabIndex = 19
        Me.grpP_Data.TabStop = False
        Me.grpP_Data.Text = "Parameters in the testing file"
        '
        'optShowUMP_DB
        '
        Me.optShowUMP_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUMP_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUMP_DB.Location = New System.Drawing.Point(21, 295)
        Me.optShowUMP_DB.Name = "optShowUMP_DB"
        Me.optShowUMP_DB.Size = New System.Drawing.Size(187, 20)
        Me.optShowUMP_DB.TabIndex = 3
        Me.optShowUMP_DB.Text = " Unmatched"
        '
        'optShowMP_DB
        '
        Me.optShowMP_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowMP_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowMP_DB.Location = New System.Drawing.Point(21, 271)
        Me.optShowMP_DB.Name = "optShowMP_DB"
        Me.optShowMP_DB.Size = New System.Drawing.Size(187, 20)
        Me.optShowMP_DB.TabIndex = 2
        Me.optShowMP_DB.Text = " Matched"
        '
        'optShowAllP_DB
        '
        Me.optShowAllP_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAllP_DB.Checked = True
        Me.optShowAllP_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllP_DB.Location = New System.Drawing.Point(21, 319)
        Me.optShowAllP_DB.Name = "optShowAllP_DB"
        Me.optShowAllP_DB.Size = New System.Drawing.Size(187, 20)
        Me.optShowAllP_DB.TabIndex = 1
        Me.optShowAllP_DB.TabStop = True
        Me.optShowAllP_DB.Text = " All"
        '
        'lstParameterFromDB
        '
        Me.lstParameterFromDB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstParameterFromDB.ContextMenu = Me.ctxShowMoreActions_Parameter
        Me.lstParameterFromDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstParameterFromDB.HorizontalScrollbar = True
        Me.lstParameterFromDB.Location = New System.Drawing.Point(12, 24)
        Me.lstParameterFromDB.Name = "lstParameterFromDB"
        Me.lstParameterFromDB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstParameterFromDB.Size = New System.Drawing.Size(204, 225)
        Me.lstParameterFromDB.TabIndex = 0
        '
        'ctxShowMoreActions_Parameter
        '
        Me.ctxShowMoreActions_Parameter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteParameterFromDB, Me.MenuItem11, Me.cmnuShowRecordsP, Me.MenuItem4, Me.cmnuCASfromDB, Me.cmnuSearchWeb_Parameter, Me.MenuItem2, Me.cmnuTruncate_P, Me.cmnuSearchMatchingP, Me.cmnuBatchRenameP, Me.MenuItem23, Me.cmnuCopyToClipboard_P, Me.cmnuSaveGroupP, Me.MenuItem17, Me.cmnuAddToLibraryP, Me.cmnuAddAliasP, Me.MenuItem29, Me.cmnuResetField_Parameter, Me.cmnuResetField_CAS})
        '
        'cmnuDeleteParameterFromDB
        '
        Me.cmnuDeleteParameterFromDB.Index = 0
        Me.cmnuDeleteParameterFromDB.Text = "Delete Records"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'cmnuShowRecordsP
        '
        Me.cmnuShowRecordsP.Index = 2
        Me.cmnuShowRecordsP.Text = "Show Records"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'cmnuCASfromDB
        '
        Me.cmnuCASfromDB.Index = 4
        Me.cmnuCASfromDB.Text = "CAS Number"
        '
        'cmnuSearchWeb_Parameter
        '
        Me.cmnuSearchWeb_Parameter.Index = 5
        Me.cmnuSearchWeb_Parameter.Text = "Search Online"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 6
        Me.MenuItem2.Text = "-"
        '
        'cmnuTruncate_P
        '
        Me.cmnuTruncate_P.Index = 7
        Me.cmnuTruncate_P.Text = "Truncate  Blanks"
        '
        'cmnuSearchMatchingP
        '
        Me.cmnuSearchMatchingP.Index = 8
        Me.cmnuSearchMatchingP.Text = "Search Possible Library Item"
        '
        'cmnuBatchRenameP
        '
        Me.cmnuBatchRenameP.Index = 9
        Me.cmnuBatchRenameP.Text = "Rename To Possible Matching Item"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 10
        Me.MenuItem23.Text = "-"
        '
        'cmnuCopyToClipboard_P
        '
        Me.cmnuCopyToClipboard_P.Index = 11
        Me.cmnuCopyToClipboard_P.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupP
        '
        Me.cmnuSaveGroupP.Index = 12
        Me.cmnuSaveGroupP.Text = "Save As Parameter Group"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 13
        Me.MenuItem17.Text = "-"
        '
        'cmnuAddToLibraryP
        '
        Me.cmnuAddToLibraryP.Index = 14
        Me.cmnuAddToLibraryP.Text = "Add to Library"
        '
        'cmnuAddAliasP
        '
        Me.cmnuAddAliasP.Index = 15
        Me.cmnuAddAliasP.Text = "Add As Alias to Library"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 16
        Me.MenuItem29.Text = "-"
        '
        'cmnuResetField_Parameter
        '
        Me.cmnuResetField_Parameter.Index = 17
        Me.cmnuResetField_Parameter.Text = "Reset Parameter Field"
        '
        'cmnuResetField_CAS
        '
        Me.cmnuResetField_CAS.Index = 18
        Me.cmnuResetField_CAS.Text = "Reset Cas Number Field"
        '
        'Panel_P_Top
        '
        Me.Panel_P_Top.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_P_Top.Controls.Add(Me.btnSetLib_P)
        Me.Panel_P_Top.Controls.Add(Me.lblPath_P)
        Me.Panel_P_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_P_Top.Location = New System.Drawing.Point(0, 0)
        Me.Panel_P_Top.Name = "Panel_P_Top"
        Me.Panel_P_Top.Size = New System.Drawing.Size(721, 44)
        Me.Panel_P_Top.TabIndex = 39
        '
        'btnSetLib_P
        '
        Me.btnSetLib_P.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetLib_P.Image = CType(resources.GetObject("btnSetLib_P.Image"), System.Drawing.Image)
        Me.btnSetLib_P.Location = New System.Drawing.Point(688, 8)
        Me.btnSetLib_P.Name = "btnSetLib_P"
        Me.btnSetLib_P.Size = New System.Drawing.Size(24, 24)
        Me.btnSetLib_P.TabIndex = 82
        Me.ToolTip1.SetToolTip(Me.btnSetLib_P, "Change Parameter Library.")
        '
        'lblPath_P
        '
        Me.lblPath_P.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPath_P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPath_P.ContextMenuStrip = Me.ctxLabel
        Me.lblPath_P.Location = New System.Drawing.Point(10, 9)
        Me.lblPath_P.Name = "lblPath_P"
        Me.lblPath_P.Size = New System.Drawing.Size(668, 22)
        Me.lblPath_P.TabIndex = 0
        Me.lblPath_P.Text = "Selected Parameter library file"
        Me.lblPath_P.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxLabel
        '
        Me.ctxLabel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.cmnuEditFile, Me.ToolStripSeparator2, Me.cmnuOpenFile, Me.cmnuOpenFolder})
        Me.ctxLabel.Name = "ctxLabel"
        Me.ctxLabel.Size = New System.Drawing.Size(140, 82)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(136, 6)
        '
        'cmnuEditFile
        '
        Me.cmnuEditFile.Name = "cmnuEditFile"
        Me.cmnuEditFile.Size = New System.Drawing.Size(139, 22)
        Me.cmnuEditFile.Text = "Edit File"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(136, 6)
        '
        'cmnuOpenFile
        '
        Me.cmnuOpenFile.Name = "cmnuOpenFile"
        Me.cmnuOpenFile.Size = New System.Drawing.Size(139, 22)
        Me.cmnuOpenFile.Text = "Open File"
        '
        'cmnuOpenFolder
        '
        Me.cmnuOpenFolder.Name = "cmnuOpenFolder"
        Me.cmnuOpenFolder.Size = New System.Drawing.Size(139, 22)
        Me.cmnuOpenFolder.Text = "Open Folder"
        '
        'tabLocation
        '
        Me.tabLocation.Controls.Add(Me.Panel_LocRight)
        Me.tabLocation.Controls.Add(Me.Splitter_Loc_MiddleRight)
        Me.tabLocation.Controls.Add(Me.Panel_LocMiddle)
        Me.tabLocation.Controls.Add(Me.Splitter3)
        Me.tabLocation.Controls.Add(Me.Panel_locLeft)
        Me.tabLocation.Controls.Add(Me.Panel_LocTop)
        Me.tabLocation.Location = New System.Drawing.Point(4, 26)
        Me.tabLocation.Name = "tabLocation"
        Me.tabLocation.Size = New System.Drawing.Size(721, 400)
        Me.tabLocation.TabIndex = 11
        Me.tabLocation.Text = "Sample Location"
        '
        'Panel_LocRight
        '
        Me.Panel_LocRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_LocRight.Controls.Add(Me.lnkReMatchLocation)
        Me.Panel_LocRight.Controls.Add(Me.lnkSetDepthMoreOptions)
        Me.Panel_LocRight.Controls.Add(Me.lnkSetDepth)
        Me.Panel_LocRight.Controls.Add(Me.lblRenaming_L)
        Me.Panel_LocRight.Controls.Add(Me.Label18)
        Me.Panel_LocRight.Controls.Add(Me.lblSelectedLocationFrom)
        Me.Panel_LocRight.Controls.Add(Me.txtSelectedLocationTo)
        Me.Panel_LocRight.Controls.Add(Me.btnRenameL)
        Me.Panel_LocRight.Controls.Add(Me.cboDepthField)
        Me.Panel_LocRight.Controls.Add(Me.Label20)
        Me.Panel_LocRight.Controls.Add(Me.chkCompare_L)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class

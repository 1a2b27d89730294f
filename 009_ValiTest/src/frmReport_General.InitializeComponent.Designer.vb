Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport_General))
        lblDefaultDB = New System.Windows.Forms.Label
        Label6 = New System.Windows.Forms.Label
        btnSetDefaultDB = New System.Windows.Forms.Button
        OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        btnOK = New System.Windows.Forms.Button
        TabControl1 = New System.Windows.Forms.TabControl
        tabNew = New System.Windows.Forms.TabPage
        DataGridView1 = New System.Windows.Forms.DataGridView
        ctxDupsChecking = New System.Windows.Forms.ContextMenuStrip(Me.components)
        PrimaryKeyCheckingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        RemoveAllDuplicatedRecordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        tabOld = New System.Windows.Forms.TabPage
        TableLayoutPanel_ExistingDB = New System.Windows.Forms.TableLayoutPanel
        DataGridView2 = New System.Windows.Forms.DataGridView
        tabLocationGroup = New System.Windows.Forms.TabPage
        TableLayoutPanel_LocationGroup = New System.Windows.Forms.TableLayoutPanel
        txtDescription = New System.Windows.Forms.TextBox
        txtCoordinatesName = New System.Windows.Forms.TextBox
        Label20 = New System.Windows.Forms.Label
        Label19 = New System.Windows.Forms.Label
        lstAllFieldsFromDB = New System.Windows.Forms.ListBox
        btnSaveLocationGroup = New System.Windows.Forms.Button
        DataGridView_Location = New System.Windows.Forms.DataGridView
        lblFields_Location = New System.Windows.Forms.Label
        txtSiteID = New System.Windows.Forms.TextBox
        txtEastAsX = New System.Windows.Forms.TextBox
        Label1 = New System.Windows.Forms.Label
        Label2 = New System.Windows.Forms.Label
        btnAutoFill_LocationGroup = New System.Windows.Forms.Button
        Label3 = New System.Windows.Forms.Label
        txtNorthAsY = New System.Windows.Forms.TextBox
        tabVVL = New System.Windows.Forms.TabPage
        TableLayoutPanel_VVL = New System.Windows.Forms.TableLayoutPanel
        txtFieldDescription = New System.Windows.Forms.TextBox
        txtFieldValue = New System.Windows.Forms.TextBox
        txtFieldFormat = New System.Windows.Forms.TextBox
        lstAllFieldsFromDB_VVL = New System.Windows.Forms.ListBox
        btnSaveVVL = New System.Windows.Forms.Button
        DataGridView_VVL = New System.Windows.Forms.DataGridView
        lblFields_VVL = New System.Windows.Forms.Label
        txtTableName = New System.Windows.Forms.TextBox
        txtFieldFlag = New System.Windows.Forms.TextBox
        txtFieldName = New System.Windows.Forms.TextBox
        btnAutoFill_VVL = New System.Windows.Forms.Button
        Label4 = New System.Windows.Forms.Label
        Label5 = New System.Windows.Forms.Label
        Label7 = New System.Windows.Forms.Label
        Label8 = New System.Windows.Forms.Label
        Label9 = New System.Windows.Forms.Label
        Label10 = New System.Windows.Forms.Label
        tabLimits = New System.Windows.Forms.TabPage
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        txtLimitsComments = New System.Windows.Forms.TextBox
        txtLimitsStatus = New System.Windows.Forms.TextBox
        txtLimitsUnits = New System.Windows.Forms.TextBox
        txtLimitsValue = New System.Windows.Forms.TextBox
        txtLimitsCAS = New System.Windows.Forms.TextBox
        lstAllFieldsFromDB_Limits = New System.Windows.Forms.ListBox
        btnSaveLimits = New System.Windows.Forms.Button
        DataGridView_Limits = New System.Windows.Forms.DataGridView
        lblFields_Limits = New System.Windows.Forms.Label
        txtLimitsName = New System.Windows.Forms.TextBox
        txtLimitsMedium = New System.Windows.Forms.TextBox
        txtLimitsPName = New System.Windows.Forms.TextBox
        btnAutoFill_Limits = New System.Windows.Forms.Button
        Label11 = New System.Windows.Forms.Label
        Label12 = New System.Windows.Forms.Label
        Label13 = New System.Windows.Forms.Label
        Label14 = New System.Windows.Forms.Label
        Label15 = New System.Windows.Forms.Label
        Label16 = New System.Windows.Forms.Label
        Label17 = New System.Windows.Forms.Label
        Label18 = New System.Windows.Forms.Label
        tabDataChecker = New System.Windows.Forms.TabPage
        Panel_DC_Right = New System.Windows.Forms.Panel
        cboFilters = New System.Windows.Forms.ComboBox
        ctxShowMoreActions_Filters = New System.Windows.Forms.ContextMenu
        cmnuDeleteFilter = New System.Windows.Forms.MenuItem
        cmnuResetFilters = New System.Windows.Forms.MenuItem
        MenuItem15 = New System.Windows.Forms.MenuItem
        cmnuShowRecords_Filters = New System.Windows.Forms.MenuItem
        cmnuDeleteRecords_Filter = New System.Windows.Forms.MenuItem
        txtSelectedValueTo = New System.Windows.Forms.TextBox
        lblFilterCombox = New System.Windows.Forms.Label
        Label32 = New System.Windows.Forms.Label
        btnRenameFieldValue = New System.Windows.Forms.Button
        cboSelectedFieldFromDB2 = New System.Windows.Forms.ComboBox
        lblDataCheckerRenaming = New System.Windows.Forms.Label
        lblSelectedValueFrom = New System.Windows.Forms.Label
        lblUpdateFieldCombox = New System.Windows.Forms.Label
        btnAssignFieldValue = New System.Windows.Forms.Button
        txtAssignValue = New System.Windows.Forms.TextBox
        Label30 = New System.Windows.Forms.Label
        Splitter4 = New System.Windows.Forms.Splitter
        Panel25 = New System.Windows.Forms.Panel
        grpVVL = New System.Windows.Forms.GroupBox
        cboFieldNameFromLib = New System.Windows.Forms.ComboBox
        optShowUMVVL_Lib = New System.Windows.Forms.RadioButton
        optShowMVVL_Lib = New System.Windows.Forms.RadioButton
        optShowAllVVL_Lib = New System.Windows.Forms.RadioButton
        lstFieldValueFromVVLLib = New System.Windows.Forms.ListBox
        ctxShowMoreInfo_VVL = New System.Windows.Forms.ContextMenu
        cmnuInfo_VVL = New System.Windows.Forms.MenuItem
        MenuItem34 = New System.Windows.Forms.MenuItem
        cmnuEditLibraryVVL = New System.Windows.Forms.MenuItem
        MenuItem36 = New System.Windows.Forms.MenuItem
        cmnuCopyToClipboard_VVL_Library = New System.Windows.Forms.MenuItem
        cmnuSaveGroupVVL_Library = New System.Windows.Forms.MenuItem
        Splitter12 = New System.Windows.Forms.Splitter
        Panel24 = New System.Windows.Forms.Panel
        grpField = New System.Windows.Forms.GroupBox
        optShowUM_DB = New System.Windows.Forms.RadioButton
        optShowM_DB = New System.Windows.Forms.RadioButton
        optShowAll_DB = New System.Windows.Forms.RadioButton
        lstAllValuesFromDB = New System.Windows.Forms.ListBox
        ctxShowMoreActions_DBField = New System.Windows.Forms.ContextMenu
        cmnuDeleteFieldValueFromDB = New System.Windows.Forms.MenuItem
        MenuItem5 = New System.Windows.Forms.MenuItem
        cmunShowRecordsVVL = New System.Windows.Forms.MenuItem
        MenuItem19 = New System.Windows.Forms.MenuItem
        cmnuTruncate_Field = New System.Windows.Forms.MenuItem
        cmnuRemoveHiddenChars = New System.Windows.Forms.MenuItem
        MenuItem14 = New System.Windows.Forms.MenuItem
        cmnuAddAsNewFilter = New System.Windows.Forms.MenuItem
        cmnuSetUpRange = New System.Windows.Forms.MenuItem
        MenuItem2 = New System.Windows.Forms.MenuItem
        cmnuCopyToClipboard_VVL_DB = New System.Windows.Forms.MenuItem
        cmnuSaveGroupVVL = New System.Windows.Forms.MenuItem
        cboSelectedFieldFromDB = New System.Windows.Forms.ComboBox
        Panel23 = New System.Windows.Forms.Panel
        lblVVLTemplatePath = New System.Windows.Forms.Label
        ctxLabel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        cmnuEditFile = New System.Windows.Forms.ToolStripMenuItem
        ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        cmnuOpenFile = New System.Windows.Forms.ToolStripMenuItem
        cmnuOpenFolder = New System.Windows.Forms.ToolStripMenuItem
        btnOpenVVLTemplateFile = New System.Windows.Forms.Button
        tabAppend = New System.Windows.Forms.TabPage
        rtfLog = New System.Windows.Forms.RichTextBox
        lblDBPath = New System.Windows.Forms.Label
        lblLogPath = New System.Windows.Forms.Label
        btnResult = New System.Windows.Forms.Button
        btnSaveLog = New System.Windows.Forms.Button
        GroupBox9 = New System.Windows.Forms.GroupBox
        chkReadonly = New System.Windows.Forms.CheckBox
        chkAsk = New System.Windows.Forms.CheckBox
        txtPilotName = New System.Windows.Forms.TextBox
        chkStartNew = New System.Windows.Forms.CheckBox
        btnSaveAutoPilot = New System.Windows.Forms.Button
        GroupBox1 = New System.Windows.Forms.GroupBox
        optUpdateByColumns = New System.Windows.Forms.RadioButton
        chkKeepExtraFields = New System.Windows.Forms.CheckBox
        optReplaceByRows = New System.Windows.Forms.RadioButton
        btnAppend = New System.Windows.Forms.Button
        optAppendNewRecordsOnly = New System.Windows.Forms.RadioButton
        btnSelect = New System.Windows.Forms.Button
        SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        btnRefreshFromDB = New System.Windows.Forms.Button
        ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        StatusBar1 = New System.Windows.Forms.StatusBar
        stpFront = New System.Windows.Forms.StatusBarPanel
        stpBack = New System.Windows.Forms.StatusBarPanel
        stpMessage = New System.Windows.Forms.StatusBarPanel
        stpNext = New System.Windows.Forms.StatusBarPanel
        stpOptions = New System.Windows.Forms.StatusBarPanel
        ProgressBar1 = New System.Windows.Forms.ProgressBar
        btnBack = New System.Windows.Forms.Button
        ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        ctxStatusBar = New System.Windows.Forms.ContextMenu
        cmnuSaveFieldMatchingTemplate = New System.Windows.Forms.MenuItem
        cmnuOpenTempFolder = New System.Windows.Forms.MenuItem
        MenuItem28 = New System.Windows.Forms.MenuItem
        cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        Me.TabControl1.SuspendLayout()
        Me.tabNew.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxDupsChecking.SuspendLayout()
        Me.tabOld.SuspendLayout()
        Me.TableLayoutPanel_ExistingDB.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLocationGroup.SuspendLayout()
        Me.TableLayoutPanel_LocationGroup.SuspendLayout()
        CType(Me.DataGridView_Location, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabVVL.SuspendLayout()
        Me.TableLayoutPanel_VVL.SuspendLayout()
        CType(Me.DataGridView_VVL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLimits.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView_Limits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDataChecker.SuspendLayout()
        Me.Panel_DC_Right.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.grpVVL.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.grpField.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.ctxLabel.SuspendLayout()
        Me.tabAppend.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDefaultDB
        '
        Me.lblDefaultDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDefaultDB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDefaultDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDefaultDB.Location = New System.Drawing.Point(103, 382)
        Me.lblDefaultDB.Name = "lblDefaultDB"
        Me.lblDefaultDB.Size = New System.Drawing.Size(582, 22)
        Me.lblDefaultDB.TabIndex = 23
        Me.lblDefaultDB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 386)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Default Database"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSetDefaultDB
        '
        Me.btnSetDefaultDB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSetDefaultDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetDefaultDB.Location = New System.Drawing.Point(691, 382)
        Me.btnSetDefaultDB.Name = "btnSetDefaultDB"
        Me.btnSetDefaultDB.Size = New System.Drawing.Size(24, 22)
        Me.btnSetDefaultDB.TabIndex = 21
        Me.btnSetDefaultDB.Text = "..."
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(670, 444)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 24
        Me.btnOK.Text = "Close"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabNew)
        Me.TabControl1.Controls.Add(Me.tabOld)
        Me.TabControl1.Controls.Add(Me.tabLocationGroup)
        Me.TabControl1.Controls.Add(Me.tabVVL)
        Me.TabControl1.Controls.Add(Me.tabLimits)
        Me.TabControl1.Controls.Add(Me.tabDataChecker)
        Me.TabControl1.Controls.Add(Me.tabAppend)
        Me.TabControl1.ItemSize = New System.Drawing.Size(135, 18)
        Me.TabControl1.Location = New System.Drawing.Point(9, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(726, 434)
        Me.TabControl1.TabIndex = 25
        '
        'tabNew
        '
        Me.tabNew.BackColor = System.Drawing.SystemColors.Control
        Me.tabNew.Controls.Add(Me.DataGridView1)
        Me.tabNew.Location = New System.Drawing.Point(4, 22)
        Me.tabNew.Name = "tabNew"
        Me.tabNew.Size = New System.Drawing.Size(718, 408)
        Me.tabNew.TabIndex = 0
        Me.tabNew.Text = "Records working on"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ContextMenuStrip = Me.ctxDupsChecking
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(718, 408)
        Me.DataGridView1.TabIndex = 1
        '
        'ctxDupsChecking
        '
        Me.ctxDupsChecking.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrimaryKeyCheckingToolStripMenuItem, Me.RemoveAllDuplicatedRecordsToolStripMenuItem})
        Me.ctxDupsChecking.Name = "ctxDupsChecking"
        Me.ctxDupsChecking.Size = New System.Drawing.Size(240, 48)
        '
        'PrimaryKeyCheckingToolStripMenuItem
        '
        Me.PrimaryKeyCheckingToolStripMenuItem.Name = "PrimaryKeyCheckingToolStripMenuItem"
        Me.PrimaryKeyCheckingToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.PrimaryKeyCheckingToolStripMenuItem.Text = "Primary Key Checking"
        '
        'RemoveAllDuplicatedRecordsToolStripMenuItem
        '
        Me.RemoveAllDuplicatedRecordsToolStripMenuItem.Name = "RemoveAllDuplicatedRecordsToolStripMenuItem"
        Me.RemoveAllDuplicatedRecordsToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.RemoveAllDuplicatedRecordsToolStripMenuItem.Text = "Remove All Duplicated Records"
        '
        'tabOld
        '
        Me.tabOld.BackColor = System.Drawing.SystemColors.Control
        Me.tabOld.Controls.Add(Me.TableLayoutPanel_ExistingDB)
        Me.tabOld.Location = New System.Drawing.Point(4, 22)
        Me.tabOld.Name = "tabOld"
        Me.tabOld.Size = New System.Drawing.Size(718, 408)
        Me.tabOld.TabIndex = 1
        Me.tabOld.Text = "Records in existing Database"
        '
        'TableLayoutPanel_ExistingDB
        '
        Me.TableLayoutPanel_ExistingDB.ColumnCount = 3
        Me.TableLayoutPanel_ExistingDB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel_ExistingDB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_ExistingDB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_ExistingDB.Controls.Add(Me.DataGridView2, 0, 0)
        Me.TableLayoutPanel_ExistingDB.Controls.Add(Me.btnSetDefaultDB, 2, 1)
        Me.TableLayoutPanel_ExistingDB.Controls.Add(Me.lblDefaultDB, 1, 1)
        Me.TableLayoutPanel_ExistingDB.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel_ExistingDB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_ExistingDB.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_ExistingDB.Name = "TableLayoutPanel_ExistingDB"
        Me.TableLayoutPanel_ExistingDB.RowCount = 2
        Me.TableLayoutPanel_ExistingDB.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_ExistingDB.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_ExistingDB.Size = New System.Drawing.Size(718, 408)
        Me.TableLayoutPanel_ExistingDB.TabIndex = 25
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToOrderColumns = True
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel_ExistingDB.SetColumnSpan(Me.DataGridView2, 3)
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(712, 372)
        Me.DataGridView2.TabIndex = 24
        '
        'tabLocationGroup
        '
        Me.tabLocationGroup.BackColor = System.Drawing.SystemColors.Control
        Me.tabLocationGroup.Controls.Add(Me.TableLayoutPanel_LocationGroup)
        Me.tabLocationGroup.Location = New System.Drawing.Point(4, 22)
        Me.tabLocationGroup.Name = "tabLocationGroup"
        Me.tabLocationGroup.Size = New System.Drawing.Size(718, 408)
        Me.tabLocationGroup.TabIndex = 3
        Me.tabLocationGroup.Text = "Location Group"
        '
        'TableLayoutPanel_LocationGroup
        '
        Me.TableLayoutPanel_LocationGroup.ColumnCount = 8
        Me.TableLayoutPanel_LocationGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_LocationGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel_LocationGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel_LocationGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.5!))
        Me.TableLayoutPanel_LocationGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.5!))
        Me.TableLayoutPanel_LocationGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel_LocationGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel_LocationGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.txtDescription, 6, 2)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.txtCoordinatesName, 5, 2)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.Label20, 6, 1)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.Label19, 5, 1)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.lstAllFieldsFromDB, 1, 3)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.btnSaveLocationGroup, 6, 4)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.DataGridView_Location, 2, 3)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.lblFields_Location, 1, 2)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.txtSiteID, 2, 2)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.txtEastAsX, 3, 2)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.Label1, 2, 1)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.Label2, 3, 1)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.btnAutoFill_LocationGroup, 2, 4)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.Label3, 4, 1)
        Me.TableLayoutPanel_LocationGroup.Controls.Add(Me.txtNorthAsY, 4, 2)
        Me.TableLayoutPanel_LocationGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_LocationGroup.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_LocationGroup.Name = "TableLayoutPanel_LocationGroup"
        Me.TableLayoutPanel_LocationGroup.RowCount = 5
        Me.TableLayoutPanel_LocationGroup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_LocationGroup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_LocationGroup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_LocationGroup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_LocationGroup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_LocationGroup.Size = New System.Drawing.Size(718, 408)
        Me.TableLayoutPanel_LocationGroup.TabIndex = 11
        '
        'txtDescription
        '
        Me.txtDescription.AllowDrop = True
        Me.txtDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Location = New System.Drawing.Point(608, 40)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(74, 20)
        Me.txtDescription.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.txtDescription, "Please drag and drop field from the list box here.")
        '
        'txtCoordinatesName
        '
        Me.txtCoordinatesName.AllowDrop = True
        Me.txtCoordinatesName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoordinatesName.Location = New System.Drawing.Point(518, 40)
        Me.txtCoordinatesName.Name = "txtCoordinatesName"
        Me.txtCoordinatesName.ReadOnly = True
        Me.txtCoordinatesName.Size = New System.Drawing.Size(84, 20)
        Me.txtCoordinatesName.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.txtCoordinatesName, "Please drag and drop field from the list box here.")
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(608, 13)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(74, 13)
        Me.Label20.TabIndex = 98
        Me.Label20.Text = "Description"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(518, 13)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(84, 13)
        Me.Label19.TabIndex = 98
        Me.Label19.Text = "Coordinates"
        '
        'lstAllFieldsFromDB
        '
        Me.lstAllFieldsFromDB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllFieldsFromDB.Location = New System.Drawing.Point(8, 68)
        Me.lstAllFieldsFromDB.Name = "lstAllFieldsFromDB"
        Me.TableLayoutPanel_LocationGroup.SetRowSpan(Me.lstAllFieldsFromDB, 2)
        Me.lstAllFieldsFromDB.Size = New System.Drawing.Size(174, 329)
        Me.lstAllFieldsFromDB.TabIndex = 8
        '
        'btnSaveLocationGroup
        '
        Me.btnSaveLocationGroup.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSaveLocationGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveLocationGroup.Location = New System.Drawing.Point(618, 382)
        Me.btnSaveLocationGroup.Name = "btnSaveLocationGroup"
        Me.btnSaveLocationGroup.Size = New System.Drawing.Size(64, 22)
        Me.btnSaveLocationGroup.TabIndex = 4
        Me.btnSaveLocationGroup.Text = "Save As"
        '
        'DataGridView_Location
        '
        Me.DataGridView_Location.AllowUserToAddRows = False
        Me.DataGridView_Location.AllowUserToOrderColumns = True
        Me.DataGridView_Location.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_Location.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel_LocationGroup.SetColumnSpan(Me.DataGridView_Location, 5)
        Me.DataGridView_Location.Location = New System.Drawing.Point(188, 68)
        Me.DataGridView_Location.Name = "DataGridView_Location"
        Me.DataGridView_Location.Size = New System.Drawing.Size(494, 307)
        Me.DataGridView_Location.TabIndex = 10
        '
        'lblFields_Location
        '
        Me.lblFields_Location.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFields_Location.AutoSize = True
        Me.lblFields_Location.Location = New System.Drawing.Point(8, 43)
        Me.lblFields_Location.Name = "lblFields_Location"
        Me.lblFields_Location.Size = New System.Drawing.Size(123, 13)
        Me.lblFields_Location.TabIndex = 9
        Me.lblFields_Location.Text = "All Fields From Database"
        Me.ToolTip1.SetToolTip(Me.lblFields_Location, "Double click to reset.")
        '
        'txtSiteID
        '
        Me.txtSiteID.AllowDrop = True
        Me.txtSiteID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSiteID.Location = New System.Drawing.Point(188, 40)
        Me.txtSiteID.Name = "txtSiteID"
        Me.txtSiteID.ReadOnly = True
        Me.txtSiteID.Size = New System.Drawing.Size(114, 20)
        Me.txtSiteID.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtSiteID, "Please drag and drop field from the list box here.")
        '
        'txtEastAsX
        '
        Me.txtEastAsX.AllowDrop = True
        Me.txtEastAsX.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEastAsX.Location = New System.Drawing.Point(308, 40)
        Me.txtEastAsX.Name = "txtEastAsX"
        Me.txtEastAsX.ReadOnly = True
        Me.txtEastAsX.Size = New System.Drawing.Size(99, 20)
        Me.txtEastAsX.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtEastAsX, "Please drag and drop field from the list box here.")
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(188, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 26)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Unique Location Name"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(308, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 26)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "East Coordinate (X)"
        '
        'btnAutoFill_LocationGroup
        '
        Me.btnAutoFill_LocationGroup.Image = CType(resources.GetObject("btnAutoFill_LocationGroup.Image"), System.Drawing.Image)
        Me.btnAutoFill_LocationGroup.Location = New System.Drawing.Point(188, 381)
        Me.btnAutoFill_LocationGroup.Name = "btnAutoFill_LocationGroup"
        Me.btnAutoFill_LocationGroup.Size = New System.Drawing.Size(24, 24)
        Me.btnAutoFill_LocationGroup.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnAutoFill_LocationGroup, "Auto fill the columns with matching names.")
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(413, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 26)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "North Coordinate (Y)"
        '
        'txtNorthAsY
        '
        Me.txtNorthAsY.AllowDrop = True
        Me.txtNorthAsY.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNorthAsY.Location = New System.Drawing.Point(413, 40)
        Me.txtNorthAsY.Name = "txtNorthAsY"
        Me.txtNorthAsY.ReadOnly = True
        Me.txtNorthAsY.Size = New System.Drawing.Size(99, 20)
        Me.txtNorthAsY.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtNorthAsY, "Please drag and drop field from the list box here.")
        '
        'tabVVL
        '
        Me.tabVVL.BackColor = System.Drawing.SystemColors.Control
        Me.tabVVL.Controls.Add(Me.TableLayoutPanel_VVL)
        Me.tabVVL.Location = New System.Drawing.Point(4, 22)
        Me.tabVVL.Name = "tabVVL"
        Me.tabVVL.Size = New System.Drawing.Size(718, 408)
        Me.tabVVL.TabIndex = 17
        Me.tabVVL.Text = "Valid Value List"
        '
        'TableLayoutPanel_VVL
        '
        Me.TableLayoutPanel_VVL.ColumnCount = 9
        Me.TableLayoutPanel_VVL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_VVL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_VVL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel_VVL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel_VVL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel_VVL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel_VVL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel_VVL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel_VVL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel_VVL.Controls.Add(Me.txtFieldDescription, 7, 2)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.txtFieldValue, 5, 2)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.txtFieldFormat, 4, 2)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.lstAllFieldsFromDB_VVL, 1, 3)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.btnSaveVVL, 7, 4)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.DataGridView_VVL, 2, 3)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.lblFields_VVL, 1, 2)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.txtTableName, 2, 2)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.txtFieldFlag, 6, 2)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.txtFieldName, 3, 2)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.btnAutoFill_VVL, 2, 4)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.Label4, 2, 1)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.Label5, 3, 1)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.Label7, 4, 1)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.Label8, 5, 1)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.Label9, 6, 1)
        Me.TableLayoutPanel_VVL.Controls.Add(Me.Label10, 7, 1)
        Me.TableLayoutPanel_VVL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_VVL.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_VVL.Name = "TableLayoutPanel_VVL"
        Me.TableLayoutPanel_VVL.RowCount = 5
        Me.TableLayoutPanel_VVL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_VVL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_VVL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_VVL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_VVL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_VVL.Size = New System.Drawing.Size(718, 408)
        Me.TableLayoutPanel_VVL.TabIndex = 11
        '
        'txtFieldDescription
        '
        Me.txtFieldDescription.AllowDrop = True
        Me.txtFieldDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldDescription.Location = New System.Drawing.Point(628, 40)
        Me.txtFieldDescription.Name = "txtFieldDescription"
        Me.txtFieldDescription.ReadOnly = True
        Me.txtFieldDescription.Size = New System.Drawing.Size(74, 20)
        Me.txtFieldDescription.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.txtFieldDescription, "Please drag and drop field from the list box here.")
        '
        'txtFieldValue
        '
        Me.txtFieldValue.AllowDrop = True
        Me.txtFieldValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFieldValue.Location = New System.Drawing.Point(442, 40)
        Me.txtFieldValue.Name = "txtFieldValue"
        Me.txtFieldValue.ReadOnly = True
        Me.txtFieldValue.Size = New System.Drawing.Size(87, 20)
        Me.txtFieldValue.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.txtFieldValue, "Please drag and drop field from the list box here.")
        '
        'txtFieldFormat
        '
        Me.txtFieldFormat.AllowDrop = True
        Me.txtFieldFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldFormat.Location = New System.Drawing.Point(349, 40)
        Me.txtFieldFormat.Name = "txtFieldFormat"
        Me.txtFieldFormat.ReadOnly = True
        Me.txtFieldFormat.Size = New System.Drawing.Size(87, 20)
        Me.txtFieldFormat.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.txtFieldFormat, "Please drag and drop field from the list box here.")
        '
        'lstAllFieldsFromDB_VVL
        '
        Me.lstAllFieldsFromDB_VVL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllFieldsFromDB_VVL.Location = New System.Drawing.Point(8, 68)
        Me.lstAllFieldsFromDB_VVL.Name = "lstAllFieldsFromDB_VVL"
        Me.TableLayoutPanel_VVL.SetRowSpan(Me.lstAllFieldsFromDB_VVL, 2)
        Me.lstAllFieldsFromDB_VVL.Size = New System.Drawing.Size(149, 329)
        Me.lstAllFieldsFromDB_VVL.TabIndex = 8
        '
        'btnSaveVVL
        '
        Me.btnSaveVVL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSaveVVL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveVVL.Location = New System.Drawing.Point(638, 382)
        Me.btnSaveVVL.Name = "btnSaveVVL"
        Me.btnSaveVVL.Size = New System.Drawing.Size(64, 22)
        Me.btnSaveVVL.TabIndex = 4
        Me.btnSaveVVL.Text = "Save As"
        '
        'DataGridView_VVL
        '
        Me.DataGridView_VVL.AllowUserToAddRows = False
        Me.DataGridView_VVL.AllowUserToDeleteRows = False
        Me.DataGridView_VVL.AllowUserToOrderColumns = True
        Me.DataGridView_VVL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_VVL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel_VVL.SetColumnSpan(Me.DataGridView_VVL, 6)
        Me.DataGridView_VVL.Location = New System.Drawing.Point(163, 68)
        Me.DataGridView_VVL.Name = "DataGridView_VVL"
        Me.DataGridView_VVL.ReadOnly = True
        Me.DataGridView_VVL.Size = New System.Drawing.Size(539, 307)
        Me.DataGridView_VVL.TabIndex = 10
        '
        'lblFields_VVL
        '
        Me.lblFields_VVL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFields_VVL.AutoSize = True
        Me.lblFields_VVL.Location = New System.Drawing.Point(8, 43)
        Me.lblFields_VVL.Name = "lblFields_VVL"
        Me.lblFields_VVL.Size = New System.Drawing.Size(123, 13)
        Me.lblFields_VVL.TabIndex = 9
        Me.lblFields_VVL.Text = "All Fields From Database"
        Me.ToolTip1.SetToolTip(Me.lblFields_VVL, "Double click to reset.")
        '
        'txtTableName
        '
        Me.txtTableName.AllowDrop = True
        Me.txtTableName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTableName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTableName.Location = New System.Drawing.Point(163, 40)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.ReadOnly = True
        Me.txtTableName.Size = New System.Drawing.Size(87, 20)
        Me.txtTableName.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtTableName, "Please drag and drop field from the list box here.")
        '
        'txtFieldFlag
        '
        Me.txtFieldFlag.AllowDrop = True
        Me.txtFieldFlag.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldFlag.Location = New System.Drawing.Point(535, 40)
        Me.txtFieldFlag.Name = "txtFieldFlag"
        Me.txtFieldFlag.ReadOnly = True
        Me.txtFieldFlag.Size = New System.Drawing.Size(87, 20)
        Me.txtFieldFlag.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtFieldFlag, "Please drag and drop field from the list box here.")
        '
        'txtFieldName
        '
        Me.txtFieldName.AllowDrop = True
        Me.txtFieldName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFieldName.Location = New System.Drawing.Point(256, 40)
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.ReadOnly = True
        Me.txtFieldName.Size = New System.Drawing.Size(87, 20)
        Me.txtFieldName.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtFieldName, "Please drag and drop field from the list box here.")
        '
        'btnAutoFill_VVL
        '
        Me.btnAutoFill_VVL.Image = CType(resources.GetObject("btnAutoFill_VVL.Image"), System.Drawing.Image)
        Me.btnAutoFill_VVL.Location = New System.Drawing.Point(163, 381)
        Me.btnAutoFill_VVL.Name = "btnAutoFill_VVL"
        Me.btnAutoFill_VVL.Size = New System.Drawing.Size(24, 24)
        Me.btnAutoFill_VVL.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnAutoFill_VVL, "Auto fill the columns with matching names.")
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(163, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 99
        Me.Label4.Text = "Table Name"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(256, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 100
        Me.Label5.Text = "Field Name"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(349, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 101
        Me.Label7.Text = "Field Format"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(442, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 13)
        Me.Label8.TabIndex = 102
        Me.Label8.Text = "Field Value"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(535, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 103
        Me.Label9.Text = "Field Flag"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(628, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 104
        Me.Label10.Text = "Description"
        '
        'tabLimits
        '
        Me.tabLimits.BackColor = System.Drawing.SystemColors.Control
        Me.tabLimits.Controls.Add(Me.TableLayoutPanel1)
        Me.tabLimits.Location = New System.Drawing.Point(4, 22)
        Me.tabLimits.Name = "tabLimits"
        Me.tabLimits.Size = New System.Drawing.Size(718, 408)
        Me.tabLimits.TabIndex = 18
        Me.tabLimits.Text = "Limits"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 11
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitsComments, 8, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitsStatus, 7, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitsUnits, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitsValue, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitsCAS, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAllFieldsFromDB_Limits, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveLimits, 9, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView_Limits, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFields_Limits, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitsName, 9, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitsMedium, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLimitsPName, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAutoFill_Limits, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 9, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(718, 408)
        Me.TableLayoutPanel1.TabIndex = 12
        '
        'txtLimitsComments
        '
        Me.txtLimitsComments.AllowDrop = True
        Me.txtLimitsComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLimitsComments.Location = New System.Drawing.Point(566, 53)
        Me.txtLimitsComments.Multiline = True
        Me.txtLimitsComments.Name = "txtLimitsComments"
        Me.txtLimitsComments.ReadOnly = True
        Me.txtLimitsComments.Size = New System.Drawing.Size(56, 39)
        Me.txtLimitsComments.TabIndex = 100
        Me.ToolTip1.SetToolTip(Me.txtLimitsComments, "Please drag and drop field from the list box here.")
        '
        'txtLimitsStatus
        '
        Me.txtLimitsStatus.AllowDrop = True
        Me.txtLimitsStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLimitsStatus.Location = New System.Drawing.Point(504, 53)
        Me.txtLimitsStatus.Multiline = True
        Me.txtLimitsStatus.Name = "txtLimitsStatus"
        Me.txtLimitsStatus.ReadOnly = True
        Me.txtLimitsStatus.Size = New System.Drawing.Size(56, 39)
        Me.txtLimitsStatus.TabIndex = 99
        Me.ToolTip1.SetToolTip(Me.txtLimitsStatus, "Please drag and drop field from the list box here.")
        '
        'txtLimitsUnits
        '
        Me.txtLimitsUnits.AllowDrop = True
        Me.txtLimitsUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLimitsUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitsUnits.Location = New System.Drawing.Point(442, 53)
        Me.txtLimitsUnits.Multiline = True
        Me.txtLimitsUnits.Name = "txtLimitsUnits"
        Me.txtLimitsUnits.ReadOnly = True
        Me.txtLimitsUnits.Size = New System.Drawing.Size(56, 39)
        Me.txtLimitsUnits.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.txtLimitsUnits, "Please drag and drop field from the list box here.")
        '
        'txtLimitsValue
        '
        Me.txtLimitsValue.AllowDrop = True
        Me.txtLimitsValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLimitsValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitsValue.Location = New System.Drawing.Point(318, 53)
        Me.txtLimitsValue.Multiline = True
        Me.txtLimitsValue.Name = "txtLimitsValue"
        Me.txtLimitsValue.ReadOnly = True
        Me.txtLimitsValue.Size = New System.Drawing.Size(56, 39)
        Me.txtLimitsValue.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.txtLimitsValue, "Please drag and drop field from the list box here.")
        '
        'txtLimitsCAS
        '
        Me.txtLimitsCAS.AllowDrop = True
        Me.txtLimitsCAS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLimitsCAS.Location = New System.Drawing.Point(256, 53)
        Me.txtLimitsCAS.Multiline = True
        Me.txtLimitsCAS.Name = "txtLimitsCAS"
        Me.txtLimitsCAS.ReadOnly = True
        Me.txtLimitsCAS.Size = New System.Drawing.Size(56, 39)
        Me.txtLimitsCAS.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.txtLimitsCAS, "Please drag and drop field from the list box here.")
        '
        'lstAllFieldsFromDB_Limits
        '
        Me.lstAllFieldsFromDB_Limits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllFieldsFromDB_Limits.Location = New System.Drawing.Point(8, 98)
        Me.lstAllFieldsFromDB_Limits.Name = "lstAllFieldsFromDB_Limits"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstAllFieldsFromDB_Limits, 2)
        Me.lstAllFieldsFromDB_Limits.Size = New System.Drawing.Size(149, 303)
        Me.lstAllFieldsFromDB_Limits.TabIndex = 8
        '
        'btnSaveLimits
        '
        Me.btnSaveLimits.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSaveLimits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveLimits.Location = New System.Drawing.Point(638, 382)
        Me.btnSaveLimits.Name = "btnSaveLimits"
        Me.btnSaveLimits.Size = New System.Drawing.Size(64, 22)
        Me.btnSaveLimits.TabIndex = 4
        Me.btnSaveLimits.Text = "Save As"
        '
        'DataGridView_Limits
        '
        Me.DataGridView_Limits.AllowUserToAddRows = False
        Me.DataGridView_Limits.AllowUserToDeleteRows = False
        Me.DataGridView_Limits.AllowUserToOrderColumns = True
        Me.DataGridView_Limits.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_Limits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.DataGridView_Limits, 8)
        Me.DataGridView_Limits.Location = New System.Drawing.Point(163, 98)
        Me.DataGridView_Limits.Name = "DataGridView_Limits"
        Me.DataGridView_Limits.ReadOnly = True
        Me.DataGridView_Limits.Size = New System.Drawing.Size(539, 277)
        Me.DataGridView_Limits.TabIndex = 10
        '
        'lblFields_Limits
        '
        Me.lblFields_Limits.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFields_Limits.AutoSize = True
        Me.lblFields_Limits.Location = New System.Drawing.Point(8, 66)
        Me.lblFields_Limits.Name = "lblFields_Limits"
        Me.lblFields_Limits.Size = New System.Drawing.Size(123, 13)
        Me.lblFields_Limits.TabIndex = 9
        Me.lblFields_Limits.Text = "All Fields From Database"
        Me.ToolTip1.SetToolTip(Me.lblFields_Limits, "Double click to reset.")
        '
        'txtLimitsName
        '
        Me.txtLimitsName.AllowDrop = True
        Me.txtLimitsName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLimitsName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitsName.Location = New System.Drawing.Point(628, 53)
        Me.txtLimitsName.Multiline = True
        Me.txtLimitsName.Name = "txtLimitsName"
        Me.txtLimitsName.ReadOnly = True
        Me.txtLimitsName.Size = New System.Drawing.Size(74, 39)
        Me.txtLimitsName.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtLimitsName, "Please drag and drop field from the list box here.")
        '
        'txtLimitsMedium
        '
        Me.txtLimitsMedium.AllowDrop = True
        Me.txtLimitsMedium.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLimitsMedium.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitsMedium.Location = New System.Drawing.Point(380, 53)
        Me.txtLimitsMedium.Multiline = True
        Me.txtLimitsMedium.Name = "txtLimitsMedium"
        Me.txtLimitsMedium.ReadOnly = True
        Me.txtLimitsMedium.Size = New System.Drawing.Size(56, 39)
        Me.txtLimitsMedium.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtLimitsMedium, "Please drag and drop field from the list box here.")
        '
        'txtLimitsPName
        '
        Me.txtLimitsPName.AllowDrop = True
        Me.txtLimitsPName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLimitsPName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitsPName.Location = New System.Drawing.Point(163, 53)
        Me.txtLimitsPName.Multiline = True
        Me.txtLimitsPName.Name = "txtLimitsPName"
        Me.txtLimitsPName.ReadOnly = True
        Me.txtLimitsPName.Size = New System.Drawing.Size(87, 39)
        Me.txtLimitsPName.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtLimitsPName, "Please drag and drop field from the list box here.")
        '
        'btnAutoFill_Limits
        '
        Me.btnAutoFill_Limits.Image = CType(resources.GetObject("btnAutoFill_Limits.Image"), System.Drawing.Image)
        Me.btnAutoFill_Limits.Location = New System.Drawing.Point(163, 381)
        Me.btnAutoFill_Limits.Name = "btnAutoFill_Limits"
        Me.btnAutoFill_Limits.Size = New System.Drawing.Size(24, 24)
        Me.btnAutoFill_Limits.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnAutoFill_Limits, "Auto fill the columns with matching names.")
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(163, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 26)
        Me.Label11.TabIndex = 101
        Me.Label11.Text = "Parameter Name"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(256, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 39)
        Me.Label12.TabIndex = 102
        Me.Label12.Text = "Parameter CAS Number"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(318, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 26)
        Me.Label13.TabIndex = 103
        Me.Label13.Text = "Limits Value"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(380, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 13)
        Me.Label14.TabIndex = 104
        Me.Label14.Text = "Medium"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(442, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 105
        Me.Label15.Text = "Unit"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(504, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 13)
        Me.Label16.TabIndex = 106
        Me.Label16.Text = "Status"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(566, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 13)
        Me.Label17.TabIndex = 107
        Me.Label17.Text = "Comments"
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(628, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 26)
        Me.Label18.TabIndex = 108
        Me.Label18.Text = "Regulation Name"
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
        Me.cboFilters.ContextMenu = Me.ctxShowMoreActions_Filters
        Me.cboFilters.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFilters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilters.Items.AddRange(New Object() {"Use None", "Use All", "--"})
        Me.cboFilters.Location = New System.Drawing.Point(27, 169)
        Me.cboFilters.Name = "cboFilters"
        Me.cboFilters.Size = New System.Drawing.Size(193, 21)
        Me.cboFilters.TabIndex = 50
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
        Me.ErrorProvider1.SetIconAlignment(Me.lblSelectedValueFrom, System.Windows.Forms.ErrorIconAlignment.TopLeft)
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
        Me.lblUpdateFieldCombox.Size = New System.Drawing.Size(118, 13)
        Me.lblUpdateFieldCombox.TabIndex = 45
        Me.lblUpdateFieldCombox.Text = "Set Field Value at Field "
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
        Me.grpVVL.Controls.Add(Me.optShowUMVVL_Lib)
        Me.grpVVL.Controls.Add(Me.optShowMVVL_Lib)
        Me.grpVVL.Controls.Add(Me.optShowAllVVL_Lib)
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
        'optShowUMVVL_Lib
        '
        Me.optShowUMVVL_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUMVVL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUMVVL_Lib.Location = New System.Drawing.Point(16, 306)
        Me.optShowUMVVL_Lib.Name = "optShowUMVVL_Lib"
        Me.optShowUMVVL_Lib.Size = New System.Drawing.Size(204, 20)
        Me.optShowUMVVL_Lib.TabIndex = 33
        Me.optShowUMVVL_Lib.Text = " Unmatched"
        '
        'optShowMVVL_Lib
        '
        Me.optShowMVVL_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowMVVL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowMVVL_Lib.Location = New System.Drawing.Point(16, 282)
        Me.optShowMVVL_Lib.Name = "optShowMVVL_Lib"
        Me.optShowMVVL_Lib.Size = New System.Drawing.Size(204, 20)
        Me.optShowMVVL_Lib.TabIndex = 32
        Me.optShowMVVL_Lib.Text = " Matched"
        '
        'optShowAllVVL_Lib
        '
        Me.optShowAllVVL_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAllVVL_Lib.Checked = True
        Me.optShowAllVVL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllVVL_Lib.Location = New System.Drawing.Point(16, 330)
        Me.optShowAllVVL_Lib.Name = "optShowAllVVL_Lib"
        Me.optShowAllVVL_Lib.Size = New System.Drawing.Size(204, 20)
        Me.optShowAllVVL_Lib.TabIndex = 31
        Me.optShowAllVVL_Lib.TabStop = True
        Me.optShowAllVVL_Lib.Text = " All"
        '
        'lstFieldValueFromVVLLib
        '
        Me.lstFieldValueFromVVLLib.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFieldValueFromVVLLib.ContextMenu = Me.ctxShowMoreInfo_VVL
        Me.lstFieldValueFromVVLLib.Location = New System.Drawing.Point(11, 56)
        Me.lstFieldValueFromVVLLib.Name = "lstFieldValueFromVVLLib"
        Me.lstFieldValueFromVVLLib.Size = New System.Drawing.Size(204, 212)
        Me.lstFieldValueFromVVLLib.TabIndex = 30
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
        Me.lstAllValuesFromDB.ContextMenu = Me.ctxShowMoreActions_DBField
        Me.lstAllValuesFromDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstAllValuesFromDB.Location = New System.Drawing.Point(12, 56)
        Me.lstAllValuesFromDB.Name = "lstAllValuesFromDB"
        Me.lstAllValuesFromDB.Size = New System.Drawing.Size(204, 212)
        Me.lstAllValuesFromDB.TabIndex = 1
        '
        'ctxShowMoreActions_DBField
        '
        Me.ctxShowMoreActions_DBField.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteFieldValueFromDB, Me.MenuItem5, Me.cmunShowRecordsVVL, Me.MenuItem19, Me.cmnuTruncate_Field, Me.cmnuRemoveHiddenChars, Me.MenuItem14, Me.cmnuAddAsNewFilter, Me.cmnuSetUpRange, Me.MenuItem2, Me.cmnuCopyToClipboard_VVL_DB, Me.cmnuSaveGroupVVL})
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
        'MenuItem2
        '
        Me.MenuItem2.Index = 9
        Me.MenuItem2.Text = "-"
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
        Me.lblVVLTemplatePath.ContextMenuStrip = Me.ctxLabel
        Me.lblVVLTemplatePath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVVLTemplatePath.Location = New System.Drawing.Point(8, 8)
        Me.lblVVLTemplatePath.Name = "lblVVLTemplatePath"
        Me.lblVVLTemplatePath.Size = New System.Drawing.Size(665, 22)
        Me.lblVVLTemplatePath.TabIndex = 28
        Me.lblVVLTemplatePath.Text = "Select Valid Value List meta template or Valid Value List template"
        Me.lblVVLTemplatePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'tabAppend
        '
        Me.tabAppend.BackColor = System.Drawing.SystemColors.Control
        Me.tabAppend.Controls.Add(Me.rtfLog)
        Me.tabAppend.Controls.Add(Me.lblDBPath)
        Me.tabAppend.Controls.Add(Me.lblLogPath)
        Me.tabAppend.Controls.Add(Me.btnResult)
        Me.tabAppend.Controls.Add(Me.btnSaveLog)
        Me.tabAppend.Controls.Add(Me.GroupBox9)
        Me.tabAppend.Controls.Add(Me.GroupBox1)
        Me.tabAppend.Location = New System.Drawing.Point(4, 22)
        Me.tabAppend.Name = "tabAppend"
        Me.tabAppend.Size = New System.Drawing.Size(718, 408)
        Me.tabAppend.TabIndex = 2
        Me.tabAppend.Text = "Finalize"
        '
        'rtfLog
        '
        Me.rtfLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfLog.Location = New System.Drawing.Point(13, 12)
        Me.rtfLog.Name = "rtfLog"
        Me.rtfLog.Size = New System.Drawing.Size(692, 141)
        Me.rtfLog.TabIndex = 19
        Me.rtfLog.Text = ""
        '
        'lblDBPath
        '
        Me.lblDBPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDBPath.Location = New System.Drawing.Point(13, 201)
        Me.lblDBPath.Name = "lblDBPath"
        Me.lblDBPath.Size = New System.Drawing.Size(588, 20)
        Me.lblDBPath.TabIndex = 18
        Me.lblDBPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDBPath, "Double click to open the file")
        '
        'lblLogPath
        '
        Me.lblLogPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLogPath.Location = New System.Drawing.Point(13, 171)
        Me.lblLogPath.Name = "lblLogPath"
        Me.lblLogPath.Size = New System.Drawing.Size(588, 20)
        Me.lblLogPath.TabIndex = 17
        Me.lblLogPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblLogPath, "Double click to open the file")
        '
        'btnResult
        '
        Me.btnResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResult.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnResult.Location = New System.Drawing.Point(616, 199)
        Me.btnResult.Name = "btnResult"
        Me.btnResult.Size = New System.Drawing.Size(89, 22)
        Me.btnResult.TabIndex = 16
        Me.btnResult.Text = "Save Result As"
        Me.ToolTip1.SetToolTip(Me.btnResult, "Create a new EPIPHINY database with new records added to table [tData]")
        '
        'btnSaveLog
        '
        Me.btnSaveLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveLog.Location = New System.Drawing.Point(616, 169)
        Me.btnSaveLog.Name = "btnSaveLog"
        Me.btnSaveLog.Size = New System.Drawing.Size(89, 22)
        Me.btnSaveLog.TabIndex = 15
        Me.btnSaveLog.Text = "Save Log As"
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.chkReadonly)
        Me.GroupBox9.Controls.Add(Me.chkAsk)
        Me.GroupBox9.Controls.Add(Me.txtPilotName)
        Me.GroupBox9.Controls.Add(Me.chkStartNew)
        Me.GroupBox9.Controls.Add(Me.btnSaveAutoPilot)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox9.Location = New System.Drawing.Point(508, 239)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(197, 152)
        Me.GroupBox9.TabIndex = 14
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Other Options"
        '
        'chkReadonly
        '
        Me.chkReadonly.Checked = True
        Me.chkReadonly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReadonly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReadonly.Location = New System.Drawing.Point(16, 88)
        Me.chkReadonly.Name = "chkReadonly"
        Me.chkReadonly.Size = New System.Drawing.Size(140, 16)
        Me.chkReadonly.TabIndex = 13
        Me.chkReadonly.Text = " Open as read only"
        '
        'chkAsk
        '
        Me.chkAsk.Checked = True
        Me.chkAsk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAsk.Location = New System.Drawing.Point(16, 115)
        Me.chkAsk.Name = "chkAsk"
        Me.chkAsk.Size = New System.Drawing.Size(152, 16)
        Me.chkAsk.TabIndex = 12
        Me.chkAsk.Text = " Always ask before deleting"
        '
        'txtPilotName
        '
        Me.txtPilotName.Location = New System.Drawing.Point(16, 24)
        Me.txtPilotName.Name = "txtPilotName"
        Me.txtPilotName.Size = New System.Drawing.Size(132, 20)
        Me.txtPilotName.TabIndex = 11
        '
        'chkStartNew
        '
        Me.chkStartNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkStartNew.Location = New System.Drawing.Point(16, 56)
        Me.chkStartNew.Name = "chkStartNew"
        Me.chkStartNew.Size = New System.Drawing.Size(144, 16)
        Me.chkStartNew.TabIndex = 10
        Me.chkStartNew.Text = " Start a new session"
        '
        'btnSaveAutoPilot
        '
        Me.btnSaveAutoPilot.Image = CType(resources.GetObject("btnSaveAutoPilot.Image"), System.Drawing.Image)
        Me.btnSaveAutoPilot.Location = New System.Drawing.Point(164, 22)
        Me.btnSaveAutoPilot.Name = "btnSaveAutoPilot"
        Me.btnSaveAutoPilot.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveAutoPilot.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnSaveAutoPilot, "Create / Save Autopilot")
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.optUpdateByColumns)
        Me.GroupBox1.Controls.Add(Me.chkKeepExtraFields)
        Me.GroupBox1.Controls.Add(Me.optReplaceByRows)
        Me.GroupBox1.Controls.Add(Me.btnAppend)
        Me.GroupBox1.Controls.Add(Me.optAppendNewRecordsOnly)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 239)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(471, 152)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Overlapping options"
        '
        'optUpdateByColumns
        '
        Me.optUpdateByColumns.AutoSize = True
        Me.optUpdateByColumns.Location = New System.Drawing.Point(16, 88)
        Me.optUpdateByColumns.Name = "optUpdateByColumns"
        Me.optUpdateByColumns.Size = New System.Drawing.Size(305, 17)
        Me.optUpdateByColumns.TabIndex = 5
        Me.optUpdateByColumns.Text = " Append all records, update the existing records by columns"
        '
        'chkKeepExtraFields
        '
        Me.chkKeepExtraFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkKeepExtraFields.Enabled = False
        Me.chkKeepExtraFields.Location = New System.Drawing.Point(16, 117)
        Me.chkKeepExtraFields.Name = "chkKeepExtraFields"
        Me.chkKeepExtraFields.Size = New System.Drawing.Size(174, 20)
        Me.chkKeepExtraFields.TabIndex = 4
        Me.chkKeepExtraFields.Text = " Still keep the extra fields"
        Me.chkKeepExtraFields.Visible = False
        '
        'optReplaceByRows
        '
        Me.optReplaceByRows.AutoSize = True
        Me.optReplaceByRows.Location = New System.Drawing.Point(16, 58)
        Me.optReplaceByRows.Name = "optReplaceByRows"
        Me.optReplaceByRows.Size = New System.Drawing.Size(365, 17)
        Me.optReplaceByRows.TabIndex = 1
        Me.optReplaceByRows.Text = " Append all records, replace the existing duplicated records by row if any"
        '
        'btnAppend
        '
        Me.btnAppend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAppend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAppend.Location = New System.Drawing.Point(366, 115)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(88, 22)
        Me.btnAppend.TabIndex = 3
        Me.btnAppend.Text = "Append Now"
        '
        'optAppendNewRecordsOnly
        '
        Me.optAppendNewRecordsOnly.AutoSize = True
        Me.optAppendNewRecordsOnly.Checked = True
        Me.optAppendNewRecordsOnly.Location = New System.Drawing.Point(16, 28)
        Me.optAppendNewRecordsOnly.Name = "optAppendNewRecordsOnly"
        Me.optAppendNewRecordsOnly.Size = New System.Drawing.Size(151, 17)
        Me.optAppendNewRecordsOnly.TabIndex = 2
        Me.optAppendNewRecordsOnly.TabStop = True
        Me.optAppendNewRecordsOnly.Text = " Append new records only."
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSelect.Location = New System.Drawing.Point(84, 444)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(108, 22)
        Me.btnSelect.TabIndex = 28
        Me.btnSelect.Text = "Select overlapped"
        '
        'btnRefreshFromDB
        '
        Me.btnRefreshFromDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshFromDB.ImageIndex = 2
        Me.btnRefreshFromDB.ImageList = Me.ImageList1
        Me.btnRefreshFromDB.Location = New System.Drawing.Point(198, 444)
        Me.btnRefreshFromDB.Name = "btnRefreshFromDB"
        Me.btnRefreshFromDB.Size = New System.Drawing.Size(23, 22)
        Me.btnRefreshFromDB.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.btnRefreshFromDB, "Click here to refresh the open window when the database is changed")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 472)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(744, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 94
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
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(604, 450)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 95
        Me.ProgressBar1.Visible = False
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(12, 444)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(64, 22)
        Me.btnBack.TabIndex = 96
        Me.btnBack.Text = "Back"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSaveFieldMatchingTemplate, Me.cmnuOpenTempFolder, Me.MenuItem28, Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuSaveFieldMatchingTemplate
        '
        Me.cmnuSaveFieldMatchingTemplate.Index = 0
        Me.cmnuSaveFieldMatchingTemplate.Text = "Save Field Matching Template"
        '
        'cmnuOpenTempFolder
        '
        Me.cmnuOpenTempFolder.Index = 1
        Me.cmnuOpenTempFolder.Text = "Open Temp Folder"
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
        'frmReport_General
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(744, 494)
        Me.Controls.Add(Me.btnRefreshFromDB)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(760, 530)
        Me.Name = "frmReport_General"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " SampleLocation Report"
        Me.TabControl1.ResumeLayout(False)
        Me.tabNew.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxDupsChecking.ResumeLayout(False)
        Me.tabOld.ResumeLayout(False)
        Me.TableLayoutPanel_ExistingDB.ResumeLayout(False)
        Me.TableLayoutPanel_ExistingDB.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLocationGroup.ResumeLayout(False)
        Me.TableLayoutPanel_LocationGroup.ResumeLayout(False)
        Me.TableLayoutPanel_LocationGroup.PerformLayout()
        CType(Me.DataGridView_Location, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabVVL.ResumeLayout(False)
        Me.TableLayoutPanel_VVL.ResumeLayout(False)
        Me.TableLayoutPanel_VVL.PerformLayout()
        CType(Me.DataGridView_VVL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLimits.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DataGridView_Limits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDataChecker.ResumeLayout(False)
        Me.Panel_DC_Right.ResumeLayout(False)
        Me.Panel_DC_Right.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.grpVVL.ResumeLayout(False)
        Me.Panel24.ResumeLayout(False)
        Me.grpField.ResumeLayout(False)
        Me.Panel23.ResumeLayout(False)
        Me.ctxLabel.ResumeLayout(False)
        Me.tabAppend.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

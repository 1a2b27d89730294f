Partial Class frmJoinUpdate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJoinUpdate))
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCreate = New System.Windows.Forms.Button
        Me.txtFormular = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnFind = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnJoin = New System.Windows.Forms.Button
        Me.btnAddCal = New System.Windows.Forms.Button
        Me.btnJoinSource = New System.Windows.Forms.Button
        Me.btnAddSource = New System.Windows.Forms.Button
        Me.txtConditionLocal = New System.Windows.Forms.TextBox
        Me.txtConditionExternal = New System.Windows.Forms.TextBox
        Me.txtPrecision = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.lstJoinedFields = New System.Windows.Forms.ListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lstAllFieldsFromOtherTable = New System.Windows.Forms.ListBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.lstCalFields = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtLinkDBPath = New System.Windows.Forms.TextBox
        Me.lstCalFields2 = New System.Windows.Forms.ListBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.lstAllFieldsFromLocalTable = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.lblTableName = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblJoinTableName = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lnkReset = New System.Windows.Forms.LinkLabel
        Me.TabControl1_overall = New System.Windows.Forms.TabControl
        Me.tabJoin = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel_SetUpJoins = New System.Windows.Forms.TableLayoutPanel
        Me.btnAddConditionExternal = New System.Windows.Forms.Button
        Me.btnAddConditionLocal = New System.Windows.Forms.Button
        Me.lnkPreview = New System.Windows.Forms.LinkLabel
        Me.lstConditionLocal = New System.Windows.Forms.ListBox
        Me.lstConditionExternal = New System.Windows.Forms.ListBox
        Me.tabUpdates = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Label11 = New System.Windows.Forms.Label
        Me.lstUpdateSets = New System.Windows.Forms.ListBox
        Me.btnAddSetup = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboAllFieldsForUpdateSet = New System.Windows.Forms.ComboBox
        Me.chkAppend = New System.Windows.Forms.CheckBox
        Me.tabPreview = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1_overall.SuspendLayout()
        Me.tabJoin.SuspendLayout()
        Me.TableLayoutPanel_SetUpJoins.SuspendLayout()
        Me.tabUpdates.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.tabPreview.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(635, 414)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "OK"
        '
        'btnCreate
        '
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreate.Location = New System.Drawing.Point(361, 344)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(56, 22)
        Me.btnCreate.TabIndex = 1
        Me.btnCreate.Text = "Run"
        '
        'txtFormular
        '
        Me.txtFormular.AllowDrop = True
        Me.txtFormular.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.txtFormular, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.txtFormular.Location = New System.Drawing.Point(361, 236)
        Me.txtFormular.Multiline = True
        Me.txtFormular.Name = "txtFormular"
        Me.TableLayoutPanel3.SetRowSpan(Me.txtFormular, 3)
        Me.txtFormular.Size = New System.Drawing.Size(284, 102)
        Me.txtFormular.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.txtFormular, "Type in your own function, such as [X] / 1000, [X] * [DilFactor], or 5 * ([X] -32" & _
                ") / 9 + [CustomNumber1] ")
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(457, 37)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 13)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "All Fields of other table"
        '
        'btnFind
        '
        Me.btnFind.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFind.Image = CType(resources.GetObject("btnFind.Image"), System.Drawing.Image)
        Me.btnFind.Location = New System.Drawing.Point(651, 3)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(24, 24)
        Me.btnFind.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.btnFind, "Open a template.")
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(23, 413)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.btnOpen, "Open a template.")
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(53, 413)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 63
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save the template.")
        '
        'btnJoin
        '
        Me.btnJoin.Image = CType(resources.GetObject("btnJoin.Image"), System.Drawing.Image)
        Me.btnJoin.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnJoin.Location = New System.Drawing.Point(427, 61)
        Me.btnJoin.Name = "btnJoin"
        Me.btnJoin.Size = New System.Drawing.Size(24, 24)
        Me.btnJoin.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.btnJoin, "Add the selected field to Join Field")
        '
        'btnAddCal
        '
        Me.btnAddCal.Image = CType(resources.GetObject("btnAddCal.Image"), System.Drawing.Image)
        Me.btnAddCal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddCal.Location = New System.Drawing.Point(427, 146)
        Me.btnAddCal.Name = "btnAddCal"
        Me.btnAddCal.Size = New System.Drawing.Size(24, 24)
        Me.btnAddCal.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.btnAddCal, "Add the selected field to Needed Field")
        '
        'btnJoinSource
        '
        Me.btnJoinSource.Image = CType(resources.GetObject("btnJoinSource.Image"), System.Drawing.Image)
        Me.btnJoinSource.Location = New System.Drawing.Point(205, 61)
        Me.btnJoinSource.Name = "btnJoinSource"
        Me.btnJoinSource.Size = New System.Drawing.Size(24, 24)
        Me.btnJoinSource.TabIndex = 83
        Me.ToolTip1.SetToolTip(Me.btnJoinSource, "Add the selected field to Join Field")
        '
        'btnAddSource
        '
        Me.btnAddSource.Image = CType(resources.GetObject("btnAddSource.Image"), System.Drawing.Image)
        Me.btnAddSource.Location = New System.Drawing.Point(205, 146)
        Me.btnAddSource.Name = "btnAddSource"
        Me.btnAddSource.Size = New System.Drawing.Size(24, 24)
        Me.btnAddSource.TabIndex = 84
        Me.ToolTip1.SetToolTip(Me.btnAddSource, "Add the selected field to Needed Field")
        '
        'txtConditionLocal
        '
        Me.txtConditionLocal.AllowDrop = True
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.txtConditionLocal, 2)
        Me.txtConditionLocal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.txtConditionLocal, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.txtConditionLocal.Location = New System.Drawing.Point(13, 314)
        Me.txtConditionLocal.Multiline = True
        Me.txtConditionLocal.Name = "txtConditionLocal"
        Me.txtConditionLocal.Size = New System.Drawing.Size(186, 24)
        Me.txtConditionLocal.TabIndex = 86
        Me.ToolTip1.SetToolTip(Me.txtConditionLocal, "Type in your own condition, such as Not([X] is null), [X] > 1000, [X] <= [DilFact" & _
                "or], or 5 * ([X] -32) / 9 + [CustomNumber1] >=0")
        '
        'txtConditionExternal
        '
        Me.txtConditionExternal.AllowDrop = True
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.txtConditionExternal, 2)
        Me.txtConditionExternal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.txtConditionExternal, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.txtConditionExternal.Location = New System.Drawing.Point(457, 314)
        Me.txtConditionExternal.Multiline = True
        Me.txtConditionExternal.Name = "txtConditionExternal"
        Me.txtConditionExternal.Size = New System.Drawing.Size(188, 24)
        Me.txtConditionExternal.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.txtConditionExternal, "Type in your own condition, such as Not([X] is null), [X] > 1000, [X] <= [DilFact" & _
                "or], or 5 * ([X] -32) / 9 + [CustomNumber1] >=0")
        '
        'txtPrecision
        '
        Me.txtPrecision.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ErrorProvider1.SetIconAlignment(Me.txtPrecision, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.txtPrecision.Location = New System.Drawing.Point(361, 5)
        Me.txtPrecision.Name = "txtPrecision"
        Me.txtPrecision.Size = New System.Drawing.Size(24, 20)
        Me.txtPrecision.TabIndex = 56
        Me.txtPrecision.Text = "2"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(181, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(174, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Significant digits (precision)"
        '
        'lstJoinedFields
        '
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.lstJoinedFields, 2)
        Me.lstJoinedFields.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstJoinedFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.lstJoinedFields, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstJoinedFields.Location = New System.Drawing.Point(235, 61)
        Me.lstJoinedFields.Name = "lstJoinedFields"
        Me.TableLayoutPanel_SetUpJoins.SetRowSpan(Me.lstJoinedFields, 2)
        Me.lstJoinedFields.Size = New System.Drawing.Size(186, 43)
        Me.lstJoinedFields.TabIndex = 62
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(235, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 13)
        Me.Label9.TabIndex = 64
        Me.Label9.Text = "Join Field"
        '
        'lstAllFieldsFromOtherTable
        '
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.lstAllFieldsFromOtherTable, 2)
        Me.lstAllFieldsFromOtherTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllFieldsFromOtherTable.Location = New System.Drawing.Point(457, 61)
        Me.lstAllFieldsFromOtherTable.Name = "lstAllFieldsFromOtherTable"
        Me.TableLayoutPanel_SetUpJoins.SetRowSpan(Me.lstAllFieldsFromOtherTable, 5)
        Me.lstAllFieldsFromOtherTable.Size = New System.Drawing.Size(188, 173)
        Me.lstAllFieldsFromOtherTable.TabIndex = 68
        '
        'lstCalFields
        '
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.lstCalFields, 2)
        Me.lstCalFields.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstCalFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.lstCalFields, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstCalFields.Location = New System.Drawing.Point(235, 146)
        Me.lstCalFields.Name = "lstCalFields"
        Me.TableLayoutPanel_SetUpJoins.SetRowSpan(Me.lstCalFields, 2)
        Me.lstCalFields.Size = New System.Drawing.Size(186, 82)
        Me.lstCalFields.TabIndex = 74
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(235, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "Needed Fields"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'txtLinkDBPath
        '
        Me.txtLinkDBPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.txtLinkDBPath, 7)
        Me.ErrorProvider1.SetIconAlignment(Me.txtLinkDBPath, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.txtLinkDBPath.Location = New System.Drawing.Point(133, 5)
        Me.txtLinkDBPath.Name = "txtLinkDBPath"
        Me.txtLinkDBPath.Size = New System.Drawing.Size(512, 20)
        Me.txtLinkDBPath.TabIndex = 66
        '
        'lstCalFields2
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.lstCalFields2, 2)
        Me.lstCalFields2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstCalFields2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.lstCalFields2, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstCalFields2.Location = New System.Drawing.Point(3, 33)
        Me.lstCalFields2.Name = "lstCalFields2"
        Me.TableLayoutPanel3.SetRowSpan(Me.lstCalFields2, 8)
        Me.lstCalFields2.Size = New System.Drawing.Size(172, 329)
        Me.lstCalFields2.TabIndex = 91
        '
        'lstAllFieldsFromLocalTable
        '
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.lstAllFieldsFromLocalTable, 2)
        Me.lstAllFieldsFromLocalTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllFieldsFromLocalTable.Location = New System.Drawing.Point(13, 61)
        Me.lstAllFieldsFromLocalTable.Name = "lstAllFieldsFromLocalTable"
        Me.TableLayoutPanel_SetUpJoins.SetRowSpan(Me.lstAllFieldsFromLocalTable, 5)
        Me.lstAllFieldsFromLocalTable.Size = New System.Drawing.Size(186, 173)
        Me.lstAllFieldsFromLocalTable.TabIndex = 82
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "All Fields"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel4.SetColumnSpan(Me.DataGridView1, 3)
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(712, 372)
        Me.DataGridView1.TabIndex = 95
        '
        'lblTableName
        '
        Me.lblTableName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTableName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.lblTableName, 2)
        Me.lblTableName.Location = New System.Drawing.Point(13, 346)
        Me.lblTableName.Name = "lblTableName"
        Me.lblTableName.Size = New System.Drawing.Size(186, 20)
        Me.lblTableName.TabIndex = 80
        Me.lblTableName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 462)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(734, 2)
        Me.Splitter1.TabIndex = 87
        Me.Splitter1.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter2.Location = New System.Drawing.Point(0, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(2, 462)
        Me.Splitter2.TabIndex = 89
        Me.Splitter2.TabStop = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(181, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(174, 13)
        Me.Label7.TabIndex = 90
        Me.Label7.Text = "Update Fields"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(235, 249)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(114, 13)
        Me.Label6.TabIndex = 89
        Me.Label6.Text = "Set conditions"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(181, 241)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(174, 13)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Set up value"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 13)
        Me.Label8.TabIndex = 86
        Me.Label8.Text = "External Data Source"
        '
        'lblJoinTableName
        '
        Me.lblJoinTableName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJoinTableName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.lblJoinTableName, 2)
        Me.lblJoinTableName.Location = New System.Drawing.Point(457, 346)
        Me.lblJoinTableName.Name = "lblJoinTableName"
        Me.lblJoinTableName.Size = New System.Drawing.Size(188, 20)
        Me.lblJoinTableName.TabIndex = 87
        Me.lblJoinTableName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(292, 446)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(27, 10)
        Me.ProgressBar1.TabIndex = 4
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(2, 440)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(732, 22)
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
        Me.stpMessage.Width = 684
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lnkReset, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1_overall, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpen, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSave, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(732, 440)
        Me.TableLayoutPanel1.TabIndex = 96
        '
        'lnkReset
        '
        Me.lnkReset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkReset.AutoSize = True
        Me.lnkReset.Location = New System.Drawing.Point(83, 418)
        Me.lnkReset.Name = "lnkReset"
        Me.lnkReset.Size = New System.Drawing.Size(35, 13)
        Me.lnkReset.TabIndex = 99
        Me.lnkReset.TabStop = True
        Me.lnkReset.Text = "Reset"
        '
        'TabControl1_overall
        '
        Me.TabControl1_overall.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1_overall, 6)
        Me.TabControl1_overall.Controls.Add(Me.tabJoin)
        Me.TabControl1_overall.Controls.Add(Me.tabUpdates)
        Me.TabControl1_overall.Controls.Add(Me.tabPreview)
        Me.TabControl1_overall.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1_overall.Name = "TabControl1_overall"
        Me.TabControl1_overall.SelectedIndex = 0
        Me.TabControl1_overall.Size = New System.Drawing.Size(726, 404)
        Me.TabControl1_overall.TabIndex = 97
        '
        'tabJoin
        '
        Me.tabJoin.BackColor = System.Drawing.SystemColors.Control
        Me.tabJoin.Controls.Add(Me.TableLayoutPanel_SetUpJoins)
        Me.tabJoin.Location = New System.Drawing.Point(4, 22)
        Me.tabJoin.Name = "tabJoin"
        Me.tabJoin.Padding = New System.Windows.Forms.Padding(3)
        Me.tabJoin.Size = New System.Drawing.Size(718, 378)
        Me.tabJoin.TabIndex = 0
        Me.tabJoin.Text = "Set up Join Field"
        '
        'TableLayoutPanel_SetUpJoins
        '
        Me.TableLayoutPanel_SetUpJoins.ColumnCount = 10
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel_SetUpJoins.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.btnAddConditionExternal, 9, 9)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.btnAddConditionLocal, 3, 9)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.lstAllFieldsFromOtherTable, 7, 2)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.lstCalFields, 4, 5)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.txtConditionLocal, 1, 9)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.lnkPreview, 4, 10)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.Label8, 1, 0)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.btnFind, 9, 0)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.lblJoinTableName, 7, 10)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.txtLinkDBPath, 2, 0)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.Label1, 1, 1)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.lstJoinedFields, 4, 2)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.Label9, 4, 1)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.lstAllFieldsFromLocalTable, 1, 2)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.Label10, 7, 1)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.lblTableName, 1, 10)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.btnJoin, 6, 2)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.btnJoinSource, 3, 2)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.Label4, 4, 4)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.btnAddSource, 3, 5)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.btnAddCal, 6, 5)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.lstConditionLocal, 1, 7)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.lstConditionExternal, 7, 7)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.txtConditionExternal, 7, 9)
        Me.TableLayoutPanel_SetUpJoins.Controls.Add(Me.Label6, 4, 7)
        Me.TableLayoutPanel_SetUpJoins.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_SetUpJoins.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_SetUpJoins.Name = "TableLayoutPanel_SetUpJoins"
        Me.TableLayoutPanel_SetUpJoins.RowCount = 11
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_SetUpJoins.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_SetUpJoins.Size = New System.Drawing.Size(712, 372)
        Me.TableLayoutPanel_SetUpJoins.TabIndex = 1
        '
        'btnAddConditionExternal
        '
        Me.btnAddConditionExternal.Location = New System.Drawing.Point(651, 314)
        Me.btnAddConditionExternal.Name = "btnAddConditionExternal"
        Me.btnAddConditionExternal.Size = New System.Drawing.Size(24, 24)
        Me.btnAddConditionExternal.TabIndex = 101
        Me.btnAddConditionExternal.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAddConditionExternal, "Set condition")
        Me.btnAddConditionExternal.UseVisualStyleBackColor = True
        '
        'btnAddConditionLocal
        '
        Me.btnAddConditionLocal.Location = New System.Drawing.Point(205, 314)
        Me.btnAddConditionLocal.Name = "btnAddConditionLocal"
        Me.btnAddConditionLocal.Size = New System.Drawing.Size(24, 24)
        Me.btnAddConditionLocal.TabIndex = 100
        Me.btnAddConditionLocal.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAddConditionLocal, "Set condition")
        Me.btnAddConditionLocal.UseVisualStyleBackColor = True
        '
        'lnkPreview
        '
        Me.lnkPreview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkPreview.AutoSize = True
        Me.lnkPreview.Location = New System.Drawing.Point(235, 350)
        Me.lnkPreview.Name = "lnkPreview"
        Me.lnkPreview.Size = New System.Drawing.Size(71, 13)
        Me.lnkPreview.TabIndex = 88
        Me.lnkPreview.TabStop = True
        Me.lnkPreview.Text = "Preview Data"
        '
        'lstConditionLocal
        '
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.lstConditionLocal, 2)
        Me.lstConditionLocal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstConditionLocal.FormattingEnabled = True
        Me.lstConditionLocal.Location = New System.Drawing.Point(13, 245)
        Me.lstConditionLocal.Name = "lstConditionLocal"
        Me.TableLayoutPanel_SetUpJoins.SetRowSpan(Me.lstConditionLocal, 2)
        Me.lstConditionLocal.Size = New System.Drawing.Size(186, 56)
        Me.lstConditionLocal.TabIndex = 91
        '
        'lstConditionExternal
        '
        Me.TableLayoutPanel_SetUpJoins.SetColumnSpan(Me.lstConditionExternal, 2)
        Me.lstConditionExternal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstConditionExternal.FormattingEnabled = True
        Me.lstConditionExternal.Location = New System.Drawing.Point(457, 245)
        Me.lstConditionExternal.Name = "lstConditionExternal"
        Me.TableLayoutPanel_SetUpJoins.SetRowSpan(Me.lstConditionExternal, 2)
        Me.lstConditionExternal.Size = New System.Drawing.Size(188, 56)
        Me.lstConditionExternal.TabIndex = 97
        '
        'tabUpdates
        '
        Me.tabUpdates.BackColor = System.Drawing.SystemColors.Control
        Me.tabUpdates.Controls.Add(Me.TableLayoutPanel3)
        Me.tabUpdates.Location = New System.Drawing.Point(4, 22)
        Me.tabUpdates.Name = "tabUpdates"
        Me.tabUpdates.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUpdates.Size = New System.Drawing.Size(718, 378)
        Me.tabUpdates.TabIndex = 1
        Me.tabUpdates.Text = "Set up calculation"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 83.33333!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lstCalFields2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPrecision, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtFormular, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnCreate, 3, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.lstUpdateSets, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnAddSetup, 4, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label12, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.cboAllFieldsForUpdateSet, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.chkAppend, 2, 6)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 9
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(712, 372)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label11, 2)
        Me.Label11.Location = New System.Drawing.Point(3, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(172, 13)
        Me.Label11.TabIndex = 92
        Me.Label11.Text = "Calculate fields"
        '
        'lstUpdateSets
        '
        Me.lstUpdateSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstUpdateSets.FormattingEnabled = True
        Me.lstUpdateSets.Location = New System.Drawing.Point(361, 33)
        Me.lstUpdateSets.Name = "lstUpdateSets"
        Me.TableLayoutPanel3.SetRowSpan(Me.lstUpdateSets, 3)
        Me.lstUpdateSets.Size = New System.Drawing.Size(284, 160)
        Me.lstUpdateSets.TabIndex = 96
        '
        'btnAddSetup
        '
        Me.btnAddSetup.Location = New System.Drawing.Point(651, 266)
        Me.btnAddSetup.Name = "btnAddSetup"
        Me.btnAddSetup.Size = New System.Drawing.Size(24, 24)
        Me.btnAddSetup.TabIndex = 98
        Me.btnAddSetup.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAddSetup, "Set updated fields")
        Me.btnAddSetup.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(181, 211)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(174, 13)
        Me.Label12.TabIndex = 93
        Me.Label12.Text = "Select Field to Update"
        '
        'cboAllFieldsForUpdateSet
        '
        Me.cboAllFieldsForUpdateSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAllFieldsForUpdateSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllFieldsForUpdateSet.FormattingEnabled = True
        Me.cboAllFieldsForUpdateSet.Location = New System.Drawing.Point(361, 207)
        Me.cboAllFieldsForUpdateSet.Name = "cboAllFieldsForUpdateSet"
        Me.cboAllFieldsForUpdateSet.Size = New System.Drawing.Size(284, 21)
        Me.cboAllFieldsForUpdateSet.TabIndex = 95
        '
        'chkAppend
        '
        Me.chkAppend.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkAppend.AutoSize = True
        Me.chkAppend.Checked = True
        Me.chkAppend.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAppend.Location = New System.Drawing.Point(181, 269)
        Me.chkAppend.Name = "chkAppend"
        Me.chkAppend.Size = New System.Drawing.Size(141, 17)
        Me.chkAppend.TabIndex = 99
        Me.chkAppend.Text = " Append as new records"
        Me.chkAppend.UseVisualStyleBackColor = True
        '
        'tabPreview
        '
        Me.tabPreview.BackColor = System.Drawing.SystemColors.Control
        Me.tabPreview.Controls.Add(Me.TableLayoutPanel4)
        Me.tabPreview.Location = New System.Drawing.Point(4, 22)
        Me.tabPreview.Name = "tabPreview"
        Me.tabPreview.Size = New System.Drawing.Size(718, 378)
        Me.tabPreview.TabIndex = 2
        Me.tabPreview.Text = "Preview Data"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.DataGridView1, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 378.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(718, 378)
        Me.TableLayoutPanel4.TabIndex = 96
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(555, 414)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 22)
        Me.btnCancel.TabIndex = 98
        Me.btnCancel.Text = "Cancel"
        '
        'frmJoinUpdate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(734, 464)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.Splitter1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(750, 500)
        Me.Name = "frmJoinUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Link to other data source, create new parameters and append records"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1_overall.ResumeLayout(False)
        Me.tabJoin.ResumeLayout(False)
        Me.TableLayoutPanel_SetUpJoins.ResumeLayout(False)
        Me.TableLayoutPanel_SetUpJoins.PerformLayout()
        Me.tabUpdates.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.tabPreview.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

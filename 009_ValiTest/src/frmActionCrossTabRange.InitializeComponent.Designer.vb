Partial Class frmActionCrossTabRange
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActionCrossTabRange))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabView = New System.Windows.Forms.TabPage
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer
        Me.txtR2 = New System.Windows.Forms.TextBox
        Me.txtR1 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.DataGridColumn = New System.Windows.Forms.DataGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtC2 = New System.Windows.Forms.TextBox
        Me.txtC1 = New System.Windows.Forms.TextBox
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer
        Me.DataGridRow = New System.Windows.Forms.DataGrid
        Me.DataGridValue = New System.Windows.Forms.DataGrid
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtD2 = New System.Windows.Forms.TextBox
        Me.txtD1 = New System.Windows.Forms.TextBox
        Me.tabSetup = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblTotalColumn = New System.Windows.Forms.Label
        Me.lblTotalColumnD = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lstColumn = New System.Windows.Forms.ListBox
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.btnAddC = New System.Windows.Forms.Button
        Me.btnAddR = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.lstFieldsAll = New System.Windows.Forms.ListBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblTotalRow = New System.Windows.Forms.Label
        Me.lblTotalRowD = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lstRow = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkDoubleColumns = New System.Windows.Forms.CheckBox
        Me.txtP2 = New System.Windows.Forms.TextBox
        Me.txtP1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtL1 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtL2 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtT1 = New System.Windows.Forms.TextBox
        Me.txtT2 = New System.Windows.Forms.TextBox
        Me.tabMore = New System.Windows.Forms.TabPage
        Me.grpTextBoxColumn2 = New System.Windows.Forms.GroupBox
        Me.txt26SDG = New System.Windows.Forms.TextBox
        Me.txt27LotID = New System.Windows.Forms.TextBox
        Me.txt28BatchID = New System.Windows.Forms.TextBox
        Me.txt29AnalysisType = New System.Windows.Forms.TextBox
        Me.txt30Method = New System.Windows.Forms.TextBox
        Me.txt31DilFactor = New System.Windows.Forms.TextBox
        Me.txt32Instrument = New System.Windows.Forms.TextBox
        Me.txt33ReportableResult = New System.Windows.Forms.TextBox
        Me.txt34ResultError = New System.Windows.Forms.TextBox
        Me.txt35QCSpikeAdded = New System.Windows.Forms.TextBox
        Me.txt36QCSpikeRemoved = New System.Windows.Forms.TextBox
        Me.txt37QCSpikeRecovered = New System.Windows.Forms.TextBox
        Me.txt38TotalOrDissolved = New System.Windows.Forms.TextBox
        Me.txt39OriginalUnits = New System.Windows.Forms.TextBox
        Me.txt40ValidationDate = New System.Windows.Forms.TextBox
        Me.txt41ValidatedBy = New System.Windows.Forms.TextBox
        Me.txt42PreValidationFlag = New System.Windows.Forms.TextBox
        Me.txt43PreValidationResult = New System.Windows.Forms.TextBox
        Me.txt44Comment = New System.Windows.Forms.TextBox
        Me.txt45Source = New System.Windows.Forms.TextBox
        Me.txt46CustomDate = New System.Windows.Forms.TextBox
        Me.txt47CustomText1 = New System.Windows.Forms.TextBox
        Me.txt47CustomText2 = New System.Windows.Forms.TextBox
        Me.txt48CustomNumber1 = New System.Windows.Forms.TextBox
        Me.txt48CustomNumber2 = New System.Windows.Forms.TextBox
        Me.txt49CustomFlag = New System.Windows.Forms.TextBox
        Me.txt50LogDateTime = New System.Windows.Forms.TextBox
        Me.grpLabelColumn2 = New System.Windows.Forms.GroupBox
        Me.lblCustomNumber2 = New System.Windows.Forms.Label
        Me.lblCustomText2 = New System.Windows.Forms.Label
        Me.lblCustomFlag = New System.Windows.Forms.Label
        Me.lblCustomNumber1 = New System.Windows.Forms.Label
        Me.lblCustomText1 = New System.Windows.Forms.Label
        Me.lblCustomDate = New System.Windows.Forms.Label
        Me.lblSDG = New System.Windows.Forms.Label
        Me.lblOriginalUnits = New System.Windows.Forms.Label
        Me.lblAnalysisType = New System.Windows.Forms.Label
        Me.lblQCSpikeRecovered = New System.Windows.Forms.Label
        Me.lblQCSpikeRemoved = New System.Windows.Forms.Label
        Me.lblQCSpikeAdded = New System.Windows.Forms.Label
        Me.lblResultError = New System.Windows.Forms.Label
        Me.lblReportableResult = New System.Windows.Forms.Label
        Me.lblValidatedBy = New System.Windows.Forms.Label
        Me.lblValidationDate = New System.Windows.Forms.Label
        Me.lblPreValidationResult = New System.Windows.Forms.Label
        Me.lblPreValidationFlag = New System.Windows.Forms.Label
        Me.lblLotID = New System.Windows.Forms.Label
        Me.lblBactchID = New System.Windows.Forms.Label
        Me.lblMethod = New System.Windows.Forms.Label
        Me.lblDilFactor = New System.Windows.Forms.Label
        Me.lblInstrument = New System.Windows.Forms.Label
        Me.lblLogDate = New System.Windows.Forms.Label
        Me.lblTotalOrDissolved = New System.Windows.Forms.Label
        Me.lblCommet = New System.Windows.Forms.Label
        Me.lblSource = New System.Windows.Forms.Label
        Me.grpTextBoxColumn1 = New System.Windows.Forms.GroupBox
        Me.txt01SampleLocation = New System.Windows.Forms.TextBox
        Me.txt02SampleDate = New System.Windows.Forms.TextBox
        Me.txt03SampledBy = New System.Windows.Forms.TextBox
        Me.txt04FieldSampleID = New System.Windows.Forms.TextBox
        Me.txt05SampBegDepth = New System.Windows.Forms.TextBox
        Me.txt06SampEndDepth = New System.Windows.Forms.TextBox
        Me.txt07Parameter = New System.Windows.Forms.TextBox
        Me.txt08CAS = New System.Windows.Forms.TextBox
        Me.txt09Medium = New System.Windows.Forms.TextBox
        Me.txt10Units = New System.Windows.Forms.TextBox
        Me.txt11TextResult = New System.Windows.Forms.TextBox
        Me.txt12NumericResult = New System.Windows.Forms.TextBox
        Me.txt13GraphicResult = New System.Windows.Forms.TextBox
        Me.txt14Qualifier = New System.Windows.Forms.TextBox
        Me.txt15Modifier = New System.Windows.Forms.TextBox
        Me.txt16DetectionLimit = New System.Windows.Forms.TextBox
        Me.txt17PQL = New System.Windows.Forms.TextBox
        Me.txt18RDL = New System.Windows.Forms.TextBox
        Me.txt19Laboratory = New System.Windows.Forms.TextBox
        Me.txt20LabSampID = New System.Windows.Forms.TextBox
        Me.txt21ReceivedDate = New System.Windows.Forms.TextBox
        Me.txt22PercentageMoisture = New System.Windows.Forms.TextBox
        Me.txt23PrepType = New System.Windows.Forms.TextBox
        Me.txt24ExtractedDate = New System.Windows.Forms.TextBox
        Me.txt25AnalysisDate = New System.Windows.Forms.TextBox
        Me.txt51ReportDate = New System.Windows.Forms.TextBox
        Me.grpLabelColumn1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPDL = New System.Windows.Forms.Label
        Me.lblAnalysisDate = New System.Windows.Forms.Label
        Me.lblLabSampID = New System.Windows.Forms.Label
        Me.lblLaboratory = New System.Windows.Forms.Label
        Me.lblSampEndDepth = New System.Windows.Forms.Label
        Me.lblSampBegDepth = New System.Windows.Forms.Label
        Me.lblCAS = New System.Windows.Forms.Label
        Me.lblModifier = New System.Windows.Forms.Label
        Me.lblQualifier = New System.Windows.Forms.Label
        Me.lblTextResult = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblSampleDate = New System.Windows.Forms.Label
        Me.lblSampleLocation = New System.Windows.Forms.Label
        Me.lblSampledBy = New System.Windows.Forms.Label
        Me.lblGraphicResult = New System.Windows.Forms.Label
        Me.lblNumericResult = New System.Windows.Forms.Label
        Me.lblFieldSampleID = New System.Windows.Forms.Label
        Me.lblParameter = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDetectionLimit = New System.Windows.Forms.Label
        Me.lblRDL = New System.Windows.Forms.Label
        Me.lblReceivedDate = New System.Windows.Forms.Label
        Me.lblPercentageMoisture = New System.Windows.Forms.Label
        Me.lblPrepType = New System.Windows.Forms.Label
        Me.lblExtractedDate = New System.Windows.Forms.Label
        Me.btnSaveSetup = New System.Windows.Forms.Button
        Me.btnOpenSetup = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblErrorTab2 = New System.Windows.Forms.Label
        Me.lblErrorTab1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBack = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.TabControl1.SuspendLayout()
        Me.tabView.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        CType(Me.DataGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.DataGridRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.tabSetup.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.tabMore.SuspendLayout()
        Me.grpTextBoxColumn2.SuspendLayout()
        Me.grpLabelColumn2.SuspendLayout()
        Me.grpTextBoxColumn1.SuspendLayout()
        Me.grpLabelColumn1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(516, 582)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(52, 22)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Run"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(463, 582)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(175, 588)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(12, 16)
        Me.ProgressBar1.TabIndex = 85
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabView)
        Me.TabControl1.Controls.Add(Me.tabSetup)
        Me.TabControl1.Controls.Add(Me.tabMore)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(576, 568)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 131
        '
        'tabView
        '
        Me.tabView.Controls.Add(Me.SplitContainer4)
        Me.tabView.Location = New System.Drawing.Point(4, 22)
        Me.tabView.Name = "tabView"
        Me.tabView.Size = New System.Drawing.Size(568, 542)
        Me.tabView.TabIndex = 4
        Me.tabView.Text = "Data Preview"
        Me.tabView.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer6)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer4.Size = New System.Drawing.Size(568, 542)
        Me.SplitContainer4.SplitterDistance = 188
        Me.SplitContainer4.TabIndex = 0
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.txtR2)
        Me.SplitContainer6.Panel1.Controls.Add(Me.txtR1)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Label8)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Label19)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.DataGridColumn)
        Me.SplitContainer6.Size = New System.Drawing.Size(188, 508)
        Me.SplitContainer6.SplitterDistance = 140
        Me.SplitContainer6.TabIndex = 1
        '
        'txtR2
        '
        Me.txtR2.Location = New System.Drawing.Point(132, 12)
        Me.txtR2.Name = "txtR2"
        Me.txtR2.ReadOnly = True
        Me.txtR2.Size = New System.Drawing.Size(40, 20)
        Me.txtR2.TabIndex = 130
        '
        'txtR1
        '
        Me.txtR1.Location = New System.Drawing.Point(64, 12)
        Me.txtR1.Name = "txtR1"
        Me.txtR1.ReadOnly = True
        Me.txtR1.Size = New System.Drawing.Size(40, 20)
        Me.txtR1.TabIndex = 129
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(108, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 13)
        Me.Label8.TabIndex = 132
        Me.Label8.Text = "to"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 13)
        Me.Label9.TabIndex = 131
        Me.Label9.Text = "From"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(156, 80)
        Me.Label19.TabIndex = 133
        Me.Label19.Text = "The Sample Date/Time may not show up properly, please double check with your origi" & _
            "nal Excel data to set up the range."
        '
        'DataGridColumn
        '
        Me.DataGridColumn.AllowNavigation = False
        Me.DataGridColumn.AllowSorting = False
        Me.DataGridColumn.CaptionVisible = False
        Me.DataGridColumn.ColumnHeadersVisible = False
        Me.DataGridColumn.DataMember = ""
        Me.DataGridColumn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridColumn.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridColumn.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridColumn.Location = New System.Drawing.Point(0, 0)
        Me.DataGridColumn.Name = "DataGridColumn"
        Me.DataGridColumn.ReadOnly = True
        Me.DataGridColumn.RowHeadersVisible = False
        Me.DataGridColumn.RowHeaderWidth = 10
        Me.DataGridColumn.Size = New System.Drawing.Size(188, 364)
        Me.DataGridColumn.TabIndex = 99
        Me.DataGridColumn.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtC2)
        Me.Panel1.Controls.Add(Me.txtC1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 508)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(188, 34)
        Me.Panel1.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 115
        Me.Label11.Text = "From"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(110, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 13)
        Me.Label10.TabIndex = 118
        Me.Label10.Text = "to"
        '
        'txtC2
        '
        Me.txtC2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtC2.Location = New System.Drawing.Point(134, 7)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.ReadOnly = True
        Me.txtC2.Size = New System.Drawing.Size(40, 20)
        Me.txtC2.TabIndex = 117
        '
        'txtC1
        '
        Me.txtC1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtC1.Location = New System.Drawing.Point(66, 7)
        Me.txtC1.Name = "txtC1"
        Me.txtC1.ReadOnly = True
        Me.txtC1.Size = New System.Drawing.Size(40, 20)
        Me.txtC1.TabIndex = 116
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.DataGridRow)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.DataGridValue)
        Me.SplitContainer5.Size = New System.Drawing.Size(376, 508)
        Me.SplitContainer5.SplitterDistance = 142
        Me.SplitContainer5.TabIndex = 2
        '
        'DataGridRow
        '
        Me.DataGridRow.AllowNavigation = False
        Me.DataGridRow.AllowSorting = False
        Me.DataGridRow.CaptionVisible = False
        Me.DataGridRow.ColumnHeadersVisible = False
        Me.DataGridRow.DataMember = ""
        Me.DataGridRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridRow.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridRow.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridRow.Location = New System.Drawing.Point(0, 0)
        Me.DataGridRow.Name = "DataGridRow"
        Me.DataGridRow.ReadOnly = True
        Me.DataGridRow.RowHeadersVisible = False
        Me.DataGridRow.RowHeaderWidth = 10
        Me.DataGridRow.Size = New System.Drawing.Size(376, 142)
        Me.DataGridRow.TabIndex = 98
        Me.DataGridRow.TabStop = False
        '
        'DataGridValue
        '
        Me.DataGridValue.AllowNavigation = False
        Me.DataGridValue.AllowSorting = False
        Me.DataGridValue.CaptionVisible = False
        Me.DataGridValue.ColumnHeadersVisible = False
        Me.DataGridValue.DataMember = ""
        Me.DataGridValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridValue.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridValue.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridValue.Location = New System.Drawing.Point(0, 0)
        Me.DataGridValue.Name = "DataGridValue"
        Me.DataGridValue.ReadOnly = True
        Me.DataGridValue.RowHeadersVisible = False
        Me.DataGridValue.RowHeaderWidth = 10
        Me.DataGridValue.Size = New System.Drawing.Size(376, 362)
        Me.DataGridValue.TabIndex = 88
        Me.DataGridValue.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.txtD2)
        Me.Panel2.Controls.Add(Me.txtD1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 508)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(376, 34)
        Me.Panel2.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(184, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 112
        Me.Label13.Text = "Data From"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(300, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 13)
        Me.Label12.TabIndex = 115
        Me.Label12.Text = "to"
        '
        'txtD2
        '
        Me.txtD2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtD2.Location = New System.Drawing.Point(324, 9)
        Me.txtD2.Name = "txtD2"
        Me.txtD2.ReadOnly = True
        Me.txtD2.Size = New System.Drawing.Size(40, 20)
        Me.txtD2.TabIndex = 114
        '
        'txtD1
        '
        Me.txtD1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtD1.Location = New System.Drawing.Point(256, 9)
        Me.txtD1.Name = "txtD1"
        Me.txtD1.ReadOnly = True
        Me.txtD1.Size = New System.Drawing.Size(40, 20)
        Me.txtD1.TabIndex = 113
        '
        'tabSetup
        '
        Me.tabSetup.Controls.Add(Me.SplitContainer1)
        Me.tabSetup.Location = New System.Drawing.Point(4, 22)
        Me.tabSetup.Name = "tabSetup"
        Me.tabSetup.Size = New System.Drawing.Size(568, 542)
        Me.tabSetup.TabIndex = 5
        Me.tabSetup.Text = "Main Setup"
        Me.tabSetup.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(568, 542)
        Me.SplitContainer1.SplitterDistance = 432
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 0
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
        Me.SplitContainer2.Panel1.Controls.Add(Me.PictureBox1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblTotalColumn)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblTotalColumnD)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label20)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lstColumn)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(568, 432)
        Me.SplitContainer2.SplitterDistance = 176
        Me.SplitContainer2.SplitterWidth = 2
        Me.SplitContainer2.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 321)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(156, 96)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 146
        Me.PictureBox1.TabStop = False
        '
        'lblTotalColumn
        '
        Me.lblTotalColumn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalColumn.Location = New System.Drawing.Point(104, 399)
        Me.lblTotalColumn.Name = "lblTotalColumn"
        Me.lblTotalColumn.Size = New System.Drawing.Size(64, 20)
        Me.lblTotalColumn.TabIndex = 145
        '
        'lblTotalColumnD
        '
        Me.lblTotalColumnD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalColumnD.Location = New System.Drawing.Point(10, 298)
        Me.lblTotalColumnD.Name = "lblTotalColumnD"
        Me.lblTotalColumnD.Size = New System.Drawing.Size(88, 20)
        Me.lblTotalColumnD.TabIndex = 144
        Me.lblTotalColumnD.Text = "Total Headers: "
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(106, 13)
        Me.Label20.TabIndex = 143
        Me.Label20.Text = "Column Data Header"
        '
        'lstColumn
        '
        Me.lstColumn.AllowDrop = True
        Me.lstColumn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.lstColumn, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstColumn.Location = New System.Drawing.Point(8, 38)
        Me.lstColumn.Name = "lstColumn"
        Me.lstColumn.Size = New System.Drawing.Size(156, 251)
        Me.lstColumn.TabIndex = 142
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnAddC)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnAddR)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnRefresh)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Label22)
        Me.SplitContainer3.Panel1.Controls.Add(Me.lstFieldsAll)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lblTotalRow)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lblTotalRowD)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label21)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lstRow)
        Me.SplitContainer3.Size = New System.Drawing.Size(390, 432)
        Me.SplitContainer3.SplitterDistance = 191
        Me.SplitContainer3.SplitterWidth = 2
        Me.SplitContainer3.TabIndex = 0
        '
        'btnAddC
        '
        Me.btnAddC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddC.Image = CType(resources.GetObject("btnAddC.Image"), System.Drawing.Image)
        Me.btnAddC.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddC.Location = New System.Drawing.Point(59, 393)
        Me.btnAddC.Name = "btnAddC"
        Me.btnAddC.Size = New System.Drawing.Size(24, 24)
        Me.btnAddC.TabIndex = 142
        '
        'btnAddR
        '
        Me.btnAddR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddR.Image = CType(resources.GetObject("btnAddR.Image"), System.Drawing.Image)
        Me.btnAddR.Location = New System.Drawing.Point(107, 393)
        Me.btnAddR.Name = "btnAddR"
        Me.btnAddR.Size = New System.Drawing.Size(24, 24)
        Me.btnAddR.TabIndex = 141
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(83, 393)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnRefresh.TabIndex = 140
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(23, 14)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 13)
        Me.Label22.TabIndex = 139
        Me.Label22.Text = "All Fields"
        '
        'lstFieldsAll
        '
        Me.lstFieldsAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.lstFieldsAll, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstFieldsAll.Location = New System.Drawing.Point(15, 38)
        Me.lstFieldsAll.Name = "lstFieldsAll"
        Me.lstFieldsAll.Size = New System.Drawing.Size(156, 329)
        Me.lstFieldsAll.TabIndex = 138
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(18, 321)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(156, 96)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 145
        Me.PictureBox2.TabStop = False
        '
        'lblTotalRow
        '
        Me.lblTotalRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalRow.Location = New System.Drawing.Point(112, 399)
        Me.lblTotalRow.Name = "lblTotalRow"
        Me.lblTotalRow.Size = New System.Drawing.Size(64, 20)
        Me.lblTotalRow.TabIndex = 144
        '
        'lblTotalRowD
        '
        Me.lblTotalRowD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalRowD.Location = New System.Drawing.Point(16, 298)
        Me.lblTotalRowD.Name = "lblTotalRowD"
        Me.lblTotalRowD.Size = New System.Drawing.Size(88, 20)
        Me.lblTotalRowD.TabIndex = 143
        Me.lblTotalRowD.Text = "Total Headers: "
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(17, 14)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(93, 13)
        Me.Label21.TabIndex = 142
        Me.Label21.Text = "Row Data Header"
        '
        'lstRow
        '
        Me.lstRow.AllowDrop = True
        Me.lstRow.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.lstRow, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstRow.Location = New System.Drawing.Point(16, 38)
        Me.lstRow.Name = "lstRow"
        Me.lstRow.Size = New System.Drawing.Size(156, 251)
        Me.lstRow.TabIndex = 141
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkDoubleColumns)
        Me.GroupBox1.Controls.Add(Me.txtP2)
        Me.GroupBox1.Controls.Add(Me.txtP1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtL1)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtL2)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtT1)
        Me.GroupBox1.Controls.Add(Me.txtT2)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(556, 97)
        Me.GroupBox1.TabIndex = 145
        Me.GroupBox1.TabStop = False
        '
        'chkDoubleColumns
        '
        Me.chkDoubleColumns.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDoubleColumns.Location = New System.Drawing.Point(32, 71)
        Me.chkDoubleColumns.Name = "chkDoubleColumns"
        Me.chkDoubleColumns.Size = New System.Drawing.Size(300, 20)
        Me.chkDoubleColumns.TabIndex = 127
        Me.chkDoubleColumns.Text = " Pivot Data contains Qualifier as an additional column"
        '
        'txtP2
        '
        Me.txtP2.Location = New System.Drawing.Point(100, 40)
        Me.txtP2.Name = "txtP2"
        Me.txtP2.Size = New System.Drawing.Size(40, 20)
        Me.txtP2.TabIndex = 117
        '
        'txtP1
        '
        Me.txtP1.Location = New System.Drawing.Point(32, 40)
        Me.txtP1.Name = "txtP1"
        Me.txtP1.Size = New System.Drawing.Size(40, 20)
        Me.txtP1.TabIndex = 116
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(76, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 13)
        Me.Label7.TabIndex = 118
        Me.Label7.Text = "to"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(32, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 16)
        Me.Label14.TabIndex = 115
        Me.Label14.Text = "Parameter"
        '
        'txtL1
        '
        Me.txtL1.Location = New System.Drawing.Point(220, 40)
        Me.txtL1.Name = "txtL1"
        Me.txtL1.Size = New System.Drawing.Size(40, 20)
        Me.txtL1.TabIndex = 120
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(264, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 13)
        Me.Label15.TabIndex = 122
        Me.Label15.Text = "to"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(220, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(84, 16)
        Me.Label16.TabIndex = 119
        Me.Label16.Text = "Location"
        '
        'txtL2
        '
        Me.txtL2.Location = New System.Drawing.Point(288, 40)
        Me.txtL2.Name = "txtL2"
        Me.txtL2.Size = New System.Drawing.Size(40, 20)
        Me.txtL2.TabIndex = 121
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(452, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 13)
        Me.Label17.TabIndex = 126
        Me.Label17.Text = "to"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(412, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(84, 16)
        Me.Label18.TabIndex = 123
        Me.Label18.Text = "SampleDate"
        '
        'txtT1
        '
        Me.txtT1.Location = New System.Drawing.Point(408, 40)
        Me.txtT1.Name = "txtT1"
        Me.txtT1.Size = New System.Drawing.Size(40, 20)
        Me.txtT1.TabIndex = 124
        '
        'txtT2
        '
        Me.txtT2.Location = New System.Drawing.Point(476, 40)
        Me.txtT2.Name = "txtT2"
        Me.txtT2.Size = New System.Drawing.Size(40, 20)
        Me.txtT2.TabIndex = 125
        '
        'tabMore
        '
        Me.tabMore.Controls.Add(Me.grpTextBoxColumn2)
        Me.tabMore.Controls.Add(Me.grpLabelColumn2)
        Me.tabMore.Controls.Add(Me.grpTextBoxColumn1)
        Me.tabMore.Controls.Add(Me.grpLabelColumn1)
        Me.tabMore.Location = New System.Drawing.Point(4, 22)
        Me.tabMore.Name = "tabMore"
        Me.tabMore.Size = New System.Drawing.Size(568, 542)
        Me.tabMore.TabIndex = 2
        Me.tabMore.Text = "More Options"
        Me.tabMore.UseVisualStyleBackColor = True
        '
        'grpTextBoxColumn2
        '
        Me.grpTextBoxColumn2.Controls.Add(Me.txt26SDG)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt27LotID)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt28BatchID)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt29AnalysisType)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt30Method)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt31DilFactor)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt32Instrument)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt33ReportableResult)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt34ResultError)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt35QCSpikeAdded)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt36QCSpikeRemoved)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt37QCSpikeRecovered)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt38TotalOrDissolved)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt39OriginalUnits)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt40ValidationDate)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt41ValidatedBy)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt42PreValidationFlag)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt43PreValidationResult)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt44Comment)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt45Source)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt46CustomDate)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt47CustomText1)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt47CustomText2)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt48CustomNumber1)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt48CustomNumber2)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt49CustomFlag)
        Me.grpTextBoxColumn2.Controls.Add(Me.txt50LogDateTime)
        Me.grpTextBoxColumn2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTextBoxColumn2.Location = New System.Drawing.Point(415, 2)
        Me.grpTextBoxColumn2.Name = "grpTextBoxColumn2"
        Me.grpTextBoxColumn2.Size = New System.Drawing.Size(146, 534)
        Me.grpTextBoxColumn2.TabIndex = 98
        Me.grpTextBoxColumn2.TabStop = False
        '
        'txt26SDG
        '
        Me.txt26SDG.AllowDrop = True
        Me.txt26SDG.Location = New System.Drawing.Point(8, 12)
        Me.txt26SDG.Name = "txt26SDG"
        Me.txt26SDG.Size = New System.Drawing.Size(116, 20)
        Me.txt26SDG.TabIndex = 0
        Me.txt26SDG.Tag = "SDG"
        '
        'txt27LotID
        '
        Me.txt27LotID.AllowDrop = True
        Me.txt27LotID.Location = New System.Drawing.Point(8, 31)
        Me.txt27LotID.Name = "txt27LotID"
        Me.txt27LotID.Size = New System.Drawing.Size(116, 20)
        Me.txt27LotID.TabIndex = 1
        Me.txt27LotID.Tag = "LotID"
        '
        'txt28BatchID
        '
        Me.txt28BatchID.AllowDrop = True
        Me.txt28BatchID.Location = New System.Drawing.Point(8, 50)
        Me.txt28BatchID.Name = "txt28BatchID"
        Me.txt28BatchID.Size = New System.Drawing.Size(116, 20)
        Me.txt28BatchID.TabIndex = 2
        Me.txt28BatchID.Tag = "BatchID"
        '
        'txt29AnalysisType
        '
        Me.txt29AnalysisType.AllowDrop = True
        Me.txt29AnalysisType.Location = New System.Drawing.Point(8, 69)
        Me.txt29AnalysisType.Name = "txt29AnalysisType"
        Me.txt29AnalysisType.Size = New System.Drawing.Size(116, 20)
        Me.txt29AnalysisType.TabIndex = 3
        Me.txt29AnalysisType.Tag = "AnalysisType"
        '
        'txt30Method
        '
        Me.txt30Method.AllowDrop = True
        Me.txt30Method.Location = New System.Drawing.Point(8, 88)
        Me.txt30Method.Name = "txt30Method"
        Me.txt30Method.Size = New System.Drawing.Size(116, 20)
        Me.txt30Method.TabIndex = 4
        Me.txt30Method.Tag = "Method"
        '
        'txt31DilFactor
        '
        Me.txt31DilFactor.AllowDrop = True
        Me.txt31DilFactor.Location = New System.Drawing.Point(8, 107)
        Me.txt31DilFactor.Name = "txt31DilFactor"
        Me.txt31DilFactor.Size = New System.Drawing.Size(116, 20)
        Me.txt31DilFactor.TabIndex = 5
        Me.txt31DilFactor.Tag = "DilFactor"
        '
        'txt32Instrument
        '
        Me.txt32Instrument.AllowDrop = True
        Me.txt32Instrument.Location = New System.Drawing.Point(8, 126)
        Me.txt32Instrument.Name = "txt32Instrument"
        Me.txt32Instrument.Size = New System.Drawing.Size(116, 20)
        Me.txt32Instrument.TabIndex = 6
        Me.txt32Instrument.Tag = "Instrument"
        '
        'txt33ReportableResult
        '
        Me.txt33ReportableResult.AllowDrop = True
        Me.txt33ReportableResult.Location = New System.Drawing.Point(8, 145)
        Me.txt33ReportableResult.Name = "txt33ReportableResult"
        Me.txt33ReportableResult.Size = New System.Drawing.Size(116, 20)
        Me.txt33ReportableResult.TabIndex = 7
        Me.txt33ReportableResult.Tag = "ReportableResult"
        '
        'txt34ResultError
        '
        Me.txt34ResultError.AllowDrop = True
        Me.txt34ResultError.Location = New System.Drawing.Point(8, 164)
        Me.txt34ResultError.Name = "txt34ResultError"
        Me.txt34ResultError.Size = New System.Drawing.Size(116, 20)
        Me.txt34ResultError.TabIndex = 8
        Me.txt34ResultError.Tag = "ResultError"
        '
        'txt35QCSpikeAdded
        '
        Me.txt35QCSpikeAdded.AllowDrop = True
        Me.txt35QCSpikeAdded.Location = New System.Drawing.Point(8, 183)
        Me.txt35QCSpikeAdded.Name = "txt35QCSpikeAdded"
        Me.txt35QCSpikeAdded.Size = New System.Drawing.Size(116, 20)
        Me.txt35QCSpikeAdded.TabIndex = 9
        Me.txt35QCSpikeAdded.Tag = "QCSpikeAdded"
        '
        'txt36QCSpikeRemoved
        '
        Me.txt36QCSpikeRemoved.AllowDrop = True
        Me.txt36QCSpikeRemoved.Location = New System.Drawing.Point(8, 202)
        Me.txt36QCSpikeRemoved.Name = "txt36QCSpikeRemoved"
        Me.txt36QCSpikeRemoved.Size = New System.Drawing.Size(116, 20)
        Me.txt36QCSpikeRemoved.TabIndex = 10
        Me.txt36QCSpikeRemoved.Tag = "QCSpikeRemoved"
        '
        'txt37QCSpikeRecovered
        '
        Me.txt37QCSpikeRecovered.AllowDrop = True
        Me.txt37QCSpikeRecovered.Location = New System.Drawing.Point(8, 221)
        Me.txt37QCSpikeRecovered.Name = "txt37QCSpikeRecovered"
        Me.txt37QCSpikeRecovered.Size = New System.Drawing.Size(116, 20)
        Me.txt37QCSpikeRecovered.TabIndex = 11
        Me.txt37QCSpikeRecovered.Tag = "QCSpikeRecovered"
        '
        'txt38TotalOrDissolved
        '
        Me.txt38TotalOrDissolved.AllowDrop = True
        Me.txt38TotalOrDissolved.Location = New System.Drawing.Point(8, 240)
        Me.txt38TotalOrDissolved.Name = "txt38TotalOrDissolved"
        Me.txt38TotalOrDissolved.Size = New System.Drawing.Size(116, 20)
        Me.txt38TotalOrDissolved.TabIndex = 12
        Me.txt38TotalOrDissolved.Tag = "TotalOrDissolved"
        '
        'txt39OriginalUnits
        '
        Me.txt39OriginalUnits.AllowDrop = True
        Me.txt39OriginalUnits.Location = New System.Drawing.Point(8, 259)
        Me.txt39OriginalUnits.Name = "txt39OriginalUnits"
        Me.txt39OriginalUnits.Size = New System.Drawing.Size(116, 20)
        Me.txt39OriginalUnits.TabIndex = 13
        Me.txt39OriginalUnits.Tag = "OriginalUnits"
        '
        'txt40ValidationDate
        '
        Me.txt40ValidationDate.AllowDrop = True
        Me.txt40ValidationDate.Location = New System.Drawing.Point(8, 278)
        Me.txt40ValidationDate.Name = "txt40ValidationDate"
        Me.txt40ValidationDate.Size = New System.Drawing.Size(116, 20)
        Me.txt40ValidationDate.TabIndex = 14
        Me.txt40ValidationDate.Tag = "ValidationDate"
        '
        'txt41ValidatedBy
        '
        Me.txt41ValidatedBy.AllowDrop = True
        Me.txt41ValidatedBy.Location = New System.Drawing.Point(8, 297)
        Me.txt41ValidatedBy.Name = "txt41ValidatedBy"
        Me.txt41ValidatedBy.Size = New System.Drawing.Size(116, 20)
        Me.txt41ValidatedBy.TabIndex = 15
        Me.txt41ValidatedBy.Tag = "ValidatedBy"
        '
        'txt42PreValidationFlag
        '
        Me.txt42PreValidationFlag.AllowDrop = True
        Me.txt42PreValidationFlag.Location = New System.Drawing.Point(8, 316)
        Me.txt42PreValidationFlag.Name = "txt42PreValidationFlag"
        Me.txt42PreValidationFlag.Size = New System.Drawing.Size(116, 20)
        Me.txt42PreValidationFlag.TabIndex = 16
        Me.txt42PreValidationFlag.Tag = "PreValidationFlag"
        '
        'txt43PreValidationResult
        '
        Me.txt43PreValidationResult.AllowDrop = True
        Me.txt43PreValidationResult.Location = New System.Drawing.Point(8, 335)
        Me.txt43PreValidationResult.Name = "txt43PreValidationResult"
        Me.txt43PreValidationResult.Size = New System.Drawing.Size(116, 20)
        Me.txt43PreValidationResult.TabIndex = 17
        Me.txt43PreValidationResult.Tag = "PreValidationResult"
        '
        'txt44Comment
        '
        Me.txt44Comment.AllowDrop = True
        Me.txt44Comment.Location = New System.Drawing.Point(8, 354)
        Me.txt44Comment.Name = "txt44Comment"
        Me.txt44Comment.Size = New System.Drawing.Size(116, 20)
        Me.txt44Comment.TabIndex = 18
        Me.txt44Comment.Tag = "Comment"
        Me.ToolTip1.SetToolTip(Me.txt44Comment, "Comments; user-defined or laboratory-supplied comments.")
        '
        'txt45Source
        '
        Me.txt45Source.AllowDrop = True
        Me.txt45Source.Location = New System.Drawing.Point(8, 373)
        Me.txt45Source.Name = "txt45Source"
        Me.txt45Source.Size = New System.Drawing.Size(116, 20)
        Me.txt45Source.TabIndex = 19
        Me.txt45Source.Tag = "Source"
        '
        'txt46CustomDate
        '
        Me.txt46CustomDate.AllowDrop = True
        Me.txt46CustomDate.Location = New System.Drawing.Point(8, 392)
        Me.txt46CustomDate.Name = "txt46CustomDate"
        Me.txt46CustomDate.Size = New System.Drawing.Size(116, 20)
        Me.txt46CustomDate.TabIndex = 20
        Me.txt46CustomDate.Tag = "CustomDate"
        Me.ToolTip1.SetToolTip(Me.txt46CustomDate, "User defined field.")
        '
        'txt47CustomText1
        '
        Me.txt47CustomText1.AllowDrop = True
        Me.txt47CustomText1.Location = New System.Drawing.Point(8, 411)
        Me.txt47CustomText1.Name = "txt47CustomText1"
        Me.txt47CustomText1.Size = New System.Drawing.Size(116, 20)
        Me.txt47CustomText1.TabIndex = 21
        Me.txt47CustomText1.Tag = "CustomText1"
        Me.ToolTip1.SetToolTip(Me.txt47CustomText1, "User defined field.")
        '
        'txt47CustomText2
        '
        Me.txt47CustomText2.AllowDrop = True
        Me.txt47CustomText2.Location = New System.Drawing.Point(8, 430)
        Me.txt47CustomText2.Name = "txt47CustomText2"
        Me.txt47CustomText2.Size = New System.Drawing.Size(116, 20)
        Me.txt47CustomText2.TabIndex = 22
        Me.txt47CustomText2.Tag = "CustomText2"
        Me.ToolTip1.SetToolTip(Me.txt47CustomText2, "User defined field.")
        '
        'txt48CustomNumber1
        '
        Me.txt48CustomNumber1.AllowDrop = True
        Me.txt48CustomNumber1.Location = New System.Drawing.Point(8, 449)
        Me.txt48CustomNumber1.Name = "txt48CustomNumber1"
        Me.txt48CustomNumber1.Size = New System.Drawing.Size(116, 20)
        Me.txt48CustomNumber1.TabIndex = 23
        Me.txt48CustomNumber1.Tag = "CustomNumber1"
        Me.ToolTip1.SetToolTip(Me.txt48CustomNumber1, "User defined field.")
        '
        'txt48CustomNumber2
        '
        Me.txt48CustomNumber2.AllowDrop = True
        Me.txt48CustomNumber2.Location = New System.Drawing.Point(8, 468)
        Me.txt48CustomNumber2.Name = "txt48CustomNumber2"
        Me.txt48CustomNumber2.Size = New System.Drawing.Size(116, 20)
        Me.txt48CustomNumber2.TabIndex = 24
        Me.txt48CustomNumber2.Tag = "CustomNumber2"
        Me.ToolTip1.SetToolTip(Me.txt48CustomNumber2, "User defined field.")
        '
        'txt49CustomFlag
        '
        Me.txt49CustomFlag.AllowDrop = True
        Me.txt49CustomFlag.Location = New System.Drawing.Point(8, 487)
        Me.txt49CustomFlag.Name = "txt49CustomFlag"
        Me.txt49CustomFlag.Size = New System.Drawing.Size(116, 20)
        Me.txt49CustomFlag.TabIndex = 25
        Me.txt49CustomFlag.Tag = "CustomFlag"
        '
        'txt50LogDateTime
        '
        Me.txt50LogDateTime.AllowDrop = True
        Me.txt50LogDateTime.Location = New System.Drawing.Point(8, 506)
        Me.txt50LogDateTime.Name = "txt50LogDateTime"
        Me.txt50LogDateTime.Size = New System.Drawing.Size(116, 20)
        Me.txt50LogDateTime.TabIndex = 26
        Me.txt50LogDateTime.Tag = "LogDateTime"
        Me.ToolTip1.SetToolTip(Me.txt50LogDateTime, "Used to track when the record was added to EPIPHINY.  Labs, please do not populat" & _
                "e.")
        '
        'grpLabelColumn2
        '
        Me.grpLabelColumn2.Controls.Add(Me.lblCustomNumber2)
        Me.grpLabelColumn2.Controls.Add(Me.lblCustomText2)
        Me.grpLabelColumn2.Controls.Add(Me.lblCustomFlag)
        Me.grpLabelColumn2.Controls.Add(Me.lblCustomNumber1)
        Me.grpLabelColumn2.Controls.Add(Me.lblCustomText1)
        Me.grpLabelColumn2.Controls.Add(Me.lblCustomDate)
        Me.grpLabelColumn2.Controls.Add(Me.lblSDG)
        Me.grpLabelColumn2.Controls.Add(Me.lblOriginalUnits)
        Me.grpLabelColumn2.Controls.Add(Me.lblAnalysisType)
        Me.grpLabelColumn2.Controls.Add(Me.lblQCSpikeRecovered)
        Me.grpLabelColumn2.Controls.Add(Me.lblQCSpikeRemoved)
        Me.grpLabelColumn2.Controls.Add(Me.lblQCSpikeAdded)
        Me.grpLabelColumn2.Controls.Add(Me.lblResultError)
        Me.grpLabelColumn2.Controls.Add(Me.lblReportableResult)
        Me.grpLabelColumn2.Controls.Add(Me.lblValidatedBy)
        Me.grpLabelColumn2.Controls.Add(Me.lblValidationDate)
        Me.grpLabelColumn2.Controls.Add(Me.lblPreValidationResult)
        Me.grpLabelColumn2.Controls.Add(Me.lblPreValidationFlag)
        Me.grpLabelColumn2.Controls.Add(Me.lblLotID)
        Me.grpLabelColumn2.Controls.Add(Me.lblBactchID)
        Me.grpLabelColumn2.Controls.Add(Me.lblMethod)
        Me.grpLabelColumn2.Controls.Add(Me.lblDilFactor)
        Me.grpLabelColumn2.Controls.Add(Me.lblInstrument)
        Me.grpLabelColumn2.Controls.Add(Me.lblLogDate)
        Me.grpLabelColumn2.Controls.Add(Me.lblTotalOrDissolved)
        Me.grpLabelColumn2.Controls.Add(Me.lblCommet)
        Me.grpLabelColumn2.Controls.Add(Me.lblSource)
        Me.grpLabelColumn2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLabelColumn2.Location = New System.Drawing.Point(287, 2)
        Me.grpLabelColumn2.Name = "grpLabelColumn2"
        Me.grpLabelColumn2.Size = New System.Drawing.Size(130, 534)
        Me.grpLabelColumn2.TabIndex = 97
        Me.grpLabelColumn2.TabStop = False
        '
        'lblCustomNumber2
        '
        Me.lblCustomNumber2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCustomNumber2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomNumber2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCustomNumber2.Location = New System.Drawing.Point(7, 468)
        Me.lblCustomNumber2.Name = "lblCustomNumber2"
        Me.lblCustomNumber2.Size = New System.Drawing.Size(116, 20)
        Me.lblCustomNumber2.TabIndex = 24
        Me.lblCustomNumber2.Text = "Custom Number 2"
        Me.lblCustomNumber2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCustomText2
        '
        Me.lblCustomText2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCustomText2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomText2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCustomText2.Location = New System.Drawing.Point(7, 430)
        Me.lblCustomText2.Name = "lblCustomText2"
        Me.lblCustomText2.Size = New System.Drawing.Size(116, 20)
        Me.lblCustomText2.TabIndex = 22
        Me.lblCustomText2.Text = "Custom Text 2"
        Me.lblCustomText2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCustomFlag
        '
        Me.lblCustomFlag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCustomFlag.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomFlag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCustomFlag.Location = New System.Drawing.Point(7, 487)
        Me.lblCustomFlag.Name = "lblCustomFlag"
        Me.lblCustomFlag.Size = New System.Drawing.Size(116, 20)
        Me.lblCustomFlag.TabIndex = 25
        Me.lblCustomFlag.Text = "Custom Flag"
        Me.lblCustomFlag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCustomFlag, "Allows the user to add flags to records to query from via the Search Criteria use" & _
                "r form.")
        '
        'lblCustomNumber1
        '
        Me.lblCustomNumber1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCustomNumber1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomNumber1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCustomNumber1.Location = New System.Drawing.Point(7, 449)
        Me.lblCustomNumber1.Name = "lblCustomNumber1"
        Me.lblCustomNumber1.Size = New System.Drawing.Size(116, 20)
        Me.lblCustomNumber1.TabIndex = 23
        Me.lblCustomNumber1.Text = "Custom Number 1"
        Me.lblCustomNumber1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCustomText1
        '
        Me.lblCustomText1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCustomText1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomText1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCustomText1.Location = New System.Drawing.Point(7, 411)
        Me.lblCustomText1.Name = "lblCustomText1"
        Me.lblCustomText1.Size = New System.Drawing.Size(116, 20)
        Me.lblCustomText1.TabIndex = 21
        Me.lblCustomText1.Text = "Custom Text 1"
        Me.lblCustomText1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCustomDate
        '
        Me.lblCustomDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCustomDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCustomDate.Location = New System.Drawing.Point(7, 392)
        Me.lblCustomDate.Name = "lblCustomDate"
        Me.lblCustomDate.Size = New System.Drawing.Size(116, 20)
        Me.lblCustomDate.TabIndex = 20
        Me.lblCustomDate.Text = "Custom Date"
        Me.lblCustomDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSDG
        '
        Me.lblSDG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSDG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSDG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSDG.Location = New System.Drawing.Point(7, 12)
        Me.lblSDG.Name = "lblSDG"
        Me.lblSDG.Size = New System.Drawing.Size(116, 20)
        Me.lblSDG.TabIndex = 0
        Me.lblSDG.Text = "SDG"
        Me.lblSDG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSDG, "Sample Delivery Group.")
        '
        'lblOriginalUnits
        '
        Me.lblOriginalUnits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOriginalUnits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOriginalUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOriginalUnits.Location = New System.Drawing.Point(7, 259)
        Me.lblOriginalUnits.Name = "lblOriginalUnits"
        Me.lblOriginalUnits.Size = New System.Drawing.Size(116, 20)
        Me.lblOriginalUnits.TabIndex = 13
        Me.lblOriginalUnits.Text = "Original Units"
        Me.lblOriginalUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblOriginalUnits, "Original Units prior to a unit change performed by a EPIPHINY user.")
        '
        'lblAnalysisType
        '
        Me.lblAnalysisType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAnalysisType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAnalysisType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAnalysisType.Location = New System.Drawing.Point(7, 69)
        Me.lblAnalysisType.Name = "lblAnalysisType"
        Me.lblAnalysisType.Size = New System.Drawing.Size(116, 20)
        Me.lblAnalysisType.TabIndex = 3
        Me.lblAnalysisType.Text = "Analysis Type"
        Me.lblAnalysisType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAnalysisType, "Type of analysis (i.e. dilutions, re-analyses or re-extracts).")
        '
        'lblQCSpikeRecovered
        '
        Me.lblQCSpikeRecovered.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQCSpikeRecovered.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQCSpikeRecovered.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblQCSpikeRecovered.Location = New System.Drawing.Point(7, 221)
        Me.lblQCSpikeRecovered.Name = "lblQCSpikeRecovered"
        Me.lblQCSpikeRecovered.Size = New System.Drawing.Size(116, 20)
        Me.lblQCSpikeRecovered.TabIndex = 11
        Me.lblQCSpikeRecovered.Text = "QC Spike Recovered"
        Me.lblQCSpikeRecovered.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblQCSpikeRecovered, "Amount of spike recovered.")
        '
        'lblQCSpikeRemoved
        '
        Me.lblQCSpikeRemoved.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQCSpikeRemoved.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQCSpikeRemoved.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblQCSpikeRemoved.Location = New System.Drawing.Point(7, 202)
        Me.lblQCSpikeRemoved.Name = "lblQCSpikeRemoved"
        Me.lblQCSpikeRemoved.Size = New System.Drawing.Size(116, 20)
        Me.lblQCSpikeRemoved.TabIndex = 10
        Me.lblQCSpikeRemoved.Text = "QC Spike Removed"
        Me.lblQCSpikeRemoved.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblQCSpikeRemoved, "Amount of spike removed.")
        '
        'lblQCSpikeAdded
        '
        Me.lblQCSpikeAdded.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQCSpikeAdded.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQCSpikeAdded.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblQCSpikeAdded.Location = New System.Drawing.Point(7, 183)
        Me.lblQCSpikeAdded.Name = "lblQCSpikeAdded"
        Me.lblQCSpikeAdded.Size = New System.Drawing.Size(116, 20)
        Me.lblQCSpikeAdded.TabIndex = 9
        Me.lblQCSpikeAdded.Text = "QC Spike Added"
        Me.lblQCSpikeAdded.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblQCSpikeAdded, "Amount of spike added.")
        '
        'lblResultError
        '
        Me.lblResultError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblResultError.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblResultError.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblResultError.Location = New System.Drawing.Point(7, 164)
        Me.lblResultError.Name = "lblResultError"
        Me.lblResultError.Size = New System.Drawing.Size(116, 20)
        Me.lblResultError.TabIndex = 8
        Me.lblResultError.Text = "Result Error"
        Me.lblResultError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblResultError, "Result Error (two sigma error for radiochemistry results).")
        '
        'lblReportableResult
        '
        Me.lblReportableResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReportableResult.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportableResult.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblReportableResult.Location = New System.Drawing.Point(7, 145)
        Me.lblReportableResult.Name = "lblReportableResult"
        Me.lblReportableResult.Size = New System.Drawing.Size(116, 20)
        Me.lblReportableResult.TabIndex = 7
        Me.lblReportableResult.Text = "Reportable Result"
        Me.lblReportableResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReportableResult, "Reportable result (Yes/No).")
        '
        'lblValidatedBy
        '
        Me.lblValidatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblValidatedBy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblValidatedBy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblValidatedBy.Location = New System.Drawing.Point(7, 297)
        Me.lblValidatedBy.Name = "lblValidatedBy"
        Me.lblValidatedBy.Size = New System.Drawing.Size(116, 20)
        Me.lblValidatedBy.TabIndex = 15
        Me.lblValidatedBy.Text = "Validated By"
        Me.lblValidatedBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblValidatedBy, "Person who performed the data validation.")
        '
        'lblValidationDate
        '
        Me.lblValidationDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblValidationDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblValidationDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblValidationDate.Location = New System.Drawing.Point(7, 278)
        Me.lblValidationDate.Name = "lblValidationDate"
        Me.lblValidationDate.Size = New System.Drawing.Size(116, 20)
        Me.lblValidationDate.TabIndex = 14
        Me.lblValidationDate.Text = "Validation Date"
        Me.lblValidationDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblValidationDate, "Date data was validated.")
        '
        'lblPreValidationResult
        '
        Me.lblPreValidationResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPreValidationResult.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPreValidationResult.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPreValidationResult.Location = New System.Drawing.Point(7, 335)
        Me.lblPreValidationResult.Name = "lblPreValidationResult"
        Me.lblPreValidationResult.Size = New System.Drawing.Size(116, 20)
        Me.lblPreValidationResult.TabIndex = 17
        Me.lblPreValidationResult.Text = "PreValidation Result"
        Me.lblPreValidationResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPreValidationResult, "New validated result.")
        '
        'lblPreValidationFlag
        '
        Me.lblPreValidationFlag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPreValidationFlag.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPreValidationFlag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPreValidationFlag.Location = New System.Drawing.Point(7, 316)
        Me.lblPreValidationFlag.Name = "lblPreValidationFlag"
        Me.lblPreValidationFlag.Size = New System.Drawing.Size(116, 20)
        Me.lblPreValidationFlag.TabIndex = 16
        Me.lblPreValidationFlag.Text = "PreValidation Flag"
        Me.lblPreValidationFlag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPreValidationFlag, "New validated qualifier or flag.")
        '
        'lblLotID
        '
        Me.lblLotID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLotID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLotID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLotID.Location = New System.Drawing.Point(7, 31)
        Me.lblLotID.Name = "lblLotID"
        Me.lblLotID.Size = New System.Drawing.Size(116, 20)
        Me.lblLotID.TabIndex = 1
        Me.lblLotID.Text = "Lot ID"
        Me.lblLotID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblLotID, "Lot ID assigned by some laboratories for internal tracking.")
        '
        'lblBactchID
        '
        Me.lblBactchID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBactchID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBactchID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBactchID.Location = New System.Drawing.Point(7, 50)
        Me.lblBactchID.Name = "lblBactchID"
        Me.lblBactchID.Size = New System.Drawing.Size(116, 20)
        Me.lblBactchID.TabIndex = 2
        Me.lblBactchID.Text = "Batch ID"
        Me.lblBactchID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblBactchID, "Batch ID assigned by laboratories for internal tracking.")
        '
        'lblMethod
        '
        Me.lblMethod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMethod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMethod.Location = New System.Drawing.Point(7, 88)
        Me.lblMethod.Name = "lblMethod"
        Me.lblMethod.Size = New System.Drawing.Size(116, 20)
        Me.lblMethod.TabIndex = 4
        Me.lblMethod.Text = "Method"
        Me.lblMethod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblMethod, "Analytical method used to perform the analysis.")
        '
        'lblDilFactor
        '
        Me.lblDilFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDilFactor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDilFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDilFactor.Location = New System.Drawing.Point(7, 107)
        Me.lblDilFactor.Name = "lblDilFactor"
        Me.lblDilFactor.Size = New System.Drawing.Size(116, 20)
        Me.lblDilFactor.TabIndex = 5
        Me.lblDilFactor.Text = "Dilution Factor"
        Me.lblDilFactor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDilFactor, "Dilution factor applied to the sample.")
        '
        'lblInstrument
        '
        Me.lblInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInstrument.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInstrument.Location = New System.Drawing.Point(7, 126)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Size = New System.Drawing.Size(116, 20)
        Me.lblInstrument.TabIndex = 6
        Me.lblInstrument.Text = "Instrument"
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblInstrument, "Instrument used to measure sample's concentration of a particular parameter.")
        '
        'lblLogDate
        '
        Me.lblLogDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLogDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLogDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLogDate.Location = New System.Drawing.Point(7, 506)
        Me.lblLogDate.Name = "lblLogDate"
        Me.lblLogDate.Size = New System.Drawing.Size(116, 20)
        Me.lblLogDate.TabIndex = 26
        Me.lblLogDate.Text = "Log Date"
        Me.lblLogDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalOrDissolved
        '
        Me.lblTotalOrDissolved.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalOrDissolved.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalOrDissolved.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTotalOrDissolved.Location = New System.Drawing.Point(7, 240)
        Me.lblTotalOrDissolved.Name = "lblTotalOrDissolved"
        Me.lblTotalOrDissolved.Size = New System.Drawing.Size(116, 20)
        Me.lblTotalOrDissolved.TabIndex = 12
        Me.lblTotalOrDissolved.Text = "Total Or Dissolved"
        Me.lblTotalOrDissolved.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTotalOrDissolved, "Sample total or dissolved (T or D).")
        '
        'lblCommet
        '
        Me.lblCommet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCommet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCommet.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCommet.Location = New System.Drawing.Point(7, 354)
        Me.lblCommet.Name = "lblCommet"
        Me.lblCommet.Size = New System.Drawing.Size(116, 20)
        Me.lblCommet.TabIndex = 18
        Me.lblCommet.Text = "Comment"
        Me.lblCommet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSource
        '
        Me.lblSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSource.Location = New System.Drawing.Point(7, 373)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(116, 20)
        Me.lblSource.TabIndex = 19
        Me.lblSource.Text = "Source"
        Me.lblSource.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSource, "This is the source of the data for this row.  It may include a file name for elec" & _
                "tronic import data or a sensor identification for automated data collection syst" & _
                "ems.")
        '
        'grpTextBoxColumn1
        '
        Me.grpTextBoxColumn1.Controls.Add(Me.txt01SampleLocation)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt02SampleDate)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt03SampledBy)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt04FieldSampleID)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt05SampBegDepth)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt06SampEndDepth)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt07Parameter)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt08CAS)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt09Medium)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt10Units)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt11TextResult)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt12NumericResult)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt13GraphicResult)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt14Qualifier)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt15Modifier)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt16DetectionLimit)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt17PQL)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt18RDL)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt19Laboratory)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt20LabSampID)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt21ReceivedDate)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt22PercentageMoisture)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt23PrepType)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt24ExtractedDate)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt25AnalysisDate)
        Me.grpTextBoxColumn1.Controls.Add(Me.txt51ReportDate)
        Me.grpTextBoxColumn1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTextBoxColumn1.Location = New System.Drawing.Point(135, 2)
        Me.grpTextBoxColumn1.Name = "grpTextBoxColumn1"
        Me.grpTextBoxColumn1.Size = New System.Drawing.Size(146, 534)
        Me.grpTextBoxColumn1.TabIndex = 96
        Me.grpTextBoxColumn1.TabStop = False
        '
        'txt01SampleLocation
        '
        Me.txt01SampleLocation.AllowDrop = True
        Me.txt01SampleLocation.Location = New System.Drawing.Point(8, 12)
        Me.txt01SampleLocation.Name = "txt01SampleLocation"
        Me.txt01SampleLocation.Size = New System.Drawing.Size(116, 20)
        Me.txt01SampleLocation.TabIndex = 0
        Me.txt01SampleLocation.Tag = "SampleLocation"
        '
        'txt02SampleDate
        '
        Me.txt02SampleDate.AllowDrop = True
        Me.txt02SampleDate.Location = New System.Drawing.Point(8, 31)
        Me.txt02SampleDate.Name = "txt02SampleDate"
        Me.txt02SampleDate.Size = New System.Drawing.Size(116, 20)
        Me.txt02SampleDate.TabIndex = 1
        Me.txt02SampleDate.Tag = "SampleDate"
        '
        'txt03SampledBy
        '
        Me.txt03SampledBy.AllowDrop = True
        Me.txt03SampledBy.Location = New System.Drawing.Point(8, 50)
        Me.txt03SampledBy.Name = "txt03SampledBy"
        Me.txt03SampledBy.Size = New System.Drawing.Size(116, 20)
        Me.txt03SampledBy.TabIndex = 2
        Me.txt03SampledBy.Tag = "SampledBy"
        '
        'txt04FieldSampleID
        '
        Me.txt04FieldSampleID.AllowDrop = True
        Me.txt04FieldSampleID.Location = New System.Drawing.Point(8, 69)
        Me.txt04FieldSampleID.Name = "txt04FieldSampleID"
        Me.txt04FieldSampleID.Size = New System.Drawing.Size(116, 20)
        Me.txt04FieldSampleID.TabIndex = 3
        Me.txt04FieldSampleID.Tag = "FieldSampleID"
        '
        'txt05SampBegDepth
        '
        Me.txt05SampBegDepth.AllowDrop = True
        Me.txt05SampBegDepth.Location = New System.Drawing.Point(8, 88)
        Me.txt05SampBegDepth.Name = "txt05SampBegDepth"
        Me.txt05SampBegDepth.Size = New System.Drawing.Size(116, 20)
        Me.txt05SampBegDepth.TabIndex = 4
        Me.txt05SampBegDepth.Tag = "SampBegDepth"
        '
        'txt06SampEndDepth
        '
        Me.txt06SampEndDepth.AllowDrop = True
        Me.txt06SampEndDepth.Location = New System.Drawing.Point(8, 107)
        Me.txt06SampEndDepth.Name = "txt06SampEndDepth"
        Me.txt06SampEndDepth.Size = New System.Drawing.Size(116, 20)
        Me.txt06SampEndDepth.TabIndex = 5
        Me.txt06SampEndDepth.Tag = "SampEndDepth"
        '
        'txt07Parameter
        '
        Me.txt07Parameter.AllowDrop = True
        Me.txt07Parameter.Location = New System.Drawing.Point(8, 126)
        Me.txt07Parameter.Name = "txt07Parameter"
        Me.txt07Parameter.Size = New System.Drawing.Size(116, 20)
        Me.txt07Parameter.TabIndex = 6
        Me.txt07Parameter.Tag = "Parameter"
        '
        'txt08CAS
        '
        Me.txt08CAS.AllowDrop = True
        Me.txt08CAS.Location = New System.Drawing.Point(8, 145)
        Me.txt08CAS.Name = "txt08CAS"
        Me.txt08CAS.Size = New System.Drawing.Size(116, 20)
        Me.txt08CAS.TabIndex = 7
        Me.txt08CAS.Tag = "CAS"
        '
        'txt09Medium
        '
        Me.txt09Medium.AllowDrop = True
        Me.txt09Medium.Location = New System.Drawing.Point(8, 164)
        Me.txt09Medium.Name = "txt09Medium"
        Me.txt09Medium.Size = New System.Drawing.Size(116, 20)
        Me.txt09Medium.TabIndex = 8
        Me.txt09Medium.Tag = "Medium"
        '
        'txt10Units
        '
        Me.txt10Units.AllowDrop = True
        Me.txt10Units.Location = New System.Drawing.Point(8, 183)
        Me.txt10Units.Name = "txt10Units"
        Me.txt10Units.Size = New System.Drawing.Size(116, 20)
        Me.txt10Units.TabIndex = 9
        Me.txt10Units.Tag = "Units"
        '
        'txt11TextResult
        '
        Me.txt11TextResult.AllowDrop = True
        Me.txt11TextResult.Location = New System.Drawing.Point(8, 202)
        Me.txt11TextResult.Name = "txt11TextResult"
        Me.txt11TextResult.Size = New System.Drawing.Size(116, 20)
        Me.txt11TextResult.TabIndex = 10
        Me.txt11TextResult.Tag = "TextResult"
        '
        'txt12NumericResult
        '
        Me.txt12NumericResult.AllowDrop = True
        Me.txt12NumericResult.Location = New System.Drawing.Point(8, 221)
        Me.txt12NumericResult.Name = "txt12NumericResult"
        Me.txt12NumericResult.Size = New System.Drawing.Size(116, 20)
        Me.txt12NumericResult.TabIndex = 11
        Me.txt12NumericResult.Tag = "NumericResult"
        '
        'txt13GraphicResult
        '
        Me.txt13GraphicResult.AllowDrop = True
        Me.txt13GraphicResult.Location = New System.Drawing.Point(8, 240)
        Me.txt13GraphicResult.Name = "txt13GraphicResult"
        Me.txt13GraphicResult.Size = New System.Drawing.Size(116, 20)
        Me.txt13GraphicResult.TabIndex = 12
        Me.txt13GraphicResult.Tag = "GraphicResult"
        '
        'txt14Qualifier
        '
        Me.txt14Qualifier.AllowDrop = True
        Me.txt14Qualifier.Location = New System.Drawing.Point(8, 259)
        Me.txt14Qualifier.Name = "txt14Qualifier"
        Me.txt14Qualifier.Size = New System.Drawing.Size(116, 20)
        Me.txt14Qualifier.TabIndex = 13
        Me.txt14Qualifier.Tag = "Qualifier"
        '
        'txt15Modifier
        '
        Me.txt15Modifier.AllowDrop = True
        Me.txt15Modifier.Location = New System.Drawing.Point(8, 278)
        Me.txt15Modifier.Name = "txt15Modifier"
        Me.txt15Modifier.Size = New System.Drawing.Size(116, 20)
        Me.txt15Modifier.TabIndex = 14
        Me.txt15Modifier.Tag = "Modifier"
        '
        'txt16DetectionLimit
        '
        Me.txt16DetectionLimit.AllowDrop = True
        Me.txt16DetectionLimit.Location = New System.Drawing.Point(8, 297)
        Me.txt16DetectionLimit.Name = "txt16DetectionLimit"
        Me.txt16DetectionLimit.Size = New System.Drawing.Size(116, 20)
        Me.txt16DetectionLimit.TabIndex = 15
        Me.txt16DetectionLimit.Tag = "DetectionLimit"
        '
        'txt17PQL
        '
        Me.txt17PQL.AllowDrop = True
        Me.txt17PQL.Location = New System.Drawing.Point(8, 316)
        Me.txt17PQL.Name = "txt17PQL"
        Me.txt17PQL.Size = New System.Drawing.Size(116, 20)
        Me.txt17PQL.TabIndex = 16
        Me.txt17PQL.Tag = "PQL"
        '
        'txt18RDL
        '
        Me.txt18RDL.AllowDrop = True
        Me.txt18RDL.Location = New System.Drawing.Point(8, 335)
        Me.txt18RDL.Name = "txt18RDL"
        Me.txt18RDL.Size = New System.Drawing.Size(116, 20)
        Me.txt18RDL.TabIndex = 17
        Me.txt18RDL.Tag = "RDL"
        '
        'txt19Laboratory
        '
        Me.txt19Laboratory.AllowDrop = True
        Me.txt19Laboratory.Location = New System.Drawing.Point(8, 354)
        Me.txt19Laboratory.Name = "txt19Laboratory"
        Me.txt19Laboratory.Size = New System.Drawing.Size(116, 20)
        Me.txt19Laboratory.TabIndex = 18
        Me.txt19Laboratory.Tag = "Laboratory"
        '
        'txt20LabSampID
        '
        Me.txt20LabSampID.AllowDrop = True
        Me.txt20LabSampID.Location = New System.Drawing.Point(8, 373)
        Me.txt20LabSampID.Name = "txt20LabSampID"
        Me.txt20LabSampID.Size = New System.Drawing.Size(116, 20)
        Me.txt20LabSampID.TabIndex = 19
        Me.txt20LabSampID.Tag = "LabSampID"
        '
        'txt21ReceivedDate
        '
        Me.txt21ReceivedDate.AllowDrop = True
        Me.txt21ReceivedDate.Location = New System.Drawing.Point(8, 392)
        Me.txt21ReceivedDate.Name = "txt21ReceivedDate"
        Me.txt21ReceivedDate.Size = New System.Drawing.Size(116, 20)
        Me.txt21ReceivedDate.TabIndex = 20
        Me.txt21ReceivedDate.Tag = "ReceivedDate"
        '
        'txt22PercentageMoisture
        '
        Me.txt22PercentageMoisture.AllowDrop = True
        Me.txt22PercentageMoisture.Location = New System.Drawing.Point(8, 411)
        Me.txt22PercentageMoisture.Name = "txt22PercentageMoisture"
        Me.txt22PercentageMoisture.Size = New System.Drawing.Size(116, 20)
        Me.txt22PercentageMoisture.TabIndex = 21
        Me.txt22PercentageMoisture.Tag = "PercentageMoisture"
        '
        'txt23PrepType
        '
        Me.txt23PrepType.AllowDrop = True
        Me.txt23PrepType.Location = New System.Drawing.Point(8, 430)
        Me.txt23PrepType.Name = "txt23PrepType"
        Me.txt23PrepType.Size = New System.Drawing.Size(116, 20)
        Me.txt23PrepType.TabIndex = 22
        Me.txt23PrepType.Tag = "PrepType"
        '
        'txt24ExtractedDate
        '
        Me.txt24ExtractedDate.AllowDrop = True
        Me.txt24ExtractedDate.Location = New System.Drawing.Point(8, 449)
        Me.txt24ExtractedDate.Name = "txt24ExtractedDate"
        Me.txt24ExtractedDate.Size = New System.Drawing.Size(116, 20)
        Me.txt24ExtractedDate.TabIndex = 23
        Me.txt24ExtractedDate.Tag = "ExtractedDate"
        '
        'txt25AnalysisDate
        '
        Me.txt25AnalysisDate.AllowDrop = True
        Me.txt25AnalysisDate.Location = New System.Drawing.Point(8, 468)
        Me.txt25AnalysisDate.Name = "txt25AnalysisDate"
        Me.txt25AnalysisDate.Size = New System.Drawing.Size(116, 20)
        Me.txt25AnalysisDate.TabIndex = 24
        Me.txt25AnalysisDate.Tag = "AnalysisDate"
        '
        'txt51ReportDate
        '
        Me.txt51ReportDate.AllowDrop = True
        Me.txt51ReportDate.Location = New System.Drawing.Point(8, 487)
        Me.txt51ReportDate.Name = "txt51ReportDate"
        Me.txt51ReportDate.Size = New System.Drawing.Size(116, 20)
        Me.txt51ReportDate.TabIndex = 25
        Me.txt51ReportDate.Tag = "ReportDate"
        Me.ToolTip1.SetToolTip(Me.txt51ReportDate, "Used to group a sample event that transcends several days.  This column is used fo" & _
                "r the export to EWB routine.")
        '
        'grpLabelColumn1
        '
        Me.grpLabelColumn1.Controls.Add(Me.Label5)
        Me.grpLabelColumn1.Controls.Add(Me.lblPDL)
        Me.grpLabelColumn1.Controls.Add(Me.lblAnalysisDate)
        Me.grpLabelColumn1.Controls.Add(Me.lblLabSampID)
        Me.grpLabelColumn1.Controls.Add(Me.lblLaboratory)
        Me.grpLabelColumn1.Controls.Add(Me.lblSampEndDepth)
        Me.grpLabelColumn1.Controls.Add(Me.lblSampBegDepth)
        Me.grpLabelColumn1.Controls.Add(Me.lblCAS)
        Me.grpLabelColumn1.Controls.Add(Me.lblModifier)
        Me.grpLabelColumn1.Controls.Add(Me.lblQualifier)
        Me.grpLabelColumn1.Controls.Add(Me.lblTextResult)
        Me.grpLabelColumn1.Controls.Add(Me.Label1)
        Me.grpLabelColumn1.Controls.Add(Me.lblSampleDate)
        Me.grpLabelColumn1.Controls.Add(Me.lblSampleLocation)
        Me.grpLabelColumn1.Controls.Add(Me.lblSampledBy)
        Me.grpLabelColumn1.Controls.Add(Me.lblGraphicResult)
        Me.grpLabelColumn1.Controls.Add(Me.lblNumericResult)
        Me.grpLabelColumn1.Controls.Add(Me.lblFieldSampleID)
        Me.grpLabelColumn1.Controls.Add(Me.lblParameter)
        Me.grpLabelColumn1.Controls.Add(Me.Label2)
        Me.grpLabelColumn1.Controls.Add(Me.lblDetectionLimit)
        Me.grpLabelColumn1.Controls.Add(Me.lblRDL)
        Me.grpLabelColumn1.Controls.Add(Me.lblReceivedDate)
        Me.grpLabelColumn1.Controls.Add(Me.lblPercentageMoisture)
        Me.grpLabelColumn1.Controls.Add(Me.lblPrepType)
        Me.grpLabelColumn1.Controls.Add(Me.lblExtractedDate)
        Me.grpLabelColumn1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLabelColumn1.Location = New System.Drawing.Point(7, 2)
        Me.grpLabelColumn1.Name = "grpLabelColumn1"
        Me.grpLabelColumn1.Size = New System.Drawing.Size(130, 534)
        Me.grpLabelColumn1.TabIndex = 95
        Me.grpLabelColumn1.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(7, 486)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Report Date"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Data analysis was performed by the laboratory.")
        '
        'lblPDL
        '
        Me.lblPDL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPDL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPDL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPDL.Location = New System.Drawing.Point(7, 315)
        Me.lblPDL.Name = "lblPDL"
        Me.lblPDL.Size = New System.Drawing.Size(116, 20)
        Me.lblPDL.TabIndex = 16
        Me.lblPDL.Text = "PQL"
        Me.lblPDL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPDL, "Practical Qualitative Limit")
        '
        'lblAnalysisDate
        '
        Me.lblAnalysisDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAnalysisDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAnalysisDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAnalysisDate.Location = New System.Drawing.Point(7, 467)
        Me.lblAnalysisDate.Name = "lblAnalysisDate"
        Me.lblAnalysisDate.Size = New System.Drawing.Size(116, 20)
        Me.lblAnalysisDate.TabIndex = 24
        Me.lblAnalysisDate.Text = "Lab Analysis Date"
        Me.lblAnalysisDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAnalysisDate, "Data analysis was performed by the laboratory.")
        '
        'lblLabSampID
        '
        Me.lblLabSampID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabSampID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLabSampID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLabSampID.Location = New System.Drawing.Point(7, 372)
        Me.lblLabSampID.Name = "lblLabSampID"
        Me.lblLabSampID.Size = New System.Drawing.Size(116, 20)
        Me.lblLabSampID.TabIndex = 19
        Me.lblLabSampID.Text = "Lab Sample ID"
        Me.lblLabSampID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblLabSampID, "Sample ID that was assigned by the laboratory.")
        '
        'lblLaboratory
        '
        Me.lblLaboratory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLaboratory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLaboratory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLaboratory.Location = New System.Drawing.Point(7, 353)
        Me.lblLaboratory.Name = "lblLaboratory"
        Me.lblLaboratory.Size = New System.Drawing.Size(116, 20)
        Me.lblLaboratory.TabIndex = 18
        Me.lblLaboratory.Text = "Laboratory"
        Me.lblLaboratory.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblLaboratory, "Laboratory that performed the testing.")
        '
        'lblSampEndDepth
        '
        Me.lblSampEndDepth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSampEndDepth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSampEndDepth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSampEndDepth.Location = New System.Drawing.Point(7, 107)
        Me.lblSampEndDepth.Name = "lblSampEndDepth"
        Me.lblSampEndDepth.Size = New System.Drawing.Size(116, 20)
        Me.lblSampEndDepth.TabIndex = 5
        Me.lblSampEndDepth.Text = "Sample End Depth"
        Me.lblSampEndDepth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSampEndDepth, "Bottom of boring sample.")
        '
        'lblSampBegDepth
        '
        Me.lblSampBegDepth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSampBegDepth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSampBegDepth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSampBegDepth.Location = New System.Drawing.Point(7, 88)
        Me.lblSampBegDepth.Name = "lblSampBegDepth"
        Me.lblSampBegDepth.Size = New System.Drawing.Size(116, 20)
        Me.lblSampBegDepth.TabIndex = 4
        Me.lblSampBegDepth.Text = "Sample Begin Depth"
        Me.lblSampBegDepth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSampBegDepth, "Top of boring sample.")
        '
        'lblCAS
        '
        Me.lblCAS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCAS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCAS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCAS.Location = New System.Drawing.Point(7, 145)
        Me.lblCAS.Name = "lblCAS"
        Me.lblCAS.Size = New System.Drawing.Size(116, 20)
        Me.lblCAS.TabIndex = 7
        Me.lblCAS.Text = "CAS"
        Me.lblCAS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCAS, "Text representation of the analytical result parameter CAS number where available." & _
                "")
        '
        'lblModifier
        '
        Me.lblModifier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModifier.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblModifier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblModifier.Location = New System.Drawing.Point(7, 277)
        Me.lblModifier.Name = "lblModifier"
        Me.lblModifier.Size = New System.Drawing.Size(116, 20)
        Me.lblModifier.TabIndex = 14
        Me.lblModifier.Text = "Modifier"
        Me.lblModifier.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblModifier, "Sometimes referred to as an Exclusion Code, is used to isolate non-reportable, qu" & _
                "ality assurance/quality control, or bad data point from participation in queries" & _
                ", reports, or graphic analysis.")
        '
        'lblQualifier
        '
        Me.lblQualifier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQualifier.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQualifier.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblQualifier.Location = New System.Drawing.Point(7, 258)
        Me.lblQualifier.Name = "lblQualifier"
        Me.lblQualifier.Size = New System.Drawing.Size(116, 20)
        Me.lblQualifier.TabIndex = 13
        Me.lblQualifier.Text = "Qualifier"
        Me.lblQualifier.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblQualifier, "A qualification code furnished by the laboratory that qualifies the analytical re" & _
                "sults for an individual or group or parameters.")
        '
        'lblTextResult
        '
        Me.lblTextResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTextResult.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTextResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTextResult.Location = New System.Drawing.Point(7, 201)
        Me.lblTextResult.Name = "lblTextResult"
        Me.lblTextResult.Size = New System.Drawing.Size(116, 20)
        Me.lblTextResult.TabIndex = 10
        Me.lblTextResult.Text = "Text Result"
        Me.lblTextResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTextResult, resources.GetString("lblTextResult.ToolTip"))
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(7, 182)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Unit"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Units of measurement for the analyses or reading recorded.")
        '
        'lblSampleDate
        '
        Me.lblSampleDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSampleDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSampleDate.Location = New System.Drawing.Point(7, 31)
        Me.lblSampleDate.Name = "lblSampleDate"
        Me.lblSampleDate.Size = New System.Drawing.Size(116, 20)
        Me.lblSampleDate.TabIndex = 1
        Me.lblSampleDate.Text = "Sample Date"
        Me.lblSampleDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSampleDate, "Date sample drawn or recorded.")
        '
        'lblSampleLocation
        '
        Me.lblSampleLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSampleLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSampleLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleLocation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSampleLocation.Location = New System.Drawing.Point(7, 12)
        Me.lblSampleLocation.Name = "lblSampleLocation"
        Me.lblSampleLocation.Size = New System.Drawing.Size(116, 20)
        Me.lblSampleLocation.TabIndex = 0
        Me.lblSampleLocation.Text = "Sample Location"
        Me.lblSampleLocation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSampleLocation, "Site where sample was collected.  Note: this name must correctly match existing na" & _
                "ming in the database, must be added as a new name, or it will kick out as an exce" & _
                "ption in quality assurance.")
        '
        'lblSampledBy
        '
        Me.lblSampledBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSampledBy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSampledBy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSampledBy.Location = New System.Drawing.Point(7, 50)
        Me.lblSampledBy.Name = "lblSampledBy"
        Me.lblSampledBy.Size = New System.Drawing.Size(116, 20)
        Me.lblSampledBy.TabIndex = 2
        Me.lblSampledBy.Text = "Sampled By"
        Me.lblSampledBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSampledBy, "Field contrator or person who took the sample.")
        '
        'lblGraphicResult
        '
        Me.lblGraphicResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGraphicResult.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGraphicResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGraphicResult.Location = New System.Drawing.Point(7, 239)
        Me.lblGraphicResult.Name = "lblGraphicResult"
        Me.lblGraphicResult.Size = New System.Drawing.Size(116, 20)
        Me.lblGraphicResult.TabIndex = 12
        Me.lblGraphicResult.Text = "Graphic Result"
        Me.lblGraphicResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblGraphicResult, "Provide an interpretation of the analytic result that can be utilized in visualiza" & _
                "tion of the data in graphs or two dimensional and three dimensional tools.")
        '
        'lblNumericResult
        '
        Me.lblNumericResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumericResult.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNumericResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNumericResult.Location = New System.Drawing.Point(7, 220)
        Me.lblNumericResult.Name = "lblNumericResult"
        Me.lblNumericResult.Size = New System.Drawing.Size(116, 20)
        Me.lblNumericResult.TabIndex = 11
        Me.lblNumericResult.Text = "Numeric Result"
        Me.lblNumericResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNumericResult, resources.GetString("lblNumericResult.ToolTip"))
        '
        'lblFieldSampleID
        '
        Me.lblFieldSampleID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFieldSampleID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFieldSampleID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFieldSampleID.Location = New System.Drawing.Point(7, 69)
        Me.lblFieldSampleID.Name = "lblFieldSampleID"
        Me.lblFieldSampleID.Size = New System.Drawing.Size(116, 20)
        Me.lblFieldSampleID.TabIndex = 3
        Me.lblFieldSampleID.Text = "Field Sample ID"
        Me.lblFieldSampleID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFieldSampleID, "Original sample identification from the chain of custody.")
        '
        'lblParameter
        '
        Me.lblParameter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblParameter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParameter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblParameter.Location = New System.Drawing.Point(7, 126)
        Me.lblParameter.Name = "lblParameter"
        Me.lblParameter.Size = New System.Drawing.Size(116, 20)
        Me.lblParameter.TabIndex = 6
        Me.lblParameter.Text = "Parameter Name"
        Me.lblParameter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblParameter, "Parameter name. Note: this name must correctly match existing naming in the datab" & _
                "ase, must be added as a new name, or it will kick out as an exception in quality" & _
                " assurance.")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(7, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 20)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Medium"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Provides an identifier that allows the user to lump certain types of data for que" & _
                "rying.  It is typically set to be the sample medium, i.e. soil, water, air, etc.")
        '
        'lblDetectionLimit
        '
        Me.lblDetectionLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDetectionLimit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDetectionLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDetectionLimit.Location = New System.Drawing.Point(7, 296)
        Me.lblDetectionLimit.Name = "lblDetectionLimit"
        Me.lblDetectionLimit.Size = New System.Drawing.Size(116, 20)
        Me.lblDetectionLimit.TabIndex = 15
        Me.lblDetectionLimit.Text = "Detection Limit"
        Me.lblDetectionLimit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDetectionLimit, "This value is reported by the lab for each sample analysis and represents the repo" & _
                "rtable minimum detection limit for the result.")
        '
        'lblRDL
        '
        Me.lblRDL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRDL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRDL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRDL.Location = New System.Drawing.Point(7, 334)
        Me.lblRDL.Name = "lblRDL"
        Me.lblRDL.Size = New System.Drawing.Size(116, 20)
        Me.lblRDL.TabIndex = 17
        Me.lblRDL.Text = "RDL"
        Me.lblRDL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRDL, "Reporting Detection Limit")
        '
        'lblReceivedDate
        '
        Me.lblReceivedDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReceivedDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReceivedDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblReceivedDate.Location = New System.Drawing.Point(7, 391)
        Me.lblReceivedDate.Name = "lblReceivedDate"
        Me.lblReceivedDate.Size = New System.Drawing.Size(116, 20)
        Me.lblReceivedDate.TabIndex = 20
        Me.lblReceivedDate.Text = "Received Date"
        Me.lblReceivedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReceivedDate, "The date when the sample was received by the lab.")
        '
        'lblPercentageMoisture
        '
        Me.lblPercentageMoisture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPercentageMoisture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPercentageMoisture.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPercentageMoisture.Location = New System.Drawing.Point(7, 410)
        Me.lblPercentageMoisture.Name = "lblPercentageMoisture"
        Me.lblPercentageMoisture.Size = New System.Drawing.Size(116, 20)
        Me.lblPercentageMoisture.TabIndex = 21
        Me.lblPercentageMoisture.Text = "Percentage Moisture"
        Me.lblPercentageMoisture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPercentageMoisture, "Percent moisture in solid (soil & sediment) samples.")
        '
        'lblPrepType
        '
        Me.lblPrepType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrepType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrepType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPrepType.Location = New System.Drawing.Point(7, 429)
        Me.lblPrepType.Name = "lblPrepType"
        Me.lblPrepType.Size = New System.Drawing.Size(116, 20)
        Me.lblPrepType.TabIndex = 22
        Me.lblPrepType.Text = "Preparation Type"
        Me.lblPrepType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPrepType, "Method used to prepare the sample for analysis.")
        '
        'lblExtractedDate
        '
        Me.lblExtractedDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExtractedDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExtractedDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblExtractedDate.Location = New System.Drawing.Point(7, 448)
        Me.lblExtractedDate.Name = "lblExtractedDate"
        Me.lblExtractedDate.Size = New System.Drawing.Size(116, 20)
        Me.lblExtractedDate.TabIndex = 23
        Me.lblExtractedDate.Text = "Extracted Date"
        Me.lblExtractedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblExtractedDate, "The date when the sample was extracted by the lab.")
        '
        'btnSaveSetup
        '
        Me.btnSaveSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveSetup.Image = CType(resources.GetObject("btnSaveSetup.Image"), System.Drawing.Image)
        Me.btnSaveSetup.Location = New System.Drawing.Point(32, 580)
        Me.btnSaveSetup.Name = "btnSaveSetup"
        Me.btnSaveSetup.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveSetup.TabIndex = 142
        '
        'btnOpenSetup
        '
        Me.btnOpenSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpenSetup.Image = CType(resources.GetObject("btnOpenSetup.Image"), System.Drawing.Image)
        Me.btnOpenSetup.Location = New System.Drawing.Point(8, 580)
        Me.btnOpenSetup.Name = "btnOpenSetup"
        Me.btnOpenSetup.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenSetup.TabIndex = 143
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.SetIconAlignment(Me.lblErrorTab2, System.Windows.Forms.ErrorIconAlignment.TopRight)
        '
        'lblErrorTab2
        '
        Me.lblErrorTab2.Location = New System.Drawing.Point(172, 4)
        Me.lblErrorTab2.Name = "lblErrorTab2"
        Me.lblErrorTab2.Size = New System.Drawing.Size(40, 4)
        Me.lblErrorTab2.TabIndex = 132
        '
        'lblErrorTab1
        '
        Me.lblErrorTab1.Location = New System.Drawing.Point(96, 8)
        Me.lblErrorTab1.Name = "lblErrorTab1"
        Me.lblErrorTab1.Size = New System.Drawing.Size(44, 4)
        Me.lblErrorTab1.TabIndex = 133
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(410, 582)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 22)
        Me.btnBack.TabIndex = 144
        Me.btnBack.Text = "Back"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 610)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(591, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 145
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
        Me.stpMessage.Width = 543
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
        'frmActionCrossTabRange
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(591, 632)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblErrorTab2)
        Me.Controls.Add(Me.lblErrorTab1)
        Me.Controls.Add(Me.btnSaveSetup)
        Me.Controls.Add(Me.btnOpenSetup)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(599, 666)
        Me.Name = "frmActionCrossTabRange"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Define crosstab data"
        Me.TabControl1.ResumeLayout(False)
        Me.tabView.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.ResumeLayout(False)
        CType(Me.DataGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.DataGridRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tabSetup.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabMore.ResumeLayout(False)
        Me.grpTextBoxColumn2.ResumeLayout(False)
        Me.grpTextBoxColumn2.PerformLayout()
        Me.grpLabelColumn2.ResumeLayout(False)
        Me.grpTextBoxColumn1.ResumeLayout(False)
        Me.grpTextBoxColumn1.PerformLayout()
        Me.grpLabelColumn1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

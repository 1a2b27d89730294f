Partial Class frmGenericCrossTab
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenericCrossTab))
        Me.SplitContainer_OverAll = New System.Windows.Forms.SplitContainer
        Me.SplitContainer_OverAll_Up = New System.Windows.Forms.SplitContainer
        Me.SplitContainer_Left = New System.Windows.Forms.SplitContainer
        Me.btnUndo = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstAllFields = New System.Windows.Forms.ListBox
        Me.SplitContainer_ColumnDataArea = New System.Windows.Forms.SplitContainer
        Me.lnkSetColumn = New System.Windows.Forms.LinkLabel
        Me.btnDeleteColumn = New System.Windows.Forms.Button
        Me.btnAddColumn = New System.Windows.Forms.Button
        Me.txtC2 = New System.Windows.Forms.TextBox
        Me.txtC1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.tlpColumn = New System.Windows.Forms.TableLayoutPanel
        Me.cNew_DataType2 = New System.Windows.Forms.ComboBox
        Me.cNew_DataType1 = New System.Windows.Forms.ComboBox
        Me.cNew_Field_Name2 = New System.Windows.Forms.TextBox
        Me.cNew_Field_Name1 = New System.Windows.Forms.TextBox
        Me.SplitContainer_Right = New System.Windows.Forms.SplitContainer
        Me.SplitContainer_RowDataArea = New System.Windows.Forms.SplitContainer
        Me.lnkSetRow = New System.Windows.Forms.LinkLabel
        Me.btnDeleteRow = New System.Windows.Forms.Button
        Me.btnAddRow = New System.Windows.Forms.Button
        Me.txtR2 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtR1 = New System.Windows.Forms.TextBox
        Me.tlpRow = New System.Windows.Forms.TableLayoutPanel
        Me.rNew_DataType2 = New System.Windows.Forms.ComboBox
        Me.rNew_DataType1 = New System.Windows.Forms.ComboBox
        Me.rNew_Field_Name1 = New System.Windows.Forms.TextBox
        Me.rNew_Field_Name2 = New System.Windows.Forms.TextBox
        Me.SplitContainer_PivotDataArea = New System.Windows.Forms.SplitContainer
        Me.lnkSetData = New System.Windows.Forms.LinkLabel
        Me.btnDeletePivot = New System.Windows.Forms.Button
        Me.btnAddPivot = New System.Windows.Forms.Button
        Me.txtD1 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtD2 = New System.Windows.Forms.TextBox
        Me.tlpPivot = New System.Windows.Forms.TableLayoutPanel
        Me.pNew_DataType2 = New System.Windows.Forms.ComboBox
        Me.pNew_DataType1 = New System.Windows.Forms.ComboBox
        Me.pNew_Field_Name2 = New System.Windows.Forms.TextBox
        Me.pNew_Field_Name1 = New System.Windows.Forms.TextBox
        Me.btnSaveSetup = New System.Windows.Forms.Button
        Me.btnOpenSetup = New System.Windows.Forms.Button
        Me.lstHide = New System.Windows.Forms.ListBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SplitContainer_OverAll.Panel1.SuspendLayout()
        Me.SplitContainer_OverAll.Panel2.SuspendLayout()
        Me.SplitContainer_OverAll.SuspendLayout()
        Me.SplitContainer_OverAll_Up.Panel1.SuspendLayout()
        Me.SplitContainer_OverAll_Up.Panel2.SuspendLayout()
        Me.SplitContainer_OverAll_Up.SuspendLayout()
        Me.SplitContainer_Left.Panel1.SuspendLayout()
        Me.SplitContainer_Left.Panel2.SuspendLayout()
        Me.SplitContainer_Left.SuspendLayout()
        Me.SplitContainer_ColumnDataArea.Panel1.SuspendLayout()
        Me.SplitContainer_ColumnDataArea.Panel2.SuspendLayout()
        Me.SplitContainer_ColumnDataArea.SuspendLayout()
        Me.tlpColumn.SuspendLayout()
        Me.SplitContainer_Right.Panel1.SuspendLayout()
        Me.SplitContainer_Right.Panel2.SuspendLayout()
        Me.SplitContainer_Right.SuspendLayout()
        Me.SplitContainer_RowDataArea.Panel1.SuspendLayout()
        Me.SplitContainer_RowDataArea.Panel2.SuspendLayout()
        Me.SplitContainer_RowDataArea.SuspendLayout()
        Me.tlpRow.SuspendLayout()
        Me.SplitContainer_PivotDataArea.Panel1.SuspendLayout()
        Me.SplitContainer_PivotDataArea.Panel2.SuspendLayout()
        Me.SplitContainer_PivotDataArea.SuspendLayout()
        Me.tlpPivot.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer_OverAll
        '
        Me.SplitContainer_OverAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer_OverAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_OverAll.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer_OverAll.IsSplitterFixed = True
        Me.SplitContainer_OverAll.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_OverAll.Name = "SplitContainer_OverAll"
        Me.SplitContainer_OverAll.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_OverAll.Panel1
        '
        Me.SplitContainer_OverAll.Panel1.Controls.Add(Me.SplitContainer_OverAll_Up)
        '
        'SplitContainer_OverAll.Panel2
        '
        Me.SplitContainer_OverAll.Panel2.Controls.Add(Me.btnSaveSetup)
        Me.SplitContainer_OverAll.Panel2.Controls.Add(Me.btnOpenSetup)
        Me.SplitContainer_OverAll.Panel2.Controls.Add(Me.lstHide)
        Me.SplitContainer_OverAll.Panel2.Controls.Add(Me.ProgressBar1)
        Me.SplitContainer_OverAll.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer_OverAll.Panel2.Controls.Add(Me.btnOK)
        Me.SplitContainer_OverAll.Panel2MinSize = 28
        Me.SplitContainer_OverAll.Size = New System.Drawing.Size(644, 292)
        Me.SplitContainer_OverAll.SplitterDistance = 263
        Me.SplitContainer_OverAll.SplitterWidth = 1
        Me.SplitContainer_OverAll.TabIndex = 95
        '
        'SplitContainer_OverAll_Up
        '
        Me.SplitContainer_OverAll_Up.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_OverAll_Up.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_OverAll_Up.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_OverAll_Up.Name = "SplitContainer_OverAll_Up"
        '
        'SplitContainer_OverAll_Up.Panel1
        '
        Me.SplitContainer_OverAll_Up.Panel1.AutoScroll = True
        Me.SplitContainer_OverAll_Up.Panel1.Controls.Add(Me.SplitContainer_Left)
        '
        'SplitContainer_OverAll_Up.Panel2
        '
        Me.SplitContainer_OverAll_Up.Panel2.AutoScroll = True
        Me.SplitContainer_OverAll_Up.Panel2.Controls.Add(Me.SplitContainer_Right)
        Me.SplitContainer_OverAll_Up.Size = New System.Drawing.Size(642, 261)
        Me.SplitContainer_OverAll_Up.SplitterDistance = 303
        Me.SplitContainer_OverAll_Up.SplitterWidth = 2
        Me.SplitContainer_OverAll_Up.TabIndex = 0
        '
        'SplitContainer_Left
        '
        Me.SplitContainer_Left.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_Left.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_Left.Name = "SplitContainer_Left"
        Me.SplitContainer_Left.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_Left.Panel1
        '
        Me.SplitContainer_Left.Panel1.Controls.Add(Me.btnUndo)
        Me.SplitContainer_Left.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer_Left.Panel1.Controls.Add(Me.lstAllFields)
        '
        'SplitContainer_Left.Panel2
        '
        Me.SplitContainer_Left.Panel2.AutoScroll = True
        Me.SplitContainer_Left.Panel2.Controls.Add(Me.SplitContainer_ColumnDataArea)
        Me.SplitContainer_Left.Panel2MinSize = 120
        Me.SplitContainer_Left.Size = New System.Drawing.Size(303, 261)
        Me.SplitContainer_Left.SplitterDistance = 134
        Me.SplitContainer_Left.SplitterWidth = 2
        Me.SplitContainer_Left.TabIndex = 0
        '
        'btnUndo
        '
        Me.btnUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUndo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUndo.Image = CType(resources.GetObject("btnUndo.Image"), System.Drawing.Image)
        Me.btnUndo.Location = New System.Drawing.Point(262, 9)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(22, 22)
        Me.btnUndo.TabIndex = 101
        Me.ToolTip1.SetToolTip(Me.btnUndo, "Bring back the last field you removed from the list")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Possible Field Names"
        '
        'lstAllFields
        '
        Me.lstAllFields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAllFields.FormattingEnabled = True
        Me.lstAllFields.Location = New System.Drawing.Point(12, 37)
        Me.lstAllFields.Name = "lstAllFields"
        Me.lstAllFields.Size = New System.Drawing.Size(278, 82)
        Me.lstAllFields.TabIndex = 0
        '
        'SplitContainer_ColumnDataArea
        '
        Me.SplitContainer_ColumnDataArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer_ColumnDataArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_ColumnDataArea.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_ColumnDataArea.IsSplitterFixed = True
        Me.SplitContainer_ColumnDataArea.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_ColumnDataArea.Name = "SplitContainer_ColumnDataArea"
        Me.SplitContainer_ColumnDataArea.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_ColumnDataArea.Panel1
        '
        Me.SplitContainer_ColumnDataArea.Panel1.Controls.Add(Me.lnkSetColumn)
        Me.SplitContainer_ColumnDataArea.Panel1.Controls.Add(Me.btnDeleteColumn)
        Me.SplitContainer_ColumnDataArea.Panel1.Controls.Add(Me.btnAddColumn)
        Me.SplitContainer_ColumnDataArea.Panel1.Controls.Add(Me.txtC2)
        Me.SplitContainer_ColumnDataArea.Panel1.Controls.Add(Me.txtC1)
        Me.SplitContainer_ColumnDataArea.Panel1.Controls.Add(Me.Label10)
        '
        'SplitContainer_ColumnDataArea.Panel2
        '
        Me.SplitContainer_ColumnDataArea.Panel2.Controls.Add(Me.tlpColumn)
        Me.SplitContainer_ColumnDataArea.Size = New System.Drawing.Size(299, 121)
        Me.SplitContainer_ColumnDataArea.SplitterDistance = 32
        Me.SplitContainer_ColumnDataArea.SplitterWidth = 1
        Me.SplitContainer_ColumnDataArea.TabIndex = 0
        '
        'lnkSetColumn
        '
        Me.lnkSetColumn.AutoSize = True
        Me.lnkSetColumn.Location = New System.Drawing.Point(5, 9)
        Me.lnkSetColumn.Name = "lnkSetColumn"
        Me.lnkSetColumn.Size = New System.Drawing.Size(58, 13)
        Me.lnkSetColumn.TabIndex = 148
        Me.lnkSetColumn.TabStop = True
        Me.lnkSetColumn.Text = "Set Range"
        '
        'btnDeleteColumn
        '
        Me.btnDeleteColumn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteColumn.Image = CType(resources.GetObject("btnDeleteColumn.Image"), System.Drawing.Image)
        Me.btnDeleteColumn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteColumn.Location = New System.Drawing.Point(235, 3)
        Me.btnDeleteColumn.Name = "btnDeleteColumn"
        Me.btnDeleteColumn.Size = New System.Drawing.Size(24, 24)
        Me.btnDeleteColumn.TabIndex = 144
        '
        'btnAddColumn
        '
        Me.btnAddColumn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddColumn.Image = CType(resources.GetObject("btnAddColumn.Image"), System.Drawing.Image)
        Me.btnAddColumn.Location = New System.Drawing.Point(259, 3)
        Me.btnAddColumn.Name = "btnAddColumn"
        Me.btnAddColumn.Size = New System.Drawing.Size(24, 24)
        Me.btnAddColumn.TabIndex = 143
        '
        'txtC2
        '
        Me.txtC2.BackColor = System.Drawing.SystemColors.Window
        Me.txtC2.Location = New System.Drawing.Point(149, 5)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(40, 20)
        Me.txtC2.TabIndex = 121
        '
        'txtC1
        '
        Me.txtC1.BackColor = System.Drawing.SystemColors.Control
        Me.txtC1.Location = New System.Drawing.Point(81, 5)
        Me.txtC1.Name = "txtC1"
        Me.txtC1.ReadOnly = True
        Me.txtC1.Size = New System.Drawing.Size(40, 20)
        Me.txtC1.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.txtC1, "To fill the range, you can double click here and then enter the total rows.")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(125, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 13)
        Me.Label10.TabIndex = 122
        Me.Label10.Text = "to"
        '
        'tlpColumn
        '
        Me.tlpColumn.AutoScroll = True
        Me.tlpColumn.AutoSize = True
        Me.tlpColumn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpColumn.ColumnCount = 4
        Me.tlpColumn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpColumn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.39682!))
        Me.tlpColumn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.60318!))
        Me.tlpColumn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpColumn.Controls.Add(Me.cNew_DataType2, 2, 2)
        Me.tlpColumn.Controls.Add(Me.cNew_DataType1, 1, 2)
        Me.tlpColumn.Controls.Add(Me.cNew_Field_Name2, 2, 1)
        Me.tlpColumn.Controls.Add(Me.cNew_Field_Name1, 1, 1)
        Me.tlpColumn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpColumn.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.tlpColumn.Location = New System.Drawing.Point(0, 0)
        Me.tlpColumn.Name = "tlpColumn"
        Me.tlpColumn.RowCount = 5
        Me.tlpColumn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpColumn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpColumn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpColumn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpColumn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpColumn.Size = New System.Drawing.Size(297, 86)
        Me.tlpColumn.TabIndex = 123
        '
        'cNew_DataType2
        '
        Me.cNew_DataType2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cNew_DataType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cNew_DataType2.Enabled = False
        Me.cNew_DataType2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cNew_DataType2.FormattingEnabled = True
        Me.cNew_DataType2.Items.AddRange(New Object() {"Text", "DOUBLE", "DATETIME"})
        Me.cNew_DataType2.Location = New System.Drawing.Point(142, 41)
        Me.cNew_DataType2.Name = "cNew_DataType2"
        Me.cNew_DataType2.Size = New System.Drawing.Size(120, 21)
        Me.cNew_DataType2.TabIndex = 1
        '
        'cNew_DataType1
        '
        Me.cNew_DataType1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cNew_DataType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cNew_DataType1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cNew_DataType1.FormattingEnabled = True
        Me.cNew_DataType1.Items.AddRange(New Object() {"Text", "DOUBLE", "DATETIME"})
        Me.cNew_DataType1.Location = New System.Drawing.Point(13, 41)
        Me.cNew_DataType1.Name = "cNew_DataType1"
        Me.cNew_DataType1.Size = New System.Drawing.Size(123, 21)
        Me.cNew_DataType1.TabIndex = 0
        '
        'cNew_Field_Name2
        '
        Me.cNew_Field_Name2.AllowDrop = True
        Me.cNew_Field_Name2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cNew_Field_Name2.Enabled = False
        Me.cNew_Field_Name2.Location = New System.Drawing.Point(142, 13)
        Me.cNew_Field_Name2.Name = "cNew_Field_Name2"
        Me.cNew_Field_Name2.Size = New System.Drawing.Size(120, 20)
        Me.cNew_Field_Name2.TabIndex = 2
        Me.cNew_Field_Name2.Text = "Field_Name_C2"
        '
        'cNew_Field_Name1
        '
        Me.cNew_Field_Name1.AllowDrop = True
        Me.cNew_Field_Name1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cNew_Field_Name1.Location = New System.Drawing.Point(13, 13)
        Me.cNew_Field_Name1.Name = "cNew_Field_Name1"
        Me.cNew_Field_Name1.Size = New System.Drawing.Size(123, 20)
        Me.cNew_Field_Name1.TabIndex = 2
        Me.cNew_Field_Name1.Text = "Field_Name_C1"
        '
        'SplitContainer_Right
        '
        Me.SplitContainer_Right.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_Right.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_Right.Name = "SplitContainer_Right"
        Me.SplitContainer_Right.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_Right.Panel1
        '
        Me.SplitContainer_Right.Panel1.Controls.Add(Me.SplitContainer_RowDataArea)
        '
        'SplitContainer_Right.Panel2
        '
        Me.SplitContainer_Right.Panel2.Controls.Add(Me.SplitContainer_PivotDataArea)
        Me.SplitContainer_Right.Panel2MinSize = 120
        Me.SplitContainer_Right.Size = New System.Drawing.Size(337, 261)
        Me.SplitContainer_Right.SplitterDistance = 134
        Me.SplitContainer_Right.SplitterWidth = 2
        Me.SplitContainer_Right.TabIndex = 0
        '
        'SplitContainer_RowDataArea
        '
        Me.SplitContainer_RowDataArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer_RowDataArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_RowDataArea.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_RowDataArea.IsSplitterFixed = True
        Me.SplitContainer_RowDataArea.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_RowDataArea.Name = "SplitContainer_RowDataArea"
        Me.SplitContainer_RowDataArea.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_RowDataArea.Panel1
        '
        Me.SplitContainer_RowDataArea.Panel1.Controls.Add(Me.lnkSetRow)
        Me.SplitContainer_RowDataArea.Panel1.Controls.Add(Me.btnDeleteRow)
        Me.SplitContainer_RowDataArea.Panel1.Controls.Add(Me.btnAddRow)
        Me.SplitContainer_RowDataArea.Panel1.Controls.Add(Me.txtR2)
        Me.SplitContainer_RowDataArea.Panel1.Controls.Add(Me.Label8)
        Me.SplitContainer_RowDataArea.Panel1.Controls.Add(Me.txtR1)
        '
        'SplitContainer_RowDataArea.Panel2
        '
        Me.SplitContainer_RowDataArea.Panel2.Controls.Add(Me.tlpRow)
        Me.SplitContainer_RowDataArea.Size = New System.Drawing.Size(333, 130)
        Me.SplitContainer_RowDataArea.SplitterDistance = 32
        Me.SplitContainer_RowDataArea.SplitterWidth = 1
        Me.SplitContainer_RowDataArea.TabIndex = 1
        '
        'lnkSetRow
        '
        Me.lnkSetRow.AutoSize = True
        Me.lnkSetRow.Location = New System.Drawing.Point(10, 8)
        Me.lnkSetRow.Name = "lnkSetRow"
        Me.lnkSetRow.Size = New System.Drawing.Size(58, 13)
        Me.lnkSetRow.TabIndex = 147
        Me.lnkSetRow.TabStop = True
        Me.lnkSetRow.Text = "Set Range"
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRow.Image = CType(resources.GetObject("btnDeleteRow.Image"), System.Drawing.Image)
        Me.btnDeleteRow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteRow.Location = New System.Drawing.Point(263, 3)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.Size = New System.Drawing.Size(24, 24)
        Me.btnDeleteRow.TabIndex = 146
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.Image = CType(resources.GetObject("btnAddRow.Image"), System.Drawing.Image)
        Me.btnAddRow.Location = New System.Drawing.Point(287, 3)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(24, 24)
        Me.btnAddRow.TabIndex = 145
        '
        'txtR2
        '
        Me.txtR2.BackColor = System.Drawing.SystemColors.Window
        Me.txtR2.Location = New System.Drawing.Point(159, 4)
        Me.txtR2.Name = "txtR2"
        Me.txtR2.Size = New System.Drawing.Size(40, 20)
        Me.txtR2.TabIndex = 134
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(137, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 13)
        Me.Label8.TabIndex = 136
        Me.Label8.Text = "to"
        '
        'txtR1
        '
        Me.txtR1.BackColor = System.Drawing.SystemColors.Control
        Me.txtR1.Location = New System.Drawing.Point(93, 4)
        Me.txtR1.Name = "txtR1"
        Me.txtR1.ReadOnly = True
        Me.txtR1.Size = New System.Drawing.Size(40, 20)
        Me.txtR1.TabIndex = 133
        Me.ToolTip1.SetToolTip(Me.txtR1, "To fill the range, you can double click here and then enter the total columns.")
        '
        'tlpRow
        '
        Me.tlpRow.AutoScroll = True
        Me.tlpRow.AutoSize = True
        Me.tlpRow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpRow.ColumnCount = 4
        Me.tlpRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.39682!))
        Me.tlpRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.60318!))
        Me.tlpRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpRow.Controls.Add(Me.rNew_DataType2, 2, 2)
        Me.tlpRow.Controls.Add(Me.rNew_DataType1, 2, 1)
        Me.tlpRow.Controls.Add(Me.rNew_Field_Name1, 1, 1)
        Me.tlpRow.Controls.Add(Me.rNew_Field_Name2, 1, 2)
        Me.tlpRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRow.Location = New System.Drawing.Point(0, 0)
        Me.tlpRow.Name = "tlpRow"
        Me.tlpRow.RowCount = 4
        Me.tlpRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRow.Size = New System.Drawing.Size(331, 95)
        Me.tlpRow.TabIndex = 123
        '
        'rNew_DataType2
        '
        Me.rNew_DataType2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rNew_DataType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rNew_DataType2.Enabled = False
        Me.rNew_DataType2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rNew_DataType2.FormattingEnabled = True
        Me.rNew_DataType2.Items.AddRange(New Object() {"Text", "DOUBLE", "DATETIME"})
        Me.rNew_DataType2.Location = New System.Drawing.Point(158, 41)
        Me.rNew_DataType2.Name = "rNew_DataType2"
        Me.rNew_DataType2.Size = New System.Drawing.Size(137, 21)
        Me.rNew_DataType2.TabIndex = 1
        '
        'rNew_DataType1
        '
        Me.rNew_DataType1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rNew_DataType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rNew_DataType1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rNew_DataType1.FormattingEnabled = True
        Me.rNew_DataType1.Items.AddRange(New Object() {"Text", "DOUBLE", "DATETIME"})
        Me.rNew_DataType1.Location = New System.Drawing.Point(158, 13)
        Me.rNew_DataType1.Name = "rNew_DataType1"
        Me.rNew_DataType1.Size = New System.Drawing.Size(137, 21)
        Me.rNew_DataType1.TabIndex = 1
        '
        'rNew_Field_Name1
        '
        Me.rNew_Field_Name1.AllowDrop = True
        Me.rNew_Field_Name1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rNew_Field_Name1.Location = New System.Drawing.Point(13, 13)
        Me.rNew_Field_Name1.Name = "rNew_Field_Name1"
        Me.rNew_Field_Name1.Size = New System.Drawing.Size(139, 20)
        Me.rNew_Field_Name1.TabIndex = 1
        Me.rNew_Field_Name1.Text = "Field_Name_R1"
        '
        'rNew_Field_Name2
        '
        Me.rNew_Field_Name2.AllowDrop = True
        Me.rNew_Field_Name2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rNew_Field_Name2.Enabled = False
        Me.rNew_Field_Name2.Location = New System.Drawing.Point(13, 41)
        Me.rNew_Field_Name2.Name = "rNew_Field_Name2"
        Me.rNew_Field_Name2.Size = New System.Drawing.Size(139, 20)
        Me.rNew_Field_Name2.TabIndex = 0
        Me.rNew_Field_Name2.Text = "Field_Name_R2"
        '
        'SplitContainer_PivotDataArea
        '
        Me.SplitContainer_PivotDataArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer_PivotDataArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_PivotDataArea.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_PivotDataArea.IsSplitterFixed = True
        Me.SplitContainer_PivotDataArea.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_PivotDataArea.Name = "SplitContainer_PivotDataArea"
        Me.SplitContainer_PivotDataArea.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_PivotDataArea.Panel1
        '
        Me.SplitContainer_PivotDataArea.Panel1.Controls.Add(Me.lnkSetData)
        Me.SplitContainer_PivotDataArea.Panel1.Controls.Add(Me.btnDeletePivot)
        Me.SplitContainer_PivotDataArea.Panel1.Controls.Add(Me.btnAddPivot)
        Me.SplitContainer_PivotDataArea.Panel1.Controls.Add(Me.txtD1)
        Me.SplitContainer_PivotDataArea.Panel1.Controls.Add(Me.Label12)
        Me.SplitContainer_PivotDataArea.Panel1.Controls.Add(Me.txtD2)
        '
        'SplitContainer_PivotDataArea.Panel2
        '
        Me.SplitContainer_PivotDataArea.Panel2.Controls.Add(Me.tlpPivot)
        Me.SplitContainer_PivotDataArea.Size = New System.Drawing.Size(333, 121)
        Me.SplitContainer_PivotDataArea.SplitterDistance = 32
        Me.SplitContainer_PivotDataArea.SplitterWidth = 1
        Me.SplitContainer_PivotDataArea.TabIndex = 1
        '
        'lnkSetData
        '
        Me.lnkSetData.AutoSize = True
        Me.lnkSetData.Location = New System.Drawing.Point(13, 9)
        Me.lnkSetData.Name = "lnkSetData"
        Me.lnkSetData.Size = New System.Drawing.Size(58, 13)
        Me.lnkSetData.TabIndex = 148
        Me.lnkSetData.TabStop = True
        Me.lnkSetData.Text = "Set Range"
        '
        'btnDeletePivot
        '
        Me.btnDeletePivot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeletePivot.Image = CType(resources.GetObject("btnDeletePivot.Image"), System.Drawing.Image)
        Me.btnDeletePivot.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeletePivot.Location = New System.Drawing.Point(263, 3)
        Me.btnDeletePivot.Name = "btnDeletePivot"
        Me.btnDeletePivot.Size = New System.Drawing.Size(24, 24)
        Me.btnDeletePivot.TabIndex = 146
        '
        'btnAddPivot
        '
        Me.btnAddPivot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddPivot.Image = CType(resources.GetObject("btnAddPivot.Image"), System.Drawing.Image)
        Me.btnAddPivot.Location = New System.Drawing.Point(287, 3)
        Me.btnAddPivot.Name = "btnAddPivot"
        Me.btnAddPivot.Size = New System.Drawing.Size(24, 24)
        Me.btnAddPivot.TabIndex = 145
        '
        'txtD1
        '
        Me.txtD1.BackColor = System.Drawing.SystemColors.Control
        Me.txtD1.Location = New System.Drawing.Point(94, 5)
        Me.txtD1.Name = "txtD1"
        Me.txtD1.ReadOnly = True
        Me.txtD1.Size = New System.Drawing.Size(40, 20)
        Me.txtD1.TabIndex = 117
        Me.ToolTip1.SetToolTip(Me.txtD1, "To fill the range, you can double click here.")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(138, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 13)
        Me.Label12.TabIndex = 119
        Me.Label12.Text = "to"
        '
        'txtD2
        '
        Me.txtD2.BackColor = System.Drawing.SystemColors.Window
        Me.txtD2.Location = New System.Drawing.Point(162, 5)
        Me.txtD2.Name = "txtD2"
        Me.txtD2.Size = New System.Drawing.Size(40, 20)
        Me.txtD2.TabIndex = 118
        '
        'tlpPivot
        '
        Me.tlpPivot.AutoScroll = True
        Me.tlpPivot.AutoSize = True
        Me.tlpPivot.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpPivot.ColumnCount = 4
        Me.tlpPivot.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpPivot.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.39682!))
        Me.tlpPivot.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.60318!))
        Me.tlpPivot.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpPivot.Controls.Add(Me.pNew_DataType2, 2, 2)
        Me.tlpPivot.Controls.Add(Me.pNew_DataType1, 1, 2)
        Me.tlpPivot.Controls.Add(Me.pNew_Field_Name2, 2, 1)
        Me.tlpPivot.Controls.Add(Me.pNew_Field_Name1, 1, 1)
        Me.tlpPivot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPivot.Location = New System.Drawing.Point(0, 0)
        Me.tlpPivot.Name = "tlpPivot"
        Me.tlpPivot.RowCount = 5
        Me.tlpPivot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpPivot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpPivot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpPivot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPivot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpPivot.Size = New System.Drawing.Size(331, 86)
        Me.tlpPivot.TabIndex = 123
        '
        'pNew_DataType2
        '
        Me.pNew_DataType2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pNew_DataType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pNew_DataType2.Enabled = False
        Me.pNew_DataType2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pNew_DataType2.FormattingEnabled = True
        Me.pNew_DataType2.Items.AddRange(New Object() {"Text", "DOUBLE", "DATETIME"})
        Me.pNew_DataType2.Location = New System.Drawing.Point(159, 41)
        Me.pNew_DataType2.Name = "pNew_DataType2"
        Me.pNew_DataType2.Size = New System.Drawing.Size(137, 21)
        Me.pNew_DataType2.TabIndex = 1
        '
        'pNew_DataType1
        '
        Me.pNew_DataType1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pNew_DataType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pNew_DataType1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pNew_DataType1.FormattingEnabled = True
        Me.pNew_DataType1.Items.AddRange(New Object() {"Text", "DOUBLE", "DATETIME"})
        Me.pNew_DataType1.Location = New System.Drawing.Point(13, 41)
        Me.pNew_DataType1.Name = "pNew_DataType1"
        Me.pNew_DataType1.Size = New System.Drawing.Size(140, 21)
        Me.pNew_DataType1.TabIndex = 1
        '
        'pNew_Field_Name2
        '
        Me.pNew_Field_Name2.AllowDrop = True
        Me.pNew_Field_Name2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pNew_Field_Name2.Enabled = False
        Me.pNew_Field_Name2.Location = New System.Drawing.Point(159, 13)
        Me.pNew_Field_Name2.Name = "pNew_Field_Name2"
        Me.pNew_Field_Name2.Size = New System.Drawing.Size(137, 20)
        Me.pNew_Field_Name2.TabIndex = 3
        Me.pNew_Field_Name2.Text = "Field_Name_P2"
        '
        'pNew_Field_Name1
        '
        Me.pNew_Field_Name1.AllowDrop = True
        Me.pNew_Field_Name1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pNew_Field_Name1.Location = New System.Drawing.Point(13, 13)
        Me.pNew_Field_Name1.Name = "pNew_Field_Name1"
        Me.pNew_Field_Name1.Size = New System.Drawing.Size(140, 20)
        Me.pNew_Field_Name1.TabIndex = 3
        Me.pNew_Field_Name1.Text = "Field_Name_P1"
        '
        'btnSaveSetup
        '
        Me.btnSaveSetup.Image = CType(resources.GetObject("btnSaveSetup.Image"), System.Drawing.Image)
        Me.btnSaveSetup.Location = New System.Drawing.Point(35, 1)
        Me.btnSaveSetup.Name = "btnSaveSetup"
        Me.btnSaveSetup.Size = New System.Drawing.Size(22, 22)
        Me.btnSaveSetup.TabIndex = 144
        '
        'btnOpenSetup
        '
        Me.btnOpenSetup.Image = CType(resources.GetObject("btnOpenSetup.Image"), System.Drawing.Image)
        Me.btnOpenSetup.Location = New System.Drawing.Point(11, 1)
        Me.btnOpenSetup.Name = "btnOpenSetup"
        Me.btnOpenSetup.Size = New System.Drawing.Size(22, 22)
        Me.btnOpenSetup.TabIndex = 145
        '
        'lstHide
        '
        Me.lstHide.Location = New System.Drawing.Point(297, 6)
        Me.lstHide.Name = "lstHide"
        Me.lstHide.Size = New System.Drawing.Size(48, 17)
        Me.lstHide.TabIndex = 100
        Me.lstHide.TabStop = False
        Me.lstHide.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(221, 6)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 99
        Me.ProgressBar1.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(506, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(59, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(577, 2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(59, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Run"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 292)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(644, 22)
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
        Me.stpMessage.Width = 596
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
        'frmGenericCrossTab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 314)
        Me.Controls.Add(Me.SplitContainer_OverAll)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(660, 350)
        Me.Name = "frmGenericCrossTab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generic Crosstab Data Interpreter  "
        Me.SplitContainer_OverAll.Panel1.ResumeLayout(False)
        Me.SplitContainer_OverAll.Panel2.ResumeLayout(False)
        Me.SplitContainer_OverAll.ResumeLayout(False)
        Me.SplitContainer_OverAll_Up.Panel1.ResumeLayout(False)
        Me.SplitContainer_OverAll_Up.Panel2.ResumeLayout(False)
        Me.SplitContainer_OverAll_Up.ResumeLayout(False)
        Me.SplitContainer_Left.Panel1.ResumeLayout(False)
        Me.SplitContainer_Left.Panel1.PerformLayout()
        Me.SplitContainer_Left.Panel2.ResumeLayout(False)
        Me.SplitContainer_Left.ResumeLayout(False)
        Me.SplitContainer_ColumnDataArea.Panel1.ResumeLayout(False)
        Me.SplitContainer_ColumnDataArea.Panel1.PerformLayout()
        Me.SplitContainer_ColumnDataArea.Panel2.ResumeLayout(False)
        Me.SplitContainer_ColumnDataArea.Panel2.PerformLayout()
        Me.SplitContainer_ColumnDataArea.ResumeLayout(False)
        Me.tlpColumn.ResumeLayout(False)
        Me.tlpColumn.PerformLayout()
        Me.SplitContainer_Right.Panel1.ResumeLayout(False)
        Me.SplitContainer_Right.Panel2.ResumeLayout(False)
        Me.SplitContainer_Right.ResumeLayout(False)
        Me.SplitContainer_RowDataArea.Panel1.ResumeLayout(False)
        Me.SplitContainer_RowDataArea.Panel1.PerformLayout()
        Me.SplitContainer_RowDataArea.Panel2.ResumeLayout(False)
        Me.SplitContainer_RowDataArea.Panel2.PerformLayout()
        Me.SplitContainer_RowDataArea.ResumeLayout(False)
        Me.tlpRow.ResumeLayout(False)
        Me.tlpRow.PerformLayout()
        Me.SplitContainer_PivotDataArea.Panel1.ResumeLayout(False)
        Me.SplitContainer_PivotDataArea.Panel1.PerformLayout()
        Me.SplitContainer_PivotDataArea.Panel2.ResumeLayout(False)
        Me.SplitContainer_PivotDataArea.Panel2.PerformLayout()
        Me.SplitContainer_PivotDataArea.ResumeLayout(False)
        Me.tlpPivot.ResumeLayout(False)
        Me.tlpPivot.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

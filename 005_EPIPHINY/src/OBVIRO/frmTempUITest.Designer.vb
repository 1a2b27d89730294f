Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTempUITest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTempUITest))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.TableLayoutPanel_All_UpAndDown = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel_Upper_LeftAndRight = New System.Windows.Forms.TableLayoutPanel
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.TableLayoutPanel_SubPanelRight = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabColumns = New System.Windows.Forms.TabPage
        Me.btnAI = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnInverse = New System.Windows.Forms.Button
        Me.btnNone = New System.Windows.Forms.Button
        Me.btnAll = New System.Windows.Forms.Button
        Me.chklstFields = New System.Windows.Forms.CheckedListBox
        Me.tabSort = New System.Windows.Forms.TabPage
        Me.lnkApplySort = New System.Windows.Forms.LinkLabel
        Me.lnkFreezeSort = New System.Windows.Forms.LinkLabel
        Me.lnkClearAllSort = New System.Windows.Forms.LinkLabel
        Me.lnkResetSort = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkSort5 = New System.Windows.Forms.CheckBox
        Me.cboSort5 = New System.Windows.Forms.ComboBox
        Me.chkSort4 = New System.Windows.Forms.CheckBox
        Me.cboSort4 = New System.Windows.Forms.ComboBox
        Me.chkSort3 = New System.Windows.Forms.CheckBox
        Me.cboSort3 = New System.Windows.Forms.ComboBox
        Me.chkSort2 = New System.Windows.Forms.CheckBox
        Me.cboSort2 = New System.Windows.Forms.ComboBox
        Me.chkSort1 = New System.Windows.Forms.CheckBox
        Me.cboSort1 = New System.Windows.Forms.ComboBox
        Me.tabFilter = New System.Windows.Forms.TabPage
        Me.lnkOpenSelectedAsNewWindow = New System.Windows.Forms.LinkLabel
        Me.lnkOpenFilteredResultAsNewWindow = New System.Windows.Forms.LinkLabel
        Me.lnkResetFilters = New System.Windows.Forms.LinkLabel
        Me.lnkApplyAllFilters = New System.Windows.Forms.LinkLabel
        Me.chkFilterD = New System.Windows.Forms.CheckBox
        Me.chkFilterL = New System.Windows.Forms.CheckBox
        Me.chkFilterP = New System.Windows.Forms.CheckBox
        Me.tabParameter = New System.Windows.Forms.TabPage
        Me.btnReverseP = New System.Windows.Forms.Button
        Me.btnNoneP = New System.Windows.Forms.Button
        Me.btnAllP = New System.Windows.Forms.Button
        Me.lnFilterP = New System.Windows.Forms.LinkLabel
        Me.chklstParameter = New System.Windows.Forms.CheckedListBox
        Me.lnkCopyP = New System.Windows.Forms.LinkLabel
        Me.lnkLoadP = New System.Windows.Forms.LinkLabel
        Me.lnkSaveP = New System.Windows.Forms.LinkLabel
        Me.tabLocation = New System.Windows.Forms.TabPage
        Me.lnFilterL = New System.Windows.Forms.LinkLabel
        Me.btnInverseL = New System.Windows.Forms.Button
        Me.btnNoneL = New System.Windows.Forms.Button
        Me.btnAllL = New System.Windows.Forms.Button
        Me.chklstLocation = New System.Windows.Forms.CheckedListBox
        Me.lnkCopyL = New System.Windows.Forms.LinkLabel
        Me.lnkLoadL = New System.Windows.Forms.LinkLabel
        Me.lnkSaveL = New System.Windows.Forms.LinkLabel
        Me.tabDate = New System.Windows.Forms.TabPage
        Me.lnkAssignReportDate = New System.Windows.Forms.LinkLabel
        Me.btnInverseD = New System.Windows.Forms.Button
        Me.btnNoneD = New System.Windows.Forms.Button
        Me.btnAllD = New System.Windows.Forms.Button
        Me.lnFilterD = New System.Windows.Forms.LinkLabel
        Me.chklstSampleDate = New System.Windows.Forms.CheckedListBox
        Me.lnkCopyD = New System.Windows.Forms.LinkLabel
        Me.lnkLoadD = New System.Windows.Forms.LinkLabel
        Me.btnX = New System.Windows.Forms.Button
        Me.TableLayoutPanel_SubPanelButtom = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnGraph = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.optShowAll = New System.Windows.Forms.RadioButton
        Me.optShowSelected = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_All_UpAndDown.SuspendLayout()
        Me.TableLayoutPanel_Upper_LeftAndRight.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_SubPanelRight.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabColumns.SuspendLayout()
        Me.tabSort.SuspendLayout()
        Me.tabFilter.SuspendLayout()
        Me.tabParameter.SuspendLayout()
        Me.tabLocation.SuspendLayout()
        Me.tabDate.SuspendLayout()
        Me.TableLayoutPanel_SubPanelButtom.SuspendLayout()
        Me.SuspendLayout()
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
        'TableLayoutPanel_All_UpAndDown
        '
        Me.TableLayoutPanel_All_UpAndDown.ColumnCount = 1
        Me.TableLayoutPanel_All_UpAndDown.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_All_UpAndDown.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_All_UpAndDown.Controls.Add(Me.TableLayoutPanel_Upper_LeftAndRight, 0, 0)
        Me.TableLayoutPanel_All_UpAndDown.Controls.Add(Me.TableLayoutPanel_SubPanelButtom, 0, 1)
        Me.TableLayoutPanel_All_UpAndDown.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_All_UpAndDown.Name = "TableLayoutPanel_All_UpAndDown"
        Me.TableLayoutPanel_All_UpAndDown.RowCount = 2
        Me.TableLayoutPanel_All_UpAndDown.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_All_UpAndDown.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel_All_UpAndDown.Size = New System.Drawing.Size(808, 597)
        Me.TableLayoutPanel_All_UpAndDown.TabIndex = 97
        '
        'TableLayoutPanel_Upper_LeftAndRight
        '
        Me.TableLayoutPanel_Upper_LeftAndRight.ColumnCount = 2
        Me.TableLayoutPanel_Upper_LeftAndRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 73.6014!))
        Me.TableLayoutPanel_Upper_LeftAndRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.3986!))
        Me.TableLayoutPanel_Upper_LeftAndRight.Controls.Add(Me.DataGridView1, 0, 0)
        Me.TableLayoutPanel_Upper_LeftAndRight.Controls.Add(Me.TableLayoutPanel_SubPanelRight, 1, 0)
        Me.TableLayoutPanel_Upper_LeftAndRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Upper_LeftAndRight.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_Upper_LeftAndRight.Name = "TableLayoutPanel_Upper_LeftAndRight"
        Me.TableLayoutPanel_Upper_LeftAndRight.RowCount = 1
        Me.TableLayoutPanel_Upper_LeftAndRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Upper_LeftAndRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 559.0!))
        Me.TableLayoutPanel_Upper_LeftAndRight.Size = New System.Drawing.Size(802, 559)
        Me.TableLayoutPanel_Upper_LeftAndRight.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.Size = New System.Drawing.Size(584, 553)
        Me.DataGridView1.TabIndex = 2
        Me.DataGridView1.VirtualMode = True
        '
        'TableLayoutPanel_SubPanelRight
        '
        Me.TableLayoutPanel_SubPanelRight.ColumnCount = 2
        Me.TableLayoutPanel_SubPanelRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_SubPanelRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel_SubPanelRight.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel_SubPanelRight.Controls.Add(Me.btnX, 1, 0)
        Me.TableLayoutPanel_SubPanelRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_SubPanelRight.Location = New System.Drawing.Point(590, 0)
        Me.TableLayoutPanel_SubPanelRight.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_SubPanelRight.Name = "TableLayoutPanel_SubPanelRight"
        Me.TableLayoutPanel_SubPanelRight.RowCount = 2
        Me.TableLayoutPanel_SubPanelRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel_SubPanelRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_SubPanelRight.Size = New System.Drawing.Size(212, 559)
        Me.TableLayoutPanel_SubPanelRight.TabIndex = 3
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
        Me.TabControl1.Location = New System.Drawing.Point(3, 25)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(206, 531)
        Me.TabControl1.TabIndex = 4
        '
        'tabColumns
        '
        Me.tabColumns.BackColor = System.Drawing.SystemColors.Control
        Me.tabColumns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabColumns.Controls.Add(Me.btnAI)
        Me.tabColumns.Controls.Add(Me.btnRefresh)
        Me.tabColumns.Controls.Add(Me.btnInverse)
        Me.tabColumns.Controls.Add(Me.btnNone)
        Me.tabColumns.Controls.Add(Me.btnAll)
        Me.tabColumns.Controls.Add(Me.chklstFields)
        Me.tabColumns.Location = New System.Drawing.Point(4, 40)
        Me.tabColumns.Name = "tabColumns"
        Me.tabColumns.Size = New System.Drawing.Size(198, 487)
        Me.tabColumns.TabIndex = 3
        Me.tabColumns.Text = "Columns"
        Me.tabColumns.Visible = False
        '
        'btnAI
        '
        Me.btnAI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAI.Image = CType(resources.GetObject("btnAI.Image"), System.Drawing.Image)
        Me.btnAI.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAI.Location = New System.Drawing.Point(138, 440)
        Me.btnAI.Name = "btnAI"
        Me.btnAI.Size = New System.Drawing.Size(22, 21)
        Me.btnAI.TabIndex = 98
        Me.btnAI.Tag = "Normal"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(162, 440)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(22, 21)
        Me.btnRefresh.TabIndex = 5
        '
        'btnInverse
        '
        Me.btnInverse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverse.ImageIndex = 2
        Me.btnInverse.Location = New System.Drawing.Point(60, 440)
        Me.btnInverse.Name = "btnInverse"
        Me.btnInverse.Size = New System.Drawing.Size(22, 21)
        Me.btnInverse.TabIndex = 2
        '
        'btnNone
        '
        Me.btnNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNone.ImageIndex = 1
        Me.btnNone.Location = New System.Drawing.Point(36, 440)
        Me.btnNone.Name = "btnNone"
        Me.btnNone.Size = New System.Drawing.Size(22, 21)
        Me.btnNone.TabIndex = 1
        '
        'btnAll
        '
        Me.btnAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAll.ImageIndex = 0
        Me.btnAll.Location = New System.Drawing.Point(12, 440)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(22, 21)
        Me.btnAll.TabIndex = 0
        '
        'chklstFields
        '
        Me.chklstFields.AllowDrop = True
        Me.chklstFields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklstFields.CheckOnClick = True
        Me.chklstFields.HorizontalScrollbar = True
        Me.chklstFields.Location = New System.Drawing.Point(6, 11)
        Me.chklstFields.Name = "chklstFields"
        Me.chklstFields.Size = New System.Drawing.Size(178, 394)
        Me.chklstFields.TabIndex = 97
        '
        'tabSort
        '
        Me.tabSort.BackColor = System.Drawing.SystemColors.Control
        Me.tabSort.Controls.Add(Me.lnkApplySort)
        Me.tabSort.Controls.Add(Me.lnkFreezeSort)
        Me.tabSort.Controls.Add(Me.lnkClearAllSort)
        Me.tabSort.Controls.Add(Me.lnkResetSort)
        Me.tabSort.Controls.Add(Me.Label3)
        Me.tabSort.Controls.Add(Me.Label2)
        Me.tabSort.Controls.Add(Me.chkSort5)
        Me.tabSort.Controls.Add(Me.cboSort5)
        Me.tabSort.Controls.Add(Me.chkSort4)
        Me.tabSort.Controls.Add(Me.cboSort4)
        Me.tabSort.Controls.Add(Me.chkSort3)
        Me.tabSort.Controls.Add(Me.cboSort3)
        Me.tabSort.Controls.Add(Me.chkSort2)
        Me.tabSort.Controls.Add(Me.cboSort2)
        Me.tabSort.Controls.Add(Me.chkSort1)
        Me.tabSort.Controls.Add(Me.cboSort1)
        Me.tabSort.Location = New System.Drawing.Point(4, 40)
        Me.tabSort.Name = "tabSort"
        Me.tabSort.Size = New System.Drawing.Size(198, 487)
        Me.tabSort.TabIndex = 5
        Me.tabSort.Text = "Sort"
        '
        'lnkApplySort
        '
        Me.lnkApplySort.AutoSize = True
        Me.lnkApplySort.Location = New System.Drawing.Point(119, 212)
        Me.lnkApplySort.Name = "lnkApplySort"
        Me.lnkApplySort.Size = New System.Drawing.Size(33, 13)
        Me.lnkApplySort.TabIndex = 126
        Me.lnkApplySort.TabStop = True
        Me.lnkApplySort.Text = "Apply"
        Me.lnkApplySort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkFreezeSort
        '
        Me.lnkFreezeSort.AutoSize = True
        Me.lnkFreezeSort.Location = New System.Drawing.Point(39, 323)
        Me.lnkFreezeSort.Name = "lnkFreezeSort"
        Me.lnkFreezeSort.Size = New System.Drawing.Size(113, 13)
        Me.lnkFreezeSort.TabIndex = 125
        Me.lnkFreezeSort.TabStop = True
        Me.lnkFreezeSort.Text = "Freeze the current sort"
        Me.lnkFreezeSort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkClearAllSort
        '
        Me.lnkClearAllSort.AutoSize = True
        Me.lnkClearAllSort.Location = New System.Drawing.Point(108, 285)
        Me.lnkClearAllSort.Name = "lnkClearAllSort"
        Me.lnkClearAllSort.Size = New System.Drawing.Size(44, 13)
        Me.lnkClearAllSort.TabIndex = 124
        Me.lnkClearAllSort.TabStop = True
        Me.lnkClearAllSort.Text = "Clear all"
        Me.lnkClearAllSort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkResetSort
        '
        Me.lnkResetSort.AutoSize = True
        Me.lnkResetSort.Location = New System.Drawing.Point(70, 247)
        Me.lnkResetSort.Name = "lnkResetSort"
        Me.lnkResetSort.Size = New System.Drawing.Size(82, 13)
        Me.lnkResetSort.TabIndex = 123
        Me.lnkResetSort.TabStop = True
        Me.lnkResetSort.Text = "Reset to default"
        Me.lnkResetSort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(137, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 121
        Me.Label3.Text = "ASC"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 120
        Me.Label2.Text = "Sort Order"
        '
        'chkSort5
        '
        Me.chkSort5.AutoSize = True
        Me.chkSort5.Checked = True
        Me.chkSort5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort5.Location = New System.Drawing.Point(150, 162)
        Me.chkSort5.Name = "chkSort5"
        Me.chkSort5.Size = New System.Drawing.Size(15, 14)
        Me.chkSort5.TabIndex = 119
        Me.chkSort5.UseVisualStyleBackColor = True
        '
        'cboSort5
        '
        Me.cboSort5.FormattingEnabled = True
        Me.cboSort5.Location = New System.Drawing.Point(12, 159)
        Me.cboSort5.Name = "cboSort5"
        Me.cboSort5.Size = New System.Drawing.Size(133, 21)
        Me.cboSort5.TabIndex = 118
        '
        'chkSort4
        '
        Me.chkSort4.AutoSize = True
        Me.chkSort4.Checked = True
        Me.chkSort4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort4.Location = New System.Drawing.Point(150, 135)
        Me.chkSort4.Name = "chkSort4"
        Me.chkSort4.Size = New System.Drawing.Size(15, 14)
        Me.chkSort4.TabIndex = 117
        Me.chkSort4.UseVisualStyleBackColor = True
        '
        'cboSort4
        '
        Me.cboSort4.FormattingEnabled = True
        Me.cboSort4.Location = New System.Drawing.Point(12, 132)
        Me.cboSort4.Name = "cboSort4"
        Me.cboSort4.Size = New System.Drawing.Size(133, 21)
        Me.cboSort4.TabIndex = 116
        '
        'chkSort3
        '
        Me.chkSort3.AutoSize = True
        Me.chkSort3.Checked = True
        Me.chkSort3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort3.Location = New System.Drawing.Point(150, 108)
        Me.chkSort3.Name = "chkSort3"
        Me.chkSort3.Size = New System.Drawing.Size(15, 14)
        Me.chkSort3.TabIndex = 115
        Me.chkSort3.UseVisualStyleBackColor = True
        '
        'cboSort3
        '
        Me.cboSort3.FormattingEnabled = True
        Me.cboSort3.Location = New System.Drawing.Point(12, 105)
        Me.cboSort3.Name = "cboSort3"
        Me.cboSort3.Size = New System.Drawing.Size(133, 21)
        Me.cboSort3.TabIndex = 114
        '
        'chkSort2
        '
        Me.chkSort2.AutoSize = True
        Me.chkSort2.Checked = True
        Me.chkSort2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort2.Location = New System.Drawing.Point(150, 81)
        Me.chkSort2.Name = "chkSort2"
        Me.chkSort2.Size = New System.Drawing.Size(15, 14)
        Me.chkSort2.TabIndex = 113
        Me.chkSort2.UseVisualStyleBackColor = True
        '
        'cboSort2
        '
        Me.cboSort2.FormattingEnabled = True
        Me.cboSort2.Location = New System.Drawing.Point(12, 78)
        Me.cboSort2.Name = "cboSort2"
        Me.cboSort2.Size = New System.Drawing.Size(133, 21)
        Me.cboSort2.TabIndex = 112
        '
        'chkSort1
        '
        Me.chkSort1.AutoSize = True
        Me.chkSort1.Checked = True
        Me.chkSort1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort1.Location = New System.Drawing.Point(150, 54)
        Me.chkSort1.Name = "chkSort1"
        Me.chkSort1.Size = New System.Drawing.Size(15, 14)
        Me.chkSort1.TabIndex = 111
        Me.chkSort1.UseVisualStyleBackColor = True
        '
        'cboSort1
        '
        Me.cboSort1.FormattingEnabled = True
        Me.cboSort1.Location = New System.Drawing.Point(12, 51)
        Me.cboSort1.Name = "cboSort1"
        Me.cboSort1.Size = New System.Drawing.Size(133, 21)
        Me.cboSort1.TabIndex = 110
        '
        'tabFilter
        '
        Me.tabFilter.BackColor = System.Drawing.SystemColors.Control
        Me.tabFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabFilter.Controls.Add(Me.lnkOpenSelectedAsNewWindow)
        Me.tabFilter.Controls.Add(Me.lnkOpenFilteredResultAsNewWindow)
        Me.tabFilter.Controls.Add(Me.lnkResetFilters)
        Me.tabFilter.Controls.Add(Me.lnkApplyAllFilters)
        Me.tabFilter.Controls.Add(Me.chkFilterD)
        Me.tabFilter.Controls.Add(Me.chkFilterL)
        Me.tabFilter.Controls.Add(Me.chkFilterP)
        Me.tabFilter.Location = New System.Drawing.Point(4, 40)
        Me.tabFilter.Name = "tabFilter"
        Me.tabFilter.Size = New System.Drawing.Size(198, 487)
        Me.tabFilter.TabIndex = 4
        Me.tabFilter.Text = "Filters"
        '
        'lnkOpenSelectedAsNewWindow
        '
        Me.lnkOpenSelectedAsNewWindow.Location = New System.Drawing.Point(22, 322)
        Me.lnkOpenSelectedAsNewWindow.Name = "lnkOpenSelectedAsNewWindow"
        Me.lnkOpenSelectedAsNewWindow.Size = New System.Drawing.Size(136, 41)
        Me.lnkOpenSelectedAsNewWindow.TabIndex = 15
        Me.lnkOpenSelectedAsNewWindow.TabStop = True
        Me.lnkOpenSelectedAsNewWindow.Text = "Open selected records in a new window"
        Me.lnkOpenSelectedAsNewWindow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkOpenFilteredResultAsNewWindow
        '
        Me.lnkOpenFilteredResultAsNewWindow.Location = New System.Drawing.Point(22, 244)
        Me.lnkOpenFilteredResultAsNewWindow.Name = "lnkOpenFilteredResultAsNewWindow"
        Me.lnkOpenFilteredResultAsNewWindow.Size = New System.Drawing.Size(136, 53)
        Me.lnkOpenFilteredResultAsNewWindow.TabIndex = 14
        Me.lnkOpenFilteredResultAsNewWindow.TabStop = True
        Me.lnkOpenFilteredResultAsNewWindow.Text = "Apply mutiple filters if any and open the result in a new window"
        Me.lnkOpenFilteredResultAsNewWindow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkResetFilters
        '
        Me.lnkResetFilters.AutoSize = True
        Me.lnkResetFilters.Location = New System.Drawing.Point(87, 206)
        Me.lnkResetFilters.Name = "lnkResetFilters"
        Me.lnkResetFilters.Size = New System.Drawing.Size(71, 13)
        Me.lnkResetFilters.TabIndex = 13
        Me.lnkResetFilters.TabStop = True
        Me.lnkResetFilters.Text = "Clear all filters"
        Me.lnkResetFilters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkApplyAllFilters
        '
        Me.lnkApplyAllFilters.AutoSize = True
        Me.lnkApplyAllFilters.Location = New System.Drawing.Point(62, 168)
        Me.lnkApplyAllFilters.Name = "lnkApplyAllFilters"
        Me.lnkApplyAllFilters.Size = New System.Drawing.Size(96, 13)
        Me.lnkApplyAllFilters.TabIndex = 12
        Me.lnkApplyAllFilters.TabStop = True
        Me.lnkApplyAllFilters.Text = "Apply mutiple filters"
        Me.lnkApplyAllFilters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkFilterD
        '
        Me.chkFilterD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFilterD.Location = New System.Drawing.Point(22, 124)
        Me.chkFilterD.Name = "chkFilterD"
        Me.chkFilterD.Size = New System.Drawing.Size(136, 20)
        Me.chkFilterD.TabIndex = 2
        Me.chkFilterD.Text = " Filter On SampleDate"
        '
        'chkFilterL
        '
        Me.chkFilterL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFilterL.Location = New System.Drawing.Point(22, 80)
        Me.chkFilterL.Name = "chkFilterL"
        Me.chkFilterL.Size = New System.Drawing.Size(136, 20)
        Me.chkFilterL.TabIndex = 1
        Me.chkFilterL.Text = " Filter On Location"
        '
        'chkFilterP
        '
        Me.chkFilterP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFilterP.Location = New System.Drawing.Point(22, 36)
        Me.chkFilterP.Name = "chkFilterP"
        Me.chkFilterP.Size = New System.Drawing.Size(136, 20)
        Me.chkFilterP.TabIndex = 0
        Me.chkFilterP.Text = " Filter On Parameter"
        '
        'tabParameter
        '
        Me.tabParameter.BackColor = System.Drawing.SystemColors.Control
        Me.tabParameter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabParameter.Controls.Add(Me.btnReverseP)
        Me.tabParameter.Controls.Add(Me.btnNoneP)
        Me.tabParameter.Controls.Add(Me.btnAllP)
        Me.tabParameter.Controls.Add(Me.lnFilterP)
        Me.tabParameter.Controls.Add(Me.chklstParameter)
        Me.tabParameter.Controls.Add(Me.lnkCopyP)
        Me.tabParameter.Controls.Add(Me.lnkLoadP)
        Me.tabParameter.Controls.Add(Me.lnkSaveP)
        Me.tabParameter.Location = New System.Drawing.Point(4, 40)
        Me.tabParameter.Name = "tabParameter"
        Me.tabParameter.Size = New System.Drawing.Size(198, 487)
        Me.tabParameter.TabIndex = 0
        Me.tabParameter.Text = "Parameter"
        '
        'btnReverseP
        '
        Me.btnReverseP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReverseP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnReverseP.ImageIndex = 2
        Me.btnReverseP.Location = New System.Drawing.Point(137, 446)
        Me.btnReverseP.Name = "btnReverseP"
        Me.btnReverseP.Size = New System.Drawing.Size(22, 21)
        Me.btnReverseP.TabIndex = 7
        '
        'btnNoneP
        '
        Me.btnNoneP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNoneP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNoneP.ImageIndex = 1
        Me.btnNoneP.Location = New System.Drawing.Point(113, 446)
        Me.btnNoneP.Name = "btnNoneP"
        Me.btnNoneP.Size = New System.Drawing.Size(22, 21)
        Me.btnNoneP.TabIndex = 6
        '
        'btnAllP
        '
        Me.btnAllP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAllP.ImageIndex = 0
        Me.btnAllP.Location = New System.Drawing.Point(89, 446)
        Me.btnAllP.Name = "btnAllP"
        Me.btnAllP.Size = New System.Drawing.Size(22, 21)
        Me.btnAllP.TabIndex = 5
        '
        'lnFilterP
        '
        Me.lnFilterP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnFilterP.AutoSize = True
        Me.lnFilterP.Location = New System.Drawing.Point(105, 415)
        Me.lnFilterP.Name = "lnFilterP"
        Me.lnFilterP.Size = New System.Drawing.Size(75, 13)
        Me.lnFilterP.TabIndex = 4
        Me.lnFilterP.TabStop = True
        Me.lnFilterP.Text = "Set single filter"
        Me.lnFilterP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chklstParameter
        '
        Me.chklstParameter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklstParameter.CheckOnClick = True
        Me.chklstParameter.Location = New System.Drawing.Point(6, 8)
        Me.chklstParameter.Name = "chklstParameter"
        Me.chklstParameter.Size = New System.Drawing.Size(184, 304)
        Me.chklstParameter.TabIndex = 0
        '
        'lnkCopyP
        '
        Me.lnkCopyP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkCopyP.AutoSize = True
        Me.lnkCopyP.Location = New System.Drawing.Point(91, 363)
        Me.lnkCopyP.Name = "lnkCopyP"
        Me.lnkCopyP.Size = New System.Drawing.Size(89, 13)
        Me.lnkCopyP.TabIndex = 2
        Me.lnkCopyP.TabStop = True
        Me.lnkCopyP.Text = "Copy to clipboard"
        Me.lnkCopyP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkLoadP
        '
        Me.lnkLoadP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkLoadP.AutoSize = True
        Me.lnkLoadP.Location = New System.Drawing.Point(58, 337)
        Me.lnkLoadP.Name = "lnkLoadP"
        Me.lnkLoadP.Size = New System.Drawing.Size(122, 13)
        Me.lnkLoadP.TabIndex = 1
        Me.lnkLoadP.TabStop = True
        Me.lnkLoadP.Text = "Load distinct parameters"
        Me.lnkLoadP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkSaveP
        '
        Me.lnkSaveP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSaveP.AutoSize = True
        Me.lnkSaveP.Location = New System.Drawing.Point(31, 389)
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
        Me.tabLocation.Controls.Add(Me.lnFilterL)
        Me.tabLocation.Controls.Add(Me.btnInverseL)
        Me.tabLocation.Controls.Add(Me.btnNoneL)
        Me.tabLocation.Controls.Add(Me.btnAllL)
        Me.tabLocation.Controls.Add(Me.chklstLocation)
        Me.tabLocation.Controls.Add(Me.lnkCopyL)
        Me.tabLocation.Controls.Add(Me.lnkLoadL)
        Me.tabLocation.Controls.Add(Me.lnkSaveL)
        Me.tabLocation.Location = New System.Drawing.Point(4, 40)
        Me.tabLocation.Name = "tabLocation"
        Me.tabLocation.Size = New System.Drawing.Size(198, 487)
        Me.tabLocation.TabIndex = 1
        Me.tabLocation.Text = "Location"
        Me.tabLocation.Visible = False
        '
        'lnFilterL
        '
        Me.lnFilterL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnFilterL.AutoSize = True
        Me.lnFilterL.Location = New System.Drawing.Point(96, 409)
        Me.lnFilterL.Name = "lnFilterL"
        Me.lnFilterL.Size = New System.Drawing.Size(75, 13)
        Me.lnFilterL.TabIndex = 15
        Me.lnFilterL.TabStop = True
        Me.lnFilterL.Text = "Set single filter"
        Me.lnFilterL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnInverseL
        '
        Me.btnInverseL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnInverseL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverseL.ImageIndex = 2
        Me.btnInverseL.Location = New System.Drawing.Point(132, 440)
        Me.btnInverseL.Name = "btnInverseL"
        Me.btnInverseL.Size = New System.Drawing.Size(22, 23)
        Me.btnInverseL.TabIndex = 14
        '
        'btnNoneL
        '
        Me.btnNoneL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNoneL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNoneL.ImageIndex = 1
        Me.btnNoneL.Location = New System.Drawing.Point(108, 440)
        Me.btnNoneL.Name = "btnNoneL"
        Me.btnNoneL.Size = New System.Drawing.Size(22, 23)
        Me.btnNoneL.TabIndex = 13
        '
        'btnAllL
        '
        Me.btnAllL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAllL.ImageIndex = 0
        Me.btnAllL.Location = New System.Drawing.Point(84, 440)
        Me.btnAllL.Name = "btnAllL"
        Me.btnAllL.Size = New System.Drawing.Size(22, 23)
        Me.btnAllL.TabIndex = 12
        '
        'chklstLocation
        '
        Me.chklstLocation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklstLocation.CheckOnClick = True
        Me.chklstLocation.Location = New System.Drawing.Point(6, 8)
        Me.chklstLocation.Name = "chklstLocation"
        Me.chklstLocation.Size = New System.Drawing.Size(178, 304)
        Me.chklstLocation.TabIndex = 10
        '
        'lnkCopyL
        '
        Me.lnkCopyL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkCopyL.AutoSize = True
        Me.lnkCopyL.Location = New System.Drawing.Point(82, 357)
        Me.lnkCopyL.Name = "lnkCopyL"
        Me.lnkCopyL.Size = New System.Drawing.Size(89, 13)
        Me.lnkCopyL.TabIndex = 9
        Me.lnkCopyL.TabStop = True
        Me.lnkCopyL.Text = "Copy to clipboard"
        Me.lnkCopyL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkLoadL
        '
        Me.lnkLoadL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkLoadL.AutoSize = True
        Me.lnkLoadL.Location = New System.Drawing.Point(59, 331)
        Me.lnkLoadL.Name = "lnkLoadL"
        Me.lnkLoadL.Size = New System.Drawing.Size(112, 13)
        Me.lnkLoadL.TabIndex = 8
        Me.lnkLoadL.TabStop = True
        Me.lnkLoadL.Text = "Load distinct locations"
        Me.lnkLoadL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkSaveL
        '
        Me.lnkSaveL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSaveL.AutoSize = True
        Me.lnkSaveL.Location = New System.Drawing.Point(32, 383)
        Me.lnkSaveL.Name = "lnkSaveL"
        Me.lnkSaveL.Size = New System.Drawing.Size(139, 13)
        Me.lnkSaveL.TabIndex = 6
        Me.lnkSaveL.TabStop = True
        Me.lnkSaveL.Text = "Save as new location group"
        Me.lnkSaveL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabDate
        '
        Me.tabDate.BackColor = System.Drawing.SystemColors.Control
        Me.tabDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabDate.Controls.Add(Me.lnkAssignReportDate)
        Me.tabDate.Controls.Add(Me.btnInverseD)
        Me.tabDate.Controls.Add(Me.btnNoneD)
        Me.tabDate.Controls.Add(Me.btnAllD)
        Me.tabDate.Controls.Add(Me.lnFilterD)
        Me.tabDate.Controls.Add(Me.chklstSampleDate)
        Me.tabDate.Controls.Add(Me.lnkCopyD)
        Me.tabDate.Controls.Add(Me.lnkLoadD)
        Me.tabDate.Location = New System.Drawing.Point(4, 40)
        Me.tabDate.Name = "tabDate"
        Me.tabDate.Size = New System.Drawing.Size(198, 487)
        Me.tabDate.TabIndex = 2
        Me.tabDate.Text = "Date"
        Me.tabDate.Visible = False
        '
        'lnkAssignReportDate
        '
        Me.lnkAssignReportDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkAssignReportDate.AutoSize = True
        Me.lnkAssignReportDate.Location = New System.Drawing.Point(76, 389)
        Me.lnkAssignReportDate.Name = "lnkAssignReportDate"
        Me.lnkAssignReportDate.Size = New System.Drawing.Size(96, 13)
        Me.lnkAssignReportDate.TabIndex = 17
        Me.lnkAssignReportDate.TabStop = True
        Me.lnkAssignReportDate.Text = "Assign ReportDate"
        Me.lnkAssignReportDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnInverseD
        '
        Me.btnInverseD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnInverseD.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverseD.ImageIndex = 2
        Me.btnInverseD.Location = New System.Drawing.Point(132, 440)
        Me.btnInverseD.Name = "btnInverseD"
        Me.btnInverseD.Size = New System.Drawing.Size(22, 22)
        Me.btnInverseD.TabIndex = 16
        '
        'btnNoneD
        '
        Me.btnNoneD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNoneD.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNoneD.ImageIndex = 1
        Me.btnNoneD.Location = New System.Drawing.Point(108, 440)
        Me.btnNoneD.Name = "btnNoneD"
        Me.btnNoneD.Size = New System.Drawing.Size(22, 22)
        Me.btnNoneD.TabIndex = 15
        '
        'btnAllD
        '
        Me.btnAllD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllD.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAllD.ImageIndex = 0
        Me.btnAllD.Location = New System.Drawing.Point(85, 440)
        Me.btnAllD.Name = "btnAllD"
        Me.btnAllD.Size = New System.Drawing.Size(22, 22)
        Me.btnAllD.TabIndex = 14
        '
        'lnFilterD
        '
        Me.lnFilterD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnFilterD.AutoSize = True
        Me.lnFilterD.Location = New System.Drawing.Point(97, 414)
        Me.lnFilterD.Name = "lnFilterD"
        Me.lnFilterD.Size = New System.Drawing.Size(75, 13)
        Me.lnFilterD.TabIndex = 13
        Me.lnFilterD.TabStop = True
        Me.lnFilterD.Text = "Set single filter"
        Me.lnFilterD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chklstSampleDate
        '
        Me.chklstSampleDate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklstSampleDate.CheckOnClick = True
        Me.chklstSampleDate.Location = New System.Drawing.Point(6, 8)
        Me.chklstSampleDate.Name = "chklstSampleDate"
        Me.chklstSampleDate.Size = New System.Drawing.Size(178, 304)
        Me.chklstSampleDate.TabIndex = 12
        '
        'lnkCopyD
        '
        Me.lnkCopyD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkCopyD.AutoSize = True
        Me.lnkCopyD.Location = New System.Drawing.Point(83, 362)
        Me.lnkCopyD.Name = "lnkCopyD"
        Me.lnkCopyD.Size = New System.Drawing.Size(89, 13)
        Me.lnkCopyD.TabIndex = 11
        Me.lnkCopyD.TabStop = True
        Me.lnkCopyD.Text = "Copy to clipboard"
        Me.lnkCopyD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkLoadD
        '
        Me.lnkLoadD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkLoadD.AutoSize = True
        Me.lnkLoadD.Location = New System.Drawing.Point(46, 336)
        Me.lnkLoadD.Name = "lnkLoadD"
        Me.lnkLoadD.Size = New System.Drawing.Size(127, 13)
        Me.lnkLoadD.TabIndex = 10
        Me.lnkLoadD.TabStop = True
        Me.lnkLoadD.Text = "Load distinct sample date"
        Me.lnkLoadD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnX
        '
        Me.btnX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnX.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnX.Location = New System.Drawing.Point(193, 3)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(16, 16)
        Me.btnX.TabIndex = 3
        Me.btnX.Text = "X"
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
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.btnGraph, 0, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.btnOptions, 0, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.optShowAll, 3, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.optShowSelected, 4, 0)
        Me.TableLayoutPanel_SubPanelButtom.Controls.Add(Me.btnClose, 6, 0)
        Me.TableLayoutPanel_SubPanelButtom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_SubPanelButtom.Location = New System.Drawing.Point(0, 565)
        Me.TableLayoutPanel_SubPanelButtom.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_SubPanelButtom.Name = "TableLayoutPanel_SubPanelButtom"
        Me.TableLayoutPanel_SubPanelButtom.RowCount = 1
        Me.TableLayoutPanel_SubPanelButtom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_SubPanelButtom.Size = New System.Drawing.Size(808, 32)
        Me.TableLayoutPanel_SubPanelButtom.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(197, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Show: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGraph
        '
        Me.btnGraph.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnGraph.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGraph.Location = New System.Drawing.Point(103, 5)
        Me.btnGraph.Name = "btnGraph"
        Me.btnGraph.Size = New System.Drawing.Size(64, 22)
        Me.btnGraph.TabIndex = 3
        Me.btnGraph.Text = "&Graph"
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
        Me.btnOptions.TabIndex = 2
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optShowAll
        '
        Me.optShowAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowAll.AutoSize = True
        Me.optShowAll.Checked = True
        Me.optShowAll.Location = New System.Drawing.Point(243, 7)
        Me.optShowAll.Name = "optShowAll"
        Me.optShowAll.Size = New System.Drawing.Size(36, 17)
        Me.optShowAll.TabIndex = 5
        Me.optShowAll.TabStop = True
        Me.optShowAll.Text = "All"
        Me.optShowAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optShowSelected
        '
        Me.optShowSelected.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowSelected.AutoSize = True
        Me.optShowSelected.Location = New System.Drawing.Point(323, 7)
        Me.optShowSelected.Name = "optShowSelected"
        Me.optShowSelected.Size = New System.Drawing.Size(67, 17)
        Me.optShowSelected.TabIndex = 6
        Me.optShowSelected.Text = "Selected"
        Me.optShowSelected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(734, 5)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 22)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        '
        'frmTempUITest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(808, 617)
        Me.Controls.Add(Me.TableLayoutPanel_All_UpAndDown)
        Me.Controls.Add(Me.StatusBar1)
        Me.MinimumSize = New System.Drawing.Size(624, 655)
        Me.Name = "frmTempUITest"
        Me.Text = "frmTempUITest"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_All_UpAndDown.ResumeLayout(False)
        Me.TableLayoutPanel_Upper_LeftAndRight.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_SubPanelRight.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabColumns.ResumeLayout(False)
        Me.tabSort.ResumeLayout(False)
        Me.tabSort.PerformLayout()
        Me.tabFilter.ResumeLayout(False)
        Me.tabFilter.PerformLayout()
        Me.tabParameter.ResumeLayout(False)
        Me.tabParameter.PerformLayout()
        Me.tabLocation.ResumeLayout(False)
        Me.tabLocation.PerformLayout()
        Me.tabDate.ResumeLayout(False)
        Me.tabDate.PerformLayout()
        Me.TableLayoutPanel_SubPanelButtom.ResumeLayout(False)
        Me.TableLayoutPanel_SubPanelButtom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TableLayoutPanel_All_UpAndDown As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Upper_LeftAndRight As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel_SubPanelRight As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabColumns As System.Windows.Forms.TabPage
    Friend WithEvents btnAI As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnInverse As System.Windows.Forms.Button
    Friend WithEvents btnNone As System.Windows.Forms.Button
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents chklstFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents tabSort As System.Windows.Forms.TabPage
    Friend WithEvents lnkApplySort As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkFreezeSort As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkClearAllSort As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkResetSort As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkSort5 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort5 As System.Windows.Forms.ComboBox
    Friend WithEvents chkSort4 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort4 As System.Windows.Forms.ComboBox
    Friend WithEvents chkSort3 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort3 As System.Windows.Forms.ComboBox
    Friend WithEvents chkSort2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort2 As System.Windows.Forms.ComboBox
    Friend WithEvents chkSort1 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort1 As System.Windows.Forms.ComboBox
    Friend WithEvents tabFilter As System.Windows.Forms.TabPage
    Friend WithEvents lnkOpenSelectedAsNewWindow As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkOpenFilteredResultAsNewWindow As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkResetFilters As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkApplyAllFilters As System.Windows.Forms.LinkLabel
    Friend WithEvents chkFilterD As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterL As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterP As System.Windows.Forms.CheckBox
    Friend WithEvents tabParameter As System.Windows.Forms.TabPage
    Friend WithEvents btnReverseP As System.Windows.Forms.Button
    Friend WithEvents btnNoneP As System.Windows.Forms.Button
    Friend WithEvents btnAllP As System.Windows.Forms.Button
    Friend WithEvents lnFilterP As System.Windows.Forms.LinkLabel
    Friend WithEvents chklstParameter As System.Windows.Forms.CheckedListBox
    Friend WithEvents lnkCopyP As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadP As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSaveP As System.Windows.Forms.LinkLabel
    Friend WithEvents tabLocation As System.Windows.Forms.TabPage
    Friend WithEvents lnFilterL As System.Windows.Forms.LinkLabel
    Friend WithEvents btnInverseL As System.Windows.Forms.Button
    Friend WithEvents btnNoneL As System.Windows.Forms.Button
    Friend WithEvents btnAllL As System.Windows.Forms.Button
    Friend WithEvents chklstLocation As System.Windows.Forms.CheckedListBox
    Friend WithEvents lnkCopyL As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadL As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSaveL As System.Windows.Forms.LinkLabel
    Friend WithEvents tabDate As System.Windows.Forms.TabPage
    Friend WithEvents lnkAssignReportDate As System.Windows.Forms.LinkLabel
    Friend WithEvents btnInverseD As System.Windows.Forms.Button
    Friend WithEvents btnNoneD As System.Windows.Forms.Button
    Friend WithEvents btnAllD As System.Windows.Forms.Button
    Friend WithEvents lnFilterD As System.Windows.Forms.LinkLabel
    Friend WithEvents chklstSampleDate As System.Windows.Forms.CheckedListBox
    Friend WithEvents lnkCopyD As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadD As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel_SubPanelButtom As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnGraph As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optShowAll As System.Windows.Forms.RadioButton
    Friend WithEvents optShowSelected As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
End Namespace

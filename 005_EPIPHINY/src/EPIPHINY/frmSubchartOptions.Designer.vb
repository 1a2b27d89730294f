Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSubchartOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSubchartOptions))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabAdditionalLines = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Label6 = New System.Windows.Forms.Label
        Me.lstLines = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSetAxis = New System.Windows.Forms.Button
        Me.cboSubsetPlotMethod = New System.Windows.Forms.ComboBox
        Me.lstValue = New System.Windows.Forms.ListBox
        Me.lstSubsets = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.optHorizonal = New System.Windows.Forms.RadioButton
        Me.optVertical = New System.Windows.Forms.RadioButton
        Me.lblLineColor = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboLineType = New System.Windows.Forms.ComboBox
        Me.txtLineText = New System.Windows.Forms.TextBox
        Me.btnLineColor = New System.Windows.Forms.Button
        Me.txtLineValue = New System.Windows.Forms.TextBox
        Me.btnAddLine = New System.Windows.Forms.Button
        Me.txtSubChartName2 = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabAdditionalLines.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 410)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(634, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 23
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
        Me.stpMessage.Width = 586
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(634, 410)
        Me.TableLayoutPanel1.TabIndex = 24
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCancel.Location = New System.Drawing.Point(472, 384)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(61, 22)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(565, 384)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(61, 22)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 6)
        Me.TabControl1.Controls.Add(Me.tabAdditionalLines)
        Me.TabControl1.Location = New System.Drawing.Point(8, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(618, 374)
        Me.TabControl1.TabIndex = 101
        '
        'tabAdditionalLines
        '
        Me.tabAdditionalLines.BackColor = System.Drawing.Color.Transparent
        Me.tabAdditionalLines.Controls.Add(Me.TableLayoutPanel3)
        Me.tabAdditionalLines.Location = New System.Drawing.Point(4, 22)
        Me.tabAdditionalLines.Name = "tabAdditionalLines"
        Me.tabAdditionalLines.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdditionalLines.Size = New System.Drawing.Size(610, 348)
        Me.tabAdditionalLines.TabIndex = 1
        Me.tabAdditionalLines.Text = "Subset Options"
        Me.tabAdditionalLines.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.ColumnCount = 8
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lstLines, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnSetAxis, 3, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.cboSubsetPlotMethod, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.lstValue, 4, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.lstSubsets, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.optHorizonal, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.optVertical, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblLineColor, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.cboLineType, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLineText, 4, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.btnLineColor, 6, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLineValue, 4, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.btnAddLine, 6, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtSubChartName2, 3, 4)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 10
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(604, 342)
        Me.TableLayoutPanel3.TabIndex = 26
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(38, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "Selected subsets"
        '
        'lstLines
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.lstLines, 2)
        Me.lstLines.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLines.FormattingEnabled = True
        Me.lstLines.Location = New System.Drawing.Point(8, 33)
        Me.lstLines.Name = "lstLines"
        Me.TableLayoutPanel3.SetRowSpan(Me.lstLines, 3)
        Me.lstLines.Size = New System.Drawing.Size(204, 82)
        Me.lstLines.TabIndex = 101
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 102
        Me.Label2.Text = "Draw Lines"
        '
        'btnSetAxis
        '
        Me.btnSetAxis.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSetAxis.Location = New System.Drawing.Point(229, 214)
        Me.btnSetAxis.Name = "btnSetAxis"
        Me.btnSetAxis.Size = New System.Drawing.Size(72, 22)
        Me.btnSetAxis.TabIndex = 114
        Me.btnSetAxis.Text = "Change"
        Me.btnSetAxis.UseVisualStyleBackColor = True
        '
        'cboSubsetPlotMethod
        '
        Me.cboSubsetPlotMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSubsetPlotMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubsetPlotMethod.Enabled = False
        Me.cboSubsetPlotMethod.FormattingEnabled = True
        Me.cboSubsetPlotMethod.Items.AddRange(New Object() {"Area", "Bar", "Line", "Point", "PointsPlusLine", "PointsPlusSpline", "Spline", "Step"})
        Me.cboSubsetPlotMethod.Location = New System.Drawing.Point(218, 183)
        Me.cboSubsetPlotMethod.Name = "cboSubsetPlotMethod"
        Me.cboSubsetPlotMethod.Size = New System.Drawing.Size(94, 21)
        Me.cboSubsetPlotMethod.TabIndex = 120
        '
        'lstValue
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.lstValue, 3)
        Me.lstValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstValue.FormattingEnabled = True
        Me.lstValue.Location = New System.Drawing.Point(318, 153)
        Me.lstValue.Name = "lstValue"
        Me.TableLayoutPanel3.SetRowSpan(Me.lstValue, 5)
        Me.lstValue.Size = New System.Drawing.Size(278, 186)
        Me.lstValue.TabIndex = 107
        '
        'lstSubsets
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.lstSubsets, 2)
        Me.lstSubsets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSubsets.FormattingEnabled = True
        Me.lstSubsets.Location = New System.Drawing.Point(8, 153)
        Me.lstSubsets.Name = "lstSubsets"
        Me.TableLayoutPanel3.SetRowSpan(Me.lstSubsets, 5)
        Me.lstSubsets.Size = New System.Drawing.Size(204, 186)
        Me.lstSubsets.TabIndex = 101
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(251, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "Orientation "
        '
        'optHorizonal
        '
        Me.optHorizonal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optHorizonal.AutoSize = True
        Me.optHorizonal.Checked = True
        Me.optHorizonal.Location = New System.Drawing.Point(318, 6)
        Me.optHorizonal.Name = "optHorizonal"
        Me.optHorizonal.Size = New System.Drawing.Size(75, 17)
        Me.optHorizonal.TabIndex = 0
        Me.optHorizonal.TabStop = True
        Me.optHorizonal.Text = "Horizontal "
        Me.optHorizonal.UseVisualStyleBackColor = True
        '
        'optVertical
        '
        Me.optVertical.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optVertical.AutoSize = True
        Me.optVertical.Location = New System.Drawing.Point(415, 6)
        Me.optVertical.Name = "optVertical"
        Me.optVertical.Size = New System.Drawing.Size(60, 17)
        Me.optVertical.TabIndex = 1
        Me.optVertical.Text = "Vertical"
        Me.optVertical.UseVisualStyleBackColor = True
        '
        'lblLineColor
        '
        Me.lblLineColor.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLineColor.AutoSize = True
        Me.lblLineColor.Location = New System.Drawing.Point(223, 38)
        Me.lblLineColor.Name = "lblLineColor"
        Me.lblLineColor.Size = New System.Drawing.Size(89, 13)
        Me.lblLineColor.TabIndex = 110
        Me.lblLineColor.Text = "Line Type / Color"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(261, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 105
        Me.Label8.Text = "Line Text"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(255, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "Line Value"
        '
        'cboLineType
        '
        Me.cboLineType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.SetColumnSpan(Me.cboLineType, 2)
        Me.cboLineType.FormattingEnabled = True
        Me.cboLineType.Items.AddRange(New Object() {"ThinSolid", "Dash", "Dot", "DashDot", "DashDotDot", "MediumSolid", "ThickSolid", "MediumThinSolid", "MediumThickSolid", "ExtraThickSolid", "ExtraThinSolid"})
        Me.cboLineType.Location = New System.Drawing.Point(318, 34)
        Me.cboLineType.Name = "cboLineType"
        Me.cboLineType.Size = New System.Drawing.Size(188, 21)
        Me.cboLineType.TabIndex = 108
        '
        'txtLineText
        '
        Me.txtLineText.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtLineText, 2)
        Me.txtLineText.Location = New System.Drawing.Point(318, 65)
        Me.txtLineText.Name = "txtLineText"
        Me.txtLineText.Size = New System.Drawing.Size(188, 20)
        Me.txtLineText.TabIndex = 109
        '
        'btnLineColor
        '
        Me.btnLineColor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnLineColor.Location = New System.Drawing.Point(512, 34)
        Me.btnLineColor.Name = "btnLineColor"
        Me.btnLineColor.Size = New System.Drawing.Size(84, 22)
        Me.btnLineColor.TabIndex = 111
        Me.btnLineColor.Text = "Line Color"
        Me.btnLineColor.UseVisualStyleBackColor = True
        '
        'txtLineValue
        '
        Me.txtLineValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtLineValue, 2)
        Me.txtLineValue.Location = New System.Drawing.Point(318, 95)
        Me.txtLineValue.Name = "txtLineValue"
        Me.txtLineValue.Size = New System.Drawing.Size(188, 20)
        Me.txtLineValue.TabIndex = 106
        '
        'btnAddLine
        '
        Me.btnAddLine.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAddLine.Location = New System.Drawing.Point(512, 94)
        Me.btnAddLine.Name = "btnAddLine"
        Me.btnAddLine.Size = New System.Drawing.Size(84, 22)
        Me.btnAddLine.TabIndex = 25
        Me.btnAddLine.Text = "Add New Line"
        Me.btnAddLine.UseVisualStyleBackColor = True
        '
        'txtSubChartName2
        '
        Me.txtSubChartName2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtSubChartName2, 4)
        Me.txtSubChartName2.Location = New System.Drawing.Point(218, 125)
        Me.txtSubChartName2.Name = "txtSubChartName2"
        Me.txtSubChartName2.ReadOnly = True
        Me.txtSubChartName2.Size = New System.Drawing.Size(378, 20)
        Me.txtSubChartName2.TabIndex = 114
        '
        'frmSubchartOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 432)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 470)
        Me.Name = "frmSubchartOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Subchart Options"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabAdditionalLines.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabAdditionalLines As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstLines As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optVertical As System.Windows.Forms.RadioButton
    Friend WithEvents optHorizonal As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnAddLine As System.Windows.Forms.Button
    Friend WithEvents txtLineValue As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lstValue As System.Windows.Forms.ListBox
    Friend WithEvents cboLineType As System.Windows.Forms.ComboBox
    Friend WithEvents btnSetAxis As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLineText As System.Windows.Forms.TextBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents btnLineColor As System.Windows.Forms.Button
    Friend WithEvents lblLineColor As System.Windows.Forms.Label
    Friend WithEvents cboSubsetPlotMethod As System.Windows.Forms.ComboBox
    Friend WithEvents txtSubChartName2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstSubsets As System.Windows.Forms.ListBox
End Class
End Namespace

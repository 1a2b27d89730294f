Namespace EPIPHINY
Partial Class frmGraphMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Win Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabStyle As System.Windows.Forms.TabPage
    Friend WithEvents TabControlOflChart As System.Windows.Forms.TabControl
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnChartView As System.Windows.Forms.Button
    Friend WithEvents txtYAxis As System.Windows.Forms.TextBox
    Friend WithEvents txtXAxis As System.Windows.Forms.TextBox
    Friend WithEvents txtSubTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtMainTitle As System.Windows.Forms.TextBox
    Friend WithEvents cboLengendLocation As System.Windows.Forms.ComboBox
    Friend WithEvents txtLegendSubTitle As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider_Chart As System.Windows.Forms.HelpProvider
    Friend WithEvents ErrorProvider_Chart As System.Windows.Forms.ErrorProvider
    Friend WithEvents tabTemplate As System.Windows.Forms.TabPage
    Friend WithEvents cboChartTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOpenChart As System.Windows.Forms.Button
    Friend WithEvents btnSaveChart As System.Windows.Forms.Button
    Friend WithEvents optOpenSavedGraphTemplate As System.Windows.Forms.RadioButton
    Friend WithEvents optOpenGraphBasedOnQueryResult As System.Windows.Forms.RadioButton
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuInsert As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFromList As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetAsDefault As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboYAxisOptions As System.Windows.Forms.ComboBox
    Friend WithEvents cboXAxisOptions As System.Windows.Forms.ComboBox
    Friend WithEvents cboSubTitleOptions As System.Windows.Forms.ComboBox
    Friend WithEvents cboMainTitleOptions As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents optOpenSavedPG As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraphMain))
        Me.btnChartView = New System.Windows.Forms.Button
        Me.TabControlOflChart = New System.Windows.Forms.TabControl
        Me.tabStyle = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optOpenSavedPG = New System.Windows.Forms.RadioButton
        Me.optOpenGraphBasedOnQueryResult = New System.Windows.Forms.RadioButton
        Me.optOpenSavedGraphTemplate = New System.Windows.Forms.RadioButton
        Me.cboChartTemplate = New System.Windows.Forms.ComboBox
        Me.tabTemplate = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtYAxis = New System.Windows.Forms.TextBox
        Me.cboYAxisOptions = New System.Windows.Forms.ComboBox
        Me.txtXAxis = New System.Windows.Forms.TextBox
        Me.btnSaveChart = New System.Windows.Forms.Button
        Me.cboXAxisOptions = New System.Windows.Forms.ComboBox
        Me.btnOpenChart = New System.Windows.Forms.Button
        Me.txtSubTitle = New System.Windows.Forms.TextBox
        Me.cboSubTitleOptions = New System.Windows.Forms.ComboBox
        Me.txtMainTitle = New System.Windows.Forms.TextBox
        Me.cboMainTitleOptions = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboLengendLocation = New System.Windows.Forms.ComboBox
        Me.txtLegendSubTitle = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.HelpProvider_Chart = New System.Windows.Forms.HelpProvider
        Me.ErrorProvider_Chart = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ctxMoreOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuInsert = New System.Windows.Forms.MenuItem
        Me.cmnuOpen = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveFromList = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveFile = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuSetAsDefault = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControlOflChart.SuspendLayout()
        Me.tabStyle.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabTemplate.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ErrorProvider_Chart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnChartView
        '
        Me.btnChartView.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnChartView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChartView.Location = New System.Drawing.Point(410, 265)
        Me.btnChartView.Name = "btnChartView"
        Me.btnChartView.Size = New System.Drawing.Size(86, 22)
        Me.btnChartView.TabIndex = 3
        Me.btnChartView.Text = "View Graph"
        Me.ToolTip1.SetToolTip(Me.btnChartView, "Set up the controls of your query results graph")
        '
        'TabControlOflChart
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.TabControlOflChart, 4)
        Me.TabControlOflChart.Controls.Add(Me.tabStyle)
        Me.TabControlOflChart.Controls.Add(Me.tabTemplate)
        Me.TabControlOflChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlOflChart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControlOflChart.Location = New System.Drawing.Point(3, 3)
        Me.TabControlOflChart.Name = "TabControlOflChart"
        Me.TabControlOflChart.SelectedIndex = 0
        Me.TabControlOflChart.Size = New System.Drawing.Size(498, 254)
        Me.TabControlOflChart.TabIndex = 0
        '
        'tabStyle
        '
        Me.tabStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabStyle.Controls.Add(Me.GroupBox1)
        Me.tabStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabStyle.Location = New System.Drawing.Point(4, 22)
        Me.tabStyle.Name = "tabStyle"
        Me.tabStyle.Size = New System.Drawing.Size(490, 228)
        Me.tabStyle.TabIndex = 3
        Me.tabStyle.Text = "Style"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optOpenSavedPG)
        Me.GroupBox1.Controls.Add(Me.optOpenGraphBasedOnQueryResult)
        Me.GroupBox1.Controls.Add(Me.optOpenSavedGraphTemplate)
        Me.GroupBox1.Controls.Add(Me.cboChartTemplate)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(454, 204)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Graph Template"
        '
        'optOpenSavedPG
        '
        Me.optOpenSavedPG.AutoSize = True
        Me.optOpenSavedPG.Location = New System.Drawing.Point(35, 73)
        Me.optOpenSavedPG.Name = "optOpenSavedPG"
        Me.optOpenSavedPG.Size = New System.Drawing.Size(165, 17)
        Me.optOpenSavedPG.TabIndex = 20
        Me.optOpenSavedPG.Text = " Open a saved graph (.pg file)"
        '
        'optOpenGraphBasedOnQueryResult
        '
        Me.optOpenGraphBasedOnQueryResult.AutoSize = True
        Me.optOpenGraphBasedOnQueryResult.Checked = True
        Me.optOpenGraphBasedOnQueryResult.Location = New System.Drawing.Point(35, 36)
        Me.optOpenGraphBasedOnQueryResult.Name = "optOpenGraphBasedOnQueryResult"
        Me.optOpenGraphBasedOnQueryResult.Size = New System.Drawing.Size(162, 17)
        Me.optOpenGraphBasedOnQueryResult.TabIndex = 13
        Me.optOpenGraphBasedOnQueryResult.TabStop = True
        Me.optOpenGraphBasedOnQueryResult.Text = " Work on current query result"
        '
        'optOpenSavedGraphTemplate
        '
        Me.optOpenSavedGraphTemplate.AutoSize = True
        Me.optOpenSavedGraphTemplate.Location = New System.Drawing.Point(35, 110)
        Me.optOpenSavedGraphTemplate.Name = "optOpenSavedGraphTemplate"
        Me.optOpenSavedGraphTemplate.Size = New System.Drawing.Size(90, 17)
        Me.optOpenSavedGraphTemplate.TabIndex = 11
        Me.optOpenSavedGraphTemplate.Text = " Use template"
        '
        'cboChartTemplate
        '
        Me.cboChartTemplate.Location = New System.Drawing.Point(52, 147)
        Me.cboChartTemplate.Name = "cboChartTemplate"
        Me.cboChartTemplate.Size = New System.Drawing.Size(367, 21)
        Me.cboChartTemplate.TabIndex = 3
        '
        'tabTemplate
        '
        Me.tabTemplate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabTemplate.Controls.Add(Me.TableLayoutPanel1)
        Me.tabTemplate.Location = New System.Drawing.Point(4, 22)
        Me.tabTemplate.Name = "tabTemplate"
        Me.tabTemplate.Size = New System.Drawing.Size(490, 228)
        Me.tabTemplate.TabIndex = 5
        Me.tabTemplate.Text = "Options"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtYAxis, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cboYAxisOptions, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtXAxis, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveChart, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cboXAxisOptions, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpenChart, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSubTitle, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSubTitleOptions, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMainTitle, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboMainTitleOptions, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboLengendLocation, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLegendSubTitle, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnReset, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClear, 3, 7)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(488, 226)
        Me.TableLayoutPanel1.TabIndex = 49
        '
        'txtYAxis
        '
        Me.txtYAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtYAxis.BackColor = System.Drawing.SystemColors.Window
        Me.txtYAxis.Location = New System.Drawing.Point(103, 93)
        Me.txtYAxis.Name = "txtYAxis"
        Me.txtYAxis.Size = New System.Drawing.Size(252, 20)
        Me.txtYAxis.TabIndex = 23
        '
        'cboYAxisOptions
        '
        Me.cboYAxisOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboYAxisOptions.BackColor = System.Drawing.SystemColors.Window
        Me.cboYAxisOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYAxisOptions.Items.AddRange(New Object() {"Fixed", "System Assigned"})
        Me.cboYAxisOptions.Location = New System.Drawing.Point(361, 92)
        Me.cboYAxisOptions.Name = "cboYAxisOptions"
        Me.cboYAxisOptions.Size = New System.Drawing.Size(114, 21)
        Me.cboYAxisOptions.TabIndex = 50
        '
        'txtXAxis
        '
        Me.txtXAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtXAxis.BackColor = System.Drawing.SystemColors.Window
        Me.txtXAxis.Location = New System.Drawing.Point(103, 65)
        Me.txtXAxis.Name = "txtXAxis"
        Me.txtXAxis.Size = New System.Drawing.Size(252, 20)
        Me.txtXAxis.TabIndex = 22
        '
        'btnSaveChart
        '
        Me.btnSaveChart.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSaveChart.Image = CType(resources.GetObject("btnSaveChart.Image"), System.Drawing.Image)
        Me.btnSaveChart.Location = New System.Drawing.Point(74, 176)
        Me.btnSaveChart.Name = "btnSaveChart"
        Me.btnSaveChart.Size = New System.Drawing.Size(23, 22)
        Me.btnSaveChart.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.btnSaveChart, "Save the template.")
        '
        'cboXAxisOptions
        '
        Me.cboXAxisOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboXAxisOptions.BackColor = System.Drawing.SystemColors.Window
        Me.cboXAxisOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXAxisOptions.Items.AddRange(New Object() {"Fixed", "System Assigned"})
        Me.cboXAxisOptions.Location = New System.Drawing.Point(361, 64)
        Me.cboXAxisOptions.Name = "cboXAxisOptions"
        Me.cboXAxisOptions.Size = New System.Drawing.Size(114, 21)
        Me.cboXAxisOptions.TabIndex = 50
        '
        'btnOpenChart
        '
        Me.btnOpenChart.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOpenChart.Image = CType(resources.GetObject("btnOpenChart.Image"), System.Drawing.Image)
        Me.btnOpenChart.Location = New System.Drawing.Point(44, 176)
        Me.btnOpenChart.Name = "btnOpenChart"
        Me.btnOpenChart.Size = New System.Drawing.Size(23, 22)
        Me.btnOpenChart.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnOpenChart, "Open a template.")
        '
        'txtSubTitle
        '
        Me.txtSubTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubTitle.Location = New System.Drawing.Point(103, 37)
        Me.txtSubTitle.Name = "txtSubTitle"
        Me.txtSubTitle.Size = New System.Drawing.Size(252, 20)
        Me.txtSubTitle.TabIndex = 21
        '
        'cboSubTitleOptions
        '
        Me.cboSubTitleOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSubTitleOptions.BackColor = System.Drawing.SystemColors.Window
        Me.cboSubTitleOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubTitleOptions.Items.AddRange(New Object() {"Fixed", "System Assigned"})
        Me.cboSubTitleOptions.Location = New System.Drawing.Point(361, 36)
        Me.cboSubTitleOptions.Name = "cboSubTitleOptions"
        Me.cboSubTitleOptions.Size = New System.Drawing.Size(114, 21)
        Me.cboSubTitleOptions.TabIndex = 50
        '
        'txtMainTitle
        '
        Me.txtMainTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMainTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtMainTitle.Location = New System.Drawing.Point(103, 9)
        Me.txtMainTitle.Name = "txtMainTitle"
        Me.txtMainTitle.Size = New System.Drawing.Size(252, 20)
        Me.txtMainTitle.TabIndex = 20
        '
        'cboMainTitleOptions
        '
        Me.cboMainTitleOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMainTitleOptions.BackColor = System.Drawing.SystemColors.Window
        Me.cboMainTitleOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMainTitleOptions.Items.AddRange(New Object() {"Fixed", "System Assigned"})
        Me.cboMainTitleOptions.Location = New System.Drawing.Point(361, 8)
        Me.cboMainTitleOptions.Name = "cboMainTitleOptions"
        Me.cboMainTitleOptions.Size = New System.Drawing.Size(114, 21)
        Me.cboMainTitleOptions.TabIndex = 49
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label11, 2)
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(44, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Main Title"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label8, 2)
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(48, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Sub Title"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLengendLocation
        '
        Me.cboLengendLocation.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboLengendLocation.BackColor = System.Drawing.SystemColors.Window
        Me.cboLengendLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLengendLocation.Items.AddRange(New Object() {"Top", "Bottom", "Left", "Right"})
        Me.cboLengendLocation.Location = New System.Drawing.Point(103, 120)
        Me.cboLengendLocation.Name = "cboLengendLocation"
        Me.cboLengendLocation.Size = New System.Drawing.Size(120, 21)
        Me.cboLengendLocation.TabIndex = 32
        '
        'txtLegendSubTitle
        '
        Me.txtLegendSubTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLegendSubTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtLegendSubTitle.Location = New System.Drawing.Point(103, 149)
        Me.txtLegendSubTitle.Name = "txtLegendSubTitle"
        Me.txtLegendSubTitle.Size = New System.Drawing.Size(252, 20)
        Me.txtLegendSubTitle.TabIndex = 29
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label13.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label13, 2)
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(61, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "X Axis"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label12, 2)
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(61, 96)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 13)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Y Axis"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label16.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label16, 2)
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(10, 124)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(87, 13)
        Me.Label16.TabIndex = 41
        Me.Label16.Text = "Legend Location"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label15.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label15, 2)
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(25, 152)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 13)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "Lengend Title"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnReset
        '
        Me.btnReset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReset.Location = New System.Drawing.Point(292, 176)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(63, 22)
        Me.btnReset.TabIndex = 34
        Me.btnReset.Text = "Reset"
        Me.ToolTip1.SetToolTip(Me.btnReset, "Reset to default")
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(361, 176)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(64, 22)
        Me.btnClear.TabIndex = 33
        Me.btnClear.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.btnClear, "Clear all setups")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(324, 265)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 22)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Close"
        '
        'ErrorProvider_Chart
        '
        Me.ErrorProvider_Chart.ContainerControl = Me
        '
        'ctxMoreOptions
        '
        Me.ctxMoreOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuInsert, Me.MenuItem2, Me.MenuItem4, Me.cmnuSetAsDefault, Me.MenuItem1, Me.MenuItem8, Me.cmnuEdit})
        '
        'cmnuInsert
        '
        Me.cmnuInsert.Index = 0
        Me.cmnuInsert.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpen, Me.cmnuSaveAs})
        Me.cmnuInsert.Text = "Add New"
        '
        'cmnuOpen
        '
        Me.cmnuOpen.Index = 0
        Me.cmnuOpen.Text = "From Existing Template"
        '
        'cmnuSaveAs
        '
        Me.cmnuSaveAs.Index = 1
        Me.cmnuSaveAs.Text = "Save current As"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRemoveFromList, Me.cmnuRemoveFile})
        Me.MenuItem2.Text = "Delete"
        '
        'cmnuRemoveFromList
        '
        Me.cmnuRemoveFromList.Index = 0
        Me.cmnuRemoveFromList.Text = "From List"
        '
        'cmnuRemoveFile
        '
        Me.cmnuRemoveFile.Index = 1
        Me.cmnuRemoveFile.Text = "From List and Delete the Template File"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'cmnuSetAsDefault
        '
        Me.cmnuSetAsDefault.Index = 3
        Me.cmnuSetAsDefault.Text = "Set As Default"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "Clear Default"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        Me.MenuItem8.Text = "-"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 6
        Me.cmnuEdit.Text = "Edit"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControlOflChart, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnChartView, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(504, 292)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'frmGraphMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(504, 292)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(510, 320)
        Me.Name = "frmGraphMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Graph"
        Me.TabControlOflChart.ResumeLayout(False)
        Me.tabStyle.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabTemplate.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.ErrorProvider_Chart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowTable
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabData As System.Windows.Forms.TabPage
    Friend WithEvents tabGraph As System.Windows.Forms.TabPage
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRed As System.Windows.Forms.TextBox
    Friend WithEvents txtGreen As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents txtYellow As System.Windows.Forms.TextBox
    Friend WithEvents PegoAll As Gigasoft.ProEssentials.Pesgo
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents StatusBarPanel0 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chkNewDataOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnDrawGreenLine As System.Windows.Forms.Button
    Friend WithEvents btnDrawYellowLine As System.Windows.Forms.Button
    Friend WithEvents btnDrawRedLine As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents btnDrawAll3Lines As System.Windows.Forms.Button
    Friend WithEvents btnMoreOptions As System.Windows.Forms.Button
    Friend WithEvents txtPumpingLevel As System.Windows.Forms.TextBox
    Friend WithEvents txtFlowRate As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecificCapacity As System.Windows.Forms.TextBox
    Friend WithEvents txtStaticWaterLevel As System.Windows.Forms.TextBox
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuSaveSC As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportDD As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuBP As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportGWE As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportGWEBPC As System.Windows.Forms.MenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents lblGrid3 As System.Windows.Forms.Label
    Friend WithEvents lblGrid2 As System.Windows.Forms.Label
    Friend WithEvents lblGrid1 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowTable))
        Me.btnClose = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel0 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabData = New System.Windows.Forms.TabPage
        Me.tabGraph = New System.Windows.Forms.TabPage
        Me.btnCalculate = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPumpingLevel = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFlowRate = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSpecificCapacity = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStaticWaterLevel = New System.Windows.Forms.TextBox
        Me.btnDrawRedLine = New System.Windows.Forms.Button
        Me.btnDrawYellowLine = New System.Windows.Forms.Button
        Me.btnDrawGreenLine = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PegoAll = New Gigasoft.ProEssentials.Pesgo
        Me.btnMoreOptions = New System.Windows.Forms.Button
        Me.ctxMoreOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuExportGWE = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuSaveSC = New System.Windows.Forms.MenuItem
        Me.cmnuExportDD = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuBP = New System.Windows.Forms.MenuItem
        Me.cmnuExportGWEBPC = New System.Windows.Forms.MenuItem
        Me.txtYellow = New System.Windows.Forms.TextBox
        Me.txtGreen = New System.Windows.Forms.TextBox
        Me.txtRed = New System.Windows.Forms.TextBox
        Me.btnDrawAll3Lines = New System.Windows.Forms.Button
        Me.chkNewDataOnly = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.lblGrid1 = New System.Windows.Forms.Label
        Me.lblGrid2 = New System.Windows.Forms.Label
        Me.lblGrid3 = New System.Windows.Forms.Label
        CType(Me.StatusBarPanel0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabData.SuspendLayout()
        Me.tabGraph.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(684, 515)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 22)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Save and Close"
        '
        'StatusBar1
        '
        Me.StatusBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusBar1.Location = New System.Drawing.Point(0, 544)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel0, Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(796, 22)
        Me.StatusBar1.TabIndex = 2
        '
        'StatusBarPanel0
        '
        Me.StatusBarPanel0.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel0.Name = "StatusBarPanel0"
        Me.StatusBarPanel0.Width = 10
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.StatusBarPanel1.Width = 759
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 10
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(412, 548)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar1.TabIndex = 4
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabData)
        Me.TabControl1.Controls.Add(Me.tabGraph)
        Me.TabControl1.ItemSize = New System.Drawing.Size(80, 18)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(776, 500)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 5
        '
        'tabData
        '
        Me.tabData.Controls.Add(Me.TableLayoutPanel1)
        Me.tabData.Location = New System.Drawing.Point(4, 22)
        Me.tabData.Name = "tabData"
        Me.tabData.Size = New System.Drawing.Size(768, 474)
        Me.tabData.TabIndex = 0
        Me.tabData.Text = "Data"
        '
        'tabGraph
        '
        Me.tabGraph.Controls.Add(Me.btnCalculate)
        Me.tabGraph.Controls.Add(Me.Label5)
        Me.tabGraph.Controls.Add(Me.txtPumpingLevel)
        Me.tabGraph.Controls.Add(Me.Label4)
        Me.tabGraph.Controls.Add(Me.txtFlowRate)
        Me.tabGraph.Controls.Add(Me.Label3)
        Me.tabGraph.Controls.Add(Me.txtSpecificCapacity)
        Me.tabGraph.Controls.Add(Me.Label2)
        Me.tabGraph.Controls.Add(Me.txtStaticWaterLevel)
        Me.tabGraph.Controls.Add(Me.btnDrawRedLine)
        Me.tabGraph.Controls.Add(Me.btnDrawYellowLine)
        Me.tabGraph.Controls.Add(Me.btnDrawGreenLine)
        Me.tabGraph.Controls.Add(Me.GroupBox1)
        Me.tabGraph.Controls.Add(Me.btnMoreOptions)
        Me.tabGraph.Controls.Add(Me.txtYellow)
        Me.tabGraph.Controls.Add(Me.txtGreen)
        Me.tabGraph.Controls.Add(Me.txtRed)
        Me.tabGraph.Controls.Add(Me.btnDrawAll3Lines)
        Me.tabGraph.Location = New System.Drawing.Point(4, 22)
        Me.tabGraph.Name = "tabGraph"
        Me.tabGraph.Size = New System.Drawing.Size(768, 474)
        Me.tabGraph.TabIndex = 1
        Me.tabGraph.Text = "Graph"
        '
        'btnCalculate
        '
        Me.btnCalculate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCalculate.Location = New System.Drawing.Point(455, 444)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(24, 20)
        Me.btnCalculate.TabIndex = 63
        Me.btnCalculate.Text = "="
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(359, 444)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 13)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Pumping Level )"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPumpingLevel
        '
        Me.txtPumpingLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPumpingLevel.Location = New System.Drawing.Point(307, 444)
        Me.txtPumpingLevel.MaxLength = 20
        Me.txtPumpingLevel.Name = "txtPumpingLevel"
        Me.txtPumpingLevel.Size = New System.Drawing.Size(44, 20)
        Me.txtPumpingLevel.TabIndex = 61
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(64, 444)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "Flow Rate / "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFlowRate
        '
        Me.txtFlowRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtFlowRate.Location = New System.Drawing.Point(12, 444)
        Me.txtFlowRate.MaxLength = 20
        Me.txtFlowRate.Name = "txtFlowRate"
        Me.txtFlowRate.Size = New System.Drawing.Size(44, 20)
        Me.txtFlowRate.TabIndex = 59
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(562, 444)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 20)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Specific Capacity"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSpecificCapacity
        '
        Me.txtSpecificCapacity.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSpecificCapacity.Location = New System.Drawing.Point(488, 444)
        Me.txtSpecificCapacity.MaxLength = 20
        Me.txtSpecificCapacity.Name = "txtSpecificCapacity"
        Me.txtSpecificCapacity.Size = New System.Drawing.Size(68, 20)
        Me.txtSpecificCapacity.TabIndex = 57
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(189, 444)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "( Static Water Level -"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStaticWaterLevel
        '
        Me.txtStaticWaterLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtStaticWaterLevel.Location = New System.Drawing.Point(140, 444)
        Me.txtStaticWaterLevel.MaxLength = 20
        Me.txtStaticWaterLevel.Name = "txtStaticWaterLevel"
        Me.txtStaticWaterLevel.Size = New System.Drawing.Size(44, 20)
        Me.txtStaticWaterLevel.TabIndex = 55
        '
        'btnDrawRedLine
        '
        Me.btnDrawRedLine.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDrawRedLine.Location = New System.Drawing.Point(448, 14)
        Me.btnDrawRedLine.Name = "btnDrawRedLine"
        Me.btnDrawRedLine.Size = New System.Drawing.Size(104, 22)
        Me.btnDrawRedLine.TabIndex = 54
        Me.btnDrawRedLine.Text = "Draw Red Line"
        '
        'btnDrawYellowLine
        '
        Me.btnDrawYellowLine.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDrawYellowLine.ForeColor = System.Drawing.Color.Yellow
        Me.btnDrawYellowLine.Location = New System.Drawing.Point(264, 14)
        Me.btnDrawYellowLine.Name = "btnDrawYellowLine"
        Me.btnDrawYellowLine.Size = New System.Drawing.Size(104, 22)
        Me.btnDrawYellowLine.TabIndex = 53
        Me.btnDrawYellowLine.Text = "Draw Yellow Line"
        '
        'btnDrawGreenLine
        '
        Me.btnDrawGreenLine.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDrawGreenLine.ForeColor = System.Drawing.Color.FromArgb(0, 192, 0)
        Me.btnDrawGreenLine.Location = New System.Drawing.Point(84, 14)
        Me.btnDrawGreenLine.Name = "btnDrawGreenLine"
        Me.btnDrawGreenLine.Size = New System.Drawing.Size(104, 22)
        Me.btnDrawGreenLine.TabIndex = 52
        Me.btnDrawGreenLine.Text = "Draw Green Line"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.PegoAll)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(744, 380)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        '
        'PegoAll
        '
        Me.PegoAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PegoAll.Location = New System.Drawing.Point(5, 11)
        Me.PegoAll.Name = "PegoAll"
        Me.PegoAll.Size = New System.Drawing.Size(735, 361)
        Me.PegoAll.TabIndex = 0
        Me.PegoAll.Text = "PegoAll"
        '
        'btnMoreOptions
        '
        Me.btnMoreOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMoreOptions.ContextMenu = Me.ctxMoreOptions
        Me.btnMoreOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMoreOptions.Location = New System.Drawing.Point(664, 444)
        Me.btnMoreOptions.Name = "btnMoreOptions"
        Me.btnMoreOptions.Size = New System.Drawing.Size(88, 22)
        Me.btnMoreOptions.TabIndex = 50
        Me.btnMoreOptions.Text = "More Options"
        '
        'ctxMoreOptions
        '
        Me.ctxMoreOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuExportGWE, Me.MenuItem2, Me.cmnuSaveSC, Me.cmnuExportDD, Me.MenuItem1, Me.cmnuBP, Me.cmnuExportGWEBPC})
        '
        'cmnuExportGWE
        '
        Me.cmnuExportGWE.Index = 0
        Me.cmnuExportGWE.Text = "Save GWE as a table"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'cmnuSaveSC
        '
        Me.cmnuSaveSC.Index = 2
        Me.cmnuSaveSC.Text = "Save Specific Capacity"
        '
        'cmnuExportDD
        '
        Me.cmnuExportDD.Index = 3
        Me.cmnuExportDD.Text = "Save Drawdown as a table"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'cmnuBP
        '
        Me.cmnuBP.Index = 5
        Me.cmnuBP.Text = "Load BP data"
        '
        'cmnuExportGWEBPC
        '
        Me.cmnuExportGWEBPC.Index = 6
        Me.cmnuExportGWEBPC.Text = "Save GWE-BPc as a table"
        '
        'txtYellow
        '
        Me.txtYellow.Location = New System.Drawing.Point(196, 16)
        Me.txtYellow.Name = "txtYellow"
        Me.txtYellow.Size = New System.Drawing.Size(60, 20)
        Me.txtYellow.TabIndex = 5
        Me.txtYellow.Text = "10"
        '
        'txtGreen
        '
        Me.txtGreen.Location = New System.Drawing.Point(16, 16)
        Me.txtGreen.MaxLength = 20
        Me.txtGreen.Name = "txtGreen"
        Me.txtGreen.Size = New System.Drawing.Size(60, 20)
        Me.txtGreen.TabIndex = 3
        Me.txtGreen.Text = "20"
        '
        'txtRed
        '
        Me.txtRed.Location = New System.Drawing.Point(380, 16)
        Me.txtRed.Name = "txtRed"
        Me.txtRed.Size = New System.Drawing.Size(60, 20)
        Me.txtRed.TabIndex = 1
        Me.txtRed.Text = "5"
        '
        'btnDrawAll3Lines
        '
        Me.btnDrawAll3Lines.Image = CType(resources.GetObject("btnDrawAll3Lines.Image"), System.Drawing.Image)
        Me.btnDrawAll3Lines.Location = New System.Drawing.Point(560, 12)
        Me.btnDrawAll3Lines.Name = "btnDrawAll3Lines"
        Me.btnDrawAll3Lines.Size = New System.Drawing.Size(24, 24)
        Me.btnDrawAll3Lines.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.btnDrawAll3Lines, "Click here to refresh the graph")
        '
        'chkNewDataOnly
        '
        Me.chkNewDataOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkNewDataOnly.Checked = True
        Me.chkNewDataOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNewDataOnly.Location = New System.Drawing.Point(404, 519)
        Me.chkNewDataOnly.Name = "chkNewDataOnly"
        Me.chkNewDataOnly.Size = New System.Drawing.Size(184, 16)
        Me.chkNewDataOnly.TabIndex = 8
        Me.chkNewDataOnly.Text = " Show new imported data only"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(12, 516)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Sample Location"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLocation
        '
        Me.cboLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Location = New System.Drawing.Point(109, 514)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(195, 21)
        Me.cboLocation.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(628, 515)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 22)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblGrid3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblGrid2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblGrid1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(768, 474)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(5, 37)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(247, 420)
        Me.DataGridView1.TabIndex = 0
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(260, 37)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(247, 420)
        Me.DataGridView2.TabIndex = 1
        '
        'DataGridView3
        '
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.Location = New System.Drawing.Point(515, 37)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(248, 420)
        Me.DataGridView3.TabIndex = 2
        '
        'lblGrid1
        '
        Me.lblGrid1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGrid1.AutoSize = True
        Me.lblGrid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrid1.Location = New System.Drawing.Point(5, 10)
        Me.lblGrid1.Name = "lblGrid1"
        Me.lblGrid1.Size = New System.Drawing.Size(96, 13)
        Me.lblGrid1.TabIndex = 3
        Me.lblGrid1.Text = "New imported data"
        '
        'lblGrid2
        '
        Me.lblGrid2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGrid2.AutoSize = True
        Me.lblGrid2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrid2.Location = New System.Drawing.Point(260, 10)
        Me.lblGrid2.Name = "lblGrid2"
        Me.lblGrid2.Size = New System.Drawing.Size(140, 13)
        Me.lblGrid2.TabIndex = 4
        Me.lblGrid2.Text = "GWE data in GEMS dataset"
        '
        'lblGrid3
        '
        Me.lblGrid3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGrid3.AutoSize = True
        Me.lblGrid3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrid3.Location = New System.Drawing.Point(515, 10)
        Me.lblGrid3.Name = "lblGrid3"
        Me.lblGrid3.Size = New System.Drawing.Size(128, 13)
        Me.lblGrid3.TabIndex = 5
        Me.lblGrid3.Text = "FR data in GEMS dataset"
        '
        'frmShowTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboLocation)
        Me.Controls.Add(Me.chkNewDataOnly)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmShowTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Review"
        CType(Me.StatusBarPanel0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabData.ResumeLayout(False)
        Me.tabGraph.ResumeLayout(False)
        Me.tabGraph.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

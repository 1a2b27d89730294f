<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormatting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents lstAllFields As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnFont1 As System.Windows.Forms.Button
    Friend WithEvents btnColor1 As System.Windows.Forms.Button
    Friend WithEvents txtCondition1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCondition2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCondition3 As System.Windows.Forms.TextBox
    Friend WithEvents lblCondition1 As System.Windows.Forms.Label
    Friend WithEvents lblCondition2 As System.Windows.Forms.Label
    Friend WithEvents lblCondition3 As System.Windows.Forms.Label
    Friend WithEvents btnFontColor1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optCondition1 As System.Windows.Forms.RadioButton
    Friend WithEvents optCondition3 As System.Windows.Forms.RadioButton
    Friend WithEvents optCondition2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblStandard As System.Windows.Forms.Label
    Friend WithEvents ctxShowType As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuDataType As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lstRowHeadings As System.Windows.Forms.ListBox
    Friend WithEvents lblCondition4 As System.Windows.Forms.Label
    Friend WithEvents txtCondition4 As System.Windows.Forms.TextBox
    Friend WithEvents optCondition4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblCondition6 As System.Windows.Forms.Label
    Friend WithEvents txtCondition6 As System.Windows.Forms.TextBox
    Friend WithEvents optCondition6 As System.Windows.Forms.RadioButton
    Friend WithEvents lblCondition5 As System.Windows.Forms.Label
    Friend WithEvents txtCondition5 As System.Windows.Forms.TextBox
    Friend WithEvents optCondition5 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstColumnHeadings As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFormatting))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.lstAllFields = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.btnFont1 = New System.Windows.Forms.Button
        Me.btnColor1 = New System.Windows.Forms.Button
        Me.txtCondition1 = New System.Windows.Forms.TextBox
        Me.txtCondition2 = New System.Windows.Forms.TextBox
        Me.txtCondition3 = New System.Windows.Forms.TextBox
        Me.lblCondition1 = New System.Windows.Forms.Label
        Me.lblCondition2 = New System.Windows.Forms.Label
        Me.lblCondition3 = New System.Windows.Forms.Label
        Me.btnFontColor1 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblCondition6 = New System.Windows.Forms.Label
        Me.txtCondition6 = New System.Windows.Forms.TextBox
        Me.optCondition6 = New System.Windows.Forms.RadioButton
        Me.lblCondition5 = New System.Windows.Forms.Label
        Me.txtCondition5 = New System.Windows.Forms.TextBox
        Me.optCondition5 = New System.Windows.Forms.RadioButton
        Me.lblCondition4 = New System.Windows.Forms.Label
        Me.txtCondition4 = New System.Windows.Forms.TextBox
        Me.optCondition4 = New System.Windows.Forms.RadioButton
        Me.optCondition1 = New System.Windows.Forms.RadioButton
        Me.optCondition2 = New System.Windows.Forms.RadioButton
        Me.optCondition3 = New System.Windows.Forms.RadioButton
        Me.lblStandard = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ctxShowType = New System.Windows.Forms.ContextMenu
        Me.cmnuDataType = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lstRowHeadings = New System.Windows.Forms.ListBox
        Me.lstColumnHeadings = New System.Windows.Forms.ListBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(321, 345)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(54, 22)
        Me.btnCancel.TabIndex = 110
        Me.btnCancel.Text = "Cancel"
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnFinish.Enabled = False
        Me.btnFinish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFinish.Location = New System.Drawing.Point(501, 345)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(54, 22)
        Me.btnFinish.TabIndex = 109
        Me.btnFinish.Text = "Finish"
        '
        'btnBack
        '
        Me.btnBack.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(381, 345)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(54, 22)
        Me.btnBack.TabIndex = 108
        Me.btnBack.Text = "< Back"
        '
        'btnNext
        '
        Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(441, 345)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(54, 22)
        Me.btnNext.TabIndex = 107
        Me.btnNext.Text = "Next >"
        '
        'lstAllFields
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstAllFields, 2)
        Me.lstAllFields.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstAllFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllFields.Location = New System.Drawing.Point(123, 3)
        Me.lstAllFields.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lstAllFields.Name = "lstAllFields"
        Me.lstAllFields.Size = New System.Drawing.Size(192, 108)
        Me.lstAllFields.TabIndex = 93
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Location = New System.Drawing.Point(67, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 16)
        Me.Label2.TabIndex = 95
        Me.Label2.Text = "All Fields"
        '
        'FontDialog1
        '
        Me.FontDialog1.AllowScriptChange = False
        Me.FontDialog1.FontMustExist = True
        Me.FontDialog1.ShowColor = True
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 370)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(564, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 112
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 10
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 544
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 10
        '
        'btnFont1
        '
        Me.btnFont1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFont1.Location = New System.Drawing.Point(111, 164)
        Me.btnFont1.Margin = New System.Windows.Forms.Padding(1)
        Me.btnFont1.Name = "btnFont1"
        Me.btnFont1.Size = New System.Drawing.Size(68, 22)
        Me.btnFont1.TabIndex = 113
        Me.btnFont1.Text = "Font"
        '
        'btnColor1
        '
        Me.btnColor1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnColor1.Location = New System.Drawing.Point(309, 164)
        Me.btnColor1.Margin = New System.Windows.Forms.Padding(1)
        Me.btnColor1.Name = "btnColor1"
        Me.btnColor1.Size = New System.Drawing.Size(68, 22)
        Me.btnColor1.TabIndex = 114
        Me.btnColor1.Text = "Fill Color"
        '
        'txtCondition1
        '
        Me.txtCondition1.AllowDrop = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtCondition1, 3)
        Me.txtCondition1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCondition1.Location = New System.Drawing.Point(111, 1)
        Me.txtCondition1.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCondition1.Multiline = True
        Me.txtCondition1.Name = "txtCondition1"
        Me.txtCondition1.Size = New System.Drawing.Size(429, 24)
        Me.txtCondition1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCondition1, "Please follow SQL syntax")
        '
        'txtCondition2
        '
        Me.txtCondition2.AllowDrop = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtCondition2, 3)
        Me.txtCondition2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCondition2.Location = New System.Drawing.Point(111, 27)
        Me.txtCondition2.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCondition2.Multiline = True
        Me.txtCondition2.Name = "txtCondition2"
        Me.txtCondition2.Size = New System.Drawing.Size(429, 24)
        Me.txtCondition2.TabIndex = 1
        '
        'txtCondition3
        '
        Me.txtCondition3.AllowDrop = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtCondition3, 3)
        Me.txtCondition3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCondition3.Location = New System.Drawing.Point(111, 53)
        Me.txtCondition3.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCondition3.Multiline = True
        Me.txtCondition3.Name = "txtCondition3"
        Me.txtCondition3.Size = New System.Drawing.Size(429, 24)
        Me.txtCondition3.TabIndex = 2
        '
        'lblCondition1
        '
        Me.lblCondition1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCondition1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCondition1.Location = New System.Drawing.Point(31, 2)
        Me.lblCondition1.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCondition1.Name = "lblCondition1"
        Me.lblCondition1.Size = New System.Drawing.Size(78, 22)
        Me.lblCondition1.TabIndex = 122
        Me.lblCondition1.Text = "Condition1"
        Me.lblCondition1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCondition1, "Double click to reset")
        '
        'lblCondition2
        '
        Me.lblCondition2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCondition2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCondition2.Location = New System.Drawing.Point(31, 28)
        Me.lblCondition2.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCondition2.Name = "lblCondition2"
        Me.lblCondition2.Size = New System.Drawing.Size(78, 22)
        Me.lblCondition2.TabIndex = 123
        Me.lblCondition2.Text = "Condition2"
        Me.lblCondition2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCondition3
        '
        Me.lblCondition3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCondition3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCondition3.Location = New System.Drawing.Point(31, 54)
        Me.lblCondition3.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCondition3.Name = "lblCondition3"
        Me.lblCondition3.Size = New System.Drawing.Size(78, 22)
        Me.lblCondition3.TabIndex = 124
        Me.lblCondition3.Text = "Condition3"
        Me.lblCondition3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFontColor1
        '
        Me.btnFontColor1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFontColor1.Location = New System.Drawing.Point(212, 164)
        Me.btnFontColor1.Margin = New System.Windows.Forms.Padding(1)
        Me.btnFontColor1.Name = "btnFontColor1"
        Me.btnFontColor1.Size = New System.Drawing.Size(68, 22)
        Me.btnFontColor1.TabIndex = 125
        Me.btnFontColor1.Text = "Font Color"
        '
        'GroupBox2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBox2, 8)
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(8, 125)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(547, 214)
        Me.GroupBox2.TabIndex = 128
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Conditional Formatting"
        '
        'lblCondition6
        '
        Me.lblCondition6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCondition6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCondition6.Location = New System.Drawing.Point(31, 132)
        Me.lblCondition6.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCondition6.Name = "lblCondition6"
        Me.lblCondition6.Size = New System.Drawing.Size(78, 22)
        Me.lblCondition6.TabIndex = 135
        Me.lblCondition6.Text = "Condition6"
        Me.lblCondition6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCondition6
        '
        Me.txtCondition6.AllowDrop = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtCondition6, 3)
        Me.txtCondition6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCondition6.Location = New System.Drawing.Point(111, 131)
        Me.txtCondition6.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCondition6.Multiline = True
        Me.txtCondition6.Name = "txtCondition6"
        Me.txtCondition6.Size = New System.Drawing.Size(429, 24)
        Me.txtCondition6.TabIndex = 134
        '
        'optCondition6
        '
        Me.optCondition6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optCondition6.Location = New System.Drawing.Point(10, 133)
        Me.optCondition6.Margin = New System.Windows.Forms.Padding(1)
        Me.optCondition6.Name = "optCondition6"
        Me.optCondition6.Size = New System.Drawing.Size(19, 20)
        Me.optCondition6.TabIndex = 133
        '
        'lblCondition5
        '
        Me.lblCondition5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCondition5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCondition5.Location = New System.Drawing.Point(31, 106)
        Me.lblCondition5.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCondition5.Name = "lblCondition5"
        Me.lblCondition5.Size = New System.Drawing.Size(78, 22)
        Me.lblCondition5.TabIndex = 132
        Me.lblCondition5.Text = "Condition5"
        Me.lblCondition5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCondition5
        '
        Me.txtCondition5.AllowDrop = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtCondition5, 3)
        Me.txtCondition5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCondition5.Location = New System.Drawing.Point(111, 105)
        Me.txtCondition5.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCondition5.Multiline = True
        Me.txtCondition5.Name = "txtCondition5"
        Me.txtCondition5.Size = New System.Drawing.Size(429, 24)
        Me.txtCondition5.TabIndex = 131
        '
        'optCondition5
        '
        Me.optCondition5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optCondition5.Location = New System.Drawing.Point(10, 107)
        Me.optCondition5.Margin = New System.Windows.Forms.Padding(1)
        Me.optCondition5.Name = "optCondition5"
        Me.optCondition5.Size = New System.Drawing.Size(19, 20)
        Me.optCondition5.TabIndex = 130
        '
        'lblCondition4
        '
        Me.lblCondition4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCondition4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCondition4.Location = New System.Drawing.Point(31, 80)
        Me.lblCondition4.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCondition4.Name = "lblCondition4"
        Me.lblCondition4.Size = New System.Drawing.Size(78, 22)
        Me.lblCondition4.TabIndex = 129
        Me.lblCondition4.Text = "Condition4"
        Me.lblCondition4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCondition4
        '
        Me.txtCondition4.AllowDrop = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtCondition4, 3)
        Me.txtCondition4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCondition4.Location = New System.Drawing.Point(111, 79)
        Me.txtCondition4.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCondition4.Multiline = True
        Me.txtCondition4.Name = "txtCondition4"
        Me.txtCondition4.Size = New System.Drawing.Size(429, 24)
        Me.txtCondition4.TabIndex = 128
        '
        'optCondition4
        '
        Me.optCondition4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optCondition4.Location = New System.Drawing.Point(10, 81)
        Me.optCondition4.Margin = New System.Windows.Forms.Padding(1)
        Me.optCondition4.Name = "optCondition4"
        Me.optCondition4.Size = New System.Drawing.Size(19, 20)
        Me.optCondition4.TabIndex = 127
        '
        'optCondition1
        '
        Me.optCondition1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optCondition1.Checked = True
        Me.optCondition1.Location = New System.Drawing.Point(10, 3)
        Me.optCondition1.Margin = New System.Windows.Forms.Padding(1)
        Me.optCondition1.Name = "optCondition1"
        Me.optCondition1.Size = New System.Drawing.Size(19, 20)
        Me.optCondition1.TabIndex = 0
        Me.optCondition1.TabStop = True
        '
        'optCondition2
        '
        Me.optCondition2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optCondition2.Location = New System.Drawing.Point(10, 29)
        Me.optCondition2.Margin = New System.Windows.Forms.Padding(1)
        Me.optCondition2.Name = "optCondition2"
        Me.optCondition2.Size = New System.Drawing.Size(19, 20)
        Me.optCondition2.TabIndex = 1
        '
        'optCondition3
        '
        Me.optCondition3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optCondition3.Location = New System.Drawing.Point(10, 55)
        Me.optCondition3.Margin = New System.Windows.Forms.Padding(1)
        Me.optCondition3.Name = "optCondition3"
        Me.optCondition3.Size = New System.Drawing.Size(19, 20)
        Me.optCondition3.TabIndex = 2
        '
        'lblStandard
        '
        Me.lblStandard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStandard.Location = New System.Drawing.Point(33, 167)
        Me.lblStandard.Name = "lblStandard"
        Me.lblStandard.Size = New System.Drawing.Size(64, 16)
        Me.lblStandard.TabIndex = 126
        Me.lblStandard.Text = "standard"
        Me.lblStandard.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(34, 344)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(1)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 130
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(6, 344)
        Me.btnOpen.Margin = New System.Windows.Forms.Padding(1)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 129
        '
        'ctxShowType
        '
        Me.ctxShowType.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDataType})
        '
        'cmnuDataType
        '
        Me.cmnuDataType.Index = 0
        Me.cmnuDataType.Text = "Data Type: "
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 4)
        Me.Label1.Location = New System.Drawing.Point(321, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(234, 50)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "The condition should follow SQL syntax, please pay attention to field's DataType"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 167)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(22, 16)
        Me.ProgressBar1.TabIndex = 132
        Me.ProgressBar1.Visible = False
        '
        'lstRowHeadings
        '
        Me.lstRowHeadings.AllowDrop = True
        Me.lstRowHeadings.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lstRowHeadings.Location = New System.Drawing.Point(136, 347)
        Me.lstRowHeadings.Name = "lstRowHeadings"
        Me.lstRowHeadings.Size = New System.Drawing.Size(96, 17)
        Me.lstRowHeadings.TabIndex = 133
        Me.lstRowHeadings.TabStop = False
        Me.lstRowHeadings.Visible = False
        '
        'lstColumnHeadings
        '
        Me.lstColumnHeadings.AllowDrop = True
        Me.lstColumnHeadings.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lstColumnHeadings.Location = New System.Drawing.Point(252, 347)
        Me.lstColumnHeadings.Name = "lstColumnHeadings"
        Me.lstColumnHeadings.Size = New System.Drawing.Size(63, 17)
        Me.lstColumnHeadings.TabIndex = 134
        Me.lstColumnHeadings.TabStop = False
        Me.lstColumnHeadings.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 10
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSave, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBack, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAllFields, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpen, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNext, 7, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFinish, 8, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstColumnHeadings, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstRowHeadings, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 5, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(564, 370)
        Me.TableLayoutPanel1.TabIndex = 135
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.48837!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.55814!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.95349!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblCondition6, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.optCondition6, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnFont1, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.optCondition5, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnFontColor1, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.optCondition4, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnColor1, 4, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.optCondition3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.optCondition2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.optCondition1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCondition5, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCondition1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ProgressBar1, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCondition2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblStandard, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCondition3, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCondition4, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCondition1, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCondition2, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCondition3, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCondition4, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCondition5, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCondition6, 2, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(541, 195)
        Me.TableLayoutPanel2.TabIndex = 136
        '
        'frmFormatting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(564, 392)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(580, 430)
        Me.Name = "frmFormatting"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Formatting Pivot Data"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

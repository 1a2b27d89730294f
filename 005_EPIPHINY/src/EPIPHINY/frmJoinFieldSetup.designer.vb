Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJoinFieldSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpJoin As System.Windows.Forms.GroupBox
    Friend WithEvents optRightJoin As System.Windows.Forms.RadioButton
    Friend WithEvents optLeftJoin As System.Windows.Forms.RadioButton
    Friend WithEvents optStdJoin As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnSetJoinFields As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboJoinFieldB As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboTableB As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboJoinFieldA As System.Windows.Forms.ComboBox
    Friend WithEvents cboTableA As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer_Inside As System.Windows.Forms.SplitContainer
    Friend WithEvents btnOpenTemplate As System.Windows.Forms.Button
    Friend WithEvents btnSaveTemplate As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lstJoinFields As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJoinFieldSetup))
        Me.grpJoin = New System.Windows.Forms.GroupBox()
        Me.optRightJoin = New System.Windows.Forms.RadioButton()
        Me.optLeftJoin = New System.Windows.Forms.RadioButton()
        Me.optStdJoin = New System.Windows.Forms.RadioButton()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSetJoinFields = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstJoinFields = New System.Windows.Forms.ListBox()
        Me.cboTableA = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboJoinFieldA = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboTableB = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboJoinFieldB = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOpenTemplate = New System.Windows.Forms.Button()
        Me.btnSaveTemplate = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer_Inside = New System.Windows.Forms.SplitContainer()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpJoin.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer_Inside.Panel1.SuspendLayout()
        Me.SplitContainer_Inside.Panel2.SuspendLayout()
        Me.SplitContainer_Inside.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpJoin
        '
        Me.grpJoin.Controls.Add(Me.optRightJoin)
        Me.grpJoin.Controls.Add(Me.optLeftJoin)
        Me.grpJoin.Controls.Add(Me.optStdJoin)
        Me.grpJoin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpJoin.Location = New System.Drawing.Point(0, 0)
        Me.grpJoin.Name = "grpJoin"
        Me.grpJoin.Size = New System.Drawing.Size(520, 116)
        Me.grpJoin.TabIndex = 0
        Me.grpJoin.TabStop = False
        Me.grpJoin.Text = "Join options"
        '
        'optRightJoin
        '
        Me.optRightJoin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optRightJoin.AutoSize = True
        Me.ErrorProvider1.SetIconAlignment(Me.optRightJoin, System.Windows.Forms.ErrorIconAlignment.TopLeft)
        Me.optRightJoin.Location = New System.Drawing.Point(14, 82)
        Me.optRightJoin.Name = "optRightJoin"
        Me.optRightJoin.Size = New System.Drawing.Size(499, 17)
        Me.optRightJoin.TabIndex = 2
        Me.optRightJoin.Text = "Include all records from TableB and only those records from TableA where the joined fields are equal."
        '
        'optLeftJoin
        '
        Me.optLeftJoin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optLeftJoin.AutoSize = True
        Me.ErrorProvider1.SetIconAlignment(Me.optLeftJoin, System.Windows.Forms.ErrorIconAlignment.TopLeft)
        Me.optLeftJoin.Location = New System.Drawing.Point(14, 50)
        Me.optLeftJoin.Name = "optLeftJoin"
        Me.optLeftJoin.Size = New System.Drawing.Size(499, 17)
        Me.optLeftJoin.TabIndex = 1
        Me.optLeftJoin.Text = "Include all records from TableA and only those records from TableB where the joined fields are equal."
        '
        'optStdJoin
        '
        Me.optStdJoin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optStdJoin.AutoSize = True
        Me.optStdJoin.Checked = True
        Me.ErrorProvider1.SetIconAlignment(Me.optStdJoin, System.Windows.Forms.ErrorIconAlignment.TopLeft)
        Me.optStdJoin.Location = New System.Drawing.Point(14, 18)
        Me.optStdJoin.Name = "optStdJoin"
        Me.optStdJoin.Size = New System.Drawing.Size(344, 17)
        Me.optStdJoin.TabIndex = 0
        Me.optStdJoin.TabStop = True
        Me.optStdJoin.Text = "Only include rows where the joined fields from both tables are equal."
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 372)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(524, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 114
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
        Me.stpMessage.Width = 476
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
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel2.SetColumnSpan(Me.btnOK, 2)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(454, 98)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(63, 22)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Next"
        Me.ToolTip1.SetToolTip(Me.btnOK, "Select other fields to show up in the query result table")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel2.SetColumnSpan(Me.btnCancel, 2)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(454, 68)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnSetJoinFields
        '
        Me.btnSetJoinFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetJoinFields.Image = CType(resources.GetObject("btnSetJoinFields.Image"), System.Drawing.Image)
        Me.btnSetJoinFields.Location = New System.Drawing.Point(373, 35)
        Me.btnSetJoinFields.Name = "btnSetJoinFields"
        Me.btnSetJoinFields.Size = New System.Drawing.Size(22, 22)
        Me.btnSetJoinFields.TabIndex = 109
        Me.ToolTip1.SetToolTip(Me.btnSetJoinFields, "Set Join field")
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(373, 65)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(22, 22)
        Me.btnRemove.TabIndex = 108
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Remove Join field")
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(13, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "  Joined fields"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstJoinFields
        '
        Me.lstJoinFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstJoinFields.Location = New System.Drawing.Point(13, 33)
        Me.lstJoinFields.Name = "lstJoinFields"
        Me.TableLayoutPanel2.SetRowSpan(Me.lstJoinFields, 5)
        Me.lstJoinFields.Size = New System.Drawing.Size(354, 82)
        Me.lstJoinFields.TabIndex = 110
        '
        'cboTableA
        '
        Me.cboTableA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboTableA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider1.SetIconAlignment(Me.cboTableA, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.cboTableA.Location = New System.Drawing.Point(13, 33)
        Me.cboTableA.Name = "cboTableA"
        Me.cboTableA.Size = New System.Drawing.Size(234, 21)
        Me.cboTableA.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(273, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(234, 13)
        Me.Label3.TabIndex = 108
        Me.Label3.Text = "  Join Field"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboJoinFieldA
        '
        Me.cboJoinFieldA.AllowDrop = True
        Me.cboJoinFieldA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboJoinFieldA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider1.SetIconAlignment(Me.cboJoinFieldA, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.cboJoinFieldA.Location = New System.Drawing.Point(13, 83)
        Me.cboJoinFieldA.Name = "cboJoinFieldA"
        Me.cboJoinFieldA.Size = New System.Drawing.Size(234, 21)
        Me.cboJoinFieldA.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(273, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(234, 13)
        Me.Label4.TabIndex = 106
        Me.Label4.Text = "  Join with Right Table B"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(13, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(234, 13)
        Me.Label6.TabIndex = 112
        Me.Label6.Text = "  Join Field"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTableB
        '
        Me.cboTableB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboTableB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider1.SetIconAlignment(Me.cboTableB, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.cboTableB.Location = New System.Drawing.Point(273, 33)
        Me.cboTableB.Name = "cboTableB"
        Me.cboTableB.Size = New System.Drawing.Size(234, 21)
        Me.cboTableB.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cboTableB, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboJoinFieldB, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cboJoinFieldA, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cboTableA, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 1, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(520, 116)
        Me.TableLayoutPanel1.TabIndex = 113
        '
        'cboJoinFieldB
        '
        Me.cboJoinFieldB.AllowDrop = True
        Me.cboJoinFieldB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboJoinFieldB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider1.SetIconAlignment(Me.cboJoinFieldB, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.cboJoinFieldB.Location = New System.Drawing.Point(273, 83)
        Me.cboJoinFieldB.Name = "cboJoinFieldB"
        Me.cboJoinFieldB.Size = New System.Drawing.Size(234, 21)
        Me.cboJoinFieldB.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(13, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(234, 13)
        Me.Label5.TabIndex = 110
        Me.Label5.Text = "  Left Table A"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnOpenTemplate, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSaveTemplate, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnOK, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lstJoinFields, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSetJoinFields, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRemove, 2, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(520, 124)
        Me.TableLayoutPanel2.TabIndex = 111
        '
        'btnOpenTemplate
        '
        Me.btnOpenTemplate.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOpenTemplate.Image = CType(resources.GetObject("btnOpenTemplate.Image"), System.Drawing.Image)
        Me.btnOpenTemplate.Location = New System.Drawing.Point(463, 4)
        Me.btnOpenTemplate.Name = "btnOpenTemplate"
        Me.btnOpenTemplate.Size = New System.Drawing.Size(24, 22)
        Me.btnOpenTemplate.TabIndex = 19
        Me.btnOpenTemplate.TabStop = False
        '
        'btnSaveTemplate
        '
        Me.btnSaveTemplate.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSaveTemplate.Image = CType(resources.GetObject("btnSaveTemplate.Image"), System.Drawing.Image)
        Me.btnSaveTemplate.Location = New System.Drawing.Point(494, 4)
        Me.btnSaveTemplate.Name = "btnSaveTemplate"
        Me.btnSaveTemplate.Size = New System.Drawing.Size(23, 22)
        Me.btnSaveTemplate.TabIndex = 20
        Me.btnSaveTemplate.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer_Inside)
        Me.SplitContainer1.Size = New System.Drawing.Size(524, 372)
        Me.SplitContainer1.SplitterDistance = 120
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 115
        '
        'SplitContainer_Inside
        '
        Me.SplitContainer_Inside.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_Inside.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_Inside.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_Inside.IsSplitterFixed = True
        Me.SplitContainer_Inside.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_Inside.Name = "SplitContainer_Inside"
        Me.SplitContainer_Inside.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_Inside.Panel1
        '
        Me.SplitContainer_Inside.Panel1.Controls.Add(Me.grpJoin)
        '
        'SplitContainer_Inside.Panel2
        '
        Me.SplitContainer_Inside.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer_Inside.Size = New System.Drawing.Size(524, 250)
        Me.SplitContainer_Inside.SplitterDistance = 120
        Me.SplitContainer_Inside.SplitterWidth = 2
        Me.SplitContainer_Inside.TabIndex = 0
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmJoinFieldSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(524, 394)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(540, 430)
        Me.Name = "frmJoinFieldSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup Join Relation"
        Me.grpJoin.ResumeLayout(False)
        Me.grpJoin.PerformLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer_Inside.Panel1.ResumeLayout(False)
        Me.SplitContainer_Inside.Panel2.ResumeLayout(False)
        Me.SplitContainer_Inside.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace

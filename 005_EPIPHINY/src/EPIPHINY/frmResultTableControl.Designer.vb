Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResultTableControl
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

    Friend WithEvents lstForms As System.Windows.Forms.ListBox
    Friend WithEvents rtfSQL As System.Windows.Forms.RichTextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabAction As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cboOperator As System.Windows.Forms.ComboBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents rtfOther As System.Windows.Forms.RichTextBox
    Friend WithEvents lblQ1 As System.Windows.Forms.Label
    Friend WithEvents lblQ2 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtNewPNameInput As System.Windows.Forms.TextBox
    Friend WithEvents lblTemp As System.Windows.Forms.Label
    Friend WithEvents btnMakeNewP As System.Windows.Forms.Button
    Friend WithEvents txtFormulor As System.Windows.Forms.TextBox
    Friend WithEvents lblQ2_RecCount As System.Windows.Forms.Label
    Friend WithEvents lblQ1_RecCount As System.Windows.Forms.Label
    Friend WithEvents lnkValidateParameterName As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chklstAllTableFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNDTextResult As System.Windows.Forms.TextBox
    Friend WithEvents txtNDGraphic As System.Windows.Forms.TextBox
    Friend WithEvents txtUnit As System.Windows.Forms.TextBox
    Friend WithEvents txtMedium As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblQ1_Adv As System.Windows.Forms.Label
    Friend WithEvents lblQ2_Adv As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents lnkOperation As System.Windows.Forms.LinkLabel
    Friend WithEvents SplitContainer_OverAll_LR As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblError1 As System.Windows.Forms.Label
    Friend WithEvents lblError2 As System.Windows.Forms.Label
    Friend WithEvents chkPKAsID As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResultTableControl))
        Me.lstForms = New System.Windows.Forms.ListBox
        Me.rtfSQL = New System.Windows.Forms.RichTextBox
        Me.rtfOther = New System.Windows.Forms.RichTextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.tabInfo = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblError1 = New System.Windows.Forms.Label
        Me.lblQ1 = New System.Windows.Forms.Label
        Me.lblQ2 = New System.Windows.Forms.Label
        Me.cboOperator = New System.Windows.Forms.ComboBox
        Me.lblQ1_RecCount = New System.Windows.Forms.Label
        Me.btnRun = New System.Windows.Forms.Button
        Me.lblError2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblQ2_RecCount = New System.Windows.Forms.Label
        Me.chkPKAsID = New System.Windows.Forms.CheckBox
        Me.tabAction = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lnkOperation = New System.Windows.Forms.LinkLabel
        Me.btnReset = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblQ1_Adv = New System.Windows.Forms.Label
        Me.lblQ2_Adv = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNDTextResult = New System.Windows.Forms.TextBox
        Me.txtNDGraphic = New System.Windows.Forms.TextBox
        Me.txtUnit = New System.Windows.Forms.TextBox
        Me.txtMedium = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTemp = New System.Windows.Forms.Label
        Me.txtNewPNameInput = New System.Windows.Forms.TextBox
        Me.chklstAllTableFields = New System.Windows.Forms.CheckedListBox
        Me.lnkValidateParameterName = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnMakeNewP = New System.Windows.Forms.Button
        Me.txtFormulor = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.SplitContainer_OverAll_LR = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.tabInfo.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabAction.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer_OverAll_LR.Panel1.SuspendLayout()
        Me.SplitContainer_OverAll_LR.Panel2.SuspendLayout()
        Me.SplitContainer_OverAll_LR.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstForms
        '
        Me.lstForms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider1.SetIconAlignment(Me.lstForms, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstForms.Location = New System.Drawing.Point(3, 31)
        Me.lstForms.Name = "lstForms"
        Me.lstForms.Size = New System.Drawing.Size(194, 264)
        Me.lstForms.TabIndex = 0
        '
        'rtfSQL
        '
        Me.rtfSQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfSQL.Location = New System.Drawing.Point(3, 3)
        Me.rtfSQL.Name = "rtfSQL"
        Me.rtfSQL.ReadOnly = True
        Me.rtfSQL.Size = New System.Drawing.Size(446, 224)
        Me.rtfSQL.TabIndex = 1
        Me.rtfSQL.Text = ""
        '
        'rtfOther
        '
        Me.rtfOther.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfOther.Location = New System.Drawing.Point(3, 3)
        Me.rtfOther.Name = "rtfOther"
        Me.rtfOther.ReadOnly = True
        Me.rtfOther.Size = New System.Drawing.Size(446, 224)
        Me.rtfOther.TabIndex = 2
        Me.rtfOther.Text = ""
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabInfo)
        Me.TabControl1.Controls.Add(Me.tabAction)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(487, 264)
        Me.TabControl1.TabIndex = 3
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.Color.Transparent
        Me.tabGeneral.Controls.Add(Me.TabControl2)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(479, 238)
        Me.tabGeneral.TabIndex = 2
        Me.tabGeneral.Text = "Query Description"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Multiline = True
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(479, 238)
        Me.TabControl2.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.rtfOther)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(452, 230)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Description"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.rtfSQL)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(452, 230)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "SQL Statement"
        '
        'tabInfo
        '
        Me.tabInfo.BackColor = System.Drawing.SystemColors.Control
        Me.tabInfo.Controls.Add(Me.TableLayoutPanel1)
        Me.tabInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabInfo.Name = "tabInfo"
        Me.tabInfo.Size = New System.Drawing.Size(479, 238)
        Me.tabInfo.TabIndex = 0
        Me.tabInfo.Text = "Simple Operation"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblError1, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblQ1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblQ2, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboOperator, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblQ1_RecCount, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRun, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblError2, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblQ2_RecCount, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkPKAsID, 2, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(479, 238)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'lblError1
        '
        Me.lblError1.AllowDrop = True
        Me.lblError1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblError1.AutoSize = True
        Me.lblError1.Location = New System.Drawing.Point(13, 73)
        Me.lblError1.Name = "lblError1"
        Me.lblError1.Size = New System.Drawing.Size(0, 13)
        Me.lblError1.TabIndex = 10
        '
        'lblQ1
        '
        Me.lblQ1.AllowDrop = True
        Me.lblQ1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQ1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQ1.Location = New System.Drawing.Point(13, 14)
        Me.lblQ1.Name = "lblQ1"
        Me.lblQ1.Size = New System.Drawing.Size(146, 20)
        Me.lblQ1.TabIndex = 7
        '
        'lblQ2
        '
        Me.lblQ2.AllowDrop = True
        Me.lblQ2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQ2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQ2.Location = New System.Drawing.Point(317, 14)
        Me.lblQ2.Name = "lblQ2"
        Me.lblQ2.Size = New System.Drawing.Size(146, 20)
        Me.lblQ2.TabIndex = 8
        '
        'cboOperator
        '
        Me.cboOperator.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperator.Items.AddRange(New Object() {"+  (combine)", "-   (extract)", "^  (find the same records)", "v   (find the different records)"})
        Me.cboOperator.Location = New System.Drawing.Point(165, 13)
        Me.cboOperator.Name = "cboOperator"
        Me.cboOperator.Size = New System.Drawing.Size(146, 21)
        Me.cboOperator.TabIndex = 2
        '
        'lblQ1_RecCount
        '
        Me.lblQ1_RecCount.AllowDrop = True
        Me.lblQ1_RecCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQ1_RecCount.AutoSize = True
        Me.lblQ1_RecCount.Location = New System.Drawing.Point(13, 45)
        Me.lblQ1_RecCount.Name = "lblQ1_RecCount"
        Me.lblQ1_RecCount.Size = New System.Drawing.Size(146, 13)
        Me.lblQ1_RecCount.TabIndex = 9
        '
        'btnRun
        '
        Me.btnRun.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(206, 41)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(64, 22)
        Me.btnRun.TabIndex = 5
        Me.btnRun.Text = "Run"
        '
        'lblError2
        '
        Me.lblError2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblError2.AutoSize = True
        Me.lblError2.Location = New System.Drawing.Point(469, 73)
        Me.lblError2.Name = "lblError2"
        Me.lblError2.Size = New System.Drawing.Size(0, 13)
        Me.lblError2.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(469, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 5
        '
        'lblQ2_RecCount
        '
        Me.lblQ2_RecCount.AllowDrop = True
        Me.lblQ2_RecCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQ2_RecCount.AutoSize = True
        Me.lblQ2_RecCount.Location = New System.Drawing.Point(317, 45)
        Me.lblQ2_RecCount.Name = "lblQ2_RecCount"
        Me.lblQ2_RecCount.Size = New System.Drawing.Size(146, 13)
        Me.lblQ2_RecCount.TabIndex = 10
        '
        'chkPKAsID
        '
        Me.chkPKAsID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPKAsID.AutoSize = True
        Me.chkPKAsID.Checked = True
        Me.chkPKAsID.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkPKAsID, 2)
        Me.chkPKAsID.Location = New System.Drawing.Point(165, 71)
        Me.chkPKAsID.Name = "chkPKAsID"
        Me.chkPKAsID.Size = New System.Drawing.Size(85, 17)
        Me.chkPKAsID.TabIndex = 12
        Me.chkPKAsID.Text = " linked by ID"
        Me.chkPKAsID.UseVisualStyleBackColor = True
        '
        'tabAction
        '
        Me.tabAction.Controls.Add(Me.TableLayoutPanel2)
        Me.tabAction.Location = New System.Drawing.Point(4, 22)
        Me.tabAction.Name = "tabAction"
        Me.tabAction.Size = New System.Drawing.Size(479, 238)
        Me.tabAction.TabIndex = 1
        Me.tabAction.Text = "Create New Parameter"
        Me.tabAction.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lnkOperation, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnReset, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblQ1_Adv, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblQ2_Adv, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNDTextResult, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNDGraphic, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtUnit, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMedium, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTemp, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNewPNameInput, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chklstAllTableFields, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkValidateParameterName, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnMakeNewP, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFormulor, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(479, 238)
        Me.TableLayoutPanel2.TabIndex = 16
        '
        'lnkOperation
        '
        Me.lnkOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkOperation.AutoSize = True
        Me.lnkOperation.Location = New System.Drawing.Point(3, 133)
        Me.lnkOperation.Name = "lnkOperation"
        Me.lnkOperation.Size = New System.Drawing.Size(94, 13)
        Me.lnkOperation.TabIndex = 30
        Me.lnkOperation.TabStop = True
        Me.lnkOperation.Text = "Operation"
        Me.lnkOperation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnReset
        '
        Me.btnReset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReset.Location = New System.Drawing.Point(412, 171)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(64, 22)
        Me.btnReset.TabIndex = 13
        Me.btnReset.Text = "Reset"
        '
        'Label11
        '
        Me.Label11.AllowDrop = True
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(242, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(94, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Selected Table2"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQ1_Adv
        '
        Me.lblQ1_Adv.AllowDrop = True
        Me.lblQ1_Adv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQ1_Adv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQ1_Adv.Location = New System.Drawing.Point(103, 4)
        Me.lblQ1_Adv.Name = "lblQ1_Adv"
        Me.lblQ1_Adv.Size = New System.Drawing.Size(133, 20)
        Me.lblQ1_Adv.TabIndex = 8
        '
        'lblQ2_Adv
        '
        Me.lblQ2_Adv.AllowDrop = True
        Me.lblQ2_Adv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQ2_Adv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQ2_Adv.Location = New System.Drawing.Point(342, 4)
        Me.lblQ2_Adv.Name = "lblQ2_Adv"
        Me.lblQ2_Adv.Size = New System.Drawing.Size(134, 20)
        Me.lblQ2_Adv.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AllowDrop = True
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Selected Table1"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNDTextResult
        '
        Me.txtNDTextResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNDTextResult.Location = New System.Drawing.Point(342, 87)
        Me.txtNDTextResult.Name = "txtNDTextResult"
        Me.txtNDTextResult.Size = New System.Drawing.Size(134, 20)
        Me.txtNDTextResult.TabIndex = 28
        Me.txtNDTextResult.Text = "ND"
        '
        'txtNDGraphic
        '
        Me.txtNDGraphic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNDGraphic.Location = New System.Drawing.Point(103, 87)
        Me.txtNDGraphic.Name = "txtNDGraphic"
        Me.txtNDGraphic.Size = New System.Drawing.Size(133, 20)
        Me.txtNDGraphic.TabIndex = 26
        Me.txtNDGraphic.Text = "0.00001"
        '
        'txtUnit
        '
        Me.txtUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUnit.Location = New System.Drawing.Point(342, 59)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(134, 20)
        Me.txtUnit.TabIndex = 27
        '
        'txtMedium
        '
        Me.txtMedium.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMedium.Location = New System.Drawing.Point(103, 59)
        Me.txtMedium.Name = "txtMedium"
        Me.txtMedium.Size = New System.Drawing.Size(133, 20)
        Me.txtMedium.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(242, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "ND TextResult"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(242, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Unit Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Medium Name"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTemp
        '
        Me.lblTemp.AllowDrop = True
        Me.lblTemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTemp.AutoSize = True
        Me.lblTemp.Location = New System.Drawing.Point(3, 29)
        Me.lblTemp.Name = "lblTemp"
        Me.lblTemp.Size = New System.Drawing.Size(94, 26)
        Me.lblTemp.TabIndex = 13
        Me.lblTemp.Text = "New Parameter Name"
        Me.lblTemp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewPNameInput
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtNewPNameInput, 2)
        Me.txtNewPNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewPNameInput.Location = New System.Drawing.Point(103, 31)
        Me.txtNewPNameInput.Name = "txtNewPNameInput"
        Me.txtNewPNameInput.Size = New System.Drawing.Size(233, 20)
        Me.txtNewPNameInput.TabIndex = 14
        '
        'chklstAllTableFields
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.chklstAllTableFields, 2)
        Me.chklstAllTableFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstAllTableFields.FormattingEnabled = True
        Me.chklstAllTableFields.Location = New System.Drawing.Point(103, 171)
        Me.chklstAllTableFields.Name = "chklstAllTableFields"
        Me.TableLayoutPanel2.SetRowSpan(Me.chklstAllTableFields, 3)
        Me.chklstAllTableFields.Size = New System.Drawing.Size(233, 64)
        Me.chklstAllTableFields.TabIndex = 16
        '
        'lnkValidateParameterName
        '
        Me.lnkValidateParameterName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkValidateParameterName.AutoSize = True
        Me.lnkValidateParameterName.Location = New System.Drawing.Point(342, 35)
        Me.lnkValidateParameterName.Name = "lnkValidateParameterName"
        Me.lnkValidateParameterName.Size = New System.Drawing.Size(134, 13)
        Me.lnkValidateParameterName.TabIndex = 15
        Me.lnkValidateParameterName.TabStop = True
        Me.lnkValidateParameterName.Text = "Validate Parameter Name"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "ND GraphicResult"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnMakeNewP
        '
        Me.btnMakeNewP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnMakeNewP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMakeNewP.Location = New System.Drawing.Point(412, 199)
        Me.btnMakeNewP.Name = "btnMakeNewP"
        Me.btnMakeNewP.Size = New System.Drawing.Size(64, 22)
        Me.btnMakeNewP.TabIndex = 12
        Me.btnMakeNewP.Text = "Run"
        '
        'txtFormulor
        '
        Me.txtFormulor.AllowDrop = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtFormulor, 3)
        Me.txtFormulor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFormulor.Location = New System.Drawing.Point(103, 115)
        Me.txtFormulor.Multiline = True
        Me.txtFormulor.Name = "txtFormulor"
        Me.txtFormulor.Size = New System.Drawing.Size(373, 50)
        Me.txtFormulor.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AllowDrop = True
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(3, 172)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 20)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Joined Fields"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(426, 275)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 22)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Returned Queries"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 302)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(694, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 8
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
        Me.stpMessage.Width = 646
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
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'SplitContainer_OverAll_LR
        '
        Me.SplitContainer_OverAll_LR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_OverAll_LR.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_OverAll_LR.Name = "SplitContainer_OverAll_LR"
        '
        'SplitContainer_OverAll_LR.Panel1
        '
        Me.SplitContainer_OverAll_LR.Panel1.Controls.Add(Me.TableLayoutPanel4)
        Me.SplitContainer_OverAll_LR.Panel1MinSize = 150
        '
        'SplitContainer_OverAll_LR.Panel2
        '
        Me.SplitContainer_OverAll_LR.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer_OverAll_LR.Size = New System.Drawing.Size(694, 302)
        Me.SplitContainer_OverAll_LR.SplitterDistance = 200
        Me.SplitContainer_OverAll_LR.SplitterWidth = 1
        Me.SplitContainer_OverAll_LR.TabIndex = 11
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lstForms, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(200, 302)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnClose, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(493, 302)
        Me.TableLayoutPanel3.TabIndex = 5
        '
        'frmResultTableControl
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(694, 324)
        Me.Controls.Add(Me.SplitContainer_OverAll_LR)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(710, 360)
        Me.Name = "frmResultTableControl"
        Me.Text = " Query Result Management"
        Me.TabControl1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.tabInfo.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tabAction.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer_OverAll_LR.Panel1.ResumeLayout(False)
        Me.SplitContainer_OverAll_LR.Panel2.ResumeLayout(False)
        Me.SplitContainer_OverAll_LR.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

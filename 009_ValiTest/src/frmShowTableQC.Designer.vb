Partial Class frmShowTableQC
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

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
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents grpRealtion As System.Windows.Forms.GroupBox
    Friend WithEvents btnRUN As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents grpValue As System.Windows.Forms.GroupBox
    Friend WithEvents cboErrorLevel As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optNumeric_TrustDl As System.Windows.Forms.RadioButton
    Friend WithEvents optNumeric_TrustTr As System.Windows.Forms.RadioButton
    Friend WithEvents optRelational_TrustTr As System.Windows.Forms.RadioButton
    Friend WithEvents optRelational_TrustQ As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents optForcedToBeND As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chkShowAllFields As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowTableQC))
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnRUN = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.grpValue = New System.Windows.Forms.GroupBox
        Me.optNumeric_TrustDl = New System.Windows.Forms.RadioButton
        Me.optNumeric_TrustTr = New System.Windows.Forms.RadioButton
        Me.grpRealtion = New System.Windows.Forms.GroupBox
        Me.optForcedToBeND = New System.Windows.Forms.RadioButton
        Me.optRelational_TrustTr = New System.Windows.Forms.RadioButton
        Me.optRelational_TrustQ = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.cboErrorLevel = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.chkShowAllFields = New System.Windows.Forms.CheckBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.grpValue.SuspendLayout()
        Me.grpRealtion.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(666, 364)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 22)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'btnRUN
        '
        Me.btnRUN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRUN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRUN.Location = New System.Drawing.Point(510, 363)
        Me.btnRUN.Name = "btnRUN"
        Me.btnRUN.Size = New System.Drawing.Size(52, 22)
        Me.btnRUN.TabIndex = 3
        Me.btnRUN.Text = "Run"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(609, 364)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(51, 16)
        Me.ProgressBar1.TabIndex = 4
        '
        'grpValue
        '
        Me.grpValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpValue.Controls.Add(Me.optNumeric_TrustDl)
        Me.grpValue.Controls.Add(Me.optNumeric_TrustTr)
        Me.grpValue.Location = New System.Drawing.Point(506, 124)
        Me.grpValue.Name = "grpValue"
        Me.grpValue.Size = New System.Drawing.Size(224, 85)
        Me.grpValue.TabIndex = 5
        Me.grpValue.TabStop = False
        Me.grpValue.Text = "Numerical Value information"
        '
        'optNumeric_TrustDl
        '
        Me.optNumeric_TrustDl.Location = New System.Drawing.Point(16, 50)
        Me.optNumeric_TrustDl.Name = "optNumeric_TrustDl"
        Me.optNumeric_TrustDl.Size = New System.Drawing.Size(136, 20)
        Me.optNumeric_TrustDl.TabIndex = 1
        Me.optNumeric_TrustDl.Text = " Based on DL"
        '
        'optNumeric_TrustTr
        '
        Me.optNumeric_TrustTr.Checked = True
        Me.optNumeric_TrustTr.Location = New System.Drawing.Point(16, 24)
        Me.optNumeric_TrustTr.Name = "optNumeric_TrustTr"
        Me.optNumeric_TrustTr.Size = New System.Drawing.Size(136, 20)
        Me.optNumeric_TrustTr.TabIndex = 0
        Me.optNumeric_TrustTr.TabStop = True
        Me.optNumeric_TrustTr.Text = " Based on TextResult"
        '
        'grpRealtion
        '
        Me.grpRealtion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRealtion.Controls.Add(Me.optForcedToBeND)
        Me.grpRealtion.Controls.Add(Me.optRelational_TrustTr)
        Me.grpRealtion.Controls.Add(Me.optRelational_TrustQ)
        Me.grpRealtion.Location = New System.Drawing.Point(506, 215)
        Me.grpRealtion.Name = "grpRealtion"
        Me.grpRealtion.Size = New System.Drawing.Size(224, 141)
        Me.grpRealtion.TabIndex = 6
        Me.grpRealtion.TabStop = False
        Me.grpRealtion.Text = "Relational Information"
        '
        'optForcedToBeND
        '
        Me.optForcedToBeND.Location = New System.Drawing.Point(18, 101)
        Me.optForcedToBeND.Name = "optForcedToBeND"
        Me.optForcedToBeND.Size = New System.Drawing.Size(190, 26)
        Me.optForcedToBeND.TabIndex = 7
        Me.optForcedToBeND.Text = "Force it to be default ND"
        '
        'optRelational_TrustTr
        '
        Me.optRelational_TrustTr.Location = New System.Drawing.Point(18, 60)
        Me.optRelational_TrustTr.Name = "optRelational_TrustTr"
        Me.optRelational_TrustTr.Size = New System.Drawing.Size(190, 36)
        Me.optRelational_TrustTr.TabIndex = 6
        Me.optRelational_TrustTr.Text = "Based on TextResult; modify Qualifier as necessary"
        '
        'optRelational_TrustQ
        '
        Me.optRelational_TrustQ.Checked = True
        Me.optRelational_TrustQ.Location = New System.Drawing.Point(18, 25)
        Me.optRelational_TrustQ.Name = "optRelational_TrustQ"
        Me.optRelational_TrustQ.Size = New System.Drawing.Size(190, 34)
        Me.optRelational_TrustQ.TabIndex = 5
        Me.optRelational_TrustQ.TabStop = True
        Me.optRelational_TrustQ.Text = "Based on Qualifier; modify TextResult as necessary"
        '
        'cboErrorLevel
        '
        Me.cboErrorLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboErrorLevel.Items.AddRange(New Object() {"vtSysError0", "vtSysError1.1", "vtSysError1.2", "vtSysError1.3", "vtSysError1.4", "vtSysError2.1", "vtSysError2.2", "vtSysError2.3", "vtSysError2.4", "vtQA.T", "vtQA.D", "PostError", "All Level 0~2"})
        Me.cboErrorLevel.Location = New System.Drawing.Point(76, 53)
        Me.cboErrorLevel.Name = "cboErrorLevel"
        Me.cboErrorLevel.Size = New System.Drawing.Size(124, 21)
        Me.cboErrorLevel.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Error level"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboErrorLevel)
        Me.GroupBox1.Controls.Add(Me.chkShowAllFields)
        Me.GroupBox1.Location = New System.Drawing.Point(506, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(224, 116)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display options"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.Location = New System.Drawing.Point(12, 84)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(68, 22)
        Me.btnRefresh.TabIndex = 10
        Me.btnRefresh.Text = "Refresh"
        '
        'chkShowAllFields
        '
        Me.chkShowAllFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowAllFields.Location = New System.Drawing.Point(16, 24)
        Me.chkShowAllFields.Name = "chkShowAllFields"
        Me.chkShowAllFields.Size = New System.Drawing.Size(136, 20)
        Me.chkShowAllFields.TabIndex = 9
        Me.chkShowAllFields.Text = "   Show all fields"
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(4, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(498, 384)
        Me.DataGridView1.TabIndex = 10
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 392)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(734, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 95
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
        Me.stpMessage.Width = 686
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
        'frmShowTableQC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(734, 414)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpValue)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpRealtion)
        Me.Controls.Add(Me.btnRUN)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(750, 450)
        Me.Name = "frmShowTableQC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set up TextResult - Qualifier - Detection Limit"
        Me.grpValue.ResumeLayout(False)
        Me.grpRealtion.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

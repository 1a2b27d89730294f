Partial Class frmShowTableCalculate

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents txtFormular As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPrecision As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lstJoinedFieldFromOtherTable As System.Windows.Forms.ListBox
    Friend WithEvents lstAllFieldsFromOtherTable As System.Windows.Forms.ListBox
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents txtNewFieldName As System.Windows.Forms.TextBox
    Friend WithEvents btnJoin As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lstCalFields As System.Windows.Forms.ListBox
    Friend WithEvents btnAddCal As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblOldName As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtLinkDBPath As System.Windows.Forms.TextBox
    Friend WithEvents lstSourceFields As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnJoinSource As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblJoinTableName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblLocalTableName As System.Windows.Forms.Label
    Friend WithEvents lstJoinedFieldFromSource As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowTableCalculate))
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCreate = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.txtFormular = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnFind = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnJoin = New System.Windows.Forms.Button
        Me.txtNewFieldName = New System.Windows.Forms.TextBox
        Me.btnAddCal = New System.Windows.Forms.Button
        Me.btnJoinSource = New System.Windows.Forms.Button
        Me.txtPrecision = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.lstJoinedFieldFromOtherTable = New System.Windows.Forms.ListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lstAllFieldsFromOtherTable = New System.Windows.Forms.ListBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.lstCalFields = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblOldName = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtLinkDBPath = New System.Windows.Forms.TextBox
        Me.lstJoinedFieldFromSource = New System.Windows.Forms.ListBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lstSourceFields = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.lblJoinTableName = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblLocalTableName = New System.Windows.Forms.Label
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(708, 196)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        '
        'btnCreate
        '
        Me.btnCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreate.Location = New System.Drawing.Point(708, 166)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(56, 22)
        Me.btnCreate.TabIndex = 1
        Me.btnCreate.Text = "Run"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(744, 56)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(16, 16)
        Me.ProgressBar1.TabIndex = 4
        '
        'txtFormular
        '
        Me.txtFormular.AllowDrop = True
        Me.txtFormular.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txtFormular, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.txtFormular.Location = New System.Drawing.Point(9, 124)
        Me.txtFormular.Multiline = True
        Me.txtFormular.Name = "txtFormular"
        Me.txtFormular.Size = New System.Drawing.Size(276, 67)
        Me.txtFormular.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.txtFormular, "Using [X] or [originalParameterName] to present the old parameter's value, type " & _
                "in your own function, such as [X] / 1000, [X] * [DilFactor], or 5 * ([X] -32) / " & _
                "9 + [CustomNumber1] ")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(336, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(113, 13)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "All Fields of other table"
        '
        'btnFind
        '
        Me.btnFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFind.Image = CType(resources.GetObject("btnFind.Image"), System.Drawing.Image)
        Me.btnFind.Location = New System.Drawing.Point(736, 8)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(24, 24)
        Me.btnFind.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.btnFind, "Open a template.")
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(710, 8)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.btnOpen, "Open a template.")
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(734, 8)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 63
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save the template.")
        '
        'btnJoin
        '
        Me.btnJoin.Image = CType(resources.GetObject("btnJoin.Image"), System.Drawing.Image)
        Me.btnJoin.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnJoin.Location = New System.Drawing.Point(305, 35)
        Me.btnJoin.Name = "btnJoin"
        Me.btnJoin.Size = New System.Drawing.Size(24, 24)
        Me.btnJoin.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.btnJoin, "Open a template.")
        '
        'txtNewFieldName
        '
        Me.txtNewFieldName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txtNewFieldName, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.txtNewFieldName.Location = New System.Drawing.Point(128, 75)
        Me.txtNewFieldName.Name = "txtNewFieldName"
        Me.txtNewFieldName.Size = New System.Drawing.Size(157, 20)
        Me.txtNewFieldName.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.txtNewFieldName, " Please type a new Parameter name inside of []")
        '
        'btnAddCal
        '
        Me.btnAddCal.Image = CType(resources.GetObject("btnAddCal.Image"), System.Drawing.Image)
        Me.btnAddCal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddCal.Location = New System.Drawing.Point(305, 123)
        Me.btnAddCal.Name = "btnAddCal"
        Me.btnAddCal.Size = New System.Drawing.Size(24, 24)
        Me.btnAddCal.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.btnAddCal, "Open a template.")
        '
        'btnJoinSource
        '
        Me.btnJoinSource.Image = CType(resources.GetObject("btnJoinSource.Image"), System.Drawing.Image)
        Me.btnJoinSource.Location = New System.Drawing.Point(142, 71)
        Me.btnJoinSource.Name = "btnJoinSource"
        Me.btnJoinSource.Size = New System.Drawing.Size(24, 24)
        Me.btnJoinSource.TabIndex = 83
        Me.ToolTip1.SetToolTip(Me.btnJoinSource, "Open a template.")
        '
        'txtPrecision
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPrecision, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.txtPrecision.Location = New System.Drawing.Point(166, 14)
        Me.txtPrecision.Name = "txtPrecision"
        Me.txtPrecision.Size = New System.Drawing.Size(24, 20)
        Me.txtPrecision.TabIndex = 56
        Me.txtPrecision.Text = "2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Significant digits (precision)"
        '
        'lstJoinedFieldFromOtherTable
        '
        Me.lstJoinedFieldFromOtherTable.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ErrorProvider1.SetIconAlignment(Me.lstJoinedFieldFromOtherTable, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstJoinedFieldFromOtherTable.Location = New System.Drawing.Point(171, 28)
        Me.lstJoinedFieldFromOtherTable.Name = "lstJoinedFieldFromOtherTable"
        Me.lstJoinedFieldFromOtherTable.Size = New System.Drawing.Size(128, 30)
        Me.lstJoinedFieldFromOtherTable.TabIndex = 62
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(210, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 64
        Me.Label9.Text = "Join Field"
        '
        'lstAllFieldsFromOtherTable
        '
        Me.lstAllFieldsFromOtherTable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAllFieldsFromOtherTable.Location = New System.Drawing.Point(336, 32)
        Me.lstAllFieldsFromOtherTable.Name = "lstAllFieldsFromOtherTable"
        Me.lstAllFieldsFromOtherTable.Size = New System.Drawing.Size(128, 121)
        Me.lstAllFieldsFromOtherTable.TabIndex = 68
        '
        'lstCalFields
        '
        Me.lstCalFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstCalFields.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ErrorProvider1.SetIconAlignment(Me.lstCalFields, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstCalFields.Location = New System.Drawing.Point(171, 122)
        Me.lstCalFields.Name = "lstCalFields"
        Me.lstCalFields.Size = New System.Drawing.Size(128, 69)
        Me.lstCalFields.TabIndex = 74
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(196, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "Calculate fields"
        '
        'lblOldName
        '
        Me.lblOldName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldName.Location = New System.Drawing.Point(128, 46)
        Me.lblOldName.Name = "lblOldName"
        Me.lblOldName.Size = New System.Drawing.Size(165, 20)
        Me.lblOldName.TabIndex = 79
        Me.lblOldName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'txtLinkDBPath
        '
        Me.txtLinkDBPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txtLinkDBPath, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.txtLinkDBPath.Location = New System.Drawing.Point(8, 11)
        Me.txtLinkDBPath.Name = "txtLinkDBPath"
        Me.txtLinkDBPath.Size = New System.Drawing.Size(710, 20)
        Me.txtLinkDBPath.TabIndex = 66
        '
        'lstJoinedFieldFromSource
        '
        Me.lstJoinedFieldFromSource.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ErrorProvider1.SetIconAlignment(Me.lstJoinedFieldFromSource, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.lstJoinedFieldFromSource.Location = New System.Drawing.Point(171, 65)
        Me.lstJoinedFieldFromSource.Name = "lstJoinedFieldFromSource"
        Me.lstJoinedFieldFromSource.Size = New System.Drawing.Size(128, 30)
        Me.lstJoinedFieldFromSource.TabIndex = 86
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnFind)
        Me.Panel1.Controls.Add(Me.txtLinkDBPath)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(772, 45)
        Me.Panel1.TabIndex = 82
        '
        'lstSourceFields
        '
        Me.lstSourceFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstSourceFields.Location = New System.Drawing.Point(8, 32)
        Me.lstSourceFields.Name = "lstSourceFields"
        Me.lstSourceFields.Size = New System.Drawing.Size(128, 121)
        Me.lstSourceFields.TabIndex = 82
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "All Fields"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.DataGridView1)
        Me.Panel4.Controls.Add(Me.StatusBar1)
        Me.Panel4.Controls.Add(Me.btnSave)
        Me.Panel4.Controls.Add(Me.btnOpen)
        Me.Panel4.Controls.Add(Me.btnCreate)
        Me.Panel4.Controls.Add(Me.btnClose)
        Me.Panel4.Controls.Add(Me.ProgressBar1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 246)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(772, 250)
        Me.Panel4.TabIndex = 86
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(8, 8)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(691, 210)
        Me.DataGridView1.TabIndex = 95
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 224)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(768, 22)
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
        Me.stpMessage.Width = 728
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
        'lblJoinTableName
        '
        Me.lblJoinTableName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblJoinTableName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJoinTableName.Location = New System.Drawing.Point(336, 169)
        Me.lblJoinTableName.Name = "lblJoinTableName"
        Me.lblJoinTableName.Size = New System.Drawing.Size(128, 20)
        Me.lblJoinTableName.TabIndex = 80
        Me.lblJoinTableName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 244)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(772, 2)
        Me.Splitter1.TabIndex = 87
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.lblLocalTableName)
        Me.Panel2.Controls.Add(Me.lstJoinedFieldFromSource)
        Me.Panel2.Controls.Add(Me.lstSourceFields)
        Me.Panel2.Controls.Add(Me.btnJoin)
        Me.Panel2.Controls.Add(Me.btnAddCal)
        Me.Panel2.Controls.Add(Me.lstJoinedFieldFromOtherTable)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.lblJoinTableName)
        Me.Panel2.Controls.Add(Me.lstAllFieldsFromOtherTable)
        Me.Panel2.Controls.Add(Me.lstCalFields)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.btnJoinSource)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 45)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(476, 199)
        Me.Panel2.TabIndex = 88
        '
        'lblLocalTableName
        '
        Me.lblLocalTableName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLocalTableName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLocalTableName.Location = New System.Drawing.Point(8, 169)
        Me.lblLocalTableName.Name = "lblLocalTableName"
        Me.lblLocalTableName.Size = New System.Drawing.Size(128, 20)
        Me.lblLocalTableName.TabIndex = 87
        Me.lblLocalTableName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter2
        '
        Me.Splitter2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter2.Location = New System.Drawing.Point(476, 45)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(2, 199)
        Me.Splitter2.TabIndex = 89
        Me.Splitter2.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.txtNewFieldName)
        Me.Panel3.Controls.Add(Me.txtPrecision)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.lblOldName)
        Me.Panel3.Controls.Add(Me.txtFormular)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(478, 45)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(294, 199)
        Me.Panel3.TabIndex = 90
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(103, 13)
        Me.Label7.TabIndex = 90
        Me.Label7.Text = "Old Parameter name"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 13)
        Me.Label5.TabIndex = 88
        Me.Label5.Text = "New Parameter name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(157, 13)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Set new parameter's calculation"
        '
        'frmShowTableCalculate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(772, 496)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(788, 532)
        Me.Name = "frmShowTableCalculate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Link to other data source and update the existing records"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

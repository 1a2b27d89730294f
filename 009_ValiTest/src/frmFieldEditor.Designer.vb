<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFieldEditor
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
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lstAllValues As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents btnInsert As System.Windows.Forms.Button
    Public WithEvents btnDown As System.Windows.Forms.Button
    Public WithEvents btnUp As System.Windows.Forms.Button
    Public WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnSort As System.Windows.Forms.Button
    Friend WithEvents txtFieldCategory As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtTableDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldDataFormat As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldDataType As System.Windows.Forms.TextBox
    Friend WithEvents txtDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldName As System.Windows.Forms.TextBox
    Friend WithEvents txtTableName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFieldValue As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblDefaultPath As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblFieldPosition As System.Windows.Forms.Label
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents cboReservedFields As System.Windows.Forms.ComboBox
    Friend WithEvents cboRecommendedFields As System.Windows.Forms.ComboBox
    Friend WithEvents lnkAutoFill1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAutoFill2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRF2 As System.Windows.Forms.Label
    Friend WithEvents lblRF1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabBasic As System.Windows.Forms.TabPage
    Friend WithEvents tabLogic As System.Windows.Forms.TabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkPM As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lstRecommended As ListBox
    Friend WithEvents lstRequired As ListBox
    Friend WithEvents lstRecommended_Logic As ListBox
    Friend WithEvents lstPKFields_logic As ListBox
    Friend WithEvents lstRequired_logic As ListBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents btnAI As Button
    Friend WithEvents cmsLabel As ContextMenuStrip
    Friend WithEvents OpenFolderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lstPKFields As ListBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFieldEditor))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lnkAutoFill2 = New System.Windows.Forms.LinkLabel()
        Me.lnkAutoFill1 = New System.Windows.Forms.LinkLabel()
        Me.lblRF2 = New System.Windows.Forms.Label()
        Me.cboRecommendedFields = New System.Windows.Forms.ComboBox()
        Me.lblRF1 = New System.Windows.Forms.Label()
        Me.cboReservedFields = New System.Windows.Forms.ComboBox()
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.lblFieldPosition = New System.Windows.Forms.Label()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFieldValue = New System.Windows.Forms.TextBox()
        Me.btnSort = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFieldCategory = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFieldDescription = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTableDescription = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFieldDataFormat = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFieldDataType = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDisplayName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFieldName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTableName = New System.Windows.Forms.TextBox()
        Me.lstAllValues = New System.Windows.Forms.ListBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblDefaultPath = New System.Windows.Forms.Label()
        Me.cmsLabel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOpenFile = New System.Windows.Forms.Button()
        Me.btnAI = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.chkPM = New System.Windows.Forms.CheckBox()
        Me.tabLogic = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lstRecommended_Logic = New System.Windows.Forms.ListBox()
        Me.lstPKFields_logic = New System.Windows.Forms.ListBox()
        Me.lstRequired_logic = New System.Windows.Forms.ListBox()
        Me.lstRecommended = New System.Windows.Forms.ListBox()
        Me.lstRequired = New System.Windows.Forms.ListBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lstPKFields = New System.Windows.Forms.ListBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsLabel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.tabLogic.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 454)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(708, 22)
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
        Me.stpMessage.Width = 660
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
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(404, 458)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 96
        Me.ProgressBar1.Visible = False
        '
        'lnkAutoFill2
        '
        Me.lnkAutoFill2.Location = New System.Drawing.Point(384, 306)
        Me.lnkAutoFill2.Name = "lnkAutoFill2"
        Me.lnkAutoFill2.Size = New System.Drawing.Size(40, 16)
        Me.lnkAutoFill2.TabIndex = 107
        Me.lnkAutoFill2.TabStop = True
        Me.lnkAutoFill2.Text = "Fill out"
        '
        'lnkAutoFill1
        '
        Me.lnkAutoFill1.Location = New System.Drawing.Point(384, 278)
        Me.lnkAutoFill1.Name = "lnkAutoFill1"
        Me.lnkAutoFill1.Size = New System.Drawing.Size(40, 16)
        Me.lnkAutoFill1.TabIndex = 106
        Me.lnkAutoFill1.TabStop = True
        Me.lnkAutoFill1.Text = "Fill out"
        '
        'lblRF2
        '
        Me.lblRF2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRF2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRF2.Location = New System.Drawing.Point(16, 306)
        Me.lblRF2.Name = "lblRF2"
        Me.lblRF2.Size = New System.Drawing.Size(126, 16)
        Me.lblRF2.TabIndex = 104
        Me.lblRF2.Text = "Recommended Field"
        Me.lblRF2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'cboRecommendedFields
        '
        Me.cboRecommendedFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecommendedFields.Location = New System.Drawing.Point(152, 302)
        Me.cboRecommendedFields.Name = "cboRecommendedFields"
        Me.cboRecommendedFields.Size = New System.Drawing.Size(224, 21)
        Me.cboRecommendedFields.TabIndex = 103
        '
        'lblRF1
        '
        Me.lblRF1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRF1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRF1.Location = New System.Drawing.Point(16, 278)
        Me.lblRF1.Name = "lblRF1"
        Me.lblRF1.Size = New System.Drawing.Size(126, 16)
        Me.lblRF1.TabIndex = 101
        Me.lblRF1.Text = "Required Field"
        Me.lblRF1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'cboReservedFields
        '
        Me.cboReservedFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReservedFields.Location = New System.Drawing.Point(152, 274)
        Me.cboReservedFields.Name = "cboReservedFields"
        Me.cboReservedFields.Size = New System.Drawing.Size(224, 21)
        Me.cboReservedFields.TabIndex = 100
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveAs.Image = CType(resources.GetObject("btnSaveAs.Image"), System.Drawing.Image)
        Me.btnSaveAs.Location = New System.Drawing.Point(204, 373)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveAs.TabIndex = 99
        Me.ToolTip1.SetToolTip(Me.btnSaveAs, "Save As")
        '
        'lblFieldPosition
        '
        Me.lblFieldPosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFieldPosition.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFieldPosition.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFieldPosition.Location = New System.Drawing.Point(92, 378)
        Me.lblFieldPosition.Name = "lblFieldPosition"
        Me.lblFieldPosition.Size = New System.Drawing.Size(46, 20)
        Me.lblFieldPosition.TabIndex = 43
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(408, 90)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(22, 22)
        Me.btnOpen.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.btnOpen, "Find Valid Value List template file.")
        '
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(12, 91)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Field Value "
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtFieldValue
        '
        Me.txtFieldValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldValue.Location = New System.Drawing.Point(112, 90)
        Me.txtFieldValue.Name = "txtFieldValue"
        Me.txtFieldValue.Size = New System.Drawing.Size(286, 20)
        Me.txtFieldValue.TabIndex = 39
        '
        'btnSort
        '
        Me.btnSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSort.Image = CType(resources.GetObject("btnSort.Image"), System.Drawing.Image)
        Me.btnSort.Location = New System.Drawing.Point(56, 373)
        Me.btnSort.Name = "btnSort"
        Me.btnSort.Size = New System.Drawing.Size(24, 24)
        Me.btnSort.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.btnSort, "Sort")
        '
        'btnInsert
        '
        Me.btnInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInsert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnInsert.Image = CType(resources.GetObject("btnInsert.Image"), System.Drawing.Image)
        Me.btnInsert.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInsert.Location = New System.Drawing.Point(156, 373)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(24, 24)
        Me.btnInsert.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.btnInsert, "Insert as new entry")
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(32, 373)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.btnDown, "Move down")
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(8, 373)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.btnUp, "Move up")
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(180, 373)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(24, 24)
        Me.btnRemove.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Remove")
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(16, 228)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(126, 16)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Matching Logic Field"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtFieldCategory
        '
        Me.txtFieldCategory.Location = New System.Drawing.Point(152, 224)
        Me.txtFieldCategory.Name = "txtFieldCategory"
        Me.txtFieldCategory.Size = New System.Drawing.Size(246, 20)
        Me.txtFieldCategory.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(12, 191)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Field Description"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtFieldDescription
        '
        Me.txtFieldDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldDescription.Location = New System.Drawing.Point(112, 194)
        Me.txtFieldDescription.Name = "txtFieldDescription"
        Me.txtFieldDescription.Size = New System.Drawing.Size(318, 20)
        Me.txtFieldDescription.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(12, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Table Description"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtTableDescription
        '
        Me.txtTableDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTableDescription.Location = New System.Drawing.Point(112, 168)
        Me.txtTableDescription.Name = "txtTableDescription"
        Me.txtTableDescription.Size = New System.Drawing.Size(318, 20)
        Me.txtTableDescription.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(12, 141)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Field DataFormat"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtFieldDataFormat
        '
        Me.txtFieldDataFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldDataFormat.Location = New System.Drawing.Point(112, 142)
        Me.txtFieldDataFormat.Name = "txtFieldDataFormat"
        Me.txtFieldDataFormat.Size = New System.Drawing.Size(318, 20)
        Me.txtFieldDataFormat.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(12, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Field DataType"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtFieldDataType
        '
        Me.txtFieldDataType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldDataType.Location = New System.Drawing.Point(112, 116)
        Me.txtFieldDataType.Name = "txtFieldDataType"
        Me.txtFieldDataType.Size = New System.Drawing.Size(318, 20)
        Me.txtFieldDataType.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(11, 380)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Field Position"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(12, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Display Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDisplayName
        '
        Me.txtDisplayName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDisplayName.Location = New System.Drawing.Point(112, 64)
        Me.txtDisplayName.Name = "txtDisplayName"
        Me.txtDisplayName.Size = New System.Drawing.Size(318, 20)
        Me.txtDisplayName.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Field Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtFieldName
        '
        Me.txtFieldName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldName.Location = New System.Drawing.Point(112, 38)
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.Size = New System.Drawing.Size(318, 20)
        Me.txtFieldName.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Table Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtTableName
        '
        Me.txtTableName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTableName.Location = New System.Drawing.Point(112, 12)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.Size = New System.Drawing.Size(318, 20)
        Me.txtTableName.TabIndex = 2
        '
        'lstAllValues
        '
        Me.lstAllValues.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAllValues.Location = New System.Drawing.Point(8, 32)
        Me.lstAllValues.Name = "lstAllValues"
        Me.lstAllValues.Size = New System.Drawing.Size(220, 329)
        Me.lstAllValues.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(668, 8)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save")
        '
        'lblDefaultPath
        '
        Me.lblDefaultPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDefaultPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDefaultPath.ContextMenuStrip = Me.cmsLabel
        Me.lblDefaultPath.Location = New System.Drawing.Point(8, 8)
        Me.lblDefaultPath.Name = "lblDefaultPath"
        Me.lblDefaultPath.Size = New System.Drawing.Size(616, 22)
        Me.lblDefaultPath.TabIndex = 100
        Me.lblDefaultPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmsLabel
        '
        Me.cmsLabel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFolderToolStripMenuItem})
        Me.cmsLabel.Name = "cmsLabel"
        Me.cmsLabel.Size = New System.Drawing.Size(140, 26)
        '
        'OpenFolderToolStripMenuItem
        '
        Me.OpenFolderToolStripMenuItem.Name = "OpenFolderToolStripMenuItem"
        Me.OpenFolderToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.OpenFolderToolStripMenuItem.Text = "Open Folder"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(394, 377)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 101
        Me.btnOK.Text = "Close"
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFile.Image = CType(resources.GetObject("btnOpenFile.Image"), System.Drawing.Image)
        Me.btnOpenFile.Location = New System.Drawing.Point(643, 8)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenFile.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.btnOpenFile, "Open field definition template file.")
        '
        'btnAI
        '
        Me.btnAI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAI.Image = CType(resources.GetObject("btnAI.Image"), System.Drawing.Image)
        Me.btnAI.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAI.Location = New System.Drawing.Point(80, 373)
        Me.btnAI.Name = "btnAI"
        Me.btnAI.Size = New System.Drawing.Size(24, 24)
        Me.btnAI.TabIndex = 112
        Me.ToolTip1.SetToolTip(Me.btnAI, "Automatically match names based on the user dictionary (must be exactly the same)")
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblDefaultPath)
        Me.Panel1.Controls.Add(Me.btnOpenFile)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(708, 44)
        Me.Panel1.TabIndex = 103
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.btnAI)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.lstAllValues)
        Me.Panel2.Controls.Add(Me.btnSort)
        Me.Panel2.Controls.Add(Me.btnDown)
        Me.Panel2.Controls.Add(Me.btnUp)
        Me.Panel2.Controls.Add(Me.btnInsert)
        Me.Panel2.Controls.Add(Me.btnRemove)
        Me.Panel2.Controls.Add(Me.btnSaveAs)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 44)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(240, 410)
        Me.Panel2.TabIndex = 104
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Fields"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Location = New System.Drawing.Point(240, 44)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(2, 410)
        Me.Splitter1.TabIndex = 105
        Me.Splitter1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.TabControl1)
        Me.Panel3.Controls.Add(Me.btnOK)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.lblFieldPosition)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(242, 44)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(466, 410)
        Me.Panel3.TabIndex = 106
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabBasic)
        Me.TabControl1.Controls.Add(Me.tabLogic)
        Me.TabControl1.Location = New System.Drawing.Point(6, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(450, 366)
        Me.TabControl1.TabIndex = 107
        '
        'tabBasic
        '
        Me.tabBasic.Controls.Add(Me.chkPM)
        Me.tabBasic.Controls.Add(Me.Label2)
        Me.tabBasic.Controls.Add(Me.txtFieldName)
        Me.tabBasic.Controls.Add(Me.Label1)
        Me.tabBasic.Controls.Add(Me.txtTableName)
        Me.tabBasic.Controls.Add(Me.btnOpen)
        Me.tabBasic.Controls.Add(Me.Label10)
        Me.tabBasic.Controls.Add(Me.txtFieldValue)
        Me.tabBasic.Controls.Add(Me.Label8)
        Me.tabBasic.Controls.Add(Me.txtFieldDescription)
        Me.tabBasic.Controls.Add(Me.Label7)
        Me.tabBasic.Controls.Add(Me.txtTableDescription)
        Me.tabBasic.Controls.Add(Me.Label6)
        Me.tabBasic.Controls.Add(Me.txtFieldDataFormat)
        Me.tabBasic.Controls.Add(Me.Label5)
        Me.tabBasic.Controls.Add(Me.txtFieldDataType)
        Me.tabBasic.Controls.Add(Me.Label3)
        Me.tabBasic.Controls.Add(Me.txtDisplayName)
        Me.tabBasic.Controls.Add(Me.lnkAutoFill2)
        Me.tabBasic.Controls.Add(Me.lnkAutoFill1)
        Me.tabBasic.Controls.Add(Me.lblRF2)
        Me.tabBasic.Controls.Add(Me.cboRecommendedFields)
        Me.tabBasic.Controls.Add(Me.lblRF1)
        Me.tabBasic.Controls.Add(Me.cboReservedFields)
        Me.tabBasic.Controls.Add(Me.Label9)
        Me.tabBasic.Controls.Add(Me.txtFieldCategory)
        Me.tabBasic.Location = New System.Drawing.Point(4, 22)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Size = New System.Drawing.Size(442, 340)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic"
        '
        'chkPM
        '
        Me.chkPM.AutoSize = True
        Me.chkPM.Location = New System.Drawing.Point(153, 251)
        Me.chkPM.Name = "chkPM"
        Me.chkPM.Size = New System.Drawing.Size(132, 17)
        Me.chkPM.TabIndex = 111
        Me.chkPM.Text = "  Serve as Primary Key"
        Me.chkPM.UseVisualStyleBackColor = True
        '
        'tabLogic
        '
        Me.tabLogic.Controls.Add(Me.TableLayoutPanel1)
        Me.tabLogic.Location = New System.Drawing.Point(4, 22)
        Me.tabLogic.Name = "tabLogic"
        Me.tabLogic.Size = New System.Drawing.Size(442, 340)
        Me.tabLogic.TabIndex = 1
        Me.tabLogic.Text = "Advanced"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lstRecommended_Logic, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPKFields_logic, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstRequired_logic, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lstRecommended, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lstRequired, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPKFields, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(442, 340)
        Me.TableLayoutPanel1.TabIndex = 115
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(224, 216)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(89, 13)
        Me.Label17.TabIndex = 116
        Me.Label17.Text = "Logic Field Name"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(224, 86)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, 13)
        Me.Label16.TabIndex = 116
        Me.Label16.Text = "Logic Field Name"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(224, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 13)
        Me.Label15.TabIndex = 116
        Me.Label15.Text = "Logic Field Name"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lstRecommended_Logic
        '
        Me.lstRecommended_Logic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstRecommended_Logic.Location = New System.Drawing.Point(224, 240)
        Me.lstRecommended_Logic.Name = "lstRecommended_Logic"
        Me.lstRecommended_Logic.Size = New System.Drawing.Size(215, 95)
        Me.lstRecommended_Logic.TabIndex = 119
        '
        'lstPKFields_logic
        '
        Me.lstPKFields_logic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPKFields_logic.Location = New System.Drawing.Point(224, 31)
        Me.lstPKFields_logic.Name = "lstPKFields_logic"
        Me.lstPKFields_logic.Size = New System.Drawing.Size(215, 43)
        Me.lstPKFields_logic.TabIndex = 118
        '
        'lstRequired_logic
        '
        Me.lstRequired_logic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstRequired_logic.Location = New System.Drawing.Point(224, 110)
        Me.lstRequired_logic.Name = "lstRequired_logic"
        Me.lstRequired_logic.Size = New System.Drawing.Size(215, 95)
        Me.lstRequired_logic.TabIndex = 117
        '
        'lstRecommended
        '
        Me.lstRecommended.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstRecommended.Location = New System.Drawing.Point(3, 240)
        Me.lstRecommended.Name = "lstRecommended"
        Me.lstRecommended.Size = New System.Drawing.Size(215, 95)
        Me.lstRecommended.TabIndex = 116
        '
        'lstRequired
        '
        Me.lstRequired.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstRequired.Location = New System.Drawing.Point(3, 110)
        Me.lstRequired.Name = "lstRequired"
        Me.lstRequired.Size = New System.Drawing.Size(215, 95)
        Me.lstRequired.TabIndex = 115
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(3, 86)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 13)
        Me.Label13.TabIndex = 108
        Me.Label13.Text = "Required Field"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lstPKFields
        '
        Me.lstPKFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPKFields.Location = New System.Drawing.Point(3, 31)
        Me.lstPKFields.Name = "lstPKFields"
        Me.lstPKFields.Size = New System.Drawing.Size(215, 43)
        Me.lstPKFields.TabIndex = 114
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(3, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 13)
        Me.Label14.TabIndex = 113
        Me.Label14.Text = "Primary Key"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(3, 216)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 13)
        Me.Label12.TabIndex = 110
        Me.Label12.Text = "Recommended Field"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'frmFieldEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(708, 476)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(724, 512)
        Me.Name = "frmFieldEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Field Editor"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsLabel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.tabBasic.PerformLayout()
        Me.tabLogic.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

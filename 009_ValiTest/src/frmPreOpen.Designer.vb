<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreOpen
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabExcel As System.Windows.Forms.TabPage
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents chkCrossTab As System.Windows.Forms.CheckBox
    Friend WithEvents chkRange As System.Windows.Forms.CheckBox
    Friend WithEvents tabHeader As System.Windows.Forms.TabPage
    Friend WithEvents chkHeader As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblRow As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblColumn As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPivot As System.Windows.Forms.Label
    Friend WithEvents txtR2 As System.Windows.Forms.TextBox
    Friend WithEvents txtR1 As System.Windows.Forms.TextBox
    Friend WithEvents txtC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtC1 As System.Windows.Forms.TextBox
    Friend WithEvents txtD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtD1 As System.Windows.Forms.TextBox
    Friend WithEvents tabData As System.Windows.Forms.TabPage
    Friend WithEvents btnOpenSetup As System.Windows.Forms.Button
    Friend WithEvents btnSaveSetup As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblTableName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRange1 As System.Windows.Forms.TextBox
    Friend WithEvents txtRange2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblHide As System.Windows.Forms.Label
    Friend WithEvents chklstTables As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboAllFiles As System.Windows.Forms.ComboBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents btnSelectInverse As System.Windows.Forms.Button
    Public WithEvents btnSelectNone As System.Windows.Forms.Button
    Public WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents optValidValueList As System.Windows.Forms.RadioButton
    Friend WithEvents optLimits As System.Windows.Forms.RadioButton
    Friend WithEvents optLayer As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation As System.Windows.Forms.RadioButton
    Friend WithEvents optData As System.Windows.Forms.RadioButton
    Friend WithEvents tabTemplates As System.Windows.Forms.TabPage
    Friend WithEvents lblSelectedTemplateName As System.Windows.Forms.Label
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents btnChangeTemplate As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblTemplatePath As System.Windows.Forms.Label
    Friend WithEvents btnAI As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents optAllOther As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreOpen))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOpenSetup = New System.Windows.Forms.Button
        Me.btnSaveSetup = New System.Windows.Forms.Button
        Me.btnSelectInverse = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnChangeTemplate = New System.Windows.Forms.Button
        Me.btnAI = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabData = New System.Windows.Forms.TabPage
        Me.cboAllFiles = New System.Windows.Forms.ComboBox
        Me.lblTableName = New System.Windows.Forms.Label
        Me.chklstTables = New System.Windows.Forms.CheckedListBox
        Me.tabExcel = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblPivot = New System.Windows.Forms.Label
        Me.txtD2 = New System.Windows.Forms.TextBox
        Me.txtD1 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblColumn = New System.Windows.Forms.Label
        Me.txtC2 = New System.Windows.Forms.TextBox
        Me.txtC1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblRow = New System.Windows.Forms.Label
        Me.txtR2 = New System.Windows.Forms.TextBox
        Me.txtR1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkRange = New System.Windows.Forms.CheckBox
        Me.txtRange2 = New System.Windows.Forms.TextBox
        Me.txtRange1 = New System.Windows.Forms.TextBox
        Me.chkCrossTab = New System.Windows.Forms.CheckBox
        Me.tabHeader = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkHeader = New System.Windows.Forms.CheckBox
        Me.tabTemplates = New System.Windows.Forms.TabPage
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblTemplatePath = New System.Windows.Forms.Label
        Me.lblSelectedTemplateName = New System.Windows.Forms.Label
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblHelp = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblHide = New System.Windows.Forms.Label
        Me.grpOutput = New System.Windows.Forms.GroupBox
        Me.optAllOther = New System.Windows.Forms.RadioButton
        Me.optValidValueList = New System.Windows.Forms.RadioButton
        Me.optLimits = New System.Windows.Forms.RadioButton
        Me.optLayer = New System.Windows.Forms.RadioButton
        Me.optLocation = New System.Windows.Forms.RadioButton
        Me.optData = New System.Windows.Forms.RadioButton
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabData.SuspendLayout()
        Me.tabExcel.SuspendLayout()
        Me.tabHeader.SuspendLayout()
        Me.tabTemplates.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(532, 218)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(52, 22)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Next"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(476, 218)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 22)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOpenSetup
        '
        Me.btnOpenSetup.Image = CType(resources.GetObject("btnOpenSetup.Image"), System.Drawing.Image)
        Me.btnOpenSetup.Location = New System.Drawing.Point(352, 164)
        Me.btnOpenSetup.Name = "btnOpenSetup"
        Me.btnOpenSetup.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenSetup.TabIndex = 83
        Me.ToolTip1.SetToolTip(Me.btnOpenSetup, "Open a template.")
        '
        'btnSaveSetup
        '
        Me.btnSaveSetup.Image = CType(resources.GetObject("btnSaveSetup.Image"), System.Drawing.Image)
        Me.btnSaveSetup.Location = New System.Drawing.Point(376, 164)
        Me.btnSaveSetup.Name = "btnSaveSetup"
        Me.btnSaveSetup.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveSetup.TabIndex = 82
        Me.ToolTip1.SetToolTip(Me.btnSaveSetup, "Save the template.")
        '
        'btnSelectInverse
        '
        Me.btnSelectInverse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectInverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectInverse.ForeColor = System.Drawing.Color.Green
        Me.btnSelectInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectInverse.ImageIndex = 2
        Me.btnSelectInverse.ImageList = Me.ImageList1
        Me.btnSelectInverse.Location = New System.Drawing.Point(385, 176)
        Me.btnSelectInverse.Name = "btnSelectInverse"
        Me.btnSelectInverse.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectInverse.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.btnSelectInverse, "Inverse selection.")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectNone.ForeColor = System.Drawing.Color.Green
        Me.btnSelectNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectNone.ImageIndex = 1
        Me.btnSelectNone.ImageList = Me.ImageList1
        Me.btnSelectNone.Location = New System.Drawing.Point(385, 152)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectNone.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.btnSelectNone, "Select none.")
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.Color.Green
        Me.btnSelectAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectAll.ImageIndex = 0
        Me.btnSelectAll.ImageList = Me.ImageList1
        Me.btnSelectAll.Location = New System.Drawing.Point(385, 128)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectAll.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.btnSelectAll, "Select all.")
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(385, 25)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.btnOpen, "Open the selected file")
        '
        'btnChangeTemplate
        '
        Me.btnChangeTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangeTemplate.Image = CType(resources.GetObject("btnChangeTemplate.Image"), System.Drawing.Image)
        Me.btnChangeTemplate.Location = New System.Drawing.Point(380, 54)
        Me.btnChangeTemplate.Name = "btnChangeTemplate"
        Me.btnChangeTemplate.Size = New System.Drawing.Size(24, 24)
        Me.btnChangeTemplate.TabIndex = 84
        Me.ToolTip1.SetToolTip(Me.btnChangeTemplate, "Open a template")
        '
        'btnAI
        '
        Me.btnAI.Image = CType(resources.GetObject("btnAI.Image"), System.Drawing.Image)
        Me.btnAI.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAI.Location = New System.Drawing.Point(328, 164)
        Me.btnAI.Name = "btnAI"
        Me.btnAI.Size = New System.Drawing.Size(24, 24)
        Me.btnAI.TabIndex = 84
        Me.ToolTip1.SetToolTip(Me.btnAI, "Generic and advanced crosstab data interpreter")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 246)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(592, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 6
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 5
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 5
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 582
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.MinWidth = 5
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 5
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabData)
        Me.TabControl1.Controls.Add(Me.tabExcel)
        Me.TabControl1.Controls.Add(Me.tabHeader)
        Me.TabControl1.Controls.Add(Me.tabTemplates)
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(4, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(424, 236)
        Me.TabControl1.TabIndex = 12
        '
        'tabData
        '
        Me.tabData.BackColor = System.Drawing.SystemColors.Control
        Me.tabData.Controls.Add(Me.btnSelectInverse)
        Me.tabData.Controls.Add(Me.btnSelectNone)
        Me.tabData.Controls.Add(Me.btnSelectAll)
        Me.tabData.Controls.Add(Me.cboAllFiles)
        Me.tabData.Controls.Add(Me.lblTableName)
        Me.tabData.Controls.Add(Me.btnOpen)
        Me.tabData.Controls.Add(Me.chklstTables)
        Me.tabData.Location = New System.Drawing.Point(4, 22)
        Me.tabData.Name = "tabData"
        Me.tabData.Size = New System.Drawing.Size(416, 210)
        Me.tabData.TabIndex = 3
        Me.tabData.Text = "Data"
        '
        'cboAllFiles
        '
        Me.cboAllFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAllFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllFiles.Location = New System.Drawing.Point(12, 28)
        Me.cboAllFiles.Name = "cboAllFiles"
        Me.cboAllFiles.Size = New System.Drawing.Size(364, 21)
        Me.cboAllFiles.TabIndex = 4
        '
        'lblTableName
        '
        Me.lblTableName.Location = New System.Drawing.Point(12, 8)
        Me.lblTableName.Name = "lblTableName"
        Me.lblTableName.Size = New System.Drawing.Size(256, 12)
        Me.lblTableName.TabIndex = 2
        Me.lblTableName.Text = "Show Name"
        '
        'chklstTables
        '
        Me.chklstTables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklstTables.CheckOnClick = True
        Me.chklstTables.Location = New System.Drawing.Point(12, 60)
        Me.chklstTables.Name = "chklstTables"
        Me.chklstTables.Size = New System.Drawing.Size(360, 139)
        Me.chklstTables.TabIndex = 3
        '
        'tabExcel
        '
        Me.tabExcel.BackColor = System.Drawing.SystemColors.Control
        Me.tabExcel.Controls.Add(Me.btnAI)
        Me.tabExcel.Controls.Add(Me.btnOpenSetup)
        Me.tabExcel.Controls.Add(Me.btnSaveSetup)
        Me.tabExcel.Controls.Add(Me.Label8)
        Me.tabExcel.Controls.Add(Me.lblPivot)
        Me.tabExcel.Controls.Add(Me.txtD2)
        Me.tabExcel.Controls.Add(Me.txtD1)
        Me.tabExcel.Controls.Add(Me.Label6)
        Me.tabExcel.Controls.Add(Me.lblColumn)
        Me.tabExcel.Controls.Add(Me.txtC2)
        Me.tabExcel.Controls.Add(Me.txtC1)
        Me.tabExcel.Controls.Add(Me.Label4)
        Me.tabExcel.Controls.Add(Me.lblRow)
        Me.tabExcel.Controls.Add(Me.txtR2)
        Me.tabExcel.Controls.Add(Me.txtR1)
        Me.tabExcel.Controls.Add(Me.Label2)
        Me.tabExcel.Controls.Add(Me.Label1)
        Me.tabExcel.Controls.Add(Me.chkRange)
        Me.tabExcel.Controls.Add(Me.txtRange2)
        Me.tabExcel.Controls.Add(Me.txtRange1)
        Me.tabExcel.Controls.Add(Me.chkCrossTab)
        ' No ErrorProvider alignment for tabExcel: it never shows an error, and Mono cannot place an
        ' error icon on a TabPage (TabControl takes only TabPages).
        Me.tabExcel.Location = New System.Drawing.Point(4, 22)
        Me.tabExcel.Name = "tabExcel"
        Me.tabExcel.Size = New System.Drawing.Size(416, 210)
        Me.tabExcel.TabIndex = 1
        Me.tabExcel.Text = "Excel Data Range"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(229, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 13)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "to"
        '
        'lblPivot
        '
        Me.lblPivot.Location = New System.Drawing.Point(48, 172)
        Me.lblPivot.Name = "lblPivot"
        Me.lblPivot.Size = New System.Drawing.Size(108, 16)
        Me.lblPivot.TabIndex = 27
        Me.lblPivot.Text = "Pivot Data Range"
        '
        'txtD2
        '
        Me.txtD2.Location = New System.Drawing.Point(249, 168)
        Me.txtD2.Name = "txtD2"
        Me.txtD2.Size = New System.Drawing.Size(60, 20)
        Me.txtD2.TabIndex = 26
        '
        'txtD1
        '
        Me.txtD1.Location = New System.Drawing.Point(164, 168)
        Me.txtD1.Name = "txtD1"
        Me.txtD1.Size = New System.Drawing.Size(60, 20)
        Me.txtD1.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(229, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "to"
        '
        'lblColumn
        '
        Me.lblColumn.Location = New System.Drawing.Point(48, 144)
        Me.lblColumn.Name = "lblColumn"
        Me.lblColumn.Size = New System.Drawing.Size(108, 16)
        Me.lblColumn.TabIndex = 23
        Me.lblColumn.Text = "Column Data Range"
        '
        'txtC2
        '
        Me.txtC2.Location = New System.Drawing.Point(249, 140)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(60, 20)
        Me.txtC2.TabIndex = 22
        '
        'txtC1
        '
        Me.txtC1.Location = New System.Drawing.Point(164, 140)
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Size = New System.Drawing.Size(60, 20)
        Me.txtC1.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(229, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "to"
        '
        'lblRow
        '
        Me.lblRow.Location = New System.Drawing.Point(48, 116)
        Me.lblRow.Name = "lblRow"
        Me.lblRow.Size = New System.Drawing.Size(108, 16)
        Me.lblRow.TabIndex = 19
        Me.lblRow.Text = "Row Data Range"
        '
        'txtR2
        '
        Me.txtR2.Location = New System.Drawing.Point(249, 112)
        Me.txtR2.Name = "txtR2"
        Me.txtR2.Size = New System.Drawing.Size(60, 20)
        Me.txtR2.TabIndex = 18
        '
        'txtR1
        '
        Me.txtR1.Location = New System.Drawing.Point(164, 112)
        Me.txtR1.Name = "txtR1"
        Me.txtR1.Size = New System.Drawing.Size(60, 20)
        Me.txtR1.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(229, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "to"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(44, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Overall Range From"
        '
        'chkRange
        '
        Me.chkRange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRange.Location = New System.Drawing.Point(20, 20)
        Me.chkRange.Name = "chkRange"
        Me.chkRange.Size = New System.Drawing.Size(220, 24)
        Me.chkRange.TabIndex = 14
        Me.chkRange.Text = " No crosstab data, read data from range"
        '
        'txtRange2
        '
        Me.txtRange2.Location = New System.Drawing.Point(249, 52)
        Me.txtRange2.Name = "txtRange2"
        Me.txtRange2.Size = New System.Drawing.Size(60, 20)
        Me.txtRange2.TabIndex = 13
        '
        'txtRange1
        '
        Me.txtRange1.Location = New System.Drawing.Point(164, 52)
        Me.txtRange1.Name = "txtRange1"
        Me.txtRange1.Size = New System.Drawing.Size(60, 20)
        Me.txtRange1.TabIndex = 12
        '
        'chkCrossTab
        '
        Me.chkCrossTab.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCrossTab.Location = New System.Drawing.Point(20, 88)
        Me.chkCrossTab.Name = "chkCrossTab"
        Me.chkCrossTab.Size = New System.Drawing.Size(180, 16)
        Me.chkCrossTab.TabIndex = 6
        Me.chkCrossTab.Text = " Contains crosstab data"
        '
        'tabHeader
        '
        Me.tabHeader.BackColor = System.Drawing.SystemColors.Control
        Me.tabHeader.Controls.Add(Me.Label3)
        Me.tabHeader.Controls.Add(Me.chkHeader)
        Me.tabHeader.Location = New System.Drawing.Point(4, 22)
        Me.tabHeader.Name = "tabHeader"
        Me.tabHeader.Size = New System.Drawing.Size(416, 210)
        Me.tabHeader.TabIndex = 2
        Me.tabHeader.Text = "CSV/Text Format"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(364, 52)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "You can open your data in Excel to add header or change the delimited format."
        '
        'chkHeader
        '
        Me.chkHeader.Checked = True
        Me.chkHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHeader.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHeader.Location = New System.Drawing.Point(12, 16)
        Me.chkHeader.Name = "chkHeader"
        Me.chkHeader.Size = New System.Drawing.Size(184, 24)
        Me.chkHeader.TabIndex = 15
        Me.chkHeader.Text = "First row contains column name"
        '
        'tabTemplates
        '
        Me.tabTemplates.BackColor = System.Drawing.SystemColors.Control
        Me.tabTemplates.Controls.Add(Me.lblMsg)
        Me.tabTemplates.Controls.Add(Me.lblTemplatePath)
        Me.tabTemplates.Controls.Add(Me.btnChangeTemplate)
        Me.tabTemplates.Controls.Add(Me.lblSelectedTemplateName)
        Me.tabTemplates.Location = New System.Drawing.Point(4, 22)
        Me.tabTemplates.Name = "tabTemplates"
        Me.tabTemplates.Size = New System.Drawing.Size(416, 210)
        Me.tabTemplates.TabIndex = 4
        Me.tabTemplates.Text = "Output Data Configuration"
        '
        'lblMsg
        '
        Me.lblMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMsg.Location = New System.Drawing.Point(12, 96)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(356, 96)
        Me.lblMsg.TabIndex = 86
        '
        'lblTemplatePath
        '
        Me.lblTemplatePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTemplatePath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTemplatePath.Location = New System.Drawing.Point(12, 54)
        Me.lblTemplatePath.Name = "lblTemplatePath"
        Me.lblTemplatePath.Size = New System.Drawing.Size(356, 24)
        Me.lblTemplatePath.TabIndex = 85
        Me.lblTemplatePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSelectedTemplateName
        '
        Me.lblSelectedTemplateName.Location = New System.Drawing.Point(12, 20)
        Me.lblSelectedTemplateName.Name = "lblSelectedTemplateName"
        Me.lblSelectedTemplateName.Size = New System.Drawing.Size(356, 20)
        Me.lblSelectedTemplateName.TabIndex = 0
        Me.lblSelectedTemplateName.Text = "Select Output Data"
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.TableLayoutPanel1)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(416, 210)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "Tips"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 194.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblHelp, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 208.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(416, 210)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'lblHelp
        '
        Me.lblHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHelp.Location = New System.Drawing.Point(12, 12)
        Me.lblHelp.Margin = New System.Windows.Forms.Padding(10)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(196, 186)
        Me.lblHelp.TabIndex = 2
        Me.lblHelp.Text = "Help:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(223, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(188, 200)
        Me.Panel1.TabIndex = 148
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(156, 96)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 148
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(156, 96)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 147
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.SetIconAlignment(Me.lblHide, System.Windows.Forms.ErrorIconAlignment.TopRight)
        '
        'lblHide
        '
        Me.lblHide.Location = New System.Drawing.Point(98, 9)
        Me.lblHide.Name = "lblHide"
        Me.lblHide.Size = New System.Drawing.Size(44, 8)
        Me.lblHide.TabIndex = 13
        '
        'grpOutput
        '
        Me.grpOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutput.Controls.Add(Me.optAllOther)
        Me.grpOutput.Controls.Add(Me.optValidValueList)
        Me.grpOutput.Controls.Add(Me.optLimits)
        Me.grpOutput.Controls.Add(Me.optLayer)
        Me.grpOutput.Controls.Add(Me.optLocation)
        Me.grpOutput.Controls.Add(Me.optData)
        Me.grpOutput.Location = New System.Drawing.Point(440, 8)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(144, 204)
        Me.grpOutput.TabIndex = 15
        Me.grpOutput.TabStop = False
        Me.grpOutput.Text = "Output Data As"
        '
        'optAllOther
        '
        Me.optAllOther.Location = New System.Drawing.Point(16, 168)
        Me.optAllOther.Name = "optAllOther"
        Me.optAllOther.Size = New System.Drawing.Size(104, 24)
        Me.optAllOther.TabIndex = 5
        Me.optAllOther.Text = " Other"
        '
        'optValidValueList
        '
        Me.optValidValueList.Location = New System.Drawing.Point(16, 140)
        Me.optValidValueList.Name = "optValidValueList"
        Me.optValidValueList.Size = New System.Drawing.Size(104, 24)
        Me.optValidValueList.TabIndex = 4
        Me.optValidValueList.Text = " Valid Value List"
        '
        'optLimits
        '
        Me.optLimits.Location = New System.Drawing.Point(16, 112)
        Me.optLimits.Name = "optLimits"
        Me.optLimits.Size = New System.Drawing.Size(104, 24)
        Me.optLimits.TabIndex = 3
        Me.optLimits.Text = " Limits"
        '
        'optLayer
        '
        Me.optLayer.Location = New System.Drawing.Point(16, 84)
        Me.optLayer.Name = "optLayer"
        Me.optLayer.Size = New System.Drawing.Size(104, 24)
        Me.optLayer.TabIndex = 2
        Me.optLayer.Text = " Layer"
        '
        'optLocation
        '
        Me.optLocation.Location = New System.Drawing.Point(16, 52)
        Me.optLocation.Name = "optLocation"
        Me.optLocation.Size = New System.Drawing.Size(104, 24)
        Me.optLocation.TabIndex = 1
        Me.optLocation.Text = " Location"
        '
        'optData
        '
        Me.optData.Checked = True
        Me.optData.Location = New System.Drawing.Point(16, 24)
        Me.optData.Name = "optData"
        Me.optData.Size = New System.Drawing.Size(104, 24)
        Me.optData.TabIndex = 0
        Me.optData.TabStop = True
        Me.optData.Text = " Field/Lab Data"
        '
        'frmPreOpen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(592, 268)
        Me.Controls.Add(Me.grpOutput)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblHide)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 302)
        Me.Name = "frmPreOpen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Please select your data"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabData.ResumeLayout(False)
        Me.tabExcel.ResumeLayout(False)
        Me.tabExcel.PerformLayout()
        Me.tabHeader.ResumeLayout(False)
        Me.tabTemplates.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOutput.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

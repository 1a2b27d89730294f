Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataTableFiledValidValueEditor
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

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ctxOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cmnuTableView As System.Windows.Forms.MenuItem
    Friend WithEvents cboField As System.Windows.Forms.ComboBox
    Friend WithEvents cboTable As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog_template As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog_template As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cmnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuImportCategory As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuImportSubCategory As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuInstantSave As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportCategory As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportSubCategory As System.Windows.Forms.MenuItem
    Friend WithEvents treVVLsAdvanced As System.Windows.Forms.TreeView
    Friend WithEvents cmnuInstantOpen As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataTableFiledValidValueEditor))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analytical")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Geo-Technical")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Lithology")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cone Penetrometer Test")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Field Screening")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MIP Screening")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Permeability")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Soil Sample", New System.Windows.Forms.TreeNode() {CType(TreeNode1, System.Windows.Forms.TreeNode), CType(TreeNode2, System.Windows.Forms.TreeNode), CType(TreeNode3, System.Windows.Forms.TreeNode), CType(TreeNode4, System.Windows.Forms.TreeNode), CType(TreeNode5, System.Windows.Forms.TreeNode), CType(TreeNode6, System.Windows.Forms.TreeNode), CType(TreeNode7, System.Windows.Forms.TreeNode)})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analytical")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Grain Size Analysis")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Sediment Sample" & Global.Microsoft.VisualBasic.ChrW(9), New System.Windows.Forms.TreeNode() {CType(TreeNode9, System.Windows.Forms.TreeNode), CType(TreeNode10, System.Windows.Forms.TreeNode)})
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("GeoProbe")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monitoring")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monitoring Point")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Piezometer")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Recovery Well")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Temporary Well")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analytical", New System.Windows.Forms.TreeNode() {CType(TreeNode12, System.Windows.Forms.TreeNode), CType(TreeNode13, System.Windows.Forms.TreeNode), CType(TreeNode14, System.Windows.Forms.TreeNode), CType(TreeNode15, System.Windows.Forms.TreeNode), CType(TreeNode16, System.Windows.Forms.TreeNode), CType(TreeNode17, System.Windows.Forms.TreeNode)})
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("GeoProbe")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monitoring")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Monitoring Point")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Piezometer")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Recovery Well")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Temporary Well")
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Gauging", New System.Windows.Forms.TreeNode() {CType(TreeNode19, System.Windows.Forms.TreeNode), CType(TreeNode20, System.Windows.Forms.TreeNode), CType(TreeNode21, System.Windows.Forms.TreeNode), CType(TreeNode22, System.Windows.Forms.TreeNode), CType(TreeNode23, System.Windows.Forms.TreeNode), CType(TreeNode24, System.Windows.Forms.TreeNode)})
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Field Screening")
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ground Water Sample", New System.Windows.Forms.TreeNode() {CType(TreeNode18, System.Windows.Forms.TreeNode), CType(TreeNode25, System.Windows.Forms.TreeNode), CType(TreeNode26, System.Windows.Forms.TreeNode)})
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analytical")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Gauging")
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Surface Water Sample", New System.Windows.Forms.TreeNode() {CType(TreeNode28, System.Windows.Forms.TreeNode), CType(TreeNode29, System.Windows.Forms.TreeNode)})
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analytical")
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Soil Vapor")
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Vapor Point")
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Air Sample", New System.Windows.Forms.TreeNode() {CType(TreeNode31, System.Windows.Forms.TreeNode), CType(TreeNode32, System.Windows.Forms.TreeNode), CType(TreeNode33, System.Windows.Forms.TreeNode)})
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Noise Monitoring")
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("O and M")
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Quality Assurance")
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Others", New System.Windows.Forms.TreeNode() {CType(TreeNode35, System.Windows.Forms.TreeNode), CType(TreeNode36, System.Windows.Forms.TreeNode), CType(TreeNode37, System.Windows.Forms.TreeNode)})
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboField = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDel = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.cboTable = New System.Windows.Forms.ComboBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.ctxOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuInstantOpen = New System.Windows.Forms.MenuItem
        Me.cmnuImportCategory = New System.Windows.Forms.MenuItem
        Me.cmnuImportSubCategory = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuInstantSave = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAs = New System.Windows.Forms.MenuItem
        Me.cmnuExportCategory = New System.Windows.Forms.MenuItem
        Me.cmnuExportSubCategory = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmnuTableView = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.OpenFileDialog_template = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog_template = New System.Windows.Forms.SaveFileDialog
        Me.btnOptions = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.treVVLsAdvanced = New System.Windows.Forms.TreeView
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.treVVLsAdvanced)
        Me.GroupBox1.Controls.Add(Me.DataGrid1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboField)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.btnDel)
        Me.GroupBox1.Controls.Add(Me.btnDown)
        Me.GroupBox1.Controls.Add(Me.btnUp)
        Me.GroupBox1.Controls.Add(Me.cboTable)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(554, 328)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        '
        'DataGrid1
        '
        Me.DataGrid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid1.CaptionVisible = False
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(12, 44)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(232, 272)
        Me.DataGrid1.TabIndex = 67
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(264, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Sub Category"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboField
        '
        Me.cboField.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboField.BackColor = System.Drawing.SystemColors.Control
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.Location = New System.Drawing.Point(356, 14)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(160, 21)
        Me.cboField.TabIndex = 65
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Category"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnAdd, "Add a new record")
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAdd.Location = New System.Drawing.Point(524, 207)
        Me.btnAdd.Name = "btnAdd"
        Me.HelpProvider1.SetShowHelp(Me.btnAdd, True)
        Me.btnAdd.Size = New System.Drawing.Size(22, 22)
        Me.btnAdd.TabIndex = 63
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnDel, "Delete a record")
        Me.btnDel.Image = CType(resources.GetObject("btnDel.Image"), System.Drawing.Image)
        Me.btnDel.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDel.Location = New System.Drawing.Point(524, 228)
        Me.btnDel.Name = "btnDel"
        Me.HelpProvider1.SetShowHelp(Me.btnDel, True)
        Me.btnDel.Size = New System.Drawing.Size(22, 22)
        Me.btnDel.TabIndex = 62
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDown.ImageIndex = 4
        Me.btnDown.ImageList = Me.ImageList1
        Me.btnDown.Location = New System.Drawing.Point(524, 136)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(22, 22)
        Me.btnDown.TabIndex = 58
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnUp.ImageIndex = 3
        Me.btnUp.ImageList = Me.ImageList1
        Me.btnUp.Location = New System.Drawing.Point(524, 116)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(22, 22)
        Me.btnUp.TabIndex = 57
        '
        'cboTable
        '
        Me.cboTable.BackColor = System.Drawing.SystemColors.Control
        Me.cboTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTable.Location = New System.Drawing.Point(80, 14)
        Me.cboTable.Name = "cboTable"
        Me.cboTable.Size = New System.Drawing.Size(164, 21)
        Me.cboTable.TabIndex = 44
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(498, 339)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 22)
        Me.btnClose.TabIndex = 43
        Me.btnClose.Text = "Close"
        '
        'ctxOptions
        '
        Me.ctxOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuInstantOpen, Me.cmnuImportCategory, Me.cmnuImportSubCategory, Me.MenuItem2, Me.cmnuInstantSave, Me.cmnuSaveAs, Me.cmnuExportCategory, Me.cmnuExportSubCategory, Me.MenuItem5, Me.cmnuTableView})
        '
        'cmnuInstantOpen
        '
        Me.cmnuInstantOpen.Index = 0
        Me.cmnuInstantOpen.Text = "Open"
        '
        'cmnuImportCategory
        '
        Me.cmnuImportCategory.Index = 1
        Me.cmnuImportCategory.Text = "Import Category"
        '
        'cmnuImportSubCategory
        '
        Me.cmnuImportSubCategory.Index = 2
        Me.cmnuImportSubCategory.Text = "Import Sub Category"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "-"
        '
        'cmnuInstantSave
        '
        Me.cmnuInstantSave.Index = 4
        Me.cmnuInstantSave.Text = "Save"
        '
        'cmnuSaveAs
        '
        Me.cmnuSaveAs.Index = 5
        Me.cmnuSaveAs.Text = "Save As"
        '
        'cmnuExportCategory
        '
        Me.cmnuExportCategory.Index = 6
        Me.cmnuExportCategory.Text = "Export Category"
        '
        'cmnuExportSubCategory
        '
        Me.cmnuExportSubCategory.Index = 7
        Me.cmnuExportSubCategory.Text = "Export Sub Category"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 8
        Me.MenuItem5.Text = "-"
        '
        'cmnuTableView
        '
        Me.cmnuTableView.Index = 9
        Me.cmnuTableView.Text = "Open/Edit it as a table"
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(12, 339)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(60, 22)
        Me.btnOptions.TabIndex = 47
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 368)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(562, 20)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 48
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
        Me.stpMessage.Width = 514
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
        'treVVLsAdvanced
        '
        Me.treVVLsAdvanced.Location = New System.Drawing.Point(250, 44)
        Me.treVVLsAdvanced.Name = "treVVLsAdvanced"
        TreeNode1.Name = ""
        TreeNode1.Text = "Analytical"
        TreeNode2.Name = ""
        TreeNode2.Text = "Geo-Technical"
        TreeNode3.Name = ""
        TreeNode3.Text = "Lithology"
        TreeNode4.Name = ""
        TreeNode4.Text = "Cone Penetrometer Test"
        TreeNode5.Name = ""
        TreeNode5.Text = "Field Screening"
        TreeNode6.Name = ""
        TreeNode6.Text = "MIP Screening"
        TreeNode7.Name = ""
        TreeNode7.Text = "Permeability"
        TreeNode8.Name = ""
        TreeNode8.Text = "Soil Sample"
        TreeNode9.Name = ""
        TreeNode9.Text = "Analytical"
        TreeNode10.Name = ""
        TreeNode10.Text = "Grain Size Analysis"
        TreeNode11.Name = ""
        TreeNode11.Text = "Sediment Sample" & Global.Microsoft.VisualBasic.ChrW(9)
        TreeNode12.Name = ""
        TreeNode12.Text = "GeoProbe"
        TreeNode13.Name = ""
        TreeNode13.Text = "Monitoring"
        TreeNode14.Name = ""
        TreeNode14.Text = "Monitoring Point"
        TreeNode15.Name = ""
        TreeNode15.Text = "Piezometer"
        TreeNode16.Name = ""
        TreeNode16.Text = "Recovery Well"
        TreeNode17.Name = ""
        TreeNode17.Text = "Temporary Well"
        TreeNode18.Name = ""
        TreeNode18.Text = "Analytical"
        TreeNode19.Name = ""
        TreeNode19.Text = "GeoProbe"
        TreeNode20.Name = ""
        TreeNode20.Text = "Monitoring"
        TreeNode21.Name = ""
        TreeNode21.Text = "Monitoring Point"
        TreeNode22.Name = ""
        TreeNode22.Text = "Piezometer"
        TreeNode23.Name = ""
        TreeNode23.Text = "Recovery Well"
        TreeNode24.Name = ""
        TreeNode24.Text = "Temporary Well"
        TreeNode25.Name = ""
        TreeNode25.Text = "Gauging"
        TreeNode26.Name = ""
        TreeNode26.Text = "Field Screening"
        TreeNode27.Name = ""
        TreeNode27.Text = "Ground Water Sample"
        TreeNode28.Name = ""
        TreeNode28.Text = "Analytical"
        TreeNode29.Name = ""
        TreeNode29.Text = "Gauging"
        TreeNode30.Name = ""
        TreeNode30.Text = "Surface Water Sample"
        TreeNode31.Name = ""
        TreeNode31.Text = "Analytical"
        TreeNode32.Name = ""
        TreeNode32.Text = "Soil Vapor"
        TreeNode33.Name = ""
        TreeNode33.Text = "Vapor Point"
        TreeNode34.Name = ""
        TreeNode34.Text = "Air Sample"
        TreeNode35.Name = ""
        TreeNode35.Text = "Noise Monitoring"
        TreeNode36.Name = ""
        TreeNode36.Text = "O and M"
        TreeNode37.Name = ""
        TreeNode37.Text = "Quality Assurance"
        TreeNode38.Name = ""
        TreeNode38.Text = "Others"
        Me.treVVLsAdvanced.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode11, TreeNode27, TreeNode30, TreeNode34, TreeNode38})
        Me.treVVLsAdvanced.Size = New System.Drawing.Size(217, 272)
        Me.treVVLsAdvanced.TabIndex = 68
        '
        'frmDataTableFiledValidValueEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(562, 388)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(570, 422)
        Me.Name = "frmDataTableFiledValidValueEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Valid Value List Editor"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
End Namespace

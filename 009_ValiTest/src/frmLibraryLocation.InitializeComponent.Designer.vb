Partial Public Class frmLibraryLocation
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLibraryLocation))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.mnuLibrary = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuOpen = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmnuSave = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuExportToTable = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuReadFromTable = New System.Windows.Forms.MenuItem
        Me.mnuReadFromLibrary = New System.Windows.Forms.MenuItem
        Me.mnuShapefile = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnSort = New System.Windows.Forms.Button
        Me.lstWorkingOn = New System.Windows.Forms.ListBox
        Me.ctxLibrary = New System.Windows.Forms.ContextMenu
        Me.cmnuFindItem = New System.Windows.Forms.MenuItem
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
        Me.cmnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmnuExportToAccess = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAsNewGroup = New System.Windows.Forms.MenuItem
        Me.btnSelectInverse = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnCopyFromOthers = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLocationDescription = New System.Windows.Forms.TextBox
        Me.treItemAlias = New System.Windows.Forms.TreeView
        Me.txtNewName = New System.Windows.Forms.TextBox
        Me.lstSource = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel_left = New System.Windows.Forms.TableLayoutPanel
        Me.optShowML_DB = New System.Windows.Forms.RadioButton
        Me.optShowAllL_DB = New System.Windows.Forms.RadioButton
        Me.optShowUML_DB = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel_right = New System.Windows.Forms.TableLayoutPanel
        Me.optShowUML_Lib = New System.Windows.Forms.RadioButton
        Me.optShowAllL_Lib = New System.Windows.Forms.RadioButton
        Me.optShowML_Lib = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabLib = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtLocNorth = New System.Windows.Forms.TextBox
        Me.txtLocEast = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCoorSystem = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnAddAlias = New System.Windows.Forms.Button
        Me.tabSource = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtLocEastV = New System.Windows.Forms.TextBox
        Me.txtCoorSystemV = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNewNameV = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtLocNorthV = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtLocationDescriptionV = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.treItemAliasV = New System.Windows.Forms.TreeView
        Me.chkCompare_L = New System.Windows.Forms.CheckBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.TableLayoutPanel_left.SuspendLayout()
        Me.TableLayoutPanel_right.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabLib.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tabSource.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 502)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(544, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 0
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
        Me.stpMessage.MinWidth = 30
        Me.stpMessage.Name = "stpMessage"
        Me.stpMessage.Width = 496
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
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(407, 182)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(477, 182)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        '
        'mnuLibrary
        '
        Me.mnuLibrary.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpen, Me.MenuItem3, Me.cmnuSave, Me.cmnuSaveAs, Me.MenuItem4, Me.mnuExportToTable})
        Me.MenuItem1.Text = "Library File"
        '
        'cmnuOpen
        '
        Me.cmnuOpen.Index = 0
        Me.cmnuOpen.Text = "Open"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'cmnuSave
        '
        Me.cmnuSave.Index = 2
        Me.cmnuSave.Text = "Save"
        '
        'cmnuSaveAs
        '
        Me.cmnuSaveAs.Index = 3
        Me.cmnuSaveAs.Text = "Save As"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'mnuExportToTable
        '
        Me.mnuExportToTable.Index = 5
        Me.mnuExportToTable.Text = "Export to Access table"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReadFromTable, Me.mnuReadFromLibrary, Me.mnuShapefile})
        Me.MenuItem2.Text = "Validation Resource"
        '
        'mnuReadFromTable
        '
        Me.mnuReadFromTable.Index = 0
        Me.mnuReadFromTable.Text = "Read from Access table"
        '
        'mnuReadFromLibrary
        '
        Me.mnuReadFromLibrary.Index = 1
        Me.mnuReadFromLibrary.Text = "Read from other Library"
        '
        'mnuShapefile
        '
        Me.mnuShapefile.Enabled = False
        Me.mnuShapefile.Index = 2
        Me.mnuShapefile.Text = "Read from ESRI shapefile"
        Me.mnuShapefile.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnDown
        '
        Me.btnDown.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(6, 57)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.btnDown, "Priority Down")
        '
        'btnUp
        '
        Me.btnUp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(6, 31)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.btnUp, "Priority Up")
        '
        'btnSort
        '
        Me.btnSort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSort.Image = CType(resources.GetObject("btnSort.Image"), System.Drawing.Image)
        Me.btnSort.Location = New System.Drawing.Point(6, 83)
        Me.btnSort.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSort.Name = "btnSort"
        Me.btnSort.Size = New System.Drawing.Size(24, 24)
        Me.btnSort.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.btnSort, "Sort the Items by name.")
        '
        'lstWorkingOn
        '
        Me.lstWorkingOn.ContextMenu = Me.ctxLibrary
        Me.lstWorkingOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstWorkingOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstWorkingOn.Location = New System.Drawing.Point(33, 33)
        Me.lstWorkingOn.Name = "lstWorkingOn"
        Me.TableLayoutPanel_left.SetRowSpan(Me.lstWorkingOn, 5)
        Me.lstWorkingOn.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstWorkingOn.Size = New System.Drawing.Size(222, 160)
        Me.lstWorkingOn.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.lstWorkingOn, "Current library under editing, right click the mouse to select editing action.")
        '
        'ctxLibrary
        '
        Me.ctxLibrary.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFindItem, Me.cmnuEdit, Me.cmnuDelete, Me.MenuItem5, Me.cmnuExportToAccess, Me.cmnuSaveAsNewGroup})
        '
        'cmnuFindItem
        '
        Me.cmnuFindItem.Index = 0
        Me.cmnuFindItem.Text = "Find Possible Matching Item"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 1
        Me.cmnuEdit.Text = "Edit the Selected Item"
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Index = 2
        Me.cmnuDelete.Text = "Delete the Selected Item"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'cmnuExportToAccess
        '
        Me.cmnuExportToAccess.Index = 4
        Me.cmnuExportToAccess.Text = "Export to Access"
        '
        'cmnuSaveAsNewGroup
        '
        Me.cmnuSaveAsNewGroup.Index = 5
        Me.cmnuSaveAsNewGroup.Text = "Save As New Group"
        '
        'btnSelectInverse
        '
        Me.btnSelectInverse.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelectInverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectInverse.ForeColor = System.Drawing.Color.Green
        Me.btnSelectInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectInverse.ImageIndex = 2
        Me.btnSelectInverse.ImageList = Me.ImageList1
        Me.btnSelectInverse.Location = New System.Drawing.Point(6, 109)
        Me.btnSelectInverse.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelectInverse.Name = "btnSelectInverse"
        Me.btnSelectInverse.Size = New System.Drawing.Size(24, 24)
        Me.btnSelectInverse.TabIndex = 48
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
        Me.btnSelectNone.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelectNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectNone.ForeColor = System.Drawing.Color.Green
        Me.btnSelectNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectNone.ImageIndex = 1
        Me.btnSelectNone.ImageList = Me.ImageList1
        Me.btnSelectNone.Location = New System.Drawing.Point(6, 83)
        Me.btnSelectNone.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(24, 24)
        Me.btnSelectNone.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.btnSelectNone, "Select none.")
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.Color.Green
        Me.btnSelectAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectAll.ImageIndex = 0
        Me.btnSelectAll.ImageList = Me.ImageList1
        Me.btnSelectAll.Location = New System.Drawing.Point(6, 57)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(24, 24)
        Me.btnSelectAll.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.btnSelectAll, "Select all.")
        '
        'btnCopyFromOthers
        '
        Me.btnCopyFromOthers.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCopyFromOthers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyFromOthers.Image = CType(resources.GetObject("btnCopyFromOthers.Image"), System.Drawing.Image)
        Me.btnCopyFromOthers.Location = New System.Drawing.Point(6, 31)
        Me.btnCopyFromOthers.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCopyFromOthers.Name = "btnCopyFromOthers"
        Me.btnCopyFromOthers.Size = New System.Drawing.Size(24, 24)
        Me.btnCopyFromOthers.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.btnCopyFromOthers, "Insert the selected items to the current library.")
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.Location = New System.Drawing.Point(33, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 16)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Selected Group"
        '
        'txtLocationDescription
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtLocationDescription, 3)
        Me.txtLocationDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocationDescription.Location = New System.Drawing.Point(107, 27)
        Me.txtLocationDescription.Multiline = True
        Me.txtLocationDescription.Name = "txtLocationDescription"
        Me.txtLocationDescription.ReadOnly = True
        Me.txtLocationDescription.Size = New System.Drawing.Size(400, 18)
        Me.txtLocationDescription.TabIndex = 32
        '
        'treItemAlias
        '
        Me.treItemAlias.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treItemAlias.BackColor = System.Drawing.SystemColors.Control
        Me.treItemAlias.HideSelection = False
        Me.treItemAlias.LabelEdit = True
        Me.treItemAlias.Location = New System.Drawing.Point(107, 51)
        Me.treItemAlias.Name = "treItemAlias"
        Me.TableLayoutPanel2.SetRowSpan(Me.treItemAlias, 4)
        Me.treItemAlias.ShowLines = False
        Me.treItemAlias.ShowPlusMinus = False
        Me.treItemAlias.ShowRootLines = False
        Me.treItemAlias.Size = New System.Drawing.Size(154, 86)
        Me.treItemAlias.TabIndex = 57
        '
        'txtNewName
        '
        Me.txtNewName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewName.Location = New System.Drawing.Point(107, 3)
        Me.txtNewName.Name = "txtNewName"
        Me.txtNewName.ReadOnly = True
        Me.txtNewName.Size = New System.Drawing.Size(154, 20)
        Me.txtNewName.TabIndex = 57
        '
        'lstSource
        '
        Me.lstSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSource.HorizontalScrollbar = True
        Me.lstSource.Location = New System.Drawing.Point(33, 33)
        Me.lstSource.Name = "lstSource"
        Me.TableLayoutPanel_right.SetRowSpan(Me.lstSource, 5)
        Me.lstSource.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSource.Size = New System.Drawing.Size(220, 160)
        Me.lstSource.TabIndex = 29
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.Location = New System.Drawing.Point(33, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Validation Items"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer2.Size = New System.Drawing.Size(544, 502)
        Me.SplitContainer2.SplitterDistance = 288
        Me.SplitContainer2.SplitterWidth = 2
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TableLayoutPanel_left)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.TableLayoutPanel_right)
        Me.SplitContainer3.Size = New System.Drawing.Size(544, 288)
        Me.SplitContainer3.SplitterDistance = 272
        Me.SplitContainer3.SplitterWidth = 2
        Me.SplitContainer3.TabIndex = 0
        '
        'TableLayoutPanel_left
        '
        Me.TableLayoutPanel_left.ColumnCount = 3
        Me.TableLayoutPanel_left.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_left.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_left.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_left.Controls.Add(Me.lstWorkingOn, 1, 1)
        Me.TableLayoutPanel_left.Controls.Add(Me.btnSort, 0, 3)
        Me.TableLayoutPanel_left.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel_left.Controls.Add(Me.btnDown, 0, 2)
        Me.TableLayoutPanel_left.Controls.Add(Me.btnUp, 0, 1)
        Me.TableLayoutPanel_left.Controls.Add(Me.optShowUML_DB, 1, 7)
        Me.TableLayoutPanel_left.Controls.Add(Me.optShowML_DB, 1, 6)
        Me.TableLayoutPanel_left.Controls.Add(Me.optShowAllL_DB, 1, 8)
        Me.TableLayoutPanel_left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_left.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_left.Name = "TableLayoutPanel_left"
        Me.TableLayoutPanel_left.RowCount = 9
        Me.TableLayoutPanel_left.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_left.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_left.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_left.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_left.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_left.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_left.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_left.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_left.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_left.Size = New System.Drawing.Size(268, 284)
        Me.TableLayoutPanel_left.TabIndex = 96
        '
        'optShowML_DB
        '
        Me.optShowML_DB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowML_DB.AutoSize = True
        Me.optShowML_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowML_DB.Location = New System.Drawing.Point(33, 210)
        Me.optShowML_DB.Name = "optShowML_DB"
        Me.optShowML_DB.Size = New System.Drawing.Size(76, 18)
        Me.optShowML_DB.TabIndex = 92
        Me.optShowML_DB.Text = " Matched"
        '
        'optShowAllL_DB
        '
        Me.optShowAllL_DB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowAllL_DB.AutoSize = True
        Me.optShowAllL_DB.Checked = True
        Me.optShowAllL_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllL_DB.Location = New System.Drawing.Point(33, 262)
        Me.optShowAllL_DB.Name = "optShowAllL_DB"
        Me.optShowAllL_DB.Size = New System.Drawing.Size(45, 18)
        Me.optShowAllL_DB.TabIndex = 91
        Me.optShowAllL_DB.TabStop = True
        Me.optShowAllL_DB.Text = " All"
        '
        'optShowUML_DB
        '
        Me.optShowUML_DB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowUML_DB.AutoSize = True
        Me.optShowUML_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUML_DB.Location = New System.Drawing.Point(33, 236)
        Me.optShowUML_DB.Name = "optShowUML_DB"
        Me.optShowUML_DB.Size = New System.Drawing.Size(89, 18)
        Me.optShowUML_DB.TabIndex = 93
        Me.optShowUML_DB.Text = " Unmatched"
        '
        'TableLayoutPanel_right
        '
        Me.TableLayoutPanel_right.ColumnCount = 3
        Me.TableLayoutPanel_right.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_right.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_right.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_right.Controls.Add(Me.optShowUML_Lib, 1, 7)
        Me.TableLayoutPanel_right.Controls.Add(Me.btnCopyFromOthers, 0, 1)
        Me.TableLayoutPanel_right.Controls.Add(Me.btnSelectAll, 0, 2)
        Me.TableLayoutPanel_right.Controls.Add(Me.btnSelectNone, 0, 3)
        Me.TableLayoutPanel_right.Controls.Add(Me.lstSource, 1, 1)
        Me.TableLayoutPanel_right.Controls.Add(Me.btnSelectInverse, 0, 4)
        Me.TableLayoutPanel_right.Controls.Add(Me.Label4, 1, 0)
        Me.TableLayoutPanel_right.Controls.Add(Me.optShowML_Lib, 1, 6)
        Me.TableLayoutPanel_right.Controls.Add(Me.optShowAllL_Lib, 1, 8)
        Me.TableLayoutPanel_right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_right.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_right.Name = "TableLayoutPanel_right"
        Me.TableLayoutPanel_right.RowCount = 9
        Me.TableLayoutPanel_right.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_right.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_right.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_right.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_right.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_right.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_right.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_right.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_right.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_right.Size = New System.Drawing.Size(266, 284)
        Me.TableLayoutPanel_right.TabIndex = 97
        '
        'optShowUML_Lib
        '
        Me.optShowUML_Lib.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowUML_Lib.AutoSize = True
        Me.optShowUML_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUML_Lib.Location = New System.Drawing.Point(33, 236)
        Me.optShowUML_Lib.Name = "optShowUML_Lib"
        Me.optShowUML_Lib.Size = New System.Drawing.Size(89, 18)
        Me.optShowUML_Lib.TabIndex = 51
        Me.optShowUML_Lib.Text = " Unmatched"
        '
        'optShowAllL_Lib
        '
        Me.optShowAllL_Lib.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowAllL_Lib.AutoSize = True
        Me.optShowAllL_Lib.Checked = True
        Me.optShowAllL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllL_Lib.Location = New System.Drawing.Point(33, 262)
        Me.optShowAllL_Lib.Name = "optShowAllL_Lib"
        Me.optShowAllL_Lib.Size = New System.Drawing.Size(45, 18)
        Me.optShowAllL_Lib.TabIndex = 49
        Me.optShowAllL_Lib.TabStop = True
        Me.optShowAllL_Lib.Text = " All"
        '
        'optShowML_Lib
        '
        Me.optShowML_Lib.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowML_Lib.AutoSize = True
        Me.optShowML_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowML_Lib.Location = New System.Drawing.Point(33, 210)
        Me.optShowML_Lib.Name = "optShowML_Lib"
        Me.optShowML_Lib.Size = New System.Drawing.Size(76, 18)
        Me.optShowML_Lib.TabIndex = 50
        Me.optShowML_Lib.Text = " Matched"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chkCompare_L, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnCancel, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnOK, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(540, 208)
        Me.TableLayoutPanel3.TabIndex = 96
        '
        'TabControl1
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.TabControl1, 3)
        Me.TabControl1.Controls.Add(Me.tabLib)
        Me.TabControl1.Controls.Add(Me.tabSource)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(534, 172)
        Me.TabControl1.TabIndex = 68
        '
        'tabLib
        '
        Me.tabLib.BackColor = System.Drawing.Color.Transparent
        Me.tabLib.Controls.Add(Me.TableLayoutPanel2)
        Me.tabLib.Location = New System.Drawing.Point(4, 22)
        Me.tabLib.Name = "tabLib"
        Me.tabLib.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLib.Size = New System.Drawing.Size(526, 146)
        Me.tabLib.TabIndex = 0
        Me.tabLib.Text = "Selected"
        Me.tabLib.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtLocNorth, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLocEast, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLocationDescription, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.treItemAlias, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCoorSystem, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNewName, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnAddAlias, 1, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(520, 140)
        Me.TableLayoutPanel2.TabIndex = 65
        '
        'txtLocNorth
        '
        Me.txtLocNorth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocNorth.Location = New System.Drawing.Point(353, 99)
        Me.txtLocNorth.Name = "txtLocNorth"
        Me.txtLocNorth.ReadOnly = True
        Me.txtLocNorth.Size = New System.Drawing.Size(154, 20)
        Me.txtLocNorth.TabIndex = 66
        '
        'txtLocEast
        '
        Me.txtLocEast.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocEast.Location = New System.Drawing.Point(353, 75)
        Me.txtLocEast.Name = "txtLocEast"
        Me.txtLocEast.ReadOnly = True
        Me.txtLocEast.Size = New System.Drawing.Size(154, 20)
        Me.txtLocEast.TabIndex = 64
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Location Name"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(267, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 107
        Me.Label3.Text = "Location East"
        '
        'txtCoorSystem
        '
        Me.txtCoorSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCoorSystem.Location = New System.Drawing.Point(353, 51)
        Me.txtCoorSystem.Name = "txtCoorSystem"
        Me.txtCoorSystem.ReadOnly = True
        Me.txtCoorSystem.Size = New System.Drawing.Size(154, 20)
        Me.txtCoorSystem.TabIndex = 68
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(267, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 109
        Me.Label5.Text = "Location North"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 101
        Me.Label6.Text = "Description"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 13)
        Me.Label7.TabIndex = 99
        Me.Label7.Text = "Location Alias"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(267, 53)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 110
        Me.Label13.Text = "Coordinates"
        '
        'btnAddAlias
        '
        Me.btnAddAlias.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddAlias.Image = CType(resources.GetObject("btnAddAlias.Image"), System.Drawing.Image)
        Me.btnAddAlias.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddAlias.Location = New System.Drawing.Point(77, 99)
        Me.btnAddAlias.Name = "btnAddAlias"
        Me.btnAddAlias.Size = New System.Drawing.Size(24, 22)
        Me.btnAddAlias.TabIndex = 106
        '
        'tabSource
        '
        Me.tabSource.BackColor = System.Drawing.SystemColors.Control
        Me.tabSource.Controls.Add(Me.TableLayoutPanel1)
        Me.tabSource.Location = New System.Drawing.Point(4, 22)
        Me.tabSource.Name = "tabSource"
        Me.tabSource.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSource.Size = New System.Drawing.Size(526, 140)
        Me.tabSource.TabIndex = 1
        Me.tabSource.Text = "Validation"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtLocEastV, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCoorSystemV, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNewNameV, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLocNorthV, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLocationDescriptionV, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.treItemAliasV, 2, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(520, 134)
        Me.TableLayoutPanel1.TabIndex = 65
        '
        'txtLocEastV
        '
        Me.txtLocEastV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocEastV.Location = New System.Drawing.Point(353, 75)
        Me.txtLocEastV.Name = "txtLocEastV"
        Me.txtLocEastV.ReadOnly = True
        Me.txtLocEastV.Size = New System.Drawing.Size(154, 20)
        Me.txtLocEastV.TabIndex = 75
        '
        'txtCoorSystemV
        '
        Me.txtCoorSystemV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCoorSystemV.Location = New System.Drawing.Point(353, 51)
        Me.txtCoorSystemV.Name = "txtCoorSystemV"
        Me.txtCoorSystemV.ReadOnly = True
        Me.txtCoorSystemV.Size = New System.Drawing.Size(154, 20)
        Me.txtCoorSystemV.TabIndex = 79
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 13)
        Me.Label8.TabIndex = 104
        Me.Label8.Text = "Location Name"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(267, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 13)
        Me.Label10.TabIndex = 107
        Me.Label10.Text = "Location East"
        '
        'txtNewNameV
        '
        Me.txtNewNameV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewNameV.Location = New System.Drawing.Point(107, 3)
        Me.txtNewNameV.Name = "txtNewNameV"
        Me.txtNewNameV.ReadOnly = True
        Me.txtNewNameV.Size = New System.Drawing.Size(154, 20)
        Me.txtNewNameV.TabIndex = 72
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(267, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.TabIndex = 109
        Me.Label11.Text = "Location North"
        '
        'txtLocNorthV
        '
        Me.txtLocNorthV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocNorthV.Location = New System.Drawing.Point(353, 99)
        Me.txtLocNorthV.Name = "txtLocNorthV"
        Me.txtLocNorthV.ReadOnly = True
        Me.txtLocNorthV.Size = New System.Drawing.Size(154, 20)
        Me.txtLocNorthV.TabIndex = 77
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 101
        Me.Label9.Text = "Description"
        '
        'txtLocationDescriptionV
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtLocationDescriptionV, 3)
        Me.txtLocationDescriptionV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocationDescriptionV.Location = New System.Drawing.Point(107, 27)
        Me.txtLocationDescriptionV.Multiline = True
        Me.txtLocationDescriptionV.Name = "txtLocationDescriptionV"
        Me.txtLocationDescriptionV.ReadOnly = True
        Me.txtLocationDescriptionV.Size = New System.Drawing.Size(400, 18)
        Me.txtLocationDescriptionV.TabIndex = 69
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 13)
        Me.Label12.TabIndex = 99
        Me.Label12.Text = "Location Alias"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(267, 53)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 13)
        Me.Label14.TabIndex = 110
        Me.Label14.Text = "Coordinates"
        '
        'treItemAliasV
        '
        Me.treItemAliasV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treItemAliasV.BackColor = System.Drawing.SystemColors.Control
        Me.treItemAliasV.HideSelection = False
        Me.treItemAliasV.LabelEdit = True
        Me.treItemAliasV.Location = New System.Drawing.Point(107, 51)
        Me.treItemAliasV.Name = "treItemAliasV"
        Me.TableLayoutPanel1.SetRowSpan(Me.treItemAliasV, 4)
        Me.treItemAliasV.ShowLines = False
        Me.treItemAliasV.ShowPlusMinus = False
        Me.treItemAliasV.ShowRootLines = False
        Me.treItemAliasV.Size = New System.Drawing.Size(154, 80)
        Me.treItemAliasV.TabIndex = 71
        '
        'chkCompare_L
        '
        Me.chkCompare_L.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCompare_L.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompare_L.Location = New System.Drawing.Point(15, 183)
        Me.chkCompare_L.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.chkCompare_L.Name = "chkCompare_L"
        Me.chkCompare_L.Size = New System.Drawing.Size(287, 19)
        Me.chkCompare_L.TabIndex = 45
        Me.chkCompare_L.Text = "  Compare Sample Location Name and its Alias"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(339, 508)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 95
        Me.ProgressBar1.Visible = False
        '
        'frmLibraryLocation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(544, 524)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.mnuLibrary
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(560, 560)
        Me.Name = "frmLibraryLocation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Location group management"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.TableLayoutPanel_left.ResumeLayout(False)
        Me.TableLayoutPanel_left.PerformLayout()
        Me.TableLayoutPanel_right.ResumeLayout(False)
        Me.TableLayoutPanel_right.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabLib.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tabSource.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

Option Compare Text

Partial Class frmLibraryParameter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLibraryParameter))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.mnuLibrary = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.cmnuOpen = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.cmnuSave = New System.Windows.Forms.MenuItem()
        Me.cmnuSaveAs = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuExportToTable = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuReadFromTable = New System.Windows.Forms.MenuItem()
        Me.mnuReadFromLibrary = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnSort = New System.Windows.Forms.Button()
        Me.btnAddAliasCas = New System.Windows.Forms.Button()
        Me.btnAddAlias = New System.Windows.Forms.Button()
        Me.lstWorkingOn = New System.Windows.Forms.ListBox()
        Me.ctxLibrary = New System.Windows.Forms.ContextMenu()
        Me.cmnuFindMatch = New System.Windows.Forms.MenuItem()
        Me.cmnuEdit = New System.Windows.Forms.MenuItem()
        Me.cmnuDelete = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.cmnuExportToAccess = New System.Windows.Forms.MenuItem()
        Me.cmnuSaveAsNewGroup = New System.Windows.Forms.MenuItem()
        Me.btnSelectInverse = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSelectNone = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnCopyFromOthers = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCAS = New System.Windows.Forms.TextBox()
        Me.treAliasCAS = New System.Windows.Forms.TreeView()
        Me.txtNewName = New System.Windows.Forms.TextBox()
        Me.lstSource = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.optShowUMP_DB = New System.Windows.Forms.RadioButton()
        Me.optShowMP_DB = New System.Windows.Forms.RadioButton()
        Me.optShowAllP_DB = New System.Windows.Forms.RadioButton()
        Me.optShowMP_Lib = New System.Windows.Forms.RadioButton()
        Me.optShowUMP_Lib = New System.Windows.Forms.RadioButton()
        Me.optShowALLP_Lib = New System.Windows.Forms.RadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabLib = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.treItemAlias = New System.Windows.Forms.TreeView()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tabValidation = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.treAliasCASV = New System.Windows.Forms.TreeView()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtNewNameV = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.treItemAliasV = New System.Windows.Forms.TreeView()
        Me.txtCASV = New System.Windows.Forms.TextBox()
        Me.chkCompare_P = New System.Windows.Forms.CheckBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_left = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel_bottom = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel_right = New System.Windows.Forms.TableLayoutPanel()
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
        Me.TabControl1.SuspendLayout()
        Me.tabLib.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabValidation.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel_left.SuspendLayout()
        Me.TableLayoutPanel_bottom.SuspendLayout()
        Me.TableLayoutPanel_right.SuspendLayout()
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
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReadFromTable, Me.mnuReadFromLibrary})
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
        Me.mnuReadFromLibrary.Text = "Read from Validation library (xml)"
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
        Me.ToolTip1.SetToolTip(Me.btnDown, "Move selected item down in the order")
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
        Me.ToolTip1.SetToolTip(Me.btnUp, "Move selected item up in the order")
        '
        'btnSort
        '
        Me.btnSort.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSort.Image = CType(resources.GetObject("btnSort.Image"), System.Drawing.Image)
        Me.btnSort.Location = New System.Drawing.Point(6, 83)
        Me.btnSort.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSort.Name = "btnSort"
        Me.btnSort.Size = New System.Drawing.Size(24, 24)
        Me.btnSort.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnSort, "Sort the Items by name")
        '
        'btnAddAliasCas
        '
        Me.btnAddAliasCas.Image = CType(resources.GetObject("btnAddAliasCas.Image"), System.Drawing.Image)
        Me.btnAddAliasCas.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddAliasCas.Location = New System.Drawing.Point(483, 49)
        Me.btnAddAliasCas.Name = "btnAddAliasCas"
        Me.btnAddAliasCas.Size = New System.Drawing.Size(24, 24)
        Me.btnAddAliasCas.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.btnAddAliasCas, "Click here to add a new CAS number")
        '
        'btnAddAlias
        '
        Me.btnAddAlias.Image = CType(resources.GetObject("btnAddAlias.Image"), System.Drawing.Image)
        Me.btnAddAlias.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddAlias.Location = New System.Drawing.Point(226, 49)
        Me.btnAddAlias.Name = "btnAddAlias"
        Me.btnAddAlias.Size = New System.Drawing.Size(24, 24)
        Me.btnAddAlias.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.btnAddAlias, "Click here to add a new parameter alias name")
        '
        'lstWorkingOn
        '
        Me.lstWorkingOn.ContextMenu = Me.ctxLibrary
        Me.lstWorkingOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstWorkingOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstWorkingOn.HorizontalScrollbar = True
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
        Me.ctxLibrary.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFindMatch, Me.cmnuEdit, Me.cmnuDelete, Me.MenuItem5, Me.cmnuExportToAccess, Me.cmnuSaveAsNewGroup})
        '
        'cmnuFindMatch
        '
        Me.cmnuFindMatch.Index = 0
        Me.cmnuFindMatch.Text = "Find Possible Matching Item"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 1
        Me.cmnuEdit.Text = "Edit Selected Item"
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Index = 2
        Me.cmnuDelete.Text = "Delete Selected Item"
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
        Me.ToolTip1.SetToolTip(Me.btnSelectInverse, "Inverse selection")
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
        Me.ToolTip1.SetToolTip(Me.btnSelectNone, "Select none")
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
        Me.ToolTip1.SetToolTip(Me.btnSelectAll, "Select all")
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
        Me.ToolTip1.SetToolTip(Me.btnCopyFromOthers, "Add the selected item(s) to the user library.")
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.Location = New System.Drawing.Point(33, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Selected Group"
        '
        'txtCAS
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtCAS, 2)
        Me.txtCAS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCAS.Location = New System.Drawing.Point(270, 23)
        Me.txtCAS.Name = "txtCAS"
        Me.txtCAS.ReadOnly = True
        Me.txtCAS.Size = New System.Drawing.Size(237, 20)
        Me.txtCAS.TabIndex = 32
        '
        'treAliasCAS
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.treAliasCAS, 2)
        Me.treAliasCAS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treAliasCAS.HideSelection = False
        Me.treAliasCAS.LabelEdit = True
        Me.treAliasCAS.Location = New System.Drawing.Point(270, 79)
        Me.treAliasCAS.Name = "treAliasCAS"
        Me.treAliasCAS.ShowLines = False
        Me.treAliasCAS.ShowPlusMinus = False
        Me.treAliasCAS.ShowRootLines = False
        Me.treAliasCAS.Size = New System.Drawing.Size(237, 58)
        Me.treAliasCAS.TabIndex = 60
        '
        'txtNewName
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtNewName, 2)
        Me.txtNewName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewName.Location = New System.Drawing.Point(13, 23)
        Me.txtNewName.Name = "txtNewName"
        Me.txtNewName.ReadOnly = True
        Me.txtNewName.Size = New System.Drawing.Size(237, 20)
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
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel_bottom)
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
        'optShowUMP_DB
        '
        Me.optShowUMP_DB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowUMP_DB.AutoSize = True
        Me.optShowUMP_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUMP_DB.Location = New System.Drawing.Point(33, 236)
        Me.optShowUMP_DB.Name = "optShowUMP_DB"
        Me.optShowUMP_DB.Size = New System.Drawing.Size(89, 18)
        Me.optShowUMP_DB.TabIndex = 91
        Me.optShowUMP_DB.Text = " Unmatched"
        '
        'optShowMP_DB
        '
        Me.optShowMP_DB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowMP_DB.AutoSize = True
        Me.optShowMP_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowMP_DB.Location = New System.Drawing.Point(33, 210)
        Me.optShowMP_DB.Name = "optShowMP_DB"
        Me.optShowMP_DB.Size = New System.Drawing.Size(76, 18)
        Me.optShowMP_DB.TabIndex = 90
        Me.optShowMP_DB.Text = " Matched"
        '
        'optShowAllP_DB
        '
        Me.optShowAllP_DB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowAllP_DB.AutoSize = True
        Me.optShowAllP_DB.Checked = True
        Me.optShowAllP_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllP_DB.Location = New System.Drawing.Point(33, 262)
        Me.optShowAllP_DB.Name = "optShowAllP_DB"
        Me.optShowAllP_DB.Size = New System.Drawing.Size(45, 18)
        Me.optShowAllP_DB.TabIndex = 89
        Me.optShowAllP_DB.TabStop = True
        Me.optShowAllP_DB.Text = " All"
        '
        'optShowMP_Lib
        '
        Me.optShowMP_Lib.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowMP_Lib.AutoSize = True
        Me.optShowMP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowMP_Lib.Location = New System.Drawing.Point(33, 210)
        Me.optShowMP_Lib.Name = "optShowMP_Lib"
        Me.optShowMP_Lib.Size = New System.Drawing.Size(76, 18)
        Me.optShowMP_Lib.TabIndex = 50
        Me.optShowMP_Lib.Text = " Matched"
        '
        'optShowUMP_Lib
        '
        Me.optShowUMP_Lib.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowUMP_Lib.AutoSize = True
        Me.optShowUMP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUMP_Lib.Location = New System.Drawing.Point(33, 236)
        Me.optShowUMP_Lib.Name = "optShowUMP_Lib"
        Me.optShowUMP_Lib.Size = New System.Drawing.Size(89, 18)
        Me.optShowUMP_Lib.TabIndex = 51
        Me.optShowUMP_Lib.Text = " Unmatched"
        '
        'optShowALLP_Lib
        '
        Me.optShowALLP_Lib.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optShowALLP_Lib.AutoSize = True
        Me.optShowALLP_Lib.Checked = True
        Me.optShowALLP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowALLP_Lib.Location = New System.Drawing.Point(33, 262)
        Me.optShowALLP_Lib.Name = "optShowALLP_Lib"
        Me.optShowALLP_Lib.Size = New System.Drawing.Size(45, 18)
        Me.optShowALLP_Lib.TabIndex = 49
        Me.optShowALLP_Lib.TabStop = True
        Me.optShowALLP_Lib.Text = " All"
        '
        'TabControl1
        '
        Me.TableLayoutPanel_bottom.SetColumnSpan(Me.TabControl1, 3)
        Me.TabControl1.Controls.Add(Me.tabLib)
        Me.TabControl1.Controls.Add(Me.tabValidation)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(534, 172)
        Me.TabControl1.TabIndex = 0
        '
        'tabLib
        '
        Me.tabLib.BackColor = System.Drawing.SystemColors.Control
        Me.tabLib.Controls.Add(Me.TableLayoutPanel1)
        Me.tabLib.Location = New System.Drawing.Point(4, 22)
        Me.tabLib.Name = "tabLib"
        Me.tabLib.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLib.Size = New System.Drawing.Size(526, 146)
        Me.tabLib.TabIndex = 0
        Me.tabLib.Text = "Library"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.treItemAlias, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.treAliasCAS, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddAlias, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddAliasCas, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNewName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCAS, 4, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(520, 140)
        Me.TableLayoutPanel1.TabIndex = 74
        '
        'treItemAlias
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.treItemAlias, 2)
        Me.treItemAlias.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treItemAlias.HideSelection = False
        Me.treItemAlias.LabelEdit = True
        Me.treItemAlias.Location = New System.Drawing.Point(13, 79)
        Me.treItemAlias.Name = "treItemAlias"
        Me.treItemAlias.ShowLines = False
        Me.treItemAlias.ShowPlusMinus = False
        Me.treItemAlias.ShowRootLines = False
        Me.treItemAlias.Size = New System.Drawing.Size(237, 58)
        Me.treItemAlias.TabIndex = 97
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(13, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(207, 13)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "Parameter Name"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(13, 54)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(207, 13)
        Me.Label15.TabIndex = 63
        Me.Label15.Text = "Alias of the selected item"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(270, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(207, 13)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "CAS Number"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(270, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(207, 13)
        Me.Label13.TabIndex = 71
        Me.Label13.Text = "Alternative CAS Number"
        '
        'tabValidation
        '
        Me.tabValidation.BackColor = System.Drawing.SystemColors.Control
        Me.tabValidation.Controls.Add(Me.TableLayoutPanel3)
        Me.tabValidation.Location = New System.Drawing.Point(4, 22)
        Me.tabValidation.Name = "tabValidation"
        Me.tabValidation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabValidation.Size = New System.Drawing.Size(532, 169)
        Me.tabValidation.TabIndex = 1
        Me.tabValidation.Text = "Validation"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 7
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label16, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label17, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.treAliasCASV, 4, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label18, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtNewNameV, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label19, 4, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.treItemAliasV, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCASV, 4, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(526, 163)
        Me.TableLayoutPanel3.TabIndex = 74
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(13, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(210, 13)
        Me.Label16.TabIndex = 72
        Me.Label16.Text = "Parameter Name"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(13, 54)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(210, 13)
        Me.Label17.TabIndex = 63
        Me.Label17.Text = "Alias of the selected item"
        '
        'treAliasCASV
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.treAliasCASV, 2)
        Me.treAliasCASV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treAliasCASV.HideSelection = False
        Me.treAliasCASV.LabelEdit = True
        Me.treAliasCASV.Location = New System.Drawing.Point(273, 79)
        Me.treAliasCASV.Name = "treAliasCASV"
        Me.treAliasCASV.ShowLines = False
        Me.treAliasCASV.ShowPlusMinus = False
        Me.treAliasCASV.ShowRootLines = False
        Me.treAliasCASV.Size = New System.Drawing.Size(240, 81)
        Me.treAliasCASV.TabIndex = 70
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(273, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(210, 13)
        Me.Label18.TabIndex = 65
        Me.Label18.Text = "CAS Number"
        '
        'txtNewNameV
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtNewNameV, 2)
        Me.txtNewNameV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewNameV.Location = New System.Drawing.Point(13, 23)
        Me.txtNewNameV.Name = "txtNewNameV"
        Me.txtNewNameV.ReadOnly = True
        Me.txtNewNameV.Size = New System.Drawing.Size(240, 20)
        Me.txtNewNameV.TabIndex = 67
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(273, 54)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(210, 13)
        Me.Label19.TabIndex = 71
        Me.Label19.Text = "Alternative CAS Number"
        '
        'treItemAliasV
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.treItemAliasV, 2)
        Me.treItemAliasV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treItemAliasV.HideSelection = False
        Me.treItemAliasV.LabelEdit = True
        Me.treItemAliasV.Location = New System.Drawing.Point(13, 79)
        Me.treItemAliasV.Name = "treItemAliasV"
        Me.treItemAliasV.ShowLines = False
        Me.treItemAliasV.ShowPlusMinus = False
        Me.treItemAliasV.ShowRootLines = False
        Me.treItemAliasV.Size = New System.Drawing.Size(240, 81)
        Me.treItemAliasV.TabIndex = 66
        '
        'txtCASV
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtCASV, 2)
        Me.txtCASV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCASV.Location = New System.Drawing.Point(273, 23)
        Me.txtCASV.Name = "txtCASV"
        Me.txtCASV.ReadOnly = True
        Me.txtCASV.Size = New System.Drawing.Size(240, 20)
        Me.txtCASV.TabIndex = 64
        '
        'chkCompare_P
        '
        Me.chkCompare_P.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCompare_P.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompare_P.Location = New System.Drawing.Point(15, 183)
        Me.chkCompare_P.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.chkCompare_P.Name = "chkCompare_P"
        Me.chkCompare_P.Size = New System.Drawing.Size(206, 20)
        Me.chkCompare_P.TabIndex = 97
        Me.chkCompare_P.Text = "Compare Parameter, CAS and Alias"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(38, 506)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 96
        Me.ProgressBar1.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 26)
        Me.Label12.TabIndex = 72
        Me.Label12.Text = "Parameter Name"
        '
        'TableLayoutPanel_left
        '
        Me.TableLayoutPanel_left.ColumnCount = 3
        Me.TableLayoutPanel_left.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_left.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_left.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_left.Controls.Add(Me.lstWorkingOn, 1, 1)
        Me.TableLayoutPanel_left.Controls.Add(Me.optShowAllP_DB, 1, 8)
        Me.TableLayoutPanel_left.Controls.Add(Me.optShowUMP_DB, 1, 7)
        Me.TableLayoutPanel_left.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel_left.Controls.Add(Me.optShowMP_DB, 1, 6)
        Me.TableLayoutPanel_left.Controls.Add(Me.btnUp, 0, 1)
        Me.TableLayoutPanel_left.Controls.Add(Me.btnDown, 0, 2)
        Me.TableLayoutPanel_left.Controls.Add(Me.btnSort, 0, 3)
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
        Me.TableLayoutPanel_left.TabIndex = 98
        '
        'TableLayoutPanel_bottom
        '
        Me.TableLayoutPanel_bottom.ColumnCount = 3
        Me.TableLayoutPanel_bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel_bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel_bottom.Controls.Add(Me.btnCancel, 1, 1)
        Me.TableLayoutPanel_bottom.Controls.Add(Me.btnOK, 2, 1)
        Me.TableLayoutPanel_bottom.Controls.Add(Me.chkCompare_P, 0, 1)
        Me.TableLayoutPanel_bottom.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel_bottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_bottom.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_bottom.Name = "TableLayoutPanel_bottom"
        Me.TableLayoutPanel_bottom.RowCount = 2
        Me.TableLayoutPanel_bottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_bottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_bottom.Size = New System.Drawing.Size(540, 208)
        Me.TableLayoutPanel_bottom.TabIndex = 99
        '
        'TableLayoutPanel_right
        '
        Me.TableLayoutPanel_right.ColumnCount = 3
        Me.TableLayoutPanel_right.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_right.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_right.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_right.Controls.Add(Me.lstSource, 1, 1)
        Me.TableLayoutPanel_right.Controls.Add(Me.optShowMP_Lib, 1, 6)
        Me.TableLayoutPanel_right.Controls.Add(Me.Label4, 1, 0)
        Me.TableLayoutPanel_right.Controls.Add(Me.btnSelectInverse, 0, 4)
        Me.TableLayoutPanel_right.Controls.Add(Me.btnCopyFromOthers, 0, 1)
        Me.TableLayoutPanel_right.Controls.Add(Me.optShowALLP_Lib, 1, 8)
        Me.TableLayoutPanel_right.Controls.Add(Me.btnSelectAll, 0, 2)
        Me.TableLayoutPanel_right.Controls.Add(Me.btnSelectNone, 0, 3)
        Me.TableLayoutPanel_right.Controls.Add(Me.optShowUMP_Lib, 1, 7)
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
        Me.TableLayoutPanel_right.TabIndex = 99
        '
        'frmLibraryParameter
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
        Me.Name = "frmLibraryParameter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parameter group management"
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
        Me.TabControl1.ResumeLayout(False)
        Me.tabLib.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tabValidation.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel_left.ResumeLayout(False)
        Me.TableLayoutPanel_left.PerformLayout()
        Me.TableLayoutPanel_bottom.ResumeLayout(False)
        Me.TableLayoutPanel_right.ResumeLayout(False)
        Me.TableLayoutPanel_right.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

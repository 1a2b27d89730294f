Namespace EPIPHINY
Partial Class frmGroupEditorLocation
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroupEditorLocation))
        Me.lstWorkingOn = New System.Windows.Forms.ListBox
        Me.ctxWorkingOnLocationItem = New System.Windows.Forms.ContextMenu
        Me.cmnuDeleteEntireList = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
        Me.cmnuInsert = New System.Windows.Forms.MenuItem
        Me.cmnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_L = New System.Windows.Forms.MenuItem
        Me.cmnuExportToAccess = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAsNewGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.cmnuFindMatch = New System.Windows.Forms.MenuItem
        Me.cmnuAIRename = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.cmnuAddToLib = New System.Windows.Forms.MenuItem
        Me.cmnuAddAlias = New System.Windows.Forms.MenuItem
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider_GroupEditor = New System.Windows.Forms.HelpProvider
        Me.ToolTiL_GroupEditor = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lstSource = New System.Windows.Forms.ListBox
        Me.btnSort = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnSelectInverse = New System.Windows.Forms.Button
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.cboWorkingOnLocationGroup = New System.Windows.Forms.ComboBox
        Me.optShowUML_Lib = New System.Windows.Forms.RadioButton
        Me.optShowML_Lib = New System.Windows.Forms.RadioButton
        Me.optShowAllL_Lib = New System.Windows.Forms.RadioButton
        Me.cboOtherSourceGroup = New System.Windows.Forms.ComboBox
        Me.optShowUML_DB = New System.Windows.Forms.RadioButton
        Me.optShowML_DB = New System.Windows.Forms.RadioButton
        Me.optShowAllL_DB = New System.Windows.Forms.RadioButton
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.chkCompare = New System.Windows.Forms.CheckBox
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.grpWorkingOn = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnSaveGroupWorkingOn = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl_bottom = New System.Windows.Forms.TabControl
        Me.tabLib = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnAddAlias = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNewName = New System.Windows.Forms.TextBox
        Me.txtLocNorth = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtLocEast = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtLocationDescription = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.treItemAlias = New System.Windows.Forms.TreeView
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCoorSystem = New System.Windows.Forms.TextBox
        Me.tabValidation = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNewNameV = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtLocationDescriptionV = New System.Windows.Forms.TextBox
        Me.treItemAliasV = New System.Windows.Forms.TreeView
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtLocEastV = New System.Windows.Forms.TextBox
        Me.txtLocNorthV = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCoorSystemV = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.grpWorkingOn.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabControl_bottom.SuspendLayout()
        Me.tabLib.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabValidation.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstWorkingOn
        '
        Me.lstWorkingOn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstWorkingOn.ContextMenu = Me.ctxWorkingOnLocationItem
        Me.lstWorkingOn.Location = New System.Drawing.Point(46, 58)
        Me.lstWorkingOn.Name = "lstWorkingOn"
        Me.lstWorkingOn.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstWorkingOn.Size = New System.Drawing.Size(202, 147)
        Me.lstWorkingOn.TabIndex = 3
        Me.ToolTiL_GroupEditor.SetToolTip(Me.lstWorkingOn, "Doule click on the selected item to edit its properties.")
        '
        'ctxWorkingOnLocationItem
        '
        Me.ctxWorkingOnLocationItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteEntireList, Me.MenuItem1, Me.cmnuEdit, Me.cmnuInsert, Me.cmnuDelete, Me.MenuItem5, Me.cmnuCopyToClipboard_L, Me.cmnuExportToAccess, Me.cmnuSaveAsNewGroup, Me.MenuItem6, Me.cmnuFindMatch, Me.cmnuAIRename, Me.MenuItem7, Me.cmnuAddToLib, Me.cmnuAddAlias})
        '
        'cmnuDeleteEntireList
        '
        Me.cmnuDeleteEntireList.Index = 0
        Me.cmnuDeleteEntireList.Text = "Delete Entire Group"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 2
        Me.cmnuEdit.Text = "Edit Selected Item"
        '
        'cmnuInsert
        '
        Me.cmnuInsert.Index = 3
        Me.cmnuInsert.Text = "Insert New Item"
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Index = 4
        Me.cmnuDelete.Text = "Delete Selected Item"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'cmnuCopyToClipboard_L
        '
        Me.cmnuCopyToClipboard_L.Index = 6
        Me.cmnuCopyToClipboard_L.Text = "Copy To System Clipboard"
        '
        'cmnuExportToAccess
        '
        Me.cmnuExportToAccess.Index = 7
        Me.cmnuExportToAccess.Text = "Export to Access"
        '
        'cmnuSaveAsNewGroup
        '
        Me.cmnuSaveAsNewGroup.Index = 8
        Me.cmnuSaveAsNewGroup.Text = "Save As New Group"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 9
        Me.MenuItem6.Text = "-"
        '
        'cmnuFindMatch
        '
        Me.cmnuFindMatch.Index = 10
        Me.cmnuFindMatch.Text = "Find Possible Matching Item"
        '
        'cmnuAIRename
        '
        Me.cmnuAIRename.Index = 11
        Me.cmnuAIRename.Text = "Rename To Possible Matching Item"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 12
        Me.MenuItem7.Text = "-"
        '
        'cmnuAddToLib
        '
        Me.cmnuAddToLib.Index = 13
        Me.cmnuAddToLib.Text = "Add to Library"
        '
        'cmnuAddAlias
        '
        Me.cmnuAddAlias.Index = 14
        Me.cmnuAddAlias.Text = "Add to Library As Alias"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(481, 172)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 22)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(411, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 22)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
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
        'btnAddNew
        '
        Me.btnAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNew.ForeColor = System.Drawing.Color.Green
        Me.btnAddNew.Image = CType(resources.GetObject("btnAddNew.Image"), System.Drawing.Image)
        Me.btnAddNew.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddNew.Location = New System.Drawing.Point(13, 63)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(23, 22)
        Me.btnAddNew.TabIndex = 34
        Me.ToolTiL_GroupEditor.SetToolTip(Me.btnAddNew, "Add a new location.")
        '
        'btnRemove
        '
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(13, 85)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(23, 22)
        Me.btnRemove.TabIndex = 33
        Me.ToolTiL_GroupEditor.SetToolTip(Me.btnRemove, "Remove the selected item from the WorkingOn list")
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Green
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.Location = New System.Drawing.Point(13, 63)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 22)
        Me.btnAdd.TabIndex = 35
        Me.ToolTiL_GroupEditor.SetToolTip(Me.btnAdd, "Add the selected item(s) to the WorkingOn group list")
        '
        'lstSource
        '
        Me.lstSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSource.Location = New System.Drawing.Point(47, 58)
        Me.lstSource.Name = "lstSource"
        Me.lstSource.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSource.Size = New System.Drawing.Size(218, 147)
        Me.lstSource.TabIndex = 36
        Me.ToolTiL_GroupEditor.SetToolTip(Me.lstSource, "Doule click on the selected item to edit its properties.")
        '
        'btnSort
        '
        Me.btnSort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSort.ForeColor = System.Drawing.Color.Green
        Me.btnSort.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSort.ImageIndex = 5
        Me.btnSort.ImageList = Me.ImageList1
        Me.btnSort.Location = New System.Drawing.Point(13, 151)
        Me.btnSort.Name = "btnSort"
        Me.btnSort.Size = New System.Drawing.Size(23, 22)
        Me.btnSort.TabIndex = 41
        Me.ToolTiL_GroupEditor.SetToolTip(Me.btnSort, "Sort the list by name.")
        '
        'btnDown
        '
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.Green
        Me.btnDown.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDown.ImageIndex = 4
        Me.btnDown.ImageList = Me.ImageList1
        Me.btnDown.Location = New System.Drawing.Point(13, 129)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(23, 22)
        Me.btnDown.TabIndex = 40
        Me.ToolTiL_GroupEditor.SetToolTip(Me.btnDown, "Move the selected item one level down.")
        '
        'btnUp
        '
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.Green
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnUp.ImageIndex = 3
        Me.btnUp.ImageList = Me.ImageList1
        Me.btnUp.Location = New System.Drawing.Point(13, 107)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(23, 22)
        Me.btnUp.TabIndex = 39
        Me.ToolTiL_GroupEditor.SetToolTip(Me.btnUp, "Move the selected item one level up.")
        '
        'btnSelectInverse
        '
        Me.btnSelectInverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectInverse.ForeColor = System.Drawing.Color.Green
        Me.btnSelectInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectInverse.ImageIndex = 2
        Me.btnSelectInverse.ImageList = Me.ImageList1
        Me.btnSelectInverse.Location = New System.Drawing.Point(13, 129)
        Me.btnSelectInverse.Name = "btnSelectInverse"
        Me.btnSelectInverse.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectInverse.TabIndex = 45
        Me.ToolTiL_GroupEditor.SetToolTip(Me.btnSelectInverse, "Inverse the current selection")
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectNone.ForeColor = System.Drawing.Color.Green
        Me.btnSelectNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectNone.ImageIndex = 1
        Me.btnSelectNone.ImageList = Me.ImageList1
        Me.btnSelectNone.Location = New System.Drawing.Point(13, 107)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectNone.TabIndex = 44
        Me.ToolTiL_GroupEditor.SetToolTip(Me.btnSelectNone, "Select None")
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.Color.Green
        Me.btnSelectAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectAll.ImageIndex = 0
        Me.btnSelectAll.ImageList = Me.ImageList1
        Me.btnSelectAll.Location = New System.Drawing.Point(13, 85)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectAll.TabIndex = 43
        Me.ToolTiL_GroupEditor.SetToolTip(Me.btnSelectAll, "Select All")
        '
        'cboWorkingOnLocationGroup
        '
        Me.cboWorkingOnLocationGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboWorkingOnLocationGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkingOnLocationGroup.Location = New System.Drawing.Point(10, 28)
        Me.cboWorkingOnLocationGroup.Name = "cboWorkingOnLocationGroup"
        Me.cboWorkingOnLocationGroup.Size = New System.Drawing.Size(240, 21)
        Me.cboWorkingOnLocationGroup.TabIndex = 20
        '
        'optShowUML_Lib
        '
        Me.optShowUML_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUML_Lib.Location = New System.Drawing.Point(8, 35)
        Me.optShowUML_Lib.Name = "optShowUML_Lib"
        Me.optShowUML_Lib.Size = New System.Drawing.Size(234, 18)
        Me.optShowUML_Lib.TabIndex = 48
        Me.optShowUML_Lib.Text = " Unmatched"
        '
        'optShowML_Lib
        '
        Me.optShowML_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowML_Lib.Location = New System.Drawing.Point(8, 13)
        Me.optShowML_Lib.Name = "optShowML_Lib"
        Me.optShowML_Lib.Size = New System.Drawing.Size(234, 18)
        Me.optShowML_Lib.TabIndex = 47
        Me.optShowML_Lib.Text = " Matched"
        '
        'optShowAllL_Lib
        '
        Me.optShowAllL_Lib.Checked = True
        Me.optShowAllL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllL_Lib.Location = New System.Drawing.Point(8, 57)
        Me.optShowAllL_Lib.Name = "optShowAllL_Lib"
        Me.optShowAllL_Lib.Size = New System.Drawing.Size(234, 18)
        Me.optShowAllL_Lib.TabIndex = 46
        Me.optShowAllL_Lib.TabStop = True
        Me.optShowAllL_Lib.Text = " All"
        '
        'cboOtherSourceGroup
        '
        Me.cboOtherSourceGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboOtherSourceGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOtherSourceGroup.Location = New System.Drawing.Point(9, 29)
        Me.cboOtherSourceGroup.Name = "cboOtherSourceGroup"
        Me.cboOtherSourceGroup.Size = New System.Drawing.Size(256, 21)
        Me.cboOtherSourceGroup.TabIndex = 34
        '
        'optShowUML_DB
        '
        Me.optShowUML_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUML_DB.Location = New System.Drawing.Point(8, 35)
        Me.optShowUML_DB.Name = "optShowUML_DB"
        Me.optShowUML_DB.Size = New System.Drawing.Size(234, 18)
        Me.optShowUML_DB.TabIndex = 47
        Me.optShowUML_DB.Text = " Unmatched"
        '
        'optShowML_DB
        '
        Me.optShowML_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowML_DB.Location = New System.Drawing.Point(8, 13)
        Me.optShowML_DB.Name = "optShowML_DB"
        Me.optShowML_DB.Size = New System.Drawing.Size(234, 18)
        Me.optShowML_DB.TabIndex = 46
        Me.optShowML_DB.Text = " Matched"
        '
        'optShowAllL_DB
        '
        Me.optShowAllL_DB.Checked = True
        Me.optShowAllL_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllL_DB.Location = New System.Drawing.Point(8, 57)
        Me.optShowAllL_DB.Name = "optShowAllL_DB"
        Me.optShowAllL_DB.Size = New System.Drawing.Size(234, 18)
        Me.optShowAllL_DB.TabIndex = 45
        Me.optShowAllL_DB.TabStop = True
        Me.optShowAllL_DB.Text = " All"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 502)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(544, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 29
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
        Me.stpMessage.Width = 496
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
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(33, 506)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 96
        Me.ProgressBar1.Visible = False
        '
        'chkCompare
        '
        Me.chkCompare.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCompare.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompare.Location = New System.Drawing.Point(15, 173)
        Me.chkCompare.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.chkCompare.Name = "chkCompare"
        Me.chkCompare.Size = New System.Drawing.Size(200, 20)
        Me.chkCompare.TabIndex = 97
        Me.chkCompare.Text = "  Compare Location Name and Alias"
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
        Me.SplitContainer2.SplitterDistance = 298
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
        Me.SplitContainer3.Panel1.Controls.Add(Me.grpWorkingOn)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Label13)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnSaveGroupWorkingOn)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnSort)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnDown)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnUp)
        Me.SplitContainer3.Panel1.Controls.Add(Me.cboWorkingOnLocationGroup)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnRemove)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnAddNew)
        Me.SplitContainer3.Panel1.Controls.Add(Me.lstWorkingOn)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label14)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnSelectInverse)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnSelectNone)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnSelectAll)
        Me.SplitContainer3.Panel2.Controls.Add(Me.cboOtherSourceGroup)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lstSource)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnAdd)
        Me.SplitContainer3.Size = New System.Drawing.Size(544, 298)
        Me.SplitContainer3.SplitterDistance = 262
        Me.SplitContainer3.SplitterWidth = 2
        Me.SplitContainer3.TabIndex = 0
        '
        'grpWorkingOn
        '
        Me.grpWorkingOn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWorkingOn.Controls.Add(Me.optShowML_DB)
        Me.grpWorkingOn.Controls.Add(Me.optShowUML_DB)
        Me.grpWorkingOn.Controls.Add(Me.optShowAllL_DB)
        Me.grpWorkingOn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpWorkingOn.Location = New System.Drawing.Point(10, 209)
        Me.grpWorkingOn.Name = "grpWorkingOn"
        Me.grpWorkingOn.Size = New System.Drawing.Size(240, 80)
        Me.grpWorkingOn.TabIndex = 103
        Me.grpWorkingOn.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(165, 13)
        Me.Label13.TabIndex = 102
        Me.Label13.Text = "Select a location group for editing"
        '
        'btnSaveGroupWorkingOn
        '
        Me.btnSaveGroupWorkingOn.Image = CType(resources.GetObject("btnSaveGroupWorkingOn.Image"), System.Drawing.Image)
        Me.btnSaveGroupWorkingOn.Location = New System.Drawing.Point(13, 173)
        Me.btnSaveGroupWorkingOn.Name = "btnSaveGroupWorkingOn"
        Me.btnSaveGroupWorkingOn.Size = New System.Drawing.Size(23, 22)
        Me.btnSaveGroupWorkingOn.TabIndex = 101
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.optShowML_Lib)
        Me.GroupBox1.Controls.Add(Me.optShowUML_Lib)
        Me.GroupBox1.Controls.Add(Me.optShowAllL_Lib)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(10, 209)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 80)
        Me.GroupBox1.TabIndex = 104
        Me.GroupBox1.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(242, 13)
        Me.Label14.TabIndex = 103
        Me.Label14.Text = "Select a group from which to verify/copy contents"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chkCompare, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnCancel, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TabControl_bottom, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnOK, 2, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(540, 198)
        Me.TableLayoutPanel3.TabIndex = 98
        '
        'TabControl_bottom
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.TabControl_bottom, 3)
        Me.TabControl_bottom.Controls.Add(Me.tabLib)
        Me.TabControl_bottom.Controls.Add(Me.tabValidation)
        Me.TabControl_bottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_bottom.Location = New System.Drawing.Point(3, 3)
        Me.TabControl_bottom.Name = "TabControl_bottom"
        Me.TabControl_bottom.SelectedIndex = 0
        Me.TabControl_bottom.Size = New System.Drawing.Size(534, 162)
        Me.TabControl_bottom.TabIndex = 2
        '
        'tabLib
        '
        Me.tabLib.BackColor = System.Drawing.SystemColors.Control
        Me.tabLib.Controls.Add(Me.TableLayoutPanel1)
        Me.tabLib.Location = New System.Drawing.Point(4, 22)
        Me.tabLib.Name = "tabLib"
        Me.tabLib.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLib.Size = New System.Drawing.Size(526, 136)
        Me.tabLib.TabIndex = 0
        Me.tabLib.Text = "Selected"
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
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddAlias, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNewName, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLocNorth, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLocEast, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLocationDescription, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.treItemAlias, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCoorSystem, 4, 2)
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
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(520, 130)
        Me.TableLayoutPanel1.TabIndex = 63
        '
        'btnAddAlias
        '
        Me.btnAddAlias.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddAlias.Enabled = False
        Me.btnAddAlias.Image = CType(resources.GetObject("btnAddAlias.Image"), System.Drawing.Image)
        Me.btnAddAlias.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddAlias.Location = New System.Drawing.Point(77, 99)
        Me.btnAddAlias.Name = "btnAddAlias"
        Me.btnAddAlias.Size = New System.Drawing.Size(24, 24)
        Me.btnAddAlias.TabIndex = 105
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 104
        Me.Label6.Text = "Location Name"
        '
        'txtNewName
        '
        Me.txtNewName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewName.Location = New System.Drawing.Point(107, 3)
        Me.txtNewName.Name = "txtNewName"
        Me.txtNewName.ReadOnly = True
        Me.txtNewName.Size = New System.Drawing.Size(154, 20)
        Me.txtNewName.TabIndex = 103
        '
        'txtLocNorth
        '
        Me.txtLocNorth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocNorth.Location = New System.Drawing.Point(353, 99)
        Me.txtLocNorth.Name = "txtLocNorth"
        Me.txtLocNorth.ReadOnly = True
        Me.txtLocNorth.Size = New System.Drawing.Size(154, 20)
        Me.txtLocNorth.TabIndex = 108
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(267, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 109
        Me.Label7.Text = "Location North"
        '
        'txtLocEast
        '
        Me.txtLocEast.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocEast.Location = New System.Drawing.Point(353, 75)
        Me.txtLocEast.Name = "txtLocEast"
        Me.txtLocEast.ReadOnly = True
        Me.txtLocEast.Size = New System.Drawing.Size(154, 20)
        Me.txtLocEast.TabIndex = 106
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(267, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 107
        Me.Label5.Text = "Location East"
        '
        'txtLocationDescription
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtLocationDescription, 3)
        Me.txtLocationDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocationDescription.Location = New System.Drawing.Point(107, 27)
        Me.txtLocationDescription.Multiline = True
        Me.txtLocationDescription.Name = "txtLocationDescription"
        Me.txtLocationDescription.ReadOnly = True
        Me.txtLocationDescription.Size = New System.Drawing.Size(400, 18)
        Me.txtLocationDescription.TabIndex = 100
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 99
        Me.Label2.Text = "Location Alias"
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
        Me.TableLayoutPanel1.SetRowSpan(Me.treItemAlias, 4)
        Me.treItemAlias.ShowLines = False
        Me.treItemAlias.ShowPlusMinus = False
        Me.treItemAlias.ShowRootLines = False
        Me.treItemAlias.Size = New System.Drawing.Size(154, 76)
        Me.treItemAlias.TabIndex = 102
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "Description"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(267, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "Coordinates"
        '
        'txtCoorSystem
        '
        Me.txtCoorSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCoorSystem.Location = New System.Drawing.Point(353, 51)
        Me.txtCoorSystem.Name = "txtCoorSystem"
        Me.txtCoorSystem.ReadOnly = True
        Me.txtCoorSystem.Size = New System.Drawing.Size(154, 20)
        Me.txtCoorSystem.TabIndex = 110
        '
        'tabValidation
        '
        Me.tabValidation.BackColor = System.Drawing.SystemColors.Control
        Me.tabValidation.Controls.Add(Me.TableLayoutPanel2)
        Me.tabValidation.Location = New System.Drawing.Point(4, 22)
        Me.tabValidation.Name = "tabValidation"
        Me.tabValidation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabValidation.Size = New System.Drawing.Size(526, 136)
        Me.tabValidation.TabIndex = 1
        Me.tabValidation.Text = "Validation"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNewNameV, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLocationDescriptionV, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.treItemAliasV, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLocEastV, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLocNorthV, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCoorSystemV, 4, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(520, 130)
        Me.TableLayoutPanel2.TabIndex = 64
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
        'txtNewNameV
        '
        Me.txtNewNameV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewNameV.Location = New System.Drawing.Point(107, 3)
        Me.txtNewNameV.Name = "txtNewNameV"
        Me.txtNewNameV.ReadOnly = True
        Me.txtNewNameV.Size = New System.Drawing.Size(154, 20)
        Me.txtNewNameV.TabIndex = 103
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
        'txtLocationDescriptionV
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtLocationDescriptionV, 3)
        Me.txtLocationDescriptionV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocationDescriptionV.Location = New System.Drawing.Point(107, 27)
        Me.txtLocationDescriptionV.Multiline = True
        Me.txtLocationDescriptionV.Name = "txtLocationDescriptionV"
        Me.txtLocationDescriptionV.ReadOnly = True
        Me.txtLocationDescriptionV.Size = New System.Drawing.Size(400, 18)
        Me.txtLocationDescriptionV.TabIndex = 100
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
        Me.TableLayoutPanel2.SetRowSpan(Me.treItemAliasV, 3)
        Me.treItemAliasV.ShowLines = False
        Me.treItemAliasV.ShowPlusMinus = False
        Me.treItemAliasV.ShowRootLines = False
        Me.treItemAliasV.Size = New System.Drawing.Size(154, 72)
        Me.treItemAliasV.TabIndex = 102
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
        'txtLocEastV
        '
        Me.txtLocEastV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocEastV.Location = New System.Drawing.Point(353, 75)
        Me.txtLocEastV.Name = "txtLocEastV"
        Me.txtLocEastV.ReadOnly = True
        Me.txtLocEastV.Size = New System.Drawing.Size(154, 20)
        Me.txtLocEastV.TabIndex = 106
        '
        'txtLocNorthV
        '
        Me.txtLocNorthV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocNorthV.Location = New System.Drawing.Point(353, 99)
        Me.txtLocNorthV.Name = "txtLocNorthV"
        Me.txtLocNorthV.ReadOnly = True
        Me.txtLocNorthV.Size = New System.Drawing.Size(154, 20)
        Me.txtLocNorthV.TabIndex = 108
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
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(267, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 110
        Me.Label4.Text = "Coordinates"
        '
        'txtCoorSystemV
        '
        Me.txtCoorSystemV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCoorSystemV.Location = New System.Drawing.Point(353, 51)
        Me.txtCoorSystemV.Name = "txtCoorSystemV"
        Me.txtCoorSystemV.ReadOnly = True
        Me.txtCoorSystemV.Size = New System.Drawing.Size(154, 20)
        Me.txtCoorSystemV.TabIndex = 110
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuCopyAllMsgToClipBoard
        '
        Me.cmnuCopyAllMsgToClipBoard.Index = 0
        Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
        '
        'frmGroupEditorLocation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(544, 524)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(560, 560)
        Me.Name = "frmGroupEditorLocation"
        Me.HelpProvider_GroupEditor.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Location Group Editor"
        Me.ToolTiL_GroupEditor.SetToolTip(Me, "Allow users to make changes to a certain group list with other group list setups.")
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        Me.SplitContainer3.ResumeLayout(False)
        Me.grpWorkingOn.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TabControl_bottom.ResumeLayout(False)
        Me.tabLib.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tabValidation.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

#Region "frmGroupEditor"

Namespace EPIPHINY
Partial Public Class frmGroupEditorParameter
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroupEditorParameter))
        Me.lstWorkingOn = New System.Windows.Forms.ListBox
        Me.ctxWorkingOnParameterItem = New System.Windows.Forms.ContextMenu
        Me.cmnuDeleteEntireList = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
        Me.cmnuInsert = New System.Windows.Forms.MenuItem
        Me.cmnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard_P = New System.Windows.Forms.MenuItem
        Me.cmnuExportToAccess = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAsNewGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuFindMatch = New System.Windows.Forms.MenuItem
        Me.cmnuAIRename = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.cmnuAddToLib = New System.Windows.Forms.MenuItem
        Me.cmnuAddAlias = New System.Windows.Forms.MenuItem
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider_GroupEditor = New System.Windows.Forms.HelpProvider
        Me.ToolTip_GroupEditor = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lstSource = New System.Windows.Forms.ListBox
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnSort = New System.Windows.Forms.Button
        Me.btnSelectInverse = New System.Windows.Forms.Button
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.cboWorkingOnParameterGroup = New System.Windows.Forms.ComboBox
        Me.grpSource = New System.Windows.Forms.GroupBox
        Me.optShowUMP_Lib = New System.Windows.Forms.RadioButton
        Me.optShowMP_Lib = New System.Windows.Forms.RadioButton
        Me.optShowAllP_Lib = New System.Windows.Forms.RadioButton
        Me.cboOtherSourceGroup = New System.Windows.Forms.ComboBox
        Me.grpWorkingOn = New System.Windows.Forms.GroupBox
        Me.optShowUMP_DB = New System.Windows.Forms.RadioButton
        Me.optShowMP_DB = New System.Windows.Forms.RadioButton
        Me.optShowAllP_DB = New System.Windows.Forms.RadioButton
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.chkCompare = New System.Windows.Forms.CheckBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.btnSaveGroupWorkingOn = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabLib = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNewName = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnAddAlias = New System.Windows.Forms.Button
        Me.treItemAlias = New System.Windows.Forms.TreeView
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnAddAliasCas = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.treAliasCAS = New System.Windows.Forms.TreeView
        Me.txtCAS = New System.Windows.Forms.TextBox
        Me.tabValidation = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label12 = New System.Windows.Forms.Label
        Me.treItemAliasV = New System.Windows.Forms.TreeView
        Me.txtNewNameV = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.treAliasCASV = New System.Windows.Forms.TreeView
        Me.txtCASV = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel_bottom = New System.Windows.Forms.TableLayoutPanel
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        Me.grpSource.SuspendLayout()
        Me.grpWorkingOn.SuspendLayout()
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
        Me.TabControl1.SuspendLayout()
        Me.tabLib.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabValidation.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_bottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstWorkingOn
        '
        Me.lstWorkingOn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstWorkingOn.ContextMenu = Me.ctxWorkingOnParameterItem
        Me.lstWorkingOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstWorkingOn.Location = New System.Drawing.Point(48, 57)
        Me.lstWorkingOn.Name = "lstWorkingOn"
        Me.lstWorkingOn.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstWorkingOn.Size = New System.Drawing.Size(210, 147)
        Me.lstWorkingOn.TabIndex = 3
        Me.ToolTip_GroupEditor.SetToolTip(Me.lstWorkingOn, "Doule click on the selected item to edit its properties.")
        '
        'ctxWorkingOnParameterItem
        '
        Me.ctxWorkingOnParameterItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteEntireList, Me.MenuItem1, Me.cmnuEdit, Me.cmnuInsert, Me.cmnuDelete, Me.MenuItem5, Me.cmnuCopyToClipboard_P, Me.cmnuExportToAccess, Me.cmnuSaveAsNewGroup, Me.MenuItem4, Me.cmnuFindMatch, Me.cmnuAIRename, Me.MenuItem7, Me.cmnuAddToLib, Me.cmnuAddAlias})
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
        'cmnuCopyToClipboard_P
        '
        Me.cmnuCopyToClipboard_P.Index = 6
        Me.cmnuCopyToClipboard_P.Text = "Copy To System Clipboard"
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
        'MenuItem4
        '
        Me.MenuItem4.Index = 9
        Me.MenuItem4.Text = "-"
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
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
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
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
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
        Me.btnAddNew.Location = New System.Drawing.Point(11, 60)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(23, 22)
        Me.btnAddNew.TabIndex = 34
        Me.ToolTip_GroupEditor.SetToolTip(Me.btnAddNew, "Add a new parameter")
        '
        'btnRemove
        '
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(11, 82)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(23, 22)
        Me.btnRemove.TabIndex = 33
        Me.ToolTip_GroupEditor.SetToolTip(Me.btnRemove, "Remove the selected item from the WorkingOn list")
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.Location = New System.Drawing.Point(11, 60)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 22)
        Me.btnAdd.TabIndex = 35
        Me.ToolTip_GroupEditor.SetToolTip(Me.btnAdd, "Add the selected item(s) to the WorkingOn group list")
        '
        'lstSource
        '
        Me.lstSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSource.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstSource.Location = New System.Drawing.Point(48, 57)
        Me.lstSource.Name = "lstSource"
        Me.lstSource.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSource.Size = New System.Drawing.Size(210, 147)
        Me.lstSource.TabIndex = 36
        Me.ToolTip_GroupEditor.SetToolTip(Me.lstSource, "Doule click on the selected item to edit its properties.")
        '
        'btnUp
        '
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.Green
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnUp.ImageIndex = 3
        Me.btnUp.ImageList = Me.ImageList1
        Me.btnUp.Location = New System.Drawing.Point(11, 104)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(23, 22)
        Me.btnUp.TabIndex = 36
        Me.ToolTip_GroupEditor.SetToolTip(Me.btnUp, "Move the selected item one level up.")
        '
        'btnDown
        '
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.Green
        Me.btnDown.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDown.ImageIndex = 4
        Me.btnDown.ImageList = Me.ImageList1
        Me.btnDown.Location = New System.Drawing.Point(11, 126)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(23, 22)
        Me.btnDown.TabIndex = 37
        Me.ToolTip_GroupEditor.SetToolTip(Me.btnDown, "Move the selected item one level down.")
        '
        'btnSort
        '
        Me.btnSort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSort.ForeColor = System.Drawing.Color.Green
        Me.btnSort.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSort.ImageIndex = 5
        Me.btnSort.ImageList = Me.ImageList1
        Me.btnSort.Location = New System.Drawing.Point(11, 148)
        Me.btnSort.Name = "btnSort"
        Me.btnSort.Size = New System.Drawing.Size(23, 22)
        Me.btnSort.TabIndex = 38
        Me.ToolTip_GroupEditor.SetToolTip(Me.btnSort, "Sort the list by name.")
        '
        'btnSelectInverse
        '
        Me.btnSelectInverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectInverse.ForeColor = System.Drawing.Color.Green
        Me.btnSelectInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectInverse.ImageIndex = 2
        Me.btnSelectInverse.ImageList = Me.ImageList1
        Me.btnSelectInverse.Location = New System.Drawing.Point(11, 126)
        Me.btnSelectInverse.Name = "btnSelectInverse"
        Me.btnSelectInverse.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectInverse.TabIndex = 42
        Me.ToolTip_GroupEditor.SetToolTip(Me.btnSelectInverse, "Inverse the current selection")
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectNone.ForeColor = System.Drawing.Color.Green
        Me.btnSelectNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectNone.ImageIndex = 1
        Me.btnSelectNone.ImageList = Me.ImageList1
        Me.btnSelectNone.Location = New System.Drawing.Point(11, 104)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectNone.TabIndex = 41
        Me.ToolTip_GroupEditor.SetToolTip(Me.btnSelectNone, "Select None")
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.Color.Green
        Me.btnSelectAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectAll.ImageIndex = 0
        Me.btnSelectAll.ImageList = Me.ImageList1
        Me.btnSelectAll.Location = New System.Drawing.Point(11, 82)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectAll.TabIndex = 40
        Me.ToolTip_GroupEditor.SetToolTip(Me.btnSelectAll, "Select All")
        '
        'cboWorkingOnParameterGroup
        '
        Me.cboWorkingOnParameterGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboWorkingOnParameterGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkingOnParameterGroup.Location = New System.Drawing.Point(10, 28)
        Me.cboWorkingOnParameterGroup.Name = "cboWorkingOnParameterGroup"
        Me.cboWorkingOnParameterGroup.Size = New System.Drawing.Size(248, 21)
        Me.cboWorkingOnParameterGroup.TabIndex = 20
        '
        'grpSource
        '
        Me.grpSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSource.Controls.Add(Me.optShowUMP_Lib)
        Me.grpSource.Controls.Add(Me.optShowMP_Lib)
        Me.grpSource.Controls.Add(Me.optShowAllP_Lib)
        Me.grpSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSource.Location = New System.Drawing.Point(10, 210)
        Me.grpSource.Name = "grpSource"
        Me.grpSource.Size = New System.Drawing.Size(248, 80)
        Me.grpSource.TabIndex = 35
        Me.grpSource.TabStop = False
        '
        'optShowUMP_Lib
        '
        Me.optShowUMP_Lib.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optShowUMP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUMP_Lib.Location = New System.Drawing.Point(8, 35)
        Me.optShowUMP_Lib.Name = "optShowUMP_Lib"
        Me.optShowUMP_Lib.Size = New System.Drawing.Size(226, 18)
        Me.optShowUMP_Lib.TabIndex = 45
        Me.optShowUMP_Lib.Text = " Unmatched"
        '
        'optShowMP_Lib
        '
        Me.optShowMP_Lib.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optShowMP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowMP_Lib.Location = New System.Drawing.Point(8, 13)
        Me.optShowMP_Lib.Name = "optShowMP_Lib"
        Me.optShowMP_Lib.Size = New System.Drawing.Size(226, 18)
        Me.optShowMP_Lib.TabIndex = 44
        Me.optShowMP_Lib.Text = " Matched"
        '
        'optShowAllP_Lib
        '
        Me.optShowAllP_Lib.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optShowAllP_Lib.Checked = True
        Me.optShowAllP_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllP_Lib.Location = New System.Drawing.Point(8, 57)
        Me.optShowAllP_Lib.Name = "optShowAllP_Lib"
        Me.optShowAllP_Lib.Size = New System.Drawing.Size(226, 18)
        Me.optShowAllP_Lib.TabIndex = 43
        Me.optShowAllP_Lib.TabStop = True
        Me.optShowAllP_Lib.Text = " All"
        '
        'cboOtherSourceGroup
        '
        Me.cboOtherSourceGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboOtherSourceGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOtherSourceGroup.Location = New System.Drawing.Point(10, 28)
        Me.cboOtherSourceGroup.Name = "cboOtherSourceGroup"
        Me.cboOtherSourceGroup.Size = New System.Drawing.Size(246, 21)
        Me.cboOtherSourceGroup.TabIndex = 34
        '
        'grpWorkingOn
        '
        Me.grpWorkingOn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWorkingOn.Controls.Add(Me.optShowUMP_DB)
        Me.grpWorkingOn.Controls.Add(Me.optShowMP_DB)
        Me.grpWorkingOn.Controls.Add(Me.optShowAllP_DB)
        Me.grpWorkingOn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpWorkingOn.Location = New System.Drawing.Point(10, 210)
        Me.grpWorkingOn.Name = "grpWorkingOn"
        Me.grpWorkingOn.Size = New System.Drawing.Size(248, 80)
        Me.grpWorkingOn.TabIndex = 34
        Me.grpWorkingOn.TabStop = False
        '
        'optShowUMP_DB
        '
        Me.optShowUMP_DB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optShowUMP_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUMP_DB.Location = New System.Drawing.Point(8, 35)
        Me.optShowUMP_DB.Name = "optShowUMP_DB"
        Me.optShowUMP_DB.Size = New System.Drawing.Size(223, 18)
        Me.optShowUMP_DB.TabIndex = 44
        Me.optShowUMP_DB.Text = " Unmatched"
        '
        'optShowMP_DB
        '
        Me.optShowMP_DB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optShowMP_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowMP_DB.Location = New System.Drawing.Point(8, 13)
        Me.optShowMP_DB.Name = "optShowMP_DB"
        Me.optShowMP_DB.Size = New System.Drawing.Size(223, 18)
        Me.optShowMP_DB.TabIndex = 43
        Me.optShowMP_DB.Text = " Matched"
        '
        'optShowAllP_DB
        '
        Me.optShowAllP_DB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optShowAllP_DB.Checked = True
        Me.optShowAllP_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllP_DB.Location = New System.Drawing.Point(8, 57)
        Me.optShowAllP_DB.Name = "optShowAllP_DB"
        Me.optShowAllP_DB.Size = New System.Drawing.Size(223, 18)
        Me.optShowAllP_DB.TabIndex = 42
        Me.optShowAllP_DB.TabStop = True
        Me.optShowAllP_DB.Text = " All"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 502)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(544, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 28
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
        'chkCompare
        '
        Me.chkCompare.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCompare.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompare.Location = New System.Drawing.Point(15, 176)
        Me.chkCompare.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.chkCompare.Name = "chkCompare"
        Me.chkCompare.Size = New System.Drawing.Size(217, 14)
        Me.chkCompare.TabIndex = 31
        Me.chkCompare.Text = "  Compare Parameter, CAS and Alias"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(27, 505)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 95
        Me.ProgressBar1.Visible = False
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
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnSaveGroupWorkingOn)
        Me.SplitContainer3.Panel1.Controls.Add(Me.grpWorkingOn)
        Me.SplitContainer3.Panel1.Controls.Add(Me.cboWorkingOnParameterGroup)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnSort)
        Me.SplitContainer3.Panel1.Controls.Add(Me.lstWorkingOn)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnDown)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnUp)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnAddNew)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnRemove)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.grpSource)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lstSource)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnSelectAll)
        Me.SplitContainer3.Panel2.Controls.Add(Me.cboOtherSourceGroup)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnAdd)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnSelectInverse)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnSelectNone)
        Me.SplitContainer3.Size = New System.Drawing.Size(544, 298)
        Me.SplitContainer3.SplitterDistance = 272
        Me.SplitContainer3.SplitterWidth = 2
        Me.SplitContainer3.TabIndex = 0
        '
        'btnSaveGroupWorkingOn
        '
        Me.btnSaveGroupWorkingOn.Image = CType(resources.GetObject("btnSaveGroupWorkingOn.Image"), System.Drawing.Image)
        Me.btnSaveGroupWorkingOn.Location = New System.Drawing.Point(11, 170)
        Me.btnSaveGroupWorkingOn.Name = "btnSaveGroupWorkingOn"
        Me.btnSaveGroupWorkingOn.Size = New System.Drawing.Size(23, 22)
        Me.btnSaveGroupWorkingOn.TabIndex = 100
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 13)
        Me.Label1.TabIndex = 97
        Me.Label1.Text = "Select a parameter group for editing"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(242, 13)
        Me.Label2.TabIndex = 97
        Me.Label2.Text = "Select a group from which to verify/copy contents"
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
        Me.TabControl1.Size = New System.Drawing.Size(534, 162)
        Me.TabControl1.TabIndex = 1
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
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNewName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddAlias, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.treItemAlias, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddAliasCas, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.treAliasCAS, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCAS, 4, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(520, 130)
        Me.TableLayoutPanel1.TabIndex = 63
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(207, 13)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "Parameter Name"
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
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(13, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(207, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Alias of the selected item"
        '
        'btnAddAlias
        '
        Me.btnAddAlias.Image = CType(resources.GetObject("btnAddAlias.Image"), System.Drawing.Image)
        Me.btnAddAlias.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddAlias.Location = New System.Drawing.Point(226, 49)
        Me.btnAddAlias.Name = "btnAddAlias"
        Me.btnAddAlias.Size = New System.Drawing.Size(24, 24)
        Me.btnAddAlias.TabIndex = 58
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
        Me.treItemAlias.Size = New System.Drawing.Size(237, 48)
        Me.treItemAlias.TabIndex = 57
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(270, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(207, 13)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "CAS Number"
        '
        'btnAddAliasCas
        '
        Me.btnAddAliasCas.Image = CType(resources.GetObject("btnAddAliasCas.Image"), System.Drawing.Image)
        Me.btnAddAliasCas.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddAliasCas.Location = New System.Drawing.Point(483, 49)
        Me.btnAddAliasCas.Name = "btnAddAliasCas"
        Me.btnAddAliasCas.Size = New System.Drawing.Size(24, 24)
        Me.btnAddAliasCas.TabIndex = 57
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(270, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(207, 13)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Alternative CAS Number"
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
        Me.treAliasCAS.Size = New System.Drawing.Size(237, 48)
        Me.treAliasCAS.TabIndex = 60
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
        'tabValidation
        '
        Me.tabValidation.BackColor = System.Drawing.SystemColors.Control
        Me.tabValidation.Controls.Add(Me.TableLayoutPanel2)
        Me.tabValidation.Location = New System.Drawing.Point(4, 22)
        Me.tabValidation.Name = "tabValidation"
        Me.tabValidation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabValidation.Size = New System.Drawing.Size(532, 125)
        Me.tabValidation.TabIndex = 1
        Me.tabValidation.Text = "Validation"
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
        Me.TableLayoutPanel2.Controls.Add(Me.treItemAliasV, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtNewNameV, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.treAliasCASV, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCASV, 4, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(526, 119)
        Me.TableLayoutPanel2.TabIndex = 73
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(210, 13)
        Me.Label12.TabIndex = 72
        Me.Label12.Text = "Parameter Name"
        '
        'treItemAliasV
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.treItemAliasV, 2)
        Me.treItemAliasV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treItemAliasV.HideSelection = False
        Me.treItemAliasV.LabelEdit = True
        Me.treItemAliasV.Location = New System.Drawing.Point(13, 79)
        Me.treItemAliasV.Name = "treItemAliasV"
        Me.treItemAliasV.ShowLines = False
        Me.treItemAliasV.ShowPlusMinus = False
        Me.treItemAliasV.ShowRootLines = False
        Me.treItemAliasV.Size = New System.Drawing.Size(240, 37)
        Me.treItemAliasV.TabIndex = 66
        '
        'txtNewNameV
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtNewNameV, 2)
        Me.txtNewNameV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewNameV.Location = New System.Drawing.Point(13, 23)
        Me.txtNewNameV.Name = "txtNewNameV"
        Me.txtNewNameV.ReadOnly = True
        Me.txtNewNameV.Size = New System.Drawing.Size(240, 20)
        Me.txtNewNameV.TabIndex = 67
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(13, 54)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(210, 13)
        Me.Label15.TabIndex = 63
        Me.Label15.Text = "Alias of the selected item"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(273, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(210, 13)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "CAS Number"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(273, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(210, 13)
        Me.Label13.TabIndex = 71
        Me.Label13.Text = "Alternative CAS Number"
        '
        'treAliasCASV
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.treAliasCASV, 2)
        Me.treAliasCASV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treAliasCASV.HideSelection = False
        Me.treAliasCASV.LabelEdit = True
        Me.treAliasCASV.Location = New System.Drawing.Point(273, 79)
        Me.treAliasCASV.Name = "treAliasCASV"
        Me.treAliasCASV.ShowLines = False
        Me.treAliasCASV.ShowPlusMinus = False
        Me.treAliasCASV.ShowRootLines = False
        Me.treAliasCASV.Size = New System.Drawing.Size(240, 37)
        Me.treAliasCASV.TabIndex = 70
        '
        'txtCASV
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtCASV, 2)
        Me.txtCASV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCASV.Location = New System.Drawing.Point(273, 23)
        Me.txtCASV.Name = "txtCASV"
        Me.txtCASV.ReadOnly = True
        Me.txtCASV.Size = New System.Drawing.Size(240, 20)
        Me.txtCASV.TabIndex = 64
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TableLayoutPanel_bottom
        '
        Me.TableLayoutPanel_bottom.ColumnCount = 3
        Me.TableLayoutPanel_bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel_bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel_bottom.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel_bottom.Controls.Add(Me.chkCompare, 0, 1)
        Me.TableLayoutPanel_bottom.Controls.Add(Me.btnCancel, 1, 1)
        Me.TableLayoutPanel_bottom.Controls.Add(Me.btnOK, 2, 1)
        Me.TableLayoutPanel_bottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_bottom.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_bottom.Name = "TableLayoutPanel_bottom"
        Me.TableLayoutPanel_bottom.RowCount = 2
        Me.TableLayoutPanel_bottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_bottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_bottom.Size = New System.Drawing.Size(540, 198)
        Me.TableLayoutPanel_bottom.TabIndex = 99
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
        'frmGroupEditorParameter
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
        Me.Name = "frmGroupEditorParameter"
        Me.HelpProvider_GroupEditor.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Parameter Group Editor"
        Me.ToolTip_GroupEditor.SetToolTip(Me, "Allow users to make changes to a certain group list with other group list setups.")
        Me.grpSource.ResumeLayout(False)
        Me.grpWorkingOn.ResumeLayout(False)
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
        Me.TabControl1.ResumeLayout(False)
        Me.tabLib.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tabValidation.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_bottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
#End Region

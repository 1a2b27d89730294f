Partial Class frmValidValueListManagement
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmValidValueListManagement))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer_All = New System.Windows.Forms.SplitContainer
        Me.SplitContainer_left_UD = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lstAllValuesWorkingOn = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOpenVVLTemplateFileAsWorkingOn = New System.Windows.Forms.Button
        Me.btnSaveGroupWorkingOn = New System.Windows.Forms.Button
        Me.cboSelectedFieldFromDB = New System.Windows.Forms.ComboBox
        Me.ctxFieldNameLeft = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ChangeTableNameToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSort = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.txtValidValueListAsCurrentWorkingOn = New System.Windows.Forms.TextBox
        Me.optShowM_DB = New System.Windows.Forms.RadioButton
        Me.optShowUM_DB = New System.Windows.Forms.RadioButton
        Me.optShowAll_DB = New System.Windows.Forms.RadioButton
        Me.SplitContainer_right_UD = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnAddFiled = New System.Windows.Forms.Button
        Me.cboFieldNameFromLib = New System.Windows.Forms.ComboBox
        Me.btnSelectInverse = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnAddItems = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnOpenVVLTemplateFileAsLibrary = New System.Windows.Forms.Button
        Me.txtValidValueListAsLibraryPath = New System.Windows.Forms.TextBox
        Me.lstFieldValueFromVVLLib = New System.Windows.Forms.ListBox
        Me.optShowUM_VVL = New System.Windows.Forms.RadioButton
        Me.optShowM_VVL = New System.Windows.Forms.RadioButton
        Me.optShowAll_VVL = New System.Windows.Forms.RadioButton
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel_overAll = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOptions = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctxWorkingOnItem = New System.Windows.Forms.ContextMenu
        Me.cmnuSaveAsNewMetaGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuExportToXmlFileAsGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmnuDeleteSingleList = New System.Windows.Forms.MenuItem
        Me.cmnuExportToXmlFileAsList = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.cmnuDelete = New System.Windows.Forms.MenuItem
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
        Me.cmnuInsert = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToClipboard = New System.Windows.Forms.MenuItem
        Me.cmnuCopyFromClipboard = New System.Windows.Forms.MenuItem
        Me.ctxMoreOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuOpenOtherVVL = New System.Windows.Forms.MenuItem
        Me.cmnuWorkWithOneVVL = New System.Windows.Forms.MenuItem
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer_All.Panel1.SuspendLayout()
        Me.SplitContainer_All.Panel2.SuspendLayout()
        Me.SplitContainer_All.SuspendLayout()
        Me.SplitContainer_left_UD.Panel1.SuspendLayout()
        Me.SplitContainer_left_UD.Panel2.SuspendLayout()
        Me.SplitContainer_left_UD.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ctxFieldNameLeft.SuspendLayout()
        Me.SplitContainer_right_UD.Panel1.SuspendLayout()
        Me.SplitContainer_right_UD.Panel2.SuspendLayout()
        Me.SplitContainer_right_UD.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_overAll.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 445)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(635, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 97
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
        Me.stpMessage.Width = 587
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
        'SplitContainer_All
        '
        Me.SplitContainer_All.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_All.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_All.Location = New System.Drawing.Point(5, 5)
        Me.SplitContainer_All.Name = "SplitContainer_All"
        '
        'SplitContainer_All.Panel1
        '
        Me.SplitContainer_All.Panel1.Controls.Add(Me.SplitContainer_left_UD)
        '
        'SplitContainer_All.Panel2
        '
        Me.SplitContainer_All.Panel2.Controls.Add(Me.SplitContainer_right_UD)
        Me.SplitContainer_All.Size = New System.Drawing.Size(625, 397)
        Me.SplitContainer_All.SplitterDistance = 301
        Me.SplitContainer_All.SplitterWidth = 2
        Me.SplitContainer_All.TabIndex = 98
        '
        'SplitContainer_left_UD
        '
        Me.SplitContainer_left_UD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_left_UD.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer_left_UD.IsSplitterFixed = True
        Me.SplitContainer_left_UD.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_left_UD.Name = "SplitContainer_left_UD"
        Me.SplitContainer_left_UD.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_left_UD.Panel1
        '
        Me.SplitContainer_left_UD.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer_left_UD.Panel2
        '
        Me.SplitContainer_left_UD.Panel2.Controls.Add(Me.optShowM_DB)
        Me.SplitContainer_left_UD.Panel2.Controls.Add(Me.optShowUM_DB)
        Me.SplitContainer_left_UD.Panel2.Controls.Add(Me.optShowAll_DB)
        Me.SplitContainer_left_UD.Size = New System.Drawing.Size(297, 393)
        Me.SplitContainer_left_UD.SplitterDistance = 308
        Me.SplitContainer_left_UD.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lstAllValuesWorkingOn, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpenVVLTemplateFileAsWorkingOn, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveGroupWorkingOn, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSelectedFieldFromDB, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSort, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDown, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddNew, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnUp, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRemove, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtValidValueListAsCurrentWorkingOn, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 12
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(297, 308)
        Me.TableLayoutPanel1.TabIndex = 99
        '
        'lstAllValuesWorkingOn
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstAllValuesWorkingOn, 2)
        Me.lstAllValuesWorkingOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstAllValuesWorkingOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllValuesWorkingOn.Location = New System.Drawing.Point(31, 87)
        Me.lstAllValuesWorkingOn.Name = "lstAllValuesWorkingOn"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstAllValuesWorkingOn, 9)
        Me.lstAllValuesWorkingOn.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstAllValuesWorkingOn.Size = New System.Drawing.Size(263, 212)
        Me.lstAllValuesWorkingOn.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 13)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "Select a valid value list for editing"
        '
        'btnOpenVVLTemplateFileAsWorkingOn
        '
        Me.btnOpenVVLTemplateFileAsWorkingOn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOpenVVLTemplateFileAsWorkingOn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpenVVLTemplateFileAsWorkingOn.Location = New System.Drawing.Point(272, 31)
        Me.btnOpenVVLTemplateFileAsWorkingOn.Name = "btnOpenVVLTemplateFileAsWorkingOn"
        Me.btnOpenVVLTemplateFileAsWorkingOn.Size = New System.Drawing.Size(22, 22)
        Me.btnOpenVVLTemplateFileAsWorkingOn.TabIndex = 100
        Me.btnOpenVVLTemplateFileAsWorkingOn.Text = "..."
        '
        'btnSaveGroupWorkingOn
        '
        Me.btnSaveGroupWorkingOn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSaveGroupWorkingOn.Image = CType(resources.GetObject("btnSaveGroupWorkingOn.Image"), System.Drawing.Image)
        Me.btnSaveGroupWorkingOn.Location = New System.Drawing.Point(3, 238)
        Me.btnSaveGroupWorkingOn.Name = "btnSaveGroupWorkingOn"
        Me.btnSaveGroupWorkingOn.Size = New System.Drawing.Size(22, 22)
        Me.btnSaveGroupWorkingOn.TabIndex = 106
        '
        'cboSelectedFieldFromDB
        '
        Me.cboSelectedFieldFromDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboSelectedFieldFromDB, 2)
        Me.cboSelectedFieldFromDB.ContextMenuStrip = Me.ctxFieldNameLeft
        Me.cboSelectedFieldFromDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectedFieldFromDB.Location = New System.Drawing.Point(31, 59)
        Me.cboSelectedFieldFromDB.Name = "cboSelectedFieldFromDB"
        Me.cboSelectedFieldFromDB.Size = New System.Drawing.Size(263, 21)
        Me.cboSelectedFieldFromDB.TabIndex = 0
        '
        'ctxFieldNameLeft
        '
        Me.ctxFieldNameLeft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeTableNameToToolStripMenuItem})
        Me.ctxFieldNameLeft.Name = "ctxFieldNameLeft"
        Me.ctxFieldNameLeft.Size = New System.Drawing.Size(219, 26)
        '
        'ChangeTableNameToToolStripMenuItem
        '
        Me.ChangeTableNameToToolStripMenuItem.Name = "ChangeTableNameToToolStripMenuItem"
        Me.ChangeTableNameToToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ChangeTableNameToToolStripMenuItem.Text = "Change Table / Field Name"
        '
        'btnSort
        '
        Me.btnSort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSort.ForeColor = System.Drawing.Color.Green
        Me.btnSort.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSort.ImageIndex = 5
        Me.btnSort.ImageList = Me.ImageList1
        Me.btnSort.Location = New System.Drawing.Point(3, 210)
        Me.btnSort.Name = "btnSort"
        Me.btnSort.Size = New System.Drawing.Size(22, 22)
        Me.btnSort.TabIndex = 105
        '
        'btnDown
        '
        Me.btnDown.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.Green
        Me.btnDown.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDown.ImageIndex = 4
        Me.btnDown.ImageList = Me.ImageList1
        Me.btnDown.Location = New System.Drawing.Point(3, 182)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(22, 22)
        Me.btnDown.TabIndex = 104
        '
        'btnAddNew
        '
        Me.btnAddNew.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNew.ForeColor = System.Drawing.Color.Green
        Me.btnAddNew.Image = CType(resources.GetObject("btnAddNew.Image"), System.Drawing.Image)
        Me.btnAddNew.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddNew.Location = New System.Drawing.Point(3, 98)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(22, 22)
        Me.btnAddNew.TabIndex = 102
        '
        'btnUp
        '
        Me.btnUp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.Green
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnUp.ImageIndex = 3
        Me.btnUp.ImageList = Me.ImageList1
        Me.btnUp.Location = New System.Drawing.Point(3, 154)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(22, 22)
        Me.btnUp.TabIndex = 103
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(3, 126)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(22, 22)
        Me.btnRemove.TabIndex = 101
        '
        'txtValidValueListAsCurrentWorkingOn
        '
        Me.txtValidValueListAsCurrentWorkingOn.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtValidValueListAsCurrentWorkingOn, 2)
        Me.txtValidValueListAsCurrentWorkingOn.Location = New System.Drawing.Point(3, 32)
        Me.txtValidValueListAsCurrentWorkingOn.Name = "txtValidValueListAsCurrentWorkingOn"
        Me.txtValidValueListAsCurrentWorkingOn.Size = New System.Drawing.Size(263, 20)
        Me.txtValidValueListAsCurrentWorkingOn.TabIndex = 107
        Me.txtValidValueListAsCurrentWorkingOn.Tag = "Valid Value List Template"
        '
        'optShowM_DB
        '
        Me.optShowM_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowM_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowM_DB.Location = New System.Drawing.Point(16, 12)
        Me.optShowM_DB.Name = "optShowM_DB"
        Me.optShowM_DB.Size = New System.Drawing.Size(204, 20)
        Me.optShowM_DB.TabIndex = 5
        Me.optShowM_DB.Text = " Matched"
        '
        'optShowUM_DB
        '
        Me.optShowUM_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUM_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUM_DB.Location = New System.Drawing.Point(16, 32)
        Me.optShowUM_DB.Name = "optShowUM_DB"
        Me.optShowUM_DB.Size = New System.Drawing.Size(204, 20)
        Me.optShowUM_DB.TabIndex = 6
        Me.optShowUM_DB.Text = " Unmatched"
        '
        'optShowAll_DB
        '
        Me.optShowAll_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAll_DB.Checked = True
        Me.optShowAll_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAll_DB.Location = New System.Drawing.Point(16, 52)
        Me.optShowAll_DB.Name = "optShowAll_DB"
        Me.optShowAll_DB.Size = New System.Drawing.Size(204, 20)
        Me.optShowAll_DB.TabIndex = 4
        Me.optShowAll_DB.TabStop = True
        Me.optShowAll_DB.Text = " All"
        '
        'SplitContainer_right_UD
        '
        Me.SplitContainer_right_UD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_right_UD.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer_right_UD.IsSplitterFixed = True
        Me.SplitContainer_right_UD.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_right_UD.Name = "SplitContainer_right_UD"
        Me.SplitContainer_right_UD.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_right_UD.Panel1
        '
        Me.SplitContainer_right_UD.Panel1.Controls.Add(Me.TableLayoutPanel2)
        '
        'SplitContainer_right_UD.Panel2
        '
        Me.SplitContainer_right_UD.Panel2.Controls.Add(Me.optShowUM_VVL)
        Me.SplitContainer_right_UD.Panel2.Controls.Add(Me.optShowM_VVL)
        Me.SplitContainer_right_UD.Panel2.Controls.Add(Me.optShowAll_VVL)
        Me.SplitContainer_right_UD.Size = New System.Drawing.Size(318, 393)
        Me.SplitContainer_right_UD.SplitterDistance = 308
        Me.SplitContainer_right_UD.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnAddFiled, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboFieldNameFromLib, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectInverse, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectAll, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectNone, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.btnAddItems, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnOpenVVLTemplateFileAsLibrary, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtValidValueListAsLibraryPath, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lstFieldValueFromVVLLib, 1, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 10
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(318, 308)
        Me.TableLayoutPanel2.TabIndex = 100
        '
        'btnAddFiled
        '
        Me.btnAddFiled.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddFiled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnAddFiled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddFiled.Image = CType(resources.GetObject("btnAddFiled.Image"), System.Drawing.Image)
        Me.btnAddFiled.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddFiled.Location = New System.Drawing.Point(3, 59)
        Me.btnAddFiled.Name = "btnAddFiled"
        Me.btnAddFiled.Size = New System.Drawing.Size(22, 22)
        Me.btnAddFiled.TabIndex = 104
        Me.ToolTip1.SetToolTip(Me.btnAddFiled, "Add or merge the selected list to the current working on list.")
        '
        'cboFieldNameFromLib
        '
        Me.cboFieldNameFromLib.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboFieldNameFromLib, 2)
        Me.cboFieldNameFromLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldNameFromLib.Location = New System.Drawing.Point(31, 59)
        Me.cboFieldNameFromLib.Name = "cboFieldNameFromLib"
        Me.cboFieldNameFromLib.Size = New System.Drawing.Size(284, 21)
        Me.cboFieldNameFromLib.TabIndex = 45
        '
        'btnSelectInverse
        '
        Me.btnSelectInverse.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectInverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectInverse.ForeColor = System.Drawing.Color.Green
        Me.btnSelectInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectInverse.ImageIndex = 2
        Me.btnSelectInverse.ImageList = Me.ImageList1
        Me.btnSelectInverse.Location = New System.Drawing.Point(3, 204)
        Me.btnSelectInverse.Name = "btnSelectInverse"
        Me.btnSelectInverse.Size = New System.Drawing.Size(22, 22)
        Me.btnSelectInverse.TabIndex = 104
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.Color.Green
        Me.btnSelectAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectAll.ImageIndex = 0
        Me.btnSelectAll.ImageList = Me.ImageList1
        Me.btnSelectAll.Location = New System.Drawing.Point(3, 148)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(22, 22)
        Me.btnSelectAll.TabIndex = 102
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectNone.ForeColor = System.Drawing.Color.Green
        Me.btnSelectNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectNone.ImageIndex = 1
        Me.btnSelectNone.ImageList = Me.ImageList1
        Me.btnSelectNone.Location = New System.Drawing.Point(3, 176)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(22, 22)
        Me.btnSelectNone.TabIndex = 103
        '
        'btnAddItems
        '
        Me.btnAddItems.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnAddItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddItems.Image = CType(resources.GetObject("btnAddItems.Image"), System.Drawing.Image)
        Me.btnAddItems.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddItems.Location = New System.Drawing.Point(3, 120)
        Me.btnAddItems.Name = "btnAddItems"
        Me.btnAddItems.Size = New System.Drawing.Size(22, 22)
        Me.btnAddItems.TabIndex = 101
        Me.ToolTip1.SetToolTip(Me.btnAddItems, "Insert selected valid values to the current working on list.")
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label2, 3)
        Me.Label2.Location = New System.Drawing.Point(3, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 13)
        Me.Label2.TabIndex = 100
        Me.Label2.Text = "Select a valid value list for editing"
        '
        'btnOpenVVLTemplateFileAsLibrary
        '
        Me.btnOpenVVLTemplateFileAsLibrary.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOpenVVLTemplateFileAsLibrary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpenVVLTemplateFileAsLibrary.Location = New System.Drawing.Point(293, 31)
        Me.btnOpenVVLTemplateFileAsLibrary.Name = "btnOpenVVLTemplateFileAsLibrary"
        Me.btnOpenVVLTemplateFileAsLibrary.Size = New System.Drawing.Size(22, 22)
        Me.btnOpenVVLTemplateFileAsLibrary.TabIndex = 100
        Me.btnOpenVVLTemplateFileAsLibrary.Text = "..."
        '
        'txtValidValueListAsLibraryPath
        '
        Me.txtValidValueListAsLibraryPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtValidValueListAsLibraryPath, 2)
        Me.txtValidValueListAsLibraryPath.Location = New System.Drawing.Point(3, 32)
        Me.txtValidValueListAsLibraryPath.Name = "txtValidValueListAsLibraryPath"
        Me.txtValidValueListAsLibraryPath.Size = New System.Drawing.Size(284, 20)
        Me.txtValidValueListAsLibraryPath.TabIndex = 107
        Me.txtValidValueListAsLibraryPath.Tag = "Valid Value List As Library"
        '
        'lstFieldValueFromVVLLib
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.lstFieldValueFromVVLLib, 2)
        Me.lstFieldValueFromVVLLib.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFieldValueFromVVLLib.Location = New System.Drawing.Point(31, 87)
        Me.lstFieldValueFromVVLLib.Name = "lstFieldValueFromVVLLib"
        Me.TableLayoutPanel2.SetRowSpan(Me.lstFieldValueFromVVLLib, 7)
        Me.lstFieldValueFromVVLLib.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFieldValueFromVVLLib.Size = New System.Drawing.Size(284, 212)
        Me.lstFieldValueFromVVLLib.TabIndex = 44
        '
        'optShowUM_VVL
        '
        Me.optShowUM_VVL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUM_VVL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUM_VVL.Location = New System.Drawing.Point(15, 30)
        Me.optShowUM_VVL.Name = "optShowUM_VVL"
        Me.optShowUM_VVL.Size = New System.Drawing.Size(204, 20)
        Me.optShowUM_VVL.TabIndex = 36
        Me.optShowUM_VVL.Text = " Unmatched"
        '
        'optShowM_VVL
        '
        Me.optShowM_VVL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowM_VVL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowM_VVL.Location = New System.Drawing.Point(15, 10)
        Me.optShowM_VVL.Name = "optShowM_VVL"
        Me.optShowM_VVL.Size = New System.Drawing.Size(204, 20)
        Me.optShowM_VVL.TabIndex = 35
        Me.optShowM_VVL.Text = " Matched"
        '
        'optShowAll_VVL
        '
        Me.optShowAll_VVL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAll_VVL.Checked = True
        Me.optShowAll_VVL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAll_VVL.Location = New System.Drawing.Point(15, 50)
        Me.optShowAll_VVL.Name = "optShowAll_VVL"
        Me.optShowAll_VVL.Size = New System.Drawing.Size(204, 20)
        Me.optShowAll_VVL.TabIndex = 34
        Me.optShowAll_VVL.TabStop = True
        Me.optShowAll_VVL.Text = " All"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TableLayoutPanel_overAll
        '
        Me.TableLayoutPanel_overAll.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Outset
        Me.TableLayoutPanel_overAll.ColumnCount = 1
        Me.TableLayoutPanel_overAll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_overAll.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel_overAll.Controls.Add(Me.SplitContainer_All, 0, 0)
        Me.TableLayoutPanel_overAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_overAll.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_overAll.Name = "TableLayoutPanel_overAll"
        Me.TableLayoutPanel_overAll.RowCount = 2
        Me.TableLayoutPanel_overAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_overAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel_overAll.Size = New System.Drawing.Size(635, 445)
        Me.TableLayoutPanel_overAll.TabIndex = 99
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btnOptions, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnCancel, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnOK, 3, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(5, 410)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(625, 30)
        Me.TableLayoutPanel4.TabIndex = 100
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(3, 4)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(70, 22)
        Me.btnOptions.TabIndex = 105
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnOptions, "More actions and options")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Location = New System.Drawing.Point(492, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 101
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(562, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 99
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(94, 451)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 100
        Me.ProgressBar1.Visible = False
        '
        'ctxWorkingOnItem
        '
        Me.ctxWorkingOnItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSaveAsNewMetaGroup, Me.MenuItem1, Me.cmnuExportToXmlFileAsGroup, Me.MenuItem3, Me.cmnuDeleteSingleList, Me.cmnuExportToXmlFileAsList, Me.MenuItem7, Me.cmnuDelete, Me.cmnuEdit, Me.cmnuInsert, Me.MenuItem2, Me.cmnuCopyToClipboard, Me.cmnuCopyFromClipboard})
        '
        'cmnuSaveAsNewMetaGroup
        '
        Me.cmnuSaveAsNewMetaGroup.Index = 0
        Me.cmnuSaveAsNewMetaGroup.Text = "Save As New Meta Group"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'cmnuExportToXmlFileAsGroup
        '
        Me.cmnuExportToXmlFileAsGroup.Index = 2
        Me.cmnuExportToXmlFileAsGroup.Text = "Export Selected Group As Template File"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.Text = "-"
        '
        'cmnuDeleteSingleList
        '
        Me.cmnuDeleteSingleList.Index = 4
        Me.cmnuDeleteSingleList.Text = "Delete Selected List"
        '
        'cmnuExportToXmlFileAsList
        '
        Me.cmnuExportToXmlFileAsList.Index = 5
        Me.cmnuExportToXmlFileAsList.Text = "Export Selected List As Template File"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Index = 7
        Me.cmnuDelete.Text = "Delete Selected Item"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 8
        Me.cmnuEdit.Text = "Edit Selected Item"
        '
        'cmnuInsert
        '
        Me.cmnuInsert.Index = 9
        Me.cmnuInsert.Text = "Insert New Item"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 10
        Me.MenuItem2.Text = "-"
        '
        'cmnuCopyToClipboard
        '
        Me.cmnuCopyToClipboard.Index = 11
        Me.cmnuCopyToClipboard.Text = "Copy To System Clipboard"
        '
        'cmnuCopyFromClipboard
        '
        Me.cmnuCopyFromClipboard.Index = 12
        Me.cmnuCopyFromClipboard.Text = "Copy From System Clipboard"
        '
        'ctxMoreOptions
        '
        Me.ctxMoreOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenOtherVVL, Me.cmnuWorkWithOneVVL})
        '
        'cmnuOpenOtherVVL
        '
        Me.cmnuOpenOtherVVL.Index = 0
        Me.cmnuOpenOtherVVL.Text = "Open and Work with Other Valid Value List"
        '
        'cmnuWorkWithOneVVL
        '
        Me.cmnuWorkWithOneVVL.Index = 1
        Me.cmnuWorkWithOneVVL.Text = "Work with One Valid Value List"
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
        'frmValidValueListManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 467)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TableLayoutPanel_overAll)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(300, 505)
        Me.Name = "frmValidValueListManagement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Valid Value List Management"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer_All.Panel1.ResumeLayout(False)
        Me.SplitContainer_All.Panel2.ResumeLayout(False)
        Me.SplitContainer_All.ResumeLayout(False)
        Me.SplitContainer_left_UD.Panel1.ResumeLayout(False)
        Me.SplitContainer_left_UD.Panel2.ResumeLayout(False)
        Me.SplitContainer_left_UD.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ctxFieldNameLeft.ResumeLayout(False)
        Me.SplitContainer_right_UD.Panel1.ResumeLayout(False)
        Me.SplitContainer_right_UD.Panel2.ResumeLayout(False)
        Me.SplitContainer_right_UD.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_overAll.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class

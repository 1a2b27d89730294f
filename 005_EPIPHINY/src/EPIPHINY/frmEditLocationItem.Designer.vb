Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditLocationItem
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditLocationItem))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label15 = New System.Windows.Forms.Label
        Me.lnkReset = New System.Windows.Forms.LinkLabel
        Me.txtNorth = New System.Windows.Forms.TextBox
        Me.lnkPull = New System.Windows.Forms.LinkLabel
        Me.txtEast = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtLocationName = New System.Windows.Forms.TextBox
        Me.rtfLocationDescription = New System.Windows.Forms.RichTextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.treLocationAlias = New System.Windows.Forms.TreeView
        Me.txtLocationCoordinatesName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkAlwaysUpdate = New System.Windows.Forms.CheckBox
        Me.optAllGroups = New System.Windows.Forms.RadioButton
        Me.optSingleGroup = New System.Windows.Forms.RadioButton
        Me.optAllDatasets = New System.Windows.Forms.RadioButton
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.OpenFileDialog_Template = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog_Template = New System.Windows.Forms.SaveFileDialog
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.lnkOpenTable_tBoringLog = New System.Windows.Forms.LinkLabel
        Me.lnkOpenTable_tSampleLocation = New System.Windows.Forms.LinkLabel
        Me.lnkOpenTable_tWell = New System.Windows.Forms.LinkLabel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabBasic = New System.Windows.Forms.TabPage
        Me.tabAdvanced = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.chklstGroup = New System.Windows.Forms.CheckedListBox
        Me.chklstAllDatabase = New System.Windows.Forms.CheckedListBox
        Me.lnkGroup = New System.Windows.Forms.LinkLabel
        Me.lnkDatabase = New System.Windows.Forms.LinkLabel
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optNoDataset = New System.Windows.Forms.RadioButton
        Me.chkAlwaysUpdate2 = New System.Windows.Forms.CheckBox
        Me.optSingleDataset = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkReset, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNorth, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkPull, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEast, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLocationName, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rtfLocationDescription, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.treLocationAlias, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLocationCoordinatesName, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAdd, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDelete, 1, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(499, 352)
        Me.TableLayoutPanel1.TabIndex = 56
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label15.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label15, 2)
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Maroon
        Me.Label15.Location = New System.Drawing.Point(5, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(92, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Location Name"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkReset
        '
        Me.lnkReset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkReset.AutoSize = True
        Me.lnkReset.Location = New System.Drawing.Point(32, 331)
        Me.lnkReset.Name = "lnkReset"
        Me.lnkReset.Size = New System.Drawing.Size(35, 13)
        Me.lnkReset.TabIndex = 40
        Me.lnkReset.TabStop = True
        Me.lnkReset.Text = "Reset"
        '
        'txtNorth
        '
        Me.txtNorth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNorth.Location = New System.Drawing.Point(103, 271)
        Me.txtNorth.Name = "txtNorth"
        Me.txtNorth.Size = New System.Drawing.Size(393, 20)
        Me.txtNorth.TabIndex = 18
        '
        'lnkPull
        '
        Me.lnkPull.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkPull.AutoSize = True
        Me.lnkPull.Location = New System.Drawing.Point(103, 331)
        Me.lnkPull.Name = "lnkPull"
        Me.lnkPull.Size = New System.Drawing.Size(213, 13)
        Me.lnkPull.TabIndex = 36
        Me.lnkPull.TabStop = True
        Me.lnkPull.Text = "Get info from library based on location name"
        '
        'txtEast
        '
        Me.txtEast.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEast.Location = New System.Drawing.Point(103, 243)
        Me.txtEast.Name = "txtEast"
        Me.txtEast.Size = New System.Drawing.Size(393, 20)
        Me.txtEast.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label14.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label14, 2)
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(37, 35)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Description"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLocationName
        '
        Me.txtLocationName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLocationName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtLocationName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLocationName.Location = New System.Drawing.Point(103, 4)
        Me.txtLocationName.Name = "txtLocationName"
        Me.txtLocationName.Size = New System.Drawing.Size(289, 20)
        Me.txtLocationName.TabIndex = 8
        '
        'rtfLocationDescription
        '
        Me.rtfLocationDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfLocationDescription.Location = New System.Drawing.Point(103, 31)
        Me.rtfLocationDescription.Name = "rtfLocationDescription"
        Me.TableLayoutPanel1.SetRowSpan(Me.rtfLocationDescription, 2)
        Me.rtfLocationDescription.Size = New System.Drawing.Size(393, 82)
        Me.rtfLocationDescription.TabIndex = 41
        Me.rtfLocationDescription.Text = "Location description:"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label18.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label18, 2)
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(24, 123)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 13)
        Me.Label18.TabIndex = 49
        Me.Label18.Text = "Location Alias"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'treLocationAlias
        '
        Me.treLocationAlias.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treLocationAlias.HideSelection = False
        Me.treLocationAlias.LabelEdit = True
        Me.treLocationAlias.Location = New System.Drawing.Point(103, 119)
        Me.treLocationAlias.Name = "treLocationAlias"
        Me.TableLayoutPanel1.SetRowSpan(Me.treLocationAlias, 4)
        Me.treLocationAlias.ShowLines = False
        Me.treLocationAlias.ShowPlusMinus = False
        Me.treLocationAlias.ShowRootLines = False
        Me.treLocationAlias.Size = New System.Drawing.Size(393, 118)
        Me.treLocationAlias.TabIndex = 50
        '
        'txtLocationCoordinatesName
        '
        Me.txtLocationCoordinatesName.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocationCoordinatesName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocationCoordinatesName.Location = New System.Drawing.Point(103, 299)
        Me.txtLocationCoordinatesName.Name = "txtLocationCoordinatesName"
        Me.txtLocationCoordinatesName.Size = New System.Drawing.Size(393, 20)
        Me.txtLocationCoordinatesName.TabIndex = 47
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label6, 2)
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(69, 247)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "East"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(64, 275)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "North"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(34, 303)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Coordinates"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAdd.Location = New System.Drawing.Point(76, 147)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(21, 22)
        Me.btnAdd.TabIndex = 55
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDelete.Location = New System.Drawing.Point(76, 175)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(21, 21)
        Me.btnDelete.TabIndex = 54
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(525, 365)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.TabIndex = 35
        Me.btnClose.Text = "OK"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAlwaysUpdate)
        Me.GroupBox2.Controls.Add(Me.optAllGroups)
        Me.GroupBox2.Controls.Add(Me.optSingleGroup)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(220, 133)
        Me.GroupBox2.TabIndex = 34
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Update options on groups"
        '
        'chkAlwaysUpdate
        '
        Me.chkAlwaysUpdate.AutoSize = True
        Me.chkAlwaysUpdate.Location = New System.Drawing.Point(20, 96)
        Me.chkAlwaysUpdate.Name = "chkAlwaysUpdate"
        Me.chkAlwaysUpdate.Size = New System.Drawing.Size(86, 17)
        Me.chkAlwaysUpdate.TabIndex = 3
        Me.chkAlwaysUpdate.Text = "Push update"
        Me.chkAlwaysUpdate.UseVisualStyleBackColor = True
        '
        'optAllGroups
        '
        Me.optAllGroups.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllGroups.Location = New System.Drawing.Point(20, 60)
        Me.optAllGroups.Name = "optAllGroups"
        Me.optAllGroups.Size = New System.Drawing.Size(97, 20)
        Me.optAllGroups.TabIndex = 1
        Me.optAllGroups.Text = "All Groups"
        '
        'optSingleGroup
        '
        Me.optSingleGroup.Checked = True
        Me.optSingleGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSingleGroup.Location = New System.Drawing.Point(20, 26)
        Me.optSingleGroup.Name = "optSingleGroup"
        Me.optSingleGroup.Size = New System.Drawing.Size(124, 20)
        Me.optSingleGroup.TabIndex = 0
        Me.optSingleGroup.TabStop = True
        Me.optSingleGroup.Text = "Current Group Only"
        '
        'optAllDatasets
        '
        Me.optAllDatasets.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllDatasets.Location = New System.Drawing.Point(20, 93)
        Me.optAllDatasets.Name = "optAllDatasets"
        Me.optAllDatasets.Size = New System.Drawing.Size(139, 20)
        Me.optAllDatasets.TabIndex = 2
        Me.optAllDatasets.Text = "All related Datasets"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 390)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(584, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 39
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
        Me.stpMessage.Width = 536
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
        'lnkOpenTable_tBoringLog
        '
        Me.lnkOpenTable_tBoringLog.AutoSize = True
        Me.lnkOpenTable_tBoringLog.Location = New System.Drawing.Point(19, 232)
        Me.lnkOpenTable_tBoringLog.Name = "lnkOpenTable_tBoringLog"
        Me.lnkOpenTable_tBoringLog.Size = New System.Drawing.Size(83, 13)
        Me.lnkOpenTable_tBoringLog.TabIndex = 39
        Me.lnkOpenTable_tBoringLog.TabStop = True
        Me.lnkOpenTable_tBoringLog.Text = "Layer Properties"
        '
        'lnkOpenTable_tSampleLocation
        '
        Me.lnkOpenTable_tSampleLocation.AutoSize = True
        Me.lnkOpenTable_tSampleLocation.Location = New System.Drawing.Point(19, 186)
        Me.lnkOpenTable_tSampleLocation.Name = "lnkOpenTable_tSampleLocation"
        Me.lnkOpenTable_tSampleLocation.Size = New System.Drawing.Size(83, 13)
        Me.lnkOpenTable_tSampleLocation.TabIndex = 38
        Me.lnkOpenTable_tSampleLocation.TabStop = True
        Me.lnkOpenTable_tSampleLocation.Text = "Basic Properties"
        '
        'lnkOpenTable_tWell
        '
        Me.lnkOpenTable_tWell.AutoSize = True
        Me.lnkOpenTable_tWell.Location = New System.Drawing.Point(19, 209)
        Me.lnkOpenTable_tWell.Name = "lnkOpenTable_tWell"
        Me.lnkOpenTable_tWell.Size = New System.Drawing.Size(106, 13)
        Me.lnkOpenTable_tWell.TabIndex = 37
        Me.lnkOpenTable_tWell.TabStop = True
        Me.lnkOpenTable_tWell.Text = "Advanced Properties"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(525, 337)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 21)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.Text = "Cancel"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabBasic)
        Me.TabControl1.Controls.Add(Me.tabAdvanced)
        Me.TabControl1.Controls.Add(Me.tabOptions)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TableLayoutPanel2.SetRowSpan(Me.TabControl1, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(513, 384)
        Me.TabControl1.TabIndex = 58
        '
        'tabBasic
        '
        Me.tabBasic.BackColor = System.Drawing.SystemColors.Control
        Me.tabBasic.Controls.Add(Me.TableLayoutPanel1)
        Me.tabBasic.Location = New System.Drawing.Point(4, 22)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(505, 358)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic"
        '
        'tabAdvanced
        '
        Me.tabAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.tabAdvanced.Controls.Add(Me.TableLayoutPanel3)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdvanced.Size = New System.Drawing.Size(505, 358)
        Me.tabAdvanced.TabIndex = 1
        Me.tabAdvanced.Text = "Association"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chklstGroup, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.chklstAllDatabase, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkGroup, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkDatabase, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(499, 352)
        Me.TableLayoutPanel3.TabIndex = 45
        '
        'chklstGroup
        '
        Me.chklstGroup.CheckOnClick = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.chklstGroup, 2)
        Me.chklstGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstGroup.Enabled = False
        Me.chklstGroup.FormattingEnabled = True
        Me.chklstGroup.Location = New System.Drawing.Point(3, 31)
        Me.chklstGroup.Name = "chklstGroup"
        Me.chklstGroup.Size = New System.Drawing.Size(493, 139)
        Me.chklstGroup.TabIndex = 0
        '
        'chklstAllDatabase
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.chklstAllDatabase, 2)
        Me.chklstAllDatabase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstAllDatabase.Enabled = False
        Me.chklstAllDatabase.FormattingEnabled = True
        Me.chklstAllDatabase.Location = New System.Drawing.Point(3, 207)
        Me.chklstAllDatabase.Name = "chklstAllDatabase"
        Me.chklstAllDatabase.Size = New System.Drawing.Size(493, 139)
        Me.chklstAllDatabase.TabIndex = 1
        '
        'lnkGroup
        '
        Me.lnkGroup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkGroup.AutoSize = True
        Me.lnkGroup.Location = New System.Drawing.Point(3, 7)
        Me.lnkGroup.Name = "lnkGroup"
        Me.lnkGroup.Size = New System.Drawing.Size(48, 13)
        Me.lnkGroup.TabIndex = 2
        Me.lnkGroup.TabStop = True
        Me.lnkGroup.Text = "In Group"
        '
        'lnkDatabase
        '
        Me.lnkDatabase.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkDatabase.AutoSize = True
        Me.lnkDatabase.Location = New System.Drawing.Point(3, 183)
        Me.lnkDatabase.Name = "lnkDatabase"
        Me.lnkDatabase.Size = New System.Drawing.Size(65, 13)
        Me.lnkDatabase.TabIndex = 3
        Me.lnkDatabase.TabStop = True
        Me.lnkDatabase.Text = "In Database"
        '
        'tabOptions
        '
        Me.tabOptions.BackColor = System.Drawing.SystemColors.Control
        Me.tabOptions.Controls.Add(Me.GroupBox1)
        Me.tabOptions.Controls.Add(Me.GroupBox2)
        Me.tabOptions.Controls.Add(Me.lnkOpenTable_tBoringLog)
        Me.tabOptions.Controls.Add(Me.lnkOpenTable_tWell)
        Me.tabOptions.Controls.Add(Me.lnkOpenTable_tSampleLocation)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(505, 358)
        Me.tabOptions.TabIndex = 2
        Me.tabOptions.Text = "Options"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optNoDataset)
        Me.GroupBox1.Controls.Add(Me.chkAlwaysUpdate2)
        Me.GroupBox1.Controls.Add(Me.optSingleDataset)
        Me.GroupBox1.Controls.Add(Me.optAllDatasets)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(263, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 177)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Update options on datasets"
        '
        'optNoDataset
        '
        Me.optNoDataset.Checked = True
        Me.optNoDataset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optNoDataset.Location = New System.Drawing.Point(20, 26)
        Me.optNoDataset.Name = "optNoDataset"
        Me.optNoDataset.Size = New System.Drawing.Size(139, 20)
        Me.optNoDataset.TabIndex = 5
        Me.optNoDataset.TabStop = True
        Me.optNoDataset.Text = "No dataset"
        '
        'chkAlwaysUpdate2
        '
        Me.chkAlwaysUpdate2.AutoSize = True
        Me.chkAlwaysUpdate2.Location = New System.Drawing.Point(20, 132)
        Me.chkAlwaysUpdate2.Name = "chkAlwaysUpdate2"
        Me.chkAlwaysUpdate2.Size = New System.Drawing.Size(86, 17)
        Me.chkAlwaysUpdate2.TabIndex = 3
        Me.chkAlwaysUpdate2.Text = "Push update"
        Me.chkAlwaysUpdate2.UseVisualStyleBackColor = True
        '
        'optSingleDataset
        '
        Me.optSingleDataset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSingleDataset.Location = New System.Drawing.Point(20, 60)
        Me.optSingleDataset.Name = "optSingleDataset"
        Me.optSingleDataset.Size = New System.Drawing.Size(139, 20)
        Me.optSingleDataset.TabIndex = 4
        Me.optSingleDataset.Text = "Current Dataset Only"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClose, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(584, 390)
        Me.TableLayoutPanel2.TabIndex = 59
        '
        'frmEditLocationItem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 412)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 390)
        Me.Name = "frmEditLocationItem"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Location Editor"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.tabAdvanced.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLocationName As System.Windows.Forms.TextBox
    Friend WithEvents txtNorth As System.Windows.Forms.TextBox
    Friend WithEvents txtEast As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAllDatasets As System.Windows.Forms.RadioButton
    Friend WithEvents optAllGroups As System.Windows.Forms.RadioButton
    Friend WithEvents optSingleGroup As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lnkPull As System.Windows.Forms.LinkLabel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents treLocationAlias As System.Windows.Forms.TreeView
    Friend WithEvents rtfLocationDescription As System.Windows.Forms.RichTextBox
    Friend WithEvents txtLocationCoordinatesName As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog_Template As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog_Template As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkOpenTable_tWell As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkOpenTable_tBoringLog As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkReset As System.Windows.Forms.LinkLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabBasic As System.Windows.Forms.TabPage
    Friend WithEvents tabAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chklstGroup As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklstAllDatabase As System.Windows.Forms.CheckedListBox
    Friend WithEvents lnkGroup As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDatabase As System.Windows.Forms.LinkLabel
    Friend WithEvents chkAlwaysUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAlwaysUpdate2 As System.Windows.Forms.CheckBox
    Friend WithEvents optSingleDataset As System.Windows.Forms.RadioButton
    Friend WithEvents optNoDataset As System.Windows.Forms.RadioButton
    Friend WithEvents lnkOpenTable_tSampleLocation As System.Windows.Forms.LinkLabel
End Class
End Namespace

Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGemsLithologyQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGemsLithologyQuery))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpGreen = New System.Windows.Forms.StatusBarPanel
        Me.stpRed = New System.Windows.Forms.StatusBarPanel
        Me.SplitContainer_overAll = New System.Windows.Forms.SplitContainer
        Me.SplitContainer_top2 = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel_Top = New System.Windows.Forms.TableLayoutPanel
        Me.cboUserSelectedSiteGroup = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel_filter = New System.Windows.Forms.TableLayoutPanel
        Me.lnkLayerValue = New System.Windows.Forms.LinkLabel
        Me.lnkGroupName = New System.Windows.Forms.LinkLabel
        Me.lnkSymbol = New System.Windows.Forms.LinkLabel
        Me.lnkRemark = New System.Windows.Forms.LinkLabel
        Me.lnkMoisture = New System.Windows.Forms.LinkLabel
        Me.lnkAccessories = New System.Windows.Forms.LinkLabel
        Me.lnkMinor = New System.Windows.Forms.LinkLabel
        Me.lnkColor = New System.Windows.Forms.LinkLabel
        Me.cboLayerValues = New System.Windows.Forms.ComboBox
        Me.cboGroupName = New System.Windows.Forms.ComboBox
        Me.lnkMajor = New System.Windows.Forms.LinkLabel
        Me.cboSymbol = New System.Windows.Forms.ComboBox
        Me.cboMoisture = New System.Windows.Forms.ComboBox
        Me.cboAccessories = New System.Windows.Forms.ComboBox
        Me.cboMinor = New System.Windows.Forms.ComboBox
        Me.cboColor = New System.Windows.Forms.ComboBox
        Me.txtRemarks = New System.Windows.Forms.TextBox
        Me.cboMajor = New System.Windows.Forms.ComboBox
        Me.txtBottom = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTop = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel_drg = New System.Windows.Forms.TableLayoutPanel
        Me.cboAssignLayer = New System.Windows.Forms.ComboBox
        Me.btnOptions = New System.Windows.Forms.Button
        Me.lnkClearFilters = New System.Windows.Forms.LinkLabel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lnkAssignLayer = New System.Windows.Forms.LinkLabel
        Me.btnOK = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.lnkRefresh = New System.Windows.Forms.LinkLabel
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctxMoreOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuRefreshInstantlySetup = New System.Windows.Forms.MenuItem
        Me.cmnuRefreshOn = New System.Windows.Forms.MenuItem
        Me.cmnuRefreshOff = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuSave = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAsNewGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuExportToArc = New System.Windows.Forms.MenuItem
        Me.cmnuExportToEI = New System.Windows.Forms.MenuItem
        Me.cmnuExportToGi = New System.Windows.Forms.MenuItem
        Me.cmnuExportToTable = New System.Windows.Forms.MenuItem
        Me.ctxEditing = New System.Windows.Forms.ContextMenu
        Me.cmnuStart = New System.Windows.Forms.MenuItem
        Me.cmnuStop = New System.Windows.Forms.MenuItem
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer_overAll.Panel1.SuspendLayout()
        Me.SplitContainer_overAll.Panel2.SuspendLayout()
        Me.SplitContainer_overAll.SuspendLayout()
        Me.SplitContainer_top2.Panel1.SuspendLayout()
        Me.SplitContainer_top2.Panel2.SuspendLayout()
        Me.SplitContainer_top2.SuspendLayout()
        Me.TableLayoutPanel_Top.SuspendLayout()
        Me.TableLayoutPanel_filter.SuspendLayout()
        Me.TableLayoutPanel_drg.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 380)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpGreen, Me.stpRed})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(784, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 98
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
        Me.stpMessage.Width = 710
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpGreen
        '
        Me.stpGreen.Icon = CType(resources.GetObject("stpGreen.Icon"), System.Drawing.Icon)
        Me.stpGreen.MinWidth = 18
        Me.stpGreen.Name = "stpGreen"
        Me.stpGreen.Width = 18
        '
        'stpRed
        '
        Me.stpRed.Icon = CType(resources.GetObject("stpRed.Icon"), System.Drawing.Icon)
        Me.stpRed.MinWidth = 18
        Me.stpRed.Name = "stpRed"
        Me.stpRed.Width = 18
        '
        'SplitContainer_overAll
        '
        Me.SplitContainer_overAll.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_overAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_overAll.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_overAll.IsSplitterFixed = True
        Me.SplitContainer_overAll.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_overAll.Name = "SplitContainer_overAll"
        Me.SplitContainer_overAll.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_overAll.Panel1
        '
        Me.SplitContainer_overAll.Panel1.Controls.Add(Me.SplitContainer_top2)
        '
        'SplitContainer_overAll.Panel2
        '
        Me.SplitContainer_overAll.Panel2.Controls.Add(Me.TableLayoutPanel_drg)
        Me.SplitContainer_overAll.Size = New System.Drawing.Size(784, 380)
        Me.SplitContainer_overAll.SplitterDistance = 110
        Me.SplitContainer_overAll.SplitterWidth = 2
        Me.SplitContainer_overAll.TabIndex = 99
        '
        'SplitContainer_top2
        '
        Me.SplitContainer_top2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_top2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_top2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_top2.IsSplitterFixed = True
        Me.SplitContainer_top2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_top2.Name = "SplitContainer_top2"
        Me.SplitContainer_top2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_top2.Panel1
        '
        Me.SplitContainer_top2.Panel1.Controls.Add(Me.TableLayoutPanel_Top)
        '
        'SplitContainer_top2.Panel2
        '
        Me.SplitContainer_top2.Panel2.Controls.Add(Me.TableLayoutPanel_filter)
        Me.SplitContainer_top2.Size = New System.Drawing.Size(784, 110)
        Me.SplitContainer_top2.SplitterDistance = 36
        Me.SplitContainer_top2.SplitterWidth = 1
        Me.SplitContainer_top2.TabIndex = 0
        '
        'TableLayoutPanel_Top
        '
        Me.TableLayoutPanel_Top.ColumnCount = 4
        Me.TableLayoutPanel_Top.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_Top.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel_Top.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.07381!))
        Me.TableLayoutPanel_Top.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.92619!))
        Me.TableLayoutPanel_Top.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Top.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Top.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Top.Controls.Add(Me.cboUserSelectedSiteGroup, 2, 0)
        Me.TableLayoutPanel_Top.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel_Top.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Top.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Top.Name = "TableLayoutPanel_Top"
        Me.TableLayoutPanel_Top.RowCount = 1
        Me.TableLayoutPanel_Top.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Top.Size = New System.Drawing.Size(780, 32)
        Me.TableLayoutPanel_Top.TabIndex = 0
        '
        'cboUserSelectedSiteGroup
        '
        Me.cboUserSelectedSiteGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboUserSelectedSiteGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserSelectedSiteGroup.FormattingEnabled = True
        Me.cboUserSelectedSiteGroup.Location = New System.Drawing.Point(92, 5)
        Me.cboUserSelectedSiteGroup.Name = "cboUserSelectedSiteGroup"
        Me.cboUserSelectedSiteGroup.Size = New System.Drawing.Size(264, 21)
        Me.cboUserSelectedSiteGroup.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Site Group"
        '
        'TableLayoutPanel_filter
        '
        Me.TableLayoutPanel_filter.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel_filter.ColumnCount = 11
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.229267!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.144909!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.89438!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.151464!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.89438!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.45853!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.45853!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.151464!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.504548!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.605317!))
        Me.TableLayoutPanel_filter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.5072!))
        Me.TableLayoutPanel_filter.Controls.Add(Me.lnkLayerValue, 10, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.lnkGroupName, 9, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.lnkSymbol, 8, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.lnkRemark, 7, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.lnkMoisture, 6, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.lnkAccessories, 5, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.lnkMinor, 4, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.lnkColor, 3, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.cboLayerValues, 10, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.cboGroupName, 9, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.lnkMajor, 2, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.cboSymbol, 8, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.cboMoisture, 6, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.cboAccessories, 5, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.cboMinor, 4, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.cboColor, 3, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.txtRemarks, 7, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.cboMajor, 2, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.txtBottom, 1, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel_filter.Controls.Add(Me.txtTop, 0, 1)
        Me.TableLayoutPanel_filter.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel_filter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_filter.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_filter.Name = "TableLayoutPanel_filter"
        Me.TableLayoutPanel_filter.RowCount = 2
        Me.TableLayoutPanel_filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_filter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_filter.Size = New System.Drawing.Size(780, 69)
        Me.TableLayoutPanel_filter.TabIndex = 0
        '
        'lnkLayerValue
        '
        Me.lnkLayerValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkLayerValue.AutoSize = True
        Me.lnkLayerValue.Location = New System.Drawing.Point(706, 13)
        Me.lnkLayerValue.Name = "lnkLayerValue"
        Me.lnkLayerValue.Size = New System.Drawing.Size(33, 13)
        Me.lnkLayerValue.TabIndex = 18
        Me.lnkLayerValue.TabStop = True
        Me.lnkLayerValue.Tag = "Layer"
        Me.lnkLayerValue.Text = "Layer"
        '
        'lnkGroupName
        '
        Me.lnkGroupName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkGroupName.AutoSize = True
        Me.lnkGroupName.Location = New System.Drawing.Point(647, 6)
        Me.lnkGroupName.Name = "lnkGroupName"
        Me.lnkGroupName.Size = New System.Drawing.Size(39, 26)
        Me.lnkGroupName.TabIndex = 17
        Me.lnkGroupName.TabStop = True
        Me.lnkGroupName.Tag = "GroupName"
        Me.lnkGroupName.Text = "Group Name"
        '
        'lnkSymbol
        '
        Me.lnkSymbol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkSymbol.AutoSize = True
        Me.lnkSymbol.Location = New System.Drawing.Point(596, 13)
        Me.lnkSymbol.Name = "lnkSymbol"
        Me.lnkSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lnkSymbol.TabIndex = 16
        Me.lnkSymbol.TabStop = True
        Me.lnkSymbol.Tag = "GroupSymbol"
        Me.lnkSymbol.Text = "Symbol"
        '
        'lnkRemark
        '
        Me.lnkRemark.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkRemark.AutoSize = True
        Me.lnkRemark.Location = New System.Drawing.Point(525, 13)
        Me.lnkRemark.Name = "lnkRemark"
        Me.lnkRemark.Size = New System.Drawing.Size(44, 13)
        Me.lnkRemark.TabIndex = 15
        Me.lnkRemark.TabStop = True
        Me.lnkRemark.Text = "Remark"
        '
        'lnkMoisture
        '
        Me.lnkMoisture.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMoisture.AutoSize = True
        Me.lnkMoisture.Location = New System.Drawing.Point(444, 13)
        Me.lnkMoisture.Name = "lnkMoisture"
        Me.lnkMoisture.Size = New System.Drawing.Size(47, 13)
        Me.lnkMoisture.TabIndex = 8
        Me.lnkMoisture.TabStop = True
        Me.lnkMoisture.Tag = "Moisture"
        Me.lnkMoisture.Text = "Moisture"
        '
        'lnkAccessories
        '
        Me.lnkAccessories.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkAccessories.AutoSize = True
        Me.lnkAccessories.Location = New System.Drawing.Point(363, 13)
        Me.lnkAccessories.Name = "lnkAccessories"
        Me.lnkAccessories.Size = New System.Drawing.Size(64, 13)
        Me.lnkAccessories.TabIndex = 7
        Me.lnkAccessories.TabStop = True
        Me.lnkAccessories.Tag = "OtherModifier"
        Me.lnkAccessories.Text = "Accessories"
        '
        'lnkMinor
        '
        Me.lnkMinor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMinor.AutoSize = True
        Me.lnkMinor.Location = New System.Drawing.Point(264, 13)
        Me.lnkMinor.Name = "lnkMinor"
        Me.lnkMinor.Size = New System.Drawing.Size(89, 13)
        Me.lnkMinor.TabIndex = 9
        Me.lnkMinor.TabStop = True
        Me.lnkMinor.Tag = "Minor"
        Me.lnkMinor.Text = "Minor Constituent"
        '
        'lnkColor
        '
        Me.lnkColor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkColor.AutoSize = True
        Me.lnkColor.Location = New System.Drawing.Point(193, 13)
        Me.lnkColor.Name = "lnkColor"
        Me.lnkColor.Size = New System.Drawing.Size(31, 13)
        Me.lnkColor.TabIndex = 6
        Me.lnkColor.TabStop = True
        Me.lnkColor.Tag = "Color"
        Me.lnkColor.Text = "Color"
        '
        'cboLayerValues
        '
        Me.cboLayerValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLayerValues.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLayerValues.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLayerValues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayerValues.FormattingEnabled = True
        Me.cboLayerValues.Location = New System.Drawing.Point(706, 42)
        Me.cboLayerValues.Name = "cboLayerValues"
        Me.cboLayerValues.Size = New System.Drawing.Size(69, 21)
        Me.cboLayerValues.TabIndex = 5
        '
        'cboGroupName
        '
        Me.cboGroupName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGroupName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboGroupName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboGroupName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroupName.FormattingEnabled = True
        Me.cboGroupName.Location = New System.Drawing.Point(647, 42)
        Me.cboGroupName.Name = "cboGroupName"
        Me.cboGroupName.Size = New System.Drawing.Size(51, 21)
        Me.cboGroupName.TabIndex = 6
        '
        'lnkMajor
        '
        Me.lnkMajor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMajor.AutoSize = True
        Me.lnkMajor.Location = New System.Drawing.Point(94, 13)
        Me.lnkMajor.Name = "lnkMajor"
        Me.lnkMajor.Size = New System.Drawing.Size(89, 13)
        Me.lnkMajor.TabIndex = 5
        Me.lnkMajor.TabStop = True
        Me.lnkMajor.Tag = "Major"
        Me.lnkMajor.Text = "Major Constituent"
        '
        'cboSymbol
        '
        Me.cboSymbol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSymbol.FormattingEnabled = True
        Me.cboSymbol.Location = New System.Drawing.Point(596, 42)
        Me.cboSymbol.Name = "cboSymbol"
        Me.cboSymbol.Size = New System.Drawing.Size(43, 21)
        Me.cboSymbol.TabIndex = 7
        '
        'cboMoisture
        '
        Me.cboMoisture.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMoisture.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMoisture.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMoisture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoisture.FormattingEnabled = True
        Me.cboMoisture.Location = New System.Drawing.Point(444, 42)
        Me.cboMoisture.Name = "cboMoisture"
        Me.cboMoisture.Size = New System.Drawing.Size(73, 21)
        Me.cboMoisture.TabIndex = 6
        '
        'cboAccessories
        '
        Me.cboAccessories.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAccessories.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAccessories.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAccessories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccessories.FormattingEnabled = True
        Me.cboAccessories.Location = New System.Drawing.Point(363, 42)
        Me.cboAccessories.Name = "cboAccessories"
        Me.cboAccessories.Size = New System.Drawing.Size(73, 21)
        Me.cboAccessories.TabIndex = 7
        '
        'cboMinor
        '
        Me.cboMinor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMinor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMinor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMinor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMinor.FormattingEnabled = True
        Me.cboMinor.Location = New System.Drawing.Point(264, 42)
        Me.cboMinor.Name = "cboMinor"
        Me.cboMinor.Size = New System.Drawing.Size(91, 21)
        Me.cboMinor.TabIndex = 8
        '
        'cboColor
        '
        Me.cboColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboColor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor.FormattingEnabled = True
        Me.cboColor.Location = New System.Drawing.Point(193, 42)
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(63, 21)
        Me.cboColor.TabIndex = 9
        '
        'txtRemarks
        '
        Me.txtRemarks.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRemarks.Location = New System.Drawing.Point(525, 43)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(63, 20)
        Me.txtRemarks.TabIndex = 5
        '
        'cboMajor
        '
        Me.cboMajor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMajor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMajor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMajor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMajor.DropDownWidth = 300
        Me.cboMajor.FormattingEnabled = True
        Me.cboMajor.Location = New System.Drawing.Point(94, 42)
        Me.cboMajor.Name = "cboMajor"
        Me.cboMajor.Size = New System.Drawing.Size(91, 21)
        Me.cboMajor.TabIndex = 4
        '
        'txtBottom
        '
        Me.txtBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBottom.Location = New System.Drawing.Point(46, 43)
        Me.txtBottom.Name = "txtBottom"
        Me.txtBottom.Size = New System.Drawing.Size(40, 20)
        Me.txtBottom.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 26)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Top >="
        '
        'txtTop
        '
        Me.txtTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTop.Location = New System.Drawing.Point(5, 43)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.Size = New System.Drawing.Size(33, 20)
        Me.txtTop.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(46, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 26)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Bottom <="
        '
        'TableLayoutPanel_drg
        '
        Me.TableLayoutPanel_drg.ColumnCount = 6
        Me.TableLayoutPanel_drg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel_drg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_drg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_drg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.TableLayoutPanel_drg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel_drg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_drg.Controls.Add(Me.cboAssignLayer, 3, 0)
        Me.TableLayoutPanel_drg.Controls.Add(Me.btnOptions, 0, 2)
        Me.TableLayoutPanel_drg.Controls.Add(Me.lnkClearFilters, 1, 0)
        Me.TableLayoutPanel_drg.Controls.Add(Me.btnCancel, 3, 2)
        Me.TableLayoutPanel_drg.Controls.Add(Me.lnkAssignLayer, 2, 0)
        Me.TableLayoutPanel_drg.Controls.Add(Me.btnOK, 4, 2)
        Me.TableLayoutPanel_drg.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel_drg.Controls.Add(Me.lnkRefresh, 0, 0)
        Me.TableLayoutPanel_drg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_drg.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_drg.Name = "TableLayoutPanel_drg"
        Me.TableLayoutPanel_drg.RowCount = 3
        Me.TableLayoutPanel_drg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_drg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_drg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_drg.Size = New System.Drawing.Size(780, 264)
        Me.TableLayoutPanel_drg.TabIndex = 0
        '
        'cboAssignLayer
        '
        Me.cboAssignLayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_drg.SetColumnSpan(Me.cboAssignLayer, 2)
        Me.cboAssignLayer.FormattingEnabled = True
        Me.cboAssignLayer.Location = New System.Drawing.Point(595, 3)
        Me.cboAssignLayer.Name = "cboAssignLayer"
        Me.cboAssignLayer.Size = New System.Drawing.Size(177, 21)
        Me.cboAssignLayer.TabIndex = 3
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(3, 238)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(64, 22)
        Me.btnOptions.TabIndex = 6
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnOptions, "More actions and options")
        '
        'lnkClearFilters
        '
        Me.lnkClearFilters.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkClearFilters.AutoSize = True
        Me.lnkClearFilters.Location = New System.Drawing.Point(91, 5)
        Me.lnkClearFilters.Name = "lnkClearFilters"
        Me.lnkClearFilters.Size = New System.Drawing.Size(71, 13)
        Me.lnkClearFilters.TabIndex = 5
        Me.lnkClearFilters.TabStop = True
        Me.lnkClearFilters.Text = "Clear all filters"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Location = New System.Drawing.Point(640, 238)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 22)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lnkAssignLayer
        '
        Me.lnkAssignLayer.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkAssignLayer.AutoSize = True
        Me.lnkAssignLayer.Location = New System.Drawing.Point(506, 5)
        Me.lnkAssignLayer.Name = "lnkAssignLayer"
        Me.lnkAssignLayer.Size = New System.Drawing.Size(83, 13)
        Me.lnkAssignLayer.TabIndex = 4
        Me.lnkAssignLayer.TabStop = True
        Me.lnkAssignLayer.Text = "Assign Layer To"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(720, 238)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(52, 22)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel_drg.SetColumnSpan(Me.DataGridView1, 6)
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 27)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 36
        Me.DataGridView1.Size = New System.Drawing.Size(774, 204)
        Me.DataGridView1.TabIndex = 4
        '
        'lnkRefresh
        '
        Me.lnkRefresh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkRefresh.AutoSize = True
        Me.lnkRefresh.Location = New System.Drawing.Point(3, 5)
        Me.lnkRefresh.Name = "lnkRefresh"
        Me.lnkRefresh.Size = New System.Drawing.Size(44, 13)
        Me.lnkRefresh.TabIndex = 4
        Me.lnkRefresh.TabStop = True
        Me.lnkRefresh.Text = "Refresh"
        '
        'ctxMoreOptions
        '
        Me.ctxMoreOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRefreshInstantlySetup, Me.MenuItem2, Me.cmnuSave, Me.cmnuSaveAsNewGroup, Me.MenuItem1, Me.cmnuExportToArc, Me.cmnuExportToEI, Me.cmnuExportToGi, Me.cmnuExportToTable})
        '
        'cmnuRefreshInstantlySetup
        '
        Me.cmnuRefreshInstantlySetup.Index = 0
        Me.cmnuRefreshInstantlySetup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRefreshOn, Me.cmnuRefreshOff})
        Me.cmnuRefreshInstantlySetup.Text = "Refresh Instantly"
        '
        'cmnuRefreshOn
        '
        Me.cmnuRefreshOn.Checked = True
        Me.cmnuRefreshOn.Index = 0
        Me.cmnuRefreshOn.RadioCheck = True
        Me.cmnuRefreshOn.Text = "On"
        '
        'cmnuRefreshOff
        '
        Me.cmnuRefreshOff.Index = 1
        Me.cmnuRefreshOff.RadioCheck = True
        Me.cmnuRefreshOff.Text = "Off"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'cmnuSave
        '
        Me.cmnuSave.Index = 2
        Me.cmnuSave.Text = "Save the changes"
        '
        'cmnuSaveAsNewGroup
        '
        Me.cmnuSaveAsNewGroup.Index = 3
        Me.cmnuSaveAsNewGroup.Text = "Save As New Location Group"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'cmnuExportToArc
        '
        Me.cmnuExportToArc.Index = 5
        Me.cmnuExportToArc.Text = "Export to Shapefile"
        '
        'cmnuExportToEI
        '
        Me.cmnuExportToEI.Index = 6
        Me.cmnuExportToEI.Text = "Export to EnviroInsite"
        '
        'cmnuExportToGi
        '
        Me.cmnuExportToGi.Enabled = False
        Me.cmnuExportToGi.Index = 7
        Me.cmnuExportToGi.Text = "Export to gInt"
        '
        'cmnuExportToTable
        '
        Me.cmnuExportToTable.Index = 8
        Me.cmnuExportToTable.Text = "Export to Table"
        '
        'ctxEditing
        '
        Me.ctxEditing.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuStart, Me.cmnuStop})
        '
        'cmnuStart
        '
        Me.cmnuStart.Index = 0
        Me.cmnuStart.Text = "Start Editing"
        '
        'cmnuStop
        '
        Me.cmnuStop.Index = 1
        Me.cmnuStop.Text = "End Editing"
        '
        'frmGemsLithologyQuery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 402)
        Me.Controls.Add(Me.SplitContainer_overAll)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 300)
        Me.Name = "frmGemsLithologyQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lithology Query"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer_overAll.Panel1.ResumeLayout(False)
        Me.SplitContainer_overAll.Panel2.ResumeLayout(False)
        Me.SplitContainer_overAll.ResumeLayout(False)
        Me.SplitContainer_top2.Panel1.ResumeLayout(False)
        Me.SplitContainer_top2.Panel2.ResumeLayout(False)
        Me.SplitContainer_top2.ResumeLayout(False)
        Me.TableLayoutPanel_Top.ResumeLayout(False)
        Me.TableLayoutPanel_Top.PerformLayout()
        Me.TableLayoutPanel_filter.ResumeLayout(False)
        Me.TableLayoutPanel_filter.PerformLayout()
        Me.TableLayoutPanel_drg.ResumeLayout(False)
        Me.TableLayoutPanel_drg.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents SplitContainer_overAll As System.Windows.Forms.SplitContainer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboAssignLayer As System.Windows.Forms.ComboBox
    Friend WithEvents cboUserSelectedSiteGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel_filter As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboLayerValues As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroupName As System.Windows.Forms.ComboBox
    Friend WithEvents cboSymbol As System.Windows.Forms.ComboBox
    Friend WithEvents cboMoisture As System.Windows.Forms.ComboBox
    Friend WithEvents cboAccessories As System.Windows.Forms.ComboBox
    Friend WithEvents cboMinor As System.Windows.Forms.ComboBox
    Friend WithEvents cboColor As System.Windows.Forms.ComboBox
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents txtBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtTop As System.Windows.Forms.TextBox
    Friend WithEvents cboMajor As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer_top2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel_Top As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_drg As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lnkRefresh As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkClearFilters As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuSaveAsNewGroup As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToArc As System.Windows.Forms.MenuItem
    Friend WithEvents lnkAssignLayer As System.Windows.Forms.LinkLabel
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents lnkMoisture As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAccessories As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMinor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkColor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMajor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLayerValue As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkGroupName As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSymbol As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRemark As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents stpRed As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ctxEditing As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuStart As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuStop As System.Windows.Forms.MenuItem
    Friend WithEvents stpGreen As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cmnuExportToEI As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToGi As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToTable As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshInstantlySetup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshOn As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshOff As System.Windows.Forms.MenuItem
End Class
End Namespace

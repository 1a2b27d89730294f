Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGemsGeology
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGemsGeology))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.SplitContainer_OverAll = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lnkColor = New System.Windows.Forms.LinkLabel
        Me.lnkMoisture = New System.Windows.Forms.LinkLabel
        Me.lnkMinor = New System.Windows.Forms.LinkLabel
        Me.lnkAccessories = New System.Windows.Forms.LinkLabel
        Me.lnkMajor = New System.Windows.Forms.LinkLabel
        Me.lstMajor = New System.Windows.Forms.ListBox
        Me.lstColor = New System.Windows.Forms.ListBox
        Me.lstMinor = New System.Windows.Forms.ListBox
        Me.lstAccessories = New System.Windows.Forms.ListBox
        Me.lstMoisture = New System.Windows.Forms.ListBox
        Me.SplitContainer_middle_LR = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.lnkResetTemplates = New System.Windows.Forms.LinkLabel
        Me.txtGroupSymbol = New System.Windows.Forms.TextBox
        Me.txtLayer = New System.Windows.Forms.TextBox
        Me.lnkSiteID = New System.Windows.Forms.LinkLabel
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTop = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtBottom = New System.Windows.Forms.TextBox
        Me.cboSiteList = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSampleDate = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.optEdit = New System.Windows.Forms.RadioButton
        Me.optView = New System.Windows.Forms.RadioButton
        Me.lnkFindASTM = New System.Windows.Forms.LinkLabel
        Me.chkAutoLayerDepth = New System.Windows.Forms.CheckBox
        Me.lnkASTMSymbol = New System.Windows.Forms.LinkLabel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtMajor = New System.Windows.Forms.TextBox
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtOtherModifier = New System.Windows.Forms.TextBox
        Me.txtMinor = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtColor = New System.Windows.Forms.TextBox
        Me.txtMoisture = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblShowFixed = New System.Windows.Forms.Label
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnMakeNew = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOptionsForwardToEnd = New System.Windows.Forms.Button
        Me.btnOptionsForward = New System.Windows.Forms.Button
        Me.btnOptionsBackward = New System.Windows.Forms.Button
        Me.txtRecPosition = New System.Windows.Forms.TextBox
        Me.lblShow = New System.Windows.Forms.Label
        Me.btnOptionsBackwardToEnd = New System.Windows.Forms.Button
        Me.lnkRemark = New System.Windows.Forms.LinkLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuOpenFile = New System.Windows.Forms.MenuItem
        Me.cmnuOpenFolder = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer_OverAll.Panel1.SuspendLayout()
        Me.SplitContainer_OverAll.Panel2.SuspendLayout()
        Me.SplitContainer_OverAll.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SplitContainer_middle_LR.Panel1.SuspendLayout()
        Me.SplitContainer_middle_LR.Panel2.SuspendLayout()
        Me.SplitContainer_middle_LR.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 460)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(744, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 96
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
        Me.stpMessage.Width = 696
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
        'SplitContainer_OverAll
        '
        Me.SplitContainer_OverAll.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_OverAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_OverAll.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_OverAll.Name = "SplitContainer_OverAll"
        Me.SplitContainer_OverAll.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_OverAll.Panel1
        '
        Me.SplitContainer_OverAll.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer_OverAll.Panel2
        '
        Me.SplitContainer_OverAll.Panel2.Controls.Add(Me.SplitContainer_middle_LR)
        Me.SplitContainer_OverAll.Size = New System.Drawing.Size(744, 460)
        Me.SplitContainer_OverAll.SplitterDistance = 147
        Me.SplitContainer_OverAll.SplitterWidth = 1
        Me.SplitContainer_OverAll.TabIndex = 97
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lnkColor, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkMoisture, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkMinor, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkAccessories, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkMajor, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lstMajor, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstColor, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstMinor, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAccessories, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstMoisture, 5, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(740, 143)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lnkColor
        '
        Me.lnkColor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkColor.AutoSize = True
        Me.lnkColor.Location = New System.Drawing.Point(154, 7)
        Me.lnkColor.Name = "lnkColor"
        Me.lnkColor.Size = New System.Drawing.Size(31, 13)
        Me.lnkColor.TabIndex = 1
        Me.lnkColor.TabStop = True
        Me.lnkColor.Text = "Color"
        '
        'lnkMoisture
        '
        Me.lnkMoisture.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMoisture.AutoSize = True
        Me.lnkMoisture.Location = New System.Drawing.Point(592, 7)
        Me.lnkMoisture.Name = "lnkMoisture"
        Me.lnkMoisture.Size = New System.Drawing.Size(47, 13)
        Me.lnkMoisture.TabIndex = 4
        Me.lnkMoisture.TabStop = True
        Me.lnkMoisture.Text = "Moisture"
        '
        'lnkMinor
        '
        Me.lnkMinor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMinor.AutoSize = True
        Me.lnkMinor.Location = New System.Drawing.Point(300, 7)
        Me.lnkMinor.Name = "lnkMinor"
        Me.lnkMinor.Size = New System.Drawing.Size(33, 13)
        Me.lnkMinor.TabIndex = 2
        Me.lnkMinor.TabStop = True
        Me.lnkMinor.Text = "Minor"
        '
        'lnkAccessories
        '
        Me.lnkAccessories.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkAccessories.AutoSize = True
        Me.lnkAccessories.Location = New System.Drawing.Point(446, 7)
        Me.lnkAccessories.Name = "lnkAccessories"
        Me.lnkAccessories.Size = New System.Drawing.Size(64, 13)
        Me.lnkAccessories.TabIndex = 3
        Me.lnkAccessories.TabStop = True
        Me.lnkAccessories.Text = "Accessories"
        '
        'lnkMajor
        '
        Me.lnkMajor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMajor.AutoSize = True
        Me.lnkMajor.Location = New System.Drawing.Point(8, 7)
        Me.lnkMajor.Name = "lnkMajor"
        Me.lnkMajor.Size = New System.Drawing.Size(33, 13)
        Me.lnkMajor.TabIndex = 0
        Me.lnkMajor.TabStop = True
        Me.lnkMajor.Text = "Major"
        '
        'lstMajor
        '
        Me.lstMajor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMajor.FormattingEnabled = True
        Me.lstMajor.Location = New System.Drawing.Point(8, 31)
        Me.lstMajor.Name = "lstMajor"
        Me.lstMajor.Size = New System.Drawing.Size(140, 108)
        Me.lstMajor.TabIndex = 3
        '
        'lstColor
        '
        Me.lstColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstColor.FormattingEnabled = True
        Me.lstColor.Location = New System.Drawing.Point(154, 31)
        Me.lstColor.Name = "lstColor"
        Me.lstColor.Size = New System.Drawing.Size(140, 108)
        Me.lstColor.TabIndex = 4
        '
        'lstMinor
        '
        Me.lstMinor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMinor.FormattingEnabled = True
        Me.lstMinor.Location = New System.Drawing.Point(300, 31)
        Me.lstMinor.Name = "lstMinor"
        Me.lstMinor.Size = New System.Drawing.Size(140, 108)
        Me.lstMinor.TabIndex = 5
        '
        'lstAccessories
        '
        Me.lstAccessories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAccessories.FormattingEnabled = True
        Me.lstAccessories.Location = New System.Drawing.Point(446, 31)
        Me.lstAccessories.Name = "lstAccessories"
        Me.lstAccessories.Size = New System.Drawing.Size(140, 108)
        Me.lstAccessories.TabIndex = 6
        '
        'lstMoisture
        '
        Me.lstMoisture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMoisture.FormattingEnabled = True
        Me.lstMoisture.Location = New System.Drawing.Point(592, 31)
        Me.lstMoisture.Name = "lstMoisture"
        Me.lstMoisture.Size = New System.Drawing.Size(140, 108)
        Me.lstMoisture.TabIndex = 7
        '
        'SplitContainer_middle_LR
        '
        Me.SplitContainer_middle_LR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_middle_LR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_middle_LR.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_middle_LR.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer_middle_LR.Name = "SplitContainer_middle_LR"
        '
        'SplitContainer_middle_LR.Panel1
        '
        Me.SplitContainer_middle_LR.Panel1.Controls.Add(Me.TableLayoutPanel3)
        '
        'SplitContainer_middle_LR.Panel2
        '
        Me.SplitContainer_middle_LR.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer_middle_LR.Size = New System.Drawing.Size(744, 312)
        Me.SplitContainer_middle_LR.SplitterDistance = 225
        Me.SplitContainer_middle_LR.SplitterWidth = 1
        Me.SplitContainer_middle_LR.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lnkResetTemplates, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.txtGroupSymbol, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLayer, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkSiteID, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtGroupName, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label12, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label13, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtTop, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.txtBottom, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.cboSiteList, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.txtSampleDate, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkFindASTM, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.chkAutoLayerDepth, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkASTMSymbol, 0, 6)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 11
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(221, 308)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lnkResetTemplates
        '
        Me.lnkResetTemplates.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkResetTemplates.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lnkResetTemplates, 3)
        Me.lnkResetTemplates.Location = New System.Drawing.Point(25, 283)
        Me.lnkResetTemplates.Margin = New System.Windows.Forms.Padding(25, 0, 3, 0)
        Me.lnkResetTemplates.Name = "lnkResetTemplates"
        Me.lnkResetTemplates.Size = New System.Drawing.Size(84, 13)
        Me.lnkResetTemplates.TabIndex = 39
        Me.lnkResetTemplates.TabStop = True
        Me.lnkResetTemplates.Text = "ResetTemplates"
        Me.ToolTip1.SetToolTip(Me.lnkResetTemplates, "Set up the templates")
        '
        'txtGroupSymbol
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtGroupSymbol, 2)
        Me.txtGroupSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupSymbol.Enabled = False
        Me.txtGroupSymbol.Location = New System.Drawing.Point(121, 158)
        Me.txtGroupSymbol.Name = "txtGroupSymbol"
        Me.txtGroupSymbol.Size = New System.Drawing.Size(97, 20)
        Me.txtGroupSymbol.TabIndex = 38
        '
        'txtLayer
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtLayer, 3)
        Me.txtLayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLayer.Location = New System.Drawing.Point(78, 102)
        Me.txtLayer.Name = "txtLayer"
        Me.txtLayer.Size = New System.Drawing.Size(140, 20)
        Me.txtLayer.TabIndex = 37
        '
        'lnkSiteID
        '
        Me.lnkSiteID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkSiteID.AutoSize = True
        Me.lnkSiteID.Enabled = False
        Me.lnkSiteID.Location = New System.Drawing.Point(36, 22)
        Me.lnkSiteID.Name = "lnkSiteID"
        Me.lnkSiteID.Size = New System.Drawing.Size(36, 13)
        Me.lnkSiteID.TabIndex = 25
        Me.lnkSiteID.TabStop = True
        Me.lnkSiteID.Text = "SiteID"
        Me.ToolTip1.SetToolTip(Me.lnkSiteID, "Click here to enter a new site")
        '
        'txtGroupName
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtGroupName, 2)
        Me.txtGroupName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupName.Enabled = False
        Me.txtGroupName.Location = New System.Drawing.Point(121, 186)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(97, 20)
        Me.txtGroupName.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(46, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Top"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(32, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 13)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Bottom"
        '
        'txtTop
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtTop, 2)
        Me.txtTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTop.Enabled = False
        Me.txtTop.Location = New System.Drawing.Point(78, 46)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.Size = New System.Drawing.Size(120, 20)
        Me.txtTop.TabIndex = 30
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(42, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Date"
        '
        'txtBottom
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtBottom, 2)
        Me.txtBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBottom.Enabled = False
        Me.txtBottom.Location = New System.Drawing.Point(78, 74)
        Me.txtBottom.Name = "txtBottom"
        Me.txtBottom.Size = New System.Drawing.Size(120, 20)
        Me.txtBottom.TabIndex = 31
        '
        'cboSiteList
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.cboSiteList, 3)
        Me.cboSiteList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSiteList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSiteList.FormattingEnabled = True
        Me.cboSiteList.Location = New System.Drawing.Point(78, 18)
        Me.cboSiteList.Name = "cboSiteList"
        Me.cboSiteList.Size = New System.Drawing.Size(140, 21)
        Me.cboSiteList.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 106)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Layer Assign"
        '
        'txtSampleDate
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtSampleDate, 3)
        Me.txtSampleDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSampleDate.Location = New System.Drawing.Point(78, 130)
        Me.txtSampleDate.Name = "txtSampleDate"
        Me.txtSampleDate.Size = New System.Drawing.Size(140, 20)
        Me.txtSampleDate.TabIndex = 32
        '
        'Panel2
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.Panel2, 4)
        Me.Panel2.Controls.Add(Me.optEdit)
        Me.Panel2.Controls.Add(Me.optView)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 214)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(215, 26)
        Me.Panel2.TabIndex = 33
        '
        'optEdit
        '
        Me.optEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optEdit.AutoSize = True
        Me.optEdit.Location = New System.Drawing.Point(122, 5)
        Me.optEdit.Name = "optEdit"
        Me.optEdit.Size = New System.Drawing.Size(43, 17)
        Me.optEdit.TabIndex = 1
        Me.optEdit.Tag = "NotYet"
        Me.optEdit.Text = "Edit"
        Me.optEdit.UseVisualStyleBackColor = True
        '
        'optView
        '
        Me.optView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optView.AutoSize = True
        Me.optView.Checked = True
        Me.optView.Location = New System.Drawing.Point(21, 5)
        Me.optView.Name = "optView"
        Me.optView.Size = New System.Drawing.Size(48, 17)
        Me.optView.TabIndex = 0
        Me.optView.TabStop = True
        Me.optView.Text = "View"
        Me.optView.UseVisualStyleBackColor = True
        '
        'lnkFindASTM
        '
        Me.lnkFindASTM.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkFindASTM.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lnkFindASTM, 2)
        Me.lnkFindASTM.Enabled = False
        Me.lnkFindASTM.Location = New System.Drawing.Point(15, 190)
        Me.lnkFindASTM.Name = "lnkFindASTM"
        Me.lnkFindASTM.Size = New System.Drawing.Size(100, 13)
        Me.lnkFindASTM.TabIndex = 34
        Me.lnkFindASTM.TabStop = True
        Me.lnkFindASTM.Text = "ASTM Group Name"
        Me.ToolTip1.SetToolTip(Me.lnkFindASTM, "Click here to find ASTM group name.")
        '
        'chkAutoLayerDepth
        '
        Me.chkAutoLayerDepth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkAutoLayerDepth.AutoSize = True
        Me.chkAutoLayerDepth.Checked = True
        Me.chkAutoLayerDepth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel3.SetColumnSpan(Me.chkAutoLayerDepth, 3)
        Me.chkAutoLayerDepth.Location = New System.Drawing.Point(25, 248)
        Me.chkAutoLayerDepth.Margin = New System.Windows.Forms.Padding(25, 3, 3, 3)
        Me.chkAutoLayerDepth.Name = "chkAutoLayerDepth"
        Me.chkAutoLayerDepth.Size = New System.Drawing.Size(109, 17)
        Me.chkAutoLayerDepth.TabIndex = 35
        Me.chkAutoLayerDepth.Text = "Auto Layer Depth"
        Me.chkAutoLayerDepth.UseVisualStyleBackColor = True
        '
        'lnkASTMSymbol
        '
        Me.lnkASTMSymbol.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkASTMSymbol.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lnkASTMSymbol, 2)
        Me.lnkASTMSymbol.Enabled = False
        Me.lnkASTMSymbol.Location = New System.Drawing.Point(9, 162)
        Me.lnkASTMSymbol.Name = "lnkASTMSymbol"
        Me.lnkASTMSymbol.Size = New System.Drawing.Size(106, 13)
        Me.lnkASTMSymbol.TabIndex = 36
        Me.lnkASTMSymbol.TabStop = True
        Me.lnkASTMSymbol.Text = "ASTM Group Symbol"
        Me.ToolTip1.SetToolTip(Me.lnkASTMSymbol, "Click here to find ASTM group name.")
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMajor, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtRemark, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOtherModifier, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMinor, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtColor, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMoisture, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkRemark, 0, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.64706!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.64706!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.64706!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.64706!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.76471!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.64706!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(514, 308)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(58, 201)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "Moisture"
        '
        'txtMajor
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtMajor, 2)
        Me.txtMajor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMajor.Enabled = False
        Me.txtMajor.Location = New System.Drawing.Point(111, 3)
        Me.txtMajor.Multiline = True
        Me.txtMajor.Name = "txtMajor"
        Me.txtMajor.Size = New System.Drawing.Size(400, 42)
        Me.txtMajor.TabIndex = 11
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtRemark, 2)
        Me.txtRemark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRemark.Enabled = False
        Me.txtRemark.Location = New System.Drawing.Point(111, 227)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(400, 42)
        Me.txtRemark.TabIndex = 11
        '
        'txtOtherModifier
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtOtherModifier, 2)
        Me.txtOtherModifier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOtherModifier.Enabled = False
        Me.txtOtherModifier.Location = New System.Drawing.Point(111, 147)
        Me.txtOtherModifier.Multiline = True
        Me.txtOtherModifier.Name = "txtOtherModifier"
        Me.txtOtherModifier.Size = New System.Drawing.Size(400, 42)
        Me.txtOtherModifier.TabIndex = 10
        '
        'txtMinor
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtMinor, 2)
        Me.txtMinor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMinor.Enabled = False
        Me.txtMinor.Location = New System.Drawing.Point(111, 99)
        Me.txtMinor.Multiline = True
        Me.txtMinor.Name = "txtMinor"
        Me.txtMinor.Size = New System.Drawing.Size(400, 42)
        Me.txtMinor.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Major Constituents"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(41, 161)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Accessories"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Minor Constituents"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(74, 65)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Color"
        '
        'txtColor
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtColor, 2)
        Me.txtColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtColor.Enabled = False
        Me.txtColor.Location = New System.Drawing.Point(111, 51)
        Me.txtColor.Multiline = True
        Me.txtColor.Name = "txtColor"
        Me.txtColor.Size = New System.Drawing.Size(400, 42)
        Me.txtColor.TabIndex = 8
        '
        'txtMoisture
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtMoisture, 2)
        Me.txtMoisture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMoisture.Enabled = False
        Me.txtMoisture.Location = New System.Drawing.Point(111, 195)
        Me.txtMoisture.Multiline = True
        Me.txtMoisture.Name = "txtMoisture"
        Me.txtMoisture.Size = New System.Drawing.Size(400, 26)
        Me.txtMoisture.TabIndex = 26
        '
        'Panel1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel1, 3)
        Me.Panel1.Controls.Add(Me.lblShowFixed)
        Me.Panel1.Controls.Add(Me.btnRemove)
        Me.Panel1.Controls.Add(Me.btnMakeNew)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnOptionsForwardToEnd)
        Me.Panel1.Controls.Add(Me.btnOptionsForward)
        Me.Panel1.Controls.Add(Me.btnOptionsBackward)
        Me.Panel1.Controls.Add(Me.txtRecPosition)
        Me.Panel1.Controls.Add(Me.lblShow)
        Me.Panel1.Controls.Add(Me.btnOptionsBackwardToEnd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 275)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(508, 30)
        Me.Panel1.TabIndex = 27
        '
        'lblShowFixed
        '
        Me.lblShowFixed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblShowFixed.AutoSize = True
        Me.lblShowFixed.Location = New System.Drawing.Point(243, 8)
        Me.lblShowFixed.Name = "lblShowFixed"
        Me.lblShowFixed.Size = New System.Drawing.Size(37, 13)
        Me.lblShowFixed.TabIndex = 103
        Me.lblShowFixed.Text = "Total :"
        Me.lblShowFixed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(11, 4)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(20, 20)
        Me.btnRemove.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Delete record")
        Me.btnRemove.Visible = False
        '
        'btnMakeNew
        '
        Me.btnMakeNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMakeNew.Image = CType(resources.GetObject("btnMakeNew.Image"), System.Drawing.Image)
        Me.btnMakeNew.Location = New System.Drawing.Point(206, 4)
        Me.btnMakeNew.Name = "btnMakeNew"
        Me.btnMakeNew.Size = New System.Drawing.Size(20, 20)
        Me.btnMakeNew.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.btnMakeNew, "New (blank) record")
        Me.btnMakeNew.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(443, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(377, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOptionsForwardToEnd
        '
        Me.btnOptionsForwardToEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOptionsForwardToEnd.Image = CType(resources.GetObject("btnOptionsForwardToEnd.Image"), System.Drawing.Image)
        Me.btnOptionsForwardToEnd.Location = New System.Drawing.Point(184, 4)
        Me.btnOptionsForwardToEnd.Name = "btnOptionsForwardToEnd"
        Me.btnOptionsForwardToEnd.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsForwardToEnd.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.btnOptionsForwardToEnd, "Last record")
        '
        'btnOptionsForward
        '
        Me.btnOptionsForward.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOptionsForward.Image = CType(resources.GetObject("btnOptionsForward.Image"), System.Drawing.Image)
        Me.btnOptionsForward.Location = New System.Drawing.Point(162, 4)
        Me.btnOptionsForward.Name = "btnOptionsForward"
        Me.btnOptionsForward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsForward.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.btnOptionsForward, "Next record")
        '
        'btnOptionsBackward
        '
        Me.btnOptionsBackward.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOptionsBackward.Image = CType(resources.GetObject("btnOptionsBackward.Image"), System.Drawing.Image)
        Me.btnOptionsBackward.Location = New System.Drawing.Point(83, 4)
        Me.btnOptionsBackward.Name = "btnOptionsBackward"
        Me.btnOptionsBackward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsBackward.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.btnOptionsBackward, "Previous record")
        '
        'txtRecPosition
        '
        Me.txtRecPosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtRecPosition.Location = New System.Drawing.Point(107, 4)
        Me.txtRecPosition.Name = "txtRecPosition"
        Me.txtRecPosition.Size = New System.Drawing.Size(51, 20)
        Me.txtRecPosition.TabIndex = 22
        '
        'lblShow
        '
        Me.lblShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblShow.AutoSize = True
        Me.lblShow.Location = New System.Drawing.Point(283, 8)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(34, 13)
        Me.lblShow.TabIndex = 19
        Me.lblShow.Text = "Total "
        Me.lblShow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOptionsBackwardToEnd
        '
        Me.btnOptionsBackwardToEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOptionsBackwardToEnd.Image = CType(resources.GetObject("btnOptionsBackwardToEnd.Image"), System.Drawing.Image)
        Me.btnOptionsBackwardToEnd.Location = New System.Drawing.Point(62, 4)
        Me.btnOptionsBackwardToEnd.Name = "btnOptionsBackwardToEnd"
        Me.btnOptionsBackwardToEnd.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsBackwardToEnd.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.btnOptionsBackwardToEnd, "First record")
        '
        'lnkRemark
        '
        Me.lnkRemark.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkRemark.AutoSize = True
        Me.lnkRemark.Location = New System.Drawing.Point(61, 241)
        Me.lnkRemark.Name = "lnkRemark"
        Me.lnkRemark.Size = New System.Drawing.Size(44, 13)
        Me.lnkRemark.TabIndex = 28
        Me.lnkRemark.TabStop = True
        Me.lnkRemark.Text = "Remark"
        Me.lnkRemark.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenFile, Me.cmnuOpenFolder, Me.MenuItem25, Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuOpenFile
        '
        Me.cmnuOpenFile.Index = 0
        Me.cmnuOpenFile.Text = "Open Database File"
        '
        'cmnuOpenFolder
        '
        Me.cmnuOpenFolder.Index = 1
        Me.cmnuOpenFolder.Text = "Open Database Folder"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 2
        Me.MenuItem25.Text = "-"
        '
        'cmnuCopyAllMsgToClipBoard
        '
        Me.cmnuCopyAllMsgToClipBoard.Index = 3
        Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
        '
        'frmGemsGeology
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 482)
        Me.Controls.Add(Me.SplitContainer_OverAll)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(16, 350)
        Me.Name = "frmGemsGeology"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GEMS Geology Module (Boring)"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer_OverAll.Panel1.ResumeLayout(False)
        Me.SplitContainer_OverAll.Panel2.ResumeLayout(False)
        Me.SplitContainer_OverAll.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.SplitContainer_middle_LR.Panel1.ResumeLayout(False)
        Me.SplitContainer_middle_LR.Panel2.ResumeLayout(False)
        Me.SplitContainer_middle_LR.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents SplitContainer_OverAll As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstMajor As System.Windows.Forms.ListBox
    Friend WithEvents lstColor As System.Windows.Forms.ListBox
    Friend WithEvents lstMinor As System.Windows.Forms.ListBox
    Friend WithEvents lstAccessories As System.Windows.Forms.ListBox
    Friend WithEvents lstMoisture As System.Windows.Forms.ListBox
    Friend WithEvents cboSiteList As System.Windows.Forms.ComboBox
    Friend WithEvents lnkColor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMinor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAccessories As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMajor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMoisture As System.Windows.Forms.LinkLabel
    Friend WithEvents optView As System.Windows.Forms.RadioButton
    Friend WithEvents optEdit As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtColor As System.Windows.Forms.TextBox
    Friend WithEvents txtRecPosition As System.Windows.Forms.TextBox
    Friend WithEvents btnOptionsForward As System.Windows.Forms.Button
    Friend WithEvents btnOptionsBackward As System.Windows.Forms.Button
    Friend WithEvents lblShow As System.Windows.Forms.Label
    Friend WithEvents btnOptionsForwardToEnd As System.Windows.Forms.Button
    Friend WithEvents btnOptionsBackwardToEnd As System.Windows.Forms.Button
    Friend WithEvents txtMajor As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtOtherModifier As System.Windows.Forms.TextBox
    Friend WithEvents txtMinor As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMoisture As System.Windows.Forms.TextBox
    Friend WithEvents txtTop As System.Windows.Forms.TextBox
    Friend WithEvents txtBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtSampleDate As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer_middle_LR As System.Windows.Forms.SplitContainer
    Friend WithEvents lnkSiteID As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lnkFindASTM As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkAutoLayerDepth As System.Windows.Forms.CheckBox
    Friend WithEvents btnMakeNew As System.Windows.Forms.Button
    Public WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lnkASTMSymbol As System.Windows.Forms.LinkLabel
    Friend WithEvents txtGroupSymbol As System.Windows.Forms.TextBox
    Friend WithEvents txtLayer As System.Windows.Forms.TextBox
    Friend WithEvents lnkRemark As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkResetTemplates As System.Windows.Forms.LinkLabel
    Friend WithEvents lblShowFixed As System.Windows.Forms.Label
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuOpenFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
End Class
End Namespace

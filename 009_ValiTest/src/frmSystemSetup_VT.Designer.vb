<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemSetup_VT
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSystemSetup_VT))
        Me.LabelFP = New System.Windows.Forms.Label
        Me.LabelFL = New System.Windows.Forms.Label
        Me.btnLog = New System.Windows.Forms.Button
        Me.LabelFD = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.lblParameter = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblLog = New System.Windows.Forms.Label
        Me.btnDump = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabPath = New System.Windows.Forms.TabPage
        Me.btnEditActions = New System.Windows.Forms.Button
        Me.btnCleanActions = New System.Windows.Forms.Button
        Me.btnOpenActions = New System.Windows.Forms.Button
        Me.LabelActions = New System.Windows.Forms.Label
        Me.lblActions = New System.Windows.Forms.Label
        Me.btnEditDict = New System.Windows.Forms.Button
        Me.btnCleanDictionary = New System.Windows.Forms.Button
        Me.btnOpenDictionary = New System.Windows.Forms.Button
        Me.btnEditL = New System.Windows.Forms.Button
        Me.btnOpenLocation = New System.Windows.Forms.Button
        Me.btnMakeNewL = New System.Windows.Forms.Button
        Me.btnEditP = New System.Windows.Forms.Button
        Me.btnOpenParameter = New System.Windows.Forms.Button
        Me.btnMakeNewP = New System.Windows.Forms.Button
        Me.LabelDic = New System.Windows.Forms.Label
        Me.lblDictionary = New System.Windows.Forms.Label
        Me.tabAutopilot = New System.Windows.Forms.TabPage
        Me.btnPack = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblAutoPilotFolder = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblAutoPilotName = New System.Windows.Forms.Label
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDefaultDB = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnSetFolder = New System.Windows.Forms.Button
        Me.lblPreferredFolder = New System.Windows.Forms.Label
        Me.btnSetDefaultDB = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtBinSize = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tabGEMS = New System.Windows.Forms.TabPage
        Me.lblTFDT_VVL = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnSetTFDT_VVL = New System.Windows.Forms.Button
        Me.lblTFDT_Limits = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnSetTFDT_Limits = New System.Windows.Forms.Button
        Me.lblTFDT_Layer = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnSetTFDT_Layer = New System.Windows.Forms.Button
        Me.lblTFDT_Loc = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnSetTFDT_Loc = New System.Windows.Forms.Button
        Me.lblTFDT_Data = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnSetTFDT_Data = New System.Windows.Forms.Button
        Me.tabFinalDB = New System.Windows.Forms.TabPage
        Me.btnSQL = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1.SuspendLayout()
        Me.tabPath.SuspendLayout()
        Me.tabAutopilot.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.tabGEMS.SuspendLayout()
        Me.tabFinalDB.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelFP
        '
        Me.LabelFP.BackColor = System.Drawing.SystemColors.Control
        Me.LabelFP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFP.Location = New System.Drawing.Point(12, 24)
        Me.LabelFP.Name = "LabelFP"
        Me.LabelFP.Size = New System.Drawing.Size(108, 20)
        Me.LabelFP.TabIndex = 0
        Me.LabelFP.Text = "Parameter Library"
        Me.LabelFP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelFL
        '
        Me.LabelFL.BackColor = System.Drawing.SystemColors.Control
        Me.LabelFL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelFL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFL.Location = New System.Drawing.Point(12, 54)
        Me.LabelFL.Name = "LabelFL"
        Me.LabelFL.Size = New System.Drawing.Size(108, 20)
        Me.LabelFL.TabIndex = 2
        Me.LabelFL.Text = "Location Library"
        Me.LabelFL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLog
        '
        Me.btnLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLog.Location = New System.Drawing.Point(584, 47)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(28, 22)
        Me.btnLog.TabIndex = 1
        Me.btnLog.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnLog, "Click here to reset the directory you want to save the log file as a backup, left click or right click")
        '
        'LabelFD
        '
        Me.LabelFD.BackColor = System.Drawing.SystemColors.Control
        Me.LabelFD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelFD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFD.Location = New System.Drawing.Point(12, 49)
        Me.LabelFD.Name = "LabelFD"
        Me.LabelFD.Size = New System.Drawing.Size(152, 20)
        Me.LabelFD.TabIndex = 4
        Me.LabelFD.Text = "Save Log File As Backup"
        Me.LabelFD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(572, 198)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(504, 198)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'lblParameter
        '
        Me.lblParameter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblParameter.BackColor = System.Drawing.SystemColors.Control
        Me.lblParameter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParameter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblParameter.Location = New System.Drawing.Point(120, 24)
        Me.lblParameter.Name = "lblParameter"
        Me.lblParameter.Size = New System.Drawing.Size(416, 20)
        Me.lblParameter.TabIndex = 8
        Me.lblParameter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblParameter, "Double click here to edit the selected Parameter Library")
        '
        'lblLocation
        '
        Me.lblLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLocation.BackColor = System.Drawing.SystemColors.Control
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLocation.Location = New System.Drawing.Point(120, 54)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(416, 20)
        Me.lblLocation.TabIndex = 9
        Me.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblLocation, "Double click here to edit the selected Location Library")
        '
        'lblLog
        '
        Me.lblLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLog.BackColor = System.Drawing.SystemColors.Control
        Me.lblLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLog.Location = New System.Drawing.Point(164, 49)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(416, 20)
        Me.lblLog.TabIndex = 10
        Me.lblLog.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDump
        '
        Me.btnDump.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDump.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDump.Location = New System.Drawing.Point(8, 198)
        Me.btnDump.Name = "btnDump"
        Me.btnDump.Size = New System.Drawing.Size(104, 22)
        Me.btnDump.TabIndex = 2
        Me.btnDump.Text = "Empty Temp Bin"
        Me.ToolTip1.SetToolTip(Me.btnDump, "Click here to delete all the files saved in the ValiTest system temporary folder")
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabPath)
        Me.TabControl1.Controls.Add(Me.tabAutopilot)
        Me.TabControl1.Controls.Add(Me.tabOptions)
        Me.TabControl1.Controls.Add(Me.tabGEMS)
        Me.TabControl1.Controls.Add(Me.tabFinalDB)
        Me.TabControl1.ItemSize = New System.Drawing.Size(100, 18)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(632, 186)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 12
        '
        'tabPath
        '
        Me.tabPath.BackColor = System.Drawing.SystemColors.Control
        Me.tabPath.Controls.Add(Me.btnEditActions)
        Me.tabPath.Controls.Add(Me.btnCleanActions)
        Me.tabPath.Controls.Add(Me.btnOpenActions)
        Me.tabPath.Controls.Add(Me.LabelActions)
        Me.tabPath.Controls.Add(Me.lblActions)
        Me.tabPath.Controls.Add(Me.btnEditDict)
        Me.tabPath.Controls.Add(Me.btnCleanDictionary)
        Me.tabPath.Controls.Add(Me.btnOpenDictionary)
        Me.tabPath.Controls.Add(Me.btnEditL)
        Me.tabPath.Controls.Add(Me.btnOpenLocation)
        Me.tabPath.Controls.Add(Me.btnMakeNewL)
        Me.tabPath.Controls.Add(Me.btnEditP)
        Me.tabPath.Controls.Add(Me.btnOpenParameter)
        Me.tabPath.Controls.Add(Me.btnMakeNewP)
        Me.tabPath.Controls.Add(Me.LabelFP)
        Me.tabPath.Controls.Add(Me.LabelFL)
        Me.tabPath.Controls.Add(Me.lblParameter)
        Me.tabPath.Controls.Add(Me.lblLocation)
        Me.tabPath.Controls.Add(Me.LabelDic)
        Me.tabPath.Controls.Add(Me.lblDictionary)
        Me.tabPath.Location = New System.Drawing.Point(4, 22)
        Me.tabPath.Name = "tabPath"
        Me.tabPath.Size = New System.Drawing.Size(624, 160)
        Me.tabPath.TabIndex = 0
        Me.tabPath.Text = "     Library/Dictionary      "
        '
        'btnEditActions
        '
        Me.btnEditActions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditActions.Image = CType(resources.GetObject("btnEditActions.Image"), System.Drawing.Image)
        Me.btnEditActions.Location = New System.Drawing.Point(568, 114)
        Me.btnEditActions.Name = "btnEditActions"
        Me.btnEditActions.Size = New System.Drawing.Size(24, 24)
        Me.btnEditActions.TabIndex = 23
        '
        'btnCleanActions
        '
        Me.btnCleanActions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCleanActions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCleanActions.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.btnCleanActions.Image = CType(resources.GetObject("btnCleanActions.Image"), System.Drawing.Image)
        Me.btnCleanActions.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCleanActions.Location = New System.Drawing.Point(592, 114)
        Me.btnCleanActions.Name = "btnCleanActions"
        Me.btnCleanActions.Size = New System.Drawing.Size(24, 24)
        Me.btnCleanActions.TabIndex = 20
        '
        'btnOpenActions
        '
        Me.btnOpenActions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenActions.Image = CType(resources.GetObject("btnOpenActions.Image"), System.Drawing.Image)
        Me.btnOpenActions.Location = New System.Drawing.Point(544, 114)
        Me.btnOpenActions.Name = "btnOpenActions"
        Me.btnOpenActions.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenActions.TabIndex = 19
        '
        'LabelActions
        '
        Me.LabelActions.BackColor = System.Drawing.SystemColors.Control
        Me.LabelActions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelActions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelActions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelActions.Location = New System.Drawing.Point(12, 116)
        Me.LabelActions.Name = "LabelActions"
        Me.LabelActions.Size = New System.Drawing.Size(108, 20)
        Me.LabelActions.TabIndex = 21
        Me.LabelActions.Text = "Saved Actions"
        Me.LabelActions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblActions
        '
        Me.lblActions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActions.BackColor = System.Drawing.SystemColors.Control
        Me.lblActions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblActions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblActions.Location = New System.Drawing.Point(120, 116)
        Me.lblActions.Name = "lblActions"
        Me.lblActions.Size = New System.Drawing.Size(416, 20)
        Me.lblActions.TabIndex = 22
        Me.lblActions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblActions, "Double click here to edit the selected EPIPHINY Dictionary")
        '
        'btnEditDict
        '
        Me.btnEditDict.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditDict.Image = CType(resources.GetObject("btnEditDict.Image"), System.Drawing.Image)
        Me.btnEditDict.Location = New System.Drawing.Point(568, 84)
        Me.btnEditDict.Name = "btnEditDict"
        Me.btnEditDict.Size = New System.Drawing.Size(24, 24)
        Me.btnEditDict.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.btnEditDict, "Edit current EPIPHINY dictionary")
        '
        'btnCleanDictionary
        '
        Me.btnCleanDictionary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCleanDictionary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCleanDictionary.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.btnCleanDictionary.Image = CType(resources.GetObject("btnCleanDictionary.Image"), System.Drawing.Image)
        Me.btnCleanDictionary.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnCleanDictionary.Location = New System.Drawing.Point(592, 84)
        Me.btnCleanDictionary.Name = "btnCleanDictionary"
        Me.btnCleanDictionary.Size = New System.Drawing.Size(24, 24)
        Me.btnCleanDictionary.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnCleanDictionary, "Click here to reset the EPIPHINY Dictionary")
        '
        'btnOpenDictionary
        '
        Me.btnOpenDictionary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenDictionary.Image = CType(resources.GetObject("btnOpenDictionary.Image"), System.Drawing.Image)
        Me.btnOpenDictionary.Location = New System.Drawing.Point(544, 84)
        Me.btnOpenDictionary.Name = "btnOpenDictionary"
        Me.btnOpenDictionary.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenDictionary.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnOpenDictionary, "Click here to change the EPIPHINY Dictionary")
        '
        'btnEditL
        '
        Me.btnEditL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditL.Image = CType(resources.GetObject("btnEditL.Image"), System.Drawing.Image)
        Me.btnEditL.Location = New System.Drawing.Point(568, 52)
        Me.btnEditL.Name = "btnEditL"
        Me.btnEditL.Size = New System.Drawing.Size(24, 24)
        Me.btnEditL.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnEditL, "Edit Location Library")
        '
        'btnOpenLocation
        '
        Me.btnOpenLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenLocation.Image = CType(resources.GetObject("btnOpenLocation.Image"), System.Drawing.Image)
        Me.btnOpenLocation.Location = New System.Drawing.Point(544, 52)
        Me.btnOpenLocation.Name = "btnOpenLocation"
        Me.btnOpenLocation.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenLocation.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnOpenLocation, "Open a new Location Library")
        '
        'btnMakeNewL
        '
        Me.btnMakeNewL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMakeNewL.Image = CType(resources.GetObject("btnMakeNewL.Image"), System.Drawing.Image)
        Me.btnMakeNewL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnMakeNewL.Location = New System.Drawing.Point(592, 52)
        Me.btnMakeNewL.Name = "btnMakeNewL"
        Me.btnMakeNewL.Size = New System.Drawing.Size(24, 24)
        Me.btnMakeNewL.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.btnMakeNewL, "Click here to create a new Location Library")
        '
        'btnEditP
        '
        Me.btnEditP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditP.Image = CType(resources.GetObject("btnEditP.Image"), System.Drawing.Image)
        Me.btnEditP.Location = New System.Drawing.Point(568, 22)
        Me.btnEditP.Name = "btnEditP"
        Me.btnEditP.Size = New System.Drawing.Size(24, 24)
        Me.btnEditP.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnEditP, "Edit Parameter Library")
        '
        'btnOpenParameter
        '
        Me.btnOpenParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenParameter.Image = CType(resources.GetObject("btnOpenParameter.Image"), System.Drawing.Image)
        Me.btnOpenParameter.Location = New System.Drawing.Point(544, 22)
        Me.btnOpenParameter.Name = "btnOpenParameter"
        Me.btnOpenParameter.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenParameter.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnOpenParameter, "Open a new Parameter Library")
        '
        'btnMakeNewP
        '
        Me.btnMakeNewP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMakeNewP.Image = CType(resources.GetObject("btnMakeNewP.Image"), System.Drawing.Image)
        Me.btnMakeNewP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnMakeNewP.Location = New System.Drawing.Point(592, 22)
        Me.btnMakeNewP.Name = "btnMakeNewP"
        Me.btnMakeNewP.Size = New System.Drawing.Size(24, 24)
        Me.btnMakeNewP.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnMakeNewP, "Click here to create a new Parameter Library")
        '
        'LabelDic
        '
        Me.LabelDic.BackColor = System.Drawing.SystemColors.Control
        Me.LabelDic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelDic.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelDic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelDic.Location = New System.Drawing.Point(12, 86)
        Me.LabelDic.Name = "LabelDic"
        Me.LabelDic.Size = New System.Drawing.Size(108, 20)
        Me.LabelDic.TabIndex = 16
        Me.LabelDic.Text = " Dictionary"
        Me.LabelDic.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDictionary
        '
        Me.lblDictionary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDictionary.BackColor = System.Drawing.SystemColors.Control
        Me.lblDictionary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDictionary.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDictionary.Location = New System.Drawing.Point(120, 86)
        Me.lblDictionary.Name = "lblDictionary"
        Me.lblDictionary.Size = New System.Drawing.Size(416, 20)
        Me.lblDictionary.TabIndex = 17
        Me.lblDictionary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDictionary, "Double click here to edit the selected EPIPHINY Dictionary")
        '
        'tabAutopilot
        '
        Me.tabAutopilot.BackColor = System.Drawing.SystemColors.Control
        Me.tabAutopilot.Controls.Add(Me.btnPack)
        Me.tabAutopilot.Controls.Add(Me.Label4)
        Me.tabAutopilot.Controls.Add(Me.lblAutoPilotFolder)
        Me.tabAutopilot.Controls.Add(Me.Label3)
        Me.tabAutopilot.Controls.Add(Me.lblAutoPilotName)
        Me.tabAutopilot.Location = New System.Drawing.Point(4, 22)
        Me.tabAutopilot.Name = "tabAutopilot"
        Me.tabAutopilot.Size = New System.Drawing.Size(624, 160)
        Me.tabAutopilot.TabIndex = 2
        Me.tabAutopilot.Text = "      Autopilot       "
        '
        'btnPack
        '
        Me.btnPack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPack.Location = New System.Drawing.Point(11, 36)
        Me.btnPack.Name = "btnPack"
        Me.btnPack.Size = New System.Drawing.Size(85, 20)
        Me.btnPack.TabIndex = 5
        Me.btnPack.Text = "Pack It Up"
        Me.ToolTip1.SetToolTip(Me.btnPack, "Click here to wrap up an Autopilot Template package which is ready to be used on other computers")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(12, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(172, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Selected Autopilot Template Folder"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAutoPilotFolder
        '
        Me.lblAutoPilotFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAutoPilotFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblAutoPilotFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAutoPilotFolder.Location = New System.Drawing.Point(196, 87)
        Me.lblAutoPilotFolder.Name = "lblAutoPilotFolder"
        Me.lblAutoPilotFolder.Size = New System.Drawing.Size(416, 20)
        Me.lblAutoPilotFolder.TabIndex = 3
        Me.lblAutoPilotFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(12, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(171, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Selected Autopilot Template Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAutoPilotName
        '
        Me.lblAutoPilotName.BackColor = System.Drawing.SystemColors.Control
        Me.lblAutoPilotName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAutoPilotName.Location = New System.Drawing.Point(196, 62)
        Me.lblAutoPilotName.Name = "lblAutoPilotName"
        Me.lblAutoPilotName.Size = New System.Drawing.Size(116, 20)
        Me.lblAutoPilotName.TabIndex = 1
        Me.lblAutoPilotName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabOptions
        '
        Me.tabOptions.BackColor = System.Drawing.SystemColors.Control
        Me.tabOptions.Controls.Add(Me.Label1)
        Me.tabOptions.Controls.Add(Me.lblDefaultDB)
        Me.tabOptions.Controls.Add(Me.Label6)
        Me.tabOptions.Controls.Add(Me.btnSetFolder)
        Me.tabOptions.Controls.Add(Me.lblPreferredFolder)
        Me.tabOptions.Controls.Add(Me.btnSetDefaultDB)
        Me.tabOptions.Controls.Add(Me.Label5)
        Me.tabOptions.Controls.Add(Me.txtBinSize)
        Me.tabOptions.Controls.Add(Me.Label2)
        Me.tabOptions.Controls.Add(Me.LabelFD)
        Me.tabOptions.Controls.Add(Me.btnLog)
        Me.tabOptions.Controls.Add(Me.lblLog)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(624, 160)
        Me.tabOptions.TabIndex = 1
        Me.tabOptions.Text = "       System       "
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 20)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = " Preferred Folder"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDefaultDB
        '
        Me.lblDefaultDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDefaultDB.BackColor = System.Drawing.SystemColors.Control
        Me.lblDefaultDB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDefaultDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDefaultDB.Location = New System.Drawing.Point(164, 17)
        Me.lblDefaultDB.Name = "lblDefaultDB"
        Me.lblDefaultDB.Size = New System.Drawing.Size(416, 20)
        Me.lblDefaultDB.TabIndex = 20
        Me.lblDefaultDB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(12, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 20)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = " Destination Database"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSetFolder
        '
        Me.btnSetFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetFolder.Location = New System.Drawing.Point(584, 76)
        Me.btnSetFolder.Name = "btnSetFolder"
        Me.btnSetFolder.Size = New System.Drawing.Size(28, 22)
        Me.btnSetFolder.TabIndex = 2
        Me.btnSetFolder.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSetFolder, "Click here to edit user Preferred folder, left click or right click")
        '
        'lblPreferredFolder
        '
        Me.lblPreferredFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPreferredFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblPreferredFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPreferredFolder.Location = New System.Drawing.Point(164, 80)
        Me.lblPreferredFolder.Name = "lblPreferredFolder"
        Me.lblPreferredFolder.Size = New System.Drawing.Size(416, 20)
        Me.lblPreferredFolder.TabIndex = 23
        Me.lblPreferredFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPreferredFolder, "Double click to reset the folder to ""Windows last opened folder""")
        '
        'btnSetDefaultDB
        '
        Me.btnSetDefaultDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetDefaultDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetDefaultDB.Location = New System.Drawing.Point(584, 15)
        Me.btnSetDefaultDB.Name = "btnSetDefaultDB"
        Me.btnSetDefaultDB.Size = New System.Drawing.Size(28, 22)
        Me.btnSetDefaultDB.TabIndex = 0
        Me.btnSetDefaultDB.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSetDefaultDB, "Click here to edit the EPIPHINY Dictionary")
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(216, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 20)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "MB"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBinSize
        '
        Me.txtBinSize.BackColor = System.Drawing.SystemColors.Control
        Me.txtBinSize.Location = New System.Drawing.Point(164, 112)
        Me.txtBinSize.MaxLength = 6
        Me.txtBinSize.Name = "txtBinSize"
        Me.txtBinSize.Size = New System.Drawing.Size(48, 20)
        Me.txtBinSize.TabIndex = 2
        Me.txtBinSize.Text = "500"
        Me.txtBinSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 20)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Temp Bin Auto-clean Size"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabGEMS
        '
        Me.tabGEMS.BackColor = System.Drawing.SystemColors.Control
        Me.tabGEMS.Controls.Add(Me.lblTFDT_VVL)
        Me.tabGEMS.Controls.Add(Me.Label15)
        Me.tabGEMS.Controls.Add(Me.btnSetTFDT_VVL)
        Me.tabGEMS.Controls.Add(Me.lblTFDT_Limits)
        Me.tabGEMS.Controls.Add(Me.Label13)
        Me.tabGEMS.Controls.Add(Me.btnSetTFDT_Limits)
        Me.tabGEMS.Controls.Add(Me.lblTFDT_Layer)
        Me.tabGEMS.Controls.Add(Me.Label11)
        Me.tabGEMS.Controls.Add(Me.btnSetTFDT_Layer)
        Me.tabGEMS.Controls.Add(Me.lblTFDT_Loc)
        Me.tabGEMS.Controls.Add(Me.Label9)
        Me.tabGEMS.Controls.Add(Me.btnSetTFDT_Loc)
        Me.tabGEMS.Controls.Add(Me.lblTFDT_Data)
        Me.tabGEMS.Controls.Add(Me.Label7)
        Me.tabGEMS.Controls.Add(Me.btnSetTFDT_Data)
        Me.tabGEMS.Location = New System.Drawing.Point(4, 22)
        Me.tabGEMS.Name = "tabGEMS"
        Me.tabGEMS.Size = New System.Drawing.Size(624, 160)
        Me.tabGEMS.TabIndex = 3
        Me.tabGEMS.Text = "  EPIPHINY Table Definition  "
        '
        'lblTFDT_VVL
        '
        Me.lblTFDT_VVL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTFDT_VVL.BackColor = System.Drawing.SystemColors.Control
        Me.lblTFDT_VVL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTFDT_VVL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTFDT_VVL.Location = New System.Drawing.Point(136, 128)
        Me.lblTFDT_VVL.Name = "lblTFDT_VVL"
        Me.lblTFDT_VVL.Size = New System.Drawing.Size(444, 20)
        Me.lblTFDT_VVL.TabIndex = 35
        Me.lblTFDT_VVL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(12, 128)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(124, 20)
        Me.Label15.TabIndex = 34
        Me.Label15.Text = "Valid Value List"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSetTFDT_VVL
        '
        Me.btnSetTFDT_VVL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetTFDT_VVL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetTFDT_VVL.Location = New System.Drawing.Point(584, 128)
        Me.btnSetTFDT_VVL.Name = "btnSetTFDT_VVL"
        Me.btnSetTFDT_VVL.Size = New System.Drawing.Size(28, 22)
        Me.btnSetTFDT_VVL.TabIndex = 4
        Me.btnSetTFDT_VVL.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSetTFDT_VVL, "Click here to edit the EPIPHINY Dictionary")
        '
        'lblTFDT_Limits
        '
        Me.lblTFDT_Limits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTFDT_Limits.BackColor = System.Drawing.SystemColors.Control
        Me.lblTFDT_Limits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTFDT_Limits.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTFDT_Limits.Location = New System.Drawing.Point(136, 99)
        Me.lblTFDT_Limits.Name = "lblTFDT_Limits"
        Me.lblTFDT_Limits.Size = New System.Drawing.Size(444, 20)
        Me.lblTFDT_Limits.TabIndex = 32
        Me.lblTFDT_Limits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(12, 99)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(124, 20)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Limits"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSetTFDT_Limits
        '
        Me.btnSetTFDT_Limits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetTFDT_Limits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetTFDT_Limits.Location = New System.Drawing.Point(584, 99)
        Me.btnSetTFDT_Limits.Name = "btnSetTFDT_Limits"
        Me.btnSetTFDT_Limits.Size = New System.Drawing.Size(28, 22)
        Me.btnSetTFDT_Limits.TabIndex = 3
        Me.btnSetTFDT_Limits.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSetTFDT_Limits, "Click here to edit the EPIPHINY Dictionary")
        '
        'lblTFDT_Layer
        '
        Me.lblTFDT_Layer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTFDT_Layer.BackColor = System.Drawing.SystemColors.Control
        Me.lblTFDT_Layer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTFDT_Layer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTFDT_Layer.Location = New System.Drawing.Point(136, 70)
        Me.lblTFDT_Layer.Name = "lblTFDT_Layer"
        Me.lblTFDT_Layer.Size = New System.Drawing.Size(444, 20)
        Me.lblTFDT_Layer.TabIndex = 29
        Me.lblTFDT_Layer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(12, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(124, 20)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Layer"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSetTFDT_Layer
        '
        Me.btnSetTFDT_Layer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetTFDT_Layer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetTFDT_Layer.Location = New System.Drawing.Point(584, 70)
        Me.btnSetTFDT_Layer.Name = "btnSetTFDT_Layer"
        Me.btnSetTFDT_Layer.Size = New System.Drawing.Size(28, 22)
        Me.btnSetTFDT_Layer.TabIndex = 2
        Me.btnSetTFDT_Layer.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSetTFDT_Layer, "Click here to edit the EPIPHINY Dictionary")
        '
        'lblTFDT_Loc
        '
        Me.lblTFDT_Loc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTFDT_Loc.BackColor = System.Drawing.SystemColors.Control
        Me.lblTFDT_Loc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTFDT_Loc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTFDT_Loc.Location = New System.Drawing.Point(136, 41)
        Me.lblTFDT_Loc.Name = "lblTFDT_Loc"
        Me.lblTFDT_Loc.Size = New System.Drawing.Size(444, 20)
        Me.lblTFDT_Loc.TabIndex = 26
        Me.lblTFDT_Loc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(12, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(124, 20)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Location"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSetTFDT_Loc
        '
        Me.btnSetTFDT_Loc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetTFDT_Loc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetTFDT_Loc.Location = New System.Drawing.Point(584, 41)
        Me.btnSetTFDT_Loc.Name = "btnSetTFDT_Loc"
        Me.btnSetTFDT_Loc.Size = New System.Drawing.Size(28, 22)
        Me.btnSetTFDT_Loc.TabIndex = 1
        Me.btnSetTFDT_Loc.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSetTFDT_Loc, "Click here to edit the EPIPHINY Dictionary")
        '
        'lblTFDT_Data
        '
        Me.lblTFDT_Data.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTFDT_Data.BackColor = System.Drawing.SystemColors.Control
        Me.lblTFDT_Data.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTFDT_Data.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTFDT_Data.Location = New System.Drawing.Point(136, 12)
        Me.lblTFDT_Data.Name = "lblTFDT_Data"
        Me.lblTFDT_Data.Size = New System.Drawing.Size(444, 20)
        Me.lblTFDT_Data.TabIndex = 23
        Me.lblTFDT_Data.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(12, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 20)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Lab/Field Data"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSetTFDT_Data
        '
        Me.btnSetTFDT_Data.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetTFDT_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetTFDT_Data.Location = New System.Drawing.Point(584, 12)
        Me.btnSetTFDT_Data.Name = "btnSetTFDT_Data"
        Me.btnSetTFDT_Data.Size = New System.Drawing.Size(28, 22)
        Me.btnSetTFDT_Data.TabIndex = 0
        Me.btnSetTFDT_Data.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSetTFDT_Data, "Click here to edit the EPIPHINY Dictionary")
        '
        'tabFinalDB
        '
        Me.tabFinalDB.BackColor = System.Drawing.SystemColors.Control
        Me.tabFinalDB.Controls.Add(Me.btnSQL)
        Me.tabFinalDB.Location = New System.Drawing.Point(4, 22)
        Me.tabFinalDB.Name = "tabFinalDB"
        Me.tabFinalDB.Size = New System.Drawing.Size(624, 160)
        Me.tabFinalDB.TabIndex = 4
        Me.tabFinalDB.Text = "SQL Configuration"
        '
        'btnSQL
        '
        Me.btnSQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSQL.Location = New System.Drawing.Point(12, 20)
        Me.btnSQL.Name = "btnSQL"
        Me.btnSQL.Size = New System.Drawing.Size(92, 22)
        Me.btnSQL.TabIndex = 21
        Me.btnSQL.Text = "Set up SQL"
        '
        'frmSystemSetup_VT
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(642, 230)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnDump)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(658, 266)
        Me.Name = "frmSystemSetup_VT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " System Setup"
        Me.TabControl1.ResumeLayout(False)
        Me.tabPath.ResumeLayout(False)
        Me.tabAutopilot.ResumeLayout(False)
        Me.tabAutopilot.PerformLayout()
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.tabGEMS.ResumeLayout(False)
        Me.tabFinalDB.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LabelFP As System.Windows.Forms.Label
    Friend WithEvents LabelFL As System.Windows.Forms.Label
    Friend WithEvents LabelFD As System.Windows.Forms.Label
    Friend WithEvents lblParameter As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblLog As System.Windows.Forms.Label
    Friend WithEvents btnDump As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPath As System.Windows.Forms.TabPage
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents tabAutopilot As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblAutoPilotName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblAutoPilotFolder As System.Windows.Forms.Label
    Friend WithEvents btnPack As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBinSize As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDictionary As System.Windows.Forms.Label
    Friend WithEvents LabelDic As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tabGEMS As System.Windows.Forms.TabPage
    Friend WithEvents lblDefaultDB As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSetDefaultDB As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblTFDT_Data As System.Windows.Forms.Label
    Friend WithEvents btnSetTFDT_Data As System.Windows.Forms.Button
    Friend WithEvents lblTFDT_Loc As System.Windows.Forms.Label
    Friend WithEvents btnSetTFDT_Loc As System.Windows.Forms.Button
    Friend WithEvents lblTFDT_Layer As System.Windows.Forms.Label
    Friend WithEvents btnSetTFDT_Layer As System.Windows.Forms.Button
    Friend WithEvents lblTFDT_Limits As System.Windows.Forms.Label
    Friend WithEvents btnSetTFDT_Limits As System.Windows.Forms.Button
    Friend WithEvents lblTFDT_VVL As System.Windows.Forms.Label
    Friend WithEvents btnSetTFDT_VVL As System.Windows.Forms.Button
    Friend WithEvents btnMakeNewP As System.Windows.Forms.Button
    Friend WithEvents btnOpenParameter As System.Windows.Forms.Button
    Friend WithEvents btnEditP As System.Windows.Forms.Button
    Friend WithEvents btnEditL As System.Windows.Forms.Button
    Friend WithEvents btnOpenLocation As System.Windows.Forms.Button
    Friend WithEvents btnMakeNewL As System.Windows.Forms.Button
    Friend WithEvents btnOpenDictionary As System.Windows.Forms.Button
    Friend WithEvents btnEditDict As System.Windows.Forms.Button
    Friend WithEvents lblPreferredFolder As System.Windows.Forms.Label
    Friend WithEvents btnSetFolder As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabFinalDB As System.Windows.Forms.TabPage
    Friend WithEvents btnSQL As System.Windows.Forms.Button
    Friend WithEvents btnEditActions As System.Windows.Forms.Button
    Public WithEvents btnCleanActions As System.Windows.Forms.Button
    Friend WithEvents btnOpenActions As System.Windows.Forms.Button
    Friend WithEvents LabelActions As System.Windows.Forms.Label
    Friend WithEvents lblActions As System.Windows.Forms.Label
    Public WithEvents btnCleanDictionary As System.Windows.Forms.Button
End Class

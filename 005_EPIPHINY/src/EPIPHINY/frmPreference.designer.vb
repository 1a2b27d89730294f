Namespace EPIPHINY
Partial Class frmPreference
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabStartExit As System.Windows.Forms.TabPage
    Friend WithEvents tabPath As System.Windows.Forms.TabPage
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnResetName As System.Windows.Forms.Button
    Public WithEvents chkPrintLog As System.Windows.Forms.CheckBox
    Public WithEvents chkShowAsk As System.Windows.Forms.CheckBox
    Public WithEvents chkShowTips As System.Windows.Forms.CheckBox
    Friend WithEvents btnWorkingPathFinder As System.Windows.Forms.Button
    Public WithEvents txtWorkingPath As System.Windows.Forms.TextBox
    Friend WithEvents PrjPreferenceFolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents tabTask As System.Windows.Forms.TabPage
    Friend WithEvents btnSaveSetup As System.Windows.Forms.Button
    Friend WithEvents btnOpenSetup As System.Windows.Forms.Button
    Friend WithEvents lstAllTasks As System.Windows.Forms.ListBox
    Friend WithEvents lstSelectedTasks As System.Windows.Forms.ListBox
    Public WithEvents btnDown As System.Windows.Forms.Button
    Public WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chklstButtons As System.Windows.Forms.CheckedListBox
    Public WithEvents btnLinkDown As System.Windows.Forms.Button
    Public WithEvents btnLinkUp As System.Windows.Forms.Button
    Friend WithEvents tabUIButtons As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboFirstWindow As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkRunItWhenEpiphinyStarts As System.Windows.Forms.CheckBox
    Friend WithEvents chkRunItWhenWindowsStarts As System.Windows.Forms.CheckBox
    Friend WithEvents chkSystemNewsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnAddToSelection As System.Windows.Forms.Button
    Friend WithEvents lstCurrentProjects As System.Windows.Forms.ListBox
    Public WithEvents btnDown_pro As System.Windows.Forms.Button
    Public WithEvents btnUp_Pro As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentProject As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optFixedFolder As System.Windows.Forms.RadioButton
    Friend WithEvents optEpiUserFolder As System.Windows.Forms.RadioButton
    Friend WithEvents optProjectFolder As System.Windows.Forms.RadioButton
    Friend WithEvents optWindowsLastOpened As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tabPath2 As System.Windows.Forms.TabPage
    Friend WithEvents btnApplyNow As System.Windows.Forms.Button
    Public WithEvents txtWorkLogFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnTempFolderFinder As System.Windows.Forms.Button
    Friend WithEvents btnWorkLogFolderFinder As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtTempFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnRefreshTasks As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblOpt2 As System.Windows.Forms.Label
    Friend WithEvents lblOpt3 As System.Windows.Forms.Label
    Friend WithEvents btnRemoveFromAll As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreference))
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSaveSetup = New System.Windows.Forms.Button()
        Me.btnRefreshTasks = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnResetName = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCurrentProject = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lstCurrentProjects = New System.Windows.Forms.ListBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnDown_pro = New System.Windows.Forms.Button()
        Me.btnUp_Pro = New System.Windows.Forms.Button()
        Me.tabTask = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lstAllTasks = New System.Windows.Forms.ListBox()
        Me.btnAddToSelection = New System.Windows.Forms.Button()
        Me.btnRemoveFromAll = New System.Windows.Forms.Button()
        Me.btnLinkUp = New System.Windows.Forms.Button()
        Me.btnLinkDown = New System.Windows.Forms.Button()
        Me.lstSelectedTasks = New System.Windows.Forms.ListBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tabUIButtons = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chklstButtons = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.cboFirstWindow = New System.Windows.Forms.ComboBox()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.tabStartExit = New System.Windows.Forms.TabPage()
        Me.chkRunItWhenEpiphinyStarts = New System.Windows.Forms.CheckBox()
        Me.chkRunItWhenWindowsStarts = New System.Windows.Forms.CheckBox()
        Me.chkSystemNewsOnly = New System.Windows.Forms.CheckBox()
        Me.chkPrintLog = New System.Windows.Forms.CheckBox()
        Me.chkShowAsk = New System.Windows.Forms.CheckBox()
        Me.chkShowTips = New System.Windows.Forms.CheckBox()
        Me.tabPath = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.optWindowsLastOpened = New System.Windows.Forms.RadioButton()
        Me.txtWorkingPath = New System.Windows.Forms.TextBox()
        Me.btnWorkingPathFinder = New System.Windows.Forms.Button()
        Me.optFixedFolder = New System.Windows.Forms.RadioButton()
        Me.optEpiUserFolder = New System.Windows.Forms.RadioButton()
        Me.optProjectFolder = New System.Windows.Forms.RadioButton()
        Me.lblOpt2 = New System.Windows.Forms.Label()
        Me.lblOpt3 = New System.Windows.Forms.Label()
        Me.tabPath2 = New System.Windows.Forms.TabPage()
        Me.txtWorkLogFolder = New System.Windows.Forms.TextBox()
        Me.btnTempFolderFinder = New System.Windows.Forms.Button()
        Me.btnWorkLogFolderFinder = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTempFolder = New System.Windows.Forms.TextBox()
        Me.btnApplyNow = New System.Windows.Forms.Button()
        Me.btnOpenSetup = New System.Windows.Forms.Button()
        Me.PrjPreferenceFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControl1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.tabTask.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.tabUIButtons.SuspendLayout()
        Me.tabStartExit.SuspendLayout()
        Me.tabPath.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabPath2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(525, 6)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(52, 22)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        Me.ToolTip.SetToolTip(Me.ButtonOK, "Click OK to accept the settings.")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(473, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 22)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip.SetToolTip(Me.btnCancel, "Click Cancel to abandon the changes.")
        '
        'btnSaveSetup
        '
        Me.btnSaveSetup.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnSaveSetup.Image = CType(resources.GetObject("btnSaveSetup.Image"), System.Drawing.Image)
        Me.btnSaveSetup.Location = New System.Drawing.Point(32, 5)
        Me.btnSaveSetup.Name = "btnSaveSetup"
        Me.btnSaveSetup.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveSetup.TabIndex = 144
        Me.ToolTip.SetToolTip(Me.btnSaveSetup, "Save as")
        Me.btnSaveSetup.Visible = False
        '
        'btnRefreshTasks
        '
        Me.btnRefreshTasks.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnRefreshTasks.Image = CType(resources.GetObject("btnRefreshTasks.Image"), System.Drawing.Image)
        Me.btnRefreshTasks.Location = New System.Drawing.Point(266, 186)
        Me.btnRefreshTasks.Name = "btnRefreshTasks"
        Me.btnRefreshTasks.Size = New System.Drawing.Size(24, 24)
        Me.btnRefreshTasks.TabIndex = 159
        Me.ToolTip.SetToolTip(Me.btnRefreshTasks, "Reset quick launch.")
        Me.btnRefreshTasks.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabTask)
        Me.TabControl1.Controls.Add(Me.tabUIButtons)
        Me.TabControl1.Controls.Add(Me.tabStartExit)
        Me.TabControl1.Controls.Add(Me.tabPath)
        Me.TabControl1.Controls.Add(Me.tabPath2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(584, 292)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 4
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.SplitContainer2)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(576, 266)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtUserName)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label11)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnResetName)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblCurrentProject)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnRefresh)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lstCurrentProjects)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label12)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnDown_pro)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnUp_Pro)
        Me.SplitContainer2.Size = New System.Drawing.Size(576, 266)
        Me.SplitContainer2.SplitterDistance = 88
        Me.SplitContainer2.SplitterWidth = 2
        Me.SplitContainer2.TabIndex = 0
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtUserName.Location = New System.Drawing.Point(119, 21)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(244, 20)
        Me.txtUserName.TabIndex = 26
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Location = New System.Drawing.Point(20, 58)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Current Project"
        '
        'btnResetName
        '
        Me.btnResetName.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnResetName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnResetName.Location = New System.Drawing.Point(383, 21)
        Me.btnResetName.Name = "btnResetName"
        Me.btnResetName.Size = New System.Drawing.Size(52, 22)
        Me.btnResetName.TabIndex = 27
        Me.btnResetName.Text = "Reset"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(37, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "User Name"
        '
        'lblCurrentProject
        '
        Me.lblCurrentProject.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblCurrentProject.Location = New System.Drawing.Point(120, 56)
        Me.lblCurrentProject.Name = "lblCurrentProject"
        Me.lblCurrentProject.Size = New System.Drawing.Size(435, 20)
        Me.lblCurrentProject.TabIndex = 156
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(78, 95)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnRefresh.TabIndex = 158
        Me.ToolTip.SetToolTip(Me.btnRefresh, "Refresh")
        '
        'lstCurrentProjects
        '
        Me.lstCurrentProjects.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lstCurrentProjects.FormattingEnabled = True
        Me.lstCurrentProjects.Location = New System.Drawing.Point(119, 23)
        Me.lstCurrentProjects.Name = "lstCurrentProjects"
        Me.lstCurrentProjects.Size = New System.Drawing.Size(436, 134)
        Me.lstCurrentProjects.TabIndex = 28
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Location = New System.Drawing.Point(22, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 13)
        Me.Label12.TabIndex = 157
        Me.Label12.Text = "Project History"
        '
        'btnDown_pro
        '
        Me.btnDown_pro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown_pro.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.btnDown_pro.Image = CType(resources.GetObject("btnDown_pro.Image"), System.Drawing.Image)
        Me.btnDown_pro.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnDown_pro.Location = New System.Drawing.Point(78, 71)
        Me.btnDown_pro.Name = "btnDown_pro"
        Me.btnDown_pro.Size = New System.Drawing.Size(24, 24)
        Me.btnDown_pro.TabIndex = 155
        Me.ToolTip.SetToolTip(Me.btnDown_pro, "Move selected item down")
        '
        'btnUp_Pro
        '
        Me.btnUp_Pro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp_Pro.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.btnUp_Pro.Image = CType(resources.GetObject("btnUp_Pro.Image"), System.Drawing.Image)
        Me.btnUp_Pro.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnUp_Pro.Location = New System.Drawing.Point(78, 47)
        Me.btnUp_Pro.Name = "btnUp_Pro"
        Me.btnUp_Pro.Size = New System.Drawing.Size(24, 24)
        Me.btnUp_Pro.TabIndex = 154
        Me.ToolTip.SetToolTip(Me.btnUp_Pro, "Move selected item up")
        '
        'tabTask
        '
        Me.tabTask.BackColor = System.Drawing.SystemColors.Control
        Me.tabTask.Controls.Add(Me.SplitContainer3)
        Me.tabTask.Location = New System.Drawing.Point(4, 22)
        Me.tabTask.Name = "tabTask"
        Me.tabTask.Size = New System.Drawing.Size(576, 266)
        Me.tabTask.TabIndex = 5
        Me.tabTask.Text = "Tasks"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnRefreshTasks)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Label10)
        Me.SplitContainer3.Panel1.Controls.Add(Me.lstAllTasks)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnAddToSelection)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnRemoveFromAll)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnLinkUp)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnLinkDown)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.lstSelectedTasks)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer3.Size = New System.Drawing.Size(576, 266)
        Me.SplitContainer3.SplitterDistance = 306
        Me.SplitContainer3.SplitterWidth = 2
        Me.SplitContainer3.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(13, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(204, 16)
        Me.Label10.TabIndex = 156
        Me.Label10.Text = "All tasks"
        '
        'lstAllTasks
        '
        Me.lstAllTasks.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lstAllTasks.Items.AddRange(New Object() {"Query Results Management", "Review SQL", "Create a New Parameter Group", "Open Valid Value List Editor"})
        Me.lstAllTasks.Location = New System.Drawing.Point(16, 35)
        Me.lstAllTasks.Name = "lstAllTasks"
        Me.lstAllTasks.Size = New System.Drawing.Size(238, 212)
        Me.lstAllTasks.TabIndex = 147
        '
        'btnAddToSelection
        '
        Me.btnAddToSelection.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnAddToSelection.Image = CType(resources.GetObject("btnAddToSelection.Image"), System.Drawing.Image)
        Me.btnAddToSelection.Location = New System.Drawing.Point(266, 79)
        Me.btnAddToSelection.Name = "btnAddToSelection"
        Me.btnAddToSelection.Size = New System.Drawing.Size(24, 24)
        Me.btnAddToSelection.TabIndex = 149
        '
        'btnRemoveFromAll
        '
        Me.btnRemoveFromAll.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnRemoveFromAll.Image = CType(resources.GetObject("btnRemoveFromAll.Image"), System.Drawing.Image)
        Me.btnRemoveFromAll.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemoveFromAll.Location = New System.Drawing.Point(266, 55)
        Me.btnRemoveFromAll.Name = "btnRemoveFromAll"
        Me.btnRemoveFromAll.Size = New System.Drawing.Size(24, 24)
        Me.btnRemoveFromAll.TabIndex = 148
        '
        'btnLinkUp
        '
        Me.btnLinkUp.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnLinkUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLinkUp.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.btnLinkUp.Image = CType(resources.GetObject("btnLinkUp.Image"), System.Drawing.Image)
        Me.btnLinkUp.Location = New System.Drawing.Point(266, 139)
        Me.btnLinkUp.Name = "btnLinkUp"
        Me.btnLinkUp.Size = New System.Drawing.Size(24, 24)
        Me.btnLinkUp.TabIndex = 152
        '
        'btnLinkDown
        '
        Me.btnLinkDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnLinkDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLinkDown.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.btnLinkDown.Image = CType(resources.GetObject("btnLinkDown.Image"), System.Drawing.Image)
        Me.btnLinkDown.Location = New System.Drawing.Point(266, 163)
        Me.btnLinkDown.Name = "btnLinkDown"
        Me.btnLinkDown.Size = New System.Drawing.Size(24, 24)
        Me.btnLinkDown.TabIndex = 153
        '
        'lstSelectedTasks
        '
        Me.lstSelectedTasks.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lstSelectedTasks.Items.AddRange(New Object() {"Import GEMS V6 Dataset", "Define a Query", "Graph Query Result", "Make Report on Query Result", "Check for Updates", "Print Log", "Change System Preferences"})
        Me.lstSelectedTasks.Location = New System.Drawing.Point(18, 35)
        Me.lstSelectedTasks.Name = "lstSelectedTasks"
        Me.lstSelectedTasks.Size = New System.Drawing.Size(242, 173)
        Me.lstSelectedTasks.TabIndex = 146
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(17, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(204, 16)
        Me.Label9.TabIndex = 155
        Me.Label9.Text = "Selected tasks"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.Label6.Location = New System.Drawing.Point(17, 229)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(200, 24)
        Me.Label6.TabIndex = 154
        Me.Label6.Text = "You can select up to 7 shortcut links"
        '
        'tabUIButtons
        '
        Me.tabUIButtons.BackColor = System.Drawing.SystemColors.Control
        Me.tabUIButtons.Controls.Add(Me.Label8)
        Me.tabUIButtons.Controls.Add(Me.chklstButtons)
        Me.tabUIButtons.Controls.Add(Me.Label2)
        Me.tabUIButtons.Controls.Add(Me.Label7)
        Me.tabUIButtons.Controls.Add(Me.btnDown)
        Me.tabUIButtons.Controls.Add(Me.cboFirstWindow)
        Me.tabUIButtons.Controls.Add(Me.btnUp)
        Me.tabUIButtons.Location = New System.Drawing.Point(4, 22)
        Me.tabUIButtons.Name = "tabUIButtons"
        Me.tabUIButtons.Size = New System.Drawing.Size(576, 266)
        Me.tabUIButtons.TabIndex = 4
        Me.tabUIButtons.Text = "User Interface"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(261, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 20)
        Me.Label8.TabIndex = 152
        Me.Label8.Text = "Default window"
        '
        'chklstButtons
        '
        Me.chklstButtons.Location = New System.Drawing.Point(20, 42)
        Me.chklstButtons.Name = "chklstButtons"
        Me.chklstButtons.Size = New System.Drawing.Size(176, 139)
        Me.chklstButtons.TabIndex = 149
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 194)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 148
        Me.Label2.Text = "Current Selection (up to 8)"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(20, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(176, 20)
        Me.Label7.TabIndex = 151
        Me.Label7.Text = "Default buttons"
        '
        'btnDown
        '
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(216, 151)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.TabIndex = 147
        '
        'cboFirstWindow
        '
        Me.cboFirstWindow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFirstWindow.Items.AddRange(New Object() {"Project", "Import", "Data", "Query", "Graph", "Report", "Export", "Module", "System"})
        Me.cboFirstWindow.Location = New System.Drawing.Point(257, 64)
        Me.cboFirstWindow.Name = "cboFirstWindow"
        Me.cboFirstWindow.Size = New System.Drawing.Size(120, 21)
        Me.cboFirstWindow.TabIndex = 150
        '
        'btnUp
        '
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(216, 125)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.TabIndex = 146
        '
        'tabStartExit
        '
        Me.tabStartExit.BackColor = System.Drawing.SystemColors.Control
        Me.tabStartExit.Controls.Add(Me.chkRunItWhenEpiphinyStarts)
        Me.tabStartExit.Controls.Add(Me.chkRunItWhenWindowsStarts)
        Me.tabStartExit.Controls.Add(Me.chkSystemNewsOnly)
        Me.tabStartExit.Controls.Add(Me.chkPrintLog)
        Me.tabStartExit.Controls.Add(Me.chkShowAsk)
        Me.tabStartExit.Controls.Add(Me.chkShowTips)
        Me.tabStartExit.Location = New System.Drawing.Point(4, 22)
        Me.tabStartExit.Name = "tabStartExit"
        Me.tabStartExit.Size = New System.Drawing.Size(576, 266)
        Me.tabStartExit.TabIndex = 2
        Me.tabStartExit.Text = "Start Up and Exit"
        '
        'chkRunItWhenEpiphinyStarts
        '
        Me.chkRunItWhenEpiphinyStarts.AutoSize = True
        Me.chkRunItWhenEpiphinyStarts.Checked = True
        Me.chkRunItWhenEpiphinyStarts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRunItWhenEpiphinyStarts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRunItWhenEpiphinyStarts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRunItWhenEpiphinyStarts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkRunItWhenEpiphinyStarts.Location = New System.Drawing.Point(28, 181)
        Me.chkRunItWhenEpiphinyStarts.Name = "chkRunItWhenEpiphinyStarts"
        Me.chkRunItWhenEpiphinyStarts.Size = New System.Drawing.Size(239, 18)
        Me.chkRunItWhenEpiphinyStarts.TabIndex = 34
        Me.chkRunItWhenEpiphinyStarts.Text = "   Run TalneLio When EPIPHINY Starts"
        Me.chkRunItWhenEpiphinyStarts.Visible = False
        '
        'chkRunItWhenWindowsStarts
        '
        Me.chkRunItWhenWindowsStarts.AutoSize = True
        Me.chkRunItWhenWindowsStarts.Checked = True
        Me.chkRunItWhenWindowsStarts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRunItWhenWindowsStarts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRunItWhenWindowsStarts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRunItWhenWindowsStarts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkRunItWhenWindowsStarts.Location = New System.Drawing.Point(28, 149)
        Me.chkRunItWhenWindowsStarts.Name = "chkRunItWhenWindowsStarts"
        Me.chkRunItWhenWindowsStarts.Size = New System.Drawing.Size(279, 18)
        Me.chkRunItWhenWindowsStarts.TabIndex = 33
        Me.chkRunItWhenWindowsStarts.Text = "   Run TalneLio When Microsoft Windows Starts"
        Me.chkRunItWhenWindowsStarts.Visible = False
        '
        'chkSystemNewsOnly
        '
        Me.chkSystemNewsOnly.AutoSize = True
        Me.chkSystemNewsOnly.Checked = True
        Me.chkSystemNewsOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSystemNewsOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSystemNewsOnly.Location = New System.Drawing.Point(28, 117)
        Me.chkSystemNewsOnly.Name = "chkSystemNewsOnly"
        Me.chkSystemNewsOnly.Size = New System.Drawing.Size(236, 18)
        Me.chkSystemNewsOnly.TabIndex = 32
        Me.chkSystemNewsOnly.Text = "   Show EPIPHINY Related Messages Only"
        Me.chkSystemNewsOnly.Visible = False
        '
        'chkPrintLog
        '
        Me.chkPrintLog.AutoSize = True
        Me.chkPrintLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintLog.Location = New System.Drawing.Point(28, 85)
        Me.chkPrintLog.Name = "chkPrintLog"
        Me.chkPrintLog.Size = New System.Drawing.Size(148, 18)
        Me.chkPrintLog.TabIndex = 30
        Me.chkPrintLog.Text = "  Print Log File Upon Exit"
        '
        'chkShowAsk
        '
        Me.chkShowAsk.AutoSize = True
        Me.chkShowAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAsk.Location = New System.Drawing.Point(28, 53)
        Me.chkShowAsk.Name = "chkShowAsk"
        Me.chkShowAsk.Size = New System.Drawing.Size(146, 18)
        Me.chkShowAsk.TabIndex = 29
        Me.chkShowAsk.Text = "  Always Ask Before Exit"
        '
        'chkShowTips
        '
        Me.chkShowTips.AutoSize = True
        Me.chkShowTips.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowTips.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowTips.Location = New System.Drawing.Point(28, 21)
        Me.chkShowTips.Name = "chkShowTips"
        Me.chkShowTips.Size = New System.Drawing.Size(125, 18)
        Me.chkShowTips.TabIndex = 27
        Me.chkShowTips.Text = "  Show Instant Help"
        '
        'tabPath
        '
        Me.tabPath.BackColor = System.Drawing.SystemColors.Control
        Me.tabPath.Controls.Add(Me.GroupBox1)
        Me.tabPath.Location = New System.Drawing.Point(4, 22)
        Me.tabPath.Name = "tabPath"
        Me.tabPath.Size = New System.Drawing.Size(576, 266)
        Me.tabPath.TabIndex = 3
        Me.tabPath.Text = "Directory 1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 266)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.optWindowsLastOpened, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtWorkingPath, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnWorkingPathFinder, 4, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.optFixedFolder, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.optEpiUserFolder, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.optProjectFolder, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOpt2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOpt3, 1, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(570, 247)
        Me.TableLayoutPanel1.TabIndex = 51
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Location = New System.Drawing.Point(23, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(162, 13)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Current EPIPHINY Working Path"
        '
        'optWindowsLastOpened
        '
        Me.optWindowsLastOpened.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optWindowsLastOpened.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.optWindowsLastOpened, 2)
        Me.optWindowsLastOpened.Location = New System.Drawing.Point(23, 53)
        Me.optWindowsLastOpened.Name = "optWindowsLastOpened"
        Me.optWindowsLastOpened.Size = New System.Drawing.Size(239, 17)
        Me.optWindowsLastOpened.TabIndex = 46
        Me.optWindowsLastOpened.Text = "  Use Microsoft Windows Last Opened Folder"
        Me.optWindowsLastOpened.UseVisualStyleBackColor = True
        '
        'txtWorkingPath
        '
        Me.txtWorkingPath.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtWorkingPath, 3)
        Me.txtWorkingPath.Location = New System.Drawing.Point(46, 197)
        Me.txtWorkingPath.Margin = New System.Windows.Forms.Padding(26, 3, 3, 3)
        Me.txtWorkingPath.Name = "txtWorkingPath"
        Me.txtWorkingPath.Size = New System.Drawing.Size(484, 20)
        Me.txtWorkingPath.TabIndex = 42
        Me.txtWorkingPath.Visible = False
        '
        'btnWorkingPathFinder
        '
        Me.btnWorkingPathFinder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnWorkingPathFinder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWorkingPathFinder.Location = New System.Drawing.Point(536, 197)
        Me.btnWorkingPathFinder.Name = "btnWorkingPathFinder"
        Me.btnWorkingPathFinder.Size = New System.Drawing.Size(28, 20)
        Me.btnWorkingPathFinder.TabIndex = 43
        Me.btnWorkingPathFinder.Text = "..."
        Me.btnWorkingPathFinder.Visible = False
        '
        'optFixedFolder
        '
        Me.optFixedFolder.AutoSize = True
        Me.optFixedFolder.Location = New System.Drawing.Point(23, 173)
        Me.optFixedFolder.Name = "optFixedFolder"
        Me.optFixedFolder.Size = New System.Drawing.Size(131, 17)
        Me.optFixedFolder.TabIndex = 49
        Me.optFixedFolder.Text = "  User Assigned Folder"
        Me.optFixedFolder.UseVisualStyleBackColor = True
        '
        'optEpiUserFolder
        '
        Me.optEpiUserFolder.AutoSize = True
        Me.optEpiUserFolder.Location = New System.Drawing.Point(23, 125)
        Me.optEpiUserFolder.Name = "optEpiUserFolder"
        Me.optEpiUserFolder.Size = New System.Drawing.Size(138, 17)
        Me.optEpiUserFolder.TabIndex = 48
        Me.optEpiUserFolder.Text = "  EPIPHINY User Folder"
        Me.optEpiUserFolder.UseVisualStyleBackColor = True
        '
        'optProjectFolder
        '
        Me.optProjectFolder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optProjectFolder.AutoSize = True
        Me.optProjectFolder.Checked = True
        Me.optProjectFolder.Location = New System.Drawing.Point(23, 77)
        Me.optProjectFolder.Name = "optProjectFolder"
        Me.optProjectFolder.Size = New System.Drawing.Size(96, 17)
        Me.optProjectFolder.TabIndex = 47
        Me.optProjectFolder.TabStop = True
        Me.optProjectFolder.Text = "  Project Folder"
        Me.optProjectFolder.UseVisualStyleBackColor = True
        '
        'lblOpt2
        '
        Me.lblOpt2.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblOpt2.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblOpt2, 3)
        Me.lblOpt2.Location = New System.Drawing.Point(46, 103)
        Me.lblOpt2.Margin = New System.Windows.Forms.Padding(26, 0, 3, 0)
        Me.lblOpt2.Name = "lblOpt2"
        Me.lblOpt2.Size = New System.Drawing.Size(484, 13)
        Me.lblOpt2.TabIndex = 52
        Me.lblOpt2.Text = "Label13"
        '
        'lblOpt3
        '
        Me.lblOpt3.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblOpt3.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblOpt3, 3)
        Me.lblOpt3.Location = New System.Drawing.Point(46, 151)
        Me.lblOpt3.Margin = New System.Windows.Forms.Padding(26, 0, 3, 0)
        Me.lblOpt3.Name = "lblOpt3"
        Me.lblOpt3.Size = New System.Drawing.Size(484, 13)
        Me.lblOpt3.TabIndex = 53
        Me.lblOpt3.Text = "Label13"
        '
        'tabPath2
        '
        Me.tabPath2.BackColor = System.Drawing.SystemColors.Control
        Me.tabPath2.Controls.Add(Me.txtWorkLogFolder)
        Me.tabPath2.Controls.Add(Me.btnTempFolderFinder)
        Me.tabPath2.Controls.Add(Me.btnWorkLogFolderFinder)
        Me.tabPath2.Controls.Add(Me.Label4)
        Me.tabPath2.Controls.Add(Me.Label3)
        Me.tabPath2.Controls.Add(Me.txtTempFolder)
        Me.tabPath2.Location = New System.Drawing.Point(4, 22)
        Me.tabPath2.Name = "tabPath2"
        Me.tabPath2.Size = New System.Drawing.Size(576, 266)
        Me.tabPath2.TabIndex = 6
        Me.tabPath2.Text = "Directory 2"
        '
        'txtWorkLogFolder
        '
        Me.txtWorkLogFolder.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtWorkLogFolder.Location = New System.Drawing.Point(14, 40)
        Me.txtWorkLogFolder.Name = "txtWorkLogFolder"
        Me.txtWorkLogFolder.Size = New System.Drawing.Size(501, 20)
        Me.txtWorkLogFolder.TabIndex = 45
        '
        'btnTempFolderFinder
        '
        Me.btnTempFolderFinder.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnTempFolderFinder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTempFolderFinder.Location = New System.Drawing.Point(521, 88)
        Me.btnTempFolderFinder.Name = "btnTempFolderFinder"
        Me.btnTempFolderFinder.Size = New System.Drawing.Size(28, 20)
        Me.btnTempFolderFinder.TabIndex = 49
        Me.btnTempFolderFinder.Text = "..."
        '
        'btnWorkLogFolderFinder
        '
        Me.btnWorkLogFolderFinder.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnWorkLogFolderFinder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWorkLogFolderFinder.Location = New System.Drawing.Point(521, 40)
        Me.btnWorkLogFolderFinder.Name = "btnWorkLogFolderFinder"
        Me.btnWorkLogFolderFinder.Size = New System.Drawing.Size(28, 20)
        Me.btnWorkLogFolderFinder.TabIndex = 46
        Me.btnWorkLogFolderFinder.Text = "..."
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(14, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 20)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Work Log Path"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(14, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 20)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Temporary Folder"
        '
        'txtTempFolder
        '
        Me.txtTempFolder.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtTempFolder.Location = New System.Drawing.Point(14, 88)
        Me.txtTempFolder.Name = "txtTempFolder"
        Me.txtTempFolder.Size = New System.Drawing.Size(501, 20)
        Me.txtTempFolder.TabIndex = 48
        '
        'btnApplyNow
        '
        Me.btnApplyNow.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnApplyNow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApplyNow.Location = New System.Drawing.Point(421, 6)
        Me.btnApplyNow.Name = "btnApplyNow"
        Me.btnApplyNow.Size = New System.Drawing.Size(52, 22)
        Me.btnApplyNow.TabIndex = 50
        Me.btnApplyNow.Text = "Apply"
        '
        'btnOpenSetup
        '
        Me.btnOpenSetup.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnOpenSetup.Image = CType(resources.GetObject("btnOpenSetup.Image"), System.Drawing.Image)
        Me.btnOpenSetup.Location = New System.Drawing.Point(8, 5)
        Me.btnOpenSetup.Name = "btnOpenSetup"
        Me.btnOpenSetup.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenSetup.TabIndex = 145
        Me.btnOpenSetup.Visible = False
        '
        'PrjPreferenceFolderBrowserDialog
        '
        Me.PrjPreferenceFolderBrowserDialog.Description = "Find the path"
        Me.PrjPreferenceFolderBrowserDialog.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.PrjPreferenceFolderBrowserDialog.ShowNewFolderButton = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnApplyNow)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOpenSetup)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnSaveSetup)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButtonOK)
        Me.SplitContainer1.Size = New System.Drawing.Size(584, 329)
        Me.SplitContainer1.SplitterDistance = 292
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 147
        '
        'frmPreference
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(584, 329)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 365)
        Me.Name = "frmPreference"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Set up EPIPHINY Preferences"
        Me.TabControl1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.tabTask.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.tabUIButtons.ResumeLayout(False)
        Me.tabUIButtons.PerformLayout()
        Me.tabStartExit.ResumeLayout(False)
        Me.tabStartExit.PerformLayout()
        Me.tabPath.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tabPath2.ResumeLayout(False)
        Me.tabPath2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace

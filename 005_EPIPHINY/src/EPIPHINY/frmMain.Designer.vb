Namespace EPIPHINY
Partial Class frmMain

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.GEMS_MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuProject = New System.Windows.Forms.MenuItem()
        Me.mnuNewProject = New System.Windows.Forms.MenuItem()
        Me.mnuOpenProject = New System.Windows.Forms.MenuItem()
        Me.cmnuSaveProject = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuPList = New System.Windows.Forms.MenuItem()
        Me.MenuItemBar1 = New System.Windows.Forms.MenuItem()
        Me.mnuSystemUtilities = New System.Windows.Forms.MenuItem()
        Me.mnuSysUtAc = New System.Windows.Forms.MenuItem()
        Me.mnuSysUtPref = New System.Windows.Forms.MenuItem()
        Me.MenuItemBar2 = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuHelpTopics = New System.Windows.Forms.MenuItem()
        Me.cmnuShowInstantHelp = New System.Windows.Forms.MenuItem()
        Me.MenuItemBar5 = New System.Windows.Forms.MenuItem()
        Me.cmnuRunTalneLio = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabData = New System.Windows.Forms.TabPage()
        Me.btnAction6 = New System.Windows.Forms.Button()
        Me.btnAction1 = New System.Windows.Forms.Button()
        Me.btnAction5 = New System.Windows.Forms.Button()
        Me.btnAction7 = New System.Windows.Forms.Button()
        Me.btnAction4 = New System.Windows.Forms.Button()
        Me.btnAction3 = New System.Windows.Forms.Button()
        Me.btnAction2 = New System.Windows.Forms.Button()
        Me.btnAction0 = New System.Windows.Forms.Button()
        Me.tabTask = New System.Windows.Forms.TabPage()
        Me.lnkTaskMore = New System.Windows.Forms.LinkLabel()
        Me.lnkTask7 = New System.Windows.Forms.LinkLabel()
        Me.lnkTask6 = New System.Windows.Forms.LinkLabel()
        Me.lnkTask5 = New System.Windows.Forms.LinkLabel()
        Me.lnkTask4 = New System.Windows.Forms.LinkLabel()
        Me.lnkTask3 = New System.Windows.Forms.LinkLabel()
        Me.lnkTask2 = New System.Windows.Forms.LinkLabel()
        Me.lnkTask1 = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.SaveFileDialog_saveProject = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ctxMoreShoucuts = New System.Windows.Forms.ContextMenu()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu()
        Me.cmnuOpenTempFolder = New System.Windows.Forms.MenuItem()
        Me.MenuItem28 = New System.Windows.Forms.MenuItem()
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabData.SuspendLayout()
        Me.tabTask.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GEMS_MainMenu
        '
        Me.GEMS_MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProject, Me.mnuHelp})
        '
        'mnuProject
        '
        Me.mnuProject.Index = 0
        Me.mnuProject.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewProject, Me.mnuOpenProject, Me.cmnuSaveProject, Me.MenuItem1, Me.mnuPList, Me.MenuItemBar1, Me.mnuSystemUtilities, Me.MenuItemBar2, Me.mnuExit})
        Me.mnuProject.Text = "&Project"
        '
        'mnuNewProject
        '
        Me.mnuNewProject.Index = 0
        Me.mnuNewProject.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNewProject.Text = "&New Project"
        '
        'mnuOpenProject
        '
        Me.mnuOpenProject.Index = 1
        Me.mnuOpenProject.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpenProject.Text = "&Open Project"
        '
        'cmnuSaveProject
        '
        Me.cmnuSaveProject.Index = 2
        Me.cmnuSaveProject.Text = "&Save Project"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'mnuPList
        '
        Me.mnuPList.Index = 4
        Me.mnuPList.Text = "Recent Projects"
        '
        'MenuItemBar1
        '
        Me.MenuItemBar1.Index = 5
        Me.MenuItemBar1.Text = "-"
        '
        'mnuSystemUtilities
        '
        Me.mnuSystemUtilities.Index = 6
        Me.mnuSystemUtilities.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSysUtAc, Me.mnuSysUtPref})
        Me.mnuSystemUtilities.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Me.mnuSystemUtilities.Text = "System &Utilities"
        '
        'mnuSysUtAc
        '
        Me.mnuSysUtAc.Index = 0
        Me.mnuSysUtAc.Text = "&Activate ..."
        '
        'mnuSysUtPref
        '
        Me.mnuSysUtPref.Index = 1
        Me.mnuSysUtPref.Text = "&Preferences ..."
        '
        'MenuItemBar2
        '
        Me.MenuItemBar2.Index = 7
        Me.MenuItemBar2.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 8
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.None
        Me.mnuExit.Text = "E&xit"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 1
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpTopics, Me.cmnuShowInstantHelp, Me.MenuItemBar5, Me.cmnuRunTalneLio, Me.MenuItem4, Me.mnuAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpTopics
        '
        Me.mnuHelpTopics.Index = 0
        Me.mnuHelpTopics.Text = "Help &Topics"
        '
        'cmnuShowInstantHelp
        '
        Me.cmnuShowInstantHelp.Index = 1
        Me.cmnuShowInstantHelp.Text = "Show Instant Help"
        '
        'MenuItemBar5
        '
        Me.MenuItemBar5.Index = 2
        Me.MenuItemBar5.Text = "-"
        '
        'cmnuRunTalneLio
        '
        Me.cmnuRunTalneLio.Index = 3
        Me.cmnuRunTalneLio.Text = "Run TalneLio"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 5
        Me.mnuAbout.Text = "&About EPIPHINY"
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StatusBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.StatusBar1.Location = New System.Drawing.Point(0, 526)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(824, 24)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 0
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
        Me.stpMessage.Width = 774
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
        Me.stpEnd.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stpEnd.MinWidth = 12
        Me.stpEnd.Name = "stpEnd"
        Me.stpEnd.Width = 12
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabData)
        Me.TabControl1.Controls.Add(Me.tabTask)
        Me.TabControl1.ItemSize = New System.Drawing.Size(20, 18)
        Me.TabControl1.Location = New System.Drawing.Point(0, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(5, 5)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(120, 516)
        Me.TabControl1.TabIndex = 1
        '
        'tabData
        '
        Me.tabData.BackColor = System.Drawing.SystemColors.Control
        Me.tabData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabData.Controls.Add(Me.btnAction6)
        Me.tabData.Controls.Add(Me.btnAction1)
        Me.tabData.Controls.Add(Me.btnAction5)
        Me.tabData.Controls.Add(Me.btnAction7)
        Me.tabData.Controls.Add(Me.btnAction4)
        Me.tabData.Controls.Add(Me.btnAction3)
        Me.tabData.Controls.Add(Me.btnAction2)
        Me.tabData.Controls.Add(Me.btnAction0)
        Me.tabData.Location = New System.Drawing.Point(4, 4)
        Me.tabData.Name = "tabData"
        Me.tabData.Size = New System.Drawing.Size(112, 490)
        Me.tabData.TabIndex = 0
        Me.tabData.Text = "Dashboard"
        '
        'btnAction6
        '
        Me.btnAction6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAction6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAction6.Location = New System.Drawing.Point(20, 372)
        Me.btnAction6.Name = "btnAction6"
        Me.btnAction6.Size = New System.Drawing.Size(64, 36)
        Me.btnAction6.TabIndex = 7
        Me.btnAction6.Text = "Export"
        Me.btnAction6.Visible = False
        '
        'btnAction1
        '
        Me.btnAction1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAction1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAction1.Location = New System.Drawing.Point(20, 77)
        Me.btnAction1.Name = "btnAction1"
        Me.btnAction1.Size = New System.Drawing.Size(64, 36)
        Me.btnAction1.TabIndex = 6
        Me.btnAction1.Text = "Import"
        '
        'btnAction5
        '
        Me.btnAction5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAction5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAction5.Location = New System.Drawing.Point(20, 313)
        Me.btnAction5.Name = "btnAction5"
        Me.btnAction5.Size = New System.Drawing.Size(64, 36)
        Me.btnAction5.TabIndex = 5
        Me.btnAction5.Text = "Report"
        Me.btnAction5.Visible = False
        '
        'btnAction7
        '
        Me.btnAction7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAction7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAction7.Location = New System.Drawing.Point(20, 431)
        Me.btnAction7.Name = "btnAction7"
        Me.btnAction7.Size = New System.Drawing.Size(64, 36)
        Me.btnAction7.TabIndex = 4
        Me.btnAction7.Text = "Module"
        Me.btnAction7.Visible = False
        '
        'btnAction4
        '
        Me.btnAction4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAction4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAction4.Location = New System.Drawing.Point(20, 254)
        Me.btnAction4.Name = "btnAction4"
        Me.btnAction4.Size = New System.Drawing.Size(64, 36)
        Me.btnAction4.TabIndex = 3
        Me.btnAction4.Text = "Graph"
        Me.btnAction4.Visible = False
        '
        'btnAction3
        '
        Me.btnAction3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAction3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAction3.Location = New System.Drawing.Point(20, 195)
        Me.btnAction3.Name = "btnAction3"
        Me.btnAction3.Size = New System.Drawing.Size(64, 36)
        Me.btnAction3.TabIndex = 2
        Me.btnAction3.Text = "Query"
        '
        'btnAction2
        '
        Me.btnAction2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAction2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAction2.Location = New System.Drawing.Point(20, 136)
        Me.btnAction2.Name = "btnAction2"
        Me.btnAction2.Size = New System.Drawing.Size(64, 36)
        Me.btnAction2.TabIndex = 1
        Me.btnAction2.Text = "Data"
        '
        'btnAction0
        '
        Me.btnAction0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAction0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAction0.Location = New System.Drawing.Point(20, 18)
        Me.btnAction0.Name = "btnAction0"
        Me.btnAction0.Size = New System.Drawing.Size(64, 36)
        Me.btnAction0.TabIndex = 0
        Me.btnAction0.Text = "Project"
        Me.btnAction0.Visible = False
        '
        'tabTask
        '
        Me.tabTask.BackColor = System.Drawing.SystemColors.Control
        Me.tabTask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabTask.Controls.Add(Me.lnkTaskMore)
        Me.tabTask.Controls.Add(Me.lnkTask7)
        Me.tabTask.Controls.Add(Me.lnkTask6)
        Me.tabTask.Controls.Add(Me.lnkTask5)
        Me.tabTask.Controls.Add(Me.lnkTask4)
        Me.tabTask.Controls.Add(Me.lnkTask3)
        Me.tabTask.Controls.Add(Me.lnkTask2)
        Me.tabTask.Controls.Add(Me.lnkTask1)
        Me.tabTask.Location = New System.Drawing.Point(4, 4)
        Me.tabTask.Name = "tabTask"
        Me.tabTask.Size = New System.Drawing.Size(112, 490)
        Me.tabTask.TabIndex = 3
        Me.tabTask.Text = "Task"
        '
        'lnkTaskMore
        '
        Me.lnkTaskMore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkTaskMore.Location = New System.Drawing.Point(8, 432)
        Me.lnkTaskMore.Name = "lnkTaskMore"
        Me.lnkTaskMore.Size = New System.Drawing.Size(96, 48)
        Me.lnkTaskMore.TabIndex = 96
        Me.lnkTaskMore.TabStop = True
        Me.lnkTaskMore.Text = "More"
        Me.lnkTaskMore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkTask7
        '
        Me.lnkTask7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkTask7.Location = New System.Drawing.Point(8, 372)
        Me.lnkTask7.Name = "lnkTask7"
        Me.lnkTask7.Size = New System.Drawing.Size(96, 48)
        Me.lnkTask7.TabIndex = 95
        Me.lnkTask7.TabStop = True
        Me.lnkTask7.Text = "Change System Preferences"
        Me.lnkTask7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkTask6
        '
        Me.lnkTask6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkTask6.Location = New System.Drawing.Point(8, 312)
        Me.lnkTask6.Name = "lnkTask6"
        Me.lnkTask6.Size = New System.Drawing.Size(96, 48)
        Me.lnkTask6.TabIndex = 94
        Me.lnkTask6.TabStop = True
        Me.lnkTask6.Tag = ""
        Me.lnkTask6.Text = "Check for Updates"
        Me.lnkTask6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkTask5
        '
        Me.lnkTask5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkTask5.Location = New System.Drawing.Point(8, 252)
        Me.lnkTask5.Name = "lnkTask5"
        Me.lnkTask5.Size = New System.Drawing.Size(96, 48)
        Me.lnkTask5.TabIndex = 93
        Me.lnkTask5.TabStop = True
        Me.lnkTask5.Text = "Print Log"
        Me.lnkTask5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkTask4
        '
        Me.lnkTask4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkTask4.Location = New System.Drawing.Point(8, 192)
        Me.lnkTask4.Name = "lnkTask4"
        Me.lnkTask4.Size = New System.Drawing.Size(96, 48)
        Me.lnkTask4.TabIndex = 92
        Me.lnkTask4.TabStop = True
        Me.lnkTask4.Text = "Report Query Result"
        Me.lnkTask4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkTask3
        '
        Me.lnkTask3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkTask3.Location = New System.Drawing.Point(8, 132)
        Me.lnkTask3.Name = "lnkTask3"
        Me.lnkTask3.Size = New System.Drawing.Size(96, 48)
        Me.lnkTask3.TabIndex = 91
        Me.lnkTask3.TabStop = True
        Me.lnkTask3.Text = "Graph Query Result"
        Me.lnkTask3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkTask2
        '
        Me.lnkTask2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkTask2.Location = New System.Drawing.Point(8, 72)
        Me.lnkTask2.Name = "lnkTask2"
        Me.lnkTask2.Size = New System.Drawing.Size(96, 48)
        Me.lnkTask2.TabIndex = 90
        Me.lnkTask2.TabStop = True
        Me.lnkTask2.Text = "Define a query"
        Me.lnkTask2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkTask1
        '
        Me.lnkTask1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkTask1.Location = New System.Drawing.Point(8, 12)
        Me.lnkTask1.Name = "lnkTask1"
        Me.lnkTask1.Size = New System.Drawing.Size(96, 48)
        Me.lnkTask1.TabIndex = 89
        Me.lnkTask1.TabStop = True
        Me.lnkTask1.Text = "Import GEMS dataset"
        Me.lnkTask1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(120, 526)
        Me.Panel1.TabIndex = 5
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(120, 0)
        Me.Splitter1.MinExtra = 0
        Me.Splitter1.MinSize = 120
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 526)
        Me.Splitter1.TabIndex = 7
        Me.Splitter1.TabStop = False
        '
        'ctxMoreShoucuts
        '
        Me.ctxMoreShoucuts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2})
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = ""
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenTempFolder, Me.MenuItem28, Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuOpenTempFolder
        '
        Me.cmnuOpenTempFolder.Index = 0
        Me.cmnuOpenTempFolder.Text = "Open Project Folder"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 1
        Me.MenuItem28.Text = "-"
        '
        'cmnuCopyAllMsgToClipBoard
        '
        Me.cmnuCopyAllMsgToClipBoard.Index = 2
        Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(824, 550)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.GEMS_MainMenu
        Me.MinimumSize = New System.Drawing.Size(180, 368)
        Me.Name = "frmMain"
        Me.Text = " EPIPHINY"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabData.ResumeLayout(False)
        Me.tabTask.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectPanelFileSystem
    Inherits EPIPHINY.SYS_frmEmptyPanel

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents treAll As System.Windows.Forms.TreeView
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ctxOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuView As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteAsFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefresh As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Database")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Parameters")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Locations")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SampleDates")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Standards")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("UIPreferences")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("WorkLog")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("WorkLog")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Temp")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("EPIPHINY", New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode10})
        Me.treAll = New System.Windows.Forms.TreeView
        Me.btnOptions = New System.Windows.Forms.Button
        Me.ctxOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuView = New System.Windows.Forms.MenuItem
        Me.cmnuOpenFolder = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuDeleteAsFile = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmnuRefresh = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'treAll
        '
        Me.treAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.treAll.HideSelection = False
        Me.treAll.Location = New System.Drawing.Point(2, 24)
        Me.treAll.Name = "treAll"
        TreeNode1.Name = ""
        TreeNode1.Text = "Database"
        TreeNode2.Name = ""
        TreeNode2.Text = "Parameters"
        TreeNode3.Name = ""
        TreeNode3.Text = "Locations"
        TreeNode4.Name = ""
        TreeNode4.Text = "SampleDates"
        TreeNode5.Name = ""
        TreeNode5.Text = "Standards"
        TreeNode6.Name = ""
        TreeNode6.Text = "UIPreferences"
        TreeNode7.Name = ""
        TreeNode7.Text = "WorkLog"
        TreeNode8.Name = ""
        TreeNode8.Text = "Project"
        TreeNode9.Name = ""
        TreeNode9.Text = "WorkLog"
        TreeNode10.Name = ""
        TreeNode10.Text = "Temp"
        TreeNode11.Name = ""
        TreeNode11.Text = "EPIPHINY"
        Me.treAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode11})
        Me.treAll.Size = New System.Drawing.Size(288, 236)
        Me.treAll.TabIndex = 0
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOptions.Location = New System.Drawing.Point(222, 264)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnOptions.TabIndex = 5
        Me.btnOptions.Text = "Options"
        '
        'ctxOptions
        '
        Me.ctxOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuView, Me.cmnuOpenFolder, Me.MenuItem2, Me.cmnuDeleteAsFile, Me.MenuItem3, Me.cmnuRefresh})
        '
        'cmnuView
        '
        Me.cmnuView.Index = 0
        Me.cmnuView.Text = "View File"
        '
        'cmnuOpenFolder
        '
        Me.cmnuOpenFolder.Index = 1
        Me.cmnuOpenFolder.Text = "Open Folder"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'cmnuDeleteAsFile
        '
        Me.cmnuDeleteAsFile.Index = 3
        Me.cmnuDeleteAsFile.Text = "Delete File"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'cmnuRefresh
        '
        Me.cmnuRefresh.Index = 5
        Me.cmnuRefresh.Text = "Refresh"
        '
        'frmProjectPanelFileSystem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(292, 292)
        Me.Controls.Add(Me.treAll)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmProjectPanelFileSystem"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents treAll As System.Windows.Forms.TreeView
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.treAll = New System.Windows.Forms.TreeView()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 416)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(600, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 22
        '
        'stpFront
        '
        Me.stpFront.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stpFront.Width = 10
        '
        'stpBack
        '
        Me.stpBack.MinWidth = 14
        Me.stpBack.Text = "<"
        Me.stpBack.Width = 14
        '
        'stpMessage
        '
        Me.stpMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpMessage.Width = 552
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpOptions
        '
        Me.stpOptions.Width = 10
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(534, 384)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.TabIndex = 23
        Me.btnClose.Text = "Close"
        '
        'treAll
        '
        Me.treAll.ImageIndex = -1
        Me.treAll.Location = New System.Drawing.Point(10, 12)
        Me.treAll.Name = "treAll"
        Me.treAll.SelectedImageIndex = -1
        Me.treAll.Size = New System.Drawing.Size(580, 360)
        Me.treAll.TabIndex = 24
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.Text = "File"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 438)
        Me.Controls.Add(Me.treAll)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EPIPHINY SEARCH"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

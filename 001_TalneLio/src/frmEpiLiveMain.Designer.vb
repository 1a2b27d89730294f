<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEpiLiveMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rtfTips As System.Windows.Forms.RichTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnWebLive As System.Windows.Forms.Button
    Friend WithEvents btnOptionsForward As System.Windows.Forms.Button
    Friend WithEvents btnOptionsBackward As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ctxWebNews As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuShow As System.Windows.Forms.MenuItem
    Friend WithEvents cmunHide As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuQuit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEpiLiveMain))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnOptionsForward = New System.Windows.Forms.Button
        Me.btnOptionsBackward = New System.Windows.Forms.Button
        Me.btnWebLive = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.rtfTips = New System.Windows.Forms.RichTextBox
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ctxWebNews = New System.Windows.Forms.ContextMenu
        Me.cmnuShow = New System.Windows.Forms.MenuItem
        Me.cmunHide = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.cmnuSetup = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuQuit = New System.Windows.Forms.MenuItem
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblTitle)
        Me.GroupBox1.Controls.Add(Me.btnOptionsForward)
        Me.GroupBox1.Controls.Add(Me.btnOptionsBackward)
        Me.GroupBox1.Controls.Add(Me.btnWebLive)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.rtfTips)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(2, -2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(388, 192)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(100, 13)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(280, 20)
        Me.lblTitle.TabIndex = 19
        '
        'btnOptionsForward
        '
        Me.btnOptionsForward.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOptionsForward.Image = CType(resources.GetObject("btnOptionsForward.Image"), System.Drawing.Image)
        Me.btnOptionsForward.Location = New System.Drawing.Point(60, 164)
        Me.btnOptionsForward.Name = "btnOptionsForward"
        Me.btnOptionsForward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsForward.TabIndex = 18
        '
        'btnOptionsBackward
        '
        Me.btnOptionsBackward.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOptionsBackward.Image = CType(resources.GetObject("btnOptionsBackward.Image"), System.Drawing.Image)
        Me.btnOptionsBackward.Location = New System.Drawing.Point(40, 164)
        Me.btnOptionsBackward.Name = "btnOptionsBackward"
        Me.btnOptionsBackward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsBackward.TabIndex = 17
        '
        'btnWebLive
        '
        Me.btnWebLive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnWebLive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWebLive.Location = New System.Drawing.Point(20, 164)
        Me.btnWebLive.Name = "btnWebLive"
        Me.btnWebLive.Size = New System.Drawing.Size(20, 20)
        Me.btnWebLive.TabIndex = 0
        Me.btnWebLive.Text = "W"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(84, 96)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'rtfTips
        '
        Me.rtfTips.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfTips.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfTips.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rtfTips.Location = New System.Drawing.Point(100, 40)
        Me.rtfTips.Name = "rtfTips"
        Me.rtfTips.ReadOnly = True
        Me.rtfTips.Size = New System.Drawing.Size(280, 144)
        Me.rtfTips.TabIndex = 2
        Me.rtfTips.Text = "TalneLio. " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "OBVIRO (c) 2007"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenu = Me.ctxWebNews
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "TalneLio"
        Me.NotifyIcon1.Visible = True
        '
        'ctxWebNews
        '
        Me.ctxWebNews.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuShow, Me.cmunHide, Me.MenuItem6, Me.cmnuSetup, Me.MenuItem4, Me.cmnuQuit})
        '
        'cmnuShow
        '
        Me.cmnuShow.Index = 0
        Me.cmnuShow.Text = "Show"
        '
        'cmunHide
        '
        Me.cmunHide.Index = 1
        Me.cmunHide.Text = "Hide"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'cmnuSetup
        '
        Me.cmnuSetup.Index = 3
        Me.cmnuSetup.Text = "Setup"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'cmnuQuit
        '
        Me.cmnuQuit.Index = 5
        Me.cmnuQuit.Text = "Exit"
        '
        'frmEpiLiveMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 194)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 228)
        Me.Name = "frmEpiLiveMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "TalneLio"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

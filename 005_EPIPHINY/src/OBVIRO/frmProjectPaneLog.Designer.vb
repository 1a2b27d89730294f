Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectPaneLog
    Inherits EPIPHINY.SYS_frmEmptyPanel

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

    Friend WithEvents treShowAll As System.Windows.Forms.TreeView
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ctxOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveAs As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmProjectPaneLog))
        Me.btnOptions = New System.Windows.Forms.Button
        Me.treShowAll = New System.Windows.Forms.TreeView
        Me.ctxOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuPrint = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuRefresh = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(230, 265)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(60, 22)
        Me.btnOptions.TabIndex = 5
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'treShowAll
        '
        Me.treShowAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treShowAll.HideSelection = False
        Me.treShowAll.ImageIndex = -1
        Me.treShowAll.Location = New System.Drawing.Point(2, 24)
        Me.treShowAll.Name = "treShowAll"
        Me.treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("All Log")})
        Me.treShowAll.SelectedImageIndex = -1
        Me.treShowAll.Size = New System.Drawing.Size(288, 236)
        Me.treShowAll.TabIndex = 0
        '
        'ctxOptions
        '
        Me.ctxOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuPrint, Me.cmnuSaveAs, Me.MenuItem1, Me.cmnuRefresh})
        '
        'cmnuPrint
        '
        Me.cmnuPrint.Index = 0
        Me.cmnuPrint.Text = "Print"
        '
        'cmnuSaveAs
        '
        Me.cmnuSaveAs.Index = 1
        Me.cmnuSaveAs.Text = "Saev As"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'cmnuRefresh
        '
        Me.cmnuRefresh.Index = 3
        Me.cmnuRefresh.Text = "Refresh"
        '
        'frmProjectPaneLog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 292)
        Me.Controls.Add(Me.treShowAll)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmProjectPaneLog"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

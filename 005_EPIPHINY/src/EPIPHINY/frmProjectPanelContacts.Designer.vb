Namespace EPIPHINY
Partial Class frmProjectPanelContacts
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents treShowAll As System.Windows.Forms.TreeView
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ctxOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefresh As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmProjectPanelContacts))
        Me.btnOptions = New System.Windows.Forms.Button
        Me.treShowAll = New System.Windows.Forms.TreeView
        Me.ctxOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuAdd = New System.Windows.Forms.MenuItem
        Me.cmnuDelete = New System.Windows.Forms.MenuItem
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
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
        Me.treShowAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.treShowAll.HideSelection = False
        Me.treShowAll.ImageIndex = -1
        Me.treShowAll.Location = New System.Drawing.Point(2, 24)
        Me.treShowAll.Name = "treShowAll"
        Me.treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("All People")})
        Me.treShowAll.SelectedImageIndex = -1
        Me.treShowAll.Size = New System.Drawing.Size(288, 236)
        Me.treShowAll.TabIndex = 0
        '
        'ctxOptions
        '
        Me.ctxOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAdd, Me.cmnuDelete, Me.cmnuEdit, Me.MenuItem1, Me.cmnuRefresh})
        '
        'cmnuAdd
        '
        Me.cmnuAdd.Index = 0
        Me.cmnuAdd.Text = "Add"
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Index = 1
        Me.cmnuDelete.Text = "Delete"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 2
        Me.cmnuEdit.Text = "Edit"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'cmnuRefresh
        '
        Me.cmnuRefresh.Index = 4
        Me.cmnuRefresh.Text = "Refresh"
        '
        'frmProjectPanelContacts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 292)
        Me.Controls.Add(Me.treShowAll)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmProjectPanelContacts"
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace

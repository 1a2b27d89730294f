Namespace EPIPHINY
Partial Class frmPanelDate
    Inherits SYS_frmPanelWithTreeView

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Dispose used by the Windows Form Designer
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'Do not modify it using the code editor.
    Friend WithEvents ctxDateEdit As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSet As System.Windows.Forms.MenuItem
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents ctxEventRoot As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAddAsNew As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuloadExisting As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPanelDate))
        Me.ctxDateEdit = New System.Windows.Forms.ContextMenu()
        Me.mnuEdit = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuAdd = New System.Windows.Forms.MenuItem()
        Me.mnuDelete = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuSet = New System.Windows.Forms.MenuItem()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.ctxEventRoot = New System.Windows.Forms.ContextMenu()
        Me.cmnuAddAsNew = New System.Windows.Forms.MenuItem()
        Me.cmnuloadExisting = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.cmnuRefresh = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'treShowAll
        '
        Me.treShowAll.Name = "treShowAll"
        Me.treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Project Event"), New System.Windows.Forms.TreeNode("User Defined Time Group")})
        '
        'ctxDateEdit
        '
        Me.ctxDateEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEdit, Me.MenuItem3, Me.mnuAdd, Me.mnuDelete, Me.MenuItem2, Me.mnuSet})
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 0
        Me.mnuEdit.Text = "Edit"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuAdd
        '
        Me.mnuAdd.Index = 2
        Me.mnuAdd.Text = "Add new"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 3
        Me.mnuDelete.Text = "Delete"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'mnuSet
        '
        Me.mnuSet.Index = 5
        Me.mnuSet.Text = "Set As Default"
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(344, 282)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnOptions.TabIndex = 5
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxEventRoot
        '
        Me.ctxEventRoot.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddAsNew, Me.cmnuloadExisting, Me.MenuItem1, Me.cmnuRefresh})
        '
        'cmnuAddAsNew
        '
        Me.cmnuAddAsNew.Index = 0
        Me.cmnuAddAsNew.Text = "Add new event"
        '
        'cmnuloadExisting
        '
        Me.cmnuloadExisting.Index = 1
        Me.cmnuloadExisting.Text = "Load Existing event template"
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
        'frmPanelDate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 312)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmPanelDate"
        Me.Controls.SetChildIndex(Me.treShowAll, 0)
        Me.Controls.SetChildIndex(Me.btnOptions, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

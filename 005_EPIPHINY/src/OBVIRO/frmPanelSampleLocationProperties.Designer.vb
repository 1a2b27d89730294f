Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPanelSampleLocationProperties
    Inherits EPIPHINY.SYS_frmPanelWithTreeView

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

    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ctxLocationMeta As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuLoadFromXML_Location As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshAll As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenGroupMetaLocation As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFullPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSingleItem As System.Windows.Forms.ContextMenu
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ctxLocation As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveGroupUp As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveGroupDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetDefault As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPath As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReset As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLoadFromXML_Layer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewSingleFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFileMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMetaFolder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowVVL As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPanelSampleLocationProperties))
        Me.btnOptions = New System.Windows.Forms.Button
        Me.ctxLocationMeta = New System.Windows.Forms.ContextMenu
        Me.cmnuLoadFromXML_Location = New System.Windows.Forms.MenuItem
        Me.cmnuLoadFromXML_Layer = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuRefreshAll = New System.Windows.Forms.MenuItem
        Me.cmnuOpenGroupMetaLocation = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmnuShowPathMeta = New System.Windows.Forms.MenuItem
        Me.cmnuFullPathMeta = New System.Windows.Forms.MenuItem
        Me.cmnuMetaFolder = New System.Windows.Forms.MenuItem
        Me.cmnuViewFileMeta = New System.Windows.Forms.MenuItem
        Me.ctxSingleItem = New System.Windows.Forms.ContextMenu
        Me.cmnuShowVVL = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ctxLocation = New System.Windows.Forms.ContextMenu
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
        Me.cmnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmnuMoveGroupUp = New System.Windows.Forms.MenuItem
        Me.cmnuMoveGroupDown = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.cmnuSetDefault = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.cmnuShowPath = New System.Windows.Forms.MenuItem
        Me.cmnuViewSingleFile = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuReset = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'treShowAll
        '
        Me.treShowAll.LineColor = System.Drawing.Color.Black
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(344, 282)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnOptions.TabIndex = 6
        Me.btnOptions.Text = " Options  "
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxLocationMeta
        '
        Me.ctxLocationMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLoadFromXML_Location, Me.cmnuLoadFromXML_Layer, Me.MenuItem4, Me.cmnuRefreshAll, Me.cmnuOpenGroupMetaLocation, Me.MenuItem5, Me.cmnuShowPathMeta, Me.cmnuViewFileMeta})
        '
        'cmnuLoadFromXML_Location
        '
        Me.cmnuLoadFromXML_Location.Index = 0
        Me.cmnuLoadFromXML_Location.Text = "Add New Set of Location Properties"
        '
        'cmnuLoadFromXML_Layer
        '
        Me.cmnuLoadFromXML_Layer.Index = 1
        Me.cmnuLoadFromXML_Layer.Text = "Add New Set of Layer Properties"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'cmnuRefreshAll
        '
        Me.cmnuRefreshAll.Index = 3
        Me.cmnuRefreshAll.Text = "&Refresh"
        '
        'cmnuOpenGroupMetaLocation
        '
        Me.cmnuOpenGroupMetaLocation.Index = 4
        Me.cmnuOpenGroupMetaLocation.Text = "Reset"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'cmnuShowPathMeta
        '
        Me.cmnuShowPathMeta.Index = 6
        Me.cmnuShowPathMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFullPathMeta, Me.cmnuMetaFolder})
        Me.cmnuShowPathMeta.Text = "Path"
        '
        'cmnuFullPathMeta
        '
        Me.cmnuFullPathMeta.Index = 0
        Me.cmnuFullPathMeta.Text = ""
        '
        'cmnuMetaFolder
        '
        Me.cmnuMetaFolder.Index = 1
        Me.cmnuMetaFolder.Text = " "
        '
        'cmnuViewFileMeta
        '
        Me.cmnuViewFileMeta.Index = 7
        Me.cmnuViewFileMeta.Text = "View File"
        '
        'ctxSingleItem
        '
        Me.ctxSingleItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuShowVVL})
        '
        'cmnuShowVVL
        '
        Me.cmnuShowVVL.Index = 0
        Me.cmnuShowVVL.Text = "Valid Value List"
        '
        'ctxLocation
        '
        Me.ctxLocation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEdit, Me.cmnuDelete, Me.MenuItem3, Me.cmnuMoveGroupUp, Me.cmnuMoveGroupDown, Me.MenuItem7, Me.cmnuSetDefault, Me.MenuItem6, Me.cmnuShowPath, Me.cmnuViewSingleFile, Me.MenuItem1, Me.cmnuReset})
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 0
        Me.cmnuEdit.Text = "Edit"
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Index = 1
        Me.cmnuDelete.Text = "Delete"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'cmnuMoveGroupUp
        '
        Me.cmnuMoveGroupUp.Index = 3
        Me.cmnuMoveGroupUp.Text = "Move Up"
        '
        'cmnuMoveGroupDown
        '
        Me.cmnuMoveGroupDown.Index = 4
        Me.cmnuMoveGroupDown.Text = "Move Down"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 5
        Me.MenuItem7.Text = "-"
        '
        'cmnuSetDefault
        '
        Me.cmnuSetDefault.Index = 6
        Me.cmnuSetDefault.Text = "Set As Default"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 7
        Me.MenuItem6.Text = "-"
        '
        'cmnuShowPath
        '
        Me.cmnuShowPath.Index = 8
        Me.cmnuShowPath.Text = "Path"
        '
        'cmnuViewSingleFile
        '
        Me.cmnuViewSingleFile.Index = 9
        Me.cmnuViewSingleFile.Text = "View File"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 10
        Me.MenuItem1.Text = "-"
        '
        'cmnuReset
        '
        Me.cmnuReset.Index = 11
        Me.cmnuReset.Text = "Load Defaults"
        '
        'frmPanelSampleLocationProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 312)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmPanelSampleLocationProperties"
        Me.Controls.SetChildIndex(Me.treShowAll, 0)
        Me.Controls.SetChildIndex(Me.btnOptions, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace

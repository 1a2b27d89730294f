Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPanelLimits
    Inherits EPIPHINY.SYS_frmPanelWithTreeView

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ctxLimitsFile As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditLimitsFileProperties As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSearchWeb As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSearchNet As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPath As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewPath As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSort As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ctxLimitsMetaFile As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuRefreshRoot As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPathRoot As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFullePathRoot As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAdd1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLoadXML As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLoadFromGEMS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCreateAsNew As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveUp As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveDown As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetMeta As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ctxLimitsItem As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuLimitValue As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditAllItemsInOneGroup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveAsPGroup As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMetaFolder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReset As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewLimitsFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewMetaFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPanelLimits))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctxLimitsFile = New System.Windows.Forms.ContextMenu
        Me.cmnuEditAllItemsInOneGroup = New System.Windows.Forms.MenuItem
        Me.cmnuEditLimitsFileProperties = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAsPGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.cmnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.cmnuMoveUp = New System.Windows.Forms.MenuItem
        Me.cmnuMoveDown = New System.Windows.Forms.MenuItem
        Me.cmnuSort = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmnuShowPath = New System.Windows.Forms.MenuItem
        Me.cmnuViewPath = New System.Windows.Forms.MenuItem
        Me.cmnuViewFolder = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.cmnuSearchWeb = New System.Windows.Forms.MenuItem
        Me.cmnuSearchNet = New System.Windows.Forms.MenuItem
        Me.cmnuViewLimitsFile = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuReset = New System.Windows.Forms.MenuItem
        Me.ctxLimitsMetaFile = New System.Windows.Forms.ContextMenu
        Me.cmnuAdd1 = New System.Windows.Forms.MenuItem
        Me.cmnuLoadXML = New System.Windows.Forms.MenuItem
        Me.cmnuLoadFromGEMS = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuCreateAsNew = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmnuRefreshRoot = New System.Windows.Forms.MenuItem
        Me.cmnuResetMeta = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuPathRoot = New System.Windows.Forms.MenuItem
        Me.cmnuFullePathRoot = New System.Windows.Forms.MenuItem
        Me.cmnuMetaFolder = New System.Windows.Forms.MenuItem
        Me.ctxLimitsItem = New System.Windows.Forms.ContextMenu
        Me.cmnuLimitValue = New System.Windows.Forms.MenuItem
        Me.btnOptions = New System.Windows.Forms.Button
        Me.cmnuViewMetaFile = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'treShowAll
        '
        Me.treShowAll.LineColor = System.Drawing.Color.Black
        Me.treShowAll.Size = New System.Drawing.Size(408, 253)
        '
        'ctxLimitsFile
        '
        Me.ctxLimitsFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditAllItemsInOneGroup, Me.cmnuEditLimitsFileProperties, Me.cmnuSaveAsPGroup, Me.MenuItem8, Me.cmnuDelete, Me.MenuItem7, Me.cmnuMoveUp, Me.cmnuMoveDown, Me.cmnuSort, Me.MenuItem3, Me.cmnuShowPath, Me.MenuItem6, Me.cmnuViewLimitsFile, Me.MenuItem2, Me.cmnuReset})
        '
        'cmnuEditAllItemsInOneGroup
        '
        Me.cmnuEditAllItemsInOneGroup.Index = 0
        Me.cmnuEditAllItemsInOneGroup.Text = "Edit Limits"
        '
        'cmnuEditLimitsFileProperties
        '
        Me.cmnuEditLimitsFileProperties.Index = 1
        Me.cmnuEditLimitsFileProperties.Text = "Edit Limits Properties"
        '
        'cmnuSaveAsPGroup
        '
        Me.cmnuSaveAsPGroup.Index = 2
        Me.cmnuSaveAsPGroup.Text = "Save As Parameter Group"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "-"
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Index = 4
        Me.cmnuDelete.Text = "Delete"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 5
        Me.MenuItem7.Text = "-"
        '
        'cmnuMoveUp
        '
        Me.cmnuMoveUp.Index = 6
        Me.cmnuMoveUp.Text = "Move Up"
        '
        'cmnuMoveDown
        '
        Me.cmnuMoveDown.Index = 7
        Me.cmnuMoveDown.Text = "Move Down"
        '
        'cmnuSort
        '
        Me.cmnuSort.Index = 8
        Me.cmnuSort.Text = "Sort by Name"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 9
        Me.MenuItem3.Text = "-"
        '
        'cmnuShowPath
        '
        Me.cmnuShowPath.Index = 10
        Me.cmnuShowPath.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuViewPath, Me.cmnuViewFolder})
        Me.cmnuShowPath.Text = "Path"
        '
        'cmnuViewPath
        '
        Me.cmnuViewPath.Index = 0
        Me.cmnuViewPath.Text = ""
        '
        'cmnuViewFolder
        '
        Me.cmnuViewFolder.Index = 1
        Me.cmnuViewFolder.Text = ""
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 11
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSearchWeb, Me.cmnuSearchNet})
        Me.MenuItem6.Text = "Search"
        '
        'cmnuSearchWeb
        '
        Me.cmnuSearchWeb.Index = 0
        Me.cmnuSearchWeb.Text = "Internet"
        '
        'cmnuSearchNet
        '
        Me.cmnuSearchNet.Index = 1
        Me.cmnuSearchNet.Text = "Knowledgebase"
        '
        'cmnuViewLimitsFile
        '
        Me.cmnuViewLimitsFile.Index = 12
        Me.cmnuViewLimitsFile.Text = "View File"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 13
        Me.MenuItem2.Text = "-"
        '
        'cmnuReset
        '
        Me.cmnuReset.Index = 14
        Me.cmnuReset.Text = "Reset Delete Preferences"
        '
        'ctxLimitsMetaFile
        '
        Me.ctxLimitsMetaFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAdd1, Me.MenuItem5, Me.cmnuRefreshRoot, Me.cmnuResetMeta, Me.MenuItem1, Me.cmnuPathRoot, Me.cmnuViewMetaFile})
        '
        'cmnuAdd1
        '
        Me.cmnuAdd1.Index = 0
        Me.cmnuAdd1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLoadXML, Me.cmnuLoadFromGEMS, Me.MenuItem4, Me.cmnuCreateAsNew})
        Me.cmnuAdd1.Text = "Add"
        '
        'cmnuLoadXML
        '
        Me.cmnuLoadXML.Index = 0
        Me.cmnuLoadXML.Text = "Load from XML file"
        '
        'cmnuLoadFromGEMS
        '
        Me.cmnuLoadFromGEMS.Index = 1
        Me.cmnuLoadFromGEMS.Text = "Load from GEMS"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'cmnuCreateAsNew
        '
        Me.cmnuCreateAsNew.Index = 3
        Me.cmnuCreateAsNew.Text = "Create as new"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'cmnuRefreshRoot
        '
        Me.cmnuRefreshRoot.Index = 2
        Me.cmnuRefreshRoot.Text = "Refresh"
        '
        'cmnuResetMeta
        '
        Me.cmnuResetMeta.Index = 3
        Me.cmnuResetMeta.Text = "Switch to a New Set"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'cmnuPathRoot
        '
        Me.cmnuPathRoot.Index = 5
        Me.cmnuPathRoot.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFullePathRoot, Me.cmnuMetaFolder})
        Me.cmnuPathRoot.Text = "Path"
        '
        'cmnuFullePathRoot
        '
        Me.cmnuFullePathRoot.Index = 0
        Me.cmnuFullePathRoot.Text = ""
        '
        'cmnuMetaFolder
        '
        Me.cmnuMetaFolder.Index = 1
        Me.cmnuMetaFolder.Text = ""
        '
        'ctxLimitsItem
        '
        Me.ctxLimitsItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLimitValue})
        '
        'cmnuLimitValue
        '
        Me.cmnuLimitValue.Index = 0
        Me.cmnuLimitValue.Text = "Limit Value"
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(344, 263)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnOptions.TabIndex = 6
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmnuViewMetaFile
        '
        Me.cmnuViewMetaFile.Index = 6
        Me.cmnuViewMetaFile.Text = "View File"
        '
        'frmPanelLimits
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 291)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmPanelLimits"
        Me.Controls.SetChildIndex(Me.treShowAll, 0)
        Me.Controls.SetChildIndex(Me.btnOptions, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

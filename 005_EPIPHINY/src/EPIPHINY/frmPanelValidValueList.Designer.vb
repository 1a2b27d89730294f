Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPanelValidValueList
    Inherits EPIPHINY.SYS_frmPanelWithTreeView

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

    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents imglst_Node As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ctxValidValueList As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveGroupUp As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveGroupDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetDefault As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetLibrary As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPath As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReset As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSingleItem As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuEditValidValueList As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteValidValueList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSearch As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReset_Item As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFullPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLoadFromXML As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuValidValueListNew As System.Windows.Forms.MenuItem
    Friend WithEvents ctxValidValueListMeta As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenGroupMetaValidValueList As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditGroupProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSortGroup As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCleanReset As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFromClipBoard_1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFromClipBoard_N As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMetaFolder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewMetaFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFromClipBoard As System.Windows.Forms.MenuItem

    '<CONTROL NAMING RULES>
    '	Structure		:	<TYPE_3_Digits><BLOCK_NAME>_<DESCRIPTION>
    '	Example			:	frmMyDataMain
    '	Explanation		:	TYPE Ref.VB6 - "frm"; BLOCK_NAME - "MyDataMain"; DESCRIPTION - "" (Optional)
    'REMARK: MODULES WILL BE NAMED AS <Purpose>Class
    '</CONTROL NAMING RULES>

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPanelValidValueList))
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.imglst_Node = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctxValidValueList = New System.Windows.Forms.ContextMenu()
        Me.cmnuEdit = New System.Windows.Forms.MenuItem()
        Me.cmnuEditGroupProperties = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.cmnuDelete = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.cmnuMoveGroupUp = New System.Windows.Forms.MenuItem()
        Me.cmnuMoveGroupDown = New System.Windows.Forms.MenuItem()
        Me.cmnuSortGroup = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.cmnuSetDefault = New System.Windows.Forms.MenuItem()
        Me.cmnuSetLibrary = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.cmnuShowPath = New System.Windows.Forms.MenuItem()
        Me.cmnuViewFile = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.cmnuReset = New System.Windows.Forms.MenuItem()
        Me.ctxSingleItem = New System.Windows.Forms.ContextMenu()
        Me.cmnuEditValidValueList = New System.Windows.Forms.MenuItem()
        Me.cmnuDeleteValidValueList = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.cmnuSearch = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.cmnuReset_Item = New System.Windows.Forms.MenuItem()
        Me.ctxValidValueListMeta = New System.Windows.Forms.ContextMenu()
        Me.cmnuAddNew = New System.Windows.Forms.MenuItem()
        Me.cmnuLoadFromXML = New System.Windows.Forms.MenuItem()
        Me.cmnuFromClipBoard = New System.Windows.Forms.MenuItem()
        Me.cmnuFromClipBoard_1 = New System.Windows.Forms.MenuItem()
        Me.cmnuFromClipBoard_N = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.cmnuValidValueListNew = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.cmnuRefreshAll = New System.Windows.Forms.MenuItem()
        Me.cmnuCleanReset = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.cmnuOpenGroupMetaValidValueList = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.cmnuShowPathMeta = New System.Windows.Forms.MenuItem()
        Me.cmnuFullPathMeta = New System.Windows.Forms.MenuItem()
        Me.cmnuMetaFolder = New System.Windows.Forms.MenuItem()
        Me.cmnuViewMetaFile = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'treShowAll
        '
        Me.treShowAll.ImageIndex = 4
        Me.treShowAll.ImageList = Me.imglst_Node
        Me.treShowAll.LineColor = System.Drawing.Color.Black
        Me.treShowAll.SelectedImageIndex = 5
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(344, 284)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnOptions.TabIndex = 5
        Me.btnOptions.Text = " Options  "
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imglst_Node
        '
        Me.imglst_Node.ImageStream = CType(resources.GetObject("imglst_Node.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglst_Node.TransparentColor = System.Drawing.Color.Transparent
        Me.imglst_Node.Images.SetKeyName(0, "")
        Me.imglst_Node.Images.SetKeyName(1, "")
        Me.imglst_Node.Images.SetKeyName(2, "")
        Me.imglst_Node.Images.SetKeyName(3, "")
        Me.imglst_Node.Images.SetKeyName(4, "")
        Me.imglst_Node.Images.SetKeyName(5, "")
        '
        'ctxValidValueList
        '
        Me.ctxValidValueList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEdit, Me.cmnuEditGroupProperties, Me.MenuItem11, Me.cmnuDelete, Me.MenuItem3, Me.cmnuMoveGroupUp, Me.cmnuMoveGroupDown, Me.cmnuSortGroup, Me.MenuItem7, Me.cmnuSetDefault, Me.cmnuSetLibrary, Me.MenuItem6, Me.cmnuShowPath, Me.cmnuViewFile, Me.MenuItem1, Me.cmnuReset})
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 0
        Me.cmnuEdit.Text = "Edit Group"
        '
        'cmnuEditGroupProperties
        '
        Me.cmnuEditGroupProperties.Index = 1
        Me.cmnuEditGroupProperties.Text = "Edit Group Properties"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 2
        Me.MenuItem11.Text = "-"
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Index = 3
        Me.cmnuDelete.Text = "Delete"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'cmnuMoveGroupUp
        '
        Me.cmnuMoveGroupUp.Index = 5
        Me.cmnuMoveGroupUp.Text = "Move Up"
        '
        'cmnuMoveGroupDown
        '
        Me.cmnuMoveGroupDown.Index = 6
        Me.cmnuMoveGroupDown.Text = "Move Down"
        '
        'cmnuSortGroup
        '
        Me.cmnuSortGroup.Index = 7
        Me.cmnuSortGroup.Text = "Sort by Group Name"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        '
        'cmnuSetDefault
        '
        Me.cmnuSetDefault.Index = 9
        Me.cmnuSetDefault.Text = "Set As Default"
        '
        'cmnuSetLibrary
        '
        Me.cmnuSetLibrary.Index = 10
        Me.cmnuSetLibrary.Text = "Set As Library"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 11
        Me.MenuItem6.Text = "-"
        '
        'cmnuShowPath
        '
        Me.cmnuShowPath.Index = 12
        Me.cmnuShowPath.Text = "Path"
        '
        'cmnuViewFile
        '
        Me.cmnuViewFile.Index = 13
        Me.cmnuViewFile.Text = "View File"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 14
        Me.MenuItem1.Text = "-"
        '
        'cmnuReset
        '
        Me.cmnuReset.Index = 15
        Me.cmnuReset.Text = "Reset Delete Preferences"
        '
        'ctxSingleItem
        '
        Me.ctxSingleItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditValidValueList, Me.cmnuDeleteValidValueList, Me.MenuItem8, Me.cmnuSearch, Me.MenuItem9, Me.cmnuReset_Item})
        '
        'cmnuEditValidValueList
        '
        Me.cmnuEditValidValueList.Index = 0
        Me.cmnuEditValidValueList.Text = "Edit"
        '
        'cmnuDeleteValidValueList
        '
        Me.cmnuDeleteValidValueList.Index = 1
        Me.cmnuDeleteValidValueList.Text = "Delete"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "-"
        '
        'cmnuSearch
        '
        Me.cmnuSearch.Index = 3
        Me.cmnuSearch.Text = "Search Knowledge base"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 4
        Me.MenuItem9.Text = "-"
        '
        'cmnuReset_Item
        '
        Me.cmnuReset_Item.Index = 5
        Me.cmnuReset_Item.Text = "Reset Delete Preferences"
        '
        'ctxValidValueListMeta
        '
        Me.ctxValidValueListMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddNew, Me.MenuItem4, Me.cmnuRefreshAll, Me.cmnuCleanReset, Me.MenuItem10, Me.cmnuOpenGroupMetaValidValueList, Me.MenuItem5, Me.cmnuShowPathMeta, Me.cmnuViewMetaFile})
        '
        'cmnuAddNew
        '
        Me.cmnuAddNew.Index = 0
        Me.cmnuAddNew.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLoadFromXML, Me.cmnuFromClipBoard, Me.MenuItem2, Me.cmnuValidValueListNew})
        Me.cmnuAddNew.Text = "Add New ValidValueList Group"
        '
        'cmnuLoadFromXML
        '
        Me.cmnuLoadFromXML.Index = 0
        Me.cmnuLoadFromXML.Text = "Load From XML File"
        '
        'cmnuFromClipBoard
        '
        Me.cmnuFromClipBoard.Index = 1
        Me.cmnuFromClipBoard.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFromClipBoard_1, Me.cmnuFromClipBoard_N})
        Me.cmnuFromClipBoard.Text = "Import From System Clipboard"
        '
        'cmnuFromClipBoard_1
        '
        Me.cmnuFromClipBoard_1.Index = 0
        Me.cmnuFromClipBoard_1.Text = "Single Column"
        '
        'cmnuFromClipBoard_N
        '
        Me.cmnuFromClipBoard_N.Index = 1
        Me.cmnuFromClipBoard_N.Text = "Multiple Columns"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'cmnuValidValueListNew
        '
        Me.cmnuValidValueListNew.Index = 3
        Me.cmnuValidValueListNew.Text = "Create New"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'cmnuRefreshAll
        '
        Me.cmnuRefreshAll.Index = 2
        Me.cmnuRefreshAll.Text = "&Refresh"
        '
        'cmnuCleanReset
        '
        Me.cmnuCleanReset.Index = 3
        Me.cmnuCleanReset.Text = "Reset to Default"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 4
        Me.MenuItem10.Text = "-"
        '
        'cmnuOpenGroupMetaValidValueList
        '
        Me.cmnuOpenGroupMetaValidValueList.Index = 5
        Me.cmnuOpenGroupMetaValidValueList.Text = "Switch to a New Set of Groups"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 6
        Me.MenuItem5.Text = "-"
        '
        'cmnuShowPathMeta
        '
        Me.cmnuShowPathMeta.Index = 7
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
        'cmnuViewMetaFile
        '
        Me.cmnuViewMetaFile.Index = 8
        Me.cmnuViewMetaFile.Text = "View File"
        '
        'frmPanelValidValueList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 312)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmPanelValidValueList"
        Me.Controls.SetChildIndex(Me.treShowAll, 0)
        Me.Controls.SetChildIndex(Me.btnOptions, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

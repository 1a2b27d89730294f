Option Explicit On 

Imports stdole
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports MSXML2

Imports EltaTix.clsGeneralGroup
Imports EltaTix.clsGeneralLogicalGroup
Imports EltaTix.modWindowsFunc
Imports EltaTix.modString
Imports EltaTix.modFilePathIO
Imports EltaTix.modControlArray
Imports EltaTix.modEDDDB
Imports EltaTix.modGeneral
Namespace EPIPHINY
Partial Public Class frmPanelLocation
    Inherits EPIPHINY.SYS_frmPanelWithTreeView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPanelLocation))
        Me.imglst_Node = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctxLocation = New System.Windows.Forms.ContextMenu
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
        Me.cmnuEditGroupProperties = New System.Windows.Forms.MenuItem
        Me.cmnuOpenGroupInDataChecker = New System.Windows.Forms.MenuItem
        Me.cmnuShowLocTable = New System.Windows.Forms.MenuItem
        Me.cmnuShowLocTableWell = New System.Windows.Forms.MenuItem
        Me.cmnuShowLayerTable = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.cmnuDelete = New System.Windows.Forms.MenuItem
        Me.cmnuAdd = New System.Windows.Forms.MenuItem
        Me.cmnuAddAsNew = New System.Windows.Forms.MenuItem
        Me.cmnuAddAsOld = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmnuMoveGroupUp = New System.Windows.Forms.MenuItem
        Me.cmnuMoveGroupDown = New System.Windows.Forms.MenuItem
        Me.cmnuSortGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.cmnuSetDefault = New System.Windows.Forms.MenuItem
        Me.cmnuSetLibrary = New System.Windows.Forms.MenuItem
        Me.cmnuCalibrate = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.cmnuShowPath = New System.Windows.Forms.MenuItem
        Me.cmnuViewFile = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuReset = New System.Windows.Forms.MenuItem
        Me.cmnuExportToGEMS = New System.Windows.Forms.MenuItem
        Me.cmnuExportToAccess = New System.Windows.Forms.MenuItem
        Me.ctxSingleItem = New System.Windows.Forms.ContextMenu
        Me.cmnuEditLocation = New System.Windows.Forms.MenuItem
        Me.cmnuDeleteLocation = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.cmnuAlias = New System.Windows.Forms.MenuItem
        Me.cmnuLocationDescription = New System.Windows.Forms.MenuItem
        Me.cmnuLocDecriptionDetails = New System.Windows.Forms.MenuItem
        Me.cmnuCoordinates = New System.Windows.Forms.MenuItem
        Me.cmnuCoordinatesName = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.cmnuCoordinatesEast = New System.Windows.Forms.MenuItem
        Me.cmnuCoordinatesNorth = New System.Windows.Forms.MenuItem
        Me.cmnuSearch = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.cmnuReset_Item = New System.Windows.Forms.MenuItem
        Me.ctxLocationMeta = New System.Windows.Forms.ContextMenu
        Me.cmnuAddNew = New System.Windows.Forms.MenuItem
        Me.cmnuLoadFromXML = New System.Windows.Forms.MenuItem
        Me.cmnuLoadAccessTable = New System.Windows.Forms.MenuItem
        Me.cmnuImportFromGEMS = New System.Windows.Forms.MenuItem
        Me.cmnuLoadShapeFile = New System.Windows.Forms.MenuItem
        Me.cmnuFromClipBoard = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuLocationNew = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuRefreshAll = New System.Windows.Forms.MenuItem
        Me.cmnuCleanReset = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.cmnuOpenGroupMetaLocation = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmnuShowPathMeta = New System.Windows.Forms.MenuItem
        Me.cmnuFullPathMeta = New System.Windows.Forms.MenuItem
        Me.cmnuMetaFolder = New System.Windows.Forms.MenuItem
        Me.cmnuViewFileMeta = New System.Windows.Forms.MenuItem
        Me.lnkAddNewLocation = New System.Windows.Forms.LinkLabel
        Me.btnShortcutLocation = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.cmnuExportToArcShape = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'treShowAll
        '
        Me.treShowAll.ImageIndex = 4
        Me.treShowAll.ImageList = Me.imglst_Node
        Me.treShowAll.LineColor = System.Drawing.Color.Black
        Me.treShowAll.SelectedImageIndex = 5
        Me.treShowAll.Size = New System.Drawing.Size(408, 253)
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
        'ctxLocation
        '
        Me.ctxLocation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEdit, Me.cmnuEditGroupProperties, Me.cmnuOpenGroupInDataChecker, Me.MenuItem11, Me.cmnuDelete, Me.cmnuAdd, Me.MenuItem3, Me.cmnuMoveGroupUp, Me.cmnuMoveGroupDown, Me.cmnuSortGroup, Me.MenuItem7, Me.cmnuSetDefault, Me.cmnuSetLibrary, Me.cmnuCalibrate, Me.MenuItem6, Me.cmnuShowPath, Me.cmnuViewFile, Me.MenuItem1, Me.cmnuReset, Me.cmnuExportToGEMS, Me.cmnuExportToAccess, Me.cmnuExportToArcShape})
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
        'cmnuOpenGroupInDataChecker
        '
        Me.cmnuOpenGroupInDataChecker.Index = 2
        Me.cmnuOpenGroupInDataChecker.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuShowLocTable, Me.cmnuShowLocTableWell, Me.cmnuShowLayerTable})
        Me.cmnuOpenGroupInDataChecker.Text = "Open Group in Data Checker"
        '
        'cmnuShowLocTable
        '
        Me.cmnuShowLocTable.Index = 0
        Me.cmnuShowLocTable.Text = "Location Info"
        '
        'cmnuShowLocTableWell
        '
        Me.cmnuShowLocTableWell.Index = 1
        Me.cmnuShowLocTableWell.Text = "Well Info"
        '
        'cmnuShowLayerTable
        '
        Me.cmnuShowLayerTable.Index = 2
        Me.cmnuShowLayerTable.Text = "Layer Info"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 3
        Me.MenuItem11.Text = "-"
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Index = 4
        Me.cmnuDelete.Text = "Delete"
        '
        'cmnuAdd
        '
        Me.cmnuAdd.Index = 5
        Me.cmnuAdd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddAsNew, Me.cmnuAddAsOld})
        Me.cmnuAdd.Text = "Add New Location"
        '
        'cmnuAddAsNew
        '
        Me.cmnuAddAsNew.Index = 0
        Me.cmnuAddAsNew.Text = "As New Location"
        '
        'cmnuAddAsOld
        '
        Me.cmnuAddAsOld.Index = 1
        Me.cmnuAddAsOld.Text = "From Other Location Group"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        '
        'cmnuMoveGroupUp
        '
        Me.cmnuMoveGroupUp.Index = 7
        Me.cmnuMoveGroupUp.Text = "Move Up"
        '
        'cmnuMoveGroupDown
        '
        Me.cmnuMoveGroupDown.Index = 8
        Me.cmnuMoveGroupDown.Text = "Move Down"
        '
        'cmnuSortGroup
        '
        Me.cmnuSortGroup.Index = 9
        Me.cmnuSortGroup.Text = "Sort by Group Name"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 10
        Me.MenuItem7.Text = "-"
        '
        'cmnuSetDefault
        '
        Me.cmnuSetDefault.Index = 11
        Me.cmnuSetDefault.Text = "Set As Default"
        '
        'cmnuSetLibrary
        '
        Me.cmnuSetLibrary.Index = 12
        Me.cmnuSetLibrary.Text = "Set As Library"
        '
        'cmnuCalibrate
        '
        Me.cmnuCalibrate.Index = 13
        Me.cmnuCalibrate.Text = "Calibrate Other Groups"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 14
        Me.MenuItem6.Text = "-"
        '
        'cmnuShowPath
        '
        Me.cmnuShowPath.Index = 15
        Me.cmnuShowPath.Text = "Path"
        '
        'cmnuViewFile
        '
        Me.cmnuViewFile.Index = 16
        Me.cmnuViewFile.Text = "View File"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 17
        Me.MenuItem1.Text = "-"
        '
        'cmnuReset
        '
        Me.cmnuReset.Index = 18
        Me.cmnuReset.Text = "Reset Delete Preferences"
        '
        'cmnuExportToGEMS
        '
        Me.cmnuExportToGEMS.Index = 19
        Me.cmnuExportToGEMS.Text = "Export to GEMS"
        '
        'cmnuExportToAccess
        '
        Me.cmnuExportToAccess.Index = 20
        Me.cmnuExportToAccess.Text = "Export to Access"
        '
        'ctxSingleItem
        '
        Me.ctxSingleItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditLocation, Me.cmnuDeleteLocation, Me.MenuItem8, Me.cmnuAlias, Me.cmnuLocationDescription, Me.cmnuCoordinates, Me.cmnuSearch, Me.MenuItem9, Me.cmnuReset_Item})
        '
        'cmnuEditLocation
        '
        Me.cmnuEditLocation.Index = 0
        Me.cmnuEditLocation.Text = "Edit"
        '
        'cmnuDeleteLocation
        '
        Me.cmnuDeleteLocation.Index = 1
        Me.cmnuDeleteLocation.Text = "Delete"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "-"
        '
        'cmnuAlias
        '
        Me.cmnuAlias.Index = 3
        Me.cmnuAlias.Text = "Alias"
        '
        'cmnuLocationDescription
        '
        Me.cmnuLocationDescription.Index = 4
        Me.cmnuLocationDescription.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLocDecriptionDetails})
        Me.cmnuLocationDescription.Text = "Description"
        '
        'cmnuLocDecriptionDetails
        '
        Me.cmnuLocDecriptionDetails.Index = 0
        Me.cmnuLocDecriptionDetails.Text = "  "
        '
        'cmnuCoordinates
        '
        Me.cmnuCoordinates.Index = 5
        Me.cmnuCoordinates.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCoordinatesName, Me.MenuItem16, Me.cmnuCoordinatesEast, Me.cmnuCoordinatesNorth})
        Me.cmnuCoordinates.Text = "Coordinates"
        '
        'cmnuCoordinatesName
        '
        Me.cmnuCoordinatesName.Index = 0
        Me.cmnuCoordinatesName.Tag = "Coordinates Name"
        Me.cmnuCoordinatesName.Text = "Coordinates Name"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.Text = "-"
        '
        'cmnuCoordinatesEast
        '
        Me.cmnuCoordinatesEast.Index = 2
        Me.cmnuCoordinatesEast.Tag = "East (X)"
        Me.cmnuCoordinatesEast.Text = "East (X)"
        '
        'cmnuCoordinatesNorth
        '
        Me.cmnuCoordinatesNorth.Index = 3
        Me.cmnuCoordinatesNorth.Tag = "North (Y)"
        Me.cmnuCoordinatesNorth.Text = "North (Y)"
        '
        'cmnuSearch
        '
        Me.cmnuSearch.Index = 6
        Me.cmnuSearch.Text = "Search Knowledge base"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 7
        Me.MenuItem9.Text = "-"
        '
        'cmnuReset_Item
        '
        Me.cmnuReset_Item.Index = 8
        Me.cmnuReset_Item.Text = "Reset Delete Preferences"
        '
        'ctxLocationMeta
        '
        Me.ctxLocationMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddNew, Me.MenuItem4, Me.cmnuRefreshAll, Me.cmnuCleanReset, Me.MenuItem10, Me.cmnuOpenGroupMetaLocation, Me.MenuItem5, Me.cmnuShowPathMeta, Me.cmnuViewFileMeta})
        '
        'cmnuAddNew
        '
        Me.cmnuAddNew.Index = 0
        Me.cmnuAddNew.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLoadFromXML, Me.cmnuLoadAccessTable, Me.cmnuImportFromGEMS, Me.cmnuLoadShapeFile, Me.cmnuFromClipBoard, Me.MenuItem2, Me.cmnuLocationNew})
        Me.cmnuAddNew.Text = "Add New Location Group"
        '
        'cmnuLoadFromXML
        '
        Me.cmnuLoadFromXML.Index = 0
        Me.cmnuLoadFromXML.Text = "Load From XML File"
        '
        'cmnuLoadAccessTable
        '
        Me.cmnuLoadAccessTable.Index = 1
        Me.cmnuLoadAccessTable.Text = "Load From Access Table"
        '
        'cmnuImportFromGEMS
        '
        Me.cmnuImportFromGEMS.Index = 2
        Me.cmnuImportFromGEMS.Text = "Import From GEMS"
        '
        'cmnuLoadShapeFile
        '
        Me.cmnuLoadShapeFile.Enabled = False
        Me.cmnuLoadShapeFile.Index = 3
        Me.cmnuLoadShapeFile.Text = "Load From Shapefile"
        '
        'cmnuFromClipBoard
        '
        Me.cmnuFromClipBoard.Index = 4
        Me.cmnuFromClipBoard.Text = "Import From System Clipboard"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'cmnuLocationNew
        '
        Me.cmnuLocationNew.Index = 6
        Me.cmnuLocationNew.Text = "Create New"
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
        'cmnuOpenGroupMetaLocation
        '
        Me.cmnuOpenGroupMetaLocation.Index = 5
        Me.cmnuOpenGroupMetaLocation.Text = "Switch to a New Set of Groups"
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
        'cmnuViewFileMeta
        '
        Me.cmnuViewFileMeta.Index = 8
        Me.cmnuViewFileMeta.Text = "View File"
        '
        'lnkAddNewLocation
        '
        Me.lnkAddNewLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkAddNewLocation.AutoSize = True
        Me.lnkAddNewLocation.Location = New System.Drawing.Point(38, 268)
        Me.lnkAddNewLocation.Name = "lnkAddNewLocation"
        Me.lnkAddNewLocation.Size = New System.Drawing.Size(142, 13)
        Me.lnkAddNewLocation.TabIndex = 49
        Me.lnkAddNewLocation.TabStop = True
        Me.lnkAddNewLocation.Text = "Add a New Sample Location"
        Me.lnkAddNewLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnShortcutLocation
        '
        Me.btnShortcutLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShortcutLocation.Image = CType(resources.GetObject("btnShortcutLocation.Image"), System.Drawing.Image)
        Me.btnShortcutLocation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShortcutLocation.Location = New System.Drawing.Point(10, 266)
        Me.btnShortcutLocation.Name = "btnShortcutLocation"
        Me.btnShortcutLocation.Size = New System.Drawing.Size(16, 16)
        Me.btnShortcutLocation.TabIndex = 50
        Me.btnShortcutLocation.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(344, 263)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnOptions.TabIndex = 5
        Me.btnOptions.Text = " Options  "
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmnuExportToArcShape
        '
        Me.cmnuExportToArcShape.Index = 21
        Me.cmnuExportToArcShape.Text = "Export As Shapefile"
        '
        'frmPanelLocation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 291)
        Me.Controls.Add(Me.btnShortcutLocation)
        Me.Controls.Add(Me.lnkAddNewLocation)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmPanelLocation"
        Me.Controls.SetChildIndex(Me.treShowAll, 0)
        Me.Controls.SetChildIndex(Me.btnOptions, 0)
        Me.Controls.SetChildIndex(Me.lnkAddNewLocation, 0)
        Me.Controls.SetChildIndex(Me.btnShortcutLocation, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Holds the group file path that the alias-rename handler last matched. That handler sets it
    ''' through this property and then passes it to SaveLocationGroupSingle. Nothing here resets it,
    ''' so if no group matches on a later call, the earlier path stays.
    ''' </summary>
    Property SelectedGroupPath() As String
        Get
            Return m_SelectedGroupPath
        End Get
        Set(ByVal Value As String)
            m_SelectedGroupPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the panel in a fixed order: clear the tree and add the root, reset the delete
    ''' preferences, check the meta, load the group arrays, build the group nodes, then refresh the
    ''' shortcut list. Every later tree handler counts node depth from the root added here, so the
    ''' root must be the only top-level node.
    ''' </summary>
    Private Sub frmPanelLocation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim t_Err As Exception

        Try

            ' The root node must exist before population. Its text must match the literal tested
            ' in the mouse handlers, which choose the group menu by comparing a parent's text
            ' against it.
            treShowAll.Nodes.Clear()
            treShowAll.Nodes.AddRange(New TreeNode() {New TreeNode("User Defined Location Groups")})
            ' Clipboard window entries from an earlier load of the panel are dropped, so they do
            ' not carry over into this one.
            aClipBoardWindows.Clear()

            ' Delete preferences start from these defaults every time the panel loads.
            blnAskBeforeDelete_Group = True
            blnAskBeforeDelete_Item = True
            blnDeleteAsFile = False
            blnDeleteOneList = True
            blnDeleteFromDataset = False

            ' If the meta check fails, the tree keeps only the root and the shortcut refresh below
            ' is skipped.
            If PreCheckLocationListMeta(False) = False Then Exit Sub

            ' Nodes are built only after the arrays load, and a group is selected only if both
            ' steps succeed. The shortcut refresh below runs whatever these two steps return; only
            ' a failed meta check skips it.
            If PopulateLocationGroupListArray() = True Then
                If PopulateLocationTreeNodes() = True Then
                    ' Selects the last group under the root. LastNode is Nothing when no groups
                    ' were loaded.
                    treShowAll.SelectedNode = treShowAll.Nodes.Item(0).LastNode
                End If
            End If

            Call RefreshLoadLocationShortcut(frmMyDataMain.SelectedShortcutTemplatePath)

        Catch t_Err
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Left-clicking the options button opens the same three menus as a right-click in the tree,
    ''' chosen by the depth of the selected node. Here the menu is placed at the mouse point inside
    ''' the button, not at the node's corner. For example, a click at (10, 5) on a group opens the
    ''' group menu at (11, 6).
    ''' </summary>
    Private Sub btnOptions_MouseDown(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Dim t_Err As Exception
        Dim X As Integer
        Dim Y As Integer

        Try
            btnOptions.Focus()

            If e.Button = MouseButtons.Left Then

                ' With nothing selected, the root is selected so the group-set menu acts on it.
                If treShowAll.SelectedNode Is Nothing Then
                    treShowAll.SelectedNode = treShowAll.Nodes(0)
                    X = e.X
                    Y = e.Y
                    Me.ctxLocationMeta.Show(btnOptions, New Point(X, Y))
                    Exit Sub
                End If

                ' A selected node with no parent is the root, so the group-set menu is shown at
                ' the raw click point, without the +1 offset used for the other two menus.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    X = e.X
                    Y = e.Y
                    Me.ctxLocationMeta.Show(btnOptions, New Point(X, Y))
                    Exit Sub
                End If

                ' Depth picks the menu: children of the root are groups, and deeper nodes are
                ' locations.
                Select Case treShowAll.SelectedNode.Parent.Text
                    Case "User Defined Location Groups"
                        X = e.X
                        Y = e.Y
                        Me.ctxLocation.Show(btnOptions, New Point(X + 1, Y + 1))
                    Case Else
                        X = e.X
                        Y = e.Y
                        Me.ctxSingleItem.Show(btnOptions, New Point(X + 1, Y + 1))
                        Exit Sub
                End Select
            End If
        Catch t_Err
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the keyboard delete the selected group or location. The node's depth decides which
    ''' delete routine runs. The root is never affected.
    ''' </summary>
    Private Sub treShowAll_KeyDown(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.KeyEventArgs) Handles treShowAll.KeyDown
        Dim t_Err As Exception

        Try


            ' The root has no parent, groups have the root as parent, and locations have a group
            ' as parent. The root can never be deleted from the keyboard.
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

            ' Keys are ignored while a label is being edited, so typing D or Backspace in a name
            ' does not delete anything.
            If treShowAll.SelectedNode.IsEditing = False Then

                ' D, Backspace and Delete each run the same depth test. A key press has one
                ' KeyCode, so at most one delete runs per press.
                If e.KeyCode = Keys.D Then
                    ' A grandparent of Nothing means the parent is the root, so the selected node
                    ' is a group. Anything deeper is treated as a location.
                    If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                        Call DeleteLocationGroup()
                    Else
                        Call DeleteLocationItem()
                    End If
                End If

                If e.KeyCode = Keys.Back Then
                    If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                        Call DeleteLocationGroup()
                    Else
                        Call DeleteLocationItem()
                    End If
                End If

                If e.KeyCode = Keys.Delete Then
                    If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                        Call DeleteLocationGroup()
                    Else
                        Call DeleteLocationItem()
                    End If
                End If
            End If

        Catch t_Err
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Renames a group after its label is edited. The new name, user and time go into the matching
    ''' aGroupListMeta entry. The meta file is then saved, the group's own file is updated, and the
    ''' query window is signalled. Each later step runs only if the one before it returns True.
    ''' </summary>
    Private Sub treShowAll_AfterLabelEdit(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treShowAll.AfterLabelEdit
        Dim t_strFullPath As String
        Dim t_strNodeText_old As String
        Dim t_strNodeText_new As String
        Dim t_indLoc As Integer
        Dim t_Err As Exception

        Try
            ' Label is Nothing when the edit ends without a change. Empty text is rejected and
            ' editing restarts on the same node.
            If Not e.Label Is Nothing Then
                ' A label of "" is blank and is refused. Only a non-empty label reaches the meta
                ' update below.
                If Len(e.Label) = 0 Then
                    e.CancelEdit = True
                    MessageBox.Show("Invalid location group name." & ControlChars.Cr _
                                    & "The name cannot be blank", _
                                    "ERROR", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                    e.Node.BeginEdit()
                    Exit Sub
                Else

                    t_strNodeText_old = e.Node.Text
                    t_strFullPath = e.Node.Tag.ToString
                    t_strNodeText_new = e.Label
                    ' The node index doubles as the index into aGroupListMeta, so the order of
                    ' groups under the root must match the array order.
                    t_indLoc = e.Node.Index
                    ' The in-memory entry is changed before anything is saved, so a failure in
                    ' either save below leaves the array holding the new name.
                    aGroupListMeta(t_indLoc).GroupListName = t_strNodeText_new
                    aGroupListMeta(t_indLoc).LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                    aGroupListMeta(t_indLoc).LastModifiedOn = Now

                    ' The meta file is saved first. If that fails, the group file is not updated
                    ' and the query window is not signalled, though the array already holds the
                    ' new name.
                    If SaveGeneralGroupMeta("LocationListMeta", _
                                            aGroupListMeta, _
                                            MyProject.MetaLocationTemplate) = False Then Exit Sub
                    ' The group's own file at GroupListPath receives the updated meta entry, so
                    ' its stored information matches the meta list.
                    If SetAssociatedInfoToAnySingleGroupFile(aGroupListMeta(t_indLoc).GroupListPath, _
                                                             "", _
                                                             aGroupListMeta(t_indLoc)) = False Then Exit Sub

                    Call SendSignalToQueryWindowAsLocationGroupChanged()
                End If
            Else : e.Node.EndEdit(False)
                Exit Sub
            End If
        Catch t_Err
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub treShowAll_DoubleClick(ByVal sender As Object, _
                                       ByVal e As System.EventArgs) Handles treShowAll.DoubleClick
        Dim t_Err As Exception

        Try
            ' These two checks come first so that Parent.Parent below is never read on a missing
            ' node or on the root.
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            ' Only location nodes open the editor. Double-clicking the root or a group does
            ' nothing.
            If treShowAll.SelectedNode.Parent.Parent Is Nothing Then Exit Sub
            Call EditLocation()
            Exit Sub
        Catch t_Err
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handles every mouse press in the tree. It selects the node under the pointer, shows the menu
    ''' that fits that node's depth on a right-click, and on a left-click sets whether labels can be
    ''' edited. The menu handlers read treShowAll.SelectedNode, so selecting the node must happen
    ''' before any menu is shown.
    ''' </summary>
    Private Sub treShowAll_MouseDown(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.MouseEventArgs) Handles treShowAll.MouseDown
        Dim X As Integer
        Dim Y As Integer
        Dim t_Err As Exception

        Try
            treShowAll.Focus()
            ' The node under the pointer is selected before any menu is shown, so the menu acts on
            ' the clicked node rather than the previous selection. Clicking empty space clears the
            ' selection and nothing else happens.
            treShowAll.SelectedNode = treShowAll.GetNodeAt(e.X, e.Y)

            If treShowAll.SelectedNode Is Nothing Then Exit Sub

            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' The menu opens just past the node's bottom-right corner. For example, bounds at
                ' X 20, Y 30, width 80, height 16 give the point (101, 47) after the +1.
                X = treShowAll.SelectedNode.Bounds.X + treShowAll.SelectedNode.Bounds.Width
                Y = treShowAll.SelectedNode.Bounds.Y + treShowAll.SelectedNode.Bounds.Height

                ' The root gets the group-set menu, offset from its corner like the other two
                ' menus.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    Me.ctxLocationMeta.Show(treShowAll, _
                                            New System.Drawing.Point(X + 1, Y + 1))
                Else
                    ' The menu is chosen by the parent's text, not its depth. A location inside a
                    ' group whose name equals the root's text would therefore get the group menu.
                    Select Case treShowAll.SelectedNode.Parent.Text
                        Case "User Defined Location Groups"

                            Me.ctxLocation.Show(Me.treShowAll, _
                                                New System.Drawing.Point(X + 1, Y + 1))
                        Case Else
                            Me.ctxSingleItem.Show(Me.treShowAll, _
                                                  New System.Drawing.Point(X + 1, Y + 1))
                            Exit Sub
                    End Select
                End If
            End If

            ' Label editing is allowed only on group nodes, because AfterLabelEdit writes the new
            ' name into the group meta by node index.
            If e.Button = MouseButtons.Left Then
                ' LabelEdit is set again on every left-click, before the tree can start an edit on
                ' the node just selected. Root and location nodes turn it off, so only group names
                ' reach AfterLabelEdit.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    treShowAll.LabelEdit = False
                ElseIf treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                    Me.treShowAll.LabelEdit = True
                Else
                    Me.treShowAll.LabelEdit = False
                End If
            End If
            Exit Sub
        Catch t_Err
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace

Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmPanelParameter
    Inherits SYS_frmPanelWithTreeView

    'PURPOSE: Panel for List of Parameter Groups

    '   ----------------------------------------------------
    '   System Utilities on showAll Mode
    '   == EDITING ==
    '   ["Del/ Back"/ "D"] -Delete 
    '   ----------------------------------------------------

#Region "Designer Generated Code"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPanelParameter))
        Me.ctxParameter = New System.Windows.Forms.ContextMenu()
        Me.cmnuEdit = New System.Windows.Forms.MenuItem()
        Me.cmnuEditGroupProperties = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.cmnuDelete = New System.Windows.Forms.MenuItem()
        Me.cmnuAdd = New System.Windows.Forms.MenuItem()
        Me.cmnuAddAsNew = New System.Windows.Forms.MenuItem()
        Me.cmnuAddAsOld = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.cmnuMoveGroupUp = New System.Windows.Forms.MenuItem()
        Me.cmnuMoveGroupDown = New System.Windows.Forms.MenuItem()
        Me.cmnuSortGroup = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.cmnuSetDefault = New System.Windows.Forms.MenuItem()
        Me.cmnuSetLibrary = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.cmnuShowPath = New System.Windows.Forms.MenuItem()
        Me.cmnuViewFile = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.cmnuReset = New System.Windows.Forms.MenuItem()
        Me.cmnuExportToGEMS = New System.Windows.Forms.MenuItem()
        Me.cmnuExportToAccess = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ctxParameterMeta = New System.Windows.Forms.ContextMenu()
        Me.cmnuAddNew = New System.Windows.Forms.MenuItem()
        Me.cmnuOpenGroupTemplateAsXML = New System.Windows.Forms.MenuItem()
        Me.cmnuLoadAccessTable = New System.Windows.Forms.MenuItem()
        Me.cmnuLoadFromGEMS = New System.Windows.Forms.MenuItem()
        Me.cmnuFromClipBoard = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.cmnuCreateNewGroup = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.cmnuRefreshAll = New System.Windows.Forms.MenuItem()
        Me.cmnuCleanReset = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.cmnuOpenMetaParameter = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.cmnuShowPathMeta = New System.Windows.Forms.MenuItem()
        Me.cmnuFullPathMeta = New System.Windows.Forms.MenuItem()
        Me.cmnuMetaFolder = New System.Windows.Forms.MenuItem()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.ctxSingleItem = New System.Windows.Forms.ContextMenu()
        Me.cmnuEditParameter = New System.Windows.Forms.MenuItem()
        Me.cmnuDeleteParameter = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.cmnuAlias = New System.Windows.Forms.MenuItem()
        Me.cmnuCas = New System.Windows.Forms.MenuItem()
        Me.cmnuSearch = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.cmnuReset_Item = New System.Windows.Forms.MenuItem()
        Me.imglst_Node = New System.Windows.Forms.ImageList(Me.components)
        Me.btnShortcutParameter = New System.Windows.Forms.Button()
        Me.lnkAddNewParameter = New System.Windows.Forms.LinkLabel()
        Me.cmnuViewMetaFile = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'treShowAll
        '
        Me.treShowAll.ImageIndex = 4
        Me.treShowAll.ImageList = Me.imglst_Node
        Me.treShowAll.LineColor = System.Drawing.Color.Black
        Me.treShowAll.SelectedImageIndex = 5
        Me.treShowAll.Size = New System.Drawing.Size(408, 272)
        '
        'ctxParameter
        '
        Me.ctxParameter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEdit, Me.cmnuEditGroupProperties, Me.MenuItem11, Me.cmnuDelete, Me.cmnuAdd, Me.MenuItem3, Me.cmnuMoveGroupUp, Me.cmnuMoveGroupDown, Me.cmnuSortGroup, Me.MenuItem7, Me.cmnuSetDefault, Me.cmnuSetLibrary, Me.MenuItem10, Me.cmnuShowPath, Me.cmnuViewFile, Me.MenuItem1, Me.cmnuReset, Me.cmnuExportToGEMS, Me.cmnuExportToAccess})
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
        Me.cmnuDelete.Text = "Delete Group"
        '
        'cmnuAdd
        '
        Me.cmnuAdd.Index = 4
        Me.cmnuAdd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddAsNew, Me.cmnuAddAsOld})
        Me.cmnuAdd.Text = "Add New Parameter"
        '
        'cmnuAddAsNew
        '
        Me.cmnuAddAsNew.Index = 0
        Me.cmnuAddAsNew.Text = "As New Parameter"
        '
        'cmnuAddAsOld
        '
        Me.cmnuAddAsOld.Index = 1
        Me.cmnuAddAsOld.Text = "From Other Parameter Group"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "-"
        '
        'cmnuMoveGroupUp
        '
        Me.cmnuMoveGroupUp.Index = 6
        Me.cmnuMoveGroupUp.Text = "Move Up"
        '
        'cmnuMoveGroupDown
        '
        Me.cmnuMoveGroupDown.Index = 7
        Me.cmnuMoveGroupDown.Text = "Move Down"
        '
        'cmnuSortGroup
        '
        Me.cmnuSortGroup.Index = 8
        Me.cmnuSortGroup.Text = "Sort by Group Name"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 9
        Me.MenuItem7.Text = "-"
        '
        'cmnuSetDefault
        '
        Me.cmnuSetDefault.Index = 10
        Me.cmnuSetDefault.Text = "Set As Default"
        '
        'cmnuSetLibrary
        '
        Me.cmnuSetLibrary.Index = 11
        Me.cmnuSetLibrary.Text = "Set As Library"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 12
        Me.MenuItem10.Text = "-"
        '
        'cmnuShowPath
        '
        Me.cmnuShowPath.Index = 13
        Me.cmnuShowPath.Text = "Path"
        '
        'cmnuViewFile
        '
        Me.cmnuViewFile.Index = 14
        Me.cmnuViewFile.Text = "View File"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 15
        Me.MenuItem1.Text = "-"
        '
        'cmnuReset
        '
        Me.cmnuReset.Index = 16
        Me.cmnuReset.Text = "Reset Delete Preferences"
        '
        'cmnuExportToGEMS
        '
        Me.cmnuExportToGEMS.Index = 17
        Me.cmnuExportToGEMS.Text = "Export to GEMS"
        '
        'cmnuExportToAccess
        '
        Me.cmnuExportToAccess.Index = 18
        Me.cmnuExportToAccess.Text = "Export to Access"
        '
        'ctxParameterMeta
        '
        Me.ctxParameterMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddNew, Me.MenuItem4, Me.cmnuRefreshAll, Me.cmnuCleanReset, Me.MenuItem5, Me.cmnuOpenMetaParameter, Me.MenuItem6, Me.cmnuShowPathMeta, Me.cmnuViewMetaFile})
        '
        'cmnuAddNew
        '
        Me.cmnuAddNew.Index = 0
        Me.cmnuAddNew.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenGroupTemplateAsXML, Me.cmnuLoadAccessTable, Me.cmnuLoadFromGEMS, Me.cmnuFromClipBoard, Me.MenuItem2, Me.cmnuCreateNewGroup})
        Me.cmnuAddNew.Text = "Add New Parameter Group"
        '
        'cmnuOpenGroupTemplateAsXML
        '
        Me.cmnuOpenGroupTemplateAsXML.Index = 0
        Me.cmnuOpenGroupTemplateAsXML.Text = "Load From XML File"
        '
        'cmnuLoadAccessTable
        '
        Me.cmnuLoadAccessTable.Index = 1
        Me.cmnuLoadAccessTable.Text = "Load From Access Table"
        '
        'cmnuLoadFromGEMS
        '
        Me.cmnuLoadFromGEMS.Index = 2
        Me.cmnuLoadFromGEMS.Text = "Import From GEMS"
        '
        'cmnuFromClipBoard
        '
        Me.cmnuFromClipBoard.Index = 3
        Me.cmnuFromClipBoard.Text = "Import From System Clipboard"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'cmnuCreateNewGroup
        '
        Me.cmnuCreateNewGroup.Index = 5
        Me.cmnuCreateNewGroup.Text = "Create New"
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
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'cmnuOpenMetaParameter
        '
        Me.cmnuOpenMetaParameter.Index = 5
        Me.cmnuOpenMetaParameter.Text = "Switch to a New Set of Groups"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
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
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(344, 282)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnOptions.TabIndex = 4
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxSingleItem
        '
        Me.ctxSingleItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditParameter, Me.cmnuDeleteParameter, Me.MenuItem8, Me.cmnuAlias, Me.cmnuCas, Me.cmnuSearch, Me.MenuItem9, Me.cmnuReset_Item})
        '
        'cmnuEditParameter
        '
        Me.cmnuEditParameter.Index = 0
        Me.cmnuEditParameter.Text = "Edit"
        '
        'cmnuDeleteParameter
        '
        Me.cmnuDeleteParameter.Index = 1
        Me.cmnuDeleteParameter.Text = "Delete"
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
        'cmnuCas
        '
        Me.cmnuCas.Index = 4
        Me.cmnuCas.Text = "Cas"
        '
        'cmnuSearch
        '
        Me.cmnuSearch.Index = 5
        Me.cmnuSearch.Text = "Search Knowledge base"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 6
        Me.MenuItem9.Text = "-"
        '
        'cmnuReset_Item
        '
        Me.cmnuReset_Item.Index = 7
        Me.cmnuReset_Item.Text = "Reset Delete Preferences"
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
        'btnShortcutParameter
        '
        Me.btnShortcutParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShortcutParameter.Image = CType(resources.GetObject("btnShortcutParameter.Image"), System.Drawing.Image)
        Me.btnShortcutParameter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShortcutParameter.Location = New System.Drawing.Point(10, 285)
        Me.btnShortcutParameter.Name = "btnShortcutParameter"
        Me.btnShortcutParameter.Size = New System.Drawing.Size(16, 16)
        Me.btnShortcutParameter.TabIndex = 47
        Me.btnShortcutParameter.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lnkAddNewParameter
        '
        Me.lnkAddNewParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkAddNewParameter.AutoSize = True
        Me.lnkAddNewParameter.Location = New System.Drawing.Point(38, 287)
        Me.lnkAddNewParameter.Name = "lnkAddNewParameter"
        Me.lnkAddNewParameter.Size = New System.Drawing.Size(123, 13)
        Me.lnkAddNewParameter.TabIndex = 46
        Me.lnkAddNewParameter.TabStop = True
        Me.lnkAddNewParameter.Text = "Create a New Parameter"
        Me.lnkAddNewParameter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmnuViewMetaFile
        '
        Me.cmnuViewMetaFile.Index = 8
        Me.cmnuViewMetaFile.Text = "View File"
        '
        'frmPanelParameter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 312)
        Me.Controls.Add(Me.btnShortcutParameter)
        Me.Controls.Add(Me.lnkAddNewParameter)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmPanelParameter"
        Me.ShowInTaskbar = False
        Me.Controls.SetChildIndex(Me.btnOptions, 0)
        Me.Controls.SetChildIndex(Me.treShowAll, 0)
        Me.Controls.SetChildIndex(Me.lnkAddNewParameter, 0)
        Me.Controls.SetChildIndex(Me.btnShortcutParameter, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    ''' <summary>
    ''' Holds the path of the group being worked on. The alias click handler sets it to the matched
    ''' group's path just before handing it to SaveParameterGroupSingle, so it reflects the last
    ''' alias rename, not the current tree selection.
    ''' </summary>
    Public Property SelectedGroupPath() As String
        Get
            Return m_SelectedGroupPath
        End Get
        Set(ByVal Value As String)
            m_SelectedGroupPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the panel from scratch on each load. The tree is reduced to one root, the delete
    ''' preferences are reset, the group meta is checked, the parameter lists are loaded and the
    ''' tree is filled from them. The parameter shortcuts are then loaded from the main window's
    ''' selected template path.
    ''' </summary>
    Private Sub frmPanelParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'this event was created for the new design
        'it is always raised when the panel is shown
        Try

            'this is just to add one node, while not loading the window
            treShowAll.Nodes.Clear()
            ' This single root is Nodes(0) in later code. The mouse and key handlers treat any
            ' node without a parent as this root.
            treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Parameter Groups")})

            ' Every load restores the delete preferences to asking before each group or item
            ' delete, so earlier choices do not carry over.
            blnAskBeforeDelete_Group = True
            blnAskBeforeDelete_Item = True
            blnDeleteAsFile = False
            blnDeleteOneList = True
            blnDeleteFromDataset = False
            aClipBoardWindows.Clear()

            ' If this check fails, the tree keeps only the root node and the parameter shortcuts
            ' are not loaded.
            If Not PreCheckParameterListMeta(False) Then Exit Sub

            ' AndAlso means the tree nodes are built only when the group list array loaded
            ' successfully. If either step fails, nothing is selected here, but the shortcuts
            ' below are still loaded.
            If PopulateParameterGroupListArray() AndAlso PopulateParameterTreeNodes() Then
                ' Selects the root's last child, which is the last group node. With no groups
                ' LastNode is Nothing, so the selection is cleared.
                treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode

            End If

            'On new panel design Pop Up Setup Wizard won't happen!!!... RefreshParameterShortcut is separated and called here
            'when the frmMydataMain is showing this panel, load the parameter shortcuts
            RefreshLoadParameterShortcut(frmMyDataMain.SelectedShortcutTemplatePath)

        Catch aex As Exception
            ' The error is shown and not rethrown, so the panel stays open with whatever nodes
            ' were already added.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Only a left click opens a menu, and the node's depth picks which one. Nothing or the root
    ''' gives the group-set menu, a group gives the group menu, and a parameter item gives the
    ''' single-item menu. Each menu opens at the click point in the button's coordinates.
    ''' </summary>
    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown

        Dim x, y As Integer
        Try
            btnOptions.Focus()
            If e.Button = MouseButtons.Left Then
                'Reset the seleted criteria
                If treShowAll.SelectedNode Is Nothing Then
                    ' With nothing selected the root is selected first, so the group-set menu
                    ' opened next acts on the root.
                    treShowAll.SelectedNode = treShowAll.Nodes(0)
                    x = e.X
                    y = e.Y
                    ' The group-set menu opens at the exact click point. The other two menus are
                    ' shifted by one pixel.
                    ctxParameterMeta.Show(btnOptions, New Point(x, y))
                    Exit Sub


                ElseIf treShowAll.SelectedNode.Parent Is Nothing Then
                    x = e.X
                    y = e.Y
                    ctxParameterMeta.Show(btnOptions, New Point(x, y))
                    Exit Sub

                Else
                    ' Groups are recognised by the text of their parent. A node whose parent is
                    ' captioned "Parameter Groups" gets the group menu, and any deeper node gets
                    ' the single-item menu. Changing the root caption set in Load would break this
                    ' test.
                    Select Case treShowAll.SelectedNode.Parent.Text
                        Case "Parameter Groups"
                            x = e.X
                            y = e.Y
                            ' For example, a click at (10, 5) on the button opens the group menu
                            ' at (11, 6).
                            ctxParameter.Show(btnOptions, New Point(x + 1, y + 1))

                        Case Else
                            x = e.X
                            y = e.Y
                            ' Showing this menu raises ctxSingleItem_Popup, which rebuilds the
                            ' alias and CAS submenus for the selected item before the user sees
                            ' them.
                            ctxSingleItem.Show(btnOptions, New Point(x + 1, y + 1))
                            Exit Sub
                    End Select
                End If
            End If

        Catch aex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Keyboard deletes skip an empty selection and the root. A group or an item is then removed
    ''' through the same routines the context menus use, including their confirmation rules.
    ''' </summary>
    Private Sub treShowAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treShowAll.KeyDown
        Try
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

            ' D deletes as well as Delete and Backspace, so typing D on a selected node removes it
            ' unless its label is being edited.
            If e.KeyCode = Keys.D _
            Or e.KeyCode = Keys.Back _
            Or e.KeyCode = Keys.Delete Then

                'DELETE SELECTION
                If treShowAll.SelectedNode.IsEditing Then
                    ' While a label is in edit mode these keys belong to the edit box, so nothing
                    ' is deleted.
                    GoTo NoDelete
                Else
                    ' Children of the root are groups and anything deeper is a parameter item. The
                    ' root itself was excluded above, so it can never be deleted by key.
                    If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                        'if the selected node is a group
                        'DELETE WITH OPTION

                        DeleteParameterGroup()

                    Else
                        'if the selected node is an item
                        'DELETE WITHOUT OPTION
                        DeleteParameterItem()
                    End If
                End If

' The editing branch jumps here, past both deletes. Either way, control leaves through the End If.
NoDelete:
            End If

        Catch aex As Exception
            ' Errors from either delete routine that escape their own handlers are reported here.
            ' The key press is not passed on.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

End Class
End Namespace

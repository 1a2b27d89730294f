' Manages the regulation (limits) files shown in a three-level tree. The tree has a fixed
' "Regulations" root, one child per limits file entry read from the project's meta template, and
' one grandchild per limits item read from that file. The private list aLimitsFileListMeta is the
' working copy of the meta entries, and the file nodes are built from it in the same order, so
' handlers use a file node's Index as a list position. Menu, key and label-edit handlers change
' that list, write it back with SaveLimitsGroupMeta and rebuild the tree with RefreshList. Most of
' these changes also notify the query window with SendSignalToQueryWindowWithLimitsChanged. File
' nodes carry their file path in Tag and item nodes carry their limit value.
Option Explicit On 

Imports System.IO
Imports EltaTix

Namespace EPIPHINY
Public Class frmPanelLimits
    Inherits EPIPHINY.SYS_frmPanelWithTreeView

#Region " Form Features "

    ''' <summary>
    ''' Working copy of the meta entries, holding clsLimitsFile objects. Its order is the order of
    ''' the file nodes under the root, which is what lets handlers use a node's Index as a position
    ''' here. Any change to its order or count has to be saved and followed by RefreshList to keep
    ''' the list and the tree aligned.
    ''' </summary>
    Private aLimitsFileListMeta As New ArrayList
    ''' <summary>
    ''' When True, DeleteLimitsFileList shows the confirm dialog; when False the delete goes ahead
    ''' without asking. It is set True on load and by the reset menu item, and is otherwise taken
    ''' from the dialog's AskAgain after a confirmed delete.
    ''' </summary>
    Public blnAskBeforeDelete As Boolean
    ''' <summary>
    ''' When True, a confirmed delete also removes the limits file from disk, not just its meta
    ''' entry. It starts False, is set True by the reset menu item, and is otherwise taken from the
    ''' confirm dialog.
    ''' </summary>
    Public blnDeleteAsFile As Boolean

    ''' <summary>
    ''' Asking before delete is switched on before the tree is first built, so the first delete
    ''' after the form loads always shows the confirm dialog.
    ''' </summary>
    Private Sub frmPanelLimits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.blnAskBeforeDelete = True
        PopulateTreeNode()
    End Sub

#End Region

#Region " Initialization of Tree "

    ''' <summary>
    ''' This is to load all trees. Here it is to load the limits properties tree.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function PopulateTreeNode() As Boolean
        ' Full rebuild: all nodes are dropped, the root is recreated, the meta entries are read
        ' from the template into the list, and the file and item nodes are built from them.
        ' Returns False if either step fails, which cmnuResetMeta_Click uses to fall back to the
        ' previous template.
        Try
            treShowAll.Nodes.Clear()
            ' The root is the only top-level node. Other handlers tell root, file and item nodes
            ' apart by how many Parent links a node has.
            treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Regulations")})

            ' OrElse skips building nodes when reading the meta fails, so the tree then holds only
            ' the root.
            If ReadLimitsMetaAndAutoClean(MyProject.MetaLimitsTemplate, aLimitsFileListMeta, "") = False _
                    OrElse PopulateLimitsItemAndTreeNodes() = False Then
                Return False
            End If

            ' Selects the last file node. With no files, LastNode is Nothing and the selection is
            ' cleared.
            treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds one node per meta entry under the root, in list order, tagged with its file path. If
    ''' the file exists and PopulateSingleLimitsFile succeeds, each of its items becomes a child
    ''' whose text is the item's ToString and whose Tag is its LimitsValue. A missing or unreadable
    ''' file still gets its node, without children, so node indexes stay in step with the list. It
    ''' only adds nodes; its callers clear them first.
    ''' </summary>
    Private Function PopulateLimitsItemAndTreeNodes() As Boolean
        Dim i As Integer, j As Integer
        Dim strLimitsFileName As String
        Dim aLimitsItem As ArrayList
        Try
            If aLimitsFileListMeta.Count > 0 Then
                strLimitsFileName = ""
                ' One item list is shared by every file in the loop and handed to
                ' PopulateSingleLimitsFile for each of them.
                aLimitsItem = New ArrayList
                For i = 0 To aLimitsFileListMeta.Count - 1
                    treShowAll.Nodes(0).Nodes.Add(aLimitsFileListMeta(i).LimitsFileName.ToString)
                    strLimitsFileName = aLimitsFileListMeta(i).LimitsFilePath
                    treShowAll.Nodes(0).LastNode.Tag = strLimitsFileName.ToString

                    If System.IO.File.Exists(strLimitsFileName) _
                            AndAlso PopulateSingleLimitsFile(strLimitsFileName, aLimitsItem) Then
                        For j = 0 To aLimitsItem.Count - 1
                            treShowAll.Nodes(0).LastNode.Nodes.Add(aLimitsItem(j).ToString)
                            treShowAll.Nodes(0).LastNode.LastNode.Tag = aLimitsItem(j).LimitsValue.ToString
                        Next
                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show("Limits group list XML file error." & vbCrLf & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' To populate the first level nodes onto the tree
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RefreshList() As Boolean
        ' Rebuilds the file and item nodes from the in-memory meta list without re-reading the
        ' template, then tries to reselect the node that was selected before, matched by FullPath.
        ' If nothing was selected beforehand, the last file node is selected, or the root when
        ' there are no files.
        Try
            Dim strCurrentNodePath As String
            If treShowAll.SelectedNode Is Nothing Then
                strCurrentNodePath = ""
            Else
                strCurrentNodePath = treShowAll.SelectedNode.FullPath
            End If

            treShowAll.Nodes(0).Nodes.Clear()
            PopulateLimitsItemAndTreeNodes()

            If Len(strCurrentNodePath) = 0 Then
                If treShowAll.Nodes(0).LastNode Is Nothing Then
                    treShowAll.SelectedNode = treShowAll.Nodes(0)
                Else
                    treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                End If
            Else
                Dim intIndex As Integer
                ' Strips the leading "Regulations\" (the root text plus one separator, since Mid
                ' is 1-based) and looks for another separator to tell an item path from a file
                ' path. For "Regulations\Water\Arsenic" the rest is "Water\Arsenic" with the
                ' separator at 6, so item nodes are searched. For "Regulations\Water" the rest is
                ' "Water", InStr gives 0, and only file nodes are searched. With the root selected
                ' the rest is empty, so no file path matches.
                intIndex = InStr(Mid(strCurrentNodePath, Len("Regulations") + 2), "\", CompareMethod.Text)
                If intIndex > 1 Then
                    Dim i As Integer, j As Integer, intMax As Integer
                    For i = 0 To treShowAll.Nodes(0).GetNodeCount(False) - 1
                        intMax = treShowAll.Nodes(0).Nodes(i).GetNodeCount(False) - 1
                        For j = 0 To intMax
                            ' Exit For leaves only the inner loop, and the outer loop goes on
                            ' checking the remaining files. If no path matches, no node is
                            ' selected here.
                            If treShowAll.Nodes(0).Nodes(i).Nodes(j).FullPath = strCurrentNodePath Then
                                treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(i).Nodes(j)
                                Exit For
                            End If
                        Next
                    Next
                Else
                    Dim i As Integer
                    For i = 0 To treShowAll.Nodes(0).GetNodeCount(False) - 1
                        If treShowAll.Nodes(0).Nodes(i).FullPath = strCurrentNodePath Then
                            treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(i)
                            Exit For
                        End If
                    Next
                End If
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


#End Region

#Region " Mouse/Key Down in TreeView/Button "

    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Try
            btnOptions.Focus()
            If e.Button = MouseButtons.Left Then
                ' The menu opens only when a non-root node is selected. For an item node its
                ' limits file node is selected first, so the menu acts on the item's file.
                If treShowAll.SelectedNode Is Nothing Then Exit Sub
                If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
                If treShowAll.SelectedNode.Parent.Parent IsNot Nothing Then treShowAll.SelectedNode = treShowAll.SelectedNode.Parent
                Dim X As Integer, Y As Integer
                X = e.X : Y = e.Y
                ctxLimitsFile.Show(btnOptions, New Point(X + 1, Y + 1))
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub treShowAll_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treShowAll.KeyDown
        Try
            ' Keys are ignored when nothing is selected, on the root, and while a label is being
            ' edited, so typing in the edit box never deletes a regulation.
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.IsEditing = True Then Exit Sub

            ' D, Backspace and Delete all delete, but only on a file node; item nodes are left
            ' alone.
            If e.KeyCode = Keys.D OrElse e.KeyCode = Keys.Back OrElse e.KeyCode = Keys.Delete Then
                If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                    DeleteLimitsFileList()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub treShowAll_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treShowAll.AfterLabelEdit
        Try
            ' A Nothing label means the edit ended without a change, so the node is only taken out
            ' of edit mode. A blank label is rejected and editing restarts on the same node.
            If e.Label Is Nothing = False Then
                If Len(e.Label) = 0 Then
                    e.CancelEdit = True
                    MessageBox.Show("Invalid name." & Chr(13) + "The name cannot be blank", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Node.BeginEdit()
                    Exit Sub
                Else
                    Dim strOldPath As String
                    strOldPath = e.Node.Text

                    Dim strFullPathofNodeInEdit As String
                    strFullPathofNodeInEdit = e.Node.Tag.ToString

                    Dim strNewPath As String
                    strNewPath = e.Label

                    Dim intLimitsNodeIndex As Integer
                    ' LabelEdit is switched on only for file nodes (see treShowAll_MouseDown), so
                    ' the edited node's Index is its position in aLimitsFileListMeta. Only the
                    ' display name changes; the path in Tag and the file on disk stay as they are.
                    intLimitsNodeIndex = e.Node.Index

                    ' The entry is changed before the save. If SaveLimitsGroupMeta returns False,
                    ' the tree keeps the edited label without a refresh.
                    aLimitsFileListMeta(intLimitsNodeIndex).LimitsFileName = strNewPath
                    aLimitsFileListMeta(intLimitsNodeIndex).LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                    aLimitsFileListMeta(intLimitsNodeIndex).LastModifiedOn = Now()

                    If SaveLimitsGroupMeta(aLimitsFileListMeta, False, MyProject.MetaLimitsTemplate) Then
                        RefreshList()
                    End If
                End If
            Else
                e.Node.EndEdit(False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only item nodes, two levels below the root, open the limits editor on double-click.
    ''' EditLimits then opens the item's parent file at that item.
    ''' </summary>
    Private Sub treShowAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treShowAll.DoubleClick
        Try
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.Parent.Parent Is Nothing Then Exit Sub
            EditLimits()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub treShowAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treShowAll.MouseDown
        Try
            treShowAll.Focus()
            ' Selection follows the mouse for either button, so context menus and their handlers
            ' act on the clicked node. Clicking empty space clears the selection and nothing else
            ' happens.
            treShowAll.SelectedNode = treShowAll.GetNodeAt(e.X, e.Y)

            If treShowAll.SelectedNode Is Nothing Then Exit Sub

            If e.Button = MouseButtons.Right Then
                Dim intX As Integer, intY As Integer
                ' The menu is placed one pixel beyond the bottom-right corner of the clicked
                ' node's label, not at the cursor.
                intX = treShowAll.SelectedNode.Bounds.X + treShowAll.SelectedNode.Bounds.Width
                intY = treShowAll.SelectedNode.Bounds.Y + treShowAll.SelectedNode.Bounds.Height

                ' The node's depth chooses the menu: the root gets the meta-template menu, a file
                ' node the file menu, and an item node the item menu.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    ctxLimitsMetaFile.Show(treShowAll, New Point(intX + 1, intY + 1))
                ElseIf treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                    ctxLimitsFile.Show(treShowAll, New Point(intX + 1, intY + 1))
                Else
                    ctxLimitsItem.Show(treShowAll, New Point(intX + 1, intY + 1))
                End If

            ElseIf e.Button = MouseButtons.Left Then
                ' Label editing is enabled only for file nodes. treShowAll_AfterLabelEdit relies
                ' on this when it treats the edited node's Index as a list position.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    treShowAll.LabelEdit = False
                ElseIf treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                    treShowAll.LabelEdit = True
                Else
                    treShowAll.LabelEdit = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region " Menu Item Clicked "

#Region " Limits Meta "

    Private Sub cmnuFullePathRoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFullePathRoot.Click
        Try
            If MyProject.MetaLimitsTemplate Is Nothing Then Exit Sub
            If Len(MyProject.MetaLimitsTemplate) = 0 Then Exit Sub
            If System.IO.File.Exists(MyProject.MetaLimitsTemplate) = False Then Exit Sub

            Dim strToBeLoaded As String
            strToBeLoaded = "File://" & MyProject.MetaLimitsTemplate
            System.Diagnostics.Process.Start(strToBeLoaded)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuMetaFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMetaFolder.Click
        Try
            Dim strFolderPath As String
            ' Opens the folder that holds the meta template through the shell. Errors, such as a
            ' malformed path, are reported by the catch block.
            strFolderPath = System.IO.Path.GetDirectoryName(MyProject.MetaLimitsTemplate)
            System.Diagnostics.Process.Start(strFolderPath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' To repopulate the root node for info refreshing purpose
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmnuRefreshRoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefreshRoot.Click
        RefreshList()
    End Sub

    Private Sub ctxLimitsMetaFile_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxLimitsMetaFile.Popup
        Try
            ' Labels the two menu items with the template's folder and full path just before the
            ' menu shows. Any error, for example from GetDirectoryName, is ignored and leaves the
            ' previous texts.
            cmnuMetaFolder.Text = System.IO.Path.GetDirectoryName(MyProject.MetaLimitsTemplate)
            cmnuFullePathRoot.Text = MyProject.MetaLimitsTemplate
        Catch ex As Exception

        End Try
    End Sub


    Private Sub cmnuCreateAsNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCreateAsNew.Click
        CreateLimitsAsNew()
    End Sub

    Private Sub cmnuLoadXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLoadXML.Click
        LoadLimitsFromXMLFile()
    End Sub

    Private Sub cmnuResetMeta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetMeta.Click
        ' Switches the project to another meta template. The new path is tried with a full
        ' rebuild. If that fails, the old path is restored, the tree is rebuilt from it, and the
        ' project is not saved. Only on success is the project saved and the query window told.
        Try
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLimits)
                .Title = "Open a Regulation/Limits Meta Template file"
                .Filter = "Regulation/Limits Meta Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
            Dim strOldValue As String
            strOldValue = MyProject.MetaLimitsTemplate

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            MyProject.MetaLimitsTemplate = OpenFileDialog1.FileName

            If PopulateTreeNode() = False Then
                MyProject.MetaLimitsTemplate = strOldValue
                PopulateTreeNode()
                Exit Sub
            End If

            '  if everything is confirmed OK here, then save this project and send out corresponding signals
            MyProject.SaveEpiphinyProjectTemplate()
            SendSignalToQueryWindowWithLimitsChanged()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuViewMetaFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewMetaFile.Click
        Try
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            ' Acts only when the root is selected.
            If treShowAll.SelectedNode.Parent Is Nothing = False Then Exit Sub

            Dim strMetaLimitsXML As String
            strMetaLimitsXML = MyProject.MetaLimitsTemplate

            Dim strMetaLimitsHetml As String
            strMetaLimitsHetml = ""

            ' The converter takes the template path and fills the third argument with the path of
            ' the HTML it wrote, which is then opened through the shell. Nothing opens if it
            ' returns False.
            If ConvertMetaLimitsXMLtoSimpleHTML(strMetaLimitsXML, "", strMetaLimitsHetml) Then
                strMetaLimitsHetml = "File://" & strMetaLimitsHetml
                System.Diagnostics.Process.Start(strMetaLimitsHetml)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub ctxLimitsItem_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxLimitsItem.Popup
        Try
            ' An item node's Tag holds the limit value set in PopulateLimitsItemAndTreeNodes, and
            ' a missing Tag is shown as not assigned. Errors here, such as having no node
            ' selected, are ignored.
            If treShowAll.SelectedNode.Tag Is Nothing Then
                cmnuLimitValue.Text = "Limit Value: " & "not assigned"
            Else
                cmnuLimitValue.Text = "Limit Value: " & treShowAll.SelectedNode.Tag.ToString
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' To show the full path of a file or a folder
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctxLimitsFile_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxLimitsFile.Popup
        Try
            ' The menu opens on file nodes, which show their own path and folder.
            If treShowAll.SelectedNode.Parent Is Nothing Then
                cmnuViewPath.Text = MyProject.MetaLimitsTemplate
            ElseIf treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                cmnuViewPath.Text = treShowAll.SelectedNode.Tag.ToString
                cmnuViewFolder.Text = System.IO.Path.GetDirectoryName(treShowAll.SelectedNode.Tag.ToString)
            Else
                cmnuViewPath.Text = treShowAll.SelectedNode.Parent.Tag.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuEditAllItemsInOneGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditAllItemsInOneGroup.Click
        EditLimits()
    End Sub

    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditLimitsFileProperties.Click
        EditLimitsFileProperties()
    End Sub

    ''' <summary>
    ''' Adds an existing regulation file to the meta list. The chosen file is rejected if any entry
    ''' already has the same path, compared without case, or if PopulateSingleLimitsFile cannot read
    ''' it. The new entry is named after the file name without its extension, so "Water.xml" becomes
    ''' "Water".
    ''' </summary>
    Private Sub LoadLimitsFromXMLFile()
        Try

            Dim strNewGroupPath As String
            strNewGroupPath = ""

            If AddNewLimitsFileList(False, strNewGroupPath) = False Then Exit Sub

            Dim i As Integer
            For i = 0 To aLimitsFileListMeta.Count - 1
                If strNewGroupPath.ToLower = aLimitsFileListMeta(i).LimitsFilePath.ToString.ToLower Then
                    MessageBox.Show("There is already a regulation using this file.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next

            Dim aLimitsItem As New ArrayList
            If PopulateSingleLimitsFile(strNewGroupPath, aLimitsItem) = False Then Exit Sub

            Dim strNewLimitsFile As String
            strNewLimitsFile = System.IO.Path.GetFileNameWithoutExtension(strNewGroupPath)
            ' The node added here is temporary when the save succeeds. RefreshList then clears all
            ' file nodes and rebuilds them from the list, where the new entry is last, and the
            ' last node is reselected.
            treShowAll.Nodes(0).Nodes.Add(strNewLimitsFile)

            treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            treShowAll.SelectedNode.Tag = strNewGroupPath

            Dim aNewLimitFile As New clsLimitsFile(strNewLimitsFile, strNewGroupPath)
            aNewLimitFile.IssuedDate = Now()
            aNewLimitFile.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            aNewLimitFile.LastModifiedOn = Now()
            aNewLimitFile.Comments = ""

            aLimitsFileListMeta.Add(aNewLimitFile)
            If SaveLimitsGroupMeta(aLimitsFileListMeta, False, MyProject.MetaLimitsTemplate) Then
                RefreshList()
                treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            End If

            ' The query window is signalled whether or not the save succeeded.
            SendSignalToQueryWindowWithLimitsChanged()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new regulation file from the limits template at a path chosen in a save dialog. It
    ''' adds the file to the meta list as "New Regulation", saves the list, and opens the editor on
    ''' it. Because the new file node is selected when EditLimits runs, the editor gets item
    ''' position -1.
    ''' </summary>
    Private Sub CreateLimitsAsNew()
        Try
            Dim strNewGroupPath As String
            strNewGroupPath = ""
            Dim strNewGroupName As String
            strNewGroupName = "New Regulation"

            If AddNewLimitsFileList(True, strNewGroupPath) = False Then Exit Sub

            treShowAll.Nodes(0).Nodes.Add(strNewGroupName)
            treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            treShowAll.SelectedNode.Tag = strNewGroupPath

            Dim aNewLimitsGroup As New clsLimitsFile(strNewGroupName, strNewGroupPath)
            aNewLimitsGroup.IssuedDate = Now()
            aNewLimitsGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            aNewLimitsGroup.LastModifiedOn = Now()
            aNewLimitsGroup.Comments = ""

            aLimitsFileListMeta.Add(aNewLimitsGroup)

            ' If the meta save fails, the entry stays in the list and the temporary node stays in
            ' the tree, but no refresh or editor follows.
            If SaveLimitsGroupMeta(aLimitsFileListMeta, False, MyProject.MetaLimitsTemplate) = False Then Exit Sub

            RefreshList()
            treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            EditLimits()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click
        DeleteLimitsFileList()
    End Sub

    Private Sub cmnuReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReset.Click
        ' Restores both delete preferences: the confirm dialog shows again, and confirmed deletes
        ' remove the file from disk.
        Me.blnAskBeforeDelete = True
        Me.blnDeleteAsFile = True
    End Sub

    Private Sub cmnuMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMoveUp.Click
        ' Moves the selected file entry one place up. For index 2, a copy of entry 2 is inserted
        ' at 1, which shifts the old entries 1 and 2 to positions 2 and 3. RemoveAt(3) then drops
        ' the old entry 2, leaving the copy before the former entry 1. The top entry stays where
        ' it is. The selected node's Index is used as the list position.
        Try
            Dim intSelectedIndex As Integer
            intSelectedIndex = treShowAll.SelectedNode.Index
            If intSelectedIndex = 0 Then Exit Sub

            Dim aTempLimitsFile As New clsLimitsFile
            aTempLimitsFile.CopyLimistFilePropertiesFrom(aLimitsFileListMeta(intSelectedIndex))

            aLimitsFileListMeta.Insert(intSelectedIndex - 1, aTempLimitsFile)
            aLimitsFileListMeta.RemoveAt(intSelectedIndex + 1)
            If SaveLimitsGroupMeta(aLimitsFileListMeta, False, MyProject.MetaLimitsTemplate) Then
                RefreshList()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMoveDown.Click
        ' Moves the selected entry down by moving the next one up. For index 1, a copy of entry 2
        ' goes in at 1, the old entries 1 and 2 shift to 2 and 3, and RemoveAt(3) drops the old
        ' entry 2. The last entry stays where it is.
        Try
            Dim intSelectedIndex As Integer, intIndexToBeCopied As Integer
            intSelectedIndex = treShowAll.SelectedNode.Index
            If intSelectedIndex = aLimitsFileListMeta.Count - 1 Then Exit Sub

            Dim aTempLimitsFile As New clsLimitsFile
            intIndexToBeCopied = intSelectedIndex + 1
            aTempLimitsFile.CopyLimistFilePropertiesFrom(aLimitsFileListMeta(intIndexToBeCopied))

            aLimitsFileListMeta.Insert(intSelectedIndex, aTempLimitsFile)
            aLimitsFileListMeta.RemoveAt(intIndexToBeCopied + 1)
            If SaveLimitsGroupMeta(aLimitsFileListMeta, False, MyProject.MetaLimitsTemplate) Then
                RefreshList()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSort.Click
        Try
            ' Orders the entries by name without case, using clsLimitsFileComparer. ArrayList.Sort
            ' is not stable, so entries with the same name may end up in any order.
            Dim comparer As New clsLimitsFileComparer
            aLimitsFileListMeta.Sort(comparer)
            If SaveLimitsGroupMeta(aLimitsFileListMeta, False, MyProject.MetaLimitsTemplate) Then
                RefreshList()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSearchWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSearchWeb.Click
        Try
            Dim strSearchFilter As String
            ' Builds a web search URL from the node text, escaped so that spaces and symbols
            ' survive: "Total Lead" becomes "Total%20Lead". The shell opens the URL in the default
            ' browser.
            strSearchFilter = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(treShowAll.SelectedNode.Text)
            System.Diagnostics.Process.Start(strSearchFilter)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSearchNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSearchNet.Click
        Try
            Dim strSearchFilter As String
            ' Runs the same search as cmnuSearchWeb_Click, from the other menu item.
            strSearchFilter = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(treShowAll.SelectedNode.Text)
            System.Diagnostics.Process.Start(strSearchFilter)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuViewPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewPath.Click
        Try
            Dim strToBeLoaded As String
            ' Opens the selected node's Tag through the shell. For a file node, the Tag is its
            ' limits file path.
            strToBeLoaded = "File://" & treShowAll.SelectedNode.Tag.ToString
            System.Diagnostics.Process.Start(strToBeLoaded)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuViewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewFolder.Click
        Try
            Dim strFolderPath As String
            ' Opens the folder of the selected node's Tag path through the shell.
            strFolderPath = System.IO.Path.GetDirectoryName(treShowAll.SelectedNode.Tag.ToString)
            System.Diagnostics.Process.Start(strFolderPath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This is to load limits group from GEMS. 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    '''     1) A new Browse window will be prompted and ask user to select a GEMS project.
    '''     2) All the Limits group tables (LMLG) will be shown in the listbox
    '''     3) User is allowed to select to load only a few or ALL limits groups from GEMS
    ''' </remarks>
    Private Sub cmnuLoadFromGEMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLoadFromGEMS.Click
        Try
            '   select the path, if not already has
            modSystem.ResetCurrentDirectory_AfterFileReturned(MyProject.ProjectCurrentSelectedDB, False)

            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLocation)
                .Title = "Open a GEMS dataset"
                .Filter = "Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
            modSystem.ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            Dim strNewGemsPath As String
            strNewGemsPath = OpenFileDialog1.FileName

            ' The import form is given the chosen dataset and a fixed set of option flags, then
            ' shown modally. This handler reads only AskBeforeClose back from it.
            Dim frmNew As New frmModule_OldGEMS_Step1
            frmNew.SelectedDatasetPath = strNewGemsPath
            frmNew.AppendDataSet = False
            frmNew.CopyAsNewDataSet = False
            frmNew.LinkAsNewDataSet = False
            frmNew.SkipMakingAutoGroupFromTDATA = True
            frmNew.OpenDirectly = True
            frmNew.WorkingTabIndex = 2
            frmNew.ShowDialog()
            ' AskBeforeClose set to False is taken as a completed load. Only then is the tree
            ' rebuilt from the meta file, which the load has written, and the event logged.
            If frmNew.AskBeforeClose = False Then
                PopulateTreeNode()

                '   insert the log for this event
                Dim aLogItem As New clsLogItem
                aLogItem.LogType = "Regulation/Limits Management"
                aLogItem.LogEvent = "Limits Groups are loaded from GEMS: " & strNewGemsPath
                InsertLogItem(aLogItem)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSaveAsPGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveAsPGroup.Click
        ' Exports the selected limits file's items as a new parameter group template. Each item
        ' gives one parameter with its name, CAS number and unit, and its medium converted by
        ' cMediumType. The group file is written and added to the parameter meta template, and
        ' parameter listeners are signalled.
        Try
            ' configure the SaveFileDialog
            With SaveFileDialog1
                .InitialDirectory = modSystem.GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaParameter)
                .Title = "Save as a Parameter Group template file"
                .Filter = "Parameter Group Template File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub

            '  return to call for a full path after a send-off call to SaveFileDialog
            Dim strSavePath As String
            strSavePath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            '   reset the new folder as current if it has not already been done
            modSystem.ResetCurrentDirectory_AfterFileReturned(strSavePath, False)

            Dim intIndex As Integer
            ' The selected node's Index is used as the position in aLimitsFileListMeta.
            intIndex = treShowAll.SelectedNode.Index

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '  will return all limits item inside
            Dim aLimitsItem As ArrayList
            Dim strFilePath As String
            strFilePath = aLimitsFileListMeta(intIndex).LimitsFilePath

            aLimitsItem = New ArrayList
            If PopulateSingleLimitsFile(strFilePath, aLimitsItem) = False Then Exit Sub

            '   convert Limits items into Parameter items
            Dim aParameterList As New ArrayList
            aParameterList.Clear()
            Dim i As Integer
            For i = 0 To aLimitsItem.Count - 1
                Dim aParameter As New clsParameter
                Dim aLimitsItem1 As New clsLimitsItem
                aLimitsItem1 = CType(aLimitsItem(i), clsLimitsItem)
                aParameter.ParameterName = aLimitsItem1.ParameterName
                aParameter.CasNum = aLimitsItem1.ParameterCas
                aParameter.Unit = aLimitsItem1.LimitsUnit
                aParameter.Medium = aParameter.cMediumType(aLimitsItem1.LimitsMedium)

                aParameterList.Add(aParameter)
            Next

            ' A file with no items writes nothing: no group file, no meta entry and no signal.
            If aParameterList.Count = 0 Then Exit Sub

            '   populate a parameter group file
            Dim aNewParameterGroup As New clsGeneralGroup
            aNewParameterGroup.GroupListName = System.IO.Path.GetFileNameWithoutExtension(strSavePath)
            aNewParameterGroup.GroupListPath = strSavePath
            aNewParameterGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
            aNewParameterGroup.GroupDescription = "Based on Limits file: " & strFilePath
            aNewParameterGroup.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            aNewParameterGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            aNewParameterGroup.CreatedOn = Now()
            aNewParameterGroup.LastModifiedOn = Now()

            ' Only the message board depends on this save's result; the meta insert below runs
            ' either way.
            If SaveParameterGroupSingle(aParameterList, True, strSavePath, aNewParameterGroup, False) = True Then
                '   update the message board
                modSystem.frmMyDataMain.InsertMessage("New parameter group is added: " & strSavePath, False)
            End If

            If InsertAndSaveSingleGroupListToMeta("ParameterListMeta", aNewParameterGroup, MyProject.MetaParameterTemplate) = True Then
                '   send out the signal
                SendSignal_WhenParameterChanges()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region " Limits File Group "
    Private Sub EditLimitsFileProperties()
        ' Edits the selected file entry's properties in a dialog that works on a copy, so
        ' cancelling or changing nothing leaves the list untouched. Otherwise the copy is written
        ' back and the meta list is saved.
        Try
            Dim intSeletedIndex As Integer
            intSeletedIndex = treShowAll.SelectedNode.Index

            Dim frmNew As New frmEditLimitsFileProperties
            frmNew.SelectedLimitsFile.CopyLimistFilePropertiesFrom(aLimitsFileListMeta(intSeletedIndex))

            frmNew.ShowDialog()
            If frmNew.UserCanceled Then Exit Sub

            If frmNew.PropertyChanged = False Then Exit Sub

            Dim blnNameChanged As Boolean
            blnNameChanged = False
            ' The names are compared without case, so changing "water" to "Water" does not count
            ' as a rename. Only a real rename triggers the tree refresh and the query signal;
            ' other property changes are saved without either.
            If aLimitsFileListMeta(intSeletedIndex).LimitsFileName.ToLower <> frmNew.SelectedLimitsFile.LimitsFileName.ToLower Then
                blnNameChanged = True
            End If

            aLimitsFileListMeta(intSeletedIndex).CopyLimistFilePropertiesFrom(frmNew.SelectedLimitsFile)
            SaveLimitsGroupMeta(aLimitsFileListMeta, False, MyProject.MetaLimitsTemplate)
            If blnNameChanged Then
                RefreshList()
                SendSignalToQueryWindowWithLimitsChanged()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' To enter the interface to customize the value of selected Limits Item
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EditLimits()
        Try
            Dim blnNameChanged As Boolean
            Dim frmNew As New frmEditLimits

            Dim intLimitsFileSelected As Integer, intItemSelected As Integer
            ' A file node opens the editor on the whole file with item position -1. An item node
            ' opens it on its parent file, at the item's own index.
            If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                intLimitsFileSelected = treShowAll.SelectedNode.Index
                intItemSelected = -1
            Else
                intLimitsFileSelected = treShowAll.SelectedNode.Parent.Index
                intItemSelected = treShowAll.SelectedNode.Index
            End If

            frmNew.EditingItemPosition = intItemSelected

            ' The editor gets a copy of the entry, so the meta list changes only through the
            ' write-back below.
            frmNew.SelectedLimitsFile.CopyLimistFilePropertiesFrom(aLimitsFileListMeta(intLimitsFileSelected))
            frmNew.ShowDialog()

            If frmNew.SaveUpdated Then
                blnNameChanged = False
                Dim aLimitsFile As New clsLimitsFile
                aLimitsFile.CopyLimistFilePropertiesFrom(frmNew.SelectedLimitsFile)

                '   this is to do the clean-up of major medium change
                If modGroup.AutoCheckMajorMedium(aLimitsFile, blnNameChanged) Then
                    If blnNameChanged Then
                        aLimitsFileListMeta(intLimitsFileSelected).CopyLimistFilePropertiesFrom(aLimitsFile)
                        modGroup.SaveLimitsGroupMeta(aLimitsFileListMeta, False, MyProject.MetaLimitsTemplate)
                    End If
                End If

                RefreshList()
                SendSignalToQueryWindowWithLimitsChanged()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deleting a Limits File from group will be allowed on next levels
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteLimitsFileList()
        Try
            ' ConfirmedDelete is preset to True so that, when asking is switched off and the
            ' dialog is not shown, the delete counts as confirmed. DeleteAsFile is preset from the
            ' last choice.
            Dim aDeleteGroupTest As New frmConfirmDelete
            aDeleteGroupTest.ConfirmedDelete = True

            aDeleteGroupTest.WorkingOn = "Delete regulation (Limits): " & treShowAll.SelectedNode.Text
            aDeleteGroupTest.Source = " from regulation base."

            aDeleteGroupTest.DeleteAsFile = blnDeleteAsFile
            If Me.blnAskBeforeDelete = True Then
                aDeleteGroupTest.ShowDialog()
            End If

            If aDeleteGroupTest.ConfirmedDelete Then
                ' The dialog's choices are kept for later deletes, so clearing AskAgain stops
                ' further prompts until the reset menu item runs or the form loads again.
                Me.blnAskBeforeDelete = aDeleteGroupTest.AskAgain
                Me.blnDeleteAsFile = aDeleteGroupTest.DeleteAsFile
            Else
                Exit Sub
            End If

            Dim strNameOfFileinEdit As String, strFullPathofFileinEdit As String, intIndex As Integer
            strNameOfFileinEdit = treShowAll.SelectedNode.Text
            strFullPathofFileinEdit = treShowAll.SelectedNode.Tag.ToString
            intIndex = -1

            If blnDeleteAsFile Then
                ' Removing the file from disk has its own error handling, so a failed delete is
                ' reported but the meta entry is still removed below.
                Try
                    If System.IO.File.Exists(strFullPathofFileinEdit) Then
                        System.IO.File.Delete(strFullPathofFileinEdit)
                    End If
                Catch ex As Exception
                    MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            Dim i As Integer
            ' The entry is matched by both name and path. There is no Exit For, so the last
            ' matching entry is the one removed. If none matches, nothing is removed and the tree
            ' is not refreshed.
            For i = 0 To aLimitsFileListMeta.Count - 1
                If aLimitsFileListMeta(i).LimitsFileName = strNameOfFileinEdit _
                        And aLimitsFileListMeta(i).LimitsFilePath.ToString = strFullPathofFileinEdit Then
                    intIndex = i
                End If
            Next

            If intIndex <> -1 Then
                aLimitsFileListMeta.RemoveAt(intIndex)
                ' The node is also removed directly, so the tree matches the list even when the
                ' meta save fails and RefreshList does not run.
                treShowAll.SelectedNode.Remove()
                If SaveLimitsGroupMeta(aLimitsFileListMeta, False, MyProject.MetaLimitsTemplate) Then
                    RefreshList()
                    SendSignalToQueryWindowWithLimitsChanged()
                End If
            End If

            '   memory cleanning
            aDeleteGroupTest.Dispose()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function AddNewLimitsFileList(ByVal blnGivenAddGroupAsNew As Boolean, ByRef strReturnGroupPath As String) As Boolean
        ' Asks for a regulation file path and returns it as a full path through
        ' strReturnGroupPath. With blnGivenAddGroupAsNew True, a save dialog picks the target, and
        ' the result is that of copying the limits template there. Otherwise an open dialog picks
        ' an existing file and True is returned. Cancel returns False and leaves the path as it
        ' was passed in.
        Try

            If blnGivenAddGroupAsNew Then
                With SaveFileDialog1
                    .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLimits)
                    .Title = "Save a regulation file"
                    .Filter = "Regulation File (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With

                If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Return False

                strReturnGroupPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                modSystem.ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                Return modGroup.MakeCopyFromTemplate_LimitsSingle(strReturnGroupPath)

            Else
                With OpenFileDialog1
                    .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLimits)
                    .Title = "Open a Regulation file"
                    .Filter = "Regulation File (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With

                If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Return False

                strReturnGroupPath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                modSystem.ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                Return True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#Region " View Limits File Contents "
    Private Sub cmnuViewLimitsFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewLimitsFile.Click
        ' Errors are ignored here; ViewLimitsFile reports its own.
        Try
            ViewLimitsFile()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ViewLimitsFile()
        ' Shows a limits file as HTML. The selected node's Tag and text must match an entry's path
        ' and name. That holds only for file nodes; an item node, whose Tag is a limit value,
        ' finds no match and nothing opens.
        Try
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

            '   to confirm that the proper path is "selected"
            Dim strNameOfFileSelected As String, strFullPathofFileSelected As String
            strNameOfFileSelected = treShowAll.SelectedNode.Text
            strFullPathofFileSelected = treShowAll.SelectedNode.Tag

            Dim intIndex As Integer
            intIndex = -1
            Dim i As Integer
            For i = 0 To aLimitsFileListMeta.Count - 1
                If CStr(aLimitsFileListMeta(i).LimitsFilePath) = strFullPathofFileSelected _
                        And aLimitsFileListMeta(i).LimitsFileName = strNameOfFileSelected Then
                    intIndex = i
                    Exit For
                End If
            Next

            If intIndex = -1 Then Exit Sub

            '   this process is happening only when it is confirmed that everything is ok

            '   view the content
            Dim strLimitsXML As String, strLimitsHetml As String
            strLimitsXML = strFullPathofFileSelected
            strLimitsHetml = ""

            ' The converter fills strLimitsHetml with the path of the HTML it produced, which is
            ' then opened through the shell.
            If ConvertSingleLimitsXMLtoHTML(strLimitsXML, "", strLimitsHetml) Then
                strLimitsHetml = "File://" & strLimitsHetml
                System.Diagnostics.Process.Start(strLimitsHetml)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Orders limits file entries by LimitsFileName without regard to case, for cmnuSort_Click. The
    ''' names are read late-bound, so "arsenic" and "Arsenic" compare equal.
    ''' </summary>
    Public Class clsLimitsFileComparer
        Implements System.Collections.IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements _
        System.Collections.IComparer.Compare
            Dim strGroupNameX As String
            Dim strGroupNameY As String
            strGroupNameX = LCase(x.LimitsFileName)
            strGroupNameY = LCase(y.LimitsFileName)

            ' CompareTo follows the current culture's rules, so the order can differ from a plain
            ' character-code order.
            Return strGroupNameX.CompareTo(strGroupNameY)
        End Function
    End Class


End Class
End Namespace

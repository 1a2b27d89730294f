' Manages the project's valid value lists as a four-level tree: a root, one node per group file
' listed in the meta template, one node per table/field pair, and one node per valid value. Group
' metadata in aGroupListMeta and the per-group item lists in aAllValidValueListGroupList are
' parallel lists whose positions match the group nodes under the root, and reorders, deletes and
' reloads keep the three in step. Load and RefreshValidValueListTreeNode read the meta template
' and each available group file, then build the nodes from those lists. Mouse, key and menu
' handlers choose a context menu or an action from how deep the selected node sits. Metadata
' changes are written with SaveGeneralGroupMeta and item deletions with
' SaveValidValueListCollection, while the management dialogs edit files themselves and trigger a
' full reload.
#Region " 1.0 Declarations "
#Region " 1.1 Option Statements "
Option Compare Binary
Option Explicit On
Option Strict Off
#End Region

#Region " 1.2 Imports Statements "
Imports System.IO
Imports System.Xml
Imports System.ComponentModel
Imports System.Text.RegularExpressions
imports Microsoft.office
#End Region
#End Region

Namespace EPIPHINY
''' <summary>
''' Panel built on SYS_frmPanelWithTreeView around treShowAll. Option Strict Off matters throughout:
''' items taken from the ArrayLists are typed Object, and members such as GroupListName,
''' FieldTableName, FieldValidValue and ExtTempFlag are reached by late binding, so a misspelt
''' member name fails only at run time, inside the Try blocks that report it in a message box.
''' </summary>
Public Class frmPanelValidValueList
    Inherits EPIPHINY.SYS_frmPanelWithTreeView


#Region " 2.0 Class Level Declarations "
    ''' <summary>
    ''' Group metadata entries read from the meta template, each with GroupListName, GroupListPath
    ''' and the default, library, calibrated and available flags. Position i here is the same group
    ''' as position i of aAllValidValueListGroupList and child node i of the root; AfterLabelEdit,
    ''' EditValidValueListGroupProperty and SetFormatOfTreeNodeOnly index by that position, so any
    ''' insert or remove here must be mirrored in the item list and the tree.
    ''' </summary>
    Private aGroupListMeta As New ArrayList
    ''' <summary>
    ''' One ArrayList of valid value items per group, in the same order as aGroupListMeta. Groups
    ''' that are not available still get an empty list so positions stay aligned. Each item carries
    ''' FieldTableName, FieldName, FieldValidValue and the ExtTempFlag used while building the tree.
    ''' </summary>
    Private aAllValidValueListGroupList As New ArrayList
    ''' <summary>
    ''' Receives the table/field pair list scanned for a group while the tree is built; it is
    ''' cleared at the start of each group, so afterwards it holds the list of the last group that
    ''' was scanned, if any.
    ''' </summary>
    Private aAllTableFiledPairList As New ArrayList
    ''' <summary>
    ''' Holds the open simple clipboard window, at most one: cmnuFromClipBoard_1_Click adds a window
    ''' only when the list is empty and otherwise refocuses item 0.
    ''' </summary>
    Private aClipBoardWindows_1 As New ArrayList
    ''' <summary>
    ''' Holds the open advanced clipboard window, at most one, under the same add-when-empty,
    ''' otherwise-focus rule as aClipBoardWindows_1.
    ''' </summary>
    Private aClipBoardWindows_N As New ArrayList
    ''' <summary>
    ''' When True the group delete confirmation is shown; after a confirmed delete the dialog's
    ''' AskAgain answer is written back here, and cmnuReset_Click turns it on again.
    ''' </summary>
    Private blnAskBeforeDelete_Group As Boolean
    ''' <summary>
    ''' When True the confirmation for pair and single value deletes is shown; written back from the
    ''' dialog's AskAgain and turned on again by cmnuReset_Item_Click.
    ''' </summary>
    Private blnAskBeforeDelete_Item As Boolean
    ''' <summary>
    ''' Remembered choice of whether a group delete also removes the group's XML file; handed to the
    ''' confirm dialog before it is shown and read back from it after a confirmed delete.
    ''' </summary>
    Private blnDeleteAsFile As Boolean
    ''' <summary>
    ''' Remembered DeleteOneList choice for the item confirm dialog, seeded into the dialog only
    ''' when the prompt is shown.
    ''' </summary>
    Private blnDeleteOneList As Boolean
    ''' <summary>
    ''' Backing field for SelectedGroupPath; empty until an edit or delete routine matches a group.
    ''' </summary>
    Private m_SelectedGroupPath As String

#End Region

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


#Region " X.0 Procedures "

#Region " X.9 Utilities "
    ''' <summary>
    ''' Path of the group file currently being worked on. EditValidValueListItem and both item
    ''' delete routines set it from the matched meta entry, and the deletes pass it to
    ''' SaveValidValueListCollection as the file to write.
    ''' </summary>
    Public Property SelectedGroupPath() As String
        Get
            Return m_SelectedGroupPath
        End Get
        Set(ByVal Value As String)
            m_SelectedGroupPath = Value
        End Set
    End Property
#End Region


#End Region


    ''' <summary>
    ''' Builds the tree from scratch with a single root whose text, 'Valid Value List Collection',
    ''' is what other handlers compare a parent's text with to recognise group nodes. Delete prompts
    ''' are switched on, file deletion off and the clipboard window lists emptied each time the
    ''' panel loads.
    ''' </summary>
    Private Sub frmPanelValidValueList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            treShowAll.Nodes.Clear()
            treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Valid Value List Collection")})
            aClipBoardWindows_1.Clear()
            aClipBoardWindows_N.Clear()

            blnAskBeforeDelete_Group = True
            blnAskBeforeDelete_Item = True
            blnDeleteAsFile = False
            blnDeleteOneList = True


            ' A missing meta template is first created from the latest template; if that fails the
            ' panel keeps just the empty root and no groups.
            If Not System.IO.File.Exists(Epiphiny.MyProject.MetaValidValueListTemplate) Then
                If MakeCopyFromLatestTemplate_ValiValueListMeta(Epiphiny.MyProject.MetaValidValueListTemplate) = False Then
                    Exit Sub
                End If
            End If

            ' The lists must be filled before the nodes, since PopulateValidValueListTreeNodes
            ' reads aGroupListMeta and aAllValidValueListGroupList by position. The last group
            ' node is selected; with no groups LastNode is Nothing and nothing ends up selected.
            If PopulateValidValueListGroupListArray() = True Then
                If PopulateValidValueListTreeNodes() = True Then
                    treShowAll.SelectedNode = treShowAll.Nodes.Item(0).LastNode
                End If
            End If

        Catch ex As System.Exception
            ' Here and in the other handlers the message comes from the VB Err object, which
            ' reflects the exception caught by the Catch; the handler then returns without
            ' rethrowing, so callers see no failure.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A left click on the Options button opens the same context menu a right click on the selected
    ''' node would: the meta menu for the root or for no selection (which first selects the root),
    ''' the group menu for a group node, and the single-item menu for any deeper node. Menus open at
    ''' the click point inside the button.
    ''' </summary>
    Private Sub btnOptions_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Dim Ax, Ay As Integer
        Dim blnIsItem As Boolean
        Dim TempItem As String
        Dim TempText As String
        Dim TempString As String
        Try
            ' Taking focus moves it off the tree, so a node being label-edited is not left in edit
            ' mode while a menu opens.
            btnOptions.Focus()
            If e.Button = MouseButtons.Left Then
                If treShowAll.SelectedNode Is Nothing Then
                    treShowAll.SelectedNode = treShowAll.Nodes.Item(0)
                    Ax = e.X
                    Ay = e.Y
                    ctxValidValueListMeta.Show(btnOptions, New System.Drawing.Point(Ax, Ay))
                    Exit Sub
                End If

                If treShowAll.SelectedNode.Parent Is Nothing Then
                    Ax = e.X
                    Ay = e.Y
                    ctxValidValueListMeta.Show(btnOptions, New System.Drawing.Point(Ax, Ay))
                    Exit Sub
                End If

                ' A node whose parent carries the fixed root caption is a group node; anything
                ' else at this point is a pair or value node, which share the single-item menu.
                TempString = treShowAll.SelectedNode.Parent.Text
                Select Case TempString
                    Case "Valid Value List Collection"
                        Ax = e.X
                        Ay = e.Y
                        ctxValidValueList.Show(btnOptions, New System.Drawing.Point(Ax + 1, Ay + 1))
                    Case Else
                        Ax = e.X
                        Ay = e.Y
                        ctxSingleItem.Show(btnOptions, New System.Drawing.Point(Ax + 1, Ay + 1))
                        Exit Sub
                End Select
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Delete, Backspace or D on a node that is not being edited deletes at that node's level. The
    ''' level comes from walking Parent: no grandparent means a group, no great-grandparent means a
    ''' table/field pair, and anything deeper is a single value. The root and an empty selection are
    ''' ignored, and the IsEditing check keeps these keys from deleting while a group name is being
    ''' typed.
    ''' </summary>
    Private Sub treShowAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treShowAll.KeyDown
        Try

            If treShowAll.SelectedNode Is Nothing Then
                Exit Sub
            End If

            If treShowAll.SelectedNode.Parent Is Nothing Then
                Exit Sub
            End If

            If treShowAll.SelectedNode.IsEditing = False Then
                If (e.KeyCode = Keys.D) _
                Or (e.KeyCode = Keys.Back) _
                Or (e.KeyCode = Keys.Delete) Then
                    If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                        DeleteValidValueListGroup()
                        Exit Sub
                    End If

                    If treShowAll.SelectedNode.Parent.Parent.Parent Is Nothing Then
                        DeleteValidValueListPair()
                        Exit Sub
                    Else
                        DeleteSingleValidValueListItem()
                        Exit Sub
                    End If
                End If


            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Commits a renamed group. e.Label is Nothing when the edit is cancelled, so that path just
    ''' ends the edit. A blank name is cancelled and the edit reopened so the user can type again.
    ''' Otherwise the meta entry at the node's Index is renamed, stamped with the default user name
    ''' and the current time, and the whole meta template is saved. This relies on group node
    ''' positions matching aGroupListMeta, and on only group nodes being editable (see
    ''' treShowAll_MouseDown).
    ''' </summary>
    Private Sub treShowAll_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treShowAll.AfterLabelEdit
        Dim index As Integer
        Dim strNewText, strOldText, strPath As String
        Try
            If Not e.Label Is Nothing Then
                If Len(e.Label) = 0 Then
                    e.CancelEdit = True
                    MessageBox.Show("Invalid ValidValueList group name." _
                    & Chr(13) & "The name cannot be blank", _
                    "ERROR", MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
                    e.Node.BeginEdit()
                Else
                    strOldText = e.Node.Text
                    strPath = e.Node.Tag.ToString()
                    strNewText = e.Label
                    index = e.Node.Index
                    aGroupListMeta.Item(index).GroupListName = strNewText
                    aGroupListMeta.Item(index).LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                    aGroupListMeta.Item(index).LastModifiedOn = Now
                    SaveGeneralGroupMeta("ValidValueListMeta", aGroupListMeta, Epiphiny.MyProject.MetaValidValueListTemplate)
                End If
            Else
                e.Node.EndEdit(False)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-click on a pair node only records the group name, group path and 'Pair' mode in
    ''' cmnuEdit.Tag, cmnuDelete.Tag and ctxSingleItem.Tag; on a value node it records the same for
    ''' the grandparent group in 'Item' mode and then opens the editor. EditValidValueListItem reads
    ''' these three tags, so they must be set before it runs. Root and group nodes do nothing.
    ''' </summary>
    Private Sub treShowAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treShowAll.DoubleClick
        Try

            If treShowAll.SelectedNode Is Nothing Then
                Exit Sub
            End If

            If treShowAll.SelectedNode.Parent Is Nothing Then
                Exit Sub
            End If

            If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                Exit Sub
            End If

            If treShowAll.SelectedNode.Parent.Parent.Parent Is Nothing Then
                cmnuEdit.Tag = treShowAll.SelectedNode.Parent.Text
                cmnuDelete.Tag = treShowAll.SelectedNode.Parent.Tag.ToString
                ctxSingleItem.Tag = "Pair"
                Exit Sub
            Else
                cmnuEdit.Tag = treShowAll.SelectedNode.Parent.Parent.Text
                cmnuDelete.Tag = treShowAll.SelectedNode.Parent.Parent.Tag.ToString
                ctxSingleItem.Tag = "Item"
                EditValidValueListItem()
                Exit Sub
            End If


        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Each press first selects the node under the pointer (GetNodeAt gives Nothing over empty
    ''' space, which ends the handler), so the menu actions that follow act on the clicked node. For
    ''' the right button the menu opens just past the node's bottom-right corner, computed from its
    ''' Bounds.
    ''' </summary>
    Private Sub treShowAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treShowAll.MouseDown
        Dim Ax, Ay As Integer
        Dim TempString As String
        Try
            treShowAll.Focus()
            treShowAll.SelectedNode = treShowAll.GetNodeAt(e.X, e.Y)

            If treShowAll.SelectedNode Is Nothing Then
                Exit Sub
            End If

            If e.Button = MouseButtons.Right Then
                Ax = treShowAll.SelectedNode.Bounds.X + treShowAll.SelectedNode.Bounds.Width
                Ay = treShowAll.SelectedNode.Bounds.Y + treShowAll.SelectedNode.Bounds.Height
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    ctxValidValueListMeta.Show(treShowAll, New System.Drawing.Point(Ax + 1, Ay + 1))
                    Exit Sub
                Else
                    TempString = treShowAll.SelectedNode.Parent.Text
                    Select Case TempString
                        Case "Valid Value List Collection"
                            ctxValidValueList.Show(treShowAll, New System.Drawing.Point(Ax + 1, Ay + 1))
                        Case Else
                            ctxSingleItem.Show(treShowAll, New System.Drawing.Point(Ax + 1, Ay + 1))
                            Exit Sub
                    End Select
                End If
            End If

            ' The left button switches LabelEdit so that only group nodes can be renamed in place;
            ' the root caption and the pair and value texts are matched or split elsewhere, so
            ' they stay read-only.
            If e.Button = MouseButtons.Left Then
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    treShowAll.LabelEdit = False
                    Exit Sub
                End If
                If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                    treShowAll.LabelEdit = True
                    Exit Sub
                Else
                    treShowAll.LabelEdit = False
                    Exit Sub
                End If

            End If


        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each time the meta menu opens, its two items show the current meta template path and its
    ''' folder, since cmnuOpenGroupMetaValidValueList_Click can switch that path.
    ''' </summary>
    Private Sub ctxValidValueListMeta_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxValidValueListMeta.Popup
        cmnuFullPathMeta.Text = Epiphiny.MyProject.MetaValidValueListTemplate
        cmnuMetaFolder.Text = System.IO.Path.GetDirectoryName(Epiphiny.MyProject.MetaValidValueListTemplate)
    End Sub

    ''' <summary>
    ''' Adds existing XML files as new groups. Several files can be chosen; each is checked against
    ''' the current group nodes, and every new one is added to aGroupListMeta and logged. The meta
    ''' template is saved and the tree rebuilt once, after the loop, and only when at least one file
    ''' was added.
    ''' </summary>
    Private Sub cmnuLoadFromXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLoadFromXML.Click
        Try
            Dim aryFiles() As String
            Dim FileName As String
            Dim blnTextFound As Boolean
            Dim strPath As String
            Dim i As Integer
            Dim j As Integer
            Dim blnAnyNewFileAdded As Boolean
            Dim blnDupliedFile As Boolean
            Dim objGrpListTemplate As EltaTix.clsGeneralGroup
            Dim objLogItem As clsLogItem

            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(Epiphiny.MyProject.DirectoryOfMetaUI)
                .Title = "Open a ValidValueList group list template file"
                .Filter = _
                "ValidValueList File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
                .Multiselect = True
            End With
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            aryFiles = OpenFileDialog1.FileNames
            FileName = ""
            blnTextFound = False
            blnDupliedFile = False
            For i = 0 To aryFiles.Length - 1
                FileName = aryFiles(i)
                blnDupliedFile = False
                ' Duplicates are checked against the Tag of each group node (its file path)
                ' ignoring case, so 'Lists.xml' and 'LISTS.XML' in the same folder count as one
                ' file; a duplicate is reported and skipped while the other chosen files still go
                ' through.
                For j = 0 To treShowAll.Nodes(0).GetNodeCount(False) - 1
                    strPath = treShowAll.Nodes(0).Nodes(j).Tag.ToString
                    If strPath.ToLower = FileName.ToLower Then
                        MessageBox.Show("There is already a group in your project using this file." & vbNewLine & strPath, "ERROR", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                        blnDupliedFile = True
                        Exit For
                    End If
                Next

                If blnDupliedFile = False Then
                    ' A new group takes its display name from the file name without extension and
                    ' is marked shared; only aGroupListMeta grows here, and the item list for the
                    ' group is loaded by the refresh below.
                    objGrpListTemplate = New EltaTix.clsGeneralGroup
                    objGrpListTemplate.GroupListPath = FileName
                    objGrpListTemplate.GroupListName = System.IO.Path.GetFileNameWithoutExtension(FileName)
                    objGrpListTemplate.GroupListAsShared = True


                    aGroupListMeta.Add(objGrpListTemplate)
                    objLogItem = New clsLogItem
                    objLogItem.LogType = "Location Group Management"
                    objLogItem.LogEvent = "New Location Group is added: " & FileName

                    InsertLogItem(objLogItem)
                    blnAnyNewFileAdded = True
                End If
            Next
            ' RefreshValidValueListTreeNode(True) rereads the meta template and every group file,
            ' which gives aAllValidValueListGroupList an entry for each new group at the matching
            ' position before the nodes are rebuilt.
            If blnAnyNewFileAdded Then
                If SaveGeneralGroupMeta("ValidValueListMeta", aGroupListMeta, Epiphiny.MyProject.MetaValidValueListTemplate) Then
                    RefreshValidValueListTreeNode(True)
                    treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' OpenFileDialog1 is shared with cmnuOpenGroupMetaValidValueList_Click, which expects
            ' a single file, so Multiselect is switched back here; Finally also runs on the cancel
            ' and duplicate exits.
            OpenFileDialog1.Multiselect = False
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new group file from the template and registers it. The user picks the location and
    ''' name, the path is checked against existing groups, the file is created, and only then is the
    ''' entry added to aGroupListMeta, saved and shown.
    ''' </summary>
    Private Sub cmnuValidValueListNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuValidValueListNew.Click
        Try
            Dim i As Integer
            Dim objGrpList As EltaTix.clsGeneralGroup
            Dim strListName As String
            Dim strPath As String

            With SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(Epiphiny.MyProject.DirectoryOfMetaUI)
                .Title = "Save a ValidValueList group list"
                .Filter = _
                "ValidValueList Group List File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            ' GetFullPath gives an absolute path, so the duplicate test compares full paths; the
            ' comparison also ignores case.
            strPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            strListName = System.IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)

            objGrpList = New EltaTix.clsGeneralGroup(strListName, strPath, g_objEpiphinyConfig.DefaultUserName)
            objGrpList.GroupListName = strListName
            objGrpList.GroupListPath = strPath
            objGrpList.GroupListAsShared = True
            For i = 0 To aGroupListMeta.Count - 1
                If objGrpList.GroupListPath.ToLower = aGroupListMeta.Item(i).GroupListPath.ToLower Then
                    MessageBox.Show("Group " & aGroupListMeta.Item(i).GroupListName & vbCrLf & aGroupListMeta.Item(i).GroupListPath & vbCrLf & "is already in the project ValidValueList group list.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next i
            ' The XML file is created before the group is registered, so when creation fails
            ' aGroupListMeta and the meta template are left untouched.
            If MakeCopyFromLatestTemplate_ValiValueList(strPath) = False Then
                Exit Sub
            End If


            ' The refresh with True reloads the new file into aAllValidValueListGroupList at the
            ' same position as this new meta entry.
            aGroupListMeta.Add(objGrpList)
            If SaveGeneralGroupMeta("ValidValueListMeta", aGroupListMeta, Epiphiny.MyProject.MetaValidValueListTemplate) Then
                RefreshValidValueListTreeNode(True)
                treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuFullPathMeta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFullPathMeta.Click
        Try
            Dim strLink As String
            strLink = "File://" & Epiphiny.MyProject.MetaValidValueListTemplate
            System.Diagnostics.Process.Start(strLink)
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder holding the meta template through the shell.
    ''' </summary>
    Private Sub cmnuMetaFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMetaFolder.Click
        Try
            Dim strFolder As String
            strFolder = System.IO.Path.GetDirectoryName(Epiphiny.MyProject.MetaValidValueListTemplate)
            System.Diagnostics.Process.Start(strFolder)
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected group one place up. The group is found by display name and path; j starts
    ''' at 0, so a group already first, or one that is not found, leaves everything unchanged.
    ''' </summary>
    Private Sub cmnuMoveGroupUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMoveGroupUp.Click
        Try
            Dim i, j As Integer
            Dim objGrpList As EltaTix.clsGeneralGroup
            Dim GroupListName As String
            Dim GroupPath As String
            Dim aValidValueGroup As ArrayList

            GroupListName = treShowAll.SelectedNode.Text
            GroupPath = treShowAll.SelectedNode.Tag.ToString
            For i = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(i).GroupListName = GroupListName _
                And aGroupListMeta.Item(i).GroupListPath = GroupPath Then
                    j = i
                    Exit For
                End If
            Next
            If j = 0 Then
                Exit Sub
            End If
            objGrpList = New EltaTix.clsGeneralGroup
            aValidValueGroup = New ArrayList
            objGrpList.CopyAllGroupPropertiesFrom(aGroupListMeta.Item(j))
            aValidValueGroup = aAllValidValueListGroupList.Item(j)
            ' Swap by insert and remove: for [A,B,C] with j=2, inserting a copy of C at 1 gives
            ' [A,C',B,C], and RemoveAt(3) drops the old C, leaving [A,C',B]. The item lists get
            ' the same two steps with the original ArrayList, so both lists stay aligned.
            aGroupListMeta.Insert(j - 1, objGrpList)
            aGroupListMeta.RemoveAt(j + 1)
            aAllValidValueListGroupList.Insert(j - 1, aValidValueGroup)
            aAllValidValueListGroupList.RemoveAt(j + 1)
            ' Refresh with False rebuilds the nodes from the reordered lists in memory without
            ' rereading any file.
            If SaveGeneralGroupMeta("ValidValueListMeta", aGroupListMeta, Epiphiny.MyProject.MetaValidValueListTemplate) Then
                RefreshValidValueListTreeNode(False)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected group one place down. j = -1 marks 'not found'; a group that is not found
    ''' or already last leaves everything unchanged.
    ''' </summary>
    Private Sub cmnuMoveGroupDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMoveGroupDown.Click
        Try
            Dim i, j, k As Integer
            Dim objGrpList As EltaTix.clsGeneralGroup
            Dim GroupListName As String
            Dim GroupPath As String
            Dim aValidValueGroup As ArrayList

            j = -1
            GroupListName = treShowAll.SelectedNode.Text
            GroupPath = treShowAll.SelectedNode.Tag.ToString
            For i = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(i).GroupListName = GroupListName _
                And aGroupListMeta.Item(i).GroupListPath = GroupPath Then
                    j = i
                    Exit For
                End If
            Next
            If j = -1 OrElse j = aGroupListMeta.Count - 1 Then
                Exit Sub
            End If
            objGrpList = New EltaTix.clsGeneralGroup
            aValidValueGroup = New ArrayList
            k = j + 1
            objGrpList.CopyAllGroupPropertiesFrom(aGroupListMeta.Item(k))
            aValidValueGroup = aAllValidValueListGroupList.Item(k)
            ' Here the next group k moves up over j: for [A,B,C] with j=0 and k=1, inserting a
            ' copy of B at 0 gives [B',A,B,C], and RemoveAt(2) drops the old B, leaving [B',A,C].
            ' The item lists follow the same steps.
            aGroupListMeta.Insert(j, objGrpList)
            aGroupListMeta.RemoveAt(k + 1)
            aAllValidValueListGroupList.Insert(j, aValidValueGroup)
            aAllValidValueListGroupList.RemoveAt(k + 1)
            If SaveGeneralGroupMeta("ValidValueListMeta", aGroupListMeta, Epiphiny.MyProject.MetaValidValueListTemplate) Then
                RefreshValidValueListTreeNode(False)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts groups by name. Only aGroupListMeta is sorted; the refresh with True then reloads
    ''' every group file in the new order, which is what brings aAllValidValueListGroupList back
    ''' into line with it. Refreshing with False here would pair group nodes with the wrong item
    ''' lists.
    ''' </summary>
    Private Sub cmnuSortGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSortGroup.Click
        Dim Comparer As clsValidValueListGroupComparer = New clsValidValueListGroupComparer()
        Try
            aGroupListMeta.Sort(Comparer)
            If SaveGeneralGroupMeta("ValidValueListMeta", aGroupListMeta, Epiphiny.MyProject.MetaValidValueListTemplate) Then
                RefreshValidValueListTreeNode(True)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rereads the meta template and all group files and rebuilds the tree, keeping the selected
    ''' node where it still exists.
    ''' </summary>
    Private Sub cmnuRefreshAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefreshAll.Click
        RefreshValidValueListTreeNode(True)
    End Sub


    ''' <summary>
    ''' After a Yes, deletes only the meta template file and refreshes with True; because the file
    ''' is then missing, the refresh recreates it from the latest template, so the project starts
    ''' again with the template's groups. Group XML files are not touched here.
    ''' </summary>
    Private Sub cmnuCleanReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCleanReset.Click
        Try
            Dim ret As DialogResult

            ret = MessageBox.Show("This action will remove all the group lists from the project and make a new group based on " & _
            "selected database. " & vbCrLf & vbCrLf & "Do you want to proceed?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ret = DialogResult.No Then
                Exit Sub
            End If
            System.IO.File.Delete(Epiphiny.MyProject.MetaValidValueListTemplate)
            RefreshValidValueListTreeNode(True)
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the project to another meta template. The new path is set first because the refresh
    ''' reads it, and the project is saved only when the reload succeeds. On failure the old path is
    ''' put back and the tree rebuilt from it, so a template that could not be read is not saved
    ''' into the project.
    ''' </summary>
    Private Sub cmnuOpenGroupMetaValidValueList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenGroupMetaValidValueList.Click
        Try
            Dim strOldTemplatePath As String
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(Epiphiny.MyProject.DirectoryOfMetaUI)
                .Title = "Open a ValidValueListGroup Meta Template file"
                .Filter = _
                "ValidValueListGroup Meta Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            strOldTemplatePath = Epiphiny.MyProject.MetaValidValueListTemplate
            Epiphiny.MyProject.MetaValidValueListTemplate = OpenFileDialog1.FileName
            If RefreshValidValueListTreeNode(True) Then

                Epiphiny.MyProject.SaveEpiphinyProjectTemplate()
                treShowAll.SelectedNode = treShowAll.Nodes.Item(0).LastNode
            Else
                Epiphiny.MyProject.MetaValidValueListTemplate = strOldTemplatePath
                RefreshValidValueListTreeNode(True)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Works only with the root selected: converts the meta template XML into an HTML summary and
    ''' opens it; strSummary comes back holding the file to open.
    ''' </summary>
    Private Sub cmnuViewMetaFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewMetaFile.Click
        Try
            If treShowAll.SelectedNode Is Nothing Then
                Exit Sub
            End If
            If treShowAll.SelectedNode.Parent IsNot Nothing Then
                Exit Sub
            End If
            Dim strSourceFullPath As String
            Dim strSummary As String
            Dim strLink As String
            strSourceFullPath = Epiphiny.MyProject.MetaValidValueListTemplate
            strSummary = ""
            If ConvertMetaGroupXMLtoSimpleHTML(2, strSourceFullPath, "", strSummary) Then
                strLink = "File://" & strSummary
                System.Diagnostics.Process.Start(strLink)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the selected group the only default: the entry whose path equals the node's Tag and
    ''' whose name equals its text gets True, and every other entry False. Both comparisons are
    ''' case-sensitive. After saving, SetFormatOfTreeNodeOnly restyles the group nodes in place
    ''' without rebuilding the tree, so selection and expansion stay as they are.
    ''' </summary>
    Private Sub SetGroupAsDefaultGroup()
        Dim i, j, k As Integer
        Dim GroupListName As String
        Dim GroupPath As String
        Dim FileName As String
        Try
            If treShowAll.SelectedNode.Parent Is Nothing Then
                Exit Sub
            End If
            j = aGroupListMeta.Count - 1
            GroupListName = treShowAll.SelectedNode.Text
            GroupPath = treShowAll.SelectedNode.Parent.Text
            FileName = CStr(treShowAll.SelectedNode.Tag)
            i = 0
            For i = 0 To j
                If CStr(aGroupListMeta.Item(i).GroupListPath) = FileName _
                And aGroupListMeta.Item(i).GroupListName = GroupListName Then
                    aGroupListMeta.Item(i).GroupListAsDefault = True
                Else
                    aGroupListMeta.Item(i).GroupListAsDefault = False
                End If
            Next
            If SaveGeneralGroupMeta("ValidValueListMeta", aGroupListMeta, Epiphiny.MyProject.MetaValidValueListTemplate) Then
                SetFormatOfTreeNodeOnly()
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern as SetGroupAsDefaultGroup with GroupListAsLibrary: after it runs, only the
    ''' entry matching both the node's path and text is marked as the library, and the group nodes
    ''' are restyled in place once the meta template is saved.
    ''' </summary>
    Private Sub SetGroupAsLibrary()
        Dim i, j, k As Integer
        Dim GroupListName As String
        Dim GroupPath As String
        Dim FileName As String
        Try
            j = aGroupListMeta.Count - 1
            GroupListName = treShowAll.SelectedNode.Text
            If treShowAll.SelectedNode.Parent Is Nothing Then
                Exit Sub
            End If
            GroupPath = treShowAll.SelectedNode.Parent.Text
            FileName = CStr(treShowAll.SelectedNode.Tag)
            i = 0
            For i = 0 To j
                If CStr(aGroupListMeta.Item(i).GroupListPath) = FileName _
                And aGroupListMeta.Item(i).GroupListName = GroupListName Then
                    aGroupListMeta.Item(i).GroupListAsLibrary = True
                Else
                    aGroupListMeta.Item(i).GroupListAsLibrary = False
                End If

            Next
            If SaveGeneralGroupMeta("ValidValueListMeta", aGroupListMeta, Epiphiny.MyProject.MetaValidValueListTemplate) Then
                SetFormatOfTreeNodeOnly()
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the path submenu on every opening: old items are cleared, then one item showing the
    ''' group's file path and one showing its folder are added and wired to handlers that read the
    ''' selected node's Tag again. cmnuReset is enabled only once the group delete prompt has been
    ''' switched off, as the way to bring it back.
    ''' </summary>
    Private Sub ctxValidValueList_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxValidValueList.Popup
        Try
            Dim mnuFile, mnuFolder As MenuItem
            Dim FileName As String
            Dim FilePath As String
            FileName = treShowAll.SelectedNode.Tag.ToString
            FilePath = System.IO.Path.GetDirectoryName(FileName)
            mnuFile = New MenuItem(FileName)
            mnuFolder = New MenuItem(FilePath)
            cmnuShowPath.Text = treShowAll.SelectedNode.Text & " Path"
            cmnuShowPath.MenuItems.Clear()
            cmnuShowPath.MenuItems.Add(mnuFile)
            cmnuShowPath.MenuItems.Add(mnuFolder)
            AddHandler mnuFile.Click, New EventHandler(AddressOf Me.cmnuFullPath_Click)
            AddHandler mnuFolder.Click, New EventHandler(AddressOf Me.cmnuFolder_Click)
            If blnAskBeforeDelete_Group = True Then
                cmnuReset.Enabled = False
            Else
                cmnuReset.Enabled = True
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected group's XML file through the shell as a file URI, taking the path from
    ''' the node's Tag rather than from the menu item text.
    ''' </summary>
    Private Sub cmnuFullPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim strLink As String
            strLink = "File://" & treShowAll.SelectedNode.Tag.ToString
            System.Diagnostics.Process.Start(strLink)
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected group's folder through the shell, from the directory part of the node's
    ''' Tag.
    ''' </summary>
    Private Sub cmnuFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim FilePath As String
            FilePath = System.IO.Path.GetDirectoryName(treShowAll.SelectedNode.Tag.ToString)
            System.Diagnostics.Process.Start(FilePath)
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        EditValidValueListGroup()
    End Sub

    Private Sub cmnuEditGroupProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditGroupProperties.Click
        EditValidValueListGroupProperty()
    End Sub

    ''' <summary>
    ''' Group-level delete from the menu; the Delete, Backspace and D keys on a group node reach the
    ''' same routine.
    ''' </summary>
    Private Sub cmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click
        DeleteValidValueListGroup()
    End Sub

    Private Sub cmnuSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetDefault.Click
        SetGroupAsDefaultGroup()
    End Sub

    Private Sub cmnuSetLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetLibrary.Click
        SetGroupAsLibrary()
    End Sub

    ''' <summary>
    ''' Turns the group delete prompt back on and makes 'also delete the file' the dialog's starting
    ''' choice for the next group delete.
    ''' </summary>
    Private Sub cmnuReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReset.Click
        blnAskBeforeDelete_Group = True
        blnDeleteAsFile = True
    End Sub

    ''' <summary>
    ''' Single-instance window: a new simple clipboard window is created and remembered only when
    ''' none is listed; otherwise the listed one is focused. The list is emptied by
    ''' ResetClipboardWindows1, after which the next click creates a new window.
    ''' </summary>
    Private Sub cmnuFromClipBoard_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFromClipBoard_1.Click
        Try

            If aClipBoardWindows_1.Count = 0 Then
                Dim frmNewSysClipboardSimple As New frmClipBoard_VVL_Simple
                aClipBoardWindows_1.Add(frmNewSysClipboardSimple)
                frmNewSysClipboardSimple.Show()
                Exit Sub
            Else
                aClipBoardWindows_1.Item(0).focus()
                Exit Sub
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same single-instance handling as the simple clipboard window, for the advanced window kept
    ''' in aClipBoardWindows_N and emptied by ResetClipboardWindowsN.
    ''' </summary>
    Private Sub cmnuFromClipBoard_N_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFromClipBoard_N.Click
        Try

            If aClipBoardWindows_N.Count = 0 Then
                Dim frmNewSysClipboardSimple As New frmClipBoard_VVL_Advanced
                aClipBoardWindows_N.Add(frmNewSysClipboardSimple)
                frmNewSysClipboardSimple.Show()
                Exit Sub
            Else
                aClipBoardWindows_N.Item(0).focus()
                Exit Sub
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Forgets the simple clipboard window so the next menu click opens a fresh one; with True it
    ''' also rereads all files and rebuilds the tree.
    ''' </summary>
    Public Sub ResetClipboardWindows1(ByVal blnUserRequestRefresh As Boolean)
        Try
            aClipBoardWindows_1.Clear()
            If blnUserRequestRefresh Then
                RefreshValidValueListTreeNode(True)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Forgets the advanced clipboard window; with True it also rereads all files and rebuilds the
    ''' tree.
    ''' </summary>
    Public Sub ResetClipboardWindowsN(ByVal blnUserRequestRefresh As Boolean)
        Try
            aClipBoardWindows_N.Clear()
            If blnUserRequestRefresh Then
                RefreshValidValueListTreeNode(True)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuViewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewFile.Click
        ViewVVLFile()
    End Sub

    ''' <summary>
    ''' Renders a group's items as an HTML page and opens it through the shell. The file path is
    ''' read from the selected node's Tag, which on a group node is the group file path; the root
    ''' and an empty selection are ignored.
    ''' </summary>
    Private Sub ViewVVLFile()
        Try
            If treShowAll.SelectedNode Is Nothing Then
                Exit Sub
            End If
            If treShowAll.SelectedNode.Parent Is Nothing Then
                Exit Sub
            End If
            Dim TemplatePath As String
            Dim SummaryName As String
            Dim OutputColumnTiltes() As String
            Dim OutputColumnWidths() As Integer
            Dim i, j As Integer
            Dim strLink As String


            TemplatePath = treShowAll.SelectedNode.Tag.ToString
            SummaryName = ""
            ' Six column titles and six width values, paired by index; ReDim with 5 gives indices
            ' 0 to 5 in VB.
            ReDim OutputColumnTiltes(5)
            OutputColumnTiltes(0) = "Table Name"
            OutputColumnTiltes(1) = "Field Name"
            OutputColumnTiltes(2) = "Valid Value"
            OutputColumnTiltes(3) = "Data Format"
            OutputColumnTiltes(4) = "Category"
            OutputColumnTiltes(5) = "Description"


            ReDim OutputColumnWidths(5)
            OutputColumnWidths(0) = 1
            OutputColumnWidths(1) = 2
            OutputColumnWidths(2) = 4
            OutputColumnWidths(3) = 3
            OutputColumnWidths(4) = 5
            OutputColumnWidths(5) = 6

            i = 0
            j = 0
            ' The items passed are those of the group whose path matches the Tag exactly; j stays
            ' 0 when no path matches, so the first group's items are used then.
            For i = 0 To aGroupListMeta.Count - 1
                If CStr(aGroupListMeta.Item(i).GroupListPath) = TemplatePath Then
                    j = i
                    Exit For
                End If
            Next
            If MakeHtmlFileByDynamicVvlResolverFile("Valid Value List View", TemplatePath, SummaryName, _
            CType(aAllValidValueListGroupList.Item(j), ArrayList), OutputColumnTiltes, OutputColumnWidths) Then
                strLink = "File://" & SummaryName
                System.Diagnostics.Process.Start(strLink)
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the item delete prompt back on and makes DeleteOneList the dialog's starting choice
    ''' again.
    ''' </summary>
    Private Sub cmnuReset_Item_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReset_Item.Click
        blnAskBeforeDelete_Item = True
        blnDeleteOneList = True

    End Sub

    ''' <summary>
    ''' Records the group name, group path and 'Pair' or 'Item' mode in the menu tags, the handoff
    ''' EditValidValueListItem relies on. For a pair node the group is the parent; for a value node
    ''' it is the grandparent. cmnuReset_Item is enabled only once the item prompt has been switched
    ''' off.
    ''' </summary>
    Private Sub ctxSingleItem_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxSingleItem.Popup
        Try
            Dim strLocationName As String
            Dim strPath As String
            If treShowAll.SelectedNode.Parent.Parent.Parent Is Nothing Then
                strLocationName = treShowAll.SelectedNode.Parent.Text
                strPath = treShowAll.SelectedNode.Parent.Tag.ToString
                ctxSingleItem.Tag = "Pair"
            Else
                strLocationName = treShowAll.SelectedNode.Parent.Parent.Text
                strPath = treShowAll.SelectedNode.Parent.Parent.Tag.ToString
                ctxSingleItem.Tag = "Item"
            End If
            cmnuEdit.Tag = strLocationName
            cmnuDelete.Tag = strPath

            If blnAskBeforeDelete_Item Then
                cmnuReset_Item.Enabled = False
            Else
                cmnuReset_Item.Enabled = True
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuEditValidValueList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditValidValueList.Click
        EditValidValueListItem()

    End Sub

    ''' <summary>
    ''' Deletes at the level of the selected node: a pair node removes all its values, a value node
    ''' removes just that one.
    ''' </summary>
    Private Sub cmnuDeleteValidValueList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteValidValueList.Click
        Try
            If treShowAll.SelectedNode.Parent.Parent.Parent Is Nothing Then
                DeleteValidValueListPair()
                Exit Sub
            Else
                DeleteSingleValidValueListItem()
                Exit Sub
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a web search on the selected node's text; EscapeDataString encodes spaces and symbols
    ''' so the whole text stays a single query value.
    ''' </summary>
    Private Sub cmnuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSearch.Click
        Dim strURL As String
        Try
            'Use google construct a link address
            strURL = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(treShowAll.SelectedNode.Text)
            System.Diagnostics.Process.Start(strURL)
        Catch ex As System.Exception
            MessageBox.Show("Unable to open link that was clicked.")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the management dialog on the selected group's file, taken from the node's Tag. The
    ''' dialog works on the file itself, so when it reports changes the tree is refreshed with True
    ''' to reread everything from disk.
    ''' </summary>
    Private Sub EditValidValueListGroup()
        Try

            Dim objValidValueListManagement As New EltaTix.frmValidValueListManagement

            objValidValueListManagement.UserOpenAsSingle = True
            objValidValueListManagement.UserCurrentWorkingOnTemplateFilePath = treShowAll.SelectedNode.Tag.ToString
            objValidValueListManagement.SelectedDialogueTitle = g_objPublic.EPI_PRODUCTNAME
            objValidValueListManagement.SelectedLocalAiFolder = g_objAiFolder
            objValidValueListManagement.ShowDialog()
            If objValidValueListManagement.UserUpdatedInfoAndNeedRefresh Then
                RefreshValidValueListTreeNode(True)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hands the whole meta list and the selected node's Index to the properties dialog, relying on
    ''' group node order matching aGroupListMeta. When the dialog asks for it, a refresh with False
    ''' rebuilds the nodes from the lists in memory.
    ''' </summary>
    Private Sub EditValidValueListGroupProperty()
        Try

            Dim objEditGroupProperties As New frmEditGroupProperties
            objEditGroupProperties.GroupMetaArrayList = aGroupListMeta
            objEditGroupProperties.GroupMetaSelectedIndex = treShowAll.SelectedNode.Index
            objEditGroupProperties.GroupAsParameter = False
            objEditGroupProperties.GroupAsValidValueList = True
            objEditGroupProperties.ShowDialog()
            If objEditGroupProperties.NeedRefresh Then
                RefreshValidValueListTreeNode(False)
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected group from the project and, if chosen, deletes its file.
    ''' ConfirmedDelete is preset to True so that with the prompt switched off the delete goes ahead
    ''' without showing anything; when the dialog is shown, its answers replace the stored prompt
    ''' and delete-file settings.
    ''' </summary>
    Private Sub DeleteValidValueListGroup()
        Dim dlg As frmConfirmDelete = Nothing
        Try
            dlg = New frmConfirmDelete
            Dim i, j As Integer
            Dim TempString As String
            Dim TempPath As String

            dlg.ConfirmedDelete = True
            dlg.WorkingOn = "Delete ValidValueList group: " & treShowAll.SelectedNode.Text
            dlg.Source = " from list: " & treShowAll.SelectedNode.Parent.Text

            dlg.DeleteAsFile = blnDeleteAsFile
            If blnAskBeforeDelete_Group = True Then
                dlg.ShowDialog()
            End If

            If dlg.ConfirmedDelete Then
                blnAskBeforeDelete_Group = dlg.AskAgain
                blnDeleteAsFile = dlg.DeleteAsFile
            Else
                Exit Sub
            End If

            ' The group is found by both display name and path, case-sensitively; when none
            ' matches, the lists and the tree are left as they are.
            TempString = treShowAll.SelectedNode.Text
            TempPath = treShowAll.SelectedNode.Tag.ToString
            j = -1
            For i = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(i).GroupListName = TempString _
                And aGroupListMeta.Item(i).GroupListPath.ToString = TempPath Then
                    j = i
                    Exit For
                End If
            Next

            If j <> -1 Then
                ' Both entries at j are kept so they can be put back at the same index if saving
                ' the meta template fails; the tree node is removed only after a successful save,
                ' so lists and tree stay aligned either way.
                Dim oRemovedMeta As Object = aGroupListMeta.Item(j)
                Dim oRemovedList As Object = aAllValidValueListGroupList.Item(j)
                aGroupListMeta.RemoveAt(j)
                aAllValidValueListGroupList.RemoveAt(j)
                If SaveGeneralGroupMeta("ValidValueListMeta", aGroupListMeta, Epiphiny.MyProject.MetaValidValueListTemplate) Then
                    treShowAll.SelectedNode.Remove()
                Else
                    aGroupListMeta.Insert(j, oRemovedMeta)
                    aAllValidValueListGroupList.Insert(j, oRemovedList)
                    Exit Sub
                End If
            End If
            If blnDeleteAsFile = True Then
                ' The file goes only after the meta list is saved. Deleting it has its own
                ' handler, so a file that cannot be removed is only reported.
                Try
                    If System.IO.File.Exists(TempPath) Then
                        System.IO.File.Delete(TempPath)
                    End If
                Catch ex As System.Exception
                    MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            dlg.Dispose()

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If dlg IsNot Nothing Then
                dlg.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Opens the management dialog on one valid value item. The group index k comes from the name
    ''' and path left in cmnuEdit.Tag and cmnuDelete.Tag, then the item index i is searched inside
    ''' that group; both stay 0 when nothing matches. The dialog receives a new object filled by
    ''' CopyFrom, and a reported change triggers a full reload.
    ''' </summary>
    Private Sub EditValidValueListItem()
        Try
            Dim i, j, k As Integer
            Dim TempPath As String
            Dim TempGroupName As String
            Dim TempString As String
            Dim ValueString As String
            Dim objValidValueList As EltaTix.clsValidValueList
            Dim objValidValueListDlg As EltaTix.frmValidValueListManagement

            j = 0
            k = 0
            i = 0
            ValueString = treShowAll.SelectedNode.Text
            TempString = cmnuEdit.Tag.ToString
            TempPath = cmnuDelete.Tag.ToString
            For j = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(j).GroupListName = TempString _
                And aGroupListMeta.Item(j).GroupListPath = TempPath Then
                    k = j
                    Me.SelectedGroupPath = CStr(aGroupListMeta.Item(j).GroupListPath)
                    Exit For
                End If
            Next

            ' In Pair mode the selected node is the pair: its Tag is the field name and its text
            ' is 'Table.Field', so the table name is the text minus the field and the dot. For
            ' 'Orders.Status' with Tag 'Status', 13 - 6 - 1 = 6 characters give 'Orders'. The
            ' first item with that table and field is edited.
            If ctxSingleItem.Tag = "Pair" Then
                TempPath = treShowAll.SelectedNode.Tag.ToString
                TempGroupName = treShowAll.SelectedNode.Text.ToString
                TempGroupName = Mid(TempGroupName, 1, Len(TempGroupName) - Len(TempPath) - 1)
                For j = 0 To aAllValidValueListGroupList.Item(k).count - 1
                    If aAllValidValueListGroupList.Item(k).item(j).FieldTableName = TempGroupName Then
                        If aAllValidValueListGroupList.Item(k).item(j).FieldName = TempPath Then
                            i = j
                            Exit For
                        End If
                    End If
                Next
            Else
                ' In Item mode the same split is made on the parent pair node, and the item must
                ' also have the selected node's text as its valid value.
                TempPath = treShowAll.SelectedNode.Parent.Tag.ToString
                TempGroupName = treShowAll.SelectedNode.Parent.Text.ToString
                TempGroupName = Mid(TempGroupName, 1, Len(TempGroupName) - Len(TempPath) - 1)
                For j = 0 To aAllValidValueListGroupList.Item(k).count - 1
                    If aAllValidValueListGroupList.Item(k).item(j).FieldTableName = TempGroupName Then
                        If aAllValidValueListGroupList.Item(k).item(j).FieldName = TempPath Then
                            If aAllValidValueListGroupList.Item(k).item(j).FieldValidValue = ValueString Then
                                i = j
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
            objValidValueList = New EltaTix.clsValidValueList
            objValidValueList.CopyFrom(aAllValidValueListGroupList.Item(k).item(i))
            objValidValueListDlg = New EltaTix.frmValidValueListManagement
            objValidValueListDlg.UserOpenAsSingle = True
            objValidValueListDlg.UserCurrentWorkingOnTemplateFilePath = CStr(aGroupListMeta.Item(k).GroupListPath)
            objValidValueListDlg.SelectedValidValueListItem = objValidValueList
            objValidValueListDlg.SelectedDialogueTitle = g_objPublic.EPI_PRODUCTNAME
            objValidValueListDlg.SelectedLocalAiFolder = g_objAiFolder
            objValidValueListDlg.ShowDialog()
            ' Refresh with True, because the dialog wrote its changes to the group file.
            If objValidValueListDlg.UserUpdatedInfoAndNeedRefresh Then
                RefreshValidValueListTreeNode(True)
            End If
            objValidValueListDlg.Dispose()
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every item of one table/field pair from its group, removes the pair node, and
    ''' rewrites the group file with the remaining items.
    ''' </summary>
    Private Sub DeleteValidValueListPair()
        Try
            Dim dlg As New frmConfirmDeleteItem
            Dim i, j, k As Integer
            Dim objNewItem As TreeNode
            Dim TempListName As String
            Dim TempFieldName As String
            Dim strGroupPath As String
            Dim FieldName As String
            Dim FileName As String


            ' Same confirmation pattern as the group delete: ConfirmedDelete is preset, the dialog
            ' is shown only while the item prompt is on, and DeleteOneList is seeded from the
            ' stored choice.
            dlg.ConfirmedDelete = True
            dlg.DeleteOneListOnly = True
            dlg.DeleteDatasetsEnabled = False
            dlg.WorkingOnMessage = "Delete Field/List: " & treShowAll.SelectedNode.Text
            dlg.SourceMessage = " from ValidValueList group: " & treShowAll.SelectedNode.Parent.Text
            If blnAskBeforeDelete_Item = True Then
                dlg.DeleteOneList = blnDeleteOneList
                dlg.ShowDialog()
            End If

            If dlg.ConfirmedDelete Then
                blnAskBeforeDelete_Item = dlg.AskAgain
                blnDeleteOneList = dlg.DeleteOneList
            Else
                Exit Sub
            End If

            TempFieldName = treShowAll.SelectedNode.Text
            TempListName = treShowAll.SelectedNode.Parent.Text
            strGroupPath = treShowAll.SelectedNode.Parent.Tag.ToString

            FieldName = treShowAll.SelectedNode.Tag.ToString

            ' FileName ends up holding the table part of the 'Table.Field' text, cut at the length
            ' of the field name in Tag plus one for the dot.
            FileName = treShowAll.SelectedNode.Text.ToString
            FileName = Mid(FileName, 1, Len(FileName) - Len(FieldName) - 1)


            ' The node to select after the removal is picked first, while the selected node still
            ' has siblings: the previous sibling, else the next one, else the group node.
            objNewItem = New TreeNode
            If treShowAll.SelectedNode.PrevNode Is Nothing = False Then
                objNewItem = treShowAll.SelectedNode.PrevNode
            ElseIf treShowAll.SelectedNode.NextNode Is Nothing = False Then
                objNewItem = treShowAll.SelectedNode.NextNode
            Else
                objNewItem = treShowAll.SelectedNode.Parent
            End If

            j = -1
            k = -1
            For i = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(i).GroupListName = TempListName _
                And aGroupListMeta.Item(i).GroupListPath.ToString = strGroupPath Then
                    j = i
                    Me.SelectedGroupPath = strGroupPath
                    Exit For
                End If
            Next
            ' The items are searched first only to confirm that the pair exists; nothing is
            ' removed when the group or the pair is not found.
            If j <> -1 Then
                For i = 0 To aAllValidValueListGroupList.Item(j).count - 1
                    If aAllValidValueListGroupList.Item(j).item(i).FieldTableName = FileName Then
                        If aAllValidValueListGroupList.Item(j).item(i).FieldName = FieldName Then
                            k = i
                            Exit For
                        End If
                    End If
                Next
            End If

            If k <> -1 Then
                treShowAll.SelectedNode.Remove()
                ' Walks backwards because RemoveAt shifts later items down, and a forward loop
                ' would skip the item after each removal. Every item of the pair goes, not just
                ' the first.
                For i = aAllValidValueListGroupList.Item(j).count - 1 To 0 Step -1
                    If aAllValidValueListGroupList.Item(j).item(i).FieldTableName = FileName Then
                        If aAllValidValueListGroupList.Item(j).item(i).FieldName = FieldName Then
                            aAllValidValueListGroupList.Item(j).RemoveAt(i)
                        End If
                    End If
                Next

                ' The remaining items of the group are written back to the file at
                ' SelectedGroupPath, whichever DeleteOneList answer was given.
                If dlg.DeleteOneList = True Then
                    If SaveValidValueListCollection(CType(aAllValidValueListGroupList.Item(j), ArrayList), False, Me.SelectedGroupPath) Then
                    End If
                Else
                    SaveValidValueListCollection(CType(aAllValidValueListGroupList.Item(j), ArrayList), False, Me.SelectedGroupPath)
                End If
                treShowAll.SelectedNode = objNewItem
            End If
            dlg.Dispose()
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one valid value node and the first item in its group with the same table, field and
    ''' value, then rewrites the group file.
    ''' </summary>
    Private Sub DeleteSingleValidValueListItem()
        Try
            Dim dlg As New frmConfirmDeleteItem
            Dim i, j, k As Integer
            Dim objNewItem As TreeNode
            Dim TempFieldName, TempListName, TempGroupName, TempGroupPath, TempFieldValue As String

            dlg.ConfirmedDelete = True
            dlg.DeleteOneListOnly = True
            dlg.DeleteDatasetsEnabled = False
            dlg.WorkingOnMessage = "Delete ValidValueList: " & treShowAll.SelectedNode.Text
            dlg.SourceMessage = " from ValidValueList group: " & treShowAll.SelectedNode.Parent.Text

            If blnAskBeforeDelete_Item = True Then
                dlg.DeleteOneList = blnDeleteOneList
                dlg.ShowDialog()
            End If

            If dlg.ConfirmedDelete Then
                blnAskBeforeDelete_Item = dlg.AskAgain
                blnDeleteOneList = dlg.DeleteOneList
            Else
                Exit Sub
            End If

            ' A value node sits three levels down: its parent pair supplies the field name (Tag)
            ' and the 'Table.Field' text, and its grandparent the group name and path.
            TempFieldValue = treShowAll.SelectedNode.Text
            TempListName = treShowAll.SelectedNode.Parent.Parent.Text
            TempGroupPath = treShowAll.SelectedNode.Parent.Parent.Tag.ToString
            TempFieldName = treShowAll.SelectedNode.Parent.Tag.ToString

            TempGroupName = treShowAll.SelectedNode.Parent.Text.ToString
            ' Same split as for pairs: 'Orders.Status' with field 'Status' leaves 'Orders' as the
            ' table name.
            TempGroupName = Mid(TempGroupName, 1, Len(TempGroupName) - Len(TempFieldName) - 1)

            objNewItem = New TreeNode
            ' The replacement selection is chosen before the removal: previous value, else next
            ' value, else the pair node.
            If treShowAll.SelectedNode.PrevNode Is Nothing = False Then
                objNewItem = treShowAll.SelectedNode.PrevNode
            ElseIf treShowAll.SelectedNode.NextNode Is Nothing = False Then
                objNewItem = treShowAll.SelectedNode.NextNode
            Else
                objNewItem = treShowAll.SelectedNode.Parent
            End If

            j = -1
            k = -1
            For i = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(i).GroupListName = TempListName _
                And aGroupListMeta.Item(i).GroupListPath.ToString = TempGroupPath Then
                    j = i
                    Me.SelectedGroupPath = TempGroupPath
                    Exit For
                End If
            Next
            If j <> -1 Then
                For i = 0 To aAllValidValueListGroupList.Item(j).count - 1
                    If aAllValidValueListGroupList.Item(j).item(i).FieldTableName = TempGroupName Then
                        If aAllValidValueListGroupList.Item(j).item(i).FieldName = TempFieldName Then
                            If aAllValidValueListGroupList.Item(j).item(i).FieldValidValue = TempFieldValue Then
                                k = i
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
            'NOTE: THIS CAN ONLY HAVE ONE ITEM IN THE ARRAY LIST
            If k <> -1 Then
                treShowAll.SelectedNode.Remove()
                aAllValidValueListGroupList.Item(j).RemoveAt(k)
                If dlg.DeleteOneList = True Then
                    If SaveValidValueListCollection(CType(aAllValidValueListGroupList.Item(j), ArrayList), False, Me.SelectedGroupPath) Then
                    End If
                Else
                    SaveValidValueListCollection(CType(aAllValidValueListGroupList.Item(j), ArrayList), False, Me.SelectedGroupPath)
                End If
                treShowAll.SelectedNode = objNewItem
            End If
            dlg.Dispose()
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub




    ''' <summary>
    ''' Reloads both parallel lists from disk: the meta template fills aGroupListMeta, then each
    ''' group gets its own ArrayList filled from its file. Groups not marked available still get an
    ''' empty list, so index i in both lists refers to the same group. Returns False when the meta
    ''' template cannot be read or an exception occurs.
    ''' </summary>
    Private Function PopulateValidValueListGroupListArray() As Boolean
        Try
            Dim i As Integer
            Dim aValidValueListGroup As ArrayList
            aGroupListMeta.Clear()
            ' The item lists are cleared only after the meta template has been read, so a failed
            ' read leaves aAllValidValueListGroupList as it was.
            If Not ReadGeneralGroupMetaTemplate("ValidValueListMeta", Epiphiny.MyProject.MetaValidValueListTemplate, aGroupListMeta, False, True, True) Then
                Return False
            End If
            Dim blnDefaultFileExists As Boolean = True
            Dim blnDefaultFileLoaded As Boolean = False

            aAllValidValueListGroupList.Clear()
            For i = 0 To aGroupListMeta.Count - 1
                aValidValueListGroup = New ArrayList
                aValidValueListGroup.Clear()
                If aGroupListMeta.Item(i).GroupListAvailable Then
                    OpenValidValueListTemplate(CStr(aGroupListMeta.Item(i).GroupListPath), aValidValueListGroup, True)
                End If
                aAllValidValueListGroupList.Add(aValidValueListGroup)
            Next
            Return True

        Catch ex As System.Exception
            MessageBox.Show("ValidValueList Group Meta reader failed." & vbCrLf & Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds one group node per aGroupListMeta entry under the root, in list order, with the group
    ''' name as text and the file path as Tag, then its pair and value nodes. Existing group nodes
    ''' are not cleared here: Load clears the whole tree first and RefreshValidValueListTreeNode
    ''' clears the root's children.
    ''' </summary>
    Private Function PopulateValidValueListTreeNodes() As Boolean
        Dim i, j, k As Integer
        Dim aValidValueList As ArrayList

        Try
            For i = 0 To aGroupListMeta.Count - 1
                treShowAll.Nodes(0).Nodes.Add(aGroupListMeta.Item(i).GroupListName)
                treShowAll.Nodes(0).LastNode.Tag = aGroupListMeta.Item(i).GroupListPath
                treShowAll.Nodes(0).LastNode.ForeColor = Color.Black
                treShowAll.Nodes(0).LastNode.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                treShowAll.Nodes(0).LastNode.ImageIndex = 4
                treShowAll.Nodes(0).LastNode.SelectedImageIndex = 5

                ' Styling checks run in order and later ones override: default sets blue text and
                ' its images, library then sets red text, calibrated then sets an underlined font
                ' and its own images. A group that is both default and library shows red text with
                ' the default images; default and calibrated shows blue underlined text with the
                ' calibrated images.
                If aGroupListMeta.Item(i).GroupListAsDefault Then
                    treShowAll.Nodes(0).LastNode.ForeColor = Color.Blue
                    treShowAll.Nodes(0).LastNode.ImageIndex = 0
                    treShowAll.Nodes(0).LastNode.SelectedImageIndex = 1
                    modSystem.frmMyDataMain.InsertMessage("ValidValueList Group " & aGroupListMeta.Item(i).GroupListName & " is selected as default (green color)", False)
                End If
                If aGroupListMeta.Item(i).GroupListAsLibrary Then
                    treShowAll.Nodes(0).LastNode.ForeColor = Color.Red
                    modSystem.frmMyDataMain.InsertMessage("ValidValueList Group " & aGroupListMeta.Item(i).GroupListName & " is selected as Library (red color)", False)
                End If
                If aGroupListMeta.Item(i).GroupListCalibrated Then
                    treShowAll.Nodes(0).LastNode.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    treShowAll.Nodes(0).LastNode.ImageIndex = 2
                    treShowAll.Nodes(0).LastNode.SelectedImageIndex = 3
                End If
                ' ExtTempFlag marks items already placed under a pair node. All flags are cleared
                ' before each group's pairs are built and each item is flagged once added, so an
                ' item lands under at most one pair node even if two pair entries differ only in
                ' case.
                aAllTableFiledPairList.Clear()
                ResetAllExtTempFlag()
                ' Items are shown only for available groups with at least one item.
                ' SacnValidValueListArraylist fills aValidValueList with the table/field entries
                ' that become pair nodes; a False return leaves the group without children.
                If aGroupListMeta.Item(i).GroupListAvailable AndAlso aAllValidValueListGroupList.Item(i).Count > 0 Then
                    aValidValueList = New ArrayList
                    If SacnValidValueListArraylist(CType(aAllValidValueListGroupList.Item(i), ArrayList), aValidValueList) Then
                        aAllTableFiledPairList.Add(aValidValueList)
                        For j = 0 To aValidValueList.Count - 1
                            ' Pair node text is 'Table.Field' and its Tag is the field name alone;
                            ' the edit and delete routines depend on this shape to split the text
                            ' back into table and field.
                            treShowAll.Nodes(0).LastNode.Nodes.Add(aValidValueList.Item(j).FieldTableName.ToString & "." & aValidValueList.Item(j).FieldName.ToString)
                            treShowAll.Nodes(0).LastNode.LastNode.Tag = aValidValueList.Item(j).FieldName.ToString
                            ' Each pair then scans every item of its group, matching table and
                            ' field ignoring case, and adds matches as value nodes; the work grows
                            ' as pairs times items per group.
                            For k = 0 To aAllValidValueListGroupList.Item(i).Count - 1
                                If aAllValidValueListGroupList.Item(i).item(k).ExtTempFlag = False Then
                                    If aAllValidValueListGroupList.Item(i).item(k).FieldTableName.ToUpper = aValidValueList.Item(j).FieldTableName.ToUpper Then
                                        If aAllValidValueListGroupList.Item(i).item(k).FieldName.ToUpper = aValidValueList.Item(j).FieldName.ToUpper Then
                                            treShowAll.Nodes(0).LastNode.LastNode.Nodes.Add(aAllValidValueListGroupList.Item(i).item(k).FieldValidValue)
                                            aAllValidValueListGroupList.Item(i).item(k).ExtTempFlag = True
                                        End If
                                    End If

                                End If
                            Next
                        Next
                    End If
                End If
            Next i
            Return True
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears ExtTempFlag on every item of every group, so the next tree build can place each item
    ''' again.
    ''' </summary>
    Public Sub ResetAllExtTempFlag()
        Try
            Dim i, j As Integer
            For i = 0 To aAllValidValueListGroupList.Count - 1
                For j = 0 To aAllValidValueListGroupList.Item(i).Count - 1
                    aAllValidValueListGroupList.Item(i).item(j).ExtTempFlag = False
                Next
            Next
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the group nodes and tries to reselect what was selected before. The selection is
    ''' first recorded by depth: group name and path, plus the pair text for a pair node, plus the
    ''' value text for a value node. With True it rereads the meta template (recreating it when
    ''' missing) and every group file; with False it rebuilds from the lists in memory. Returns
    ''' False when any of these steps fails.
    ''' </summary>
    Public Function RefreshValidValueListTreeNode(ByVal blnUserRequestRefreshArrayList As Boolean) As Boolean
        Dim i, j, k, m As Integer
        Dim strGroupPath, strGroupName, strFieldName, strValue As String

        Try
            Me.Cursor = Cursors.WaitCursor
            strFieldName = ""
            strGroupName = ""
            strValue = ""
            strGroupPath = ""
            If treShowAll.SelectedNode Is Nothing Then
            Else
                If treShowAll.SelectedNode.Parent Is Nothing Then
                Else
                    If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                        strGroupName = treShowAll.SelectedNode.Text.ToString
                        strGroupPath = treShowAll.SelectedNode.Tag.ToString
                    Else
                        If treShowAll.SelectedNode.Parent.Parent.Parent Is Nothing Then
                            strFieldName = treShowAll.SelectedNode.Text.ToString
                            strGroupName = treShowAll.SelectedNode.Parent.Text.ToString
                            strGroupPath = treShowAll.SelectedNode.Parent.Tag.ToString
                        Else
                            strFieldName = treShowAll.SelectedNode.Parent.Text.ToString
                            strValue = treShowAll.SelectedNode.Text.ToString
                            strGroupName = treShowAll.SelectedNode.Parent.Parent.Text.ToString
                            strGroupPath = treShowAll.SelectedNode.Parent.Parent.Tag.ToString
                        End If
                    End If
                End If
            End If

            ' Only the root's children are cleared; the root itself stays, so the checks that
            ' compare against its caption keep working.
            treShowAll.Nodes.Item(0).Nodes.Clear()
            If blnUserRequestRefreshArrayList Then
                If Not System.IO.File.Exists(Epiphiny.MyProject.MetaValidValueListTemplate) Then
                    If MakeCopyFromLatestTemplate_ValiValueListMeta(Epiphiny.MyProject.MetaValidValueListTemplate) = False Then
                        Return False
                    End If
                End If

                If PopulateValidValueListGroupListArray() = False Then
                    Return False
                End If
            End If
            If PopulateValidValueListTreeNodes() = False Then
                Return False
            End If

            Dim blnGroupIsMissing As Boolean = False
            Dim intParentGroupIndex As Integer = -1
            Dim intChildPairIndex As Integer = -1
            Dim intChildValueIndex As Integer = -1
            ' The group is matched by path, then by name, both ignoring case, then the pair by its
            ' 'Table.Field' text, then the value. Each step that fails settles on the deepest node
            ' found so far, and a missing pair also expands its group; if a deleted value had been
            ' selected, its pair node gets selected.
            If Len(strGroupPath) = 0 Then
                blnGroupIsMissing = True
            Else
                For j = 0 To treShowAll.Nodes.Item(0).GetNodeCount(False) - 1
                    If strGroupPath.ToLower = treShowAll.Nodes.Item(0).Nodes.Item(j).Tag.ToString.ToLower() Then
                        intParentGroupIndex = j
                        Exit For
                    End If
                Next
                If intParentGroupIndex = -1 Then
                    For j = 0 To treShowAll.Nodes.Item(0).GetNodeCount(False) - 1
                        If strGroupName.ToLower = treShowAll.Nodes.Item(0).Nodes.Item(j).Text.ToString.ToLower() Then
                            intParentGroupIndex = j
                            Exit For
                        End If
                    Next
                End If

                If intParentGroupIndex = -1 Then
                    blnGroupIsMissing = True
                Else
                    If Len(strFieldName) = 0 And Len(strValue) = 0 Then
                        treShowAll.SelectedNode = treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex)
                        Return True
                    ElseIf Len(strFieldName) > 0 And Len(strValue) = 0 Then
                        For j = 0 To treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).GetNodeCount(False) - 1
                            If strFieldName.ToLower = treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).Nodes.Item(j).Text.ToString.ToLower Then
                                intChildPairIndex = j
                                Exit For
                            End If
                        Next
                        If intChildPairIndex = -1 Then
                            treShowAll.SelectedNode = treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex)
                            treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).Expand()
                            Return True
                        Else
                            'Find the exact table/field pair
                            treShowAll.SelectedNode = treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).Nodes.Item(intChildPairIndex)
                            Return True
                        End If
                    ElseIf Len(strFieldName) > 0 And Len(strValue) > 0 Then
                        For j = 0 To treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).GetNodeCount(False) - 1
                            If strFieldName.ToLower = treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).Nodes.Item(j).Text.ToString.ToLower Then
                                intChildPairIndex = j
                                Exit For
                            End If
                        Next
                        If intChildPairIndex = -1 Then
                            treShowAll.SelectedNode = treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex)
                            treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).Expand()
                            Return True
                        Else
                            For k = 0 To treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).Nodes.Item(intChildPairIndex).GetNodeCount(False) - 1
                                If strValue.ToLower = treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).Nodes.Item(intChildPairIndex).Nodes.Item(k).Text.ToString.ToLower Then
                                    intChildValueIndex = k
                                    Exit For
                                End If
                            Next
                            If intChildValueIndex = -1 Then
                                'Find the right table/field pair node
                                treShowAll.SelectedNode = treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).Nodes.Item(intChildPairIndex)
                                Return True
                            Else
                                'Find the exact table/field pair
                                treShowAll.SelectedNode = treShowAll.Nodes.Item(0).Nodes.Item(intParentGroupIndex).Nodes.Item(intChildPairIndex).Nodes.Item(intChildValueIndex)
                                Return True
                            End If
                        End If
                    End If
                End If
            End If

            ' With no previous group, or one that no longer exists, the last group node is
            ' selected, or the root when there are no groups.
            If blnGroupIsMissing Then
                If treShowAll.Nodes.Item(0).LastNode Is Nothing Then
                    treShowAll.SelectedNode = treShowAll.Nodes.Item(0)
                Else
                    treShowAll.SelectedNode = treShowAll.Nodes.Item(0).LastNode
                End If
            End If

            Return True

        Catch ex As System.Exception
            MessageBox.Show("Error @ [FUNCTION_RefreshTreeNode]" _
                             & vbCrLf & Err.Description, "Error: " + Err.Number.ToString, _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally restores the cursor on every exit, including the early Return statements
            ' inside the Try.
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Restyles the existing group nodes from aGroupListMeta without rebuilding the tree, so
    ''' selection and expansion are kept. Node i is styled from entry i, so the tree must already
    ''' match the list; the styling and override order are the same as in
    ''' PopulateValidValueListTreeNodes.
    ''' </summary>
    Public Sub SetFormatOfTreeNodeOnly()
        Dim i As Integer
        Try

            For i = 0 To aGroupListMeta.Count - 1
                treShowAll.Nodes.Item(0).Nodes(i).ForeColor = Color.Black
                treShowAll.Nodes.Item(0).Nodes(i).NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                treShowAll.Nodes.Item(0).Nodes(i).ImageIndex = 4
                treShowAll.Nodes.Item(0).Nodes(i).SelectedImageIndex = 5
                If aGroupListMeta.Item(i).GroupListAsDefault Then
                    treShowAll.Nodes.Item(0).Nodes(i).ForeColor = Color.Blue
                    treShowAll.Nodes.Item(0).Nodes(i).ImageIndex = 0
                    treShowAll.Nodes.Item(0).Nodes(i).SelectedImageIndex = 1
                    modSystem.frmMyDataMain.InsertMessage("ValidValueList Group " & aGroupListMeta.Item(i).GroupListName & " is selected as default (green color)", False)
                End If
                If aGroupListMeta.Item(i).GroupListAsLibrary Then
                    treShowAll.Nodes.Item(0).Nodes(i).ForeColor = Color.Red
                    modSystem.frmMyDataMain.InsertMessage("ValidValueList Group " & aGroupListMeta.Item(i).GroupListName & " is selected as Library (red color)", False)
                End If

                If aGroupListMeta.Item(i).GroupListCalibrated Then
                    treShowAll.Nodes.Item(0).Nodes(i).NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    treShowAll.Nodes.Item(0).Nodes(i).ImageIndex = 2
                    treShowAll.Nodes.Item(0).Nodes(i).SelectedImageIndex = 3
                End If
            Next i
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#Region " :: SPECIAL PURPOSE COMPARERS =============================================================================="
    ''' <summary>
    ''' Orders group meta entries by GroupListName ignoring case, using LCase on both late-bound
    ''' names. 'beta' and 'Alpha' are compared as 'beta' and 'alpha', so Alpha sorts first.
    ''' </summary>
    Public Class clsValidValueListGroupComparer
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim Str1 As String = LCase(x.GroupListName)
            Dim Str2 As String = LCase(y.GroupListName)
            ' String.CompareTo follows the current culture's rules, and ArrayList.Sort is not
            ' stable, so groups whose names differ only in case can end up in either order.
            Return Str1.CompareTo(Str2)
        End Function
    End Class

#End Region

End Class
End Namespace

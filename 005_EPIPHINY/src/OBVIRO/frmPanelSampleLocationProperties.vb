' Manages two lists of property-template groups, one for locations and one for layers, shown in a
' tree with two fixed roots (index 0 for Location Properties, index 1 for Layer Properties). Both
' lists are read from the project's meta template into two ArrayLists, and each group's fields are
' read from its own file and shown as grandchild nodes. Every edit (rename, add from XML, move up
' or down, set default, delete) first changes the matching ArrayList. It then saves the whole list
' back with SaveGeneralGroupMeta, signals the query window, and calls RefreshList. RefreshList
' rebuilds the tree from the file and tries to reselect what was selected before. Context menus
' are chosen by the depth of the selected node: a root, a group, or a field.
Imports EltaTix

Namespace EPIPHINY
Public Class frmPanelSampleLocationProperties
    Inherits SYS_frmPanelWithTreeView
    ''' <summary>
    ''' Backing field for UserRequestRefresh. Within this class it is set to True only around the
    ''' RefreshList calls made by RefreshTreeNode and by switching to another meta template, and it
    ''' is lowered again afterwards.
    ''' </summary>
    Private m_blnUserRequestRefresh As Boolean

    ''' <summary>
    ''' Group entries under the Location root, in the same order as that root's child nodes.
    ''' AfterLabelEdit indexes this list by e.Node.Index, so the tree must always be rebuilt from it
    ''' in order.
    ''' </summary>
    Private aGroupInfoOfLocationProperty As New ArrayList
    ''' <summary>
    ''' Group entries under the Layer root, kept in the same order as Nodes(1) children for the same
    ''' reason as the Location list.
    ''' </summary>
    Private aGroupInfoOfLayerProperty As New ArrayList
    ''' <summary>
    ''' When True, DeleteLocationGroup shows the confirmation dialog. After a confirmed delete it
    ''' takes the dialog's AskAgain value, and ctxLocation_Popup enables the reset item only while
    ''' it is False.
    ''' </summary>
    Private blnAskBeforeDelete_Group As Boolean
    ''' <summary>
    ''' Whether a delete also removes the group file from disk. It seeds the dialog's checkbox and
    ''' is read back after each confirmed delete; cmnuReset sets it to True.
    ''' </summary>
    Private blnDeleteAsFile As Boolean
    Private blnDeleteOneList As Boolean
#Region "Initial Set up"

    ''' <summary>
    ''' Flag raised by RefreshTreeNode and by opening another meta template for the length of their
    ''' refresh, so other code can tell a user-requested rebuild from an automatic one.
    ''' </summary>
    Public Property UserRequestRefresh() As Boolean
        Get
            Return Me.m_blnUserRequestRefresh
        End Get
        Set(ByVal Value As Boolean)
            Me.m_blnUserRequestRefresh = Value
        End Set
    End Property

    ''' <summary>
    ''' Resets the delete preferences on every load, then builds the two fixed roots and fills each
    ''' from its section of the meta template. A section that fails to read leaves its root without
    ''' children, and the other section still loads.
    ''' </summary>
    Private Sub frmPanelSampleLocationProperties_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            blnAskBeforeDelete_Group = True
            blnDeleteAsFile = False
            blnDeleteOneList = True
            UserRequestRefresh = False

            ' The roots must exist before the populate functions run, because those functions
            ' address Nodes(0) and Nodes(1) by index. The menu code also matches the exact texts
            ' "Location Properties" and "Layer Properties", so renaming a root changes which menu
            ' opens.
            Me.treShowAll.Nodes.Clear()
            Me.treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Location Properties")})
            Me.treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Layer Properties")})

            Dim strError As String = ""
            ' Both lists live in the same template file and are told apart only by the section
            ' key, "LocationPropertyMeta" or "LayerPropertyMeta"; the same key must be used when
            ' saving.
            If ReadGeneralGroupMetaTemplate("LocationPropertyMeta", MyProject.MetaLocationTemplate, aGroupInfoOfLocationProperty, False, True, False) Then
                If LoadLocationAttributesAndPopulateTreeNodes() = True Then
                    treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                End If
            End If
            If ReadGeneralGroupMetaTemplate("LayerPropertyMeta", MyProject.MetaLocationTemplate, aGroupInfoOfLayerProperty, False, True, False) Then
                If LoadLayerAttributesAndPopulateTreeNodes() = True Then
                    treShowAll.SelectedNode = treShowAll.Nodes(1).LastNode
                End If
            End If
        Catch ex As Exception
            ' The legacy Err object is filled when an exception is caught, so Err.Description and
            ' Err.Number describe ex; every handler in this class reports errors this way.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Option Button and Context Menu Launcher"
    ''' <summary>
    ''' Left-click counterpart of the tree's right-click menu, anchored on the options button. A
    ''' root opens ctxLocationMeta, and a group (a child of a root) opens ctxLocation. A field opens
    ''' ctxSingleItem only when its tag resolves to a file that exists.
    ''' </summary>
    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Dim X As Int32
        Dim Y As Int32
        Dim strSelectNodeToolTip As String
        Try
            btnOptions.Focus()
            If e.Button = MouseButtons.Left Then
                If IsNothing(treShowAll.SelectedNode) = True Then Exit Sub

                ' A node without a parent is one of the two roots, so the meta-template menu is
                ' shown.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    X = e.X
                    Y = e.Y
                    ctxLocationMeta.Show(Me.btnOptions, New Point(X, Y))
                Else

                    Select Case treShowAll.SelectedNode.Parent.Text
                        Case "Location Properties"
                            X = e.X
                            Y = e.Y
                            ctxLocation.Show(Me.btnOptions, New Point(X + 1, Y + 1))
                        Case "Layer Properties"
                            X = e.X
                            Y = e.Y
                            ctxLocation.Show(Me.btnOptions, New Point(X + 1, Y + 1))
                        Case Else
                            ' A field node's tag holds the field's FieldValue text. When that text
                            ' is not itself an existing file but contains "]: ", everything after
                            ' that marker is taken as the path. For example, "[v]: c:\f.xml" has
                            ' "]" at position 3, and Mid from position 6 gives "c:\f.xml".
                            strSelectNodeToolTip = treShowAll.SelectedNode.Tag.ToString
                            If Len(strSelectNodeToolTip) > 0 AndAlso Not IO.File.Exists(strSelectNodeToolTip) Then
                                If InStr(strSelectNodeToolTip, "]: ", CompareMethod.Text) > 0 Then
                                    strSelectNodeToolTip = Mid(strSelectNodeToolTip, InStr(strSelectNodeToolTip, "]: ", CompareMethod.Text) + 3)
                                End If
                            End If
                            ' The single-item menu appears only when the resolved path names an
                            ' existing file; otherwise the click does nothing.
                            If Len(strSelectNodeToolTip) > 0 AndAlso IO.File.Exists(strSelectNodeToolTip) Then
                                ctxSingleItem.Show(btnOptions, New Point(X + 1, Y + 1))
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Delete removes a group only when the selected node is at group depth (it has a parent but no
    ''' grandparent) and its label is not being edited. Roots and field nodes ignore the key,
    ''' because the earlier Exit Sub and the depth test filter them out.
    ''' </summary>
    Private Sub treShowAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treShowAll.KeyDown
        Try
            If IsNothing(treShowAll.SelectedNode) Then Exit Sub
            If IsNothing(treShowAll.SelectedNode.Parent) Then Exit Sub

            If treShowAll.SelectedNode.IsEditing = False AndAlso _
                e.KeyCode = Windows.Forms.Keys.Delete AndAlso _
                treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                DeleteLocationGroup()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Renames a group from its edited label. A Nothing label (edit left unchanged or cancelled) is
    ''' simply ended. An empty label is refused and editing is reopened. Any other label is written
    ''' to the list entry at the node's index under the root chosen by the parent index, and the
    ''' list is then saved and the tree rebuilt.
    ''' </summary>
    Private Sub treShowAll_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treShowAll.AfterLabelEdit
        Try
            If Not e.Label Is Nothing Then
                ' Len of an empty label is 0, so a blank name is cancelled, the user is warned,
                ' and the node goes straight back into edit mode.
                If Len(e.Label) = 0 Then
                    e.CancelEdit = True
                    MessageBox.Show("Invalid name." + Microsoft.VisualBasic.ChrW(13) + Microsoft.VisualBasic.ChrW(10) + "The name cannot be blank", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Node.BeginEdit()
                Else
                    Dim intChildIndex As Integer
                    Dim intParentIndex As Integer
                    Dim strAlternativeName As String
                    Dim strTagPath As String
                    Dim strOriginalName As String
                    strOriginalName = e.Node.Text
                    strTagPath = e.Node.Tag.ToString

                    strAlternativeName = e.Label
                    intChildIndex = e.Node.Index
                    ' Only group nodes can reach this point, because treShowAll_MouseDown turns
                    ' LabelEdit on only when a group-level node is left-clicked. The parent index
                    ' is therefore 0 for Location or 1 for Layer.
                    intParentIndex = e.Node.Parent.Index
                    If intParentIndex = 0 Then
                        ' The entries are read late-bound from the ArrayList; the child index is
                        ' used as the list index, which holds because the populate functions add
                        ' one node per entry in list order.
                        aGroupInfoOfLocationProperty(intChildIndex).GroupListName = strAlternativeName
                        aGroupInfoOfLocationProperty(intChildIndex).LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                        aGroupInfoOfLocationProperty(intChildIndex).LastModifiedOn = Now

                        ' The tree is rebuilt only after a successful save, so the displayed name
                        ' then comes from the saved template rather than from the label the user
                        ' typed.
                        If SaveGeneralGroupMeta("LocationPropertyMeta", aGroupInfoOfLocationProperty, _
                                                MyProject.MetaLocationTemplate) = True Then
                            SendSignalToQueryWindowAsLocationGroupChanged()
                            RefreshList()
                        End If
                    Else
                        aGroupInfoOfLayerProperty(intChildIndex).GroupListName = strAlternativeName
                        aGroupInfoOfLayerProperty(intChildIndex).LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                        aGroupInfoOfLayerProperty(intChildIndex).LastModifiedOn = Now

                        If SaveGeneralGroupMeta("LayerPropertyMeta", aGroupInfoOfLayerProperty, _
                                                MyProject.MetaLocationTemplate) = True Then
                            ' The query window gets the same change signal for both lists.
                            SendSignalToQueryWindowAsLocationGroupChanged()
                            RefreshList()
                        End If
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
    ''' Right-clicking does not move a TreeView's selection by itself, so the node under the pointer
    ''' is selected first. All menu handlers act on SelectedNode, and clicking empty space leaves
    ''' nothing selected, which ends the handler.
    ''' </summary>
    Private Sub treShowAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treShowAll.MouseDown
        Dim X As Int32
        Dim Y As Int32
        Dim strSelectNodeToolTip As String
        Try
            treShowAll.Focus()
            treShowAll.SelectedNode = CType(treShowAll.GetNodeAt(e.X, e.Y), System.Windows.Forms.TreeNode)
            If IsNothing(treShowAll.SelectedNode) = True Then Exit Sub

            If e.Button = MouseButtons.Right Then
                ' The menu opens just below and right of the node's label. For example, with
                ' bounds (20, 40, 80, 16), X = 100 and Y = 56, so the menu appears at (101, 57).
                X = treShowAll.SelectedNode.Bounds.X + treShowAll.SelectedNode.Bounds.Width
                Y = treShowAll.SelectedNode.Bounds.Y + treShowAll.SelectedNode.Bounds.Height
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    ctxLocationMeta.Show(Me.treShowAll, New Point(X + 1, Y + 1))
                Else
                    Select Case treShowAll.SelectedNode.Parent.Text
                        Case "Location Properties"
                            ctxLocation.Show(Me.treShowAll, New Point(X + 1, Y + 1))
                        Case "Layer Properties"
                            ctxLocation.Show(Me.treShowAll, New Point(X + 1, Y + 1))
                        Case Else
                            ' Resolves a field's tag to a file path the same way as the options
                            ' button: strip everything up to "]: " when the raw tag is not an
                            ' existing file.
                            strSelectNodeToolTip = treShowAll.SelectedNode.Tag.ToString
                            If Len(strSelectNodeToolTip) > 0 AndAlso Not IO.File.Exists(strSelectNodeToolTip) Then
                                If InStr(strSelectNodeToolTip, "]: ", CompareMethod.Text) > 0 Then
                                    strSelectNodeToolTip = Mid(strSelectNodeToolTip, InStr(strSelectNodeToolTip, "]: ", CompareMethod.Text) + 3)
                                End If
                            End If
                            If Len(strSelectNodeToolTip) > 0 AndAlso IO.File.Exists(strSelectNodeToolTip) Then
                                ctxSingleItem.Show(Me.treShowAll, New Point(X + 1, Y + 1))
                                ' Leaving here skips the left-button block, which could not apply
                                ' to a right-click anyway.
                                Exit Sub
                            End If

                    End Select

                End If
            End If
            ' A left click decides whether the clicked node may be renamed. Only group nodes
            ' (depth 1) get LabelEdit, so roots and fields keep fixed text, and AfterLabelEdit can
            ' assume a group-level node.
            If e.Button = MouseButtons.Left Then
                If IsNothing(treShowAll.SelectedNode.Parent) Then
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
#Region "TreeNode Refresh Related, need code cleanup later"

    ''' <summary>
    ''' Adds one child node per Location entry, with the group name as text and the group path as
    ''' tag, then reads that group's fields with ReadTableFieldsCollection and adds one grandchild
    ''' per field. The caller must have cleared Nodes(0)'s children first, because fields are
    ''' attached through Nodes(0).Nodes(iCount).
    ''' </summary>
    Private Function LoadLocationAttributesAndPopulateTreeNodes() As Boolean
        Dim iCount As Integer
        Dim intFieldCount As Integer
        Dim strDisplayingName As String

        Dim theFieldCollection As ArrayList
        Try
            strDisplayingName = ""

            For iCount = 0 To aGroupInfoOfLocationProperty.Count - 1
                ' The group node is added before its file is read, so an unreadable file still
                ' gets a node with no children. This keeps child index and list index equal; the
                ' failure is only logged to the main form.
                treShowAll.Nodes(0).Nodes().Add(aGroupInfoOfLocationProperty(iCount).GroupListName)
                treShowAll.Nodes(0).LastNode.Tag = aGroupInfoOfLocationProperty(iCount).GroupListPath

                theFieldCollection = New ArrayList

                If ReadTableFieldsCollection(aGroupInfoOfLocationProperty(iCount).GroupListPath, theFieldCollection) = True Then
                    ' The default group is shown in red and the others in black; the colour is set
                    ' only when the file reads successfully.
                    If aGroupInfoOfLocationProperty(iCount).GroupListAsDefault Then
                        treShowAll.Nodes(0).LastNode.ForeColor = Color.Red
                    Else
                        treShowAll.Nodes(0).LastNode.ForeColor = Color.Black
                    End If
                    For intFieldCount = 0 To theFieldCollection.Count - 1
                        ' When both names are present the DisplayName wins, because it is tested
                        ' after FieldName.
                        If Len(theFieldCollection(intFieldCount).FieldName) > 0 Then
                            strDisplayingName = theFieldCollection(intFieldCount).FieldName
                        End If
                        If Len(theFieldCollection(intFieldCount).DisplayName) > 0 Then
                            strDisplayingName = theFieldCollection(intFieldCount).DisplayName
                        End If

                        treShowAll.Nodes(0).Nodes(iCount).Nodes.Add(strDisplayingName)
                        ' The field's value becomes the tag that the menu handlers later try to
                        ' resolve to a file path.
                        treShowAll.Nodes(0).Nodes(iCount).LastNode.Tag = theFieldCollection(intFieldCount).FieldValue.ToString
                    Next
                Else
                    frmMyDataMain.InsertMessage("Location attributes definition file is invalid: " & aGroupInfoOfLocationProperty(iCount).GroupListPath, False)
                End If

            Next

            ' Selects the last Location group. With no groups, LastNode is Nothing and the
            ' selection is cleared.
            treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode

            ' Returns True even when some group files were invalid; False is returned only when an
            ' exception reaches the outer handler.
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Layer counterpart of the Location populate function, filling Nodes(1) from
    ''' aGroupInfoOfLayerProperty under the same rules: a node per entry even when the file is
    ''' unreadable, red for the default, and children cleared beforehand.
    ''' </summary>
    Private Function LoadLayerAttributesAndPopulateTreeNodes() As Boolean
        Dim iCount As Integer
        Dim intFieldCount As Integer
        Dim strDisplayingName As String

        Dim theFieldCollection As ArrayList
        Try
            strDisplayingName = ""

            For iCount = 0 To aGroupInfoOfLayerProperty.Count - 1
                treShowAll.Nodes(1).Nodes().Add(aGroupInfoOfLayerProperty(iCount).GroupListName)
                treShowAll.Nodes(1).LastNode.Tag = aGroupInfoOfLayerProperty(iCount).GroupListPath

                theFieldCollection = New ArrayList

                If ReadTableFieldsCollection(aGroupInfoOfLayerProperty(iCount).GroupListPath, theFieldCollection) = True Then
                    If aGroupInfoOfLayerProperty(iCount).GroupListAsDefault Then
                        treShowAll.Nodes(1).LastNode.ForeColor = Color.Red
                    Else
                        treShowAll.Nodes(1).LastNode.ForeColor = Color.Black
                    End If
                    For intFieldCount = 0 To theFieldCollection.Count - 1
                        If Len(theFieldCollection(intFieldCount).FieldName) > 0 Then
                            strDisplayingName = theFieldCollection(intFieldCount).FieldName
                        End If
                        If Len(theFieldCollection(intFieldCount).DisplayName) > 0 Then
                            strDisplayingName = theFieldCollection(intFieldCount).DisplayName
                        End If

                        treShowAll.Nodes(1).Nodes(iCount).Nodes.Add(strDisplayingName)
                        treShowAll.Nodes(1).Nodes(iCount).LastNode.Tag = theFieldCollection(intFieldCount).FieldValue.ToString
                    Next
                Else
                    frmMyDataMain.InsertMessage("Layer attributes definition file is invalid: " & aGroupInfoOfLayerProperty(iCount).GroupListPath, False)
                End If
            Next
            ' Leaves the last Layer group selected, or nothing when the list is empty.
            treShowAll.SelectedNode = treShowAll.Nodes(1).LastNode

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds both roots from the current meta template and then tries to restore the earlier
    ''' selection: first the exact group by path, then by name, and for a field node also the field
    ''' under that group. It returns False if either section fails to read or populate, and
    ''' cmnuOpenGroupMetaLocation relies on that to roll back to the previous template.
    ''' </summary>
    Private Function RefreshList() As Boolean
        Dim bNodeFound As Boolean
        Dim bStaySameAsMineNoAction As Boolean
        Dim iNodeCount As Integer
        Dim index_Node As Integer
        Dim index_LastNode As Integer
        Dim strPreviousSelectedNode As String
        Dim strParentOfPrevious As String
        Dim strPrePrevious As String
        Try
            ' The wait cursor is reset in Finally, so every early Return below still restores the
            ' normal cursor.
            Me.Cursor = Cursors.WaitCursor
            strPrePrevious = ""
            strParentOfPrevious = ""
            strPreviousSelectedNode = ""
            ' Get previous selected node

            If IsNothing(treShowAll.SelectedNode) = False Then
                ' A selected root (no parent) records nothing, which leads to the fallback
                ' selection at the end.
                If IsNothing(treShowAll.SelectedNode.Parent) Then
                Else
                    ' Selected node is at most up to pre-level 1 (well, what is there under the 2nd level node now, but may not be in the future)
                    If IsNothing(treShowAll.SelectedNode.Parent.Parent) Then
                        ' For a selected group, its ToString and path are kept. TreeNode.ToString
                        ' includes the node text, and later comparisons call ToString on the new
                        ' nodes too, so both sides use the same form.
                        strParentOfPrevious = treShowAll.SelectedNode.ToString
                        strPrePrevious = treShowAll.SelectedNode.Tag.ToString
                    Else
                        ' For a selected field, its own ToString is kept, together with its
                        ' group's ToString and path, so the field can be searched for under the
                        ' same group after the rebuild.
                        strPreviousSelectedNode = treShowAll.SelectedNode.ToString
                        strParentOfPrevious = treShowAll.SelectedNode.Parent.ToString
                        strPrePrevious = treShowAll.SelectedNode.Parent.Tag.ToString
                    End If
                End If
            End If

            ' Only the children are cleared; the two roots survive, so Nodes(0) and Nodes(1) stay
            ' valid and the populate functions see empty roots as they require.
            treShowAll.Nodes(0).Nodes.Clear()
            treShowAll.Nodes(1).Nodes.Clear()

            ' A failed read leaves the cleared roots empty and returns at once without restoring
            ' any selection.
            If ReadGeneralGroupMetaTemplate("LocationPropertyMeta", MyProject.MetaLocationTemplate, aGroupInfoOfLocationProperty, False, True, False) = False Then
                Return False
            End If

            If ReadGeneralGroupMetaTemplate("LayerPropertyMeta", MyProject.MetaLocationTemplate, aGroupInfoOfLayerProperty, False, True, False) = False Then
                Return False
            End If


            If LoadLocationAttributesAndPopulateTreeNodes() = False Then
                Return False
            End If
            If LoadLayerAttributesAndPopulateTreeNodes() = False Then
                Return False
            End If


            ' Find previous selected node in the refresh list
            bNodeFound = False
            ' From here on this flag means the match was found under the Location root (True) or
            ' the Layer root (False).
            bStaySameAsMineNoAction = False
            ' A value of -1 means no match. The path search below walks indices up to the larger
            ' child count, testing Location before Layer at each index, so the lowest index wins.
            ' For example, a path found at Location index 3 and Layer index 1 resolves to Layer
            ' index 1.
            index_Node = -1
            index_LastNode = -1

            ' An empty saved path means no group or field was selected before, so the code goes
            ' straight to the fallback.
            If Len(strPrePrevious) = 0 Then
                bNodeFound = True
            Else
                ' Still exist
                For iNodeCount = 0 To Math.Max(treShowAll.Nodes(0).GetNodeCount(False), treShowAll.Nodes(1).GetNodeCount(False)) - 1
                    'Looking for exact match
                    If iNodeCount < treShowAll.Nodes(0).GetNodeCount(False) AndAlso _
                        strPrePrevious.ToLower = treShowAll.Nodes(0).Nodes(iNodeCount).Tag.ToString.ToLower Then
                        index_Node = iNodeCount
                        bStaySameAsMineNoAction = True
                        Exit For
                    End If
                    If iNodeCount < treShowAll.Nodes(1).GetNodeCount(False) AndAlso _
                        strPrePrevious.ToLower = treShowAll.Nodes(1).Nodes(iNodeCount).Tag.ToString.ToLower Then
                        index_Node = iNodeCount
                        Exit For
                    End If
                Next
                ' If no group path matched, both roots are scanned for a group whose displayed
                ' name equals the saved one.
                If index_Node = -1 Then
                    ' Check if its by parent still exist
                    For iNodeCount = 0 To treShowAll.Nodes(0).GetNodeCount(False) - 1
                        If strParentOfPrevious.ToLower = treShowAll.Nodes(0).Nodes(iNodeCount).ToString.ToLower Then
                            index_Node = iNodeCount
                            bStaySameAsMineNoAction = True
                            Exit For
                        End If
                    Next
                    For iNodeCount = 0 To treShowAll.Nodes(1).GetNodeCount(False) - 1
                        If strParentOfPrevious.ToLower = treShowAll.Nodes(1).Nodes(iNodeCount).ToString.ToLower Then
                            index_Node = iNodeCount
                            Exit For
                        End If
                    Next

                End If
                ' Neither path nor name was found, so the fallback selection at the end is used.
                If index_Node = -1 Then
                    bNodeFound = True
                Else
                    ' Let's check if there is any child item still exist
                    If Len(strPreviousSelectedNode) = 0 Then
                        ' The earlier selection was a group, so the matched group itself is
                        ' selected and the function returns.
                        If bStaySameAsMineNoAction Then
                            treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(index_Node)

                        Else

                            treShowAll.SelectedNode = treShowAll.Nodes(1).Nodes(index_Node)

                        End If
                        Return True
                    Else
                        ' The earlier selection was a field. index_Node may be valid under only
                        ' one root, so each root is searched only when it has that many groups. A
                        ' match under Layer is checked second and overrides one under Location.
                        If index_Node < treShowAll.Nodes(0).GetNodeCount(False) Then
                            For iNodeCount = 0 To treShowAll.Nodes(0).Nodes(index_Node).GetNodeCount(False) - 1
                                'Looking for exact match
                                If strPreviousSelectedNode.ToLower = treShowAll.Nodes(0).Nodes(index_Node).Nodes(iNodeCount).ToString.ToLower Then
                                    index_LastNode = iNodeCount
                                    bStaySameAsMineNoAction = True
                                    Exit For
                                End If
                            Next
                        End If

                        If index_Node < treShowAll.Nodes(1).GetNodeCount(False) Then
                            For iNodeCount = 0 To treShowAll.Nodes(1).Nodes(index_Node).GetNodeCount(False) - 1
                                If strPreviousSelectedNode.ToLower = treShowAll.Nodes(1).Nodes(index_Node).Nodes(iNodeCount).ToString.ToLower Then
                                    index_LastNode = iNodeCount
                                    bStaySameAsMineNoAction = False
                                    Exit For
                                End If
                            Next
                        End If

                        ' If the field no longer exists, its group is selected and expanded so
                        ' that the remaining fields are visible; otherwise the field itself is
                        ' selected.
                        If index_LastNode = -1 Then
                            If bStaySameAsMineNoAction Then
                                treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(index_Node)
                                treShowAll.Nodes(0).Nodes(index_Node).Expand()
                            Else
                                treShowAll.SelectedNode = treShowAll.Nodes(1).Nodes(index_Node)
                                treShowAll.Nodes(1).Nodes(index_Node).Expand()
                            End If
                        Else
                            If bStaySameAsMineNoAction Then
                                treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(index_Node).Nodes(index_LastNode)
                            Else
                                treShowAll.SelectedNode = treShowAll.Nodes(1).Nodes(index_Node).Nodes(index_LastNode)
                            End If
                        End If
                        Return True
                    End If
                End If

            End If

            ' This point is reached only when no earlier selection was restored, and then the flag
            ' still holds its initial False. The last Layer group is selected, or the Layer root
            ' itself when it has no groups.
            If bNodeFound Then
                If bStaySameAsMineNoAction Then
                    If treShowAll.Nodes(0).LastNode Is Nothing Then
                        treShowAll.SelectedNode = treShowAll.Nodes(0)
                    Else
                        treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                    End If
                Else
                    If treShowAll.Nodes(1).LastNode Is Nothing Then
                        treShowAll.SelectedNode = treShowAll.Nodes(1)
                    Else
                        treShowAll.SelectedNode = treShowAll.Nodes(1).LastNode
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Function
#End Region
#Region "TreeView Node - Related Code"

    ''' <summary>
    ''' Shows the meta template's full path and folder as menu texts, and enables only the XML-load
    ''' item for the root that is selected. If neither root is selected, the enabled states stay as
    ''' they were.
    ''' </summary>
    Private Sub ctxLocationMeta_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxLocationMeta.Popup
        Try
            cmnuFullPathMeta.Text = MyProject.MetaLocationTemplate
            cmnuMetaFolder.Text = System.IO.Path.GetDirectoryName(MyProject.MetaLocationTemplate)

            If treShowAll.SelectedNode Is treShowAll.Nodes(0) Then
                cmnuLoadFromXML_Location.Enabled = True
                cmnuLoadFromXML_Layer.Enabled = False
            ElseIf treShowAll.SelectedNode Is treShowAll.Nodes(1) Then
                cmnuLoadFromXML_Location.Enabled = False
                cmnuLoadFromXML_Layer.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the given path is not already the tag of any group under either root.
    ''' The test is an exact, case-sensitive match, so "C:\A.xml" and "c:\a.xml" count as different.
    ''' An exception also returns False, so callers treat it as a duplicate.
    ''' </summary>
    Private Function GroupPathValid(ByVal strGivenGroupPath As String) As Boolean
        Dim iNodeCount As Integer
        Dim strNodeTag As String
        Try
            For iNodeCount = 0 To treShowAll.Nodes(0).GetNodeCount(False) - 1
                strNodeTag = treShowAll.Nodes(0).Nodes(iNodeCount).Tag.ToString
                If strNodeTag = strGivenGroupPath Then
                    Return False
                End If
            Next
            For iNodeCount = 0 To treShowAll.Nodes(1).GetNodeCount(False) - 1
                strNodeTag = treShowAll.Nodes(1).Nodes(iNodeCount).Tag.ToString
                If strNodeTag = strGivenGroupPath Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Adds a Location group from an XML file the user picks, named after the file without its
    ''' extension. The full path is normalized before the duplicate check so that different
    ''' spellings of the same relative path compare equal. The list is saved and the tree rebuilt,
    ''' and the new group is selected because it was appended last.
    ''' </summary>
    Private Sub cmnuLoadFromXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLoadFromXML_Location.Click
        Dim strFileName As String
        Dim strFullPath As String
        Dim theGeneralGroup As clsGeneralGroup
        Try
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLocation)
                .Title = "Open a Location Property template file"
                .Filter = "Location File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            strFullPath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
            strFileName = System.IO.Path.GetFileNameWithoutExtension(strFullPath)

            If GroupPathValid(strFullPath) = False Then
                MessageBox.Show("It is already in the list.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The node and tag are added at once so the new group is selected before the save;
            ' RefreshList later replaces the node with one built from the saved list.
            treShowAll.Nodes(0).Nodes().Add(strFileName)
            treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            treShowAll.SelectedNode.Tag = strFullPath

            theGeneralGroup = New clsGeneralGroup(strFileName, strFullPath, g_objEpiphinyConfig.DefaultUserName)
            theGeneralGroup.GroupListAsLibrary = False

            aGroupInfoOfLocationProperty.Add(theGeneralGroup)

            If SaveGeneralGroupMeta("LocationPropertyMeta", aGroupInfoOfLocationProperty, _
                                    MyProject.MetaLocationTemplate) = True Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshList()
                ' After the rebuild, the last Location node is the entry just appended, so it
                ' becomes the selection again.
                treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Layer counterpart of the Location add: the same dialog flow and duplicate check across both
    ''' roots, but the node goes under Nodes(1) and is saved under the "LayerPropertyMeta" section.
    ''' </summary>
    Private Sub cmnuLoadFromXML_Layer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLoadFromXML_Layer.Click
        Dim strFileName As String
        Dim strFullPath As String
        Dim theGeneralGroup As clsGeneralGroup
        Try
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLocation)
                .Title = "Open a Layer Property template file"
                .Filter = "Location File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            strFullPath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
            strFileName = System.IO.Path.GetFileNameWithoutExtension(strFullPath)

            If GroupPathValid(strFullPath) = False Then
                MessageBox.Show("It is already in the list.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            treShowAll.Nodes(1).Nodes().Add(strFileName)
            treShowAll.SelectedNode = treShowAll.Nodes(1).LastNode
            treShowAll.SelectedNode.Tag = strFullPath
            theGeneralGroup = New clsGeneralGroup(strFileName, strFullPath, g_objEpiphinyConfig.DefaultUserName)
            theGeneralGroup.GroupListAsLibrary = False
            aGroupInfoOfLayerProperty.Add(theGeneralGroup)

            If SaveGeneralGroupMeta("LayerPropertyMeta", aGroupInfoOfLayerProperty, _
                                    MyProject.MetaLocationTemplate) = True Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshList()
                treShowAll.SelectedNode = treShowAll.Nodes(1).LastNode
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' Opens the meta template through a file URL, so the shell's default program for that file
    ''' type handles it.
    ''' </summary>
    Private Sub cmnuFullPathMeta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuFullPathMeta.Click
        Try
            Dim strPath = "File://" & MyProject.MetaLocationTemplate
            Process.Start(strPath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hands the template's folder to the shell, which opens it in the file browser.
    ''' </summary>
    Private Sub cmnuMetaFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMetaFolder.Click
        Try
            Dim strFolder = System.IO.Path.GetDirectoryName(MyProject.MetaLocationTemplate)
            Process.Start(strFolder)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the move to the list that owns the selected group, chosen by the parent's text. The
    ''' empty Catch silences any error, including the one a root node causes because it has no
    ''' parent. A field node's parent is a group, so neither branch runs.
    ''' </summary>
    Private Sub cmnuMoveGroupUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMoveGroupUp.Click
        Try

            If treShowAll.SelectedNode.Parent.Text = "Location Properties" Then
                MoveUpInNode0()
            ElseIf treShowAll.SelectedNode.Parent.Text = "Layer Properties" Then
                MoveUpInNode1()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected Location group up one place. The entry is found by name and path (the
    ''' last match wins), and the first entry stays put. The move inserts a copy one place earlier
    ''' and then removes the original, which the insert shifted down by one. For example, [A,B,C]
    ''' with B at 1 becomes [B',A,B,C], and RemoveAt(2) gives [B',A,C].
    ''' </summary>
    Private Sub MoveUpInNode0()
        Dim iCount As Integer, iFitIndex As Integer
        Dim strNodeName As String
        Dim strPath As String
        Dim theGeneralGroup As clsGeneralGroup
        Try

            strNodeName = treShowAll.SelectedNode.Text
            strPath = treShowAll.SelectedNode.Tag.ToString

            For iCount = 0 To aGroupInfoOfLocationProperty.Count - 1
                If aGroupInfoOfLocationProperty(iCount).GroupListName = strNodeName And _
                    aGroupInfoOfLocationProperty(iCount).GroupListPath = strPath Then
                    ' Exit Sub here skips the save for the first entry. If nothing matches,
                    ' iFitIndex keeps its default 0, and Insert at -1 throws into the error box.
                    iFitIndex = iCount
                    If iFitIndex = 0 Then
                        Exit Sub
                    End If
                End If
            Next
            theGeneralGroup = New clsGeneralGroup

            ' The list gets a new clsGeneralGroup filled from the entry by
            ' CopyAllGroupPropertiesFrom, not the same object moved.
            theGeneralGroup.CopyAllGroupPropertiesFrom(CType(Me.aGroupInfoOfLocationProperty(iFitIndex), clsGeneralGroup))
            aGroupInfoOfLocationProperty.Insert(iFitIndex - 1, theGeneralGroup)
            aGroupInfoOfLocationProperty.RemoveAt(iFitIndex + 1)
            If SaveGeneralGroupMeta("LocationPropertyMeta", aGroupInfoOfLocationProperty, _
                                    MyProject.MetaLocationTemplate) = True Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshList()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Layer counterpart of MoveUpInNode0: the same copy-insert-remove swap on
    ''' aGroupInfoOfLayerProperty, saved under "LayerPropertyMeta".
    ''' </summary>
    Private Sub MoveUpInNode1()
        Dim iCount As Integer, iFitIndex As Integer
        Dim strNodeName As String
        Dim strPath As String
        Dim theGeneralGroup As clsGeneralGroup
        Try

            strNodeName = treShowAll.SelectedNode.Text
            strPath = treShowAll.SelectedNode.Tag.ToString

            For iCount = 0 To aGroupInfoOfLayerProperty.Count - 1
                If aGroupInfoOfLayerProperty(iCount).GroupListName = strNodeName And _
                    aGroupInfoOfLayerProperty(iCount).GroupListPath = strPath Then
                    iFitIndex = iCount
                    If iFitIndex = 0 Then
                        Exit Sub
                    End If
                End If
            Next
            theGeneralGroup = New clsGeneralGroup

            theGeneralGroup.CopyAllGroupPropertiesFrom(CType(Me.aGroupInfoOfLayerProperty(iFitIndex), clsGeneralGroup))
            aGroupInfoOfLayerProperty.Insert(iFitIndex - 1, theGeneralGroup)
            aGroupInfoOfLayerProperty.RemoveAt(iFitIndex + 1)
            If SaveGeneralGroupMeta("LayerPropertyMeta", aGroupInfoOfLayerProperty, _
                                    MyProject.MetaLocationTemplate) = True Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshList()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a move down to the owning list, with the same parent-text dispatch and silent Catch as
    ''' the move up.
    ''' </summary>
    Private Sub cmnuMoveGroupDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMoveGroupDown.Click
        Try

            If treShowAll.SelectedNode.Parent.Text = "Location Properties" Then
                MoveDownInNode0()
            ElseIf treShowAll.SelectedNode.Parent.Text = "Layer Properties" Then
                MoveDownInNode1()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected Location group down one place by pulling the next entry above it. The
    ''' next entry is copied and inserted at the selected index, then the original next entry, now
    ''' two places on, is removed. For example, [A,B,C] with A at 0 becomes [B',A,B,C], and
    ''' RemoveAt(2) gives [B',A,C]. The last entry exits without saving.
    ''' </summary>
    Private Sub MoveDownInNode0()
        Dim iCount As Integer, iFitIndex As Integer, iExchangeIndex As Integer
        Dim strNodeName As String
        Dim strPath As String
        Dim theGeneralGroup As clsGeneralGroup
        Try


            strNodeName = treShowAll.SelectedNode.Text
            strPath = treShowAll.SelectedNode.Tag.ToString

            For iCount = 0 To aGroupInfoOfLocationProperty.Count - 1
                If aGroupInfoOfLocationProperty(iCount).GroupListName = strNodeName And _
                    aGroupInfoOfLocationProperty(iCount).GroupListPath = strPath Then
                    iFitIndex = iCount
                    If iFitIndex = aGroupInfoOfLocationProperty.Count - 1 Then
                        Exit Sub
                    End If
                End If
            Next

            theGeneralGroup = New clsGeneralGroup
            ' The exchange index is the entry directly below, and it exists because the last entry
            ' exited earlier.
            iExchangeIndex = iFitIndex + 1
            theGeneralGroup.CopyAllGroupPropertiesFrom(CType(Me.aGroupInfoOfLocationProperty(iExchangeIndex), clsGeneralGroup))
            aGroupInfoOfLocationProperty.Insert(iFitIndex, theGeneralGroup)
            aGroupInfoOfLocationProperty.RemoveAt(iExchangeIndex + 1)
            If SaveGeneralGroupMeta("LocationPropertyMeta", aGroupInfoOfLocationProperty, _
                                    MyProject.MetaLocationTemplate) = True Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshList()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Layer counterpart of MoveDownInNode0, working on aGroupInfoOfLayerProperty and saving under
    ''' "LayerPropertyMeta".
    ''' </summary>
    Private Sub MoveDownInNode1()
        Dim iCount As Integer, iFitIndex As Integer, iExchangeIndex As Integer
        Dim strNodeName As String
        Dim strPath As String
        Dim theGeneralGroup As clsGeneralGroup

        Try

            strNodeName = treShowAll.SelectedNode.Text
            strPath = treShowAll.SelectedNode.Tag.ToString

            For iCount = 0 To aGroupInfoOfLayerProperty.Count - 1
                If aGroupInfoOfLayerProperty(iCount).GroupListName = strNodeName And _
                    aGroupInfoOfLayerProperty(iCount).GroupListPath = strPath Then
                    iFitIndex = iCount
                    If iFitIndex = aGroupInfoOfLayerProperty.Count - 1 Then
                        Exit Sub
                    End If
                End If
            Next

            theGeneralGroup = New clsGeneralGroup
            iExchangeIndex = iFitIndex + 1
            theGeneralGroup.CopyAllGroupPropertiesFrom(CType(Me.aGroupInfoOfLayerProperty(iExchangeIndex), clsGeneralGroup))
            aGroupInfoOfLayerProperty.Insert(iFitIndex, theGeneralGroup)
            aGroupInfoOfLayerProperty.RemoveAt(iExchangeIndex + 1)
            If SaveGeneralGroupMeta("LayerPropertyMeta", aGroupInfoOfLayerProperty, _
                                    MyProject.MetaLocationTemplate) = True Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshList()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuRefreshAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefreshAll.Click
        RefreshTreeNode()
    End Sub
    ''' <summary>
    ''' Public entry point for a full rebuild. The user-request flag is raised only while
    ''' RefreshList runs.
    ''' </summary>
    Public Sub RefreshTreeNode()
        UserRequestRefresh = True
        RefreshList()
        UserRequestRefresh = False
    End Sub

    ''' <summary>
    ''' Points the project at another meta template and rebuilds from it. If the rebuild fails, the
    ''' previous path is restored and the tree is rebuilt from it. Only on success is the project
    ''' template saved and the query window signalled.
    ''' </summary>
    Private Sub cmnuOpenGroupMetaLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenGroupMetaLocation.Click
        Dim strPrevious As String
        Try
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLocation)
                .Title = "Open a LocationGroup Meta Template file"
                .Filter = "LocationGroup Meta Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            ' The old path is kept so that a failed load can be undone without asking the user
            ' again.
            strPrevious = MyProject.MetaLocationTemplate
            MyProject.MetaLocationTemplate = OpenFileDialog1.FileName

            UserRequestRefresh = True
            If RefreshList() = False Then
                MyProject.MetaLocationTemplate = strPrevious
                RefreshList()
            Else
                ' Refreshlist is done previously
                MyProject.SaveEpiphinyProjectTemplate()
                SendSignalToQueryWindowAsLocationGroupChanged()
                ' After a successful switch the last Location group is selected, or nothing when
                ' that section is empty.
                treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            End If
            UserRequestRefresh = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Available only when a root is selected: converts the whole meta template to HTML and opens
    ''' the result through the shell. Nothing opens if the conversion reports failure.
    ''' </summary>
    Private Sub cmnuViewFileMeta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuViewFileMeta.Click
        Dim strOutputFile As String

        Try
            If IsNothing(treShowAll.SelectedNode) Then
                Exit Sub
            End If
            If Not IsNothing(treShowAll.SelectedNode.Parent) Then
                Exit Sub
            End If
            Dim strGroupListTemplatePath As String
            strGroupListTemplatePath = MyProject.MetaLocationTemplate

            strOutputFile = ""

            If ConvertMetaGroupXMLtoSimpleHTML(3, strGroupListTemplatePath, "", strOutputFile) = True Then

                strOutputFile = "File://" & strOutputFile
                Process.Start(strOutputFile)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each time the group menu opens, the path submenu is rebuilt with two new items, the group's
    ''' file path and its folder. It is cleared first so that items do not pile up, and handlers are
    ''' attached to the new items. The reset item is enabled only after the user has turned off
    ''' delete confirmation.
    ''' </summary>
    Private Sub ctxLocation_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxLocation.Popup
        Dim reference As System.Windows.Forms.MenuItem
        Dim reference1 As System.Windows.Forms.MenuItem
        Dim strInfo As String
        Dim strListFolder As String
        Try
            strInfo = treShowAll.SelectedNode.Tag.ToString

            'Initialize Menu Item
            reference = New System.Windows.Forms.MenuItem(strInfo)

            ' GetDirectoryName throws on an invalid path, which ends the popup setup in the error
            ' box.
            strListFolder = System.IO.Path.GetDirectoryName(strInfo)
            reference1 = New System.Windows.Forms.MenuItem(strListFolder)

            cmnuShowPath.Text = treShowAll.SelectedNode.Text & " Path"
            cmnuShowPath.MenuItems.Clear()
            cmnuShowPath.MenuItems.Add(reference)
            cmnuShowPath.MenuItems.Add(reference1)

            ' Add an event handler to the menu item on the context menu.
            AddHandler reference.Click, AddressOf Me.cmnuFullPath_Click
            AddHandler reference1.Click, AddressOf Me.cmnuFolder_Click

            If blnAskBeforeDelete_Group = True Then
                Me.cmnuReset.Enabled = False
            Else
                Me.cmnuReset.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Marks as default each Location entry whose path and name match the selected node, and clears
    ''' the flag on every other Location entry. Only the Location list is examined. After saving,
    ''' the rebuilt tree shows the default in red.
    ''' </summary>
    Private Sub ResetDefaultGroup()
        Dim iCount As Integer
        Dim strNodeName As String
        Dim iFitIndex As Integer
        Dim iLastIndex As Integer
        Dim strGroupName As String
        Dim strTagName As String
        Try

            iLastIndex = aGroupInfoOfLocationProperty.Count - 1
            strNodeName = treShowAll.SelectedNode.Text
            ' A root has no parent and cannot be a default, so nothing changes.
            If IsNothing(treShowAll.SelectedNode.Parent) Then
                Exit Sub
            End If
            strGroupName = treShowAll.SelectedNode.Parent.Text
            ' The tag is converted to String implicitly and compared as text with each entry's
            ' path.
            strTagName = treShowAll.SelectedNode.Tag

            iFitIndex = 0

            For iCount = 0 To iLastIndex
                If CStr(aGroupInfoOfLocationProperty(iCount).GroupListPath) = strTagName _
                    And aGroupInfoOfLocationProperty(iCount).GroupListName = strNodeName Then
                    aGroupInfoOfLocationProperty(iCount).GroupListAsDefault = True
                Else
                    aGroupInfoOfLocationProperty(iCount).GroupListAsDefault = False
                End If
            Next

            If SaveGeneralGroupMeta("LocationPropertyMeta", aGroupInfoOfLocationProperty, _
                                    MyProject.MetaLocationTemplate) = True Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshList()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmnuSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetDefault.Click
        ResetDefaultGroup()


    End Sub



    ''' <summary>
    ''' Deletes the selected group from whichever list holds it. ConfirmedDelete starts as True, so
    ''' when confirmation is turned off the delete goes ahead without a dialog. The Location list is
    ''' searched first by name and path, and the Layer list only if nothing was found there.
    ''' </summary>
    Private Sub DeleteLocationGroup()
        Dim iCount As Integer
        Dim strNodeName As String
        Dim strPath As String
        Dim iFitIndex As Integer

        Dim strDeleteConfirm As frmConfirmDelete = Nothing
        Try
            strDeleteConfirm = New frmConfirmDelete
            strDeleteConfirm.ConfirmedDelete = True
            strDeleteConfirm.WorkingOn = "Delete location group: " & treShowAll.SelectedNode.Text
            strDeleteConfirm.Source = " from list: " & treShowAll.SelectedNode.Parent.Text

            ' Display the Delete Confirm form
            If blnAskBeforeDelete_Group = True Then
                ' The dialog's delete-file choice starts from the remembered setting, so the last
                ' answer is offered again.
                strDeleteConfirm.DeleteAsFile = blnDeleteAsFile
                strDeleteConfirm.ShowDialog()
            End If

            ' Check the values entered from the Values form
            If strDeleteConfirm.ConfirmedDelete Then
                ' The "ask again" and delete-file answers are stored only on a confirmed delete; a
                ' cancel keeps the previous settings.
                blnAskBeforeDelete_Group = strDeleteConfirm.AskAgain
                blnDeleteAsFile = strDeleteConfirm.DeleteAsFile
            Else
                ' Exit without performing the delete
                Exit Sub
            End If
            strNodeName = treShowAll.SelectedNode.Text
            strPath = treShowAll.SelectedNode.Tag.ToString

            iFitIndex = -1
            ' The file is deleted before the list entry, and a failure is reported without
            ' stopping the removal of the entry.
            If blnDeleteAsFile = True Then
                Try
                    If IO.File.Exists(strPath) = True Then
                        IO.File.Delete(strPath)
                    End If
                Catch ex As Exception
                    MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Even delete file failed, still need to delete it from the list
            End If

            ' The search does not stop at a match, so when several entries share a name and path,
            ' the last one is removed.
            For iCount = 0 To aGroupInfoOfLocationProperty.Count - 1
                If aGroupInfoOfLocationProperty(iCount).GroupListName = strNodeName And _
                    aGroupInfoOfLocationProperty(iCount).GroupListPath.ToString = strPath Then
                    iFitIndex = iCount
                End If
            Next
            If iFitIndex <> -1 Then
                aGroupInfoOfLocationProperty.RemoveAt(iFitIndex)
                ' The node is removed before the save, so it leaves the tree even if the save
                ' reports failure.
                treShowAll.SelectedNode.Remove()
                Try
                    If SaveGeneralGroupMeta("LocationPropertyMeta", aGroupInfoOfLocationProperty, _
                                            MyProject.MetaLocationTemplate) = True Then
                        SendSignalToQueryWindowAsLocationGroupChanged()
                        RefreshList()
                    End If
                Catch ex As Exception
                    MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

            Else
                ' Reached only when no Location entry matched: the same search and removal run on
                ' the Layer list and are saved under its own section key.
                For iCount = 0 To aGroupInfoOfLayerProperty.Count - 1
                    If aGroupInfoOfLayerProperty(iCount).GroupListName = strNodeName And _
                         aGroupInfoOfLayerProperty(iCount).GroupListPath.ToString = strPath Then
                        iFitIndex = iCount
                    End If
                Next
                If iFitIndex <> -1 Then
                    aGroupInfoOfLayerProperty.RemoveAt(iFitIndex)
                    treShowAll.SelectedNode.Remove()
                    Try
                        If SaveGeneralGroupMeta("LayerPropertyMeta", aGroupInfoOfLayerProperty, _
                                                MyProject.MetaLocationTemplate) = True Then
                            SendSignalToQueryWindowAsLocationGroupChanged()
                            RefreshList()
                        End If
                    Catch ex As Exception
                        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also runs on the Exit Sub paths inside the Try, so the dialog is disposed on
            ' every route out.
            If Not strDeleteConfirm Is Nothing Then strDeleteConfirm.Dispose()
        End Try

    End Sub

    Private Sub cmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click
        DeleteLocationGroup()

    End Sub

    ''' <summary>
    ''' Turns confirmation back on and makes "also delete the file" the preselected choice for the
    ''' next delete.
    ''' </summary>
    Private Sub cmnuReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReset.Click
        blnAskBeforeDelete_Group = True
        blnDeleteAsFile = True
    End Sub
    ''' <summary>
    ''' Click handler attached at run time to the first path submenu item. It reads SelectedNode
    ''' when clicked rather than the text shown on the item, and opens the file through a file URL.
    ''' </summary>
    Private Sub cmnuFullPath_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim str = "File://" & treShowAll.SelectedNode.Tag.ToString
            Process.Start(str)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Handler for the second path submenu item: opens the folder of the selected node's tag in the
    ''' shell.
    ''' </summary>
    Private Sub cmnuFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim strFolder = System.IO.Path.GetDirectoryName(treShowAll.SelectedNode.Tag.ToString)
            Process.Start(strFolder)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the external field editor modally on the file named by the selected node's tag. It is
    ''' configured with this session's user, project, folders and libraries, and the tree is rebuilt
    ''' only when the editor reports changes. With no selection or no tag it returns before creating
    ''' anything.
    ''' </summary>
    Private Sub EditLocationAttributesTemplate()

        Dim frmFieldEditor_Me As ValiTest.frmFieldEditor
        Dim g_objValiTestPublicVariables As ValiTest.clsPublicVariables
        If IsNothing(treShowAll.SelectedNode) Then
            Exit Sub
        End If
        If IsNothing(treShowAll.SelectedNode.Tag) Then
            Exit Sub
        End If
        Try
            frmFieldEditor_Me = New ValiTest.frmFieldEditor
            g_objValiTestPublicVariables = New ValiTest.clsPublicVariables
            With g_objValiTestPublicVariables
                .SystemUserName = g_objEpiphinyConfig.DefaultUserName
                .UserSetProjectName = MyProject.ProjectName
                .ApplicationPath = g_strApplPath
                .MyDocumentFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder
                .SystemTempFolder = g_objEpiphinyConfig.DefaultTempFolder
                .ProjectFixedWorkingPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
                .AiFolder = g_objAiFolder
                .OpenAsDll = True
                .OpenAsQA = False
                .ValiTestSimpleReg = EpiphinyReg.SimpleReg
                .OutsideCallerConfigurationTemplate = ""
                .LibraryParameterTemplatePath = GetParameterLibrary()
                .LibraryLocationTemplatePath = GetLocationLibrary()
                .WorkLogFolder = MyProject.DirectoryOfMetaLog
            End With
            ' The path, table type and initialization call are all set before ShowDialog, which
            ' blocks until the editor closes.
            frmFieldEditor_Me.WorkingTemplatePath = treShowAll.SelectedNode.Tag.ToString
            frmFieldEditor_Me.EditingTableType = "tblLocation_User"
            frmFieldEditor_Me.OutSideCallToInitializeAll("")
            frmFieldEditor_Me.ShowDialog()
            If frmFieldEditor_Me.UpdatedChanges Then
                RefreshList()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        EditLocationAttributesTemplate()
    End Sub

    ''' <summary>
    ''' Finds the list entry for the selected node by path and name, in the Location list first and
    ''' then the Layer list, stopping at the first match. It renders that group's file as HTML and
    ''' opens it, and does nothing when no entry matches.
    ''' </summary>
    Private Sub cmnuViewSingleFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewSingleFile.Click
        Dim strOutputFile As String
        Dim theGeneralGroup As clsGeneralGroup
        Dim blnIsAnLocationProperty As Boolean
        Dim iCount As Integer
        Dim intFitIndex As Integer
        Dim strNode_GroupName As String
        Dim strNode_GroupPath As String

        Try
            If IsNothing(treShowAll.SelectedNode) Then
                Exit Sub
            End If
            If treShowAll.SelectedNode.Parent Is Nothing Then
                Exit Sub
            End If

            blnIsAnLocationProperty = True
            strNode_GroupName = treShowAll.SelectedNode.Text
            strNode_GroupPath = treShowAll.SelectedNode.Tag
            intFitIndex = -1
            For iCount = 0 To Me.aGroupInfoOfLocationProperty.Count - 1
                If CStr(Me.aGroupInfoOfLocationProperty(iCount).GroupListPath) = strNode_GroupPath And _
                    Me.aGroupInfoOfLocationProperty(iCount).GroupListName = strNode_GroupName Then
                    intFitIndex = iCount
                    Exit For
                End If
            Next
            If intFitIndex = -1 Then
                For iCount = 0 To Me.aGroupInfoOfLayerProperty.Count - 1
                    If CStr(Me.aGroupInfoOfLayerProperty(iCount).GroupListPath) = strNode_GroupPath And _
                       Me.aGroupInfoOfLayerProperty(iCount).GroupListName = strNode_GroupName Then
                        intFitIndex = iCount
                        blnIsAnLocationProperty = False
                        Exit For
                    End If
                Next
            End If

            If intFitIndex = -1 Then
                Exit Sub
            End If

            strOutputFile = ""
            theGeneralGroup = New clsGeneralGroup
            ' A copy of the entry is made from the list that held the match, so the conversion
            ' works from a copy rather than the list item itself.
            If blnIsAnLocationProperty = True Then
                theGeneralGroup.CopyAllGroupPropertiesFrom(CType(Me.aGroupInfoOfLocationProperty(intFitIndex), clsGeneralGroup))
            Else
                theGeneralGroup.CopyAllGroupPropertiesFrom(CType(Me.aGroupInfoOfLayerProperty(intFitIndex), clsGeneralGroup))
            End If

            If ConvertSingleTableFieldXMLtoHTML(theGeneralGroup.GroupListPath, "", strOutputFile) = True Then
                strOutputFile = "File://" & strOutputFile
                Process.Start(strOutputFile)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the valid-value list of the file behind the selected node. The tag is resolved to a
    ''' path with the same "]: " rule as the menus, and the handler stops when no existing file
    ''' results.
    ''' </summary>
    Private Sub cmnuShowVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowVVL.Click
        Dim strTagPath As String
        Dim aVVLcollection As ArrayList
        Dim aVVLheader() As String
        Dim arHeaderDisplaySeq() As Integer
        Try
            If IsNothing(treShowAll.SelectedNode) Then Exit Sub

            strTagPath = treShowAll.SelectedNode.Tag.ToString
            If Len(strTagPath) > 0 AndAlso Not IO.File.Exists(strTagPath) Then
                If InStr(strTagPath, "]: ", CompareMethod.Text) > 0 Then
                    strTagPath = Mid(strTagPath, InStr(strTagPath, "]: ", CompareMethod.Text) + 3)
                End If
            End If

            If Len(strTagPath) = 0 Then Exit Sub
            If Not IO.File.Exists(strTagPath) Then Exit Sub

            ' Next session is used to configure html produced by VVList code
            ' ----------------------------------------------------------------------
            ReDim aVVLheader(5)
            aVVLheader(0) = "Table Name"
            aVVLheader(1) = "Field Name"
            aVVLheader(2) = "Valid Value"
            aVVLheader(3) = "Data Format"
            aVVLheader(4) = "Category"
            aVVLheader(5) = "Description"

            ReDim arHeaderDisplaySeq(5)
            ' The display sequence is the header order 1 to 6 with the third and fourth entries
            ' exchanged; how it is applied is left to MakeHtmlFileByDynamicVvlResolverFile.
            arHeaderDisplaySeq(0) = 1
            arHeaderDisplaySeq(1) = 2
            arHeaderDisplaySeq(2) = 4
            arHeaderDisplaySeq(3) = 3
            arHeaderDisplaySeq(4) = 5
            arHeaderDisplaySeq(5) = 6
            aVVLcollection = New ArrayList

            Dim strOutputFile As String
            strOutputFile = ""

            If OpenValidValueListTemplate(strTagPath, aVVLcollection) = True Then
                ' An empty valid-value list produces no page.
                If aVVLcollection.Count = 0 Then
                    Exit Sub
                End If

                If MakeHtmlFileByDynamicVvlResolverFile("Valid Value List View", _
                                                            strTagPath, _
                                                            strOutputFile, _
                                                            aVVLcollection, _
                                                            aVVLheader, _
                                                            arHeaderDisplaySeq) = True Then

                    ' The generated page is opened through a file URL, so the shell's default
                    ' browser shows it.
                    strOutputFile = "File://" + strOutputFile
                    Process.Start(strOutputFile)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
End Class
End Namespace

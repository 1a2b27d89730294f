' Loads the parameter group metadata and each group's parameter list into two parallel lists,
' builds a two-level tree (groups under the root, parameters under each group) from them, and
' restores the user's selection after a rebuild. RefreshParameterTreeNode is the entry point: it
' records the selected node, clears the root's children, optionally reloads the lists, builds the
' nodes, then looks for the old selection again. aGroupListMeta, aAllParameterGroupList and the
' root's children share one index, so entry i of each describes the same group. The link and
' shortcut handlers set up a module link from the main form's module list and run the chosen
' module.
Imports System.Drawing
Imports System.IO
Imports EltaTix


Namespace EPIPHINY
Partial Public Class frmPanelParameter
    Inherits SYS_frmPanelWithTreeView


#Region " Windows Form Designer generated code "

#End Region

    '------------------------------------------------------------------------------------------
    ' Purpose    : Populate Group List Meta Array
    '------------------------------------------------------------------------------------------
    Private Function PopulateParameterGroupListArray() As Boolean

        Try

            aGroupListMeta.Clear()

            ' A failed template read ends the load with False before aAllParameterGroupList is
            ' touched, so that list keeps its earlier contents.
            If Not ReadGeneralGroupMetaTemplate("ParameterListMeta", MyProject.MetaParameterTemplate, aGroupListMeta, True, True, False) Then
                Return (False)
            End If

            ' These two flags carry the "same action for the rest" choice across groups. Continue
            ' True means ask on the next missing dataset. Continue False with Never True means the
            ' user cancelled for all, so later missing paths are left alone. Both False means the
            ' user chose a path for all, and strNewDatasetPath is applied to later groups without
            ' asking.
            Dim blnGroupFileContinueLocateDataSet As Boolean = True
            Dim blnGroupFileNeverContinueLocateDataSet As Boolean = False

            Dim strNewDatasetPath As String = ""

            Dim blnHaveNewDataSetPathReset As Boolean = False

            ' Exactly one ArrayList is added per meta entry in either branch below, which keeps
            ' index i here equal to index i in aGroupListMeta; PopulateParameterTreeNodes relies
            ' on this.
            aAllParameterGroupList.Clear()

            Dim i As Integer

            For i = 0 To aGroupListMeta.Count - 1

                ' Meta entries with both an empty path and an empty name, like unavailable groups,
                ' get an empty list in aAllParameterGroupList, which keeps their slot.
                If Len(aGroupListMeta.Item(i).GroupListPath) <> 0 OrElse Len(aGroupListMeta.Item(i).GroupListName) <> 0 Then

                    Dim aSingleParameterGroup As New ArrayList
                    aSingleParameterGroup.Clear()

                    If aGroupListMeta.Item(i).GroupListAvailable Then
                        ' Only available groups are read from disk; an unavailable group still
                        ' gets its empty list added below.
                        ReadParameterGroupAndPopulateArrayList(aGroupListMeta.Item(i).GroupListPath, aSingleParameterGroup)
                        ' Populate Associated Dataset File from the Dataset Group File

                        Dim cGeneralGroup As New clsGeneralGroup

                        If ReadAssociatedInfoFromAnySingleGroupFile(aGroupListMeta.Item(i).GroupListPath, cGeneralGroup) Then
                            ' set the dataset path info of group file as the dataset path of the Metafile ListMeta
                            ' Check whether Selected Dataset path (from groupfile) exists or not.

                            If Len(cGeneralGroup.DataSetPath) > 0 AndAlso InStr(cGeneralGroup.DataSetPath, "@", CompareMethod.Text) = 0 AndAlso Not File.Exists(cGeneralGroup.DataSetPath) Then

                                ' Once this flag turns False the dialog is not shown again in this
                                ' load, so the Never flag is fixed from then on.
                                If blnGroupFileContinueLocateDataSet Then
                                    ' resetting dataset path
                                    Dim frmChangeDataSetPath As New frmGroupFileDatasetPathReset
                                    frmChangeDataSetPath.SelectedGroup = cGeneralGroup
                                    frmChangeDataSetPath.ShowDialog()
                                    ' Cancel with "same for the rest" sets Continue False and
                                    ' Never True, so later missing paths are skipped. Cancel
                                    ' without it leaves Continue True and Never False, so the next
                                    ' missing path asks again.
                                    If frmChangeDataSetPath.UserCanceled Then

                                        blnGroupFileContinueLocateDataSet = Not frmChangeDataSetPath.SameActionForTheRest
                                        blnGroupFileNeverContinueLocateDataSet = frmChangeDataSetPath.SameActionForTheRest
                                    Else
                                        ' The chosen path is kept in strNewDatasetPath so that,
                                        ' with "same for the rest" ticked, the else branch below
                                        ' can reuse it for later groups.
                                        strNewDatasetPath = frmChangeDataSetPath.SelectedDatasetPath
                                        'update dataset path into aGroupListMeta
                                        blnGroupFileContinueLocateDataSet = Not frmChangeDataSetPath.SameActionForTheRest

                                        aGroupListMeta.Item(i).DataSetPath = strNewDatasetPath
                                        blnHaveNewDataSetPathReset = True
                                        ' The new path is written both to the in-memory meta entry
                                        ' and back to the group file itself.
                                        SetAssociatedInfoToAnySingleGroupFile(aGroupListMeta.Item(i).GroupListPath, strNewDatasetPath, cGeneralGroup)

                                    End If
                                    ' A form shown with ShowDialog is not disposed when it closes,
                                    ' so it is released here after its results have been read.
                                    frmChangeDataSetPath.Dispose()
                                Else

                                    ' Reached only after a "same for the rest" choice. If that
                                    ' choice was a path, it is applied to this group too.
                                    If Not blnGroupFileNeverContinueLocateDataSet Then
                                        aGroupListMeta.Item(i).DataSetPath = strNewDatasetPath
                                        blnHaveNewDataSetPathReset = True
                                        ' Refresh THe Datasetfile as given Datasetpath
                                        SetAssociatedInfoToAnySingleGroupFile(aGroupListMeta.Item(i).GroupListPath, strNewDatasetPath, cGeneralGroup)

                                    End If
                                    '----------------------------------------
                                End If
                            End If
                        End If

                    End If

                    ' Add into All Parameter Array List
                    aAllParameterGroupList.Add(aSingleParameterGroup)

                Else
                    ' An entry with both an empty path and an empty name still gets an empty list,
                    ' so the indexes stay aligned.
                    aAllParameterGroupList.Add(New ArrayList)
                End If
            Next

            ' The meta file is saved only if at least one dataset path was changed, and the query
            ' window is signalled only when that save succeeds.
            If blnHaveNewDataSetPathReset Then
                ' Save the Meta Parameter List By request
                If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) Then
                    SendSignalToQueryWindowAsParameterGroupChanged()
                End If

            End If

            Return (True)

        Catch ex As Exception
            ' Returning False makes RefreshParameterTreeNode stop before building any nodes.
            MessageBox.Show("Parameter Group Meta reader failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
      
    End Function

    '------------------------------------------------------------------------------------------
    ' Purpose    : Add Parameter Tree Root and First Parent Group Level
    '------------------------------------------------------------------------------------------
    Private Function PopulateParameterTreeNodes() As Boolean

        Try
            Dim iMain, iSub As Integer

            ' One child is added to the root per meta entry, in meta order, so a child's index
            ' equals its meta index. The Tag keeps the group path, which RefreshParameterTreeNode
            ' uses to find the old selection again.
            For iMain = 0 To aGroupListMeta.Count - 1
                ' To DISPLAY PARAMETERLIST in tree view
                treShowAll.Nodes(0).Nodes.Add(aGroupListMeta.Item(iMain).GroupListName)
                treShowAll.Nodes(0).LastNode.Tag = aGroupListMeta.Item(iMain).GroupListPath
                ' The base style is black, regular, images 4/5. The checks below override parts of
                ' it in order. Default sets blue and images 0/1. Library then overrides the colour
                ' with red. Calibrated sets an underlined font and images 2/3. Example: a default,
                ' calibrated group ends up blue, underlined, with images 2/3.
                treShowAll.Nodes(0).LastNode.ForeColor = Color.Black
                treShowAll.Nodes(0).LastNode.NodeFont = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                treShowAll.Nodes(0).LastNode.ImageIndex = 4
                treShowAll.Nodes(0).LastNode.SelectedImageIndex = 5

                If aGroupListMeta.Item(iMain).GroupListAsDefault Then
                    treShowAll.Nodes(0).LastNode.ForeColor = Color.Blue
                    treShowAll.Nodes(0).LastNode.ImageIndex = 0
                    treShowAll.Nodes(0).LastNode.SelectedImageIndex = 1
                    frmMyDataMain.InsertMessage("Parameter Group " & aGroupListMeta.Item(iMain).GroupListName & " is selected as default (green color)", False)
                End If

                If aGroupListMeta.Item(iMain).GroupListAsLibrary Then
                    treShowAll.Nodes(0).LastNode.ForeColor = Color.Red
                    frmMyDataMain.InsertMessage("Parameter Group " & aGroupListMeta.Item(iMain).GroupListName & " is selected as Library (red color)", False)
                End If

                If aGroupListMeta.Item(iMain).GroupListCalibrated Then
                    treShowAll.Nodes(0).LastNode.NodeFont = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    treShowAll.Nodes(0).LastNode.ImageIndex = 2
                    treShowAll.Nodes(0).LastNode.SelectedImageIndex = 3
                End If
                '-------------------------
                If aGroupListMeta.Item(iMain).GroupListAvailable Then
                    ' ADD Subnode for Each Parameter Group

                    For iSub = 0 To aAllParameterGroupList.Item(iMain).Count - 1
                        ' Parameter nodes are added only for available groups. ParameterName is
                        ' read late-bound from each item of that group's list.
                        treShowAll.Nodes(0).LastNode.Nodes.Add(aAllParameterGroupList.Item(iMain).item(iSub).ParameterName)
                    Next
                End If

            Next

            Return (True)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' The first flag is passed to PreCheckParameterListMeta. The second decides whether both lists
    ''' are reloaded or the tree is rebuilt from the lists already in memory.
    ''' </summary>
    Public Function RefreshParameterTreeNode(ByVal blnUserRequestRefreshInfoFromDB As Boolean, ByVal blnUserRequestRefreshArrayList As Boolean) As Boolean

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim strOldGroupParentNode As String = ""
            Dim strOldGroupParentNodeTag As String = ""
            Dim strOldGroupNode As String = ""
            ' A node whose parent's parent is Nothing is a group node, so only its name and tag
            ' are kept. A deeper node is a parameter, so its own name and its group's name and tag
            ' are kept. When the root or nothing is selected, all three stay empty.
            If Not treShowAll.SelectedNode Is Nothing Then
                If Not treShowAll.SelectedNode.Parent Is Nothing Then

                    If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                        strOldGroupParentNode = treShowAll.SelectedNode.ToString
                        strOldGroupParentNodeTag = treShowAll.SelectedNode.Tag.ToString
                    Else
                        strOldGroupNode = treShowAll.SelectedNode.ToString
                        strOldGroupParentNode = treShowAll.SelectedNode.Parent.ToString
                        strOldGroupParentNodeTag = treShowAll.SelectedNode.Parent.Tag.ToString

                    End If
                End If
            End If

            ' Only the root's children are cleared; the root node itself stays and is the parent
            ' for the rebuild.
            treShowAll.Nodes(0).Nodes.Clear()

            If blnUserRequestRefreshArrayList Then

                If Not PreCheckParameterListMeta(blnUserRequestRefreshInfoFromDB) Then
                    Return (False)
                End If

                If Not PopulateParameterGroupListArray() Then
                    Return (False)
                End If
            End If

            If Not PopulateParameterTreeNodes() Then
                Return (False)
            End If

            Dim iMainNow, iSubNow As Integer

            Dim blnNoOldGroup As Boolean = False
            Dim iMainOri, iSubOri As Integer

            iMainOri = -1
            iSubOri = -1

            ' An empty tag means the root or nothing was selected before, so the fallback at the
            ' end picks a node.
            If Len(strOldGroupParentNodeTag) = 0 Then

                blnNoOldGroup = True

            Else

                ' The group is matched first by path tag and only then by display name, both
                ' ignoring case. A renamed group is still found by its path, and a group whose
                ' path changed can still be found by its name.
                For iMainNow = 0 To treShowAll.Nodes(0).GetNodeCount(False) - 1
                    If strOldGroupParentNodeTag.ToLower = treShowAll.Nodes(0).Nodes(iMainNow).Tag.ToString.ToLower Then
                        iMainOri = iMainNow
                        Exit For
                    End If
                Next

                If iMainOri = -1 Then

                    For iMainNow = 0 To treShowAll.Nodes(0).GetNodeCount(False) - 1
                        If strOldGroupParentNode.ToLower = treShowAll.Nodes(0).Nodes(iMainNow).ToString.ToLower Then
                            iMainOri = iMainNow
                            Exit For
                        End If
                    Next
                End If

                If iMainOri = -1 Then
                    ' the selected level before refresh has been removed
                    blnNoOldGroup = True
                Else
                    ' A group was selected before, so that group is selected again.
                    If Len(strOldGroupNode) = 0 Then

                        treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(iMainOri)
                        Return True

                    Else

                        For iSubNow = 0 To treShowAll.Nodes(0).Nodes(iMainOri).GetNodeCount(False) - 1
                            If strOldGroupNode.ToLower = treShowAll.Nodes(0).Nodes(iMainOri).Nodes(iSubNow).ToString.ToLower Then
                                iSubOri = iSubNow
                                Exit For
                            End If
                        Next

                        ' The parameter is gone from the group, so its group is selected and
                        ' expanded instead.
                        If iSubOri = -1 Then
                            treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(iMainOri)
                            treShowAll.Nodes(0).Nodes(iMainOri).Expand()
                            Return True
                        Else
                            treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(iMainOri).Nodes(iSubOri)
                            Return True
                        End If

                    End If
                End If

            End If


            ' Selects the last group, or the root when no groups exist.
            If blnNoOldGroup Then
                If treShowAll.Nodes(0).LastNode Is Nothing Then
                    treShowAll.SelectedNode = treShowAll.Nodes(0)
                Else
                    treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                End If
            End If

            Return True

        Catch ex As Exception

            MessageBox.Show("Error @ [FUNCTION_RefreshTreeNode]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Runs on every path, including the early Returns, so the wait cursor is always reset.
            Me.Cursor = Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' Reapplies the node styling from aGroupListMeta without rebuilding the tree. It expects the
    ''' root's children to be in meta order, as PopulateParameterTreeNodes builds them; an index
    ''' outside the tree raises an error that is caught and shown.
    ''' </summary>
    Public Sub SetFormatOfTreeNodeOnly()

        Try

            Dim iMain As Integer

            For iMain = 0 To aGroupListMeta.Count - 1

                ' To DISPLAY PARAMETERLIST in tree view
                treShowAll.Nodes(0).Nodes(iMain).ForeColor = Color.Black

                treShowAll.Nodes(0).Nodes(iMain).NodeFont = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                treShowAll.Nodes(0).Nodes(iMain).ImageIndex = 4
                treShowAll.Nodes(0).Nodes(iMain).SelectedImageIndex = 5

                If aGroupListMeta.Item(iMain).GroupListAsDefault Then
                    treShowAll.Nodes(0).Nodes(iMain).ForeColor = Color.Blue
                    treShowAll.Nodes(0).Nodes(iMain).ImageIndex = 0
                    treShowAll.Nodes(0).Nodes(iMain).SelectedImageIndex = 1
                    frmMyDataMain.InsertMessage("Parameter Group " & aGroupListMeta.Item(iMain).GroupListName & " is selected as default (green color)", False)
                End If

                If aGroupListMeta.Item(iMain).GroupListAsLibrary Then
                    treShowAll.Nodes(0).Nodes(iMain).ForeColor = Color.Red
                    frmMyDataMain.InsertMessage("Parameter Group " & aGroupListMeta.Item(iMain).GroupListName & " is selected as Library (red color)", False)
                End If

                If aGroupListMeta.Item(iMain).GroupListCalibrated Then
                    treShowAll.Nodes(0).Nodes(iMain).NodeFont = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    treShowAll.Nodes(0).Nodes(iMain).ImageIndex = 2
                    treShowAll.Nodes(0).Nodes(iMain).SelectedImageIndex = 3
                End If

            Next


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkAddNewParameter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddNewParameter.LinkClicked
        Try
            ' The Tag holds a module name set by btnShortcutParameter_Click or
            ' RefreshLoadParameterShortcut and is compared ignoring case. A tag that matches
            ' neither case does nothing.
            Select Case CType(lnkAddNewParameter.Tag, String).ToLower
                Case "Create a new parameter".ToLower
                    Dim frmNewQueryCal As New frmQueryCalculation
                    frmNewQueryCal.ShowDialog()
                Case "Open Group Editor".ToLower
                    If treShowAll.Nodes(0).GetNodeCount(False) = 0 Then
                        frmMyDataMain.InsertMessage("Empty Parameter Group", True)
                        Exit Sub
                    End If

                    ' EditParameterGroup works on a group node, so the selection is moved to one
                    ' first. The root or no selection becomes the first group, and a parameter
                    ' becomes its parent group.
                    If treShowAll.SelectedNode Is Nothing OrElse treShowAll.SelectedNode.Parent Is Nothing Then
                        treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(0)
                    Else
                        If Not treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                            treShowAll.SelectedNode = treShowAll.SelectedNode.Parent
                        End If

                    End If
                    EditParameterGroup()
            End Select

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub btnShortcutParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortcutParameter.Click
        Try
            Dim frmShortCut As New frmShortcutManage
            frmShortCut.SelectedModuleSessionName = "ParameterTab"
            frmShortCut.SelectedTemplatePath = frmMyDataMain.SelectedShortcutTemplatePath
            frmShortCut.LabelMessage = "Choose the module to show up at the parameter management tab"
            frmShortCut.ShowDialog()
            ' The link's text and tag change only when the dialog reports a saved change, so a
            ' cancelled dialog leaves the current module in place.
            If frmShortCut.SaveUpdated Then
                lnkAddNewParameter.Text = frmShortCut.SelectedModuleDisplayName
                lnkAddNewParameter.Tag = frmShortCut.SelectedModuleName
                lnkAddNewParameter.Refresh()

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RefreshLoadParameterShortcut(ByVal strGivenTemplatePath As String)

        Try
            Dim i As Integer
            ' With no modules loaded, both the link and its shortcut button are hidden.
            If frmMyDataMain.aModuleArray.Count = 0 Then
                lnkAddNewParameter.Visible = False
                btnShortcutParameter.Visible = False
                Exit Sub
            End If

            ' The first module marked selected for the ParameterTab session, matched ignoring
            ' case, sets the link's text, tag and tooltip. If none is marked, the link keeps its
            ' current values.
            For i = 0 To frmMyDataMain.aModuleArray.Count - 1
                If frmMyDataMain.aModuleArray.Item(i).ModuleSessionName.ToUpper = "ParameterTab".ToUpper Then
                    If frmMyDataMain.aModuleArray.Item(i).moduleSelected Then
                        lnkAddNewParameter.Text = frmMyDataMain.aModuleArray.Item(i).ModuleDisplayName
                        lnkAddNewParameter.Tag = frmMyDataMain.aModuleArray.Item(i).ModuleName
                        ToolTip1.SetToolTip(lnkAddNewParameter, frmMyDataMain.aModuleArray.Item(i).ModuleDescription)
                        Exit For
                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Partial Public Class clsGeneralGroupComparer
        Implements IComparer

    End Class

End Class
End Namespace

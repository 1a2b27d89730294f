' Builds and refreshes the location-group tree on this panel, and handles the panel's shortcut
' link. RefreshLocationTreeNode drives the process. It records the selected group path and item
' name and clears the group nodes. It can then run PreCheckLocationListMeta and
' PopulateLocationGroupListArray to reload the meta file and the per-group lists, after which
' PopulateLocationTreeNodes rebuilds the nodes and the old selection is looked up again. The
' fields aGroupListMeta and aAllLocationGroupList are shared by these methods and must stay
' aligned by index, because tree group node i, meta entry i and list i describe the same group.
' The shortcut button sets the link label's text and Tag, and a click on the link dispatches on
' that Tag.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient

Namespace EPIPHINY
Partial Public Class frmPanelLocation
    Inherits SYS_frmPanelWithTreeView

    '<Panel Functions>
    '-----------------  

    'hold all meta information of loaded location list

    ' hold used-to-represented tNodes

    Private Function PreCheckLocationListMeta(ByVal blnUserRequestRefreshInfoReadFromDB As Boolean) As Boolean
        ' Returns False at the first failing step, so RefreshLocationTreeNode stops before reading
        ' the meta file. The database rebuild and the default-template step are alternatives,
        ' chosen by blnUserRequestRefreshInfoReadFromDB.
        Try
            '------------------------------------------------------------------
            ' Pre-test if target location group meta file exists
            If System.IO.File.Exists(MyProject.MetaLocationTemplate) = False Then
                ' When the meta file is missing it is first created from the latest template, so
                ' the later steps have a file to work on at MyProject.MetaLocationTemplate.
                If MakeCopyFromLatestTemplate_LocationGroupMeta(MyProject.MetaLocationTemplate) = False Then
                    Return False
                End If
            End If

            '------------------------------------------------------------------
            ' Refresh Locations from Data 
            If blnUserRequestRefreshInfoReadFromDB = True Then

                ' Picks the loader by the selected database type. Access uses the file path in
                ' ProjectCurrentSelectedDB, while SQL Server and MySQL both take the
                ' ProjectCurrentSelectedSqlDB object. A type that matches none of the three
                ' branches loads nothing and the function still returns True.
                If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then

                    'access
                    If AutoCreateLocationGroupFromTDataInAccess(MyProject.ProjectCurrentSelectedDB, _
                                                       False, MyProject.MetaLocationTemplate) = False Then
                        Return False
                    End If

                ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.SqlServerDB Then

                    If AutoCreateLocationGroupFromTDataInSql(MyProject.ProjectCurrentSelectedSqlDB, _
                                   False, MyProject.MetaLocationTemplate) = False Then
                        Return False
                    End If

                ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.MySqlDB Then

                    If AutoCreateLocationGroupFromTDataInMySQL(MyProject.ProjectCurrentSelectedSqlDB, _
                                                       False, MyProject.MetaLocationTemplate) = False Then
                        Return False
                    End If
                End If
            Else
                ' copy TDB meta template to Local meta-info and open it for use
                Dim strAllLocationGroupTemplatePath As String = ""
                ' The path filled in by this call is kept only in a local and then dropped; only
                ' the success flag is used here.
                If GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(strAllLocationGroupTemplatePath) = False Then
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            ' Any exception is shown in a message box and turned into False, so the caller stops
            ' without rebuilding the lists.
            MessageBox.Show("Error @ [FUNCTION_PreCheckLocationListMeta]" & vbCrLf & Err.Description, _
                "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Reloads aGroupListMeta from the meta file and rebuilds aAllLocationGroupList so that entry i
    ''' of both lists refers to the same group, which PopulateLocationTreeNodes and
    ''' SetFormatOfTreeNodeOnly rely on. While loading, it checks each available group's stored
    ''' dataset path. When that file no longer exists it asks the user for a replacement or reuses
    ''' an earlier answer, and writes the result to the group file and the meta list.
    ''' </summary>
    Private Function PopulateLocationGroupListArray() As Boolean

        '-----------------------------------------------------------------------------
        ' Step 1 read & load (to tNodeArrayList) location group meta file
        '-----------------------------------------------------------------------------

        Try

            ' Clean up meta array list to hold new LOCATION MetaReading
            aGroupListMeta.Clear()

            ' Read Group Meta Template from specified path
            If ReadGeneralGroupMetaTemplate("LocationListMeta", MyProject.MetaLocationTemplate, _
                                            aGroupListMeta, True, True, _
                                            False) = False Then
                Return False
            End If

            '------------------------------------------------------------------------------------------
            ' update DatasetPath field ONLY for reached groups if necessary
            '------------------------------------------------------------------------------------------

            Dim blnDoNotCheck As Boolean = True
            ' blnDoNotCheck True means the next missing path opens the reset dialog. Once the user
            ' ticks "same action for the rest" it turns False, and blnDoNotUpdate then decides
            ' whether the remaining missing paths are left alone (True) or silently given the last
            ' chosen path (False).
            Dim blnDoNotUpdate As Boolean = False

            Dim strTentativeDatasetPath As String = ""
            ' Relies on the order of meDatabaseType: SqlServerDB and any value after it use the
            ' SQL database name, and lower values use the Access file path. This is only the
            ' starting value; a path picked in the dialog replaces it and carries over to later
            ' groups in the loop.
            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                strTentativeDatasetPath = MyProject.ProjectCurrentSelectedSqlDB.DatabaseName
            Else
                strTentativeDatasetPath = MyProject.ProjectCurrentSelectedDB
            End If

            ' try find the previous checking results
            ' ONLY check ONCE when changing calibration dataset
            Dim blnNeedToUpdateDatasetPathIntoMeta As Boolean = False

            '---------------- Step 1 ----------------
            ' Clean up meta array list to hold new CHEM value reading
            aAllLocationGroupList.Clear()

            ' added to remove the 0-item indent caused by empty GroupList
            For i As Integer = 0 To aGroupListMeta.Count - 1

                ' need to exclude empty GroupListName and GroupListPath-like situation
                ' sometime these 2 are both null
                If Len(aGroupListMeta(i).GroupListPath) <> 0 OrElse _
                    Len(aGroupListMeta(i).GroupListName) <> 0 Then

                    'read and populate group list, then save info into meta for next use
                    Dim MyTempChemContainer As New ArrayList
                    MyTempChemContainer.Clear()

                    ' Groups marked unavailable get no items and no dataset-path check, but they
                    ' still receive an empty list below so the index alignment holds.
                    If aGroupListMeta(i).GroupListAvailable Then

                        If ReadLocationGroupAndPopulateArrayList(aGroupListMeta(i).GroupListPath, _
                                                     MyTempChemContainer) = False Then
                            ' If false, MyTempChemContainer will just be empty everything under this Group is skipped 
                        End If

                        '-----------------------------------------------------------------------------------
                        ' 20090727 update ONLY required
                        '-----------------------------------------------------------------------------------

                        Dim MyGeneralGroup As New EltaTix.clsGeneralGroup
                        ' A second read of the same group file, this time for its associated info
                        ' such as DataSetPath. A failed read just skips the path check for this
                        ' group.
                        Dim blnReadSuccess As Boolean = _
                            ReadAssociatedInfoFromAnySingleGroupFile(aGroupListMeta(i).GroupListPath, MyGeneralGroup)

                        If blnReadSuccess = True Then
                            ' check if dataset path is stored there
                            If Len(MyGeneralGroup.DataSetPath) > 0 Then
                                ' Only a non-empty path that contains no "@" is checked with
                                ' File.Exists; paths with "@" never reach the prompt logic below.
                                If InStr(MyGeneralGroup.DataSetPath, "@", CompareMethod.Text) = 0 Then
                                    ' not null string in the group then need to check if Dataset path is correct
                                    If File.Exists(MyGeneralGroup.DataSetPath) = False Then
                                        ' need to remind user of updating 

                                        If blnDoNotCheck = True Then

                                            ' Worked example: three groups whose stored files are
                                            ' missing. On the first dialog the user picks path P
                                            ' and ticks same action for the rest, so blnDoNotCheck
                                            ' becomes False and groups two and three take P
                                            ' silently through the Else branch below. Had the user
                                            ' cancelled with the tick instead, blnDoNotUpdate
                                            ' would be True and both would keep their old paths.
                                            Dim MyResetPathForm As New frmGroupFileDatasetPathReset
                                            MyResetPathForm.SelectedGroup = MyGeneralGroup
                                            MyResetPathForm.ShowDialog()

                                            ' Cancelling without the tick sets blnDoNotCheck back
                                            ' to True and blnDoNotUpdate to False, so the dialog
                                            ' appears again for the next group with a missing
                                            ' file.
                                            If MyResetPathForm.UserCanceled = True Then
                                                '  keep old path !!!
                                                blnDoNotCheck = Not MyResetPathForm.SameActionForTheRest
                                                blnDoNotUpdate = MyResetPathForm.SameActionForTheRest

                                            Else
                                                strTentativeDatasetPath = MyResetPathForm.SelectedDatasetPath

                                                ' if SameActionForTheRest = false, then DoNotCheck is inversely opposite to SameActionForTheRest result
                                                blnDoNotCheck = Not MyResetPathForm.SameActionForTheRest

                                                ' update ONLY location group meta
                                                aGroupListMeta(i).DataSetPath = strTentativeDatasetPath

                                                ' update group file
                                                SetAssociatedInfoToAnySingleGroupFile(aGroupListMeta(i).GroupListPath, _
                                                        strTentativeDatasetPath, MyGeneralGroup)

                                                ' update group meta
                                                blnNeedToUpdateDatasetPathIntoMeta = True

                                            End If
                                            ' The dialog is disposed in both outcomes, after its
                                            ' results have been copied into the local flags.
                                            MyResetPathForm.Dispose()

                                        Else
                                            ' blnDoNotUpdate is set True only by a dialog
                                            ' cancelled with the tick. Reaching the update below
                                            ' therefore means the last ticked answer was an
                                            ' accepted path.
                                            If blnDoNotUpdate = True Then
                                                '  keep old path !!!

                                            Else
                                                ' strTentativeDatasetPath here still holds the path
                                                ' chosen in the most recent accepted dialog.
                                                aGroupListMeta(i).DataSetPath = strTentativeDatasetPath
                                                ' update group file
                                                SetAssociatedInfoToAnySingleGroupFile(aGroupListMeta(i).GroupListPath, _
                                                        strTentativeDatasetPath, MyGeneralGroup)
                                                blnNeedToUpdateDatasetPathIntoMeta = True
                                            End If

                                        End If

                                    End If
                                End If
                            End If
                        End If
                        '-----------------------------------------------------------------------------------

                    End If

                    ' Added even when the group is unavailable or its read failed, so this list
                    ' gains exactly one entry for each meta entry that reaches this branch.
                    aAllLocationGroupList.Add(MyTempChemContainer)

                Else
                    ' keep aAllLocationGroupList aligned with aGroupListMeta by index
                    aAllLocationGroupList.Add(New ArrayList)

                End If
            Next

            ' The meta file is saved only when a dataset path was set. The query window
            ' is told only after the save succeeds.
            If blnNeedToUpdateDatasetPathIntoMeta = True Then
                ' If the save fails, the group files and the in-memory meta already carry the new
                ' paths, but the query window is not signalled.
                If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) = True Then
                    SendSignalToQueryWindowAsLocationGroupChanged()
                End If
            End If

            Return True

        Catch ex As Exception
            ' Any exception ends the load with False, and RefreshLocationTreeNode then returns
            ' without rebuilding the tree.
            MessageBox.Show("Location Group Meta reader failed." & vbCrLf & Err.Description, _
                "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Appends one node per meta entry under the root, tagged with the group path, and for each
    ''' available group one child per location using the item's LocationName. It does not clear
    ''' existing nodes, so callers must clear treShowAll.Nodes(0).Nodes first, as
    ''' RefreshLocationTreeNode does, or the groups appear twice.
    ''' </summary>
    Private Function PopulateLocationTreeNodes() As Boolean

        ' normal event
        Try

            '-----------------------------------------------------------------------------
            ' Step 2 pouplated all chemical-list variables
            '-----------------------------------------------------------------------------

            ' Populate Searcher List's treeview
            Dim i As Integer
            Dim j As Integer

            'should check original group meta to decide what node will show in different color

            For i = 0 To aGroupListMeta.Count - 1

                treShowAll.Nodes(0).Nodes.Add(aGroupListMeta(i).GroupListName)
                treShowAll.Nodes(0).LastNode.Tag = aGroupListMeta(i).GroupListPath
                ' Each node starts as black text with a regular font and image pair 4/5. The
                ' checks below override these in order, so later flags win. Example: a group that
                ' is both default and calibrated ends up blue and underlined with images 2/3, and
                ' one that is both default and library ends up red.
                treShowAll.Nodes(0).LastNode.ForeColor = Color.Black
                treShowAll.Nodes(0).LastNode.NodeFont = _
                    New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, _
                        GraphicsUnit.Point, CType(0, Byte))

                '----------------------
                treShowAll.Nodes(0).LastNode.ImageIndex = 4
                treShowAll.Nodes(0).LastNode.SelectedImageIndex = 5

                If aGroupListMeta(i).GroupListAsDefault Then
                    treShowAll.Nodes(0).LastNode.ForeColor = Color.Blue

                    '----------------------
                    treShowAll.Nodes(0).LastNode.ImageIndex = 0
                    treShowAll.Nodes(0).LastNode.SelectedImageIndex = 1

                    ' frmMyDataMain gets a log line for each default and library group every time
                    ' the tree is built.
                    frmMyDataMain.InsertMessage("Location Group " & aGroupListMeta(i).GroupListName & " is selected as default (green color)")

                End If

                If aGroupListMeta(i).GroupListAsLibrary Then
                    treShowAll.Nodes(0).LastNode.ForeColor = Color.Red
                    frmMyDataMain.InsertMessage("Location Group " & aGroupListMeta(i).GroupListName & " is selected as Library (red color)")
                End If

                '20100915 for GroupListCalibrated font change to underline
                If aGroupListMeta(i).GroupListCalibrated Then
                    treShowAll.Nodes(0).LastNode.NodeFont = _
                        New Font("Microsoft Sans Serif", 8.25, FontStyle.Underline, _
                                 GraphicsUnit.Point, CType(0, Byte))

                    '----------------------
                    treShowAll.Nodes(0).LastNode.ImageIndex = 2
                    treShowAll.Nodes(0).LastNode.SelectedImageIndex = 3
                End If

                ' show all element under the tree
                If aGroupListMeta(i).GroupListAvailable Then

                    ' aAllLocationGroupList(i) is indexed with the same i as the meta entry. This
                    ' holds because PopulateLocationGroupListArray adds one list per meta entry.
                    ' The items are read late-bound through LocationName.
                    For j = 0 To aAllLocationGroupList(i).Count - 1

                        treShowAll.Nodes(0).LastNode.Nodes.Add(aAllLocationGroupList(i).item(j).LocationName)

                    Next

                End If

            Next

            Return True

        Catch ex As Exception

            ' Any failure is shown and returned as False, which makes RefreshLocationTreeNode stop
            ' before restoring the selection.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the tree and puts the selection back where it was. With
    ''' blnUserRequestRefreshArrayList False, the lists already in memory are reused and only the
    ''' nodes are redrawn. With it True, the meta file and group lists are reloaded first, and only
    ''' then does blnUserRequestRefreshInfoFromDB matter. The wait cursor set here is reset in
    ''' Finally on every return path.
    ''' </summary>
    Public Function RefreshLocationTreeNode(ByVal blnUserRequestRefreshInfoFromDB As Boolean, _
                                            ByVal blnUserRequestRefreshArrayList As Boolean) As Boolean

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim i As Integer
            Dim blnTopIndexLevelOnly As Boolean
            Dim intSavedFirstLevelIndex As Integer
            Dim intSavedSecondLevelIndex As Integer
            Dim strSelectedGroupName As String
            Dim strPrevGroupPath As String
            Dim strSelectedItemName As String
            '------------------------------------------------------------------------------------------
            ' Save current NODE for refresh and focus implementation
            strPrevGroupPath = ""
            strSelectedGroupName = ""
            strSelectedItemName = ""

            ' Nodes sit at three levels: root, group and item. A selected group has a parent but
            ' no grandparent; anything deeper is treated as an item, and its parent as the group.
            ' If the root or nothing is selected, nothing is saved, which later falls back to the
            ' last group.
            If Not treShowAll.SelectedNode Is Nothing Then

                If Not treShowAll.SelectedNode.Parent Is Nothing Then

                    If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                        strSelectedGroupName = treShowAll.SelectedNode.ToString()
                        strPrevGroupPath = treShowAll.SelectedNode.Tag.ToString()
                    Else
                        strSelectedItemName = treShowAll.SelectedNode.ToString()

                        strSelectedGroupName = treShowAll.SelectedNode.Parent.ToString()
                        strPrevGroupPath = treShowAll.SelectedNode.Parent.Tag.ToString()
                    End If
                End If
            End If

            ' Only the group nodes under the root are removed; the root stays, so Nodes(0) stays
            ' valid below.
            treShowAll.Nodes(0).Nodes.Clear() ' empty all nodes

            '-----------------------------------------------------------------------------
            ' Step 1 read & load (to tNodeArrayList) location group meta file
            '-----------------------------------------------------------------------------
            If blnUserRequestRefreshArrayList Then

                ' for legecy data cleaning function only
                If PreCheckLocationListMeta(blnUserRequestRefreshInfoFromDB) = False Then
                    Return False
                End If

                If PopulateLocationGroupListArray() = False Then
                    Return False
                End If
            End If

            ' Runs even when the arrays were not reloaded, using whatever aGroupListMeta and
            ' aAllLocationGroupList currently hold.
            If PopulateLocationTreeNodes() = False Then
                Return False
            End If

            '-----------------------------------------------------------------------------
            ' Step 3. focus on current-handing node before refresh
            '-----------------------------------------------------------------------------
            ' Refresh will expand whole tree of the relative menu list
            ' so need a function which can expand tree location;

            ' Idealy the expansion of the tree should focus on current-handing tree node e.g. brfore refresh 
            ' So there will be a function locating the point to user's working creature

            blnTopIndexLevelOnly = False

            intSavedFirstLevelIndex = -1
            intSavedSecondLevelIndex = -1

            ' first case
            If Len(strPrevGroupPath) = 0 Then
                blnTopIndexLevelOnly = True

            Else

                ' The group is found first by comparing the stored path in Tag, ignoring case, so
                ' a group renamed since it was selected is still found.
                For i = 0 To treShowAll.Nodes(0).GetNodeCount(False) - 1
                    ' use path to compare, sometime names changed
                    If strPrevGroupPath.ToLower = _
                       treShowAll.Nodes(0).Nodes(i).Tag.ToString.ToLower Then

                        ' Exit For keeps the first match when two groups share a path.
                        intSavedFirstLevelIndex = i
                        Exit For

                    End If
                Next

                ' could be the problem of creiteria -- GroupFilePath is undefined for older version
                ' for the older version no para in groupmeta GroupFilePath is required, 
                ' so a tricky way here is to check strSelectedGroupName and tree nodes' name to match each other
                If intSavedFirstLevelIndex = -1 Then

                    ' Fallback: match on the display name, ignoring case, when no path matched.
                    For i = 0 To treShowAll.Nodes(0).GetNodeCount(False) - 1
                        ' compare names
                        If strSelectedGroupName.ToLower = _
                           treShowAll.Nodes(0).Nodes(i).ToString.ToLower Then

                            intSavedFirstLevelIndex = i
                            Exit For

                        End If
                    Next

                End If

                If intSavedFirstLevelIndex = -1 Then
                    ' if First level not matched 
                    blnTopIndexLevelOnly = True

                Else

                    ' if there is no item saved then locate the first level of group
                    If Len(strSelectedItemName) = 0 Then

                        ' A group, not an item, was selected before the refresh, so the group is
                        ' selected again and the method ends here.
                        treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(intSavedFirstLevelIndex)
                        Return True

                    Else
                        ' The item is looked up by display text, ignoring case, only under the
                        ' matched group; when names repeat, the first match wins.
                        For i = 0 To treShowAll.Nodes(0).Nodes(intSavedFirstLevelIndex).GetNodeCount(False) - 1
                            If strSelectedItemName.ToLower = _
                               treShowAll.Nodes(0).Nodes(intSavedFirstLevelIndex).Nodes(i).ToString.ToLower Then
                                intSavedSecondLevelIndex = i
                                Exit For
                            End If
                        Next

                        ' When the item is gone, its group is selected and expanded so the user
                        ' sees the remaining items.
                        If intSavedSecondLevelIndex = -1 Then
                            treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(intSavedFirstLevelIndex)
                            treShowAll.Nodes(0).Nodes(intSavedFirstLevelIndex).Expand()
                            Return True

                        Else
                            treShowAll.SelectedNode = _
                                treShowAll.Nodes(0).Nodes(intSavedFirstLevelIndex).Nodes(intSavedSecondLevelIndex)
                            Return True

                        End If

                    End If

                End If

            End If

            ' Reached when nothing usable was saved or the saved group no longer exists. The last
            ' group node is selected, or the root when the tree has no groups.
            If blnTopIndexLevelOnly Then
                If treShowAll.Nodes(0).LastNode Is Nothing Then
                    treShowAll.SelectedNode = treShowAll.Nodes(0)

                Else
                    'refresh treview selected node
                    treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode

                End If

            End If

            Return True


        Catch ex As Exception

            MessageBox.Show("Error @ [FUNCTION_RefreshTreeNode]" & vbCrLf & Err.Description, _
                    "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Function


    ''' <summary>
    ''' Re-applies colours, fonts and images to the existing group nodes without rebuilding the
    ''' tree, so expansion and selection stay as they are. It pairs node i with aGroupListMeta(i) by
    ''' position, so the tree must have been built from the current meta list. If the meta list has
    ''' more entries than there are group nodes, the indexing throws and the error is shown in a
    ''' message box.
    ''' </summary>
    Public Sub SetFormatOfTreeNodeOnly()

        ' normal event
        Try

            '-----------------------------------------------------------------------------
            ' Step 2 pouplated all chemical-list variables
            '-----------------------------------------------------------------------------

            Dim i As Integer
            'should check original group meta to decide what node will show in different color

            For i = 0 To aGroupListMeta.Count - 1

                ' Uses the same base style and override order as PopulateLocationTreeNodes, so a
                ' node looks the same whether it was rebuilt or only restyled.
                treShowAll.Nodes(0).Nodes(i).ForeColor = Color.Black
                treShowAll.Nodes(0).Nodes(i).NodeFont = _
                    New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, _
                        GraphicsUnit.Point, CType(0, Byte))

                '----------------------
                treShowAll.Nodes(0).Nodes(i).ImageIndex = 4
                treShowAll.Nodes(0).Nodes(i).SelectedImageIndex = 5


                If aGroupListMeta(i).GroupListAsDefault Then
                    treShowAll.Nodes(0).Nodes(i).ForeColor = Color.Blue

                    '----------------------
                    treShowAll.Nodes(0).Nodes(i).ImageIndex = 0
                    treShowAll.Nodes(0).Nodes(i).SelectedImageIndex = 1
                    ' These log lines are written again on every call.
                    frmMyDataMain.InsertMessage("Location Group " & aGroupListMeta(i).GroupListName & " is selected as default (green color)")

                End If

                If aGroupListMeta(i).GroupListAsLibrary Then
                    treShowAll.Nodes(0).Nodes(i).ForeColor = Color.Red
                    frmMyDataMain.InsertMessage("Location Group " & aGroupListMeta(i).GroupListName & " is selected as Library (red color)")

                End If

                '20100915 for GroupListCalibrated font change to underline
                If aGroupListMeta(i).GroupListCalibrated Then
                    treShowAll.Nodes(0).Nodes(i).NodeFont = _
                        New Font("Microsoft Sans Serif", 8.25, FontStyle.Underline, _
                                 GraphicsUnit.Point, CType(0, Byte))

                    treShowAll.Nodes(0).Nodes(i).ImageIndex = 2
                    treShowAll.Nodes(0).Nodes(i).SelectedImageIndex = 3

                End If

            Next

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cmnuLoadShapeFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLoadShapeFile.Click

        Try

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    Private Sub lnkAddNewLocation_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddNewLocation.LinkClicked

        Try

            Dim tmpStr As String

            ' The Tag holds the module name set by btnShortcutLocation_Click. Both sides are
            ' lowercased, so the dispatch below ignores case.
            tmpStr = CStr(lnkAddNewLocation.Tag).ToLower

            If tmpStr = "Add a new sample location".ToLower Then

                ' Shown modally; nothing from the dialog is read back here.
                Dim frmQueryClacCalculationJoin As New frmQueryCalculationJoin
                frmQueryClacCalculationJoin.ShowDialog()

            ElseIf tmpStr = "Open Group Editor".ToLower Then

                ' With no group nodes there is nothing to edit, so only a message is logged.
                If treShowAll.Nodes(0).GetNodeCount(False) = 0 Then

                    frmMyDataMain.InsertMessage("Empty Location Group", True)

                Else

                    ' Moves the selection to a group-level node before EditLocationGroup runs. If
                    ' nothing or the root is selected, the first group is selected; a selected
                    ' item gives way to its parent group; a selected group is left as it is.
                    If treShowAll.SelectedNode Is Nothing OrElse _
                        treShowAll.SelectedNode.Parent Is Nothing Then

                        treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(0)

                    ElseIf Not treShowAll.SelectedNode.Parent.Parent Is Nothing Then

                        treShowAll.SelectedNode = treShowAll.SelectedNode.Parent

                    End If

                    ' CALL EDITOR
                    EditLocationGroup()

                End If

            Else

                ' Any other Tag value, including a saved module name not handled here, ends in
                ' this notice.
                MsgBox("No valid module available, please wait.")

            End If


        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    ''' <summary>
    ''' Lets the user choose which module the link label opens on this tab. The dialog is given the
    ''' session name and the main form's shortcut template path before it is shown.
    ''' </summary>
    Private Sub btnShortcutLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortcutLocation.Click
        Try

            Dim frmSetShortcut As New frmShortcutManage
            ' init name 
            frmSetShortcut.SelectedModuleSessionName = "LocationTab"
            frmSetShortcut.SelectedTemplatePath = frmMyDataMain.SelectedShortcutTemplatePath

            frmSetShortcut.LabelMessage = "Choose the module to show up at the location management tab"

            frmSetShortcut.ShowDialog()

            ' The link's text and Tag are replaced only when the dialog reports a saved change, so
            ' the next click on lnkAddNewLocation dispatches on the new module name.
            If frmSetShortcut.SaveUpdated = True Then

                ' already saved
                Me.lnkAddNewLocation.Text = frmSetShortcut.SelectedModuleDisplayName
                Me.lnkAddNewLocation.Tag = frmSetShortcut.SelectedModuleName
                Me.lnkAddNewLocation.Refresh()

            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    '</Panel Functions>

End Class
End Namespace

' Edits, adds and deletes locations held in the form's in-memory location groups, driven by the
' node selected in treShowAll. Each action finds the group in aGroupListMeta by name and path,
' then the matching entry in aAllLocationGroupList at that same index, so the two lists must stay
' aligned index for index. A change confined to the selected group is applied in memory, saved
' with SaveLocationGroupSingle, mirrored on the tree node and logged. A change spanning several
' group files or datasets is turned into clsTaskList jobs run through frmJobList, after which the
' tree is rebuilt with RefreshLocationTreeNode. After a successful single-group save, and after
' any job list run, the query window is signalled that location groups changed.
Imports System.Data
Imports System.Data.OleDb
Imports System.Configuration.Install
Imports System.ComponentModel
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmPanelLocation
    Inherits SYS_frmPanelWithTreeView

    '-----System level variable

#Region "Private Methods and Functions"

    ''' <summary>
    ''' Opens frmEditLocationItem on the location under the selected tree node, whose parent node is
    ''' its group (parent Text is the group name, parent Tag the group file path). The dialog's
    ''' group option decides the outcome: 0 updates this group in place and saves it, 1 queues
    ''' update jobs for group files plus rename jobs for datasets.
    ''' </summary>
    Private Sub EditLocation()
        Try
            Dim i As Integer = 0
            Dim intGroupIndex As Integer = 0
            Dim intLocationIndex As Integer = 0
            ' Assumes the selected node is a location node with a group parent; on a top-level
            ' node Parent is Nothing, and the resulting exception is reported by the Catch block.
            Dim strLocationName As String = treShowAll.SelectedNode.Text
            Dim strGroupName As String = treShowAll.SelectedNode.Parent.Text
            Dim strGroupPathTag As String = treShowAll.SelectedNode.Parent.Tag.ToString
            'Find the group found, then find the location, 2 levels loop
            Dim myEditOrAddLocationFrm As frmEditLocationItem 'form for edit location group
            ' A match needs both name and path equal, case-sensitive. If nothing matches,
            ' intGroupIndex stays 0 and the first group is used; the location search below falls
            ' back to index 0 in the same way.
            For i = 0 To aGroupListMeta.Count - 1 'nothing has changed, just loop through
                If aGroupListMeta(i).GroupListName = strGroupName And aGroupListMeta(i).GroupListPath = strGroupPathTag Then
                    intGroupIndex = i
                    SelectedGroupPath = aGroupListMeta(i).GroupListPath
                    Exit For
                End If
            Next
            ' Locations are matched by name only, so with duplicate names the first one in the
            ' list wins.
            For i = 0 To aAllLocationGroupList(intGroupIndex).count - 1 'nothing has changed, just loop through
                If aAllLocationGroupList(intGroupIndex)(i).LocationName = strLocationName Then
                    intLocationIndex = i
                    Exit For
                End If
            Next
            'Create a backup clsLocation copy of the selected Location
            Dim myOriginalLocation As New clsLocation
            ' The snapshot keeps the pre-edit values, because the dialog is handed the live list
            ' entry itself; the jobs below pass it as NeededOriginalLocation next to the edited
            ' location.
            myOriginalLocation.CopyLocationPropertiesFrom(aAllLocationGroupList(intGroupIndex)(intLocationIndex))
            myEditOrAddLocationFrm = New frmEditLocationItem 'Pass in the ArrayList collection and selected group info
            myEditOrAddLocationFrm.UserPreSelectedLocation = aAllLocationGroupList(intGroupIndex)(intLocationIndex)

            myEditOrAddLocationFrm.UserPreSelectedGroup = aGroupListMeta(intGroupIndex)
            myEditOrAddLocationFrm.UserPreSelectedLocationCollection = aAllLocationGroupList(intGroupIndex)
            myEditOrAddLocationFrm.UserPreSelectedGroupCollection = aGroupListMeta
            ' Both options start at 0, meaning update only this group and only the current
            ' dataset, unless the user changes them in the dialog.
            myEditOrAddLocationFrm.UserSetGroupUpdatesOptionIndex = 0 'reset
            myEditOrAddLocationFrm.UserSetDatasetUpdatesOptionIndex = 0 'reset
            'Before edit form is the ShowDialog
            If frmMyProject.SubFormProjectGeneral.ExistingDatasetMeta Is Nothing OrElse _
            frmMyProject.SubFormProjectGeneral.ExistingDatasetMeta.Count = 0 Then 'get it from the default cfg for Original/New DB
                ' Dataset choices come from the project's existing dataset metadata when it has
                ' entries; otherwise the template is read into aDatasetsCollection, and if that
                ' read returns False the dialog property is left unset.
                If ReadMetaDataSetInfoAndPopulateArrayList(MyProject.MetaDatasetTemplate, aDatasetsCollection) = True Then  'Datasets
                    myEditOrAddLocationFrm.UserPreSelectedDatasetsCollection = aDatasetsCollection
                End If
            Else
                myEditOrAddLocationFrm.UserPreSelectedDatasetsCollection = frmMyProject.SubFormProjectGeneral.ExistingDatasetMeta
            End If
            ' Modal; every result read below is taken from the form after it closes.
            myEditOrAddLocationFrm.ShowDialog() 'Show Dialog
            If myEditOrAddLocationFrm.SaveUpdated = True Then 'has cahnges to be saved
                ' Option 0: the edited values are copied into the existing list entry, so the same
                ' object stays in the group list, and then the whole group list is saved to its
                ' file.
                If myEditOrAddLocationFrm.UserSetGroupUpdatesOptionIndex = 0 Then
                    'Update the original arraList as well
                    aAllLocationGroupList(intGroupIndex)(intLocationIndex).CopyLocationPropertiesFrom(myEditOrAddLocationFrm.UserFinalUpdatedLocation)
                    If SaveLocationGroupSingle(aAllLocationGroupList(intGroupIndex), False, SelectedGroupPath, aGroupListMeta(intGroupIndex), False) = True Then 'save the original list
                        'tell query about it
                        Call SendSignalToQueryWindowAsLocationGroupChanged()
                        ' Tree text is refreshed from the entry's ToString only after a successful
                        ' save; the log line uses strLocationName, the name from before the edit.
                        treShowAll.SelectedNode.Text = aAllLocationGroupList(intGroupIndex)(intLocationIndex).ToString
                        Dim myLogItem3 As New clsLogItem
                        myLogItem3.LogType = "Location Group Management"
                        myLogItem3.LogEvent = "Location (" & strLocationName & ") is updated in Location Group (" & strGroupName & ")."
                        myLogItem3.LogLink = strGroupPathTag
                        Call InsertLogItem(myLogItem3)
                    End If
                End If
                ' Option 1: nothing is changed in memory here; all work is queued as jobs and the
                ' tree is rebuilt afterwards.
                If myEditOrAddLocationFrm.UserSetGroupUpdatesOptionIndex = 1 Then
                    Dim myJobListCollection As New ArrayList
                    ' Group update jobs (TaskIndex 3) are only built when more than one group
                    ' exists; with a single group only dataset jobs can be queued.
                    If myEditOrAddLocationFrm.UserSetGroupUpdatesOptionIndex = 1 AndAlso aGroupListMeta.Count > 1 Then  'Location are assigned to new groups
                        ' If the dialog returned chosen groups, one job is queued per chosen
                        ' group; otherwise one job for every group in aGroupListMeta, the selected
                        ' one included. With 3 groups and 2 chosen that gives 2 jobs; with none
                        ' chosen, 3.
                        If Not myEditOrAddLocationFrm.UserFinalGroupCollection Is Nothing AndAlso myEditOrAddLocationFrm.UserFinalGroupCollection.Count > 0 Then 'New Groups are selected
                            For i = 0 To myEditOrAddLocationFrm.UserFinalGroupCollection.Count - 1
                                Dim myTaskListItemGroup As New clsTaskList 'When location are moved to different group
                                myTaskListItemGroup.TaskDisplayName = " Update Location " & _
                                          "[" & myEditOrAddLocationFrm.UserPreSelectedLocation.LocationName & _
                                          "] in Group File [" & myEditOrAddLocationFrm.UserFinalGroupCollection(i).GroupListName & "]"
                                myTaskListItemGroup.TaskIndex = 3
                                myTaskListItemGroup.NeededGroupName = myEditOrAddLocationFrm.UserFinalGroupCollection(i).GroupListName 'name has changed
                                myTaskListItemGroup.NeededFilePath = myEditOrAddLocationFrm.UserFinalGroupCollection(i).GroupListPath 'path has not changed
                                myTaskListItemGroup.NeededLocation = myEditOrAddLocationFrm.UserFinalUpdatedLocation
                                myTaskListItemGroup.NeededOriginalLocation = myOriginalLocation
                                myJobListCollection.Add(myTaskListItemGroup)
                            Next
                        Else 'Not named changed to any groups
                            For i = 0 To aGroupListMeta.Count - 1   'Looping through all single group to delete
                                Dim myTaskListItemGroup As New clsTaskList 'When location are moved to different group
                                myTaskListItemGroup.TaskDisplayName = " Update Location " & _
                                          "[" & myEditOrAddLocationFrm.UserPreSelectedLocation.LocationName & _
                                          "] in Group File [" & aGroupListMeta(i).GroupListName & "]"
                                myTaskListItemGroup.TaskIndex = 3
                                myTaskListItemGroup.NeededGroupName = aGroupListMeta(i).GroupListName 'Original selected group
                                myTaskListItemGroup.NeededFilePath = aGroupListMeta(i).GroupListPath 'path has not changed
                                myTaskListItemGroup.NeededOriginalLocation = myOriginalLocation
                                myTaskListItemGroup.NeededLocation = myEditOrAddLocationFrm.UserFinalUpdatedLocation
                                myJobListCollection.Add(myTaskListItemGroup)
                            Next
                        End If
                    End If
                    ' Dataset option 0 queues one rename job (TaskIndex 4) for the project's
                    ' current database; the display name shows its file name without extension, so
                    ' a path ending in Main.mdb shows Main.
                    If myEditOrAddLocationFrm.UserSetDatasetUpdatesOptionIndex = 0 Then  'order by original selected dataset
                        Dim aTaskItemSingleDataSetUpdated As New clsTaskList
                        aTaskItemSingleDataSetUpdated.TaskDisplayName = " Reanme Location " & _
                                  "[" & myEditOrAddLocationFrm.UserPreSelectedLocation.LocationName & _
                                  "] in Dataset [" & System.IO.Path.GetFileNameWithoutExtension(MyProject.ProjectCurrentSelectedDB) & "]"  'Auto Generate from Epiphiny Project Tree
                        aTaskItemSingleDataSetUpdated.TaskIndex = 4
                        aTaskItemSingleDataSetUpdated.NeededFilePath = MyProject.ProjectCurrentSelectedDB
                        aTaskItemSingleDataSetUpdated.NeededOriginalLocation = myOriginalLocation
                        aTaskItemSingleDataSetUpdated.NeededLocation = myEditOrAddLocationFrm.UserFinalUpdatedLocation
                        myJobListCollection.Add(aTaskItemSingleDataSetUpdated)
                    End If
                    ' Dataset option 1 queues one TaskIndex 4 job per dataset chosen in the
                    ' dialog, using each dataset's DatasetPath; with none chosen, or any other
                    ' option value, no dataset job is added.
                    If myEditOrAddLocationFrm.UserSetDatasetUpdatesOptionIndex = 1 Then  'Rename
                        If Not myEditOrAddLocationFrm.UserFinalDatasetsCollection Is Nothing AndAlso myEditOrAddLocationFrm.UserFinalDatasetsCollection.Count > 0 Then 'New Groups are selected
                            For i = 0 To myEditOrAddLocationFrm.UserFinalDatasetsCollection.Count - 1
                                Dim aTaskItemSingleDataSetUpdated As New clsTaskList
                                aTaskItemSingleDataSetUpdated.TaskDisplayName = " Reanme Location " & _
                                          "[" & myEditOrAddLocationFrm.UserPreSelectedLocation.LocationName & _
                                          "] in Dataset [" & myEditOrAddLocationFrm.UserFinalDatasetsCollection(i).ToString & "]"  'Auto Generate from Epiphiny Project Tree
                                aTaskItemSingleDataSetUpdated.TaskIndex = 4
                                aTaskItemSingleDataSetUpdated.NeededFilePath = myEditOrAddLocationFrm.UserFinalDatasetsCollection(i).DatasetPath.ToString
                                aTaskItemSingleDataSetUpdated.NeededLocation = myEditOrAddLocationFrm.UserFinalUpdatedLocation
                                aTaskItemSingleDataSetUpdated.NeededOriginalLocation = myOriginalLocation
                                myJobListCollection.Add(aTaskItemSingleDataSetUpdated)
                            Next
                        End If
                    End If
                    ' The job list is shown modally with whatever was queued, which may be
                    ' nothing; the tree is then rebuilt as a whole instead of patched node by node
                    ' as in option 0.
                    Dim myJobListFrm As New frmJobList
                    myJobListFrm.TaskList = myJobListCollection
                    myJobListFrm.ShowDialog()
                    Call SendSignalToQueryWindowAsLocationGroupChanged()
                    Call RefreshLocationTreeNode(False, True) 'expand and select
                End If
            End If 'end save updated
            ' Reached only when no exception was thrown; the Catch path does not dispose the form.
            myEditOrAddLocationFrm.Dispose()
        Catch ex As Exception
            ' VB fills Err from the caught exception, so Description and Number here describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a location to the group under the selected group node (its Text is the group name, its
    ''' Tag the file path). A fresh clsLocation named New Location is edited in frmEditLocationItem;
    ''' group option 0 appends it to this group and saves, while any other option goes through the
    ''' job list.
    ''' </summary>
    Private Sub AddNewLocation()
        Try
            Dim i As Integer
            Dim intGroupIndex As Integer
            Dim strGroupName As String = treShowAll.SelectedNode.Text
            Dim strGroupPathTag As String = treShowAll.SelectedNode.Tag.ToString
            'Find the group found, then find the location
            Dim myEditOrAddLocationFrm As frmEditLocationItem 'form for edit location
            ' Matching here ignores case on both name and path. If nothing matches, intGroupIndex
            ' keeps its default 0 and the first group is used.
            For i = 0 To aGroupListMeta.Count - 1 'find the matching index to get this group index
                'we can't use .text property because of the group alias
                If aGroupListMeta(i).GroupListName.ToLower = strGroupName.ToLower AndAlso _
                     aGroupListMeta(i).GroupListPath.ToLower = strGroupPathTag.ToLower Then
                    intGroupIndex = i
                    SelectedGroupPath = aGroupListMeta(i).GroupListPath
                    Exit For
                End If
            Next
            'Create a new location clsLocation
            Dim strNewLocationExpectedName As String = "New Location"
            Dim aNewLocation As New clsLocation(strNewLocationExpectedName)
            'Pass in the ArrayList collection and selected group info
            myEditOrAddLocationFrm = New frmEditLocationItem
            myEditOrAddLocationFrm.UserPreSelectedLocation = aNewLocation
            myEditOrAddLocationFrm.UserPreSelectedGroup = aGroupListMeta(intGroupIndex)
            myEditOrAddLocationFrm.UserPreSelectedLocationCollection = aAllLocationGroupList(intGroupIndex)
            myEditOrAddLocationFrm.UserPreSelectedGroupCollection = aGroupListMeta
            'before edit form is the ShowDialog
            If frmMyProject.SubFormProjectGeneral.ExistingDatasetMeta Is Nothing OrElse _
            frmMyProject.SubFormProjectGeneral.ExistingDatasetMeta.Count = 0 Then 'get it from the default cfg for Original/New DB
                If ReadMetaDataSetInfoAndPopulateArrayList(MyProject.MetaDatasetTemplate, aDatasetsCollection) = True Then  'Datasets
                    myEditOrAddLocationFrm.UserPreSelectedDatasetsCollection = aDatasetsCollection
                End If
            Else
                myEditOrAddLocationFrm.UserPreSelectedDatasetsCollection = frmMyProject.SubFormProjectGeneral.ExistingDatasetMeta
            End If
            myEditOrAddLocationFrm.UserSetGroupUpdatesOptionIndex = 0 'reset
            ' The dataset option starts at -1, and no dataset jobs are built in this method, so
            ' adding a location never queues dataset work.
            myEditOrAddLocationFrm.UserSetDatasetUpdatesOptionIndex = -1 'reset
            'Show Dialog
            myEditOrAddLocationFrm.ShowDialog()
            If myEditOrAddLocationFrm.SaveUpdated = True Then  'has cahnges to be saved
                ' Option 0: the dialog's final location object is appended to the in-memory group
                ' list before saving; if the save fails it stays in memory, but no tree node or
                ' log entry is added.
                If myEditOrAddLocationFrm.UserSetGroupUpdatesOptionIndex = 0 Then
                    'Update the original arraList as well
                    aAllLocationGroupList(intGroupIndex).add(myEditOrAddLocationFrm.UserFinalUpdatedLocation)
                    If SaveLocationGroupSingle(aAllLocationGroupList(intGroupIndex), False, SelectedGroupPath, aGroupListMeta(intGroupIndex), False) = True Then 'save the original list
                        'tell query about it
                        Call SendSignalToQueryWindowAsLocationGroupChanged()
                        ' The new child node carries only the location name as text and has no
                        ' Tag.
                        treShowAll.SelectedNode.Nodes.Add(myEditOrAddLocationFrm.UserFinalUpdatedLocation.LocationName)
                        Dim myLogItem1 As New clsLogItem
                        myLogItem1.LogType = "Location Group Management"
                        myLogItem1.LogEvent = "New Location (" & myEditOrAddLocationFrm.UserFinalUpdatedLocation.LocationName & ") is added to Location Group (" & strGroupName & ")."
                        myLogItem1.LogLink = strGroupPathTag
                        Call InsertLogItem(myLogItem1)
                    End If
                Else
                    ' Any group option other than 0 ends up here, and the in-memory list is not
                    ' appended to.
                    Dim myJobListCollection As New ArrayList
                    ' With option 1 and more than one group, one add job (TaskIndex 10) is queued
                    ' for every group in aGroupListMeta; in every other case the job list shown
                    ' below is empty.
                    If myEditOrAddLocationFrm.UserSetGroupUpdatesOptionIndex = 1 AndAlso aGroupListMeta.Count > 1 Then  'Location are assigned to new groups
                        'Loop throught all group to find the group to add
                        For i = 0 To aGroupListMeta.Count - 1
                            Dim myTaskListItemGroup As New clsTaskList 'When location are moved to different group
                            myTaskListItemGroup.TaskDisplayName = " Add Location " & _
                                      "[" & myEditOrAddLocationFrm.UserFinalUpdatedLocation.LocationName & _
                                      "] in Group File [" & aGroupListMeta(i).GroupListName & "]"
                            myTaskListItemGroup.TaskIndex = 10
                            myTaskListItemGroup.NeededGroupName = aGroupListMeta(i).GroupListName 'name has changed
                            myTaskListItemGroup.NeededFilePath = aGroupListMeta(i).GroupListPath 'path has not changed
                            myTaskListItemGroup.NeededLocation = myEditOrAddLocationFrm.UserFinalUpdatedLocation
                            myJobListCollection.Add(myTaskListItemGroup)
                        Next
                    End If
                    ' After the jobs run, the query window is signalled and the tree rebuilt,
                    ' whether or not any job was queued.
                    Dim myJobListFrm As New frmJobList
                    myJobListFrm.TaskList = myJobListCollection
                    myJobListFrm.ShowDialog()
                    'job control to call and run
                    '-----Send message to Query Manger to update calculation dimension list
                    'Send signal to Query Manage Form for new calculation added
                    Call SendSignalToQueryWindowAsLocationGroupChanged()
                    Call RefreshLocationTreeNode(False, True) 'expand and select
                End If
            End If 'end save updated
            myEditOrAddLocationFrm.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the location under the selected node from its group after an optional confirmation.
    ''' The dialog's choices persist in blnAskBeforeDelete_Item, blnDeleteOneList and
    ''' blnDeleteFromDataset, so once asking is turned off later deletes reuse them without a
    ''' prompt. Deleting from one list saves the group directly; otherwise remove jobs for the group
    ''' files, and optionally the current dataset, run through frmJobList.
    ''' </summary>
    Private Sub DeleteLocationItem()
        Try
            Dim strLocationName As String = treShowAll.SelectedNode.Text
            Dim strGroupName As String = treShowAll.SelectedNode.Parent.Text
            Dim strGroupPathTag As String = treShowAll.SelectedNode.Parent.Tag.ToString
            'Before delete
            Dim frmConfirmDeleteFrm As New frmConfirmDeleteItem
            ' Preset to True so that when no prompt is shown the delete goes ahead.
            frmConfirmDeleteFrm.ConfirmedDelete = True
            frmConfirmDeleteFrm.WorkingOnMessage = "Delete location: " & strLocationName
            frmConfirmDeleteFrm.SourceMessage = " from location group: " & strGroupName
            ' The dialog is seeded with the remembered choices so it opens showing the previous
            ' settings.
            If blnAskBeforeDelete_Item = True Then
                frmConfirmDeleteFrm.DeleteOneList = blnDeleteOneList
                frmConfirmDeleteFrm.DeleteDatasets = blnDeleteFromDataset
                frmConfirmDeleteFrm.ShowDialog() 'Show Dialog
            End If
            ' A cancel from the dialog disposes the form and leaves the tree and lists unchanged.
            If frmConfirmDeleteFrm.ConfirmedDelete = False Then frmConfirmDeleteFrm.Dispose() : Exit Sub 'if cancel, abor
            If blnAskBeforeDelete_Item = True Then
                ' Only updated when the dialog was actually shown; otherwise the stored choices
                ' carry over unchanged.
                blnAskBeforeDelete_Item = frmConfirmDeleteFrm.AskAgain
                blnDeleteOneList = frmConfirmDeleteFrm.DeleteOneList
                blnDeleteFromDataset = frmConfirmDeleteFrm.DeleteDatasets
            End If
            'Remember the node to be selected before remove the node
            Dim treSelectedNode As New TreeNode
            ' The node to reselect is chosen before removal: previous sibling, else next sibling,
            ' else the group node. Deleting the only location in a group leaves the group
            ' selected.
            If treShowAll.SelectedNode.PrevNode IsNot Nothing Then
                treSelectedNode = treShowAll.SelectedNode.PrevNode
            ElseIf treShowAll.SelectedNode.NextNode IsNot Nothing Then
                treSelectedNode = treShowAll.SelectedNode.NextNode
            Else
                treSelectedNode = treShowAll.SelectedNode.Parent
            End If
            'remove the selected node
            Dim i As Integer
            ' -1 marks not found; unlike edit and add there is no fallback to index 0, and nothing
            ' is removed when either search fails.
            Dim intGroupIndex As Integer = -1
            Dim intLocationIndex As Integer = -1
            For i = 0 To aGroupListMeta.Count - 1 'find the matching index to get this group index
                If aGroupListMeta(i).GroupListName = strGroupName And aGroupListMeta(i).GroupListPath.ToString = strGroupPathTag Then
                    intGroupIndex = i
                    SelectedGroupPath = strGroupPathTag
                    Exit For
                End If
            Next
            If intGroupIndex <> -1 Then
                For i = 0 To aAllLocationGroupList(intGroupIndex).count - 1
                    If aAllLocationGroupList(intGroupIndex)(i).LocationName = strLocationName Then
                        intLocationIndex = i
                        Exit For 'found the location
                    End If
                Next
            End If
            If intLocationIndex <> -1 Then
                Dim myOriginalLocation As New clsLocation
                ' The copy is taken before RemoveAt so the queued jobs still have the deleted
                ' location's values.
                myOriginalLocation.CopyLocationPropertiesFrom(aAllLocationGroupList(intGroupIndex)(intLocationIndex))
                ' Tree node and list entry are both removed before any save or job runs, so a
                ' failed save leaves them gone from memory with no log entry written.
                treShowAll.SelectedNode.Remove() 'delete node after set the new selection   'not yet refresh
                aAllLocationGroupList(intGroupIndex).RemoveAt(intLocationIndex)
                If blnDeleteOneList = True Then
                    If SaveLocationGroupSingle(aAllLocationGroupList(intGroupIndex), False, SelectedGroupPath, aGroupListMeta(intGroupIndex), True) = True Then
                        'tell query about it
                        Call SendSignalToQueryWindowAsLocationGroupChanged()
                        Dim myLogItem3 As New clsLogItem
                        myLogItem3.LogType = "Location Group Management"
                        myLogItem3.LogEvent = "Location (" & strLocationName & ") is removed from Location Group (" & strGroupName & ")."
                        myLogItem3.LogLink = strGroupPathTag
                        Call InsertLogItem(myLogItem3)
                    End If
                Else
                    Dim myJobListCollection As New ArrayList
                    ' With more than one group, one remove job (TaskIndex 7) is queued for every
                    ' group in aGroupListMeta, each carrying the saved copy.
                    If aGroupListMeta.Count > 1 Then
                        For i = 0 To aGroupListMeta.Count - 1   'Looping through all single group to delete
                            Dim myTaskListItemGroup As New clsTaskList 'When location are moved to different group
                            myTaskListItemGroup.TaskDisplayName = " Remove Location " & _
                                      "[" & strLocationName & _
                                      "] from Group File [" & aGroupListMeta(i).GroupListName & "]"
                            myTaskListItemGroup.TaskIndex = 7
                            myTaskListItemGroup.NeededGroupName = aGroupListMeta(i).GroupListName 'name has changed
                            myTaskListItemGroup.NeededFilePath = aGroupListMeta(i).GroupListPath 'path has not changed
                            myTaskListItemGroup.NeededLocation = myOriginalLocation
                            myJobListCollection.Add(myTaskListItemGroup)
                        Next
                    End If
                    ' When dataset deletion was chosen, one TaskIndex 8 job targets the project's
                    ' current database only.
                    If blnDeleteFromDataset = True Then  'order by original selected dataset
                        Dim aTaskItemSingleDataSetUpdated As New clsTaskList
                        aTaskItemSingleDataSetUpdated.TaskDisplayName = " Delete Location " & _
                                  "[" & strLocationName & _
                                  "] in Dataset [" & System.IO.Path.GetFileNameWithoutExtension(MyProject.ProjectCurrentSelectedDB) & "]"  'Auto Generate from Epiphiny Project Tree
                        aTaskItemSingleDataSetUpdated.TaskIndex = 8
                        aTaskItemSingleDataSetUpdated.NeededFilePath = MyProject.ProjectCurrentSelectedDB
                        aTaskItemSingleDataSetUpdated.NeededLocation = myOriginalLocation
                        myJobListCollection.Add(aTaskItemSingleDataSetUpdated)
                    End If  'job control to call and run
                    Dim myJobListFrm As New frmJobList
                    myJobListFrm.TaskList = myJobListCollection
                    myJobListFrm.ShowDialog()
                    'updating method operation
                    'Send signal to Query Manage Form for new calculation added
                    Call SendSignalToQueryWindowAsLocationGroupChanged()
                    Call RefreshLocationTreeNode(False, True) 'expand and select
                End If
                ' Runs on both the single-list and job paths, restoring the selection picked
                ' before the node was removed.
                treShowAll.SelectedNode = treSelectedNode
            End If
            ' The confirm form is disposed here on the normal path; the cancel path disposes it
            ' before exiting.
            frmConfirmDeleteFrm.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
End Namespace

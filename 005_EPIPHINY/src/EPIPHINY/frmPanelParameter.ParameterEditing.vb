' Handles the tree view's context-menu actions for editing, adding and deleting a parameter in a
' parameter group, and checks that the parameter group meta template exists. Each action first
' maps the selected tree node to positions in the parallel lists aGroupListMeta and
' aAllParameterGroupList. A group is matched by both its name and the path stored in the node's
' Tag. A change confined to one group is written straight to that group's file and logged. A wider
' change becomes a list of clsTaskList jobs run through frmJobList, after which the tree is
' rebuilt, and the query window is signalled that parameter groups changed.
Imports EltaTix
Imports System.IO
Namespace EPIPHINY
Partial Public Class frmPanelParameter
    Inherits EPIPHINY.SYS_frmPanelWithTreeView
    'collection members

#Region " Parameter Treenode Context Menu Function "
    ''' <summary>
    ''' Expects a parameter node under a group node: the parameter name comes from the node text,
    ''' and the group is identified by the parent's text and Tag. The dialog returns an option
    ''' index. Option 0 updates only this group in place, while higher options build jobs for group
    ''' files and, for option 2, also for datasets.
    ''' </summary>
    Private Sub EditParameter()
        Try
            Dim Index As Integer = 0
            Dim intAttributeGroupIndex As Integer = -1
            Dim intAttributeIndex As Integer = -1

            Dim strSourceName As String = treShowAll.SelectedNode.Text
            Dim strGourpName As String = treShowAll.SelectedNode.Parent.Text
            Dim strGroupIDName As String = treShowAll.SelectedNode.Parent.Tag.ToString

            ' Name and path are compared case-insensitively, so a node "flow" tagged "A.xml"
            ' matches a meta entry "Flow" with path "a.XML". The first match wins and also sets
            ' SelectedGroupPath, which the single-group save below relies on.
            For Index = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(Index).GroupListName.ToString.ToLower = strGourpName.ToLower And _
                    aGroupListMeta.Item(Index).GroupListPath.ToString.ToLower = strGroupIDName.ToLower Then
                    intAttributeGroupIndex = Index
                    SelectedGroupPath = aGroupListMeta.Item(Index).GroupListPath
                    Exit For
                End If
            Next

            ' -1 means no meta entry matched the node, so the dialog is never opened.
            If intAttributeGroupIndex = -1 Then
                MessageBox.Show("Parameter Group List meta file invalid.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' aAllParameterGroupList is indexed in step with aGroupListMeta, so the group position
            ' found above selects this group's parameters. The first case-insensitive name match
            ' is taken.
            For Index = 0 To aAllParameterGroupList(intAttributeGroupIndex).count - 1
                If aAllParameterGroupList.Item(intAttributeGroupIndex).Item(Index).ParameterName.ToLower = strSourceName.ToLower Then
                    intAttributeIndex = Index
                    Exit For
                End If
            Next
            If intAttributeIndex = -1 Then
                MessageBox.Show("Parameter Group List file invalid.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'save original
            Dim aOriginalParameter As New clsParameter
            ' The snapshot is taken before the dialog opens, so every task built later carries the
            ' pre-edit values as NeededOriginalParameter, separately from the list item handed to
            ' the dialog.
            aOriginalParameter.CopyParameterPropertiesFrom(aAllParameterGroupList.Item(intAttributeGroupIndex).Item(intAttributeIndex))

            Dim frmEditItem As New frmEditParameterItem
            ' The dialog receives the live list item, the whole group meta collection and this
            ' group's parameter collection, with option 2 preselected.
            frmEditItem.UserPreSelectedParameter = aAllParameterGroupList.Item(intAttributeGroupIndex).Item(intAttributeIndex)
            frmEditItem.UserPreSelectedGroup = aGroupListMeta.Item(intAttributeGroupIndex)
            frmEditItem.UserPreSelectedGroupCollection = aGroupListMeta
            frmEditItem.UserPreSelectedParameterCollection = aAllParameterGroupList.Item(intAttributeGroupIndex)
            frmEditItem.UserPreSetUpdatesOptionIndex = 2

            'update datasets collection
            If frmMyProject.SubFormProjectGeneral.ExistingDatasetMeta Is Nothing OrElse frmMyProject.SubFormProjectGeneral.ExistingDatasetMeta.Count = 0 Then
                ' When the project has no dataset meta loaded, the list is read from the dataset
                ' template into aDatasetsCollection. If that read fails, the dialog gets no
                ' dataset collection at all.
                If ReadMetaDataSetInfoAndPopulateArrayList(MyProject.MetaDatasetTemplate, aDatasetsCollection) Then
                    frmEditItem.UserPreSelectedDatasetsCollection = aDatasetsCollection
                End If
            Else
                frmEditItem.UserPreSelectedDatasetsCollection = frmMyProject.SubFormProjectGeneral.ExistingDatasetMeta 'these info are updated during opening
            End If

            ' ShowDialog blocks until the dialog closes. If SaveUpdated is false, nothing changes
            ' and the dialog is only disposed.
            frmEditItem.ShowDialog()

            If frmEditItem.SaveUpdated Then
                If frmEditItem.UserFinalUpdatesOptionIndex = 0 Then
                    ' Copying into the existing object keeps the same instance in the list. The
                    ' group file is then saved, and only if that succeeds is the query window
                    ' signalled, the node relabelled from the parameter's ToString and a log entry
                    ' written.
                    aAllParameterGroupList.Item(intAttributeGroupIndex).Item(intAttributeIndex).CopyParameterPropertiesFrom(frmEditItem.UserFinalUpdatedParameter)
                    If SaveParameterGroupSingle(aAllParameterGroupList.Item(intAttributeGroupIndex), False, Me.SelectedGroupPath, CType(aGroupListMeta.Item(intAttributeGroupIndex), clsGeneralGroup), False) Then
                        SendSignalToQueryWindowAsParameterGroupChanged()
                        treShowAll.SelectedNode.Text = aAllParameterGroupList.Item(intAttributeGroupIndex).Item(intAttributeIndex).ToString
                        Dim objlogItem As New clsLogItem
                        objlogItem.LogType = "Parameter Group Management"
                        objlogItem.LogEvent = "Parameter (" + strSourceName + ") is updated in Parameter Group (" + strGourpName + ")."
                        objlogItem.LogLink = strGroupIDName
                        InsertLogItem(objlogItem)
                    End If
                Else
                    ' Jobs for options 1 and 2 are collected here. The list can end up empty, for
                    ' example with a single group and option 1, and frmJobList is still shown.
                    Dim aJobList As New ArrayList
                    'option 1 or 2 : create custom insert/delete job (use renamejob to remove)
                    If frmEditItem.UserFinalUpdatesOptionIndex >= 1 Then
                        ' Group-file tasks are made only when the project has more than one group.
                        ' If the dialog returned chosen groups, one task is made per chosen group;
                        ' otherwise every group gets one. Example: 3 groups, none chosen, option 2
                        ' and no datasets chosen gives 3 group tasks plus 1 dataset task for the
                        ' current database, 4 in all.
                        If aGroupListMeta.Count > 1 Then
                            If Not frmEditItem.UserFinalGroupCollection Is Nothing AndAlso frmEditItem.UserFinalGroupCollection.Count > 0 Then
                                Dim aTask As clsTaskList 'create rename parameter tasklist
                                'create task list for alter parameter
                                For Index = 0 To frmEditItem.UserFinalGroupCollection.Count - 1
                                    aTask = New clsTaskList
                                    aTask.TaskDisplayName = " Update parameter [" + frmEditItem.UserPreSelectedParameter.ParameterName + "] in Group File [" & frmEditItem.UserFinalGroupCollection.Item(Index).GroupListName & "]"
                                    aTask.TaskIndex = 1
                                    aTask.NeededGroupName = frmEditItem.UserFinalGroupCollection.Item(Index).GroupListName
                                    aTask.NeededFilePath = frmEditItem.UserFinalGroupCollection.Item(Index).GroupListPath
                                    aTask.NeededParameter = frmEditItem.UserFinalUpdatedParameter
                                    aTask.NeededOriginalParameter = aOriginalParameter
                                    aJobList.Add(aTask)
                                Next
                            Else
                                Dim aTask As clsTaskList 'create rename parameter tasklist
                                'create task list for alter parameter
                                For Index = 0 To aGroupListMeta.Count - 1
                                    aTask = New clsTaskList
                                    aTask.TaskDisplayName = " Update parameter [" + frmEditItem.UserPreSelectedParameter.ParameterName + "] in Group File [" & aGroupListMeta.Item(Index).GroupListName & "]"
                                    aTask.TaskIndex = 1
                                    aTask.NeededGroupName = aGroupListMeta.Item(Index).GroupListName
                                    aTask.NeededFilePath = aGroupListMeta.Item(Index).GroupListPath
                                    aTask.NeededParameter = frmEditItem.UserFinalUpdatedParameter
                                    aTask.NeededOriginalParameter = aOriginalParameter
                                    aJobList.Add(aTask)
                                Next
                            End If
                        End If
                    End If
                    If frmEditItem.UserFinalUpdatesOptionIndex = 2 Then
                        'insert EditDatasetTemplateParameterJob
                        If Not frmEditItem.UserFinalDatasetsCollection Is Nothing AndAlso frmEditItem.UserFinalDatasetsCollection.Count > 0 Then
                            Dim aTask As clsTaskList 'create rename parameter tasklist
                            For Index = 0 To frmEditItem.UserFinalDatasetsCollection.Count - 1
                                aTask = New clsTaskList
                                aTask.TaskDisplayName = " Reanme parameter [" + frmEditItem.UserPreSelectedParameter.ParameterName + "] in Dataset [" + frmEditItem.UserFinalDatasetsCollection.Item(Index).ToString + "]"
                                aTask.TaskIndex = 2
                                aTask.NeededFilePath = frmEditItem.UserFinalDatasetsCollection.Item(Index).DatasetPath.ToString
                                aTask.NeededParameter = frmEditItem.UserFinalUpdatedParameter
                                aTask.NeededOriginalParameter = aOriginalParameter
                                aJobList.Add(aTask)
                            Next
                        Else
                            'do not populate, show currently selected database only
                            Dim aTask As clsTaskList 'create rename parameter tasklist
                            aTask = New clsTaskList
                            aTask.TaskDisplayName = " Reanme parameter [" + frmEditItem.UserPreSelectedParameter.ParameterName + "] in Dataset [" + System.IO.Path.GetFileNameWithoutExtension(MyProject.ProjectCurrentSelectedDB) + "]"
                            aTask.TaskIndex = 2
                            aTask.NeededFilePath = MyProject.ProjectCurrentSelectedDB
                            aTask.NeededParameter = frmEditItem.UserFinalUpdatedParameter
                            aTask.NeededOriginalParameter = aOriginalParameter
                            aJobList.Add(aTask)
                        End If
                    End If
                    Dim frmJobList As New frmJobList
                    frmJobList.TaskList = aJobList
                    frmJobList.ShowDialog()
                    ' After the jobs run, the tree is rebuilt through RefreshParameterTreeNode
                    ' rather than patched node by node, because several groups may have changed.
                    SendSignalToQueryWindowAsParameterGroupChanged()
                    RefreshParameterTreeNode(False, True)
                End If

            End If
            frmEditItem.Dispose()
        Catch ex As Exception
            ' Err reflects the caught exception, so its description and number are what the user
            ' sees.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Expects a group node to be selected, not a parameter node, since the name and Tag are read
    ''' from the node itself and lower-cased before comparison. The dialog starts with a placeholder
    ''' parameter named "New Parameter" and option 1 preselected.
    ''' </summary>
    Private Sub AddNewParameter()
        Try
            Dim strGourpName As String = treShowAll.SelectedNode.Text.ToLower
            Dim strGroupIDName As String = treShowAll.SelectedNode.Tag.ToString.ToLower
            Dim Index, intAttributeGroupIndex As Integer

            ' intAttributeGroupIndex starts at 0 and stays there if no group matches, so the first
            ' group is used in that case.
            For Index = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(Index).GroupListName.ToString.ToLower = strGourpName AndAlso _
                    aGroupListMeta.Item(Index).GroupListPath.ToString.ToLower = strGroupIDName Then
                    intAttributeGroupIndex = Index
                    SelectedGroupPath = aGroupListMeta.Item(Index).GroupListPath
                    Exit For
                End If
            Next

            Dim strEditedattributeName As String = "New Parameter"
            Dim objTestParameter As New clsParameter(strEditedattributeName)
            Dim frmEditItem As New frmEditParameterItem
            frmEditItem.UserPreSelectedParameter = objTestParameter
            frmEditItem.UserPreSelectedGroup = aGroupListMeta.Item(intAttributeGroupIndex)
            frmEditItem.UserPreSelectedParameterCollection = aAllParameterGroupList.Item(intAttributeGroupIndex)
            frmEditItem.UserPreSetUpdatesOptionIndex = 1

            frmEditItem.ShowDialog()
            If frmEditItem.SaveUpdated Then
                If frmEditItem.UserFinalUpdatesOptionIndex = 0 Then
                    ' Option 0 appends the new parameter to this group's list and saves the group.
                    ' The child node, labelled with ParameterName, is added only after a
                    ' successful save. The log text uses the lower-cased group name.
                    aAllParameterGroupList.Item(intAttributeGroupIndex).add(frmEditItem.UserFinalUpdatedParameter)
                    If SaveParameterGroupSingle(aAllParameterGroupList.Item(intAttributeGroupIndex), False, Me.SelectedGroupPath, CType(aGroupListMeta.Item(intAttributeGroupIndex), clsGeneralGroup), False) Then
                        SendSignalToQueryWindowAsParameterGroupChanged()
                        treShowAll.SelectedNode.Nodes.Add(frmEditItem.UserFinalUpdatedParameter.ParameterName)
                        Dim objlogItem As New clsLogItem
                        objlogItem.LogType = "Parameter Group Management"
                        objlogItem.LogEvent = "New Parameter (" + frmEditItem.UserFinalUpdatedParameter.ParameterName + ") is added to Parameter Group (" + strGourpName + ")."
                        objlogItem.LogLink = strGroupIDName
                        InsertLogItem(objlogItem)
                    End If
                Else
                    Dim aJobList As New ArrayList
                    'option 1 or 2 : create custom insert/delete job (use renamejob to remove)
                    If frmEditItem.UserFinalUpdatesOptionIndex >= 1 Then
                        ' With more than one group, one add task is made for every group,
                        ' including the selected one. With a single group, the job list stays
                        ' empty.
                        If aGroupListMeta.Count > 1 Then
                            Dim aTask As clsTaskList 'create add parameter tasklist
                            For Index = 0 To aGroupListMeta.Count - 1
                                aTask = New clsTaskList
                                aTask.TaskDisplayName = " Add parameter [" + frmEditItem.UserFinalUpdatedParameter.ParameterName + "] in Group File [" & aGroupListMeta.Item(Index).GroupListName & "]"
                                aTask.TaskIndex = 9
                                aTask.NeededGroupName = aGroupListMeta.Item(Index).GroupListName
                                aTask.NeededFilePath = aGroupListMeta.Item(Index).GroupListPath
                                aTask.NeededParameter = frmEditItem.UserFinalUpdatedParameter
                                aJobList.Add(aTask)
                            Next
                        End If
                    End If

                    Dim frmJobList As New frmJobList
                    frmJobList.TaskList = aJobList
                    frmJobList.ShowDialog()
                    SendSignalToQueryWindowAsParameterGroupChanged()
                    RefreshParameterTreeNode(False, True)
                End If
            End If
            frmEditItem.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected parameter after an optional confirmation. It removes it either from its
    ''' own group file only or, through jobs, from every group file and optionally from the current
    ''' database.
    ''' </summary>
    Private Sub DeleteParameterItem()
        Try
            Dim strSourceName As String = Me.treShowAll.SelectedNode.Text
            Dim strGourpName As String = treShowAll.SelectedNode.Parent.Text
            Dim strGroupIDName As String = treShowAll.SelectedNode.Parent.Tag.ToString

            'careful 
            Dim frmConfirmDelete As New frmConfirmDeleteItem
            ' ConfirmedDelete is preset to True so that, when asking is switched off, the delete
            ' goes ahead with the remembered choices and no dialog is shown.
            frmConfirmDelete.ConfirmedDelete = True
            frmConfirmDelete.WorkingOnMessage = "Delete parameter: " + strSourceName
            frmConfirmDelete.SourceMessage = " from parameter group: " + strGourpName
            If blnAskBeforeDelete_Item Then 'false = don't ask again before delete; (default is no)
                frmConfirmDelete.DeleteOneList = blnDeleteOneList
                frmConfirmDelete.DeleteDatasets = blnDeleteFromDataset
                frmConfirmDelete.ShowDialog()
            End If
            If Not frmConfirmDelete.ConfirmedDelete Then
                frmConfirmDelete.Dispose()
                Exit Sub
            End If

            'continue: remember user choice, and not to ask for project session duration
            If blnAskBeforeDelete_Item Then 'update conifg only if asked before
                ' The user's answers are stored only when the dialog was shown.
                ' blnAskBeforeDelete_Item takes the dialog's AskAgain value, so later deletes in
                ' the session skip the dialog once it is turned off.
                blnAskBeforeDelete_Item = frmConfirmDelete.AskAgain

                blnDeleteOneList = frmConfirmDelete.DeleteOneList
                blnDeleteFromDataset = frmConfirmDelete.DeleteDatasets
            End If

            'get prev node or next node
            Dim nodTemp As New TreeNode
            ' A neighbour is picked before the node is removed: the previous sibling, else the
            ' next sibling, else the parent group node. It becomes the selection at the end.
            If Not treShowAll.SelectedNode.PrevNode Is Nothing Then
                nodTemp = treShowAll.SelectedNode.PrevNode
            ElseIf Not treShowAll.SelectedNode.NextNode Is Nothing Then
                nodTemp = treShowAll.SelectedNode.NextNode
            Else
                nodTemp = treShowAll.SelectedNode.Parent
            End If

            Dim Index, intAttributeGroupIndex As Integer
            Dim intAttributeIndex As Integer

            intAttributeGroupIndex = -1
            intAttributeIndex = -1

            ' Unlike the edit and add lookups, these comparisons are case-sensitive.
            ' SelectedGroupPath is set from the node's Tag text rather than from the meta entry.
            For Index = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(Index).GroupListName = strGourpName AndAlso _
                    aGroupListMeta.Item(Index).GroupListPath.ToString = strGroupIDName Then
                    intAttributeGroupIndex = Index
                    SelectedGroupPath = strGroupIDName
                    Exit For
                End If
            Next


            If intAttributeGroupIndex <> -1 Then
                For Index = 0 To aAllParameterGroupList.Item(intAttributeGroupIndex).count - 1
                    If aAllParameterGroupList.Item(intAttributeGroupIndex).Item(Index).ParameterName = strSourceName Then
                        intAttributeIndex = Index
                        Exit For
                    End If
                Next
            End If

            Dim aParameterX As clsParameter
            ' If either lookup failed, nothing is removed and the node stays in the tree.
            If intAttributeIndex <> -1 Then

                'create temp bank attribute for deleted name, pass it to job
                aParameterX = New clsParameter
                ' A copy is kept before RemoveAt, so the removal tasks still have the deleted
                ' parameter's properties.
                aParameterX.CopyParameterPropertiesFrom(aAllParameterGroupList.Item(intAttributeGroupIndex).Item(intAttributeIndex))

                treShowAll.SelectedNode.Remove()
                ' The node and the list item are removed together, so the tree and this group's
                ' list stay aligned before saving.
                aAllParameterGroupList.Item(intAttributeGroupIndex).RemoveAt(intAttributeIndex)

                'check if need delete from dataset templates
                If blnDeleteOneList Then
                    'only delete one list
                    If SaveParameterGroupSingle(aAllParameterGroupList.Item(intAttributeGroupIndex), False, Me.SelectedGroupPath, aGroupListMeta.Item(intAttributeGroupIndex), True) Then
                        ' Reached when blnDeleteOneList is set: only this group's file is saved,
                        ' and the last argument is True, unlike in the edit and add saves.
                        SendSignalToQueryWindowAsParameterGroupChanged()
                        Dim objlogItem As New clsLogItem
                        objlogItem.LogType = "Parameter Group Management"
                        objlogItem.LogEvent = "Parameter (" + strSourceName + ") is removed from Parameter Group (" + strGourpName + ")."
                        objlogItem.LogLink = strGroupIDName
                        InsertLogItem(objlogItem)
                    End If

                Else
                    ' Otherwise jobs are built. With more than one group, one removal task is made
                    ' per group file. With blnDeleteFromDataset, one more task targets the
                    ' currently selected database. With one group and no dataset deletion, the
                    ' list is empty.
                    Dim aJobList As New ArrayList
                    Dim aTask As clsTaskList
                    If aGroupListMeta.Count > 1 Then
                        For Index = 0 To aGroupListMeta.Count - 1
                            aTask = New clsTaskList
                            aTask.TaskDisplayName = " Remove Parameter [" + strSourceName + "] from Group File [" & aGroupListMeta.Item(Index).GroupListName & "]"
                            aTask.TaskIndex = 5
                            aTask.NeededGroupName = aGroupListMeta.Item(Index).GroupListName
                            aTask.NeededFilePath = aGroupListMeta.Item(Index).GroupListPath
                            aTask.NeededParameter = aParameterX
                            aJobList.Add(aTask)
                        Next
                    End If
                    'check if update dataset
                    If blnDeleteFromDataset Then
                        aTask = New clsTaskList
                        aTask.TaskDisplayName = " Delete Parameter [" + strSourceName + "] in Dataset [" + System.IO.Path.GetFileNameWithoutExtension(MyProject.ProjectCurrentSelectedDB) + "]"
                        aTask.TaskIndex = 6
                        aTask.NeededFilePath = MyProject.ProjectCurrentSelectedDB
                        aTask.NeededParameter = aParameterX
                        aJobList.Add(aTask)
                    End If
                    Dim frmJobList As New frmJobList
                    frmJobList.TaskList = aJobList
                    frmJobList.ShowDialog()
                    SendSignalToQueryWindowAsParameterGroupChanged()
                    RefreshParameterTreeNode(False, True)
                End If

                ' Selecting the saved neighbour keeps the tree with a selection after the removal.
                treShowAll.SelectedNode = nodTemp
            End If
            ' The confirmation form is disposed here on the normal path, and earlier when the
            ' deletion is declined.
            frmConfirmDelete.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Functional Functions"
    ''' <summary>
    ''' Returns True when the parameter group meta template is in place and, if requested, was
    ''' regenerated from the current database. Returns False when the template can't be created, a
    ''' helper reports failure or an exception occurs.
    ''' </summary>
    Private Function PreCheckParameterListMeta(ByVal blnUserRequestRefreshInfoReadFromDB As Boolean) As Boolean
        Try
            ' A missing template file is first recreated from the latest template copy; if that
            ' fails, nothing else runs.
            If Not File.Exists(MyProject.MetaParameterTemplate) Then
                If Not MakeCopyFromLatestTemplate_ParameterGroupMeta(MyProject.MetaParameterTemplate) Then
                    Return False
                End If
            End If

            'read info from what database file
            If blnUserRequestRefreshInfoReadFromDB Then
                ' The database type chooses the generator. Access uses ProjectCurrentSelectedDB,
                ' while SQL Server and MySQL use ProjectCurrentSelectedSqlDB. Any other type falls
                ' through to the final Return True without regenerating.
                If MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                    Return AutoCreateParameterGroupFromTDataInAccess(MyProject.ProjectCurrentSelectedDB, True, MyProject.MetaParameterTemplate)
                ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.SqlServerDB Then
                    Return AutoCreateParameterGroupFromTDataInSql(MyProject.ProjectCurrentSelectedSqlDB, True, MyProject.MetaParameterTemplate)
                ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.MySqlDB Then
                    Return AutoCreateParameterGroupFromTDataInMySQL(MyProject.ProjectCurrentSelectedSqlDB, True, MyProject.MetaParameterTemplate)
                End If
            Else
                'get project default stuff
                Dim strFullFileName As String = ""
                ' Without a refresh request, the project's default parameter group template is
                ' looked up. Only the helper's success is used here, not the file name passed to
                ' it.
                If Not GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD(strFullFileName) Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            ' Any exception ends the check with False after this message is shown.
            MessageBox.Show("Error @ [FUNCTION_PreCheckParameterListMeta]" + vbCrLf + Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
        End Try
    End Function
#End Region

End Class
End Namespace

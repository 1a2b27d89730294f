' Lets the user edit one parameter group against a second source group, then save it back to disk.
' Load reads the group meta list into two combo boxes, loads the working and source files into
' aParameterWorkingOn and aParameterSource, and then shows both lists. Add, copy-merge and delete
' change aParameterWorkingOn, refresh both lists through WhenWorkingOnGroupChanged and raise
' WorkingOnGroupHasBeenChanged. Closing checks that flag and offers SaveWorkingOnGroup, which
' rebuilds the group from lstWorkingOn. Both combo boxes hold the same meta objects in the same
' order, and saving an empty group relies on that to remove it from both by one index.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic



Namespace EPIPHINY
Partial Public Class frmGroupEditorParameter
	Inherits System.Windows.Forms.Form

	'-----Property data for caller--------------------------------------------------------------------
    Public Property SourceGroupName() As String
        Get
            SourceGroupName = m_SourceGroupName
        End Get
        Set(ByVal Value As String)
            m_SourceGroupName = Value
        End Set
    End Property
    ''' <summary>
    ''' Load reads this path. When it is not Nothing and names an existing file, that file fills
    ''' aParameterSource, and PopulateUIBasedOnMetaInfo selects the first meta entry with the same
    ''' path, ignoring case.
    ''' </summary>
    Public Property SourceGroupPath() As String
        Get
            SourceGroupPath = m_SourceGroupPath
        End Get
        Set(ByVal Value As String)
            m_SourceGroupPath = Value
        End Set
    End Property
    Public Property WorkingOnGroupName() As String
        Get
            WorkingOnGroupName = m_WorkingOnGroupName
        End Get
        Set(ByVal Value As String)
            m_WorkingOnGroupName = Value
        End Set
    End Property
    ''' <summary>
    ''' Set before the form loads. PopulateUIBasedOnMetaInfo calls ToLower on it directly, so a
    ''' Nothing value raises an exception there. That makes LoadParameterList return False, and Load
    ''' then closes the form.
    ''' </summary>
    Public Property WorkingOnGroupPath() As String
        Get
            WorkingOnGroupPath = m_strTargetGroupPath
        End Get
        Set(ByVal Value As String)
            m_strTargetGroupPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Load clears this flag. Add, copy and delete raise it, and a successful save clears it again.
    ''' Closing only asks about saving while it is True.
    ''' </summary>
    Public Property WorkingOnGroupHasBeenChanged() As Boolean
        Get
            WorkingOnGroupHasBeenChanged = m_blnWorkingOnGroupChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnWorkingOnGroupChanged = Value
        End Set
    End Property
    Public Property SelectedItemIndex() As Integer
        Get
            SelectedItemIndex = m_strItemIndex
        End Get
        Set(ByVal Value As Integer)
            m_strItemIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Load sets this to False after everything else succeeds. SaveWorkingOnGroup sets it to True
    ''' in its Finally block, so any save attempt, including a failed one, leaves it True.
    ''' </summary>
    Public Property RequestRefreshWhenClose() As Boolean
        Get
            RequestRefreshWhenClose = m_blnRequestRefresh
        End Get
        Set(ByVal Value As Boolean)
            m_blnRequestRefresh = Value
        End Set
    End Property

    ''' <summary>
    ''' When this is True at closing, ReflectSingleItemChange runs before the save prompt is shown.
    ''' </summary>
    Public Property WorkingOnItemDuringEditing() As Boolean
        Get
            WorkingOnItemDuringEditing = m_blnItemDuringEditing
        End Get
        Set(ByVal Value As Boolean)
            m_blnItemDuringEditing = Value
        End Set
    End Property

    Public Property WorkingOnItemChangedByUserInput() As Boolean
        Get
            WorkingOnItemChangedByUserInput = m_blnWorkingOnItemChanged
        End Get
        Set(ByVal value As Boolean)
            m_blnWorkingOnItemChanged = value
        End Set
    End Property


    '-----Data structure to handle the data-----------------------------------------------------------


    '-----parameters for general use------------------------------------------------------------

    ' Delete settings

    '==========================================================================================================
    '------------------------------Communication between child and Parent form Most of them are eventdriven events---------------------
    '==========================================================================================================
    

    

#Region "Handle OK and Cancel click events" '=== UCtrl_btnClick ===================================================
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

    '=================================================================================================
    '-------------------------Form Level Events----------------------------------------------------
    '=================================================================================================
#Region "Form Load Events" '===================================================================================
    Private Sub frmDataGroupEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            ' blnStartSyn stays False while the files are read and matches are marked. It is
            ' raised only just before the two lists are shown, so code that checks it sees False
            ' during the whole load.
            blnStartSyn = False
            WorkingOnGroupHasBeenChanged = False
            WorkingOnItemChangedByUserInput = False
            WorkingOnItemDuringEditing = False

            blnAskBeforeDelete_Group = True
            blnAskBeforeDelete_Item = True
            blnDeleteAsFile = False
            blnDeleteOneList = True

            ' Message counters start at zero for each opening of the form.
            intErrMsgCount = 0
            intAllMsgCount = 0
            intMsgIndex = 0

            ' The progress bar is placed inside the status bar and stays hidden until some later
            ' code shows it.
            StatusBar1.Controls.Add(ProgressBar1)
            stpMessage.Style = StatusBarPanelStyle.Text

            ProgressBar1.Visible = False

            ' A False result covers an empty template path, a missing template file, an empty or
            ' unreadable meta list and a failed combo fill. In each case the form closes before
            ' any group file is read.
            If LoadParameterList() = False Then
                Me.Close()
                Exit Sub
            End If

            ' Each file is read only when its path is set and the file exists. Otherwise the
            ' matching array list keeps whatever it already held.
            If WorkingOnGroupPath Is Nothing = False Then
                If System.IO.File.Exists(WorkingOnGroupPath) = True Then
                    ReadParameterGroupAndPopulateArrayList(WorkingOnGroupPath, aParameterWorkingOn)
                End If
            End If
            If SourceGroupPath Is Nothing = False Then
                If System.IO.File.Exists(SourceGroupPath) = True Then
                    ReadParameterGroupAndPopulateArrayList(SourceGroupPath, aParameterSource)
                End If
            End If
            ' Matches are marked after both lists are filled, because the marking needs the
            ' working and the source groups together.
            MarkMatchedParameter()

            blnStartSyn = True

            ShowParametersWorkingOn()
            ShowParametersSource()

            ' Copying from the source needs a source group to be selected, so the Add button
            ' follows the source combo selection made by PopulateUIBasedOnMetaInfo.
            If cboOtherSourceGroup.SelectedIndex = -1 Then
                btnAdd.Enabled = False
            Else
                btnAdd.Enabled = True
            End If


            RequestRefreshWhenClose = False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End Try
    End Sub
#End Region   'frmDataGroupEditor_Load

#Region "Form Closing Event" '===================================================================================
    Private Sub frmDataGroupEditor_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim intResponse1 As DialogResult

        Try
            ' A pending item edit is handled first, so that the save prompt reads the changed flag
            ' only after that edit has been dealt with.
            If WorkingOnItemDuringEditing = True Then
                ReflectSingleItemChange()
            End If

            If WorkingOnGroupHasBeenChanged = True Then
                ' Yes saves and closes only if the save succeeds. No closes without saving. Cancel
                ' keeps the form open.
                intResponse1 = MessageBox.Show("Do you want to save the change?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If intResponse1 = DialogResult.Yes Then
                    ' A failed save keeps the form open, as Cancel does.
                    If SaveWorkingOnGroup() = False Then
                        MessageBox.Show("Save parameter list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        eventArgs.Cancel = True
                    End If
                End If
                If intResponse1 = DialogResult.No Then
                    eventArgs.Cancel = False
                End If
                If intResponse1 = DialogResult.Cancel Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            Else
                eventArgs.Cancel = False
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region  'frmDataGroupEditor_Closing

    '=================================================================================================
    '--------General Save---------------------------------------------------------------------------------
    '=================================================================================================
#Region "Save group " '==================================================================================
    ''' <summary>
    ''' Returns True when the group is written, when an empty group is recreated from the template,
    ''' or when it is removed from the meta list and both combos. Returns False when the write
    ''' fails, when the meta removal fails, or when an exception is caught. When the removal
    ''' succeeds but iOrigLastIndex stays -1, nothing assigns the result, so it is False as well.
    ''' </summary>
    Private Function SaveWorkingOnGroup() As Boolean
        Dim iCount As Integer
        Dim strTempPath As String
        Dim intResponse As DialogResult
        Dim iOrigLastIndex As Integer
        Dim iSelectIndex1 As Integer
        Dim iSelectIndex2 As Integer
        Try
            ' The show-all option is selected before reading, because the saved group is rebuilt
            ' from the items in lstWorkingOn, not from aParameterWorkingOn.
            If Me.optShowAllP_DB.Checked = False Then
                optShowAllP_DB.Checked = True
            End If

            If lstWorkingOn.Items.Count > 0 Then
                aParameterWorkingOn.Clear()
                For iCount = 0 To lstWorkingOn.Items.Count - 1
                    aParameterWorkingOn.Add(lstWorkingOn.Items.Item(iCount))
                Next
                strTempPath = cboWorkingOnParameterGroup.SelectedItem.DataSetPath.ToString
                ' The author name and modification time are stamped on the selected meta entry
                ' before it is passed to SaveParameterGroupSingle along with the items.
                cboWorkingOnParameterGroup.SelectedItem.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                cboWorkingOnParameterGroup.SelectedItem.LastModifiedon = Now
                If SaveParameterGroupSingle(aParameterWorkingOn, True, WorkingOnGroupPath, cboWorkingOnParameterGroup.SelectedItem, False) = True Then
                    WorkingOnGroupHasBeenChanged = False
                    WorkingOnItemChangedByUserInput = False
                    SaveWorkingOnGroup = True
                Else
                    InsertMessage("Save parameter list change failed.", True)
                    SaveWorkingOnGroup = False
                End If
            Else
                ' The file is deleted whatever the answer. Yes then recreates it empty from the
                ' template, and No also removes the group from the meta list and from both combos.
                intResponse = MessageBox.Show("Selected group is empty, do you still want to keep it in the list?" & vbCrLf & WorkingOnGroupPath & vbCrLf & vbCrLf & "Click YES to keep the empty group in the list, click NO to delete the file permanently.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                System.IO.File.Delete(WorkingOnGroupPath)
                WorkingOnGroupHasBeenChanged = False
                WorkingOnItemChangedByUserInput = False
                If intResponse = DialogResult.Yes Then
                    SaveWorkingOnGroup = MakeCopyFromTemplate_ParameterGroupSingle(WorkingOnGroupPath)
                Else
                    '--------Delete group from array list aParameterGroupMeta-----------
                    iOrigLastIndex = -1  'The original last index
                    iSelectIndex1 = cboWorkingOnParameterGroup.SelectedIndex
                    iSelectIndex2 = cboOtherSourceGroup.SelectedIndex
                    ' On success iOrigLastIndex returns the removed entry's position. Both combos
                    ' hold the meta items in the same order, so the same index is removed from
                    ' each.
                    If RemoveGroupFromMetaList("ParameterListMeta", WorkingOnGroupPath, aParameterGroupMeta, MyProject.MetaParameterTemplate, iOrigLastIndex) = True Then
                        If iOrigLastIndex = -1 Then
                        Else
                            WorkingOnGroupHasBeenChanged = False
                            WorkingOnItemChangedByUserInput = False

                            cboWorkingOnParameterGroup.Items.RemoveAt(iOrigLastIndex)
                            cboOtherSourceGroup.Items.RemoveAt(iOrigLastIndex)
                            If cboWorkingOnParameterGroup.Items.Count = 0 Then
                                lstWorkingOn.Items.Clear()
                                cboWorkingOnParameterGroup.SelectedIndex = -1
                            Else
                                ' Selections at or after the removed index move up by one.
                                ' Example: removing index 2 turns a selection of 3 into 2, and a
                                ' selection of 2 into 1. A selection of 1 stays at 1. If index 0
                                ' is removed while index 0 is selected, the result is -1 and
                                ' nothing stays selected.
                                If iSelectIndex1 >= iOrigLastIndex Then
                                    cboWorkingOnParameterGroup.SelectedIndex = iSelectIndex1 - 1
                                Else
                                    cboWorkingOnParameterGroup.SelectedIndex = iSelectIndex1
                                End If
                            End If

                            If cboOtherSourceGroup.Items.Count = 0 Then
                                lstSource.Items.Clear()
                                cboOtherSourceGroup.SelectedIndex = -1
                            Else
                                If iSelectIndex2 >= iOrigLastIndex Then
                                    cboOtherSourceGroup.SelectedIndex = iSelectIndex2 - 1
                                Else
                                    cboOtherSourceGroup.SelectedIndex = iSelectIndex2
                                End If
                            End If


                            SaveWorkingOnGroup = True
                        End If
                    Else
                        SaveWorkingOnGroup = False
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            SaveWorkingOnGroup = False
        Finally
            ' This runs on every path, so the caller is asked to refresh after any save attempt,
            ' whether it succeeded or failed.
            RequestRefreshWhenClose = True
        End Try
    End Function

    Private Sub btnSaveGroupWorkingOn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSaveGroupWorkingOn.Click

        Try
            ' The boolean result is not read here. A failed write is reported inside
            ' SaveWorkingOnGroup through InsertMessage, and an exception through a message box.
            Dim x As DialogResult = MessageBox.Show("Do you want to save the change?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If x = DialogResult.No Then : Exit Sub : End If
            SaveWorkingOnGroup()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region   'Save Group

    '=================================================================================================
    '--------Work on parameter----------------------------------------------------------------------
    '=================================================================================================
#Region "Add new parameter " '=======================================================================================
    Private Sub btnAddNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddNew.Click
        AddParameterAsNew()
    End Sub

    ''' <summary>
    ''' Opens the item editor with a blank parameter named "New Parameter" and the current working
    ''' collection. Only when the editor reports SaveUpdated are its final values copied into the
    ''' new object, which is then appended to the end of aParameterWorkingOn.
    ''' </summary>
    Private Sub AddParameterAsNew()
        Dim strSourceGroupName As String
        Dim strSourceGroupPath As String
        Dim objNewParameter As EltaTix.clsParameter
        Dim frmDteParameterItem As frmEditParameterItem

        strSourceGroupPath = CType(cboWorkingOnParameterGroup.SelectedItem.GroupListName, String)
        strSourceGroupName = CType(cboWorkingOnParameterGroup.SelectedItem.GroupListName, String)
        Dim strTempGroupPath As String = "New Parameter"
        objNewParameter = New EltaTix.clsParameter(strTempGroupPath)
        Try
            frmDteParameterItem = New frmEditParameterItem

            frmDteParameterItem.UserPreSelectedParameter.CopyParameterPropertiesFrom(objNewParameter)

            frmDteParameterItem.UserPreSetUpdatesOptionIndex = 0 'Don't ask, coopy directly
            frmDteParameterItem.UserPreSelectedParameterCollection = aParameterWorkingOn
            frmDteParameterItem.ShowDialog()
            Dim intCancel As Integer = 0
            ' A dialog closed without saving leaves the group and the changed flag as they were.
            If frmDteParameterItem.SaveUpdated = True Then
                objNewParameter.CopyParameterPropertiesFrom(frmDteParameterItem.UserFinalUpdatedParameter)
                aParameterWorkingOn.Add(objNewParameter)
                WhenWorkingOnGroupChanged()
                WorkingOnGroupHasBeenChanged = True
            End If
            frmDteParameterItem.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
#End Region   'Add New

#Region "COPY all from Other source or partially selected from other Source -----" '=============================================================
    Private Sub btnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdd.Click
        AdvancedCopyOrMergeFromOtherSources()
    End Sub

    ''' <summary>
    ''' Copies each selected source parameter into aParameterWorkingOn at the working list's
    ''' selected position, or at position 0 when nothing is selected. A possible duplicate can be
    ''' merged into the source copy, skipped, or stop the whole run. Only the survivors that are
    ''' inserted are counted, and the lists are refreshed once at the end.
    ''' </summary>
    Private Sub AdvancedCopyOrMergeFromOtherSources()
        If lstSource.SelectedIndex = -1 Then
            Exit Sub
        End If
        If lstSource.Items.Count = 0 Then
            Exit Sub
        End If

        Dim i As Integer
        Dim j As Integer
        Dim iOrginalInsertIndex As Integer
        Dim iOrigLastIndex As Integer
        If lstWorkingOn.SelectedIndex = -1 Then
            iOrginalInsertIndex = 0
        Else
            ' SearchInArrayListIndex returns 0 when the selected text matches no group entry, so
            ' an unmatched selection also inserts at the top.
            iOrginalInsertIndex = SearchInArrayListIndex(lstWorkingOn.SelectedIndex)
        End If

        Dim blnCopy As Boolean
        Dim objTempSource As New EltaTix.clsParameter
        Dim objTempTarget As New EltaTix.clsParameter
        Dim strMessage As String
        Dim intResponse As DialogResult
        Dim blnAskAgain As Boolean
        Dim intReplaceAllCopied As Integer

        Try
            Me.lstWorkingOn.SuspendLayout()

            blnAskAgain = True
            intReplaceAllCopied = 0

            Try
                ' Every selected item is inserted at the same index, so the last one goes in first
                ' and later inserts push it down. Example: with A, B, C selected and an insert
                ' index of 4, C goes to 4, then B to 4, then A to 4, leaving A, B, C in their
                ' selected order.
                For i = lstSource.SelectedIndices.Count - 1 To 0 Step -1 ' search from bottom to top so remove or insert won't change position of the previous one from the selected items.
                    objTempSource = CType(lstSource.SelectedItems(i), EltaTix.clsParameter)

                    blnCopy = True
                    iOrigLastIndex = -1
                    For j = 0 To aParameterWorkingOn.Count - 1
                        objTempTarget = CType(aParameterWorkingOn.Item(j), EltaTix.clsParameter)
                        strMessage = ""
                        ' Only a True result with a non-empty message counts as an overlap. A True
                        ' result with an empty message does nothing here, and the scan carries on
                        ' to the next target.
                        If objTempSource.ParameterPossibleEqualsCheck(objTempTarget, Not Me.chkCompare.Checked, strMessage) = True Then
                            If Len(strMessage) <> 0 Then
                                strMessage = "Parameter  " & objTempSource.ParameterName & "  may have overlapped entry in the target list." & vbCrLf & vbCrLf & strMessage & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "Click on 'Yes' to merge and integrate the target item with the selected item; " & vbCrLf & "Click on 'No' to Not add the selected item; " & vbCrLf & "Click on 'Cancel' to stop."
                                ' When the user turns off AskAgain, intResponse keeps the last
                                ' answer, and every later overlap in this run reuses it without a
                                ' dialog.
                                If blnAskAgain = True Then
                                    Dim objConfirmBox As New EltaTix.frmConfirmReplace()
                                    objConfirmBox.ShowMessage = strMessage
                                    objConfirmBox.ShowDialog()
                                    intResponse = objConfirmBox.UserConfirmedAction
                                    blnAskAgain = objConfirmBox.AskAgain
                                    objConfirmBox.Dispose()
                                End If

                                If intResponse = DialogResult.Cancel Then
                                    ' Cancel leaves only the inner Try. Items already inserted
                                    ' stay, and the refresh and count message below still run.
                                    Exit Try
                                End If
                                ' The existing target is folded into a copy of the source object. The target
                                ' is removed and the merged item goes in at the insert index, so
                                ' it moves from its old position.
                                If intResponse = DialogResult.Yes Then
                                    Dim objMerged As New EltaTix.clsParameter
                                    objMerged.CopyParameterPropertiesFrom(objTempSource)
                                    objMerged.MergeAnotherParameter(objTempTarget)
                                    objTempSource = objMerged
                                    iOrigLastIndex = j
                                    Exit For
                                End If
                                If intResponse = DialogResult.No Then
                                    blnCopy = False
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    If blnCopy = True Then
                        If iOrigLastIndex <> -1 Then
                            aParameterWorkingOn.RemoveAt(iOrigLastIndex)
                            ' Removing a target that sits above the insert point shifts everything
                            ' after it up by one. Example: removing index 2 when the insert index
                            ' is 5 makes it 4, so the merged item still lands before the same
                            ' neighbour.
                            If iOrigLastIndex < iOrginalInsertIndex Then
                                iOrginalInsertIndex -= 1
                            End If
                        End If
                        ' An object taken from lstSource without a merge is inserted as it is, so the working
                        ' group and the source list then hold the same instance.
                        aParameterWorkingOn.Insert(iOrginalInsertIndex, objTempSource)
                        WorkingOnGroupHasBeenChanged = True
                        intReplaceAllCopied += 1
                    End If
                Next
            Catch ex As Exception
            End Try
            If intReplaceAllCopied > 0 Then
                WhenWorkingOnGroupChanged()
            End If
            ' The count covers both plain copies and merged replacements, and it is reported even
            ' when it is zero.
            InsertMessage(intReplaceAllCopied & " items are added/replaced. ", False)
        Catch ex As Exception
            MessageBox.Show("Insert new Parameter failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.lstWorkingOn.ResumeLayout()
        End Try
    End Sub
#End Region   ' Copy

#Region "Remove from WorkingOn list " '==================================================================================================
    Private Sub btnRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemove.Click
        DeleteFromWorkingOnList()
    End Sub

    Private Sub cmnuDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuDelete.Click
        DeleteFromWorkingOnList()
    End Sub

    ''' <summary>
    ''' Finds the first entry whose ParameterName matches, ignoring case, and returns its index
    ''' through intReturnPosition. Returns False for an empty group, for no match or for an
    ''' exception, and then leaves intReturnPosition unchanged.
    ''' </summary>
    Private Function FindOriginalArrayListPosition(ByVal objTempParameter As EltaTix.clsParameter, ByRef intReturnPosition As Integer) As Boolean
        Dim iCount As Integer
        Try
            If aParameterWorkingOn.Count = 0 Then
                FindOriginalArrayListPosition = False
                Exit Function
            End If
            For iCount = 0 To aParameterWorkingOn.Count - 1
                If objTempParameter.ParameterName.ToUpper = aParameterWorkingOn.Item(iCount).ParameterName.ToUpper Then
                    intReturnPosition = iCount
                    FindOriginalArrayListPosition = True
                    Exit Function
                End If
            Next
            FindOriginalArrayListPosition = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            FindOriginalArrayListPosition = False
        End Try
    End Function

    ''' <summary>
    ''' Maps a position in lstWorkingOn to a position in aParameterWorkingOn by comparing ToString
    ''' text, ignoring case. Returns -1 for an input of -1 or an exception, and 0 when no entry
    ''' matches.
    ''' </summary>
    Private Function SearchInArrayListIndex(ByVal iGivenIndex As Integer) As Integer
        Dim iCount As Integer
        Dim strSelectedItem As String
        Try
            If iGivenIndex = -1 Then
                SearchInArrayListIndex = -1
                Exit Function
            End If
            strSelectedItem = lstWorkingOn.Items.Item(iGivenIndex).ToString
            For iCount = 0 To aParameterWorkingOn.Count - 1
                If strSelectedItem.ToLower = aParameterWorkingOn.Item(iCount).ToString.ToLower Then
                    SearchInArrayListIndex = iCount
                    Exit Function
                End If
            Next
            SearchInArrayListIndex = 0
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            SearchInArrayListIndex = -1
        End Try
    End Function

    Private Sub DeleteFromWorkingOnList()
        Dim objParameter As EltaTix.clsParameter
        Dim iSelectCount As Integer
        Dim iRemoveIndex As Integer
        Dim aTempDeletes As System.Collections.ArrayList
        Dim strMessage As String
        Dim intResponse As DialogResult
        Dim i As Integer


        Try
            If lstWorkingOn.SelectedIndex = -1 Then
                Exit Sub
            End If
            If lstWorkingOn.Items.Count = 0 Then
                Exit Sub
            End If

            iSelectCount = Me.lstWorkingOn.SelectedIndices.Count
            If iSelectCount = 0 Then
                Exit Sub
            End If
            strMessage = "Do you want to delete the item(s) from WorkingOn group?"
            intResponse = MessageBox.Show(strMessage, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If intResponse = DialogResult.No Then
                Exit Sub
            End If
            ' The selected items are copied out first, and each one is then looked up by name at
            ' the moment of removal. Earlier removals shift later indexes, so a fresh lookup finds
            ' the right place. With duplicate names, each pass removes the first entry with that
            ' name.
            aTempDeletes = New System.Collections.ArrayList
            For i = 0 To iSelectCount - 1
                aTempDeletes.Add(lstWorkingOn.SelectedItems.Item(i))
            Next
            If aTempDeletes.Count > 0 Then
                For i = 0 To aTempDeletes.Count - 1
                    If FindOriginalArrayListPosition(aTempDeletes.Item(i), iRemoveIndex) = True Then
                        aParameterWorkingOn.RemoveAt(iRemoveIndex)
                    End If
                Next
            End If

            ' The group is marked as changed even if no selected item was found by name.
            WhenWorkingOnGroupChanged()
            WorkingOnGroupHasBeenChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region '87---Remove


    '=======================================================================================================================
    Private Sub WhenWorkingOnGroupChanged()
        Try
            ' Matches are re-marked before either list is shown again, because both displays
            ' depend on the working group's current contents.
            MarkMatchedParameter()
            ShowParametersSource()
            ShowParametersWorkingOn()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Returns True when nothing has changed, when the user declines, or when the save succeeds.
    ''' Returns False only after a failed save or an exception.
    ''' </summary>
    Private Function AskIfSave() As Boolean
        Dim intResponse As DialogResult
        Try
            If WorkingOnGroupHasBeenChanged = True Then
                intResponse = MessageBox.Show("Do you want to save the change?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If intResponse = DialogResult.Yes Then
                    If SaveWorkingOnGroup() = False Then
                        MessageBox.Show("Save parameter list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        AskIfSave = False
                        Exit Function
                    End If
                End If
            End If
            AskIfSave = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            AskIfSave = False
            Exit Function
        End Try
    End Function

    '=====General function======================================================================
#Region "Load parameter meta list " '==================================================================================
    Private Function LoadParameterList() As Boolean
        ' An empty template path fails without a message. A path to a file that does not exist
        ' shows one.
        If Len(MyProject.MetaParameterTemplate) = 0 Then
            Return False
        End If
        If System.IO.File.Exists(MyProject.MetaParameterTemplate) = False Then
            MessageBox.Show("Path of MetaParameterTemplate file is invalid." & vbCrLf & MyProject.MetaParameterTemplate, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Try

            If ReadGeneralGroupMetaTemplate("ParameterListMeta", MyProject.MetaParameterTemplate, aParameterGroupMeta, False, False, False) = False Then
                LoadParameterList = False
                Exit Function
            End If
            ' An empty meta list also counts as a failure, because the two combo boxes would have
            ' no groups to offer.
            If aParameterGroupMeta.Count = 0 Then
                LoadParameterList = False
                Exit Function
            End If

            LoadParameterList = PopulateUIBasedOnMetaInfo()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            LoadParameterList = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Fills both combo boxes with the same meta objects in the same order, which is the shared
    ''' index that SaveWorkingOnGroup depends on. The working selection goes to the last entry whose
    ''' path matches WorkingOnGroupPath, ignoring case. The source selection goes to the first
    ''' match, or to -1 when SourceGroupPath is Nothing or its file is missing.
    ''' </summary>
    Private Function PopulateUIBasedOnMetaInfo() As Boolean
        Dim iCount As Integer
        Try
            cboWorkingOnParameterGroup.Items.Clear()
            cboOtherSourceGroup.Items.Clear()
            For iCount = 0 To aParameterGroupMeta.Count - 1
                cboWorkingOnParameterGroup.Items.Add(aParameterGroupMeta.Item(iCount))
                cboOtherSourceGroup.Items.Add(aParameterGroupMeta.Item(iCount))
                If WorkingOnGroupPath.ToLower = aParameterGroupMeta.Item(iCount).GroupListPath.ToLower Then ' This parameter group is working on
                    cboWorkingOnParameterGroup.SelectedIndex = iCount
                End If
            Next


            ' With no usable source path, no source group is selected, and Load then disables the
            ' Add button.
            If SourceGroupPath Is Nothing = True Then
                cboOtherSourceGroup.SelectedIndex = -1 'clean
            Else
                If System.IO.File.Exists(SourceGroupPath) = False Then
                    cboOtherSourceGroup.SelectedIndex = -1 'clean
                Else
                    For iCount = 0 To aParameterGroupMeta.Count - 1
                        If SourceGroupPath.ToLower = aParameterGroupMeta.Item(iCount).GroupListPath.ToLower Then
                            cboOtherSourceGroup.SelectedIndex = iCount
                            Exit For
                        End If
                    Next
                End If
            End If

            PopulateUIBasedOnMetaInfo = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            PopulateUIBasedOnMetaInfo = False
        End Try
    End Function
#End Region  'Set UI Properties

End Class
End Namespace

' Edits one location group (the working-on list) against a second source group, both picked from
' the groups listed in the location meta template. Load reads the meta template to fill both combo
' boxes, reads each group file into aLocationWorkingOn and aLocationSource, calls
' MarkMatchedLocation, then shows both lists. Add, copy and delete change aLocationWorkingOn
' directly and then call WhenWorkingOnGroupChanged to redraw. WorkingOnGroupHasBeenChanged is the
' dirty flag that the save button, AskIfSave and the Closing handler test before
' SaveWorkingOnGroup rebuilds aLocationWorkingOn from lstWorkingOn and writes the group file.
#Region "Imports"

Imports System
Imports System.Drawing
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.IO
Imports EltaTix

#End Region

Namespace EPIPHINY
Partial Public Class frmGroupEditorLocation
    Inherits System.Windows.Forms.Form

#Region "Private Methods"

#End Region

#Region "Public Interface"

    Public Property SourceGroupName() As String
        Set(ByVal Value As String)
            m_SourceGroupName = Value
        End Set
        Get
            Return m_SourceGroupName
        End Get
    End Property

    ''' <summary>
    ''' Optional input: when it is Nothing or names a missing file, Load reads no source list and
    ''' PopulateUIBasedOnMetaInfo leaves cboOtherSourceGroup with no selection.
    ''' </summary>
    Public Property SourceGroupPath() As String
        Set(ByVal Value As String)
            m_SourceGroupPath = Value
        End Set
        Get
            Return m_SourceGroupPath
        End Get
    End Property

    Public Property WorkingOnGroupName() As String
        Set(ByVal Value As String)
            m_WorkingOnGroupName = Value
        End Set
        Get
            Return m_WorkingOnGroupName
        End Get
    End Property

    ''' <summary>
    ''' Backed by m_strTargetGroupPath. Load, PopulateUIBasedOnMetaInfo and SaveWorkingOnGroup all
    ''' read it, so it must be set before the form is shown. PopulateUIBasedOnMetaInfo calls ToLower
    ''' on it without a Nothing test, so a Nothing value ends in that method's catch and Load then
    ''' closes the form.
    ''' </summary>
    Public Property WorkingOnGroupPath() As String
        Set(ByVal Value As String)
            m_strTargetGroupPath = Value
        End Set
        Get
            Return m_strTargetGroupPath
        End Get
    End Property


    ''' <summary>
    ''' Dirty flag for the whole group. It is set by every add, copy and delete, and cleared by a
    ''' successful save or by the empty-group branch of SaveWorkingOnGroup.
    ''' </summary>
    Public Property WorkingOnGroupHasBeenChanged() As Boolean
        Set(ByVal Value As Boolean)
            m_blnWorkingOnGroupChanged = Value
        End Set
        Get
            Return m_blnWorkingOnGroupChanged
        End Get
    End Property

    Public Property SelectedItemIndex() As Integer
        Set(ByVal Value As Integer)
            m_strItemIndex = Value
        End Set
        Get
            Return m_strItemIndex
        End Get
    End Property

    ''' <summary>
    ''' Reset to False at the end of Load. The Finally block of SaveWorkingOnGroup sets it to True
    ''' on every save attempt, whether the save worked or not.
    ''' </summary>
    Public Property RequestRefreshWhenClose() As Boolean
        Set(ByVal Value As Boolean)
            m_blnRequestRefresh = Value
        End Set
        Get
            Return m_blnRequestRefresh
        End Get
    End Property

    ''' <summary>
    ''' Cleared on load. When True at close, ReflectSingleItemChange runs before the dirty flag is
    ''' tested, so its effect is in place before the save prompt is decided.
    ''' </summary>
    Public Property WorkingOnItemDuringEditing() As Boolean
        Set(ByVal Value As Boolean)
            m_blnItemDuringEditing = Value
        End Set
        Get
            Return m_blnItemDuringEditing
        End Get
    End Property

    Public Property WorkingOnItemChangedByUserInput() As Boolean
        Set(ByVal Value As Boolean)
            m_blnWorkingOnItemChanged = Value
        End Set
        Get
            Return m_blnWorkingOnItemChanged
        End Get
    End Property
#End Region

#Region "Form Events"

    ''' <summary>
    ''' OK and Cancel both only close the form. The Closing handler then decides about saving from
    ''' the dirty flag, so Cancel still offers to save pending changes.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Load fails closed: any step that returns False or throws closes the form before the lists
    ''' are shown.
    ''' </summary>
    Private Sub frmDataGroupEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' blnStartSyn stays False until both group files are read and matched, and it is set
            ' True just before the lists are drawn.
            blnStartSyn = False

            WorkingOnGroupHasBeenChanged = False
            WorkingOnItemChangedByUserInput = False
            WorkingOnItemDuringEditing = False
            blnAskBeforeDelete_Group = True
            blnAskBeforeDelete_Item = True
            blnDeleteAsFile = False
            blnDeleteOneList = True

            intErrMsgCount = 0
            intAllMsgCount = 0
            intMsgIndex = 0


            ' The progress bar is hosted inside the status bar and kept hidden until needed; the
            ' message panel is plain text.
            StatusBar1.Controls.Add(ProgressBar1)
            stpMessage.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False

            ' A missing or unreadable meta template closes the form before any group file is read.
            If LoadLocationList() Then
            Else
                Close()
                Exit Sub
            End If

            ' Each group file is read only when its path is set and the file exists; otherwise its
            ' ArrayList is left as it was.
            If Not WorkingOnGroupPath Is Nothing Then
                If File.Exists(WorkingOnGroupPath) Then
                    ReadLocationGroupAndPopulateArrayList(WorkingOnGroupPath, aLocationWorkingOn)
                End If
            End If

            If Not SourceGroupPath Is Nothing Then
                If File.Exists(SourceGroupPath) Then
                    ReadLocationGroupAndPopulateArrayList(SourceGroupPath, aLocationSource)
                End If
            End If

            ' Matching needs both ArrayLists filled, so it runs after both reads and before either
            ' list is shown.
            MarkMatchedLocation()
            blnStartSyn = True

            ShowLocationsWorkingOn()
            ShowLocationsSource()

            ' Copying needs a source group, so btnAdd is enabled only when cboOtherSourceGroup has
            ' a selection.
            If cboOtherSourceGroup.SelectedIndex = -1 Then
                btnAdd.Enabled = False
            Else
                btnAdd.Enabled = True
            End If

            RequestRefreshWhenClose = False
        Catch ex As Exception
            ' Err is the VB error object, filled from the caught exception, so its Description and
            ' Number describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

            Close()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every close path, including OK, Cancel and the window close box.
    ''' </summary>
    Private Sub frmDataGroupEditor_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            If WorkingOnItemDuringEditing Then
                ReflectSingleItemChange()
            End If
            If WorkingOnGroupHasBeenChanged Then
                ' Yes saves, No closes and discards the changes, and Cancel keeps the form open.
                Dim dlgResult As DialogResult = MessageBox.Show("Do you want to save the change?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If dlgResult = DialogResult.Yes Then
                    ' A failed save keeps the form open, as Cancel does. Any exception here is
                    ' swallowed and the close goes ahead.
                    If SaveWorkingOnGroup() Then
                    Else
                        MessageBox.Show("Save Location list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                    End If
                End If
                If dlgResult = DialogResult.No Then
                    e.Cancel = False
                End If
                If dlgResult = DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                e.Cancel = False
            End If

        Catch exp As Exception

        End Try

    End Sub
#End Region

#Region "Save Groups"

    ''' <summary>
    ''' Returns True when the group file was written, or when an emptied group was either recreated
    ''' from the template or removed from the meta list and both combo boxes; every other path
    ''' returns False.
    ''' </summary>
    Private Function SaveWorkingOnGroup() As Boolean
        Try
            ' The display option is set before lstWorkingOn is read, so any handler that the
            ' change fires has already run when the items are copied.
            If Not optShowAllL_DB.Checked Then
                optShowAllL_DB.Checked = True
            End If

            If lstWorkingOn.Items.Count > 0 Then
                Dim i As Integer

                ' aLocationWorkingOn is rebuilt in the list box's display order, so the saved file
                ' follows what the user sees.
                aLocationWorkingOn.Clear()
                For i = 0 To lstWorkingOn.Items.Count - 1
                    aLocationWorkingOn.Add(lstWorkingOn.Items(i))
                Next i

                Dim strPath As String = cboWorkingOnLocationGroup.SelectedItem.DataSetPath.ToString()
                ' The selected meta entry is stamped with the default user name and the current
                ' time before the save, and it is passed to the save together with the items.
                cboWorkingOnLocationGroup.SelectedItem.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                cboWorkingOnLocationGroup.SelectedItem.LastModifiedOn = Now()
                ' Both change flags are cleared only on success; on failure they stay set, so the
                ' close prompt asks again.
                If SaveLocationGroupSingle(aLocationWorkingOn, True, WorkingOnGroupPath, cboWorkingOnLocationGroup.SelectedItem, False) Then
                    WorkingOnGroupHasBeenChanged = False
                    WorkingOnItemChangedByUserInput = False
                    Return True
                Else
                    InsertMessage("Save Location list change failed.", True)
                    Return False
                End If
            Else
                ' An emptied group is not written as a list. The user chooses between an empty
                ' file made from the template and removing the group entirely.
                Dim resultKeepEmpty As System.Windows.Forms.DialogResult = MessageBox.Show( _
                "Selected group is empty, do you still want to keep it in the list?" & vbCrLf & WorkingOnGroupPath & vbCrLf & vbCrLf & "Click YES to keep the empty group in the list, click NO to delete the file permanently.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' The file is deleted whatever the answer. Yes then recreates it through
                ' MakeCopyFromTemplate_LocationGroupSingle, whose result becomes the return value.
                File.Delete(WorkingOnGroupPath)
                WorkingOnGroupHasBeenChanged = False
                WorkingOnItemChangedByUserInput = False

                If resultKeepEmpty = System.Windows.Forms.DialogResult.Yes Then
                    Return MakeCopyFromTemplate_LocationGroupSingle(WorkingOnGroupPath)
                Else
                    ' RemoveGroupFromMetaList reports through iMetaIndex where the group sat in
                    ' aLocationGroupMeta; it stays -1 when no position is reported.
                    Dim iMetaIndex As Integer = -1
                    Dim iSelectedWorkingOnIndex, iSelectedSourceIndex As Integer
                    iSelectedWorkingOnIndex = cboWorkingOnLocationGroup.SelectedIndex
                    iSelectedSourceIndex = cboOtherSourceGroup.SelectedIndex
                    If RemoveGroupFromMetaList("LocationListMeta", WorkingOnGroupPath, aLocationGroupMeta, MyProject.MetaLocationTemplate, iMetaIndex) Then
                        If iMetaIndex <> -1 Then
                            ' remove from combo boxes
                            WorkingOnGroupHasBeenChanged = False
                            WorkingOnItemChangedByUserInput = False
                            ' Both combo boxes were filled from aLocationGroupMeta in the same
                            ' order, so the same index removes the group from each.
                            cboWorkingOnLocationGroup.Items.RemoveAt(iMetaIndex)
                            cboOtherSourceGroup.Items.RemoveAt(iMetaIndex)

                            If cboWorkingOnLocationGroup.Items.Count = 0 Then
                                lstWorkingOn.Items.Clear()
                                cboWorkingOnLocationGroup.SelectedIndex = -1
                            Else
                                ' The selection is shifted to follow the removal. For example,
                                ' selected 3 with 1 removed selects 2, and selected 1 with 3
                                ' removed stays 1. Selected 0 with 0 removed gives -1, which
                                ' clears the selection.
                                If iSelectedWorkingOnIndex >= iMetaIndex Then
                                    cboWorkingOnLocationGroup.SelectedIndex = iSelectedWorkingOnIndex - 1
                                Else
                                    cboWorkingOnLocationGroup.SelectedIndex = iSelectedWorkingOnIndex
                                End If
                            End If

                            If cboOtherSourceGroup.Items.Count = 0 Then
                                lstSource.Items.Clear()
                                cboOtherSourceGroup.SelectedIndex = -1
                            Else
                                If iSelectedSourceIndex >= iMetaIndex Then
                                    cboOtherSourceGroup.SelectedIndex = iSelectedSourceIndex - 1
                                Else
                                    cboOtherSourceGroup.SelectedIndex = iSelectedSourceIndex
                                End If
                            End If

                            Return True
                        End If
                    End If
                    ' Reached when the meta removal fails or reports no index; by then the group
                    ' file is already deleted.
                    Return False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        Finally
            RequestRefreshWhenClose = True
        End Try
    End Function

    ''' <summary>
    ''' Asks Yes/No first. The Boolean result of SaveWorkingOnGroup is not used here; a failure
    ''' shows only through its own message or InsertMessage.
    ''' </summary>
    Private Sub btnSaveGroupWorkingOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveGroupWorkingOn.Click
        Try
            Dim dlgResult As DialogResult = MessageBox.Show("Do you want to save the change?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dlgResult = DialogResult.No Then
                Exit Sub
            End If
            SaveWorkingOnGroup()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "EDIT: Add/ Delete"

    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        AddLocationAsNew()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        CopyFromOtherSources()
    End Sub

    ''' <summary>
    ''' The Remove button and the context menu Delete share one delete path.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        DeleteFromWorkingOnList()
    End Sub

    Private Sub cmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click
        DeleteFromWorkingOnList()
    End Sub

    ''' <summary>
    ''' Finds the first aLocationWorkingOn entry whose LocationName matches, ignoring case. With
    ''' duplicate names only the first is reported. intReturnPosition is left unchanged when nothing
    ''' matches, and the result is False then, on an empty list, and on any exception.
    ''' </summary>
    Private Function FindOriginalArrayListPosition(ByVal objTempLocation As EltaTix.clsLocation, ByRef intReturnPosition As Integer) As Boolean
        Dim i As Integer
        Try
            If aLocationWorkingOn.Count = 0 Then
                Return False
            End If

            For i = 0 To aLocationWorkingOn.Count - 1
                If objTempLocation.LocationName.ToUpper() = aLocationWorkingOn(i).LocationName.ToUpper() Then
                    intReturnPosition = i
                    Return True
                End If
            Next i

            Return False
        Catch ex As Exception

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps a list box index to an aLocationWorkingOn index by comparing lower-cased ToString text.
    ''' It returns -1 for an input of -1 or on an exception, and 0 when no entry's text matches, so
    ''' a caller inserting there puts the item at the top.
    ''' </summary>
    Private Function SearchInArrayListIndex(ByVal iGivenIndex As Integer) As Integer
        Dim i As Integer

        Dim strCheck As String

        Try

            If iGivenIndex = -1 Then
                Return -1
            End If

            strCheck = lstWorkingOn.Items.Item(iGivenIndex).ToString()
            For i = 0 To aLocationWorkingOn.Count - 1
                If strCheck.ToLower = aLocationWorkingOn.Item(i).ToString().ToLower Then
                    Return i
                End If
            Next

            Return 0
        Catch exp As Exception

            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Opens frmEditLocationItem with a copy of a fresh "New Location" and with aLocationWorkingOn
    ''' as its collection. The group changes only when the editor reports SaveUpdated.
    ''' </summary>
    Private Sub AddLocationAsNew()
        Dim objNewLocation As EltaTix.clsLocation
        Dim strGroupName As String = cboWorkingOnLocationGroup.SelectedItem.GroupListName

        Dim strPrefixedSource As String = cboWorkingOnLocationGroup.SelectedItem.GroupListName
        Dim strNewLocationName As String = "New Location"

        objNewLocation = New EltaTix.clsLocation(strNewLocationName)
        Try
            Dim iDsSelectionOption As Integer
            Dim frmEditingItem As frmEditLocationItem

            frmEditingItem = New frmEditLocationItem()

            frmEditingItem.UserPreSelectedLocation.CopyLocationPropertiesFrom(objNewLocation)
            frmEditingItem.UserSetGroupUpdatesOptionIndex = 1
            frmEditingItem.UserSetDatasetUpdatesOptionIndex = -1
            frmEditingItem.UserPreSelectedLocationCollection = aLocationWorkingOn

            frmEditingItem.ShowDialog()
            iDsSelectionOption = 0

            If frmEditingItem.SaveUpdated Then
                objNewLocation.CopyLocationPropertiesFrom(frmEditingItem.UserFinalUpdatedLocation)
                ' A new location is always appended at the end, not at the current selection.
                aLocationWorkingOn.Add(objNewLocation)
                WhenWorkingOnGroupChanged()
                WorkingOnGroupHasBeenChanged = True
            End If

            frmEditingItem.Dispose()
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected source locations into aLocationWorkingOn at the working list's
    ''' selection. Each copy is first checked against every working entry for a possible overlap,
    ''' and the user can merge, skip or stop.
    ''' </summary>
    Private Sub CopyFromOtherSources()
        If Not (lstSource.SelectedIndex = -1) Then
            If lstSource.Items.Count = 0 Then
                Exit Sub
            End If

            Dim dlgResult As System.Windows.Forms.DialogResult
            Dim blnMergedAbort As Boolean

            Dim i, j, k, l, iTargetPosition, iOriginalPosition As Integer
            Dim iInsertPlace As Integer
            ' With no working selection, inserts go to index 0; otherwise they go to the ArrayList
            ' position of the selected row.
            If lstWorkingOn.SelectedIndex = -1 Then
                ' put it right on top of the list
                iInsertPlace = 0
            Else
                iInsertPlace = SearchInArrayListIndex(lstWorkingOn.SelectedIndex)
            End If
            Dim objCurrentLocation As EltaTix.clsLocation = New EltaTix.clsLocation()
            Dim objWorkingLocation As EltaTix.clsLocation = New EltaTix.clsLocation()

            Try
                lstWorkingOn.SuspendLayout()
                Dim blnAskAgain As Boolean = True
                Dim strIdenticalMessage As String
                Dim InsertSelector As frmConfirmReplace
                j = 0

                Me.Cursor = Cursors.WaitCursor

                ' Selected items are walked last to first and each is inserted at the same
                ' iInsertPlace, which keeps the source order. For example, with A and B selected,
                ' B goes in at p and then A goes in at p, giving A, B.
                For i = lstSource.SelectedIndices.Count - 1 To 0 Step -1
                    objCurrentLocation = DirectCast(lstSource.SelectedItems(i), EltaTix.clsLocation)
                    blnMergedAbort = False
                    ' iOriginalPosition stays -1 unless the user chooses to merge with an existing
                    ' working entry.
                    iOriginalPosition = -1
                    For k = 0 To aLocationWorkingOn.Count - 1
                        objWorkingLocation = DirectCast(aLocationWorkingOn(k), EltaTix.clsLocation)
                        strIdenticalMessage = ""

                        ' A prompt appears only when the check returns True and fills
                        ' strIdenticalMessage. A True result with an empty message asks nothing,
                        ' and the item is added as new.
                        If objCurrentLocation.LocationPossibleEqualsCheck(objWorkingLocation, (Not chkCompare.Checked), strIdenticalMessage) Then
                            If Len(strIdenticalMessage) <> 0 Then
                                Me.Cursor = Cursors.Default
                                Dim msg As String = "Location  " & objCurrentLocation.LocationName & "  may have overlapped entry in the target list." & _
                                vbCrLf & vbCrLf & strIdenticalMessage & vbCrLf & vbCrLf & vbCrLf & vbCrLf & _
                                "Click on 'Yes' to merge and integrate the target item with the selected item; " & _
                                vbCrLf & "Click on 'No' to Not add the selected item; " & _
                                vbCrLf & "Click on 'Cancel' to stop."

                                ' The first overlap always asks, because blnAskAgain starts True.
                                ' Once the user turns asking off, dlgResult keeps the last answer
                                ' and applies it to every later overlap in this copy.
                                If blnAskAgain Then
                                    InsertSelector = New frmConfirmReplace
                                    InsertSelector.ShowMessage = msg
                                    InsertSelector.ShowDialog()

                                    dlgResult = InsertSelector.UserConfirmedAction
                                    blnAskAgain = InsertSelector.AskAgain
                                    InsertSelector.Dispose()

                                End If
                                If dlgResult = System.Windows.Forms.DialogResult.Cancel Then
                                    ' Cancel leaves right away. Items already inserted stay in
                                    ' aLocationWorkingOn, and the lists are refreshed to show them.
                                    ' The Finally block still restores layout and cursor.
                                    If j > 0 Then
                                        WhenWorkingOnGroupChanged()
                                    End If
                                    Exit Sub
                                ElseIf dlgResult = System.Windows.Forms.DialogResult.Yes Then
                                    ' objCurrentLocation is the object taken from lstSource's
                                    ' items, so that object absorbs the working entry and is
                                    ' itself what gets inserted.
                                    objCurrentLocation.MergeAnotherLocation(objWorkingLocation)
                                    iOriginalPosition = k
                                    Exit For
                                ElseIf dlgResult = System.Windows.Forms.DialogResult.No Then
                                    blnMergedAbort = True
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    Me.Cursor = Cursors.WaitCursor

                    If Not blnMergedAbort Then 'if not in the Copy List 
                        If iOriginalPosition <> -1 Then
                            ' need to remove the previously added item from working on list, to sustain the original order
                            ' otherwise, when adding an earlier inserted item, it'll follow the request but will confuse the user.
                            aLocationWorkingOn.RemoveAt(iOriginalPosition)
                            If iOriginalPosition < iInsertPlace Then iInsertPlace -= 1
                        End If
                        ' Removing the old entry first shifts every later index down by one, so
                        ' iInsertPlace moves up with it when the old entry sits before it.
                        aLocationWorkingOn.Insert(iInsertPlace, objCurrentLocation)
                        ' j counts items added or merged and is used for both the redraw decision
                        ' and the status message.
                        WorkingOnGroupHasBeenChanged = True
                        j = j + 1 'how many items added
                    End If
                Next 'Next i

                ' The lists are redrawn once after the loop rather than after each insert.
                If j > 0 Then
                    WhenWorkingOnGroupChanged()
                End If
                ' The reported count covers both new items and merged replacements; skipped items
                ' are not counted.
                InsertMessage(j & " items are added/replaced. ", False)
            Catch exp As Exception
                MessageBox.Show("Insert new Location failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally
                lstWorkingOn.ResumeLayout()
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected rows from aLocationWorkingOn after a Yes/No confirmation, then redraws
    ''' and marks the group changed.
    ''' </summary>
    Private Sub DeleteFromWorkingOnList()
        Try
            Dim dlgResult As System.Windows.Forms.DialogResult
            Dim aTempDeleteList As ArrayList

            Dim iListBoxSelectedItemsCount As Integer
            Dim i, iToBeRemovedIndex As Integer

            If (lstWorkingOn.SelectedIndex = -1) OrElse (lstWorkingOn.Items.Count = 0) Then
                Exit Sub
            End If

            iListBoxSelectedItemsCount = lstWorkingOn.SelectedIndices.Count

            If iListBoxSelectedItemsCount = 0 Then ' no item is selected
                Exit Sub
            End If

            dlgResult = MessageBox.Show("Do you want to delete the item(s) from WorkingOn group?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dlgResult = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If


            ' The selected items are snapshotted first, then each is located in aLocationWorkingOn
            ' by name rather than by list index.
            aTempDeleteList = New ArrayList
            For i = 0 To iListBoxSelectedItemsCount - 1
                aTempDeleteList.Add(lstWorkingOn.SelectedItems.Item(i))
            Next

            If aTempDeleteList.Count > 0 Then
                For i = 0 To aTempDeleteList.Count - 1
                    ' Matching is by LocationName, ignoring case, so with duplicate names each
                    ' selected row removes the first entry of that name.
                    If FindOriginalArrayListPosition(aTempDeleteList.Item(i), iToBeRemovedIndex) Then
                        aLocationWorkingOn.RemoveAt(iToBeRemovedIndex)
                    End If
                Next
            End If
            ' The lists are redrawn and the group is marked changed even when no selected row was
            ' found in the ArrayList.
            WhenWorkingOnGroupChanged()
            WorkingOnGroupHasBeenChanged = True
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Matching runs before both lists are redrawn, so each list is drawn with the current match
    ''' state.
    ''' </summary>
    Private Sub WhenWorkingOnGroupChanged()
        Try
            MarkMatchedLocation()
            ShowLocationsSource()
            ShowLocationsWorkingOn()
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Locations"

    ''' <summary>
    ''' Returns True when nothing has changed, when the user answers No, or when the save succeeds.
    ''' It returns False when the save fails or an exception occurs.
    ''' </summary>
    Private Function AskIfSave() As Boolean
        Dim dlgResult As DialogResult
        Try
            If WorkingOnGroupHasBeenChanged Then
                dlgResult = MessageBox.Show("Do you want to save the change?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dlgResult = DialogResult.Yes Then
                    If SaveWorkingOnGroup() Then

                    Else
                        MessageBox.Show("Save Location list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            End If
            Return True
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function LoadLocationList() As Boolean
        ' An empty template path returns False without any message; a path to a missing file is
        ' reported first.
        If Len(MyProject.MetaLocationTemplate) = 0 Then
            Return False
        Else
            If Not File.Exists(MyProject.MetaLocationTemplate) Then
                MessageBox.Show("Path of MetaLocationTemplate file is invalid." & vbCrLf & MyProject.MetaLocationTemplate, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If

        Try
            If Not ReadGeneralGroupMetaTemplate( _
                "LocationListMeta", MyProject.MetaLocationTemplate, aLocationGroupMeta, _
                False, False, False) Then
                Return False
            Else
                ' A meta list with no groups counts as a failure, so Load closes the form.
                If aLocationGroupMeta.Count = 0 Then
                    Return False
                Else

                    Return PopulateUIBasedOnMetaInfo()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills both combo boxes with the same meta entries in the same order, then selects the
    ''' working and source groups by case-insensitive path comparison.
    ''' </summary>
    Private Function PopulateUIBasedOnMetaInfo() As Boolean

        Dim i As Integer

        Try
            cboWorkingOnLocationGroup.Items.Clear()
            cboOtherSourceGroup.Items.Clear()

            For i = 0 To aLocationGroupMeta.Count - 1
                cboWorkingOnLocationGroup.Items.Add(aLocationGroupMeta(i))
                cboOtherSourceGroup.Items.Add(aLocationGroupMeta(i))
                ' This loop has no Exit For, so if two entries share the path the later one ends
                ' up selected. The source loop below stops at the first match.
                If WorkingOnGroupPath.ToLower = aLocationGroupMeta(i).GroupListPath.ToLower Then
                    cboWorkingOnLocationGroup.SelectedIndex = i
                End If
            Next

            If SourceGroupPath Is Nothing OrElse Not File.Exists(SourceGroupPath) Then
                cboOtherSourceGroup.SelectedIndex = -1
            Else
                For i = 0 To aLocationGroupMeta.Count - 1
                    If SourceGroupPath.ToLower = aLocationGroupMeta(i).GroupListPath.ToLower Then
                        cboOtherSourceGroup.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

End Class
End Namespace

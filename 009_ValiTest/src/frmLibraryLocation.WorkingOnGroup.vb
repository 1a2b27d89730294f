' Edits one location group file: the caller sets WorkingOnGroupPath (and optionally
' SelectedItemIndex) before showing the form, Load reads the file into aLocationWorkingOn and
' mirrors it in lstWorkingOn, and the user then copies Locations in from lstSource or deletes
' them. Edits change aLocationWorkingOn first and set WorkingOnGroupHasBeenChanged, which the
' Closing handler and AskIfSave read to decide whether to offer a save. SaveWorkingOnGroup writes
' the list box contents back to the file, or deletes the file when the list is empty.
' MarkMatchedLocation sets QAFlag on Locations whose names match in both lists. Because of Option
' Compare Text, every string compared with = in this file is compared without regard to case.
Option Compare Text

Imports EltaTix
Imports System.IO

Partial Public Class frmLibraryLocation
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " My Code "

    ''' <summary>
    ''' Load resets this to an empty string, so a value set before the form is shown does not
    ''' survive.
    ''' </summary>
    Public Property CurrentExternalSourcePath() As String
        Get
            Return m_strExtLibPath
        End Get
        Set(ByVal Value As String)
            m_strExtLibPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Must name an existing group file before the form loads; an empty or missing path makes Load
    ''' show an error and close the form.
    ''' </summary>
    Public Property WorkingOnGroupPath() As String
        Get
            Return m_strXmlPath
        End Get
        Set(ByVal Value As String)
            m_strXmlPath = Value
        End Set
    End Property


    ''' <summary>
    ''' Index applied to lstWorkingOn at the end of Load; -1 leaves the list with no selection.
    ''' </summary>
    Public Property SelectedItemIndex() As Integer
        Get
            Return m_strItemIndex
        End Get
        Set(ByVal Value As Integer)
            m_strItemIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by copy and delete and cleared after a successful save; while True, closing the form or
    ''' calling AskIfSave offers to save.
    ''' </summary>
    Public Property WorkingOnGroupHasBeenChanged() As Boolean
        Get
            Return m_blnWorkingOnGroupChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnWorkingOnGroupChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' if user deletes or add (or change after Edit) one ore more items from current group which is being edited, then RequestRefreshWhenClose is set to true.
    ''' </summary>
    ''' <value><c>True</c> if [request refresh when close]; otherwise, <c>false</c>.</value>
    ''' <remarks>
    ''' If user does not press Cancel button to quit the form, then when the form is closing, the docking form should check this property
    ''' </remarks>
    Public Property RequestRefreshWhenClose() As Boolean
        Get
            Return m_blnRequestRefresh
        End Get
        Set(ByVal Value As Boolean)
            m_blnRequestRefresh = Value
        End Set
    End Property

    ''' <summary>
    ''' When True at close time, ReflectSingleItemChange runs before the save prompt, so the pending
    ''' item edit is included in what gets saved.
    ''' </summary>
    Public Property WorkingOnItemDuringEditing() As Boolean
        Get
            Return m_blnItemDuringEditing
        End Get
        Set(ByVal Value As Boolean)
            m_blnItemDuringEditing = Value
        End Set
    End Property

    ''' <summary>
    ''' Cleared on Load and after every successful save, together with WorkingOnGroupHasBeenChanged.
    ''' </summary>
    Public Property WorkingOnItemChangedByUserInput() As Boolean
        Get
            Return m_blnWorkingOnItemChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnWorkingOnItemChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' OK only closes the form; whether anything is saved is decided in frmLibraryLocation_Closing.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel also goes through frmLibraryLocation_Closing, so pending changes still bring up the
    ''' save prompt.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub




    Private Sub frmLibraryLocation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Kept False while the lists are being filled, so MarkMatchedLocation takes its branch
            ' without a progress bar until loading is done.
            blnStartSyn = False


            ' The progress bar is placed inside the status bar and stays hidden until
            ' GetProgressBarReady is called.
            StatusBar1.Controls.Add(ProgressBar1)
            stpMessage.Style = StatusBarPanelStyle.Text

            ProgressBar1.Visible = False

            WorkingOnGroupHasBeenChanged = False
            WorkingOnItemChangedByUserInput = False
            WorkingOnItemDuringEditing = False

            CurrentExternalSourcePath = ""


            Dim strStartInfo As String
            ' Or does not short-circuit, so File.Exists is evaluated even for an empty path;
            ' either test alone is enough to reject the file.
            If Len(Me.WorkingOnGroupPath) = 0 Or File.Exists(Me.WorkingOnGroupPath) = False Then
                MessageBox.Show("The Library file path is invalid", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            strStartInfo = "Selected Library file path: " & Me.WorkingOnGroupPath
            Dim objGroupOperation As New clsGroupOperation()

            ' The group file is parsed straight into aLocationWorkingOn, and the list box is
            ' filled from that array only when parsing succeeds.
            If objGroupOperation.ReadLocationGroupAndPopulateArrayList(WorkingOnGroupPath, Me.aLocationWorkingOn) Then
                Call Me.PopulateWorkingOnListBox()
                Call InsertMessage(strStartInfo, False)
            Else
                MessageBox.Show("Could not open the Library file", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If


            ' The initial selection is applied only after blnStartSyn becomes True.
            blnStartSyn = True

            If SelectedItemIndex <> -1 Then
                Me.lstWorkingOn.SelectedIndex = SelectedItemIndex
            End If

        Catch ex As Exception
            ' Any failure during Load is reported from the Err object and the form stays open with
            ' whatever was loaded so far.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmLibraryLocation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim dr As DialogResult
        Try

            ' A pending single-item edit is pushed into the group first, so the change flag
            ' checked next reflects it.
            If Me.WorkingOnItemDuringEditing Then
                Call Me.ReflectSingleItemChange()
            End If

            If Me.WorkingOnGroupHasBeenChanged Then
                dr = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If dr = DialogResult.Yes Then
                    ' A failed save keeps the form open.
                    If SaveWorkingOnGroup() = False Then
                        MessageBox.Show("Save location list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                    End If
                End If
                ' No closes the form and discards the unsaved changes.
                If dr = DialogResult.No Then
                    e.Cancel = False
                End If
                ' Cancel also keeps the form open. With no changes, the form closes without
                ' asking. The empty Catch below leaves e.Cancel as it was.
                If dr = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                ' With no unsaved group change the form closes; a failed ReflectSingleItemChange
                ' does not stop this path unless it throws.
                e.Cancel = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Save working on array of Locations to xml which defined working on group path
    ''' </summary>
    ''' <returns>True, the operation success; false, the save operation failed</returns>
    ''' <remarks> 
    ''' Since working on location group can have no any Location item, if working on list count is zero, then delete the group file and return true
    ''' </remarks>
    Private Function SaveWorkingOnGroup() As Boolean
        Try

            ' The option is switched on before lstWorkingOn is read, so any handler it triggers
            ' runs before the items are collected.
            If Me.optShowAllL_DB.Checked = False Then
                Me.optShowAllL_DB.Checked = True
            End If

            ' The list box, not the array, is the source saved: its items replace
            ' aLocationWorkingOn in display order.
            If lstWorkingOn.Items.Count > 0 Then
                Dim i As Integer
                aLocationWorkingOn.Clear()
                For i = 0 To lstWorkingOn.Items.Count - 1
                    aLocationWorkingOn.Add(lstWorkingOn.Items(i))
                Next i

                Dim objGroupOperation As New clsGroupOperation()
                Dim objGroup As New clsGeneralGroup()
                ' The group's associated info is read before the file is overwritten and written
                ' back only after a successful save, now carrying the new modification stamp.
                objGroupOperation.ReadAssociatedInfoFromAnySingleGroupFile(WorkingOnGroupPath, objGroup)
                objGroup.LastModifiedOn = Now
                objGroup.LastModifiedBy = EPI_ProductName_VT & "_QA/QC"

                If objGroupOperation.SaveLocationGroupSingleX(Me.aLocationWorkingOn, True, Me.WorkingOnGroupPath) Then
                    'over write working group
                    Me.WorkingOnGroupHasBeenChanged = False
                    Me.WorkingOnItemChangedByUserInput = False

                    objGroupOperation.SetAssociatedInfoToAnySingleGroupFile(WorkingOnGroupPath, objGroup.DataSetPath, objGroup)

                    SaveWorkingOnGroup = True
                Else
                    InsertMessage("Save Location list change failed.", True)
                    SaveWorkingOnGroup = False
                End If
            Else
                ' An empty group is saved by removing its file, and the result counts as a
                ' successful save.
                File.Delete(Me.WorkingOnGroupPath)
                Me.WorkingOnGroupHasBeenChanged = False
                Me.WorkingOnItemChangedByUserInput = False
                SaveWorkingOnGroup = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            SaveWorkingOnGroup = False
        Finally
            ' Runs on success, failure and exception alike, so any save attempt asks the docking
            ' form to refresh.
            Me.RequestRefreshWhenClose = True
        End Try
    End Function

    ''' <summary>
    ''' this function populates working on array of location that will be saved to XML 
    ''' </summary>
    Private Sub PopulateWorkingOnListBox()
        Try
            ' The list is cleared even when the array is empty, so an empty group shows an empty
            ' list and no count message.
            Me.lstWorkingOn.Items.Clear()
            If Me.aLocationWorkingOn.Count = 0 Then Exit Sub
            Dim i As Integer
            For i = 0 To Me.aLocationWorkingOn.Count - 1
                lstWorkingOn.Items.Add(Me.aLocationWorkingOn(i))
            Next i
            Call InsertMessage("Selected group total items: " & lstWorkingOn.Items.Count, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors aLocationSource into lstSource, as PopulateWorkingOnListBox does for the working
    ''' group.
    ''' </summary>
    Private Sub PopulateOtherSourceListBox()
        Try
            Me.lstSource.Items.Clear()
            If Me.aLocationSource.Count = 0 Then Exit Sub
            Dim i As Integer
            For i = 0 To Me.aLocationSource.Count - 1
                Me.lstSource.Items.Add(Me.aLocationSource(i))
            Next i
            Call InsertMessage("Selected validation group items: " & lstSource.Items.Count, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "common function "
    ''' <summary>
    ''' this function  finding if a location attributes can found in working group arrayList
    ''' </summary>
    ''' <returns>
    ''' <list type="bullet">
    '''    <item>true if the Location exist, ordered index of the arrayList is returned as well</item>
    '''    <item>false if the Location doesn't exist</item> 
    ''' </list>
    ''' </returns>
    Private Function FindOriginalArrayListPosition(ByVal objTempLocation As clsLocation, ByRef intReturnPosition As Integer) As Boolean
        Dim i As Integer
        Try
            ' Matching is by LocationName only, ignoring case, and stops at the first hit; on
            ' False, intReturnPosition keeps the caller's value.
            If Me.aLocationWorkingOn.Count = 0 Then Return False
            For i = 0 To Me.aLocationWorkingOn.Count - 1
                If objTempLocation.LocationName.ToUpper = aLocationWorkingOn(i).LocationName.ToUpper Then
                    intReturnPosition = i
                    Return True
                End If
            Next i
            Return False

        Catch ex As Exception
            ' Any exception, such as a Location with no name, counts as not found.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' this method is to locate the proper position to insert items into WorkingOn ListBox
    ''' </summary>
    ''' <returns>
    ''' an integer to mark the array index position in ArrayList
    ''' 0, the insertion will be added to the beginning of the ListBox
    ''' -1, some problem happended when locating insertion position
    ''' other values, the insertion will be added to the specific position
    ''' </returns>
    Private Function SearchInArrayListIndex(ByVal iGivenIndex As Integer) As Integer
        Try
            Dim i As Integer
            Dim strItemName As String
            ' -1 stands for no selection and is passed straight back.
            If iGivenIndex = -1 Then
                Return -1
            End If
            ' The list box index is mapped to an array index by comparing display text, because
            ' the two collections can differ in order; e.g. if lstWorkingOn item 3 has the same
            ' text as array element 5, the result is 5.
            strItemName = lstWorkingOn.Items(iGivenIndex).ToString
            For i = 0 To aLocationWorkingOn.Count - 1
                If strItemName.ToLower = Me.aLocationWorkingOn(i).ToString.ToLower Then
                    Return i
                End If
            Next i
            ' With no text match the result is 0, so the caller inserts at the start of the group.
            Return 0
        Catch
            ' An index outside the list box lands here and yields -1.
            Return -1
        End Try
    End Function

#End Region

#Region "Copy, Delete "

    Private Sub CopyFromOtherSources()
        If lstSource.SelectedIndex = -1 Then Exit Sub
        If lstSource.Items.Count = 0 Then Exit Sub
        Dim j, i, iIndex, intFindMatchAt, Indx As Integer
        Dim strInfo As String
        Dim blnCopy As Boolean
        Dim drResult As DialogResult

        ' Copied items go in at the array position of the selected working item, or at the start
        ' when nothing is selected.
        If Me.lstWorkingOn.SelectedIndex = -1 Then
            Indx = 0
        Else
            Indx = SearchInArrayListIndex(Me.lstWorkingOn.SelectedIndex)
        End If

        Dim objSource, objTarget As New clsLocation
        Try
            Me.lstWorkingOn.SuspendLayout()
            Dim blnAskAgain As Boolean = True

            Dim nCopiedItemCount As Integer = 0
            ' Selected items are walked from last to first and each is inserted at the same Indx,
            ' so they end up in selection order: for selected A, B, C, C goes in first, then B
            ' above it, then A, giving A, B, C.
            For i = Me.lstSource.SelectedIndices.Count - 1 To 0 Step -1
                objSource = Me.lstSource.SelectedItems(i)
                blnCopy = True
                intFindMatchAt = -1
                For iIndex = 0 To Me.aLocationWorkingOn.Count - 1
                    objTarget = Me.aLocationWorkingOn(iIndex)

                    strInfo = ""
                    ' A possible match prompts the user only when it reports detail text; without
                    ' text the loop moves on and the item is added with no replacement.
                    If objSource.LocationPossibleEqualsCheck(objTarget, False, strInfo) Then
                        If Len(strInfo) Then
                            Dim sCommentBase As String = "You have the Location [" & objSource.LocationName & "] found in the target list." & ControlChars.NewLine & ControlChars.NewLine & _
                                                         strInfo & ControlChars.NewLine & ControlChars.NewLine & _
                                                         "Do you want to replace the existing one?" & ControlChars.NewLine & ControlChars.NewLine & _
                                                         "Click on 'Yes' to replace the target with selected item; " & ControlChars.NewLine & _
                                                         "Click on 'No' to Not add the selected item; " & ControlChars.NewLine & _
                                                         "Click on 'Cancel' to stop."

                            ' Once the user turns off asking again, the last answer in drResult is
                            ' reused for every later conflict in this copy.
                            If blnAskAgain Then
                                Dim fQueryReplace As New frmConfirmReplace
                                fQueryReplace.ShowMessage = sCommentBase
                                fQueryReplace.ShowDialog()
                                drResult = fQueryReplace.UserConfirmedAction
                                blnAskAgain = fQueryReplace.AskAgain
                                fQueryReplace.Dispose()
                            End If

                            ' Cancel returns at once: items already inserted stay in
                            ' aLocationWorkingOn and the list is refreshed, the count message is
                            ' skipped, and the Finally block still resumes layout.
                            If drResult = Windows.Forms.DialogResult.Cancel Then
                                If nCopiedItemCount > 0 Then Call Me.WhenWorkingOnGroupChanged()
                                Exit Sub
                            End If
                            ' Yes records where the existing target is, so it is removed just
                            ' before the source is inserted.
                            If drResult = Windows.Forms.DialogResult.Yes Then
                                intFindMatchAt = iIndex
                                Exit For
                            End If
                            ' No skips this source item but the loop goes on with the remaining
                            ' selected items.
                            If drResult = Windows.Forms.DialogResult.No Then
                                blnCopy = False
                                Exit For
                            End If
                        End If
                    End If
                Next
                If blnCopy Then
                    If intFindMatchAt <> -1 Then Me.aLocationWorkingOn.RemoveAt(intFindMatchAt)
                    Me.aLocationWorkingOn.Insert(Indx, objSource)
                    'insert item to the selected position as selected in ListBox
                    Me.WorkingOnGroupHasBeenChanged = True
                    'if blncopy, then one more item is copied.
                    nCopiedItemCount += 1
                End If
            Next
            If nCopiedItemCount > 0 Then
                Call Me.WhenWorkingOnGroupChanged()
            End If
            ' Reports the number of items added or replaced, including zero.
            Call InsertMessage(nCopiedItemCount & " items are added/replaced. ", False)

        Catch ex As Exception
            MessageBox.Show("Insert new Location failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.lstWorkingOn.ResumeLayout()
        End Try
    End Sub

    Private Sub DeleteFromWorkingOnList()
        Try
            ' Stops when nothing is selected or the list is empty, before any prompt is shown.
            If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
            If lstWorkingOn.Items.Count = 0 Then Exit Sub
            Dim intSelectedOnes As Integer = lstWorkingOn.SelectedIndices.Count
            If intSelectedOnes = 0 Then Exit Sub
            Dim dr As DialogResult
            dr = MessageBox.Show("Do you want to delete the item(s) from WorkingOn group?", EPI_ProductName_VT, _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dr = DialogResult.No Then Exit Sub

            ' The selected items are copied out first, so the selection being read is unaffected
            ' by removals from the array.
            Dim objTempArrayList As New Collections.ArrayList  'it seems like that arraylist.remove can not be done in once. arraylist.removeat should be done 
            Dim i, j, intRemoveIndex As Integer
            For i = 0 To intSelectedOnes - 1
                objTempArrayList.Add(Me.lstWorkingOn.SelectedItems(i))
            Next i

            If objTempArrayList.Count > 0 Then
                For j = 0 To objTempArrayList.Count - 1
                    ' Each item is found in the array by name, so with duplicate names the first
                    ' one in the array is the one removed.
                    If Me.FindOriginalArrayListPosition(objTempArrayList(j), intRemoveIndex) Then
                        Me.aLocationWorkingOn.RemoveAt(intRemoveIndex)
                    End If
                Next j
            End If
            ' The change flag is set even if no selected item was found in the array.
            WhenWorkingOnGroupChanged()
            Me.WorkingOnGroupHasBeenChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when nothing changed, when the user answers No, or when the save succeeds; only
    ''' a failed save or an exception gives False, letting the caller stop.
    ''' </summary>
    Private Function AskIfSave() As Boolean
        Dim dr As DialogResult
        Try
            If Me.WorkingOnGroupHasBeenChanged Then
                ' Unlike the Closing prompt, this offers only Yes and No, so the user cannot
                ' cancel the calling action here.
                dr = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dr = DialogResult.Yes Then
                    If Me.SaveWorkingOnGroup = False Then
                        MessageBox.Show("Save Location list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub MarkMatchedLocation()
        Try
            ' If either list is empty the flags are left untouched; the Finally block still turns
            ' the progress bar off, because Exit Sub inside Try runs it.
            If Me.aLocationWorkingOn.Count = 0 Or Me.aLocationSource.Count = 0 Then Exit Sub
            Dim i, j, intWorking, intSource As Integer
            Dim strNameWockingOn, strNameSource As String
            intWorking = Me.aLocationWorkingOn.Count - 1
            intSource = Me.aLocationSource.Count - 1
            Call Me.GetProgressBarReady(intWorking, 4, 1)

            ' Every source flag is cleared first, so only matches found in this pass stay marked.
            For j = 0 To intSource
                Me.aLocationSource(j).QAFlag = False
            Next j

            ' Both branches do the same matching; only this one also moves the progress bar, once
            ' per working item.
            If Me.blnStartSyn Then '----- under this condition, because the WorkingOnList is changed, so all highlighted ones should be re-check and highlighted
                ' 1 first, remove all the highlights, 2nd, find out all common ones, 3rd, highlight the common ones
                For i = 0 To intWorking
                    strNameWockingOn = aLocationWorkingOn(i).LocationName
                    Me.aLocationWorkingOn(i).QAFlag = False
                    Me.ProgressBar1.Value = i + 2
                    Me.ProgressBar1.PerformStep()
                    For j = 0 To intSource
                        strNameSource = aLocationSource(j).LocationName
                        ' chkCompare_L picks between LocationPossibleEqualsTo and a plain
                        ' case-insensitive name match.
                        If Me.chkCompare_L.Checked Then
                            If Me.aLocationWorkingOn(i).LocationPossibleEqualsTo(Me.aLocationSource(j)) Then
                                Me.aLocationWorkingOn(i).QAFlag = True
                                Me.aLocationSource(j).QAFlag = True
                                ' Only the working item stops searching at its first match; a
                                ' source item can still be matched by several working items.
                                Exit For
                            End If
                        Else
                            If strNameWockingOn.ToUpper = strNameSource.ToUpper Then
                                Me.aLocationWorkingOn(i).QAFlag = True
                                Me.aLocationSource(j).QAFlag = True
                                Exit For
                            End If
                        End If
                    Next j
                Next i

            Else 'do not invoke this coding when vtlistbox first load up
                For i = 0 To intWorking  'compare every valided scan with every Location in source list
                    strNameWockingOn = aLocationWorkingOn(i).LocationName
                    aLocationWorkingOn(i).QAFlag = False
                    For j = 0 To intSource
                        strNameSource = aLocationSource(j).LocationName
                        If Me.chkCompare_L.Checked Then
                            If Me.aLocationWorkingOn(i).LocationPossibleEqualsTo(Me.aLocationSource(j)) Then
                                Me.aLocationWorkingOn(i).QAFlag = True
                                Me.aLocationSource(j).QAFlag = True
                                Exit For
                            End If
                        Else
                            If strNameWockingOn.ToUpper = strNameSource.ToUpper Then
                                Me.aLocationWorkingOn(i).QAFlag = True
                                Me.aLocationSource(j).QAFlag = True
                                Exit For
                            End If
                        End If
                    Next j
                Next i
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The progress bar is turned off on every path, including an error part way through
            ' the loop.
            Call Me.TurnOffProgressbar()
        End Try
    End Sub


#End Region

#End Region

End Class

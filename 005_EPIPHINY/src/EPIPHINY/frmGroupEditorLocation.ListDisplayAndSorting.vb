' Compares two location groups, lists each one in a list box, and lets the user reorder, sort,
' select and edit the group being worked on. The lists aLocationSource and aLocationWorkingOn are
' shared by every routine here. MarkMatchedLocation writes a QAFlag on each item, and
' ShowLocationsSource and ShowLocationsWorkingOn read those flags to filter the lists and count
' matches, so the marks must be set before listing for the counts to be current. Any edit to the
' working group sets WorkingOnGroupHasBeenChanged, and switching groups checks that flag before
' discarding work.
Imports System.Data.OleDb
Namespace EPIPHINY
Partial Public Class frmGroupEditorLocation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears QAFlag and QAString on every item of both lists, then checks each source item against
    ''' the working items in order and stops at the first match. A match flags both the source item
    ''' and that working item. For example, with source [A, B], working [b, C] and chkCompare
    ''' unchecked, A finds nothing, B matches "b" so both are flagged, and C stays False. With
    ''' source [A] and working [a, A], only working(0) gets flagged, because the inner loop stops at
    ''' the first hit.
    ''' </summary>
    Private Sub MarkMatchedLocation()
        'Input: aLocationSource  -- hidden data, predefined before the call
        'Input: aLocationWorkingOn -- hidden data, predefined before the call
        'Output: aLocationSource, mark location item as aLocationSource.QAFlag -- TRUE if it is matched; else FALSE.
        'Output: aLocationWorkingOn, mark location item as aLocationWorkingOn.QAFlag -- TRUE if it is matched; else FALSE.
        'Output: aLocationSource and aLocationWorkingOn is used as reference
        'Does:
        '   COULD be used to mark Matched or Unmatched LOcation items and dispaly these items in differencet color.

        Dim i, j As Integer
        Dim objSource, objWorkingOn As EltaTix.clsLocation
        Dim strName, strNameIn As String

        Try
            ' If either list is missing, nothing is reset and the existing flags stay as they
            ' were.
            If aLocationSource Is Nothing Or aLocationWorkingOn Is Nothing Then Exit Sub
            If (aLocationWorkingOn.Count = 0) AndAlso (aLocationSource.Count = 0) Then Exit Sub

            'Reset mark values
            If aLocationSource.Count > 0 Then
                For i = 0 To aLocationSource.Count - 1
                    aLocationSource(i).QAFlag = False
                    aLocationSource(i).QAString = ""
                Next i
                ' If the working list is empty, every source item is left unflagged and so counts
                ' as unmatched. The Finally block still runs on this early exit.
                If aLocationWorkingOn.Count = 0 Then Exit Sub
            End If

            If aLocationWorkingOn.Count > 0 Then
                For j = 0 To aLocationWorkingOn.Count - 1
                    aLocationWorkingOn(j).QAFlag = False
                    aLocationWorkingOn(j).QAString = ""
                Next j

                ' Same as above for the other side: with no source items, every working item stays
                ' unmatched.
                If aLocationSource.Count = 0 Then Exit Sub
            End If

            GetProgressBarReady(aLocationSource.Count - 1, 4, 1)

            ' The two scratch objects are reused on every pass. Properties are copied into them
            ' for comparison, while flags are written to the original items by index.
            objWorkingOn = New EltaTix.clsLocation
            objSource = New EltaTix.clsLocation

            For i = 0 To aLocationSource.Count - 1
                objSource.CopyLocationPropertiesFrom(aLocationSource(i))
                strName = objSource.LocationName

                ProgressBar1.Value = i + 2
                ProgressBar1.PerformStep()

                For j = 0 To aLocationWorkingOn.Count - 1
                    objWorkingOn.CopyLocationPropertiesFrom(aLocationWorkingOn(j))
                    strNameIn = objWorkingOn.LocationName

                    ' chkCompare picks the rule: the looser LocationPossibleEqualsTo comparison
                    ' when checked, otherwise name equality that ignores case.
                    If chkCompare.Checked Then
                        If objSource.LocationPossibleEqualsTo(objWorkingOn) Then
                            aLocationSource(i).QAFlag = True
                            aLocationWorkingOn(j).QAFlag = True
                            Exit For
                        End If
                    Else
                        ' ToUpper on both sides makes "Main St" and "MAIN ST" count as the same
                        ' name.
                        If strName.ToUpper = strNameIn.ToUpper Then
                            aLocationSource(i).QAFlag = True
                            aLocationWorkingOn(j).QAFlag = True
                            Exit For
                        End If
                    End If
                Next j
            Next i

        Catch ex As Exception
            ' Reports through the VB Err object rather than the caught exception, in line with
            ' every other handler here.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit from the Try, including the early Exit Sub paths, so the progress
            ' bar is always turned off.
            TurnOffProgressbar()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lstWorkingOn from aLocationWorkingOn according to the checked view option, and does
    ''' nothing until blnStartSyn is set. The matched count covers the whole list whatever the view,
    ''' so 5 items with 2 flagged give "All (5)", "Matched (2)" and "Unmatched (3)". The list holds
    ''' the location objects themselves, so in a filtered view list positions differ from array
    ''' indices.
    ''' </summary>
    Private Sub ShowLocationsWorkingOn()
        'Input: aLocationWorkingOn (should be predefined)
        'Input:  opt.
        'Output: Fill item listbox, marched or unmatched or all item.
        'Output: msgbox for general mesage.

        Dim strSelectedText As String
        Dim i, intSelectedIndex, intMatchedCount, intTotalCount As Integer
        Dim strTemp As String

        If blnStartSyn = False Then Exit Sub
        Try
            intTotalCount = aLocationWorkingOn.Count

            ' With an empty group the list is cleared and every option label shows zero.
            If aLocationWorkingOn.Count = 0 Then
                lstWorkingOn.Items.Clear()
                optShowAllL_DB.Text = " All (0)"
                optShowML_DB.Text = " Matched (0)"
                optShowUML_DB.Text = " Unmatched (0)"
                Exit Sub
            End If

            intSelectedIndex = -1
            strTemp = ""
            ' Keeps the selected item's text so the selection can be restored after the list is
            ' cleared and refilled.
            If Not (lstWorkingOn.SelectedIndex = -1) Then
                strTemp = lstWorkingOn.Items(lstWorkingOn.SelectedIndex).ToString
            End If
            ' ResumeLayout in Finally balances this call even when an error is raised while
            ' filling.
            lstWorkingOn.SuspendLayout()
            lstWorkingOn.Items.Clear()

            intMatchedCount = 0
            For i = 0 To intTotalCount - 1
                If aLocationWorkingOn(i).QAFlag = True Then intMatchedCount = intMatchedCount + 1
                If optShowAllL_DB.Checked Then
                    ' The colour applies to the whole list box: black for All, blue for Matched
                    ' and red for Unmatched.
                    lstWorkingOn.ForeColor = Drawing.Color.Black
                    lstWorkingOn.Items.Add(aLocationWorkingOn(i))
                ElseIf optShowML_DB.Checked Then
                    lstWorkingOn.ForeColor = Drawing.Color.Blue
                    If aLocationWorkingOn(i).QAFlag = True Then lstWorkingOn.Items.Add(aLocationWorkingOn(i))
                ElseIf optShowUML_DB.Checked Then
                    lstWorkingOn.ForeColor = Drawing.Color.Red
                    If aLocationWorkingOn(i).QAFlag = False Then lstWorkingOn.Items.Add(aLocationWorkingOn(i))
                End If
            Next i
            InsertMessage("Editing group: " & WorkingOnGroupName & " (" & WorkingOnGroupPath & ")", False)

            optShowAllL_DB.Text = " All (" & intTotalCount & ")"
            optShowML_DB.Text = " Matched (" & intMatchedCount & ")"
            optShowUML_DB.Text = " Unmatched (" & intTotalCount - intMatchedCount & ")"


            ' The selection is restored by an exact, case-sensitive text match. If the item is now
            ' filtered out, the index stays -1 and the list ends with nothing selected.
            If Not (Len(strTemp) = 0) Then
                For i = 0 To lstWorkingOn.Items.Count - 1
                    strSelectedText = lstWorkingOn.Items(i).ToString
                    If strTemp = strSelectedText Then intSelectedIndex = i : Exit For
                Next i
            End If
            lstWorkingOn.SelectedIndex = intSelectedIndex
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            lstWorkingOn.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors ShowLocationsWorkingOn for lstSource and the _Lib options, with a separator and
    ''' source message added. Here the selection is restored by comparing text without regard to
    ''' case.
    ''' </summary>
    Private Sub ShowLocationsSource()
        'Input: aLocationSource (should be predefined)
        'Input:  opt.
        'Output: Fill item listbox, marched or unmatched or all item.
        'Output: msgbox for general mesage.

        Dim strSelectedText As String
        Dim i, intSelectedIndex, intMatchedCount, intTotalCount As Integer
        Dim strTemp As String

        If blnStartSyn = False Then Exit Sub
        Try
            intTotalCount = aLocationSource.Count

            ' An empty source group clears the list and zeroes all three captions. Finally still
            ' calls ResumeLayout, even though SuspendLayout was never reached.
            If intTotalCount = 0 Then
                lstSource.Items.Clear()
                optShowAllL_Lib.Text = " All (0)"
                optShowML_Lib.Text = " Matched (0)"
                optShowUML_Lib.Text = " Unmatched (0)"
                Exit Sub
            End If

            intSelectedIndex = -1
            strTemp = ""
            If Not (lstSource.SelectedIndex = -1) Then
                strTemp = lstSource.Items(lstSource.SelectedIndex).ToString
            End If
            lstSource.SuspendLayout()
            lstSource.Items.Clear()

            intMatchedCount = 0
            For i = 0 To intTotalCount - 1
                If aLocationSource(i).QAFlag = True Then intMatchedCount = intMatchedCount + 1
                If optShowAllL_Lib.Checked Then
                    lstSource.ForeColor = Drawing.Color.Black
                    lstSource.Items.Add(aLocationSource(i))
                ElseIf optShowML_Lib.Checked Then
                    lstSource.ForeColor = Drawing.Color.Blue
                    If aLocationSource(i).QAFlag = True Then lstSource.Items.Add(aLocationSource(i))
                ElseIf optShowUML_Lib.Checked Then
                    lstSource.ForeColor = Drawing.Color.Red
                    If aLocationSource(i).QAFlag = False Then lstSource.Items.Add(aLocationSource(i))
                End If
            Next i

            optShowAllL_Lib.Text = " All (" & intTotalCount & ")"
            optShowML_Lib.Text = " Matched (" & intMatchedCount & ")"
            optShowUML_Lib.Text = " Unmatched (" & intTotalCount - intMatchedCount & ")"

            InsertMessage("--", False)
            InsertMessage("Source: " & SourceGroupName & " (" & SourceGroupPath & ")", False)
            If Not (Len(strTemp) = 0) Then
                For i = 0 To lstSource.Items.Count - 1
                    strSelectedText = lstSource.Items(i).ToString
                    If strTemp.ToLower = strSelectedText.ToLower Then intSelectedIndex = i : Exit For
                Next i
            End If
            lstSource.SelectedIndex = intSelectedIndex
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            lstSource.ResumeLayout()
        End Try

    End Sub

#Region "Source Location Group Combobox"

    ''' <summary>
    ''' Loads the chosen group into aLocationSource and refreshes through WhenWorkingOnGroupChanged
    ''' only if the read succeeds. Clearing the combo selection empties lstSource but leaves
    ''' aLocationSource as it was.
    ''' </summary>
    Private Sub cboOtherSourceGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOtherSourceGroup.SelectedIndexChanged
        Try
            If cboOtherSourceGroup.SelectedIndex = -1 Then
                lstSource.Items.Clear()
                Exit Sub
            End If

            ' SelectedItem is late-bound here. The name and path are stored before the read, so
            ' they change even if loading fails.
            SourceGroupName = cboOtherSourceGroup.SelectedItem.GroupListName
            SourceGroupPath = cboOtherSourceGroup.SelectedItem.GroupListPath

            If ReadLocationGroupAndPopulateArrayList(SourceGroupPath, aLocationSource) Then
                WhenWorkingOnGroupChanged()
            End If
            ' btnAdd is disabled when the source and working groups share a path, and enabled
            ' otherwise.
            If WorkingOnGroupPath = SourceGroupPath Then btnAdd.Enabled = False Else btnAdd.Enabled = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Location Group Combobox"
    ''' <summary>
    ''' Switches the group being edited. It first offers to save unsaved changes, then loads the new
    ''' group. The new name and path are stored only after a successful read, so a failed read keeps
    ''' the previous group's identity and its dirty flag.
    ''' </summary>
    Private Sub cboWorkingOnLocationGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWorkingOnLocationGroup.SelectedIndexChanged
        Try
            If blnStartSyn = False Then Exit Sub

            'When you switch between the working groups, you may missing save the changes.
            If WorkingOnGroupHasBeenChanged = True Then
                Dim strMsg As String = "Do you want to save the change?"
                Dim dlgMgs As DialogResult
                ' Answering No discards the pending edits, because the flag is cleared once the
                ' new group loads.
                dlgMgs = MessageBox.Show(strMsg, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dlgMgs = DialogResult.Yes Then
                    ' A failed save is only reported; the switch to the new group still goes
                    ' ahead.
                    If Not SaveWorkingOnGroup() Then MessageBox.Show("Save Location list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            If Not ReadLocationGroupAndPopulateArrayList(cboWorkingOnLocationGroup.SelectedItem.GroupListPath.ToString, aLocationWorkingOn) Then Exit Sub
            WorkingOnGroupName = cboWorkingOnLocationGroup.SelectedItem.GroupListName.ToString
            WorkingOnGroupPath = cboWorkingOnLocationGroup.SelectedItem.GroupListPath.ToString

            WhenWorkingOnGroupChanged()
            WorkingOnGroupHasBeenChanged = False

            If WorkingOnGroupPath = SourceGroupPath Then btnAdd.Enabled = False Else btnAdd.Enabled = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Source Seclection Button"
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        ' The enum value is passed as the Integer that SelectionAction switches on.
        SelectionAction(LocationOptionSelec.All)
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        SelectionAction(LocationOptionSelec.None)
    End Sub

    Private Sub btnSelectInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectInverse.Click
        SelectionAction(LocationOptionSelec.Inverse)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then selects, clears or inverts the selection of every lstSource
    ''' item. The end index is taken once at entry, and an empty list makes each loop run zero
    ''' times. Answering No leaves the selection untouched.
    ''' </summary>
    Private Sub SelectionAction(ByVal iOption As Integer)
        Dim i As Integer
        Dim strMsg, strTitle As String
        Dim dlgMsg As DialogResult
        Dim iStartIndex As Integer = 0
        Dim iEndIndex As Integer = lstSource.Items.Count - 1

        Try
            Select Case iOption
                Case LocationOptionSelec.All
                    strMsg = "Select all the items?"
                    strTitle = "Select items to edit"
                    dlgMsg = MessageBox.Show(strMsg, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If dlgMsg = DialogResult.No Then Exit Sub

                    For i = iStartIndex To iEndIndex
                        lstSource.SetSelected(i, True)
                    Next
                Case LocationOptionSelec.None
                    strMsg = "Disselect all the items?"
                    strTitle = "Select items to edit"
                    dlgMsg = MessageBox.Show(strMsg, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If dlgMsg = DialogResult.No Then Exit Sub

                    For i = iStartIndex To iEndIndex
                        lstSource.SetSelected(i, False)
                    Next
                Case LocationOptionSelec.Inverse
                    strMsg = "Reverse your selection?"
                    strTitle = "Select items to edit"
                    dlgMsg = MessageBox.Show(strMsg, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If dlgMsg = DialogResult.No Then Exit Sub

                    ' Inverse toggles each item one at a time. For example, with [on, off, on] the
                    ' result is [off, on, off].
                    For i = iStartIndex To iEndIndex
                        If lstSource.GetSelected(i) = False Then
                            lstSource.SetSelected(i, True)
                        Else
                            lstSource.SetSelected(i, False)
                        End If
                    Next
            End Select

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Sorting Options Button"
    ''' <summary>
    ''' Moves the selected working item up one place in both the list box and aLocationWorkingOn,
    ''' keeping them parallel. This relies on list index matching array index, which holds only in
    ''' the All view; the filtered views disable this button.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            Dim i As Integer
            Dim objTemp As New EltaTix.clsLocation

            If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
            objTemp = lstWorkingOn.SelectedItem
            i = lstWorkingOn.SelectedIndex
            If i = 0 Then Exit Sub

            ' Inserting before removing shifts the original entry to i+1. For example, with [A, B,
            ' C] and i=2, inserting C at 1 gives [A, C, B, C], and removing at 3 gives [A, C, B].
            lstWorkingOn.Items.Insert(i - 1, objTemp)
            aLocationWorkingOn.Insert(i - 1, objTemp)
            lstWorkingOn.Items.RemoveAt(i + 1)
            aLocationWorkingOn.RemoveAt(i + 1)

            lstWorkingOn.Refresh()
            If i >= 1 Then lstWorkingOn.SelectedIndex = i - 1
            WorkingOnGroupHasBeenChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected working item down one place in both collections, and does nothing when
    ''' the last item is selected.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            Dim i As Integer
            Dim objTemp As New EltaTix.clsLocation

            If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
            objTemp = lstWorkingOn.SelectedItem
            i = lstWorkingOn.SelectedIndex
            If i = lstWorkingOn.Items.Count - 1 Then Exit Sub

            ' Removing before inserting keeps the index right. For example, with [A, B, C] and
            ' i=1, removing gives [A, C], and inserting B at 2 gives [A, C, B].
            lstWorkingOn.Items.RemoveAt(i)
            aLocationWorkingOn.RemoveAt(i)
            lstWorkingOn.Items.Insert(i + 1, objTemp)
            aLocationWorkingOn.Insert(i + 1, objTemp)

            lstWorkingOn.Refresh()
            lstWorkingOn.SelectedIndex = i + 1
            WorkingOnGroupHasBeenChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turning Sorted on makes the list box sort its items by display text. Turning it off again
    ''' keeps that order for later inserts. aLocationWorkingOn is then rebuilt from the list, so
    ''' both share the sorted order.
    ''' </summary>
    Private Sub btnSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort.Click
        Dim i As Integer

        Try
            lstWorkingOn.Sorted = True
            lstWorkingOn.Refresh()
            lstWorkingOn.Sorted = False
            ' The rebuild copies only what the list box shows, which is why the filtered views
            ' disable this button: hidden items would otherwise be lost.
            aLocationWorkingOn.Clear()
            For i = 0 To lstWorkingOn.Items.Count - 1
                aLocationWorkingOn.Add(lstWorkingOn.Items(i))
            Next
            WorkingOnGroupHasBeenChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Switching the comparison rule clears any error shown on the checkbox and refreshes through
    ''' WhenWorkingOnGroupChanged so the matches reflect the new rule.
    ''' </summary>
    Private Sub chkCompare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompare.CheckedChanged
        Try
            ErrorProvider1.SetError(chkCompare, "")
            WhenWorkingOnGroupChanged()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the option losing and the option gaining the check. The Checked
    ''' test means only the newly checked option refreshes the list. The Matched view disables Up,
    ''' Down and Sort because list positions no longer match array indices.
    ''' </summary>
    Private Sub optShowML_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowML_DB.CheckedChanged
        If optShowML_DB.Checked = True Then
            btnUp.Enabled = False
            btnDown.Enabled = False
            btnSort.Enabled = False
            ShowLocationsWorkingOn()
        End If
    End Sub

    ''' <summary>
    ''' The Unmatched view disables reordering for the same reason as the Matched view.
    ''' </summary>
    Private Sub optShowUML_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowUML_DB.CheckedChanged
        If optShowUML_DB.Checked = True Then
            btnUp.Enabled = False
            btnDown.Enabled = False
            btnSort.Enabled = False
            ShowLocationsWorkingOn()
        End If
    End Sub

    ''' <summary>
    ''' Only the All view shows every item at its array index, so reordering and sorting are turned
    ''' back on here.
    ''' </summary>
    Private Sub optShowAllL_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowAllL_DB.CheckedChanged
        If optShowAllL_DB.Checked = True Then
            btnUp.Enabled = True
            btnDown.Enabled = True
            btnSort.Enabled = True
            ShowLocationsWorkingOn()
        End If

    End Sub

    ''' <summary>
    ''' The source list has no reordering, so its options only refresh the display.
    ''' </summary>
    Private Sub optShowML_Lib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowML_Lib.CheckedChanged
        If optShowML_Lib.Checked = True Then ShowLocationsSource()
    End Sub

    Private Sub optShowUML_Lib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowUML_Lib.CheckedChanged
        If optShowUML_Lib.Checked = True Then ShowLocationsSource()

    End Sub

    Private Sub optShowAllL_Lib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowAllL_Lib.CheckedChanged
        If optShowAllL_Lib.Checked = True Then ShowLocationsSource()

    End Sub

    ''' <summary>
    ''' Opens the item editor for a single selected working item and writes the result back into the
    ''' array object in place. Nothing happens when several items are selected or none is.
    ''' </summary>
    Private Sub lstWorkingOn_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWorkingOn.DoubleClick
        Try
            If lstWorkingOn.SelectedIndices.Count > 1 Then Exit Sub
            If lstWorkingOn.SelectedIndex = -1 Then Exit Sub

            Dim frmTemp As frmEditLocationItem
            Dim iLocationIndex As Integer
            Dim objWorkingOn As EltaTix.clsLocation

            ' In a filtered view, the list position is not the array index, so the item is looked
            ' up with FindOriginalArrayListPosition; in the All view the two positions coincide.
            If optShowAllL_DB.Checked = False Then
                If Not FindOriginalArrayListPosition(lstWorkingOn.SelectedItem, iLocationIndex) Then InsertMessage("Editing item error.", True) : Exit Sub

            Else
                iLocationIndex = lstWorkingOn.SelectedIndex
            End If

            objWorkingOn = aLocationWorkingOn.Item(iLocationIndex)
            frmTemp = New frmEditLocationItem

            frmTemp.UserSetGroupUpdatesOptionIndex = 0
            frmTemp.UserSetDatasetUpdatesOptionIndex = 0
            ' The editor receives the whole working collection along with a copy of the chosen
            ' item's properties, not the item itself.
            frmTemp.UserPreSelectedLocationCollection = aLocationWorkingOn
            Dim i As Integer
            i = 0

            Try
                frmTemp.UserPreSelectedLocation.CopyLocationPropertiesFrom(objWorkingOn)
                frmTemp.ShowDialog()
            Catch ex As Exception
                ' If the editor fails to open, only a warning is shown, and SaveUpdated is still
                ' checked afterwards.
                MessageBox.Show("Open Location Editor failed.", "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

            ' Changes are copied back only when the editor reports a save. The matches are then
            ' refreshed and the group is marked unsaved.
            If frmTemp.SaveUpdated = True Then
                objWorkingOn.CopyLocationPropertiesFrom(frmTemp.UserFinalUpdatedLocation)
                WhenWorkingOnGroupChanged()
                WorkingOnGroupHasBeenChanged = True
            End If
            frmTemp.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace

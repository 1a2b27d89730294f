' Lets the user edit location entries in a working-on group and match them against entries in a
' source library list. Selecting a working-on item fills editable fields and an alias tree.
' TurnAllOn and TurnAllOff switch the form between editing and browsing. ReflectSingleItemChange
' writes the edited values back into aLocationWorkingOn when the selection moves on. The flags
' WorkingOnItemDuringEditing and WorkingOnItemChangedByUserInput are shared: the text-box key
' handlers set the second only while the first is on, and the write-back needs both. AiSearch runs
' three progressively looser matching passes, and cmnuDeleteEntireList_Click removes the whole
' group from the meta list and can delete its file.
Imports EPIPHINY.EpiClass
Imports EPIPHINY.modSystem
Imports EPIPHINY.modGroup
Imports System.IO

Namespace EPIPHINY
Partial Public Class frmGroupEditorLocation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the newly selected working-on item in the detail fields, first committing any pending
    ''' edit of the previously selected item; nothing happens until blnStartSyn is set.
    ''' </summary>
    Private Sub lstWorkingOn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstWorkingOn.SelectedIndexChanged
        Try
            Dim i As Integer

            If Not blnStartSyn Then Exit Sub

            ' An empty selection or empty list blanks and locks the detail fields instead.
            If lstWorkingOn.SelectedIndex = -1 Then TurnAllOff() : Exit Sub
            If lstWorkingOn.Items.Count = 0 Then TurnAllOff() : Exit Sub

            TabControl_bottom.SelectedIndex = 0


            ' Order matters: the write-back runs while SelectedItemIndex still holds the previous
            ' item's position and the text boxes still hold its values; updating the index first
            ' would store the old fields onto the new item.
            If WorkingOnItemDuringEditing Then
                ReflectSingleItemChange()
                TurnAllOff()
            End If


            SelectedItemIndex = lstWorkingOn.SelectedIndex


            treItemAlias.Nodes.Clear()


            ' SelectedItem is typed Object, so these members are resolved at run time; an item
            ' without them raises an error that is caught below.
            txtNewName.Text = lstWorkingOn.SelectedItem.LocationName.ToString
            txtCoorSystem.Text = lstWorkingOn.SelectedItem.LocationCoordinatesName.ToString
            txtLocEast.Text = lstWorkingOn.SelectedItem.LocationEast.ToString
            txtLocNorth.Text = lstWorkingOn.SelectedItem.LocationNorth.ToString
            txtLocationDescription.Text = lstWorkingOn.SelectedItem.LocationDescription.ToString


            ' Aliases are read from index 0 to AltNamesTotal - 1; a total of zero leaves the tree
            ' empty.
            If lstWorkingOn.SelectedItem.AltNamesTotal > 0 Then
                For i = 0 To lstWorkingOn.SelectedItem.AltNamesTotal - 1
                    treItemAlias.Nodes.Add(lstWorkingOn.SelectedItem.AltNames(i).ToString)
                Next
            End If


        Catch ex As Exception
            ' Err.Description and Err.Number describe the exception just caught.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Read-only counterpart for the source list: fills the V-suffixed fields on the second tab and
    ''' does not touch any editing flags.
    ''' </summary>
    Private Sub lstSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSource.SelectedIndexChanged
        Try
            Dim i As Integer
            If lstSource.SelectedIndex = -1 Then Exit Sub
            If lstSource.Items.Count = 0 Then Exit Sub
            If Not blnStartSyn Then Exit Sub

            TabControl_bottom.SelectedIndex = 1

            treItemAliasV.Nodes.Clear()
            txtNewNameV.Text = lstSource.SelectedItem.LocationName.ToString


            treItemAliasV.Nodes.Clear()


            txtNewNameV.Text = lstSource.SelectedItem.LocationName.ToString
            txtCoorSystemV.Text = lstSource.SelectedItem.LocationCoordinatesName.ToString
            txtLocEastV.Text = lstSource.SelectedItem.LocationEast.ToString
            txtLocNorthV.Text = lstSource.SelectedItem.LocationNorth.ToString
            txtLocationDescriptionV.Text = lstSource.SelectedItem.LocationDescription.ToString

            If lstSource.SelectedItem.AltNamesTotal > 0 Then
                For i = 0 To lstSource.SelectedItem.AltNamesTotal - 1
                    treItemAliasV.Nodes.Add(lstSource.SelectedItem.AltNames(i).ToString)
                Next
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Delete or Backspace removes the selected working-on entry through DeleteFromWorkingOnList.
    ''' </summary>
    Private Sub lstWorkingOn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstWorkingOn.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then DeleteFromWorkingOnList()
    End Sub

    ''' <summary>
    ''' Shared by both lists, with sender late-bound. A right-click selects the item under the
    ''' pointer so the context menu acts on it; clicking below the items gives -1, so with 3 items
    ''' the last one, index 2, gets selected. Errors are ignored.
    ''' </summary>
    Private Sub listBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstWorkingOn.MouseDown, lstSource.MouseDown
        Dim i As Integer
        Try
            sender.Focus()
            If e.Button = MouseButtons.Right Then
                i = sender.IndexFromPoint(New Point(e.X, e.Y))
                sender.SelectedIndex = i
                If sender.SelectedIndex = -1 AndAlso (sender.Items.Count > 0) Then sender.SelectedIndex = sender.Items.Count - 1
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enters edit mode: the detail fields become writable and the alias tree is enabled, while
    ''' btnRemove, btnUp, btnDown and btnSort stay disabled until TurnAllOff enables them again.
    ''' </summary>
    Private Sub TurnAllOn()
        'Turn items all ON
        Try

            'Turn to Working on tab
            If TabControl_bottom.SelectedIndex <> 0 Then TabControl_bottom.SelectedIndex = 0

            'Turn all items on
            WorkingOnItemDuringEditing = True
            txtNewName.ReadOnly = False
            txtCoorSystem.ReadOnly = False
            txtLocEast.ReadOnly = False
            txtLocNorth.ReadOnly = False
            txtLocationDescription.ReadOnly = False


            btnAddAlias.Enabled = True
            treItemAlias.Enabled = True
            btnRemove.Enabled = False
            btnUp.Enabled = False
            btnDown.Enabled = False
            btnSort.Enabled = False
            btnAddAlias.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaves edit mode. The editing flag is cleared first, so the key handlers stop marking
    ''' changes. The fields are blanked and locked. WorkingOnItemChangedByUserInput is left as it
    ''' is.
    ''' </summary>
    Private Sub TurnAllOff()
        'Turn items all OFF
        Try
            ' Nothing is saved here; a caller that wants to keep edits must call
            ' ReflectSingleItemChange first, as the selection handler does.
            WorkingOnItemDuringEditing = False
            treItemAlias.Nodes.Clear()


            txtNewName.Text = ""
            txtCoorSystem.Text = ""
            txtLocEast.Text = ""
            txtLocNorth.Text = ""
            txtLocationDescription.Text = ""


            txtNewName.ReadOnly = True
            txtCoorSystem.ReadOnly = True
            txtLocEast.ReadOnly = True
            txtLocNorth.ReadOnly = True
            txtLocationDescription.ReadOnly = True

            treItemAlias.Enabled = False
            btnAddAlias.Enabled = False

            btnRemove.Enabled = True
            btnUp.Enabled = True
            btnDown.Enabled = True
            btnSort.Enabled = True
            btnAddAlias.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the detail fields and alias tree into the aLocationWorkingOn entry of the item at
    ''' SelectedItemIndex, but only when user input has marked a change.
    ''' </summary>
    Private Sub ReflectSingleItemChange()
        Try
            Dim SelectedItemIndex_arrayList As Integer
            Dim i As Integer

            If Not WorkingOnItemChangedByUserInput Then Exit Sub

            If Me.SelectedItemIndex = -1 Then Exit Sub
            If aLocationWorkingOn.Count = 0 Then Exit Sub

            ' SearchInArrayListIndex turns the list position into the index used for
            ' aLocationWorkingOn below.
            SelectedItemIndex_arrayList = SearchInArrayListIndex(Me.SelectedItemIndex)

            'Location
            aLocationWorkingOn.Item(SelectedItemIndex_arrayList).LocationName = txtNewName.Text
            aLocationWorkingOn.Item(SelectedItemIndex_arrayList).LocationCoordinatesName = txtCoorSystem.Text
            ' East and north are assigned as the raw text of their boxes.
            aLocationWorkingOn.Item(SelectedItemIndex_arrayList).LocationEast = txtLocEast.Text
            aLocationWorkingOn.Item(SelectedItemIndex_arrayList).LocationNorth = txtLocNorth.Text
            aLocationWorkingOn.Item(SelectedItemIndex_arrayList).LocationDescription = txtLocationDescription.Text

            'AltNames
            aLocationWorkingOn.Item(SelectedItemIndex_arrayList).ClearLocationAlias()
            ' Aliases are replaced wholesale: after clearing, every tree node is re-added in tree
            ' order, so renames, deletions and additions in the tree all carry over.
            If treItemAlias.GetNodeCount(False) <> 0 Then
                For i = 0 To treItemAlias.GetNodeCount(False) - 1
                    aLocationWorkingOn.Item(SelectedItemIndex_arrayList).AddAliasLocationName(treItemAlias.Nodes(i).Text)
                Next
            End If


            ' The group is then reported as changed through WhenWorkingOnGroupChanged and
            ' WorkingOnGroupHasBeenChanged; WorkingOnItemChangedByUserInput is not reset here.
            WorkingOnItemDuringEditing = False
            WhenWorkingOnGroupChanged()
            WorkingOnGroupHasBeenChanged = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Any key press while editing counts as a change, including keys that leave the text
    ''' unchanged.
    ''' </summary>
    Private Sub txtNewName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewName.KeyDown
        If WorkingOnItemDuringEditing Then WorkingOnItemChangedByUserInput = True
    End Sub

    ''' <summary>
    ''' Same rule for the coordinate-system, east, north and description boxes.
    ''' </summary>
    Private Sub txtAllOther_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoorSystem.KeyDown, txtLocEast.KeyDown, txtLocationDescription.KeyDown, txtLocNorth.KeyDown
        If WorkingOnItemDuringEditing Then WorkingOnItemChangedByUserInput = True
    End Sub

    ''' <summary>
    ''' Adds a placeholder alias numbered one past the current count, so with 2 aliases it adds
    ''' "Alias name (No.3)", selects it and marks the item changed.
    ''' </summary>
    Private Sub btnAddAlias_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAlias.Click
        'Add alias to working on list
        Try
            Dim StrTemp As String


            StrTemp = "Alias name (No." & treItemAlias.GetNodeCount(False) + 1 & ")"
            treItemAlias.Nodes.Add(StrTemp)
            treItemAlias.SelectedNode = treItemAlias.Nodes(treItemAlias.GetNodeCount(False) - 1)


            WorkingOnItemChangedByUserInput = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub treItemAlias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treItemAlias.KeyDown
        Try
            ' Does nothing without a selected node or with an empty tree.
            If treItemAlias.SelectedNode Is Nothing Or treItemAlias.GetNodeCount(False) = 0 Then Exit Sub


            If e.KeyCode = Keys.Delete Then

                ' Removing a node counts as a change, so the write-back drops that alias.
                treItemAlias.SelectedNode.Remove()

                WorkingOnItemChangedByUserInput = True

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing label means the edit ended without a new label and is simply closed; an empty
    ''' label is rejected and editing restarts on the same node.
    ''' </summary>
    Private Sub treItemAlias_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treItemAlias.AfterLabelEdit
        'Check if the new name of the alias is ok
        Try

            If Not (e.Label Is Nothing) Then
                If Len(e.Label) = 0 Then
                    e.CancelEdit = True
                    MessageBox.Show("Invalid name." + ControlChars.Cr + "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Node.BeginEdit()
                Else
                    WorkingOnItemChangedByUserInput = True
                End If
            Else
                e.Node.EndEdit(False)
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Edit mode can only start when a working-on item is selected.
    ''' </summary>
    Private Sub cmnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
        If lstWorkingOn.Items.Count = 0 Then Exit Sub
        TurnAllOn()
    End Sub

    Private Sub cmnuInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuInsert.Click
        AddLocationAsNew()
    End Sub

    Private Sub cmnuFindMatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuFindMatch.Click
        AiSearch()
    End Sub

    ''' <summary>
    ''' Looks for a source item that may match the selected working-on item. Up to three passes
    ''' start at the same index, and the first hit is selected in lstSource and reported through
    ''' InsertMessage.
    ''' </summary>
    Private Sub AiSearch()
        Dim WorkingOnItem_ind As Integer
        Dim SourceItem_current_ind As Integer
        Dim SourceItem_start_ind As Integer
        Dim StrTemp1 As String
        Dim StrTemp As String
        Dim WorkingOnItem As String
        Dim SourceItem As String

        If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
        If lstWorkingOn.Items.Count = 0 Then Exit Sub
        If lstSource.Items.Count = 0 Then Exit Sub

        Try

            WorkingOnItem_ind = lstWorkingOn.SelectedIndex

            ' The item's QAFlag decides which library option button is checked before the search.
            If lstWorkingOn.Items(WorkingOnItem_ind).QAFlag Then
                optShowML_Lib.Checked = True
            Else
                optShowAllL_Lib.Checked = True
            End If


            SourceItem_start_ind = 0

            WorkingOnItem = lstWorkingOn.Items(lstWorkingOn.SelectedIndex).ToString


            'Keep only the current item selected in the library group
            SourceItem_current_ind = lstSource.SelectedIndex
            ' A multi-selection collapses to the current item, so the start index below refers to
            ' a single item.
            If lstSource.SelectedItems.Count > 1 Then
                lstSource.SelectedItems.Clear()
                lstSource.SelectedIndex = SourceItem_current_ind

            End If


            ' The prompt is only shown when the selection is before the last library item. With
            ' the last item selected, or none, the search starts at 0.
            If lstSource.SelectedIndex >= 0 And lstSource.SelectedIndex < lstSource.Items.Count - 1 Then
                Dim Dr As DialogResult
                Dr = MessageBox.Show("Start from top?", "Searching", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Dr = Windows.Forms.DialogResult.No Then
                    ' With 10 source items and index 3 selected, No starts the search at 4 and Yes
                    ' starts it at 0.
                    SourceItem_start_ind = lstSource.SelectedIndex + 1
                Else
                    SourceItem_start_ind = 0
                End If
            End If


            'Find possible match
            For SourceItem_current_ind = SourceItem_start_ind To lstSource.Items.Count - 1

                ' First pass: the working-on item's LocationPossibleEqualsTo decides.
                If lstWorkingOn.Items(WorkingOnItem_ind).LocationPossibleEqualsTo(lstSource.Items(SourceItem_current_ind)) Then

                    lstSource.SelectedItems.Clear()
                    lstSource.SelectedIndex = SourceItem_current_ind
                    InsertMessage("Found possible matching item [" & WorkingOnItem & "] : [" & lstSource.Items(SourceItem_current_ind).LocationName.ToString & "]", False)
                    Exit Sub

                End If
            Next


            'Find if current location string is partially equal
            StrTemp = lstWorkingOn.Items(WorkingOnItem_ind).LocationName.ToString.ToUpper
            For SourceItem_current_ind = SourceItem_start_ind To lstSource.Items.Count - 1
                SourceItem = lstSource.Items(SourceItem_current_ind).LocationName.ToString.ToUpper
                ' Second pass: upper-cased names match when either one contains the other, so
                ' "RIVER BEND" and "BEND" match. InStr returns 1 for an empty search string, so an
                ' empty name on either side also counts as a match.
                If InStr(StrTemp, SourceItem, CompareMethod.Text) > 0 Or InStr(SourceItem, StrTemp, CompareMethod.Text) > 0 Then
                    'Partially equal found
                    lstSource.SelectedItems.Clear()
                    lstSource.SelectedIndex = SourceItem_current_ind
                    InsertMessage("Found partially possible matching item [" & WorkingOnItem & "] : [" & lstSource.Items(SourceItem_current_ind).LocationName.ToString & "]", False)
                    Exit Sub
                End If
            Next


            'Find if part of current location string contained by any location title in library
            StrTemp = lstWorkingOn.Items(WorkingOnItem_ind).LocationName.ToString
            ' Third pass, only for names with a space: the user gives a keyword, defaulting to the
            ' full name. A blank answer or Cancel ends the search with no message. Reusing the
            ' full name is refused because the second pass already tested it.
            If InStr(StrTemp, " ") > 0 Then
                StrTemp1 = InputBox("Please define the key word you want to search.", "Advanced search", StrTemp)
                If Len(StrTemp1) = 0 Then Exit Sub
                If StrTemp1.ToLower = StrTemp.ToLower Then
                    MessageBox.Show("Please use a different key word", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                StrTemp1 = StrTemp1.ToUpper
                ' Leading and trailing spaces are stripped by hand; an all-space keyword ends up
                ' empty and matches nothing, because of the length check below.
                While Mid(StrTemp1, 1, 1) = " "
                    StrTemp1 = Mid(StrTemp1, 2)
                End While

                While Len(StrTemp1) > 0 AndAlso Mid(StrTemp1, Len(StrTemp1)) = " "
                    StrTemp1 = Mid(StrTemp1, 1, Len(StrTemp1) - 1)
                End While
                For SourceItem_current_ind = SourceItem_start_ind To lstSource.Items.Count - 1
                    SourceItem = lstSource.Items(SourceItem_current_ind).LocationName.ToString.ToUpper
                    If Len(StrTemp1) > 0 AndAlso InStr(SourceItem, StrTemp1, CompareMethod.Text) > 0 Then
                        lstSource.SelectedItems.Clear()
                        lstSource.SelectedIndex = SourceItem_current_ind
                        InsertMessage("Found partially possible matching item [" & WorkingOnItem & "] : [" & lstSource.Items(SourceItem_current_ind).LocationName.ToString & "]", False)
                        Exit Sub
                    End If
                Next

            End If

            ' Reached when no pass found a match, including when the keyword matched nothing.
            InsertMessage("Could not find possible matching item of " & WorkingOnItem, False)

        Catch ex As Exception
            MessageBox.Show("Could not find possible matching library item." + ControlChars.CrLf + Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current working-on group. ConfirmedDelete is preset to True, so when
    ''' blnAskBeforeDelete_Group is off the deletion goes ahead without the dialog.
    ''' </summary>
    Private Sub cmnuDeleteEntireList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteEntireList.Click
        Try
            Dim WorkingOnItem_Out As Integer
            Dim WorkingOnItemIndex_current As Integer
            Dim SourceGroupIndex_current As Integer
            Dim objfrmDelete As New frmConfirmDelete


            objfrmDelete.ConfirmedDelete = True
            objfrmDelete.WorkingOn = "Delete Location group: " & WorkingOnGroupPath
            objfrmDelete.Source = " from list: " & modSystem.MyProject.MetaLocationTemplate

            objfrmDelete.DeleteAsFile = blnDeleteAsFile
            If blnAskBeforeDelete_Group Then
                objfrmDelete.ShowDialog()
            End If
            If objfrmDelete.ConfirmedDelete Then
                ' The dialog's choices are kept in form fields for the next deletion.
                blnAskBeforeDelete_Group = objfrmDelete.AskAgain
                blnDeleteAsFile = objfrmDelete.DeleteAsFile
            Else
                Exit Sub
            End If
            ' RemoveGroupFromMetaList puts the removed position in WorkingOnItem_Out; if it is
            ' still -1, nothing on the form changes.
            WorkingOnItem_Out = -1
            WorkingOnItemIndex_current = cboWorkingOnLocationGroup.SelectedIndex
            SourceGroupIndex_current = cboOtherSourceGroup.SelectedIndex


            If RemoveGroupFromMetaList("LocationListMeta", WorkingOnGroupPath, aLocationGroupMeta, modSystem.MyProject.MetaLocationTemplate, WorkingOnItem_Out) Then

                If WorkingOnItem_Out <> -1 Then
                    ' The file is removed only after the meta list has been updated.
                    If blnDeleteAsFile Then
                        If File.Exists(WorkingOnGroupPath) Then
                            File.Delete(WorkingOnGroupPath)
                        End If
                    End If
                    ' The group no longer exists, so pending-change flags are cleared so that no
                    ' save is attempted for it.
                    WorkingOnGroupHasBeenChanged = False
                    WorkingOnItemChangedByUserInput = False


                    'Remove from combobox
                    cboWorkingOnLocationGroup.Items.RemoveAt(WorkingOnItem_Out)
                    ' Both combo boxes are trimmed at the same index, so they must list the groups
                    ' in the same order.
                    cboOtherSourceGroup.Items.RemoveAt(WorkingOnItem_Out)

                    If cboWorkingOnLocationGroup.Items.Count = 0 Then
                        lstWorkingOn.Items.Clear()
                        cboWorkingOnLocationGroup.SelectedIndex = -1
                    Else
                        ' Keeps the selection on a surviving group: with index 3 selected and 1
                        ' removed, the selection moves to 2. Removing index 0 while it is selected
                        ' gives -1, which leaves nothing selected.
                        If WorkingOnItemIndex_current >= WorkingOnItem_Out Then
                            cboWorkingOnLocationGroup.SelectedIndex = WorkingOnItemIndex_current - 1
                        Else
                            cboWorkingOnLocationGroup.SelectedIndex = WorkingOnItemIndex_current
                        End If
                    End If

                    If cboOtherSourceGroup.Items.Count = 0 Then
                        lstSource.Items.Clear()
                        cboOtherSourceGroup.SelectedIndex = -1
                    Else
                        ' Same index adjustment for the source combo box.
                        If SourceGroupIndex_current >= WorkingOnItem_Out Then
                            cboOtherSourceGroup.SelectedIndex = SourceGroupIndex_current - 1
                        Else
                            cboOtherSourceGroup.SelectedIndex = SourceGroupIndex_current
                        End If
                    End If


                    ' Tells the form's closing logic that a refresh is needed.
                    RequestRefreshWhenClose = True
                End If

            End If

        Catch ex As Exception
            ' Any failure during the deletion is reported with the error's description and number.
            MessageBox.Show("Could not save the Location Group " & ControlChars.CrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
End Namespace

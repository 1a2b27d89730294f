' Compares a source parameter group with the group being edited, flags the items each has in
' common, and shows either list filtered to all, matched or unmatched items with counts. It also
' lets the user reorder, sort and edit the edited list. The two ArrayLists aParameterSource and
' aParameterWorkingOn are shared by every routine here, and the QAFlag on each item is what links
' them. MarkMatchedParameter writes those flags and the two Show routines only read them, so
' matching has to run before a list is redrawn. WorkingOnGroupHasBeenChanged marks unsaved edits
' and is checked before another group is loaded.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports EltaTix
Namespace EPIPHINY
Partial Public Class frmGroupEditorParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears QAFlag and QAString on both lists, then checks each source item against the working
    ''' list and flags the source item and the first working item that match it. Comparisons run on
    ''' scratch copies, but the flags are written to the real list items. One working item can be
    ''' flagged by several source items.
    ''' </summary>
    Private Sub MarkMatchedParameter()

        Try

            ' With either list missing there is nothing to compare, and any existing flags are
            ' left untouched.
            If aParameterSource Is Nothing Or aParameterWorkingOn Is Nothing Then
                Exit Sub
            End If

            If aParameterWorkingOn.Count = 0 AndAlso aParameterSource.Count = 0 Then
                Exit Sub
            End If

            Dim i As Integer, j As Integer

            ' Flags are cleared even when the other list is empty, so no match from a previous
            ' comparison survives into the Matched/Unmatched views.
            If aParameterSource.Count > 0 Then

                For i = 0 To aParameterSource.Count - 1
                    aParameterSource(i).QAFlag = False
                    aParameterSource(i).QAString = ""
                Next i

                If aParameterWorkingOn.Count = 0 Then
                    Exit Sub
                End If

            End If

            If aParameterWorkingOn.Count > 0 Then

                For i = 0 To aParameterWorkingOn.Count - 1

                    aParameterWorkingOn(i).QAFlag = False
                    aParameterWorkingOn(i).QAString = ""

                Next i

                If aParameterSource.Count = 0 Then
                    Exit Sub
                End If

            End If

            ' The progress bar is sized from the source count, and the Finally block turns it off
            ' again even if a comparison throws.
            Call GetProgressBarReady(aParameterSource.Count - 1, 4, 1)
            Dim m As EltaTix.clsParameter
            Dim ms As EltaTix.clsParameter
            ' Two scratch objects are created once and refilled on every pass, so the comparison
            ' never works on the list items themselves.
            m = New clsParameter("", False)

            Dim strMG As String
            Dim strMS As String

            ms = New clsParameter("", False)

            For i = 0 To aParameterSource.Count - 1

                ms.CopyParameterPropertiesFrom(aParameterSource(i))
                strMS = ms.ParameterName

                Me.ProgressBar1.Value = i + 2
                Me.ProgressBar1.PerformStep()

                For j = 0 To aParameterWorkingOn.Count - 1

                    m.CopyParameterPropertiesFrom(aParameterWorkingOn(j))
                    strMG = m.ParameterName

                    ' chkCompare picks the matching rule: ParameterPossibleEqualsTo when checked,
                    ' otherwise a case-insensitive name comparison.
                    If Me.chkCompare.Checked Then

                        If ms.ParameterPossibleEqualsTo(m, True) Then

                            aParameterSource(i).QAFlag = True
                            aParameterWorkingOn(j).QAFlag = True

                            ' The search stops at the first working item that matches. If the
                            ' working list holds "temp" and "TEMP", only "temp" is flagged for a
                            ' source item named "Temp".
                            Exit For

                        End If

                    Else

                        ' Both names are upper-cased, so "Pressure" matches "PRESSURE".
                        If strMS.ToUpper = strMG.ToUpper Then

                            aParameterSource(i).QAFlag = True
                            aParameterWorkingOn(j).QAFlag = True

                            Exit For

                        End If

                    End If

                Next j

            Next i

        Catch ex As Exception
            ' Err.Description and Err.Number are filled from the caught exception by the VB
            ' runtime.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call TurnOffProgressbar()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds lstWorkingOn from aParameterWorkingOn according to the selected radio filter,
    ''' rewrites the three counts and tries to keep the user's selection. Nothing happens until
    ''' blnStartSyn is set.
    ''' </summary>
    Private Sub ShowParametersWorkingOn()

        If Not blnStartSyn Then Exit Sub

        Try
            Dim i As Integer, j As Integer

            Dim p1 As Integer

            j = aParameterWorkingOn.Count


            ' For an empty group the list is cleared, every count reads zero, and the routine
            ' exits before the selection is captured.
            If aParameterWorkingOn.Count = 0 Then

                Me.lstWorkingOn.Items.Clear()
                Me.optShowAllP_DB.Text = " All (0)"
                Me.optShowMP_DB.Text = " Matched (0)"
                Me.optShowUMP_DB.Text = " Unmatched (0)"
                Exit Sub

            End If

            Dim k As Integer = -1
            Dim strM As String = ""


            ' The selected item's text is saved because clearing the list drops the selection. It
            ' is matched again by text after the rebuild.
            If Me.lstWorkingOn.SelectedIndex <> -1 Then
                strM = Me.lstWorkingOn.Items(Me.lstWorkingOn.SelectedIndex).ToString
            End If

            Me.lstWorkingOn.SuspendLayout()

            Me.lstWorkingOn.Items.Clear()
            p1 = 0

            For i = 0 To j - 1

                ' Matches are counted over the whole list, whatever the filter, so the counts
                ' always describe the full group and not just the rows on show.
                If aParameterWorkingOn(i).QAFlag = True Then p1 = p1 + 1

                If Me.optShowAllP_DB.Checked Then

                    ' ForeColor colours the whole list, not one row: black for All, blue for
                    ' Matched, red for Unmatched.
                    Me.lstWorkingOn.ForeColor = Color.Black
                    Me.lstWorkingOn.Items.Add(aParameterWorkingOn(i))

                ElseIf Me.optShowMP_DB.Checked Then

                    Me.lstWorkingOn.ForeColor = Color.Blue

                    If aParameterWorkingOn(i).QAFlag = True Then

                        Me.lstWorkingOn.Items.Add(aParameterWorkingOn(i))

                    End If

                ElseIf Me.optShowUMP_DB.Checked Then

                    Me.lstWorkingOn.ForeColor = Color.Red

                    If aParameterWorkingOn(i).QAFlag = False Then

                        Me.lstWorkingOn.Items.Add(aParameterWorkingOn(i))

                    End If

                End If

            Next i

            Me.InsertMessage("Editing group: " & WorkingOnGroupName & " (" & WorkingOnGroupPath & ")", False)
            ' For example, 10 items with 4 flagged give "All (10)", "Matched (4)" and "Unmatched
            ' (6)".
            Me.optShowAllP_DB.Text = " All (" & j & ")"
            Me.optShowMP_DB.Text = " Matched (" & p1 & ")"
            Me.optShowUMP_DB.Text = " Unmatched (" & (j - p1) & ")"

            ' The first row whose text matches exactly, case included, becomes selected again. If
            ' the old item is filtered out, k stays -1 and the selection is cleared.
            If Len(strM) <> 0 Then

                For i = 0 To lstWorkingOn.Items.Count - 1

                    If strM = lstWorkingOn.Items(i).ToString Then
                        k = i
                        Exit For
                    End If

                Next i

            End If

            lstWorkingOn.SelectedIndex = k


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.lstWorkingOn.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Does the same for lstSource and the _Lib filter buttons, with two differences: it writes the
    ''' source group into the message area, and it restores the selection ignoring case.
    ''' </summary>
    Private Sub ShowParametersSource()

        If Not blnStartSyn Then Exit Sub

        Try

            Dim i As Integer, j As Integer

            Dim p1 As Integer
            Dim k As Integer = -1
            Dim strM As String = ""

            p1 = aParameterSource.Count

            If p1 = 0 Then
                Me.lstSource.Items.Clear()
                Me.optShowAllP_Lib.Text = " All (0)"
                Me.optShowMP_Lib.Text = " Matched (0)"
                Me.optShowUMP_Lib.Text = " Unmatched (0)"
                Exit Sub
            End If

            If Me.lstSource.SelectedIndex <> -1 Then
                strM = Me.lstSource.Items(Me.lstSource.SelectedIndex).ToString
            End If

            Me.lstSource.SuspendLayout()

            Me.lstSource.Items.Clear()
            j = 0

            For i = 0 To p1 - 1

                ' j counts flagged items over the whole source list and p1 is the total, so
                ' Unmatched is p1 - j.
                If aParameterSource(i).QAFlag = True Then j = j + 1

                If Me.optShowAllP_Lib.Checked Then

                    Me.lstSource.ForeColor = Color.Black
                    Me.lstSource.Items.Add(aParameterSource(i))

                ElseIf Me.optShowMP_Lib.Checked Then

                    Me.lstSource.ForeColor = Color.Blue

                    If aParameterSource(i).QAFlag = True Then

                        Me.lstSource.Items.Add(aParameterSource(i))

                    End If

                ElseIf Me.optShowUMP_Lib.Checked Then

                    Me.lstSource.ForeColor = Color.Red

                    If aParameterSource(i).QAFlag = False Then

                        Me.lstSource.Items.Add(aParameterSource(i))

                    End If

                End If

            Next i

            Me.optShowAllP_Lib.Text = " All (" & p1 & ")"
            Me.optShowMP_Lib.Text = " Matched (" & j & ")"
            Me.optShowUMP_Lib.Text = " Unmatched (" & (p1 - j) & ")"

            Me.InsertMessage("--", False)
            Me.InsertMessage("Source: " & SourceGroupName & " (" & SourceGroupPath & ")", False)

            If Len(strM) <> 0 Then

                For i = 0 To lstSource.Items.Count - 1

                    ' Both sides are lower-cased, so "Flow" reselects a row now shown as "FLOW".
                    If strM.ToLower = lstSource.Items(i).ToString.ToLower Then
                        k = i
                        Exit For
                    End If

                Next i

            End If

            lstSource.SelectedIndex = k

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.lstSource.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the chosen group into aParameterSource and, only if the read succeeds, runs the same
    ''' refresh as a group change. The source name and path are updated before the read, whatever
    ''' its result.
    ''' </summary>
    Private Sub cboOtherSourceGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOtherSourceGroup.SelectedIndexChanged

        Try

            If Me.cboOtherSourceGroup.SelectedIndex = -1 Then
                Me.lstSource.Items.Clear()
                Exit Sub
            End If

            ' GroupListName and GroupListPath are read through late binding on SelectedItem, which
            ' Option Strict Off allows.
            SourceGroupName = Me.cboOtherSourceGroup.SelectedItem.GroupListName
            SourceGroupPath = Me.cboOtherSourceGroup.SelectedItem.GroupListPath

            If modGroup.ReadParameterGroupAndPopulateArrayList(SourceGroupPath, aParameterSource) Then
                Call WhenWorkingOnGroupChanged()
            End If

            ' Add is turned off when both sides point to the same group path, so a group cannot be
            ' added to itself.
            If WorkingOnGroupPath = SourceGroupPath Then
                btnAdd.Enabled = False
            Else
                btnAdd.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Before another group is loaded for editing, the user is offered a save of any unsaved
    ''' changes. The new group is loaded whether or not the save succeeds.
    ''' </summary>
    Private Sub cboWorkingOnParameterGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWorkingOnParameterGroup.SelectedIndexChanged

        Try

            If Not blnStartSyn Then Exit Sub

            If WorkingOnGroupHasBeenChanged Then

                Dim result As DialogResult
                result = MessageBox.Show("Do you want to save the change?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If result = Windows.Forms.DialogResult.Yes Then
                    If Not SaveWorkingOnGroup() Then
                        MessageBox.Show("Save parameter list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            End If

            ' If the read fails the routine stops here, so the name, path and change flag keep the
            ' previous group's values.
            If Not modGroup.ReadParameterGroupAndPopulateArrayList(Me.cboWorkingOnParameterGroup.SelectedItem.GroupListPath.ToString, aParameterWorkingOn) Then Exit Sub

            WorkingOnGroupName = Me.cboWorkingOnParameterGroup.SelectedItem.GroupListName.ToString
            WorkingOnGroupPath = Me.cboWorkingOnParameterGroup.SelectedItem.GroupListPath.ToString

            Call WhenWorkingOnGroupChanged()
            ' The flag is cleared only after the new group has been loaded and refreshed, so the
            ' refresh is not counted as a user edit.
            WorkingOnGroupHasBeenChanged = False

            If WorkingOnGroupPath = SourceGroupPath Then
                btnAdd.Enabled = False
            Else
                btnAdd.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Call SelectionAction(0)
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        Call SelectionAction(1)
    End Sub

    Private Sub btnSelectInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectInverse.Click
        Call SelectionAction(2)
    End Sub

    ''' <summary>
    ''' intOption 0 selects every row of lstSource, 1 clears every row and 2 inverts the selection.
    ''' Each choice asks for confirmation first and does nothing on No. It acts on the rows
    ''' currently shown, not on the whole source list.
    ''' </summary>
    Private Sub SelectionAction(ByVal intOption As Integer)

        Try

            Dim intLastIndex As Integer
            Dim i As Integer
            Dim strMessage As String
            Dim strTitle As String
            Dim Response As DialogResult

            i = 0

            With Me
                intLastIndex = .lstSource.Items.Count - 1

                Select Case intOption
                    Case 0 'all
                        strMessage = "Select all the items?"
                        strTitle = "Select items to edit"
                        Response = MessageBox.Show(strMessage, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If Response = System.Windows.Forms.DialogResult.No Then Exit Sub

                        For i = 0 To intLastIndex
                            .lstSource.SetSelected(i, True)
                        Next i

                    Case 1
                        strMessage = "Disselect all the items?"
                        strTitle = "Select items to edit"
                        Response = MessageBox.Show(strMessage, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If Response = System.Windows.Forms.DialogResult.No Then Exit Sub

                        For i = 0 To intLastIndex
                            .lstSource.SetSelected(i, False)
                        Next i

                    Case 2
                        strMessage = "Reverse your selection?"
                        strTitle = "Select items to edit"
                        Response = MessageBox.Show(strMessage, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If Response = System.Windows.Forms.DialogResult.No Then Exit Sub

                        For i = 0 To intLastIndex

                            If Not .lstSource.GetSelected(i) Then
                                .lstSource.SetSelected(i, True)
                            Else
                                .lstSource.SetSelected(i, False)
                            End If

                        Next i

                End Select
            End With

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected item up one place in both lstWorkingOn and aParameterWorkingOn, with the
    ''' same index used for each. This only holds in the All view, where list rows and array
    ''' positions line up; that is why the filter handlers disable this button in the other views.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click

        Try

            Dim intSelectedNo As Integer
            Dim p As New clsParameter

            If Me.lstWorkingOn.SelectedIndex = -1 Then Exit Sub

            p = Me.lstWorkingOn.SelectedItem

            intSelectedNo = lstWorkingOn.SelectedIndex

            If intSelectedNo = 0 Then Exit Sub

            ' The item is inserted first and the old copy removed afterwards. For index 3,
            ' inserting at 2 pushes the original to 4, and index 4 is then removed.
            Me.lstWorkingOn.Items.Insert(intSelectedNo - 1, p)
            Me.aParameterWorkingOn.Insert(intSelectedNo - 1, p)
            Me.lstWorkingOn.Items.RemoveAt(intSelectedNo + 1)
            Me.aParameterWorkingOn.RemoveAt(intSelectedNo + 1)

            Me.lstWorkingOn.Refresh()

            If intSelectedNo >= 1 Then Me.lstWorkingOn.SelectedIndex = intSelectedNo - 1

            ' Marks the group as changed so that a switch of group offers a save.
            WorkingOnGroupHasBeenChanged = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected item down one place in both the list and the array. Here removal comes
    ''' first: with A,B,C and B selected, removing index 1 leaves A,C, and inserting at 2 gives
    ''' A,C,B.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click

        Try

            Dim intSelectedNo As Integer
            Dim p As New clsParameter

            If Me.lstWorkingOn.SelectedIndex = -1 Then Exit Sub

            p = Me.lstWorkingOn.SelectedItem

            intSelectedNo = Me.lstWorkingOn.SelectedIndex

            ' The last row cannot move down, so the routine exits.
            If intSelectedNo = Me.lstWorkingOn.Items.Count - 1 Then Exit Sub

            Me.lstWorkingOn.Items.RemoveAt(intSelectedNo)
            Me.aParameterWorkingOn.RemoveAt(intSelectedNo)
            Me.lstWorkingOn.Items.Insert(intSelectedNo + 1, p)
            Me.aParameterWorkingOn.Insert(intSelectedNo + 1, p)

            Me.lstWorkingOn.Refresh()
            Me.lstWorkingOn.SelectedIndex = intSelectedNo + 1
            Me.WorkingOnGroupHasBeenChanged = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sorts lstWorkingOn by item text and then rebuilds aParameterWorkingOn from the list order,
    ''' so the array follows the on-screen order. The rebuild assumes the list holds the whole
    ''' group, which is the case because Sort is enabled only in the All view.
    ''' </summary>
    Private Sub btnSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort.Click

        Try

            Dim i As Integer
            Dim p As New clsParameter

            ' Setting Sorted sorts the items once. Turning it off again keeps that order but lets
            ' later Insert calls in btnUp and btnDown place items at the index they give.
            Me.lstWorkingOn.Sorted = True
            Me.lstWorkingOn.Refresh()
            Me.lstWorkingOn.Sorted = False

            Me.aParameterWorkingOn.Clear()

            For i = 0 To Me.lstWorkingOn.Items.Count - 1
                Me.aParameterWorkingOn.Add(Me.lstWorkingOn.Items(i))
            Next

            Me.WorkingOnGroupHasBeenChanged = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Clears any error icon on the checkbox and reruns the group-change refresh, so the new
    ''' matching rule takes effect the same way a group change does.
    ''' </summary>
    Private Sub chkCompare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompare.CheckedChanged

        Try

            Me.ErrorProvider1.SetError(CType(Me.chkCompare, Control), "")

            Call WhenWorkingOnGroupChanged()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when a radio button is turned on and when it is turned off. The
    ''' Checked test makes the list redraw only once, and in the filtered views Up, Down and Sort
    ''' are disabled because their indexes would not match array positions.
    ''' </summary>
    Private Sub optShowMP_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowMP_DB.CheckedChanged

        If Me.optShowMP_DB.Checked Then

            Me.btnUp.Enabled = False
            Me.btnDown.Enabled = False
            Me.btnSort.Enabled = False

            Call ShowParametersWorkingOn()

        End If

    End Sub

    Private Sub optShowUMP_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowUMP_DB.CheckedChanged

        If Me.optShowUMP_DB.Checked Then

            Me.btnUp.Enabled = False
            Me.btnDown.Enabled = False
            Me.btnSort.Enabled = False

            Call ShowParametersWorkingOn()

        End If

    End Sub

    ''' <summary>
    ''' Only the All view turns reordering and sorting back on, because only there do list rows
    ''' equal positions in aParameterWorkingOn.
    ''' </summary>
    Private Sub optShowAllP_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowAllP_DB.CheckedChanged

        If Me.optShowAllP_DB.Checked Then

            Me.btnUp.Enabled = True
            Me.btnDown.Enabled = True
            Me.btnSort.Enabled = True

            Call ShowParametersWorkingOn()

        End If

    End Sub

    ''' <summary>
    ''' The source-list filters redraw lstSource only. lstSource has no reordering buttons to switch
    ''' on or off.
    ''' </summary>
    Private Sub optShowMP_Lib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowMP_Lib.CheckedChanged

        If Me.optShowMP_Lib.Checked Then
            Call ShowParametersSource()
        End If

    End Sub

    Private Sub optShowUMP_Lib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowUMP_Lib.CheckedChanged

        If Me.optShowUMP_Lib.Checked Then
            Call ShowParametersSource()
        End If

    End Sub

    Private Sub optShowAllP_Lib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowAllP_Lib.CheckedChanged

        If Me.optShowAllP_Lib.Checked Then
            Call ShowParametersSource()
        End If

    End Sub

    ''' <summary>
    ''' Opens the edit dialog for one selected working item and, if the dialog reports SaveUpdated,
    ''' copies the result back into the array item, refreshes and marks the group as changed.
    ''' </summary>
    Private Sub lstWorkingOn_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWorkingOn.DoubleClick

        Try

            Dim frmEdit As frmEditParameterItem
            Dim i As Integer

            ' Double-clicking with several rows selected does nothing, because only one item can
            ' be edited at a time.
            If Me.lstWorkingOn.SelectedIndices.Count > 1 Then Exit Sub
            If Me.lstWorkingOn.SelectedIndex = -1 Then Exit Sub

            ' In the Matched and Unmatched views a row index is not an array index, so
            ' FindOriginalArrayListPosition maps the selected item back to its position in
            ' aParameterWorkingOn.
            If Not Me.optShowAllP_DB.Checked Then

                If Not FindOriginalArrayListPosition(lstWorkingOn.SelectedItem, i) Then
                    Call InsertMessage("Editing item error.", True)
                    Exit Sub
                End If

            Else
                i = Me.lstWorkingOn.SelectedIndex
            End If

            Dim p As clsParameter
            p = aParameterWorkingOn(i)

            frmEdit = New frmEditParameterItem
            ' The dialog is given a copy of the item, so cancelling leaves p untouched. p is
            ' changed only after SaveUpdated.
            frmEdit.UserPreSelectedParameter.CopyParameterPropertiesFrom(p)
            frmEdit.UserPreSetUpdatesOptionIndex = 0
            ' The whole working collection is passed to the dialog along with the item.
            frmEdit.UserPreSelectedParameterCollection = aParameterWorkingOn

            frmEdit.ShowDialog()

            If frmEdit.SaveUpdated Then

                p.CopyParameterPropertiesFrom(frmEdit.UserFinalUpdatedParameter)

                Call WhenWorkingOnGroupChanged()

                Me.WorkingOnGroupHasBeenChanged = True

            End If

            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' once its results have been read.
            frmEdit.Dispose()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
End Namespace

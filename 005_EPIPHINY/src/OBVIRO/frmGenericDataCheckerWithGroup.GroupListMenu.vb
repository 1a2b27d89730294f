' Handles the context-menu actions for the group list box lstGroupItems: copying its entries to
' the clipboard, saving them as a valid value list, and turning its entries into a filter on the
' query tab. The copy and filter handlers pick entries the same way: with zero or one selected
' entries, or with every entry selected, the whole list is used; otherwise the user is asked
' whether to use the whole list or only the selection. The three option buttons (matched, all,
' unmatched) set the log wording, and filtering is allowed only while the matched button is
' checked. Errors are shown in a message box instead of being raised.
Option Explicit On

Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Copies the chosen entries as one string, one entry per line, then logs which view was
    ''' copied.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_Group_Click(sender As System.Object, e As System.EventArgs) Handles cmnuCopyToClipboard_Group.Click

        Try
            ' An empty list copies nothing and logs nothing.
            If lstGroupItems.Items.Count = 0 Then Exit Sub

            Dim my_str_holder As String = ""

            ' The log text follows the checked option button; if none is checked the logged
            ' message is an empty string.
            If optShowM_Group.Checked = True Then
                my_str_holder = "Copy matched field values to system clipboard"
            End If
            If optShowAll_Group.Checked = True Then
                my_str_holder = "Copy all field values to system clipboard"
            End If
            If optShowUM_Group.Checked = True Then
                my_str_holder = "Copy unmatched field values to system clipboard"
            End If

            Dim my_str As String = ""
            Dim my_i As Integer
            Dim my_bool As Boolean = False

            ' A single selected entry counts as no selection, so the whole list is copied rather
            ' than that one entry.
            If lstGroupItems.SelectedItems.Count <= 1 OrElse lstGroupItems.SelectedItems.Count = lstGroupItems.Items.Count Then
                my_bool = True
            Else
                If lstGroupItems.SelectedItems.Count > 1 Then
                    Dim res As DialogResult = MessageBox.Show("Do you want to use the whole list or just the selected items?" & vbCrLf & vbCrLf & "Click 'Yes' to use the whole list, click on 'No' to use the selection only.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If res = System.Windows.Forms.DialogResult.No Then
                        ' Builds the text from the selection only, joining entries with CR+LF, so
                        ' three selected entries "a", "b", "c" become "a", "b" and "c" on separate
                        ' lines with no trailing line break.
                        my_str = lstGroupItems.SelectedItems(0).ToString
                        For my_i = 1 To lstGroupItems.SelectedItems.Count - 1
                            my_str = my_str & vbCrLf & lstGroupItems.SelectedItems(my_i).ToString
                        Next
                    Else
                        my_bool = True
                    End If
                End If
            End If

            If my_bool = True Then

                ' Items(0) always exists here because the empty case returned above.
                my_str = lstGroupItems.Items(0).ToString
                For my_i = 1 To lstGroupItems.Items.Count - 1
                    my_str = my_str & vbCrLf & lstGroupItems.Items(my_i).ToString
                Next

            End If

            ' SetDataObject replaces the clipboard contents with the joined text.
            Clipboard.SetDataObject(my_str)
            InsertMessage(my_str_holder, False)

        Catch ex As Exception
            ' Err.Description and Err.Number describe the caught exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the list box and a view-specific description to SaveListItemAsGroup_VVL.
    ''' </summary>
    Private Sub cmnuSaveGroupVVL_Group_Click(sender As System.Object, e As System.EventArgs) Handles cmnuSaveGroupVVL_Group.Click
        Try

            Dim my_str As String = ""

            If optShowM_Group.Checked = True Then
                my_str = "Save matched items as a new Valid Value List File"
            End If
            If optShowAll_Group.Checked = True Then
                my_str = "Save all items as a new Valid Value List File"
            End If
            If optShowUM_Group.Checked = True Then
                my_str = "Save unmatched items as a new Valid Value List File"
            End If

            ' The description is chosen from the checked option button and is empty if none is
            ' checked.
            SaveListItemAsGroup_VVL(lstGroupItems, my_str)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs as the context menu opens, so the filter command is greyed out unless the matched view
    ''' is showing.
    ''' </summary>
    Private Sub ctxShowMoreInfo_Group_Popup(sender As System.Object, e As System.EventArgs) Handles ctxShowMoreInfo_Group.Popup
        Try
            If optShowM_Group.Checked = True Then
                cmnuFilterNow.Enabled = True
            Else
                cmnuFilterNow.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an OR-joined SQL condition from list entries on the FieldAsPrimaryKey field, stores
    ''' it in cboFFFieldValue1.Tag under a "Multiple Selection" entry, and refreshes the query grid.
    ''' </summary>
    Private Sub cmnuFilterNow_Click(sender As System.Object, e As System.EventArgs) Handles cmnuFilterNow.Click

        ' The outer Try exists only for its Finally, which restores the cursor even when an inner
        ' Exit Sub or an error ends the handler.
        Try
            Try
                If lstGroupItems.Items.Count = 0 Then Exit Sub

                'This function will generate a SQL filter statement based on the items in a listbox on the basis of a group defined by a field. This group is displayed in lstGroupItems. For example, if the field "phone number" is selected, then one can use the list of matched phone number to generate a sql filter.
                'Make sure we only work with an "matched" list
                If Not optShowM_Group.Checked Then
                    MessageBox.Show("Only matched items in this listbox can be used as records filter.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim my_SQL_From As String = ""
                Dim my_SQL_Where As String = ""
                Dim my_SQL_Where_item As String = ""
                Dim my_str As String = ""
                Dim my_i As Integer
                Dim my_fieldDF As String = ""

                ' The filter is reset first so the new condition replaces any earlier one rather
                ' than adding to it.
                Call ResetFilter()

                ' Selects the combo entry whose name matches FieldAsPrimaryKey, ignoring case, and
                ' keeps its data format for building each condition; if no entry matches, the
                ' format stays an empty string.
                For my_i = 0 To cboFFFieldName1.Items.Count - 1
                    If (cboFFFieldName1.Items(my_i).ToString.ToLower = FieldAsPrimaryKey.ToLower) Then
                        cboFFFieldName1.SelectedIndex = my_i
                        my_fieldDF = CStr(cboFFFieldName1.Items(my_i).FieldDataFormat)
                        Exit For
                    End If
                Next

                Dim my_bool As Boolean = False

                ' Same whole-list-or-selection rule as the clipboard copy.
                If lstGroupItems.SelectedItems.Count <= 1 OrElse lstGroupItems.SelectedItems.Count = lstGroupItems.Items.Count Then
                    my_bool = True
                Else
                    If lstGroupItems.SelectedItems.Count > 1 Then
                        Dim res As DialogResult = MessageBox.Show("Do you want to use the whole list or just the selected items?" & vbCrLf & vbCrLf & "Click 'Yes' to use the whole list, click on 'No' to use the selection only.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If res = System.Windows.Forms.DialogResult.No Then
                            For my_i = 0 To lstGroupItems.SelectedItems.Count - 1
                                my_SQL_Where_item = lstGroupItems.SelectedItems(my_i).ToString
                                ' The first successful condition starts the clause; each later one
                                ' is appended with " OR ".
                                If Len(my_SQL_Where) = 0 Then
                                    If GetSQLPhaseDoneByDateType(FieldAsPrimaryKey, my_SQL_Where_item, my_fieldDF, True, my_SQL_From, my_str) Then
                                        my_SQL_Where = my_SQL_From
                                    Else
                                        ' An entry whose condition cannot be built is logged with
                                        ' the returned message and skipped, so the filter covers
                                        ' the remaining entries.
                                        InsertMessage(my_str, True)
                                    End If
                                Else
                                    If GetSQLPhaseDoneByDateType(FieldAsPrimaryKey, my_SQL_Where_item, my_fieldDF, True, my_SQL_From, my_str) Then
                                        my_SQL_Where = my_SQL_Where & " OR " & my_SQL_From
                                    Else
                                        InsertMessage(my_str, True)
                                    End If
                                End If
                            Next
                        Else
                            my_bool = True
                        End If
                    End If
                End If

                If my_bool = True Then

                    For my_i = 0 To lstGroupItems.Items.Count - 1
                        my_SQL_Where_item = lstGroupItems.Items(my_i).ToString
                        ' For entries "A" and "B" whose conditions come back as cA and cB, the
                        ' clause becomes "cA OR cB", and after wrapping, "(cA OR cB)".
                        If Len(my_SQL_Where) = 0 Then
                            If GetSQLPhaseDoneByDateType(FieldAsPrimaryKey, my_SQL_Where_item, my_fieldDF, True, my_SQL_From, my_str) Then
                                my_SQL_Where = my_SQL_From
                            Else
                                InsertMessage(my_str, True)
                            End If
                        Else
                            If GetSQLPhaseDoneByDateType(FieldAsPrimaryKey, my_SQL_Where_item, my_fieldDF, True, my_SQL_From, my_str) Then
                                my_SQL_Where = my_SQL_Where & " OR " & my_SQL_From
                            Else
                                InsertMessage(my_str, True)
                            End If
                        End If
                    Next
                End If

                ' If every entry failed, no filter is applied and the user is told why.
                If Len(my_SQL_Where) = 0 Then
                    MessageBox.Show("No filter condition could be generated from the items in this listbox.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The parentheses keep the OR chain together if the clause is later combined with
                ' other conditions.
                my_SQL_Where = "(" & my_SQL_Where & ")"

                ' "Multiple Selection" is inserted at index 2 only when not already there, so
                ' repeated filtering does not add duplicate entries.
                If Not cboFFFieldValue1.Items(2).ToString = "Multiple Selection" Then
                    cboFFFieldValue1.Items.Insert(2, "Multiple Selection")
                End If
                ' The condition travels in the Tag, because the visible text only reads "Multiple
                ' Selection".
                cboFFFieldValue1.Tag = my_SQL_Where
                cboFFFieldValue1.SelectedIndex = 2

                Me.Cursor = Cursors.WaitCursor

                ' The current SQL is cleared before switching to the query tab so the grid refresh
                ' uses the new filter setup.
                QueryCurrent.SQL_Clear()
                TabControl1.SelectedTab = tabQuery
                Call RefreshDataGridBasedOnUserSetups()

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                InsertMessage(Err.Description, True)
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
End Namespace

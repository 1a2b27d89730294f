' Handles the shortcut menus on a data grid and on two list boxes, and compares the values in two
' collections of valid-value items. A right click on a column header stores the column index in
' ctxCalculation.Tag. The menu's Opening handler turns that index into a field name in
' cmnuFieldName.Tag, and the statistics and sort handlers read that name. MarkMatchedFieldValue2
' sets FieldFlag on items in both collections, and ShowVVLs2FromDB and ShowVVLsFromGroup filter by
' that flag. The flags must therefore be set before the lists are shown. The clipboard and save
' handlers work on whatever the list boxes currently hold.
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form


#Region "Menu Handling for DataGridView"

    ''' <summary>
    ''' Joins every item now in lstAllValuesFromDB into one CRLF-separated string and puts it on the
    ''' clipboard. The list is whatever the current Matched/All/Unmatched filter shows.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_VVL_DB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_VVL_DB.Click
        Try
            ' Needed because the join starts from Items(0), which would throw on an empty list.
            If lstAllValuesFromDB.Items.Count = 0 Then Exit Sub
            Dim i As Integer
            Dim strValue As String
            Dim strMsg As String = ""
            ' The log text follows the checked radio option; if none is checked, an empty message
            ' is logged.
            If optShowM_DB.Checked = True Then strMsg = "Copy matched field values to system clipboard"
            If optShowAll_DB.Checked = True Then strMsg = "Copy all field values to system clipboard"
            If optShowUM_DB.Checked = True Then strMsg = "Copy unmatched field values to system clipboard"
            ' Seeding with the first item and prefixing the rest with vbCrLf leaves no leading or
            ' trailing separator: items A, B, C give "A" CRLF "B" CRLF "C".
            strValue = lstAllValuesFromDB.Items(0).ToString
            For i = 1 To lstAllValuesFromDB.Items.Count - 1
                strValue = strValue & vbCrLf & lstAllValuesFromDB.Items(i).ToString
            Next

            Clipboard.SetDataObject(strValue)
            InsertMessage(strMsg, False)
        Catch ex As Exception
            ' Err is filled in by the runtime inside the Catch, so its Description and Number
            ' describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the items currently shown in lstAllValuesFromDB, labelled with a message that names
    ''' the active filter.
    ''' </summary>
    Private Sub cmnuSaveGroupVVL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupVVL.Click
        Try
            Dim strMsg As String = ""
            If optShowM_DB.Checked = True Then strMsg = "Save matched items as a new Valid Value List File"
            If optShowAll_DB.Checked = True Then strMsg = "Save all items as a new Valid Value List File"
            If optShowUM_DB.Checked = True Then strMsg = "Save unmatched items as a new Valid Value List File"

            ' Any exception from saving is reported to the user.
            Call SaveListItemAsGroup_VVL(lstAllValuesFromDB, strMsg)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when ctxCalculation is shown by the header click handler, which has already stored the
    ''' column index in the menu's Tag. It turns that index into the column's DataPropertyName,
    ''' which the calculate and sort handlers then read from cmnuFieldName.Tag.
    ''' </summary>
    Private Sub ctxCalculation_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxCalculation.Opening
        Try
            Dim iColIndex As Integer
            ' Tag holds a boxed Integer, so it goes through its string form before conversion; a
            ' missing Tag throws and lands in the Catch.
            iColIndex = CType(ctxCalculation.Tag.ToString, Integer)
            Dim tmpFieldName As String = DataGridView1.Columns.Item(iColIndex).DataPropertyName.ToString
            Dim tmpValueType As String = DataGridView1.Columns.Item(iColIndex).ValueType.ToString
            ' Only the caption depends on the type test; the calculation still runs for any column
            ' and filters values one by one.
            If IsNumericField(tmpValueType) = True Then
                cmnuFieldName.Text = tmpFieldName & " : All Numeric Values "
            Else
                cmnuFieldName.Text = tmpFieldName & " : Non-Numeric Data Type "
            End If
            cmnuFieldName.Tag = tmpFieldName
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        ' Mono's grid moves the selection to a right-clicked cell after this event. A right click on
        ' a selected cell gets the selection back, so the shortcut menu acts on all the selected rows.
        Dim objHit As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
        ' Acts only on a right click over a cell that is already selected, so a right click on an
        ' unselected cell keeps the grid's normal selection change.
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso objHit.Type = DataGridViewHitTestType.Cell AndAlso DataGridView1(objHit.ColumnIndex, objHit.RowIndex).Selected Then
            ' The selected cells are copied into an array now, before the grid changes the
            ' selection.
            Dim aKept() As DataGridViewCell = DataGridView1.SelectedCells.Cast(Of DataGridViewCell).ToArray()
            ' BeginInvoke queues the reselection on the message loop, so it runs after the grid
            ' has finished handling this mouse-down.
            BeginInvoke(New Action(Sub() Array.ForEach(aKept, Sub(c) c.Selected = True)))
        End If
    End Sub

    ''' <summary>
    ''' Opens the general shortcut menu for a right click on a data row.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' RowIndex is -1 for the column header row; header right clicks are left to the
                ' ColumnHeaderMouseClick handler and its calculation menu.
                If e.RowIndex <> -1 Then
                    cmsShortcut.Show(Control.MousePosition.X, Control.MousePosition.Y)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Opens the calculation menu for the right-clicked column.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' The column index travels to the Opening handler through the menu's Tag.
                ctxCalculation.Tag = e.ColumnIndex
                ' cmnuFieldName.Tag is cleared before Show, which raises Opening and sets it again
                ' from the column.
                cmnuFieldName.Tag = ""
                ctxCalculation.Show(Control.MousePosition.X, Control.MousePosition.Y)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Raised when a value entered in a cell cannot be committed or formatted; the user is told how
    ''' to undo the edit instead of getting an unhandled exception.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        Try
            MsgBox(e.Exception.Message & vbCrLf & vbCrLf & "Press ESC key to undo the change.")
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Works out count, sum, max, min, the next-highest and next-lowest values, mean and standard
    ''' deviation for the field in cmnuFieldName.Tag. If two or more of that column's cells are
    ''' selected, it works the same figures out again for the selection and shows both in a
    ''' frmMessage window.
    ''' </summary>
    Private Sub cmnuCalculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCalculate.Click
        Try
            Dim intCount As Integer
            intCount = DataGridView1.RowCount
            Dim i As Integer
            Dim j As Integer
            Dim sngMean As Double
            Dim sngMaxIndex As Double
            Dim sngMinIndex As Double
            Dim sngMaxNextIndex As Double
            Dim sngMinNextIndex As Double
            Dim dblSum As Double

            Dim dblField() As Double
            ' The array is sized for every row, then trimmed to the values that pass the checks.
            ReDim dblField(intCount - 1)
            Dim tmpValue As String = ""
            Dim tmpFIELD As String = ""

            i = 0
            j = 0
            tmpFIELD = cmnuFieldName.Tag.ToString
            For i = 0 To intCount - 1
                ' Cells whose Value is Nothing or DBNull are skipped, and so are strings that
                ' IsNumeric rejects. j counts only the accepted values.
                If DataGridView1.Rows(i).Cells(tmpFIELD).Value IsNot Nothing Then
                    If DataGridView1.Rows(i).Cells(tmpFIELD).Value IsNot DBNull.Value Then
                        tmpValue = DataGridView1.Rows(i).Cells(tmpFIELD).Value.ToString
                        If IsNumeric(tmpValue) = True Then
                            dblField(j) = CDbl(tmpValue)
                            j = j + 1
                        End If
                    End If
                End If

            Next

            ' After the For loop, i equals intCount. Example: 6 rows holding 1, 2, "x", empty, 4,
            ' 5 give j = 4, so the array is trimmed from 6 to 4 elements. With j = 0 it becomes an
            ' empty array (upper bound -1).
            If j < i Then
                ReDim Preserve dblField(j - 1)
            End If

            ' The variables passed after the array are the ones the message reports as mean, max,
            ' min, next values and sum.
            Dim tmpSTD As Double = modGeneralDatabase.CalculateStandardDeviation(dblField, sngMean, sngMaxIndex, sngMinIndex, sngMaxNextIndex, sngMinNextIndex, dblSum)
            ' Only the standard deviation is rounded to 2 places; the other figures are shown as
            ' returned.
            Dim varSTD As Double = Math.Round(tmpSTD, 2)

            Dim strMsg As String
            ' Total Count is the grid row count; Valid Count is the number of values that were
            ' actually used.
            strMsg = cmnuFieldName.Text & vbCrLf & vbCrLf & _
                        "Total Count: " & intCount & vbCrLf & "Valid Count: " & j & vbCrLf & vbCrLf & _
                         "SUM: " & dblSum & vbCrLf & _
                           "MAX: " & sngMaxIndex & vbTab & "(NEXT: " & sngMaxNextIndex & ")" & vbCrLf & _
                            "MIN: " & sngMinIndex & vbTab & "(NEXT: " & sngMinNextIndex & ")" & vbCrLf & _
                             "MEAN: " & sngMean & vbCrLf & _
                              "Std.Dev: " & varSTD & vbCrLf

            ' Counts the selected cells in this column, numeric or not. This count sizes the
            ' selection array, and a later pass trims it.
            Dim SelectionCount As Integer = 0
            For i = 0 To intCount - 1
                If DataGridView1.Rows(i).Cells(tmpFIELD).Selected = True Then SelectionCount = SelectionCount + 1
            Next
            ' A single selected cell is not treated as a selection, so it adds no second block.
            If SelectionCount >= 2 Then
                Dim sngMean2 As Double
                Dim sngMaxIndex2 As Double
                Dim sngMinIndex2 As Double
                Dim sngMaxNextIndex2 As Double
                Dim sngMinNextIndex2 As Double
                Dim dblSum2 As Double
                Dim dblSelection() As Double
                ReDim dblSelection(SelectionCount - 1)
                ' j is reset here, so the valid count shown for the selection counts only the
                ' selected cells.
                j = 0
                For i = 0 To intCount - 1
                    If DataGridView1.Rows(i).Cells(tmpFIELD).Value IsNot Nothing Then
                        If DataGridView1.Rows(i).Cells(tmpFIELD).Value IsNot DBNull.Value Then
                            If DataGridView1.Rows(i).Cells(tmpFIELD).Selected Then
                                tmpValue = DataGridView1.Rows(i).Cells(tmpFIELD).Value.ToString
                                If IsNumeric(tmpValue) = True Then
                                    dblSelection(j) = CDbl(tmpValue)
                                    j = j + 1
                                End If
                            End If
                        End If
                    End If
                Next

                ' The selection array is trimmed the same way. Example: 3 selected cells of which
                ' one is non-numeric give SelectionCount 3 and j 2.
                If j < SelectionCount Then
                    ReDim Preserve dblSelection(j - 1)
                End If

                Dim tmpSTD2 As Double = modGeneralDatabase.CalculateStandardDeviation(dblSelection, sngMean2, sngMaxIndex2, sngMinIndex2, sngMaxNextIndex2, sngMinNextIndex2, dblSum2)
                Dim varSTD2 As Double = Math.Round(tmpSTD2, 2)

                strMsg = strMsg & vbCrLf & vbCrLf & _
                                 "Selection Count: " & SelectionCount & vbCrLf & "Valid Selection Count: " & j & vbCrLf & vbCrLf & _
                                  "SUM of Selection: " & dblSum2 & vbCrLf & _
                                   "MAX of Selection: " & sngMaxIndex2 & vbTab & "(NEXT: " & sngMaxNextIndex2 & ")" & vbCrLf & _
                                    "MIN of Selection: " & sngMinIndex2 & vbTab & "(NEXT: " & sngMinNextIndex2 & ")" & vbCrLf & _
                                     "MEAN of Selection: " & sngMean2 & vbCrLf & _
                                      "Std.Dev of Selection: " & varSTD2 & vbCrLf
            End If

            ' frmMessage is shown modelessly, so several result windows can stay open side by
            ' side.
            Dim frmMsg As New frmMessage
            frmMsg.UserMessage = strMsg
            frmMsg.Show()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the bound table's default view by the field chosen from the header menu and rebinds
    ''' the grid to that view.
    ''' </summary>
    Private Sub SortASCToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortASCToolStripMenuItem.Click
        Try
            Dim dvw As DataView = dtbShowResultNew.DefaultView
            Dim tmpFIELD As String = cmnuFieldName.Tag.ToString
            ' DataView.Sort takes a column name followed by ASC or DESC; a name that is not a
            ' column of the table throws and is reported by the Catch.
            Dim tmpSort As String = tmpFIELD & " ASC"
            dvw.Sort = tmpSort
            Me.DataGridView1.DataSource = dvw
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the ascending sort, in descending order.
    ''' </summary>
    Private Sub SortDESCToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortDESCToolStripMenuItem.Click
        Try
            Dim dvw As DataView = dtbShowResultNew.DefaultView
            Dim tmpFIELD As String = cmnuFieldName.Tag.ToString
            Dim tmpSort As String = tmpFIELD & " DESC"
            dvw.Sort = tmpSort
            Me.DataGridView1.DataSource = dvw
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

#End Region

#Region "Handling Radio Options - View-1 (DB), View-2 (Group)"

    ''' <summary>
    ''' CheckedChanged fires for both the option being cleared and the one being set. Testing
    ''' Checked rebuilds the table list once per switch.
    ''' </summary>
    Private Sub optShowM_DB1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowM_DB1.CheckedChanged
        If optShowM_DB1.Checked = True Then
            Call ShowVVLs2FromDB()
        End If
    End Sub

    Private Sub optShowUM_DB1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUM_DB1.CheckedChanged
        If optShowUM_DB1.Checked = True Then
            Call ShowVVLs2FromDB()
        End If
    End Sub

    Private Sub optShowAll_DB1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAll_DB1.CheckedChanged
        If optShowAll_DB1.Checked = True Then
            Call ShowVVLs2FromDB()
        End If
    End Sub
    'Group 
    Private Sub optShowM_Group_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowM_Group.CheckedChanged
        If optShowM_Group.Checked = True Then
            Call ShowVVLsFromGroup()
        End If
    End Sub

    Private Sub optShowUM_Group_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUM_Group.CheckedChanged
        If optShowUM_Group.Checked = True Then
            Call ShowVVLsFromGroup()
        End If
    End Sub

    Private Sub optShowAll_Group_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAll_Group.CheckedChanged
        If optShowAll_Group.Checked = True Then
            Call ShowVVLsFromGroup()
        End If
    End Sub


#End Region

#Region "Procedures for Form Operation"

    ''' <summary>
    ''' Fills lstTableRecords from aRecordsInTableAsVVL according to the checked option (All,
    ''' Matched or Unmatched) and writes the counts into the option captions. Matched means
    ''' FieldFlag is True, as set by MarkMatchedFieldValue2.
    ''' </summary>
    Private Sub ShowVVLs2FromDB()
        ' Does nothing while blnStartReact is False.
        If blnStartReact = False Then Exit Sub
        Try
            Dim intAll As Integer
            Dim intNoChange As Integer
            Dim i As Integer
            intAll = aRecordsInTableAsVVL.Count
            lstTableRecords.Items.Clear()
            ' An empty collection leaves the list cleared and the option captions unchanged.
            If intAll = 0 Then Exit Sub
            intNoChange = 0
            For i = 0 To intAll - 1
                ' The matched count covers every item, whatever the filter, so all three captions
                ' stay right while only one subset is listed.
                If aRecordsInTableAsVVL.Item(i).FieldFlag() = True Then
                    intNoChange = intNoChange + 1
                End If
                If optShowAll_DB1.Checked = True Then
                    ' The whole list gets one text colour for the active filter: black for all,
                    ' blue for matched, red for unmatched.
                    lstTableRecords.ForeColor = Color.Black
                    ' The item objects themselves are added, so the list displays their ToString
                    ' and later handlers can use them as objects.
                    lstTableRecords.Items.Add(aRecordsInTableAsVVL.Item(i))
                ElseIf optShowM_DB1.Checked = True Then
                    lstTableRecords.ForeColor = Color.Blue
                    If aRecordsInTableAsVVL.Item(i).FieldFlag() = True Then
                        lstTableRecords.Items.Add(aRecordsInTableAsVVL.Item(i))
                    End If
                ElseIf optShowUM_DB1.Checked = True Then
                    lstTableRecords.ForeColor = Color.Red
                    If aRecordsInTableAsVVL.Item(i).FieldFlag() = False Then
                        lstTableRecords.Items.Add(aRecordsInTableAsVVL.Item(i))
                    End If
                End If
            Next

            ' Example: 10 items with 7 flagged give " All (10)", " Matched (7)" and " Unmatched
            ' (3)".
            optShowAll_DB1.Text = " All (" & intAll & ")"
            optShowM_DB1.Text = " Matched (" & intNoChange & ")"
            optShowUM_DB1.Text = " Unmatched (" & (intAll - intNoChange) & ")"

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filtering and counting as ShowVVLs2FromDB, applied to aUserGroupSelectionAsVVL and
    ''' lstGroupItems.
    ''' </summary>
    Private Sub ShowVVLsFromGroup()
        If blnStartReact = False Then Exit Sub

        Try
            Dim intAll As Integer
            Dim intNoChange As Integer
            Dim i As Integer
            intAll = aUserGroupSelectionAsVVL.Count
            lstGroupItems.Items.Clear()
            If intAll = 0 Then Exit Sub
            intNoChange = 0
            For i = 0 To intAll - 1
                If aUserGroupSelectionAsVVL.Item(i).FieldFlag() = True Then
                    intNoChange = intNoChange + 1
                End If
                If optShowAll_Group.Checked = True Then
                    lstGroupItems.ForeColor = Color.Black
                    lstGroupItems.Items.Add(aUserGroupSelectionAsVVL.Item(i))
                ElseIf optShowM_Group.Checked = True Then
                    lstGroupItems.ForeColor = Color.Blue
                    If aUserGroupSelectionAsVVL.Item(i).FieldFlag() = True Then
                        lstGroupItems.Items.Add(aUserGroupSelectionAsVVL.Item(i))
                    End If
                ElseIf optShowUM_Group.Checked = True Then
                    lstGroupItems.ForeColor = Color.Red
                    If aUserGroupSelectionAsVVL.Item(i).FieldFlag() = False Then
                        lstGroupItems.Items.Add(aUserGroupSelectionAsVVL.Item(i))
                    End If
                End If
            Next

            optShowAll_Group.Text = " All (" & intAll & ")"
            optShowM_Group.Text = " Matched (" & intNoChange & ")"
            optShowUM_Group.Text = " Unmatched (" & (intAll - intNoChange) & ")"
            ' Clears any selection after the rebuild.
            lstGroupItems.SelectedIndex = -1

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Marks which table values and group values match, ignoring case, by setting FieldFlag on both
    ''' sides. Flags from an earlier run are reset first. A group item that has already matched is
    ''' skipped, so each group item pairs with at most one table record, the first one in table
    ''' order.
    ''' </summary>
    Private Sub MarkMatchedFieldValue2()
        ' If either collection is empty, it returns before the Try, so no cursor or progress-bar
        ' state has been changed.
        If (aRecordsInTableAsVVL.Count = 0) Or (aUserGroupSelectionAsVVL.Count = 0) Then Exit Sub

        Dim iTableRecordCount As Integer = aRecordsInTableAsVVL.Count - 1
        Dim iCountGroupItem As Integer = aUserGroupSelectionAsVVL.Count - 1
        Try
            Dim i As Integer
            Dim j As Integer
            Dim tmpI As String
            Dim tmpJ As String

            Dim vvl2Db As clsValidValueList
            Dim vvl2Grp As clsValidValueList
            Try
                vvl2Grp = New clsValidValueList
                vvl2Db = New clsValidValueList

                vvl2Grp.FieldFlag = False
                vvl2Db.FieldFlag = False

                Me.Cursor = Cursors.WaitCursor
                stpMessage.Style = StatusBarPanelStyle.OwnerDraw
                ProgressBar1.Visible = True
                StatusBar1.Refresh()

                ' Example with 10 records: iTableRecordCount is 9 and Maximum is 13. The last pass
                ' sets Value to 11 and steps it to 12, which stays within range.
                ProgressBar1.Maximum = iTableRecordCount + 4
                ProgressBar1.Step = 1

                ProgressBar1.Value = 1 : ProgressBar1.PerformStep()

                ' Every group flag is cleared before the scan, because the skip test at the inner
                ' loop reads these flags.
                For j = 0 To iCountGroupItem
                    aUserGroupSelectionAsVVL.Item(j).FieldFlag = False
                Next

                For i = 0 To iTableRecordCount
                    tmpI = aRecordsInTableAsVVL.Item(i).FieldValidValue
                    ' Each record starts unmatched and becomes True only if an unused group item
                    ' with the same upper-cased value is found.
                    aRecordsInTableAsVVL.Item(i).FieldFlag = False

                    vvl2Db.CopyFrom(aRecordsInTableAsVVL.Item(i))

                    ProgressBar1.Value = i + 2 : ProgressBar1.PerformStep()

                    For j = 0 To iCountGroupItem
                        If aUserGroupSelectionAsVVL.Item(j).FieldFlag = False Then
                            tmpJ = aUserGroupSelectionAsVVL.Item(j).FieldValidValue
                            vvl2Grp.CopyFrom(aUserGroupSelectionAsVVL.Item(j))
                            If tmpI.ToUpper = tmpJ.ToUpper Then
                                aRecordsInTableAsVVL.Item(i).FieldFlag = True
                                aUserGroupSelectionAsVVL.Item(j).FieldFlag = True
                                ' Stops at the first match, so a duplicate table value pairs with
                                ' a different group item or stays unmatched.
                                Exit For
                            End If

                        End If
                    Next
                Next
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Finally
            ' The Finally puts back the cursor, the status panel style and the progress bar even
            ' after an error.
            Me.Cursor = Cursors.Default
            stpMessage.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Copies lstTableRecords to the clipboard as CRLF-separated lines. With zero or one item
    ''' selected, or with every item selected, it copies the whole list. With a partial
    ''' multi-selection it asks the user whether to copy the whole list (Yes) or only the selection
    ''' (No).
    ''' </summary>
    Private Sub cmnuCopyToClipboard_DB1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_DB1.Click
        Try
            If lstTableRecords.Items.Count = 0 Then Exit Sub

            Dim z As Integer
            Dim strMsg As String = ""
            If optShowM_DB1.Checked = True Then strMsg = "Copy matched field values to system clipboard"
            If optShowAll_DB1.Checked = True Then strMsg = "Copy all field values to system clipboard"
            If optShowUM_DB1.Checked = True Then strMsg = "Copy unmatched field values to system clipboard"

            Dim strValue As String = ""
            Dim bytCopy2End As Boolean = False

            If lstTableRecords.SelectedItems.Count <= 1 Then
                bytCopy2End = True
            ElseIf lstTableRecords.SelectedItems.Count = lstTableRecords.Items.Count Then
                bytCopy2End = True
            ElseIf lstTableRecords.SelectedItems.Count > 1 Then
                Dim dlgr As DialogResult = MessageBox.Show("Do you want to use the whole list or just the selected items?" & vbCrLf & vbCrLf & _
                 "Click 'Yes' to use the whole list, click on 'No' to use the selection only.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' Example: 5 items with 2 selected and No chosen give two lines, in the order of
                ' SelectedItems.
                If dlgr = Windows.Forms.DialogResult.No Then
                    strValue = lstTableRecords.SelectedItems(0).ToString
                    For z = 1 To lstTableRecords.SelectedItems.Count - 1
                        strValue = strValue & vbCrLf & lstTableRecords.SelectedItems(z).ToString
                    Next
                Else
                    bytCopy2End = True
                End If
            End If

            ' Set for the automatic whole-list cases and for a Yes answer. The earlier Count = 0
            ' exit keeps Items(0) valid here.
            If bytCopy2End = True Then
                strValue = lstTableRecords.Items(0).ToString
                For z = 1 To lstTableRecords.Items.Count - 1
                    strValue = strValue & vbCrLf & lstTableRecords.Items(z).ToString
                Next
            End If

            Clipboard.SetDataObject(strValue)
            InsertMessage(strMsg, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the items currently shown in lstTableRecords under a message that names the active
    ''' filter.
    ''' </summary>
    Private Sub cmnuSaveGroupVVL_DB1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupVVL_DB1.Click
        Try
            Dim strMsg As String = ""
            If optShowM_DB1.Checked = True Then strMsg = "Save matched items as a new Valid Value List File"
            If optShowAll_DB1.Checked = True Then strMsg = "Save all items as a new Valid Value List File"
            If optShowUM_DB1.Checked = True Then strMsg = "Save unmatched items as a new Valid Value List File"

            ' Exceptions are reported here as well, so a failed save gives feedback.
            Call SaveListItemAsGroup_VVL(lstTableRecords, strMsg)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
End Namespace

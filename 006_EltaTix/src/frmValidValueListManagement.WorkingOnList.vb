' Loads, edits and prepares for saving the "WorkingOn" valid value list of the field chosen in
' cboSelectedFieldFromDB. Two collections hold that list side by side: lstAllValuesWorkingOn,
' which the user sees, and the ArrayList aFieldValueVVLFromDB. Moving items up or down changes
' both at the same index, so the two must stay aligned item for item. Paste adds to both, delete
' removes only from the ArrayList and then refreshes the displays, and sort rebuilds the ArrayList
' from the listbox order. Every edit sets WorkingOnGroupHasBeenChanged; loading a new field asks
' to save first and clears it. blnStartReact turns off the selection handlers while it is False.
Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports System.Xml

Partial Public Class frmValidValueListManagement
    Inherits System.Windows.Forms.Form

    '=== collection variable

#Region " Selection "
    Private Sub cboSelectedFieldFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelectedFieldFromDB.SelectedIndexChanged
        Try
            ' Ignore selection changes made while the form is still being filled, when
            ' blnStartReact is False.
            If blnStartReact = False Then Exit Sub

            ' Offer to save pending edits before the list is replaced. If the user agrees but the
            ' save fails, stop here so the unsaved list is not overwritten. If the user declines,
            ' the edits are discarded by the reload below.
            If WorkingOnGroupHasBeenChanged Then
                If AskUserToSaveChanges() Then
                    If SaveWorkingOnGroup(False) = False Then
                        Exit Sub
                    End If
                End If
            End If

            ' With no field selected, empty both the ArrayList and the listbox, and leave the
            ' changed flag as it is.
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then '--> no selected item
                aFieldValueVVLFromDB.Clear()
                lstAllValuesWorkingOn.Items.Clear()
                Exit Sub
            End If

            Dim strSelectedTableName, strSelectedFieldName, strSelectedFieldValue As String

            strSelectedTableName = cboSelectedFieldFromDB.SelectedItem.TableName.ToString
            strSelectedFieldName = cboSelectedFieldFromDB.SelectedItem.FieldName.ToString
            strSelectedFieldValue = cboSelectedFieldFromDB.SelectedItem.FieldValue.ToString

            ' An empty template value is not an error: the tooltip says so and the list is simply
            ' left empty.
            If Len(strSelectedFieldValue) = 0 Then
                ToolTip1.SetToolTip(Me.cboSelectedFieldFromDB, "Valid value list template for field [" & strSelectedFieldName & "] is empty")
                aFieldValueVVLFromDB.Clear()
            Else
                ToolTip1.SetToolTip(Me.cboSelectedFieldFromDB, "Valid value list template for field [" & strSelectedFieldName & "]: " & strSelectedFieldValue)
                '--- populate Arraylist
                If PopulateVVLArrayListFromTemplateFile(blnWorkingOnTemplateFileAsTFD, strSelectedFieldValue, strSelectedTableName, strSelectedFieldName, aFieldValueVVLFromDB) = False Then
                    ' If the template cannot be loaded, clear any partly filled list so that no
                    ' stale values are shown.
                    aFieldValueVVLFromDB.Clear()
                End If
            End If

            '--- Compare & populate matching library valid value list
            MarkMatchedFieldValue()

            '--- display results
            ShowVVLsFromLib()
            ShowVVLsFromDB()

            ' The list has just been reloaded from its source, so it matches what is stored and
            ' counts as unchanged.
            WorkingOnGroupHasBeenChanged = False
        Catch ex As Exception
            ' Error details come from the VB Err object, which reflects the exception caught here.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lstAllValuesWorkingOn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllValuesWorkingOn.SelectedIndexChanged
        Try
            ' The tooltip falls back to the generic text when events are off or nothing is
            ' selected.
            If blnStartReact = False OrElse lstAllValuesWorkingOn.SelectedIndex = -1 Then
                ToolTip1.SetToolTip(Me.lstAllValuesWorkingOn, "Valid Value List from template file.")
                Exit Sub
            End If

            Dim strContent As String
            strContent = lstAllValuesWorkingOn.SelectedItem.FieldValidValue 'last character may be a "hidden" space
            ' Clear any earlier warning first, so it is shown only while the selected value ends
            ' with a space.
            ErrorProvider1.SetError(lstAllValuesWorkingOn, "")
            If Strings.Right(strContent, 1) = " " Then
                ErrorProvider1.SetError(lstAllValuesWorkingOn, "There is a hidden empty space at the end of the selected item.")
            End If
            ' Len returns a number that is used as a Boolean here: any non-zero length shows the
            ' description.
            If Len(lstAllValuesWorkingOn.SelectedItem.FieldDescription) Then
                ToolTip1.SetToolTip(Me.lstAllValuesWorkingOn, "Field Description: " & lstAllValuesWorkingOn.SelectedItem.FieldDescription)
            Else
                ToolTip1.SetToolTip(Me.lstAllValuesWorkingOn, "Valid Value List from template file.")
            End If

        Catch ex As Exception
            ' Display errors in this handler are ignored silently, because only a tooltip is at
            ' stake.
            Exit Sub
        End Try

    End Sub

    Private Sub lstFieldValueFromVVLLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFieldValueFromVVLLib.SelectedIndexChanged
        Try
            ' Same tooltip logic as the WorkingOn listbox, but for the library list and without
            ' the trailing-space check.
            If blnStartReact = False OrElse lstFieldValueFromVVLLib.SelectedIndex = -1 Then
                ToolTip1.SetToolTip(Me.lstFieldValueFromVVLLib, "Valid Value List from template file.")
                Exit Sub
            End If

            If Len(lstFieldValueFromVVLLib.SelectedItem.FieldDescription) Then
                ToolTip1.SetToolTip(Me.lstFieldValueFromVVLLib, "Field Description: " & lstFieldValueFromVVLLib.SelectedItem.FieldDescription)
            Else
                ToolTip1.SetToolTip(Me.lstFieldValueFromVVLLib, "Valid Value List from template file.")
            End If

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

#End Region

#Region "WorkingOn Group"
    Private Sub lstAllValuesWorkingOn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAllValuesWorkingOn.KeyDown
        Dim strEventString As String
        Dim intCount As Integer

        Try
            ' Delete and Backspace both go to the confirm-and-delete path.
            If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                DeleteFromWorkingOnList()
                Exit Sub
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.V Then
                ' SuppressKeyPress keeps the listbox from also acting on the key, for example
                ' jumping to an item starting with "V".
                e.SuppressKeyPress = True
                ' The list is refreshed and marked changed only when the paste went through. Paste
                ' returns False when the user declines or the clipboard is empty.
                If PasteToListBox() Then
                    WhenWorkingOnListChanged()
                    WorkingOnGroupHasBeenChanged = True
                End If
                Exit Sub
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.C Then
                e.SuppressKeyPress = True
                CopySelectedItemsToClipBoard(False)
                Exit Sub
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.X Then
                e.SuppressKeyPress = True
                strEventString = ""
                ' Cut gathers the selected text without touching the clipboard, and puts it there
                ' only after the delete is confirmed. Answering No to the delete prompt therefore
                ' leaves the clipboard unchanged.
                CopySelectedItemsToClipBoard(True, strEventString)
                If DeleteFromWorkingOnList() = True Then
                    Clipboard.SetText(strEventString)
                End If
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.A Then
                e.SuppressKeyPress = True
                ' Ctrl+A selects every item one at a time. This works only because the listbox
                ' allows multiple selection.
                For intCount = Me.lstAllValuesWorkingOn.Items.Count - 1 To 0 Step -1
                    Me.lstAllValuesWorkingOn.SetSelected(intCount, True)
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the display text of the selected items with CRLF, in selection order. The text is
    ''' always returned through strReturnString; it is also placed on the clipboard unless
    ''' blnGivenMakeSelectedTextOnly is True. With nothing selected the method returns at once and
    ''' strReturnString keeps the value passed in.
    ''' </summary>
    Private Sub CopySelectedItemsToClipBoard(ByVal blnGivenMakeSelectedTextOnly As Boolean, Optional ByRef strReturnString As String = "")
        Dim i As Integer
        Dim strCopyItems As String
        Try
            If lstAllValuesWorkingOn.SelectedItems.Count = 0 Then Exit Sub

            strCopyItems = lstAllValuesWorkingOn.SelectedItems(0).ToString
            For i = 1 To lstAllValuesWorkingOn.SelectedItems.Count - 1
                strCopyItems = strCopyItems & vbCrLf & lstAllValuesWorkingOn.SelectedItems(i).ToString
            Next
            strReturnString = strCopyItems
            If blnGivenMakeSelectedTextOnly = False Then Clipboard.SetText(strCopyItems)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds clipboard text as new list entries, reading it as rows split on CR and columns split on
    ''' tab, as a spreadsheet copy would give. Each non-empty trimmed cell becomes one
    ''' clsValidValueList tagged with the selected table and field, or "N/A" for both when no field
    ''' is selected. Cells that match an existing value, ignoring case, are skipped.
    ''' </summary>
    Private Function PasteToListBox() As Boolean
        Dim intRow, intCount, i As Integer
        Dim strDataFromClipboard, strInclipboard As String
        Dim aSplitString() As String
        Dim strColumns As String
        Dim aSplitColumn() As String
        Dim strCurrentValue As String
        Dim blnNewValue As Boolean
        Dim strTableName, strFieldName As String
        Dim objVVL As clsValidValueList
        Dim Result As DialogResult

        Try
            Result = MessageBox.Show("Paste from system clipboard?", SelectedDialogueTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Result = Windows.Forms.DialogResult.No Then
                Return False
            End If

            strTableName = "N/A"
            strFieldName = "N/A"
            ' The empty Then branch keeps the "N/A" defaults when nothing is selected.
            If cboSelectedFieldFromDB.SelectedIndex = -1 OrElse cboSelectedFieldFromDB.Items.Count = 0 Then
            Else
                strTableName = cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex).TableName.ToString
                strFieldName = cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex).FieldName.ToString
            End If

            If Windows.Forms.Clipboard.GetText Is Nothing Then
                MessageBox.Show("System clipboard is not ready to use.", SelectedDialogueTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else
                strDataFromClipboard = Windows.Forms.Clipboard.GetText
                If Len(strDataFromClipboard) = 0 Then
                    MessageBox.Show("System clipboard is empty.", SelectedDialogueTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            ' Splitting only on vbCr leaves the LF of each CRLF at the start of the next row. The
            ' Trim below removes it. For example, "A" tab "b" CRLF "a" gives the cells "A", "b"
            ' and "a".
            aSplitString = strDataFromClipboard.Split(vbCr)
            If aSplitString.Length = 0 Then
                MessageBox.Show("System clipboard is empty.", SelectedDialogueTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            strInclipboard = ""
            blnNewValue = True

            For intRow = 0 To aSplitString.Length - 1
                strColumns = aSplitString(intRow)
                aSplitColumn = strColumns.Split(vbTab)
                For intCount = 0 To aSplitColumn.Length - 1
                    strInclipboard = aSplitColumn(intCount).Trim
                    ' Blank cells from empty lines or trailing tabs are ignored.
                    If Len(strInclipboard) > 0 Then
                        blnNewValue = True
                        ' Each new value is checked against the listbox, which already contains
                        ' the values added earlier in this paste. Duplicates inside the clipboard
                        ' are therefore dropped too: in the example above, "a" is skipped because
                        ' "A" was just added.
                        For i = 0 To Me.lstAllValuesWorkingOn.Items.Count - 1
                            If strInclipboard.ToLower = Me.lstAllValuesWorkingOn.Items.Item(i).FieldValidValue.ToLower Then
                                blnNewValue = False
                                Exit For
                            End If
                        Next
                        If blnNewValue Then
                            objVVL = New clsValidValueList
                            objVVL.FieldTableName = strTableName
                            objVVL.FieldName = strFieldName
                            objVVL.FieldValidValue = strInclipboard
                            ' Each new entry goes to both the listbox and the ArrayList, so they
                            ' stay aligned at the end of the list.
                            Me.lstAllValuesWorkingOn.Items.Add(objVVL)
                            Me.aFieldValueVVLFromDB.Add(objVVL)
                        End If
                    End If
                Next
            Next
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves the selected item one place up in both the listbox and the ArrayList at once. It
    ''' inserts a copy above the item and then removes the original, which the insert has shifted
    ''' down by one. Example: [a,b,c] with c at index 2 becomes [a,c,b,c] after the insert, then
    ''' [a,c,b] after RemoveAt(3), and index 1 is selected.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim indexItem As Integer
        Dim clsTemp As New clsValidValueList

        Try
            If Me.lstAllValuesWorkingOn.SelectedIndex = -1 Then Exit Sub

            clsTemp = lstAllValuesWorkingOn.SelectedItem
            indexItem = Me.lstAllValuesWorkingOn.SelectedIndex

            ' The first item cannot move up.
            If indexItem = 0 Then
                Exit Sub
            Else
                '-- Setup listbox
                Me.lstAllValuesWorkingOn.Items.Insert(indexItem - 1, clsTemp)
                '-- Setup master array list
                Me.aFieldValueVVLFromDB.Insert(indexItem - 1, clsTemp)
                '-- Clean up listbox
                Me.lstAllValuesWorkingOn.Items.RemoveAt(indexItem + 1)
                '-- Clean up master array list
                Me.aFieldValueVVLFromDB.RemoveAt(indexItem + 1)
                '-- refresh
                Me.lstAllValuesWorkingOn.Refresh()
                '-- reset selected item
                If indexItem >= 1 Then Me.lstAllValuesWorkingOn.SelectedIndex = indexItem - 1

                WorkingOnGroupHasBeenChanged = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected item one place down by removing it and inserting it again one place
    ''' lower, in both collections. Example: [a,b,c] with a at index 0 becomes [b,c] and then
    ''' [b,a,c], and index 1 is selected.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim indexItem As Integer
        Dim clsTemp As New clsValidValueList

        Try
            If Me.lstAllValuesWorkingOn.SelectedIndex = -1 Then Exit Sub

            clsTemp = lstAllValuesWorkingOn.SelectedItem
            indexItem = Me.lstAllValuesWorkingOn.SelectedIndex

            ' The last item cannot move down.
            If indexItem = Me.lstAllValuesWorkingOn.Items.Count - 1 Then
                Exit Sub
            Else
                Me.lstAllValuesWorkingOn.Items.RemoveAt(indexItem)
                Me.aFieldValueVVLFromDB.RemoveAt(indexItem)

                Me.lstAllValuesWorkingOn.Items.Insert(indexItem + 1, clsTemp)
                Me.aFieldValueVVLFromDB.Insert(indexItem + 1, clsTemp)

                Me.lstAllValuesWorkingOn.Refresh()
                Me.lstAllValuesWorkingOn.SelectedIndex = indexItem + 1

                WorkingOnGroupHasBeenChanged = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort.Click
        Dim i As Integer
        Dim clsTemp As New clsValidValueList

        Try
            ' Turning Sorted on sorts the listbox items once by their display text. It is turned
            ' off again so that later inserts and moves keep their positions instead of being
            ' re-sorted.
            Me.lstAllValuesWorkingOn.Sorted = True
            Me.lstAllValuesWorkingOn.Refresh()
            Me.lstAllValuesWorkingOn.Sorted = False

            '--- prepare array list
            Me.aFieldValueVVLFromDB.Clear()
            For i = 0 To Me.lstAllValuesWorkingOn.Items.Count - 1
                aFieldValueVVLFromDB.Add(Me.lstAllValuesWorkingOn.Items.Item(i))
            Next

            WorkingOnGroupHasBeenChanged = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        DeleteFromWorkingOnList()
    End Sub

    Private Sub cmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click
        DeleteFromWorkingOnList()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the selected items from the ArrayList. Each item is located by
    ''' value through FindOriginalArrayListPosition, not by its listbox index. The listbox itself is
    ''' not changed here; the repopulating call in WhenWorkingOnListChanged is what updates it.
    ''' Returns True once the user confirmed, even if some items were not found.
    ''' </summary>
    Private Function DeleteFromWorkingOnList() As Boolean
        Dim selectedNumber As Integer, k As Integer, i As Integer
        Dim result As DialogResult
        Dim arrayToRemove As ArrayList
        Dim intOriPosition As Integer

        Try
            If Me.lstAllValuesWorkingOn.SelectedIndex = -1 Then Return False
            If Me.lstAllValuesWorkingOn.Items.Count = 0 Then Return False

            selectedNumber = Me.lstAllValuesWorkingOn.SelectedIndices.Count
            If selectedNumber = 0 Then Return False

            result = MessageBox.Show("Do you want to delete the item(s) from WorkingOn group?", SelectedDialogueTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.No Then
                Return False
            End If

            '------ convert slected list items to arraylist
            arrayToRemove = New ArrayList
            For k = 0 To selectedNumber - 1
                arrayToRemove.Add(Me.lstAllValuesWorkingOn.SelectedItems(k))
            Next

            If arrayToRemove.Count > 0 Then
                For i = 0 To arrayToRemove.Count - 1
                    ' When two entries share the same table, field and value, ignoring case, each
                    ' lookup removes the first of them.
                    If FindOriginalArrayListPosition(arrayToRemove(i), intOriPosition) = True Then
                        '--- remove from master array list
                        Me.aFieldValueVVLFromDB.RemoveAt(intOriPosition)
                    End If
                Next
            End If

            WhenWorkingOnListChanged()

            WorkingOnGroupHasBeenChanged = True

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Refreshes the displays after the list contents change. The library matching and the library
    ''' list are refreshed only when the form is not open in single mode.
    ''' </summary>
    Private Sub WhenWorkingOnListChanged()
        Try
            If UserOpenAsSingle = False Then
                '--- re-populate the vvl lib value listbox
                MarkMatchedFieldValue()
                ShowVVLsFromLib()
            End If
            '--- repopluate the listbox
            ShowVVLsFromDB()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the index of the first ArrayList entry whose table name, field name and valid value
    ''' all equal those of the given object, ignoring case through ToUpper. The answer comes back
    ''' through intReturnPosition. Returns False on an empty list, on no match, or on any error, for
    ''' example a Nothing property; in those cases intReturnPosition is left unchanged.
    ''' </summary>
    Private Function FindOriginalArrayListPosition(ByVal objTempParameter As clsValidValueList, ByRef intReturnPosition As Integer) As Boolean
        Dim i As Integer
        Try
            If Me.aFieldValueVVLFromDB.Count = 0 Then
                Return False
            End If

            For i = 0 To Me.aFieldValueVVLFromDB.Count - 1
                If objTempParameter.FieldTableName.ToUpper = Me.aFieldValueVVLFromDB.Item(i).FieldTableName.ToUpper Then
                    If objTempParameter.FieldName.ToUpper = Me.aFieldValueVVLFromDB.Item(i).FieldName.ToUpper Then
                        If objTempParameter.FieldValidValue.ToUpper = Me.aFieldValueVVLFromDB.Item(i).FieldValidValue.ToUpper Then
                            '--- main
                            intReturnPosition = i
                            Return True
                        End If
                    End If
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btnSaveGroupWorkingOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveGroupWorkingOn.Click
        Try
            ' The save runs only when the user confirms at the prompt.
            If AskUserToSaveChanges() Then SaveWorkingOnGroup(True)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " logic spiner "

    ''' <summary>
    ''' Gets the list ready for saving. It refuses an empty list, because deleting the whole list is
    ''' a separate right-click action. Otherwise it copies the current listbox order into the
    ''' ArrayList, so the saved order is the one on screen.
    ''' </summary>
    Private Function WrapUpValidValueListReadyToBeSaved() As Boolean
        Dim i As Integer

        Try
            ' When the second panel is visible, optShowAll_DB is set before the listbox is read,
            ' so the option is always in its show-all state when the copy is made.
            If SplitContainer_All.Panel2Collapsed = True Then
            Else
                If Me.optShowAll_DB.Checked = False Then
                    Me.optShowAll_DB.Checked = True
                End If
            End If

            If Me.lstAllValuesWorkingOn.Items.Count = 0 Then
                MessageBox.Show("Selected list is empty." & vbCrLf & "If you want to delete the whole list, please right click on the listbox and choose the proper menu there.", SelectedDialogueTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            '--- prepare array list
            Me.aFieldValueVVLFromDB.Clear()
            For i = 0 To Me.lstAllValuesWorkingOn.Items.Count - 1
                aFieldValueVVLFromDB.Add(Me.lstAllValuesWorkingOn.Items.Item(i))
            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works out the table and field names for saving. If no template path has been chosen yet, it
    ''' asks for both names, with the passed-in values as defaults, and then for a target XML file.
    ''' It stores that path and applies the names through ReplaceTableAndFieldName. If a path
    ''' already exists, the names are taken from the first ArrayList entry. Returns False when the
    ''' user cancels either dialog.
    ''' </summary>
    Private Function SetupTemplatePathAndTableFieldName(ByRef strReturnTableName As String, ByRef strReturnFieldName As String) As Boolean
        Dim objFrmGetTableFieldName As frmAskForUserTwoTextInputs

        Try
            If Len(UserCurrentWorkingOnTemplateFilePath) = 0 Then
                '--- if not given save path yet
                objFrmGetTableFieldName = New frmAskForUserTwoTextInputs
                With objFrmGetTableFieldName
                    .UserPresetText1 = "Table Name"
                    .UserPresetText2 = "Field Name"
                    .UserInputText1 = strReturnTableName
                    .UserInputText2 = strReturnFieldName
                    .ShowDialog()
                    If .UserCanceled = True Then
                        Return False
                    Else
                        strReturnTableName = .UserInputText1
                        strReturnFieldName = .UserInputText2
                    End If
                End With
                With SaveFileDialog1
                    ' The save dialog opens in the folder tracked by SelectedLocalAiFolder. That
                    ' folder is updated from the chosen file name once the dialog returns OK.
                    .InitialDirectory = SelectedLocalAiFolder.SelectFolder
                    .Title = "Save Valid Value List as XML template file"
                    .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With
                If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    Return False
                End If
                SelectedLocalAiFolder.ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                ' Once this path is set, later saves skip both dialogs and take the names from the
                ' list instead.
                Me.UserCurrentWorkingOnTemplateFilePath = SaveFileDialog1.FileName
                Call ReplaceTableAndFieldName(strReturnTableName, strReturnFieldName)
            Else
                ' The ArrayList must hold at least one entry here. If it is empty, index 0 throws,
                ' and the catch reports the error and returns False.
                strReturnTableName = aFieldValueVVLFromDB(0).FieldTableName.ToString
                strReturnFieldName = aFieldValueVVLFromDB(0).FieldName.ToString
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

End Class

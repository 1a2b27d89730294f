' Manages the working list of valid values for one table/field group on this form: clipboard paste
' and copy, editing or inserting single items through a text-input dialog, copying selected
' library values across, adding a table/field group, and deleting the current group from its
' template file. Each change goes into the shared ArrayList aFieldValueVVLFromDB. Afterwards
' either WhenWorkingOnListChanged or the MarkMatchedFieldValue, ShowVVLsFromLib, ShowVVLsFromDB
' sequence rebuilds the list boxes, and WorkingOnGroupHasBeenChanged is set so the group counts as
' unsaved. Duplicates are found by comparing displayed text without regard to case, and Option
' Compare Text also makes plain string = comparisons in this file case-insensitive. Handlers catch
' exceptions and report them through the VB Err object in a message box.
Option Compare Text

Partial Public Class frmValidValueListManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The list is refreshed and marked as changed only when PasteToListBox returns True, so a
    ''' paste that adds nothing leaves the group's unsaved flag as it was.
    ''' </summary>
    Private Sub cmnuCopyFromClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyFromClipboard.Click
        Try


            If PasteToListBox() = True Then
                'listview should be updated now
                'need some stuff while changing the listview
                WhenWorkingOnListChanged()

                'set the flag
                WorkingOnGroupHasBeenChanged = True
            End If

        Catch excep As Exception
            ' Inside a Catch block, VB fills Err from the caught exception, so Err.Description and
            ' Err.Number describe excep.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the entries currently shown in lstAllValuesWorkingOn, which reflect the active
    ''' matched, unmatched or all filter rather than the whole backing list, and then logs a message
    ''' naming that filter.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard.Click
        Try

            Dim i As Integer
            Dim strAllItems As String
            Dim strMessage As String

            'check the number of items
            If lstAllValuesWorkingOn.Items.Count = 0 Then
                ' An empty list leaves the clipboard untouched and logs nothing.
                Exit Sub
            End If

            strMessage = ""

            ' These checks run in sequence, so if more than one option were checked the last true
            ' one would set the message; if none is checked the logged message is empty.
            If optShowM_DB.Checked = True Then
                strMessage = "Copy matched items to system clipboard"
            End If


            If optShowAll_DB.Checked = True Then
                strMessage = "Copy all items to system clipboard"
            End If

            If optShowUM_DB.Checked = True Then
                strMessage = "Copy unmatched items to system clipboard"
            End If

            ' The first item seeds the string so the separators fall only between items: items
            ' "A", "B", "C" give "A" CRLF "B" CRLF "C", with no trailing line break.
            strAllItems = lstAllValuesWorkingOn.Items(0).ToString

            For i = 1 To lstAllValuesWorkingOn.Items.Count - 1
                strAllItems = strAllItems & vbCrLf & lstAllValuesWorkingOn.Items(i).ToString
            Next

            ' The single-argument SetDataObject does not ask the clipboard to keep the text after
            ' the application exits.
            Clipboard.SetDataObject(strAllItems)

            InsertMessage(strMessage, False)


        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected table/field list. With no template file, only the in-memory lists and
    ''' combo are cleared. Otherwise, after the user confirms, the entry is removed from the file;
    ''' if it was the file's last group the file itself is deleted, else the combo moves to a
    ''' neighbouring group.
    ''' </summary>
    Private Sub cmnuDeleteSingleList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteSingleList.Click
        Try

            Dim cnfrm As DialogResult
            Dim strTableName As String
            Dim strFieldName As String
            Dim iCurrentSelectedIndex As Integer

            ' An unsaved list has no file to remove it from, so clearing the backing list, both
            ' controls and the refresh finishes the job.
            If Len(UserCurrentWorkingOnTemplateFilePath) = 0 Then
                aFieldValueVVLFromDB.Clear()
                lstAllValuesWorkingOn.Items.Clear()
                cboSelectedFieldFromDB.Items.Clear()
                WhenWorkingOnListChanged()
                Exit Sub
            End If

            'make sure  user choice
            strTableName = "N/A"
            strFieldName = "N/A"

            ' With no group selected, the literal "N/A" names are shown in the prompt and passed
            ' to the file removal.
            If cboSelectedFieldFromDB.SelectedIndex <> -1 Then
                ' Combo items are accessed late-bound, so each one must expose TableName and
                ' FieldName members.
                strTableName = (cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex)).TableName.ToString
                strFieldName = (cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex)).FieldName.ToString

            End If

            ' Only an explicit No cancels; the dialog offers just Yes and No.
            cnfrm = MessageBox.Show("Delete current list of " & strTableName & "." & strFieldName & " from file " & UserCurrentWorkingOnTemplateFilePath & "?", SelectedDialogueTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If cnfrm = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            'remove the field from the file
            If objTempAction.RemoveTableAndFieldFromValidValueListTemplateFile(UserCurrentWorkingOnTemplateFilePath, strTableName, strFieldName, False) = True Then
                'need some stuff while changing the list view
                '1. remove all the items in the listview and the arrylist
                If cboSelectedFieldFromDB.Items.Count = 1 Then
                    ' This was the only group in the file, so the in-memory state is emptied and
                    ' the template file is deleted as well.
                    aFieldValueVVLFromDB.Clear()
                    lstAllValuesWorkingOn.Items.Clear()
                    cboSelectedFieldFromDB.Items.Clear()
                    'remove the file
                    System.IO.File.Delete(UserCurrentWorkingOnTemplateFilePath)

                    WhenWorkingOnListChanged()
                    Exit Sub
                Else
                    'just remove the current working on field from the file 
                    iCurrentSelectedIndex = cboSelectedFieldFromDB.SelectedIndex

                    ' The selected index is saved before the entry is removed so that a
                    ' neighbouring group can be selected afterwards.
                    cboSelectedFieldFromDB.Items.RemoveAt(iCurrentSelectedIndex)
                    ' The removed group's pending edits no longer apply, so the unsaved flag is
                    ' cleared, and the refresh flag is set, before the new selection is made
                    ' below.
                    WorkingOnGroupHasBeenChanged = False
                    UserUpdatedInfoAndNeedRefresh = True
                    ' Selects the entry just before the removed one, or index 0 when the first was
                    ' removed: removing index 2 selects 1, and removing index 0 selects the group
                    ' that moved into slot 0.
                    cboSelectedFieldFromDB.SelectedIndex = Math.Max(0, iCurrentSelectedIndex - 1)

                    '2. call combo box sleected index to display other item
                    '3. save work on template
                    WhenWorkingOnListChanged()
                End If

            End If


        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Passes True to ExportAsSingleList; what the flag selects is decided there.
    ''' </summary>
    Private Sub cmnuExportToXmlFileAsList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToXmlFileAsList.Click
        Try
            ExportAsSingleList(True)
        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The context-menu Edit item and a double-click on the list both go through EditSelectedItem.
    ''' </summary>
    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        Try

            EditSelectedItem()
        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' A double-click on the working list edits the selected entry, the same as the Edit menu item.
    ''' </summary>
    Private Sub lstAllValuesWorkingOn_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllValuesWorkingOn.DoubleClick
        Try

            EditSelectedItem()
        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The Insert menu item and the Add New button share InsertNewItem.
    ''' </summary>
    Private Sub cmnuInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuInsert.Click
        Try

            InsertNewItem()
        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the Insert menu item.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        Try

            InsertNewItem()
        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the text-input dialog on the selected item. If the user enters a text that differs
    ''' beyond letter case and is not already listed, the matching object in aFieldValueVVLFromDB
    ''' gets the new text and the list is rebuilt from it.
    ''' </summary>
    Private Sub EditSelectedItem()
        Try

            Dim strOldText As String
            Dim strNewText As String
            Dim frmEdit As frmAskForUserTextInput
            Dim expArr As ArrayList
            Dim i As Integer
            Dim iPositionFromDB As Integer
            Dim iSelectedIndexEdit As Integer
            Dim blnExistInList As Boolean


            ' Needs a selected item; with no selection or an empty list nothing happens.
            If lstAllValuesWorkingOn.SelectedIndex = -1 OrElse lstAllValuesWorkingOn.Items.Count = 0 Then
                Exit Sub
            End If

            iSelectedIndexEdit = lstAllValuesWorkingOn.SelectedIndex
            strOldText = lstAllValuesWorkingOn.Items(iSelectedIndexEdit).ToString
            ' Snapshot of every displayed text. It is handed to the dialog and reused for the
            ' duplicate check, so the check only covers what the current filter shows.
            expArr = New ArrayList
            For i = 0 To lstAllValuesWorkingOn.Items.Count - 1
                expArr.Add(lstAllValuesWorkingOn.Items(i).ToString)
            Next i

            frmEdit = New frmAskForUserTextInput
            frmEdit.UserInputText = strOldText
            frmEdit.UserPredefinedArrayList = expArr
            frmEdit.UserInputText = strOldText
            frmEdit.UserPredefinedArrayList = expArr

            ' Modal: UserCanceled and UserInputText are read only after the dialog closes.
            frmEdit.ShowDialog()

            If frmEdit.UserCanceled = True Then
                Exit Sub
            End If

            strNewText = frmEdit.UserInputText
            ' A change in letter case only, such as "abc" to "ABC", counts as no change and is not
            ' saved.
            If strOldText.ToLower = strNewText.ToLower Then
                '' text is not modified
                Exit Sub
            End If

            blnExistInList = False
            ' The edited item's own old text is in expArr too, but it cannot match here because
            ' same-text input already exited above.
            For i = 0 To expArr.Count - 1
                If strNewText.ToLower = expArr(i).ToString.ToLower Then
                    blnExistInList = True
                    Exit For
                End If
            Next i

            If blnExistInList = True Then
                MessageBox.Show("The new value entered " & strNewText & " is already in the list.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            'If the new item doesn't exist in the list
            '' find its position in the original list and set the new value there
            iPositionFromDB = -1
            ' Maps the selected displayed item to its index in the backing list through the ByRef
            ' iPositionFromDB; nothing changes unless it reports success and a real index.
            If FindOriginalArrayListPosition(lstAllValuesWorkingOn.Items(lstAllValuesWorkingOn.SelectedIndex), iPositionFromDB) = True Then
                If iPositionFromDB <> -1 Then

                    ' The backing object is changed rather than the list box item; the refresh
                    ' that follows rebuilds the display from aFieldValueVVLFromDB.
                    aFieldValueVVLFromDB(iPositionFromDB).FieldValidValue = strNewText
                    WhenWorkingOnListChanged()
                    WorkingOnGroupHasBeenChanged = True

                End If
            End If

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a new value, pre-filled with the selected item's text, rejects it if it matches a
    ''' displayed item ignoring case, and appends a new clsValidValueList to the end of
    ''' aFieldValueVVLFromDB.
    ''' </summary>
    Private Sub InsertNewItem()
        Try

            Dim strlstAllValuesWorkingOn As String
            Dim strNewText As String
            Dim frmInsert As frmAskForUserTextInput
            Dim expArr As ArrayList
            Dim i As Integer
            Dim blnExistInList As Boolean
            Dim objValueListNewItem As clsValidValueList

            expArr = New ArrayList

            ' Displayed texts, used both as the dialog's predefined list and for the duplicate
            ' check below.
            For i = 0 To lstAllValuesWorkingOn.Items.Count - 1
                expArr.Add(lstAllValuesWorkingOn.Items(i).ToString)
            Next i

            strlstAllValuesWorkingOn = ""
            If lstAllValuesWorkingOn.SelectedIndex <> -1 Then
                strlstAllValuesWorkingOn = lstAllValuesWorkingOn.Items(lstAllValuesWorkingOn.SelectedIndex).ToString
            End If


            frmInsert = New frmAskForUserTextInput
            frmInsert.UserPredefinedTitle = "User Input"
            frmInsert.UserPredefinedLabel = "Please enter a new item name"
            ' With no selection the dialog starts empty.
            frmInsert.UserInputText = strlstAllValuesWorkingOn
            frmInsert.UserPredefinedArrayList = expArr

            ' Modal dialog; its results are read once it closes.
            frmInsert.ShowDialog()

            If frmInsert.UserCanceled = True Then
                Exit Sub
            End If

            strNewText = frmInsert.UserInputText

            ' Leaving the pre-filled text unchanged inserts nothing. With no selection the
            ' pre-fill is "", so submitting an empty text also ends here and no blank item is
            ' added.
            If strlstAllValuesWorkingOn.ToLower = strNewText.ToLower Then
                ' text is not modified, should not come here: if lstAllValuesWorkingOn.SelectedIndex = -1, not select any item
                Exit Sub
            End If

            blnExistInList = False
            ' Case-insensitive check against the displayed snapshot.
            For i = 0 To expArr.Count - 1
                If strNewText.ToLower = expArr(i).ToString.ToLower Then
                    blnExistInList = True
                    Exit For
                End If
            Next i

            If blnExistInList = True Then

                MessageBox.Show("The new value entered " & strNewText & " is already in the list.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            objValueListNewItem = New clsValidValueList
            objValueListNewItem.FieldValidValue = strNewText
            ' The table and field names come from the first existing backing entry; on an empty
            ' list they come from the selected combo group, or are "N/A" when there is none.
            If aFieldValueVVLFromDB.Count > 0 Then

                objValueListNewItem.FieldTableName = aFieldValueVVLFromDB(0).FieldTableName
                objValueListNewItem.FieldName = aFieldValueVVLFromDB(0).FieldName
            Else
                If cboSelectedFieldFromDB.SelectedIndex = -1 OrElse cboSelectedFieldFromDB.Items.Count = 0 Then
                    objValueListNewItem.FieldTableName = "N/A"
                    objValueListNewItem.FieldName = "N/A"
                Else
                    objValueListNewItem.FieldTableName = (cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex)).TableName.ToString
                    objValueListNewItem.FieldName = (cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex)).FieldName.ToString


                End If
            End If

            ' New items always go to the end of the backing list; the refresh decides where they
            ' are displayed.
            aFieldValueVVLFromDB.Add(objValueListNewItem)

            WhenWorkingOnListChanged()

            WorkingOnGroupHasBeenChanged = True

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both list boxes through a late-bound sender. A right-click moves the selection to
    ''' the item under the pointer so the context menu acts on that item; errors are ignored on
    ''' purpose so a click never shows a dialog.
    ''' </summary>
    Private Sub listBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFieldValueFromVVLLib.MouseDown, lstAllValuesWorkingOn.MouseDown
        Try

            'Focus on the control that was clicked.
            sender.Focus()

            If e.Button = MouseButtons.Right Then
                ' IndexFromPoint returns -1 when the point is below the last item.
                sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
                If sender.SelectedIndex = -1 Then
                    'If clicked on an area with no item, select the last item. 
                    'This would make contextMenu function better.
                    If sender.Items.Count > 0 Then sender.SelectedIndex = sender.Items.Count - 1
                End If
            End If

        Catch excep As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Converts an index in the displayed working list into an index in aFieldValueVVLFromDB by
    ''' matching text without regard to case: if "B" is shown at index 1 and the backing list is A,
    ''' C, B, the result is 2.
    ''' </summary>
    Private Function SearchInArrayListIndex(ByVal iGivenIndex As Integer) As Integer
        Try
            Dim strGivenString As String
            Dim i As Integer

            If iGivenIndex = -1 Then
                ' No selection maps to -1.
                Return -1
            End If

            strGivenString = lstAllValuesWorkingOn.Items(iGivenIndex).ToString
            For i = 0 To aFieldValueVVLFromDB.Count - 1
                If strGivenString.ToLower = aFieldValueVVLFromDB(i).ToString.ToLower Then
                    Return i
                End If
            Next
            ' An item with no text match gives 0, so callers then insert at the start of the
            ' backing list.
            Return 0

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' -1 is also returned after an error has been shown.
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Copies the library items selected in the right-hand list into the working backing list at
    ''' the position of the left-hand selection. Values already present, ignoring case, are skipped,
    ''' and the views are rebuilt once at the end. The outer Finally resumes list layout on every
    ''' exit path, including the early Exit Sub calls.
    ''' </summary>
    Private Sub btnAddItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItems.Click
        Try
            Dim i As Integer
            Dim iCountItemAdded As Integer
            Dim iInsertPosition As Integer

            Dim objValueListFromLibItem As clsValidValueList
            Dim objValueListFromDBItem As clsValidValueList
            Dim objValueListNewItem As clsValidValueList

            Dim blnCanBeAdded As Boolean
            Dim blnOtherFieldValueFlag As Boolean
            Dim j As Integer
            Dim iIndex2Remove As Integer

            Try

                'step 1. 
                If lstFieldValueFromVVLLib.SelectedIndex = -1 OrElse _
                lstFieldValueFromVVLLib.Items.Count = 0 Then
                    ' At least one library item must be selected.
                    MessageBox.Show("Please select items from right side list box. ", SelectedDialogueTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                If lstAllValuesWorkingOn.SelectedIndex = -1 Then
                    ' With no working-list selection the new items go to the front.
                    iInsertPosition = 0
                Else
                    iInsertPosition = SearchInArrayListIndex(lstAllValuesWorkingOn.SelectedIndex)
                End If

                'step 3 insert items to the left
                objValueListFromLibItem = New clsValidValueList
                objValueListFromDBItem = New clsValidValueList

                'start to insert the new items
                lstAllValuesWorkingOn.SuspendLayout()
                blnOtherFieldValueFlag = True  ' flag for other field value
                iCountItemAdded = 0  ''track total numer of items

                ' The selected items are walked backwards and each is inserted at the same
                ' position, which keeps their order: inserting X, Y, Z at 2 places Z, then Y in
                ' front of it, then X, giving X, Y, Z at 2 to 4.
                For i = lstFieldValueFromVVLLib.SelectedIndices.Count - 1 To 0 Step -1

                    'get the 1st value from right side (ie from library)
                    objValueListFromLibItem = CType(lstFieldValueFromVVLLib.SelectedItems(i), clsValidValueList)

                    'set up flag - blnCanBeAdded
                    ' is value has been matched
                    'check the same value is existing in the db list
                    blnCanBeAdded = True
                    iIndex2Remove = -1

                    ' Linear case-insensitive scan of the whole backing list for the library
                    ' value's text.
                    For j = 0 To aFieldValueVVLFromDB.Count - 1

                        objValueListFromDBItem = aFieldValueVVLFromDB(j)

                        'if we found the same value exist 
                        If objValueListFromDBItem.ToString.ToLower = objValueListFromLibItem.ToString.ToLower Then
                            blnCanBeAdded = False
                            Exit For
                        End If

                    Next

                    'insert the value into the list
                    If blnCanBeAdded = True Then

                        If iIndex2Remove <> -1 Then
                            aFieldValueVVLFromDB.RemoveAt(iIndex2Remove)
                        End If

                        'maintain the name 
                        objValueListNewItem = New clsValidValueList
                        ' A copy is inserted, so the library object itself is not placed in the
                        ' working list.
                        objValueListNewItem.CopyFrom(objValueListFromLibItem)
                        ' After a full scan with no match, objValueListFromDBItem holds the last
                        ' backing entry, so the new item takes that entry's table and field names;
                        ' an empty backing list falls back to the selected combo group, and with
                        ' neither the names stay as CopyFrom left them.
                        If aFieldValueVVLFromDB.Count > 0 Then
                            objValueListNewItem.FieldTableName = objValueListFromDBItem.FieldTableName
                            objValueListNewItem.FieldName = objValueListFromDBItem.FieldName
                        ElseIf cboSelectedFieldFromDB.SelectedIndex <> -1 Then
                            objValueListNewItem.FieldTableName = cboSelectedFieldFromDB.SelectedItem.TableName.ToString
                            objValueListNewItem.FieldName = cboSelectedFieldFromDB.SelectedItem.FieldName.ToString
                        End If

                        'Do insert - to db array list
                        aFieldValueVVLFromDB.Insert(iInsertPosition, objValueListNewItem)


                        'tab is modified, need to save   
                        WorkingOnGroupHasBeenChanged = True

                        'count the number of items inseretd
                        iCountItemAdded = iCountItemAdded + 1

                    End If

                Next

                ' The matched marks and both views are rebuilt only when something was actually
                ' inserted.
                If iCountItemAdded > 0 Then
                    'tab is modified, need to save   
                    WorkingOnGroupHasBeenChanged = True
                    MarkMatchedFieldValue()
                    ShowVVLsFromLib()
                    ShowVVLsFromDB()
                End If

                ' The count is logged even when it is 0.
                InsertMessage(iCountItemAdded & " items are added/replaced. ", False)

            Catch excep As Exception
                MessageBox.Show("Insert new items failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        Finally
            ' Runs on every exit path, including the early exits that come before SuspendLayout.
            lstAllValuesWorkingOn.ResumeLayout()

        End Try
    End Sub

    ''' <summary>
    ''' Adds a table/field group taken from the library combo. An unsaved, empty working state gets
    ''' its library values and a first combo entry. Otherwise the names are checked against the
    ''' existing groups: a match on the current group merges values into it, a match elsewhere is
    ''' reported, and a new name is added to the template file's combo and merged there.
    ''' </summary>
    Private Sub btnAddFiled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFiled.Click
        Try

            Dim i As Integer

            Dim blnDuplicateFieldName As Boolean
            Dim iDuplicateFieldNameIndex As Integer

            Dim strLibFieldTableName As String
            Dim strLibFieldName As String
            Dim dbFieldTableName As String
            Dim dbFieldName As String

            Dim objTableFieldNew As clsTableField
            Dim frmInputTwo As frmAskForUserTwoTextInputs
            Dim objTableFieldNew2 As clsTableField

            If cboFieldNameFromLib.Items.Count = 0 Then
                MessageBox.Show("Empty source.", SelectedDialogueTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If cboFieldNameFromLib.SelectedIndex = -1 Then
                MessageBox.Show("Please select a valid table/field source.", SelectedDialogueTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Library combo items are late-bound and must expose TableName and FieldName.
            strLibFieldTableName = (cboFieldNameFromLib.Items(cboFieldNameFromLib.SelectedIndex)).TableName.ToString
            strLibFieldName = (cboFieldNameFromLib.Items(cboFieldNameFromLib.SelectedIndex)).FieldName.ToString

            'add field will not work with unnamed list
            If Len(UserCurrentWorkingOnTemplateFilePath) = 0 _
               AndAlso cboSelectedFieldFromDB.SelectedIndex = -1 AndAlso cboSelectedFieldFromDB.Items.Count = 0 Then

                'just create one with the name
                InsertSingleListWithMatchingTableAndFieldName()

                objTableFieldNew = New clsTableField(strLibFieldTableName, strLibFieldName, "")
                ' blnStartReact is False while the combo is filled and selected, so handlers that
                ' check it see False during these changes.
                blnStartReact = False
                cboSelectedFieldFromDB.Items.Add(objTableFieldNew)
                cboSelectedFieldFromDB.SelectedIndex = 0
                blnStartReact = True
                Exit Sub
                'end create a new list
            End If
            'open up user input if haven't create one before

            dbFieldTableName = "N/A"
            dbFieldName = "N/A"

            If cboSelectedFieldFromDB.SelectedIndex <> -1 Then
                dbFieldTableName = (cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex)).TableName.ToString
                dbFieldName = (cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex)).FieldName.ToString

            End If

            ' AndAlso binds tighter than OrElse, so the prompt appears when the library table is
            ' named but its field is empty, or when both are the literal "N/A"; the prompt is
            ' pre-filled with the current group's names.
            If Len(strLibFieldTableName) <> 0 AndAlso Len(strLibFieldName) = 0 _
               OrElse _
               strLibFieldTableName = "N/A" AndAlso strLibFieldName = "N/A" Then

                frmInputTwo = New frmAskForUserTwoTextInputs
                frmInputTwo.UserPresetText1 = "Table Name"
                frmInputTwo.UserPresetText2 = "Field Name"
                frmInputTwo.UserInputText1 = dbFieldTableName
                frmInputTwo.UserInputText2 = dbFieldName

                frmInputTwo.ShowDialog()

                If frmInputTwo.UserCanceled = True Then
                    Exit Sub
                End If

                strLibFieldTableName = frmInputTwo.UserInputText1
                strLibFieldName = frmInputTwo.UserInputText2

            End If

            'check against the two level array list (field table and field name in lib) for duplicated name

            'correct value
            'lib:strLibFieldTableName, strLibFieldName

            iDuplicateFieldNameIndex = -1
            blnDuplicateFieldName = False
            ' Case-insensitive search for an existing group with the same table and field. After a
            ' match, dbFieldTableName and dbFieldName hold that group's names for the message
            ' below.
            For i = 0 To cboSelectedFieldFromDB.Items.Count - 1

                dbFieldTableName = (cboSelectedFieldFromDB.Items(i)).TableName.ToString
                dbFieldName = (cboSelectedFieldFromDB.Items(i)).FieldName.ToString
                'find duplicate
                If dbFieldTableName.ToLower = strLibFieldTableName.ToLower AndAlso dbFieldName.ToLower = strLibFieldName.ToLower Then
                    'and found duplicated 

                    'found duplicate
                    blnDuplicateFieldName = True
                    iDuplicateFieldNameIndex = i
                    Exit For
                End If
            Next


            'duplication work better with the internal file
            If blnDuplicateFieldName = True AndAlso iDuplicateFieldNameIndex <> cboSelectedFieldFromDB.SelectedIndex Then

                ' The same table/field exists as a different group, so nothing is added and the
                ' user is pointed to that group.
                MessageBox.Show("Table " & dbFieldTableName & " and Field [" & dbFieldName & "] are found at the current working on group." & vbCrLf & "Please select it to review.", SelectedDialogueTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The match is the group already selected, so the library values are merged into it
            ' instead of creating a second group.
            If blnDuplicateFieldName = True Then
                'the field is found, just insert it 
                InsertSingleListWithMatchingTableAndFieldName()
                Exit Sub
            End If

            'end duplicate work 
            If Len(UserCurrentWorkingOnTemplateFilePath) = 0 Then
                'asked user to save it first
                MessageBox.Show("Your current working on list is not saved as a template file yet, please save it as a file first.", SelectedDialogueTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' A new group is added only to a saved template file.
                Exit Sub
            End If

            'convert to new instance
            objTableFieldNew2 = New clsTableField(strLibFieldTableName, strLibFieldName, UserCurrentWorkingOnTemplateFilePath)
            'calld merge
            blnStartReact = False
            ' The new group is added to the combo without being selected; the refresh flag is set
            ' below.
            cboSelectedFieldFromDB.Items.Add(objTableFieldNew2)
            ' Passes the library values, the template path and the chosen table and field names to
            ' MergeValidValueListCollection.
            objTempAction.MergeValidValueListCollection(aFieldValueVVLFromLib, False, UserCurrentWorkingOnTemplateFilePath, strLibFieldTableName, strLibFieldName, "", "")
            UserUpdatedInfoAndNeedRefresh = True
            blnStartReact = True

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Appends to the end of aFieldValueVVLFromDB each library value whose text, ignoring case, is
    ''' not already in it, then rebuilds the views if anything was added.
    ''' </summary>
    Private Sub InsertSingleListWithMatchingTableAndFieldName()
        Try


            Dim i, j As Integer
            Dim iCountItemAdded As Integer
            Dim iLastIndexFromDB As Integer
            Dim blnCantFound As Boolean

            'insert any new values to the end of the arraylist
            'mark as update working on simple list
            iCountItemAdded = 0
            ' The upper bound is fixed before the loop, so appended values are never compared
            ' against: library entries "b" and "b" checked against A both get appended.
            iLastIndexFromDB = aFieldValueVVLFromDB.Count - 1
            For i = 0 To aFieldValueVVLFromLib.Count - 1
                'check existing
                blnCantFound = True
                For j = 0 To iLastIndexFromDB
                    If aFieldValueVVLFromDB.Item(j).ToString.ToLower = aFieldValueVVLFromLib.Item(i).ToString.ToLower Then
                        blnCantFound = False
                        Exit For
                    End If
                Next
                'insert if can't be found
                If blnCantFound = True Then
                    ' The library object is appended as is, not copied as in btnAddItems_Click, so
                    ' the same instance sits in both lists.
                    aFieldValueVVLFromDB.Add(aFieldValueVVLFromLib.Item(i))
                    iCountItemAdded = iCountItemAdded + 1
                End If
            Next
            ' Refresh work happens only when at least one value was added.
            If iCountItemAdded > 0 Then
                'tab is modified, need to save   
                WorkingOnGroupHasBeenChanged = True
                MarkMatchedFieldValue()
                ShowVVLsFromLib()
                ShowVVLsFromDB()
            End If

            ' Logged even when nothing was added.
            InsertMessage(iCountItemAdded & " items are added/replaced. ", False)

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

End Class

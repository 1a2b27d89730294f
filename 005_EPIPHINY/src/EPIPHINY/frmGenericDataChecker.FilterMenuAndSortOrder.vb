' Manages the form's filter, record, message and sort-order controls. Filters picked from a field
' and one of its values are kept in two places: the aFieldValueFilters list and cboFilters. In
' cboFilters, the first three entries are fixed, and user-added filters start at index 3. A
' selected filter is turned into a WHERE clause by CheckFieldFilters, then either shown in an
' editable grid or used in a DELETE. Either change sets the change timestamp and flag, then calls
' ForceRefreshWhenDatabaseChanged. Status messages live in the strAllMsgs ring buffer, which the
' status-bar panels step through. The sort panel pairs four field combos with click-assigned order
' numbers and ASC/DESC toggles.
Imports EltaTix
Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the field and list value currently selected as a filter, unless a filter with the same
    ''' field and value is already stored.
    ''' </summary>
    Private Sub cmnuAddAsNewFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuAddAsNewFilter.Click
        Dim blnValidValueExisted As Boolean
        Dim i As Integer
        Try
            ' The field must be chosen first, because its selected item supplies both FieldName
            ' and the argument for the condition-phase call.
            If (Me.cboSelectedFieldFromDB.SelectedIndex = -1) Then
                InsertMessage("please select a valid Field", True)
                Exit Sub
            End If

            Dim objValidValuetoAdd As New clsValidValueList

            objValidValuetoAdd.FieldTableName = "[" & InputDataTableName & "]"
            objValidValuetoAdd.FieldName = Me.cboSelectedFieldFromDB.SelectedItem.FieldValidValue

            'same validvalue will give the same function call as it will build the same variable name within the function
            objValidValuetoAdd.FieldValidValue = Me.lstAllValuesFromDB.SelectedItem.FieldValidValue

            'if FieldName and FieldValidValue are the same then this filter is existed, if not then it is a new filter
            Dim strFieldNameDescription As String = ""

            ' The call receives strFieldNameDescription and may fill it; that string becomes the
            ' filter's description. A False result drops the filter without adding anything.
            If (Not objValiTestActions.ValiTest_GetSQL_InConditionPhase(Me.cboSelectedFieldFromDB.SelectedItem, objValidValuetoAdd.FieldValidValue, strFieldNameDescription, Me.SelectedDataset.ConnectionTypeIndex)) Then
                Exit Sub
            End If

            objValidValuetoAdd.FieldDescription = strFieldNameDescription
            ' Despite its name, the flag means "no duplicate found yet". It starts True and turns
            ' False as soon as a stored filter has both the same FieldName and the same
            ' FieldValidValue.
            blnValidValueExisted = True

            For i = 0 To aFieldValueFilters.Count - 1
                If aFieldValueFilters(i).FieldName = objValidValuetoAdd.FieldName Then
                    If aFieldValueFilters(i).FieldValidValue = objValidValuetoAdd.FieldValidValue Then
                        blnValidValueExisted = False
                        Exit For
                    End If
                End If
            Next

            ' The new filter is added to both collections together, so each user filter has a
            ' matching cboFilters entry from index 3 onward.
            If blnValidValueExisted Then
                aFieldValueFilters.Add(objValidValuetoAdd)
                cboFilters.Items.Add(objValidValuetoAdd)
            End If

        Catch objException As Exception
            ' Inside the Catch, the VB Err object holds the exception's description and number, so
            ' the same text goes to the dialog and to the message log.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected user filter from both collections.
    ''' </summary>
    Private Sub cmnuDeleteFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteFilter.Click
        'delete it in cboFilters and aFieldValueFilters
        Try
            ' Indexes 0 to 2 are the fixed entries and cannot be deleted. A count of 3 means there
            ' are no user filters.
            If (Me.cboFilters.SelectedIndex <= 2 OrElse Me.cboFilters.Items.Count = 3) Then
                Exit Sub
            End If
            Dim i As Integer

            ' The list is searched from the end, and only the first match found by SimplySameAs is
            ' removed. Later duplicates, if any, stay.
            For i = aFieldValueFilters.Count - 1 To 0 Step -1
                If Me.cboFilters.SelectedItem.SimplySameAs(aFieldValueFilters(i)) Then
                    aFieldValueFilters.RemoveAt(i)
                    Exit For
                End If
            Next
            Me.cboFilters.Items.RemoveAt(cboFilters.SelectedIndex)
            ' After removal, selection moves to fixed entry 1 instead of leaving the combo with
            ' nothing selected.
            Me.cboFilters.SelectedIndex = 1
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns cboFilters to its three fixed entries and empties aFieldValueFilters.
    ''' </summary>
    Private Sub cmnuResetFilters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuResetFilters.Click
        Try
            If (Me.cboFilters.Items.Count = 3) Then
                Exit Sub
            End If
            ' Removes from the top index down to 3, so each RemoveAt leaves the lower indexes
            ' still to be removed unchanged.
            For j As Integer = Me.cboFilters.Items.Count - 1 To 3 Step -1
                Me.cboFilters.Items.RemoveAt(j)
            Next
            Me.aFieldValueFilters.Clear()
            Me.cboFilters.SelectedIndex = 0
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the records matched by the selected filter in an editable grid, and refreshes the form
    ''' if the user saved changes there.
    ''' </summary>
    Private Sub cmnuShowRecords_Filters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShowRecords_Filters.Click
        Try

            Dim objFieldNamesFromFilterForDeletion As ValiTest.frmShowTable
            Dim strFilterSQLStatement As String
            Dim strTableName As String

            'Check if cboFilters is select SQL statement
            If (Me.cboFilters.SelectedIndex <= 0 OrElse Me.cboFilters.SelectedIndex = 2) Then
                MessageBox.Show("Filter is not selected. ", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            strFilterSQLStatement = ""
            ' Index 1 and user filters from index 3 pass the check above. CheckFieldFilters can
            ' abort the action, and an empty clause returned in strFilterSQLStatement means there
            ' is nothing to show.
            If (Not Me.CheckFieldFilters(strFilterSQLStatement)) Then
                Exit Sub
            End If
            If Len(strFilterSQLStatement) = 0 Then
                Exit Sub
            End If
            InsertMessage(strFilterSQLStatement, False)
            strTableName = "[" & InputDataTableName & "]"
            objFieldNamesFromFilterForDeletion = New ValiTest.frmShowTable
            objFieldNamesFromFilterForDeletion.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            objFieldNamesFromFilterForDeletion.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            objFieldNamesFromFilterForDeletion.ShowRecordsNumber = 0
            ' Unlike the delete path, this statement is not passed through the date-format or name
            ' handlers before the grid receives it.
            objFieldNamesFromFilterForDeletion.SQL_Statement = "SELECT * FROM " & strTableName & " WHERE " & strFilterSQLStatement
            objFieldNamesFromFilterForDeletion.DataIsReadOnly = False
            objFieldNamesFromFilterForDeletion.ShowDialog()
            ' UpdatedChanges is read before Dispose, because the result is not needed from the
            ' form after disposal.
            Dim blnUpdatedChanges As Boolean = objFieldNamesFromFilterForDeletion.UpdatedChanges
            objFieldNamesFromFilterForDeletion.Dispose()

            ' Timestamp, flag and forced refresh follow the same order as after a delete, so both
            ' kinds of change are handled alike.
            If blnUpdatedChanges Then

                Me.datTimeStampWhenDataFromDBChanged = Now()
                Me.blnUserMadeChanges = True
                Me.ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Table was opened and changed manually (opened with field - value : " & strFilterSQLStatement, False)
            End If

        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row of the input table that matches the selected filter, after the user
    ''' confirms.
    ''' </summary>
    Private Sub cmnuDeleteRecords_Filter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteRecords_Filter.Click
        'delete all records that come from this filter
        Dim strTableName As String
        Dim strDeletionSQLStatement As String
        Dim strFilterSQLStatement As String

        Try
            'Check if cboFilters is select SQL statement
            If (Me.cboFilters.SelectedIndex <= 0 OrElse Me.cboFilters.SelectedIndex = 2) Then
                MessageBox.Show("Filter is not selected. ", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            'ask user if they really want to delete it
            Dim frmConfirmDeleteObj As New ValiTest.frmConfirmDelete
            ' The confirmation dialog runs before the filter is built, so cancelling never calls
            ' CheckFieldFilters.
            frmConfirmDeleteObj.PreSetAsk = True
            frmConfirmDeleteObj.PreSetAsQA = True
            frmConfirmDeleteObj.ShowDialog()
            Dim blnConfirmedDelete As Boolean = frmConfirmDeleteObj.ConfirmedDelete
            frmConfirmDeleteObj.Dispose()

            If Not blnConfirmedDelete Then
                Exit Sub
            End If

            strFilterSQLStatement = ""
            If (Not Me.CheckFieldFilters(strFilterSQLStatement)) Then
                Exit Sub
            End If

            If Len(strFilterSQLStatement) = 0 Then
                Exit Sub
            End If
            InsertMessage(strFilterSQLStatement, False)

            strTableName = "[" & InputDataTableName & "]"
            strDeletionSQLStatement = "DELETE  FROM " & strTableName & " WHERE " & strFilterSQLStatement
            'Put correct DateFormat
            g_objConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strDeletionSQLStatement)
            ' Both handlers receive the full DELETE text along with the dataset's connection type,
            ' so they work on the finished statement rather than on the bare filter.
            g_objConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strDeletionSQLStatement)

            ' The wait cursor is always restored in Finally, even when the query throws.
            Me.Cursor = Cursors.WaitCursor

            ' The refresh and log entry happen only when RunQueryGeneral reports success.
            If RunQueryGeneral(strDeletionSQLStatement, SelectedDataset.ConnectionString) Then
                Me.datTimeStampWhenDataFromDBChanged = Now()
                Me.blnUserMadeChanges = True
                Me.ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Records deleted: " & strFilterSQLStatement, False)
            End If

        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lblDataCheckerRenaming_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDataCheckerRenaming.DoubleClick
        Me.ClearValueLableAndTextbox(Me.lblSelectedValueFrom, Me.txtSelectedValueTo)
    End Sub

    Private Sub lblUpdateFieldCombox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpdateFieldCombox.DoubleClick
        Me.cboSelectedFieldFromDB.SelectedIndex = -1
        Me.lstAllValuesFromDB.Items.Clear()
        Me.cboSelectedFieldFromDB2.SelectedIndex = -1
    End Sub

    Private Sub lblFilterCombox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFilterCombox.DoubleClick
        Me.cboFilters.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Before clearing the label, its text is kept in Tag, so the last shown value can still be
    ''' read after the double-click reset.
    ''' </summary>
    Private Sub ClearValueLableAndTextbox(ByRef lblGivenLable As System.Windows.Forms.Label, ByRef txtGivenTextBox As System.Windows.Forms.TextBox)
        Try
            lblGivenLable.Tag = lblGivenLable.Text
            lblGivenLable.Text = ""
            txtGivenTextBox.Text = ""
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuOpenFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpenFile.Click
        Me.OpenDbFile()
    End Sub

    Private Sub cmnuOpenFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Me.OpenDbFolder()
    End Sub

    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Me.CopyAllMesgs()
    End Sub

    ''' <summary>
    ''' For connection type 0, the database file is opened with its shell-associated program. Other
    ''' types get the SQL connection dialog, with table picking turned off.
    ''' </summary>
    Private Sub OpenDbFile()
        Dim objOpenSQLAndSelectTable As ValiTest.frmOpenSQLAndSelectTable
        Try

            If Me.SelectedDataset.ConnectionTypeIndex = 0 Then
                If Len(Me.CurrentWorkingOnDatabasePath) > 0 Then
                    If System.IO.File.Exists(Me.CurrentWorkingOnDatabasePath) Then
                        ' Nothing happens when the path is empty or the file is missing.
                        System.Diagnostics.Process.Start(Me.CurrentWorkingOnDatabasePath)
                    End If
                End If
            Else
                objOpenSQLAndSelectTable = New ValiTest.frmOpenSQLAndSelectTable
                objOpenSQLAndSelectTable.SQLConnection = Me.SelectedDataset.ConnectionString
                objOpenSQLAndSelectTable.NeedPickTableWhenLeave = False
                objOpenSQLAndSelectTable.ConnectionTypeIndex = Me.SelectedDataset.ConnectionTypeIndex
                objOpenSQLAndSelectTable.ShowDialog()
                objOpenSQLAndSelectTable.Dispose()

            End If
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Opens, in the shell, the folder holding the current data. If that folder cannot be found, it
    ''' falls back to the configured default temp folder.
    ''' </summary>
    Private Sub OpenDbFolder()
        Dim strFolderNameToOpen As String
        Try

            If Me.SelectedDataset.ConnectionTypeIndex = 0 Then
                If Len(Me.CurrentWorkingOnDatabasePath) > 0 Then
                    strFolderNameToOpen = System.IO.Path.GetDirectoryName(Me.CurrentWorkingOnDatabasePath)
                    If System.IO.Directory.Exists(strFolderNameToOpen) Then
                        System.Diagnostics.Process.Start(strFolderNameToOpen)
                        Exit Sub
                    End If
                End If
            Else
                ' GetDirectoryName removes the last path segment. For example, "D:\work\set1"
                ' gives "D:\work", while "D:\work\set1\" gives "D:\work\set1".
                strFolderNameToOpen = System.IO.Path.GetDirectoryName(Me.SelectedDataset.EpiDatasetFolder)
                If System.IO.Directory.Exists(strFolderNameToOpen) Then
                    System.Diagnostics.Process.Start(strFolderNameToOpen)
                    Exit Sub
                End If
            End If

            'try again, if not showing anything.... try to open the Default Temp foldes
            strFolderNameToOpen = g_objEpiphinyConfig.DefaultTempFolder
            ' This line is reached only when neither branch above opened a folder and exited.
            If System.IO.Directory.Exists(strFolderNameToOpen) Then
                System.Diagnostics.Process.Start(strFolderNameToOpen)
            End If
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub


    ''' <summary>
    ''' Copies every non-empty logged message to the clipboard, one per line, in array slot order.
    ''' </summary>
    Private Sub CopyAllMesgs()
        Dim i As Integer
        Dim strAllMsg As String
        Try
            strAllMsg = ""
            For i = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(i)) > 0 Then
                    ' Each message is preceded by CR LF, so the clipboard text starts with a line
                    ' break. After the ring buffer wraps, slot order is not the order in which
                    ' messages were logged.
                    strAllMsg = strAllMsg & Chr(13) & Chr(10) & strAllMsgs(i)
                End If

            Next
            System.Windows.Forms.Clipboard.SetDataObject(strAllMsg)
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' While the message panel is owner-drawn, each redraw places ProgressBar1 exactly over that
    ''' panel's bounds.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is Me.stpMessage Then
            Dim r As Rectangle = sbdevent.Bounds
            Dim r2 As New Rectangle(r.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = r2
        End If
    End Sub
    ''' <summary>
    ''' Back and Next step through logged messages, Options and Front both open the status-bar menu
    ''' at the click point, and a click on the message panel copies every message. Exceptions here
    ''' are ignored.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is Me.stpBack Then
                Me.ShowLastMessage()
            ElseIf e.StatusBarPanel Is Me.stpNext Then
                Me.ShowNextMessage()
            ElseIf e.StatusBarPanel Is Me.stpOptions Then
                Me.ctxStatusBar.Show(Me.StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is Me.stpFront Then
                Me.ctxStatusBar.Show(Me.StatusBar1, New Point(e.X, e.Y))

            ElseIf e.StatusBarPanel Is Me.stpMessage Then
                Me.CopyAllMesgs()
            End If
        Catch Objexception As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes a message into the next slot of the strAllMsgs ring buffer, shows it, and makes it
    ''' the current message for Back and Next.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, Optional ByVal blnIsItAError As Boolean = False)
        ' Mod binds before the minus, so this wraps the count back to slot 0. For example, with
        ' UBound 99, a count of 100 gives 100 Mod 99 - 1 = 0.
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If

        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            ' Error messages carry a running error number that never resets, for example "Error
            ' (3): ...".
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        ' Switching the panel to Text style stops it being owner-drawn, so DrawItem no longer
        ' places the progress bar over it.
        Me.stpMessage.Style = StatusBarPanelStyle.Text
        Me.stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' intMsgIndex now points at the newest message, which is where ShowLastMessage and
        ' ShowNextMessage start from.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub
    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to UBound. It moves only when the target slot holds
    ''' text, so it stops at the oldest message before the buffer has filled.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intTemp As Integer
        intTemp = Me.intMsgIndex
        If intTemp = 0 Then
            intTemp = UBound(Me.strAllMsgs)
        Else
            intTemp = intTemp - 1
        End If
        If (Not strAllMsgs(intTemp) Is Nothing) Then
            ' Len returns an Integer, which is treated as True when non-zero.
            If Len(strAllMsgs(intTemp)) Then
                Me.stpMessage.Text = strAllMsgs(intTemp)
                intMsgIndex = intTemp
            End If
        End If
    End Sub
    ''' <summary>
    ''' Steps forward one slot, wrapping from UBound to 0, and stops on empty slots. Once the buffer
    ''' has wrapped, Next from the newest message shows the oldest one.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intTemp As Integer
        intTemp = Me.intMsgIndex
        If intTemp = UBound(strAllMsgs) Then
            intTemp = 0
        Else
            intTemp = intTemp + 1
        End If
        If (Not strAllMsgs(intTemp) Is Nothing) Then
            If Len(strAllMsgs(intTemp)) Then
                Me.stpMessage.Text = strAllMsgs(intTemp)
                intMsgIndex = intTemp
            End If
        End If
    End Sub


    Private Sub lblItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblItem.Click
        ResetOrderItem()
    End Sub

    Private Sub lblOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOrder.Click
        ClearOrder()
    End Sub

    Private Sub lblSequence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSequence.Click
        ClearOrderSequence()
    End Sub

    ''' <summary>
    ''' Clears all four sort fields, their error marks, their order numbers and their directions.
    ''' </summary>
    Private Sub ResetOrderItem()
        Try
            ' Turning blnStartReact off keeps cboSortItems_SelectedIndexChanged from running while
            ' each SelectedIndex is set to -1.
            blnStartReact = False

            Me.ErrorProvider1.SetError(Me.cboSortItem1, "")
            Me.ErrorProvider1.SetError(Me.cboSortItem2, "")
            Me.ErrorProvider1.SetError(Me.cboSortItem3, "")
            Me.ErrorProvider1.SetError(Me.cboSortItem4, "")

            Me.cboSortItem1.SelectedIndex = -1
            Me.cboSortItem2.SelectedIndex = -1
            Me.cboSortItem3.SelectedIndex = -1
            Me.cboSortItem4.SelectedIndex = -1

            ClearOrder()
            ClearOrderSequence()
            ' Exit Sub inside Try still runs Finally, so blnStartReact is turned back on in every
            ' case.
            Exit Sub

        Catch objException As Exception
        Finally
            blnStartReact = True
        End Try
    End Sub

    Private Sub ClearOrder()
        Try
            Me.lblO1.Text = ""
            Me.lblO2.Text = ""
            Me.lblO3.Text = ""
            Me.lblO4.Text = ""
            ' Resetting the counter means the next clicked order label gets 1.
            Me.intOrderNow = 0
        Catch objException As Exception

        End Try
    End Sub
    Private Sub ClearOrderSequence()
        Try
            Me.lblAD1.Text = "ASC"
            Me.lblAD2.Text = "ASC"
            Me.lblAD3.Text = "ASC"
            Me.lblAD4.Text = "ASC"
        Catch objException As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives an empty order label the next number in click order. For example, clicking lblO3 and
    ''' then lblO1 shows "1" and "2".
    ''' </summary>
    Private Sub LabelOrderValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblO4.Click, lblO3.Click, lblO2.Click, lblO1.Click
        Dim strOrder As String
        Try
            strOrder = ""
            ' A label that already has a number is left alone; only ClearOrder frees it again.
            If Len(sender.Text) = 0 Then
                ' There are four labels and each takes one number, so the counter tops out at 4
                ' between resets. The limit of 5 is therefore never reached through these labels.
                If Me.intOrderNow < 5 Then
                    Me.intOrderNow = Me.intOrderNow + 1
                    strOrder = Me.intOrderNow
                End If
                sender.Text = strOrder
            End If
        Catch objException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles a direction label. Any text other than "ASC" becomes "ASC".
    ''' </summary>
    Private Sub LabelOrderSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAD4.Click, lblAD3.Click, lblAD2.Click, lblAD1.Click
        Try
            If sender.Text = "ASC" Then
                sender.Text = "DESC"
            Else
                sender.Text = "ASC"
            End If
        Catch objException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks any sort combo in TableLayoutPanel1 that has chosen the same item as the combo just
    ''' changed, and clears marks that are no longer needed.
    ''' </summary>
    Private Sub cboSortItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSortItem3.SelectedIndexChanged, cboSortItem4.SelectedIndexChanged, cboSortItem1.SelectedIndexChanged, cboSortItem2.SelectedIndexChanged
        Dim strComboxTag As String
        Dim strInner_ComboxTag As String
        Try
            If Not blnStartReact Then
                Exit Sub
            End If
            If sender.SelectedIndex <> -1 Then
                Me.ErrorProvider1.SetError(sender, "")
                ' Combos are told apart by their Tag text, so every combo in the panel needs a
                ' Tag. A missing Tag throws here, and the Catch below hides it.
                strComboxTag = sender.Tag.ToString
                strInner_ComboxTag = ""
                For Each objOneControl As System.Windows.Forms.Control In Me.TableLayoutPanel1.Controls
                    If TypeOf (objOneControl) Is ComboBox Then
                        Dim MyInnerCombobox As Windows.Forms.ComboBox
                        MyInnerCombobox = objOneControl
                        strInner_ComboxTag = MyInnerCombobox.Tag.ToString
                        If (strComboxTag = strInner_ComboxTag) Then
                            Continue For
                        End If
                        ' Duplicates are found by SelectedIndex, so they mean the same field only
                        ' when all four combos list their items in the same order.
                        If sender.SelectedIndex <> MyInnerCombobox.SelectedIndex Then
                            ' A combo's mark is cleared only if no other combo, including the
                            ' sender, still shares its index. For example, if 1 and 2 both held
                            ' item 5 and 1 changes to item 7, then 2 is cleared unless 3 or 4 also
                            ' holds item 5.
                            If Not Me.TableLayoutPanel1.Controls.OfType(Of ComboBox)().Any(Function(objOtherCombobox) objOtherCombobox IsNot MyInnerCombobox AndAlso objOtherCombobox.SelectedIndex <> -1 AndAlso objOtherCombobox.SelectedIndex = MyInnerCombobox.SelectedIndex) Then Me.ErrorProvider1.SetError(MyInnerCombobox, "")
                        Else
                            ' The other combo is marked, not the sender, whose own mark was
                            ' cleared above.
                            Me.ErrorProvider1.SetError(MyInnerCombobox, "Sort field " & strInner_ComboxTag & " is the same as field " & strComboxTag)
                        End If
                    End If
                Next
            End If
        Catch objException As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Before the field menu opens, it updates the four "Multiple" items and the Set Condition item
    ''' to match the current selections.
    ''' </summary>
    Private Sub ctxSelectFFField_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxSelectFFField.Popup
        Try

            If Me.cboFFFieldName1.SelectedIndex = -1 Then
                Me.cmnuMField1.Enabled = False
                Me.cmnuMField1.Text = "Multiple Field1"
            Else
                Me.cmnuMField1.Enabled = True
                Me.cmnuMField1.Text = "Multiple " & Me.cboFFFieldName1.Items(Me.cboFFFieldName1.SelectedIndex).FieldValidValue.ToString
            End If
            If Me.cboFFFieldName2.SelectedIndex = -1 Then
                Me.cmnuMField2.Enabled = False
                Me.cmnuMField2.Text = "Multiple Field2"
            Else
                Me.cmnuMField2.Enabled = True
                Me.cmnuMField2.Text = "Multiple " & Me.cboFFFieldName2.Items(Me.cboFFFieldName2.SelectedIndex).FieldValidValue.ToString
            End If

            If Me.cboFFFieldName3.SelectedIndex = -1 Then
                Me.cmnuMField3.Enabled = False
                Me.cmnuMField3.Text = "Multiple Field3"
            Else
                Me.cmnuMField3.Enabled = True
                Me.cmnuMField3.Text = "Multiple " & Me.cboFFFieldName3.Items(Me.cboFFFieldName3.SelectedIndex).FieldValidValue.ToString
            End If

            If Me.cboFFFieldName4.SelectedIndex = -1 Then
                Me.cmnuMField4.Enabled = False
                Me.cmnuMField4.Text = "Multiple Field4"
            Else
                Me.cmnuMField4.Enabled = True
                Me.cmnuMField4.Text = "Multiple " & Me.cboFFFieldName4.Items(Me.cboFFFieldName4.SelectedIndex).FieldValidValue.ToString
            End If

            Dim mycboSourceCombobox As Windows.Forms.ComboBox
            ' SourceControl is the control the menu was opened over. Opening it over lblVVLItem
            ' gives a label, which leads to the disabled branch.
            mycboSourceCombobox = TryCast(sender.sourcecontrol, Windows.Forms.ComboBox)
            If mycboSourceCombobox Is Nothing Then
                Me.ctxSelectFFField.Tag = ""
                Me.cmnuSetConditions.Text = "Set Condition"
                Me.cmnuSetConditions.Enabled = False
                Exit Sub
            End If
            ' The Tag records which combo the menu came from, so later menu actions can find it.
            Me.ctxSelectFFField.Tag = mycboSourceCombobox.Tag.ToString
            If mycboSourceCombobox.SelectedIndex = -1 Then
                Me.cmnuSetConditions.Text = "Set Condition"
                Me.cmnuSetConditions.Enabled = False
            Else
                Dim strSelectedVariateName As String
                strSelectedVariateName = mycboSourceCombobox.Items(mycboSourceCombobox.SelectedIndex).FieldValidValue.ToString
                Me.cmnuSetConditions.Text = "Set Condition of [" & strSelectedVariateName & "]"
                Me.cmnuSetConditions.Enabled = True
                ' The reset item's text changes only when a field is selected; otherwise it keeps
                ' its previous text.
                Me.cmnuResetSingleField.Text = "Reset Field [" & strSelectedVariateName & "]"
            End If
        Catch objEx As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any mouse button opens the field menu at the pointer, relative to the label.
    ''' </summary>
    Private Sub lblVVLItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblVVLItem.MouseDown
        Me.ctxSelectFFField.Show(Me.lblVVLItem, New System.Drawing.Point(e.X, e.Y))
    End Sub

    Private Sub cmnuMField1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField1.Click
        SelectMultipleField(1)
    End Sub

    Private Sub cmnuMField2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField2.Click
        SelectMultipleField(2)
    End Sub

    Private Sub cmnuMField3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField3.Click
        SelectMultipleField(3)
    End Sub

    ''' <summary>
    ''' Despite its name, this handler serves cmnuMField4 and passes 4, like the other three.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField4.Click
        SelectMultipleField(4)
    End Sub

End Class

End Namespace

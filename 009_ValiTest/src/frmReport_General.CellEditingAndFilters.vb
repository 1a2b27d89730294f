' Context-menu and label handlers that edit the values of one chosen text field in the current
' dataset's table, maintain a list of value filters, and open valid-value library files. Cell
' edits scan the values shown in lstAllValuesFromDB to work out how many passes a single-step
' UPDATE needs. Each pass is run through RunQueryGeneral on SelectedDataset's connection. After
' any change the tabs are marked "Need Refresh", ForceRefreshWhenDatabaseChanged is called, and
' the action is logged to rtfLog and InsertMessage. User filters are held in aFieldValueFilters
' and mirrored in cboFilters after its three fixed entries. Option Compare Text makes every string
' = and <> in this file case-insensitive.
Option Compare Text

Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path handed to frmShowTable when filtered records are displayed.
    ''' </summary>
    Public Property CurrentWorkingOnDatabasePath() As String

    ''' <summary>
    ''' Supplies the ConnectionTypeIndex and ConnectionString used by every statement built in this
    ''' file.
    ''' </summary>
    Public Property SelectedDataset() As EltaTix.clsEpiphinyDataset

    ' ==================================== End of File Level Variables ==============================================
#Region " Methods by feature/topic "

#Region " Tab A - New - Cell Editing "

    ''' <summary>
    ''' Removes leading and trailing spaces from every value of the selected text field. Each UPDATE
    ''' strips only one character per row, so it is repeated as many times as the longest run of
    ''' spaces found in the listed values.
    ''' </summary>
    Private Sub cmnuTruncate_Field_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTruncate_Field.Click
        If cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' SelectedItem is an Object, so FieldValidValue and FieldDataFormat are resolved
        ' late-bound at run time. The field's value here is used as the column name.
        Dim strFieldName As String = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString()
        ' The data-format check is case-insensitive on both sides, because of ToLower and Option
        ' Compare Text.
        If cboSelectedFieldFromDB.SelectedItem.FieldDataFormat.ToLower <> "system.string" Then
            MessageBox.Show("This feature is only available to Text field. Selected field type: " & cboSelectedFieldFromDB.SelectedItem.FieldDataFormat, _
                            "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            Dim strSelectSQL As String
            Dim blnAnyRowChanged As Boolean
            Dim i As Int32
            Dim iFrontSpaceTrimmed As Int32
            Dim iRearSpaceCount As Int32
            Dim varFrontBackSpaceCount As Int32
            Dim iFrontSpaceCount As Int32
            Dim iReardSpaceCount As Int32
            Dim strFieldValue As String
            Dim strTempValue As String

            i = 0
            iFrontSpaceTrimmed = 0
            iFrontSpaceCount = 0
            iRearSpaceCount = 0
            varFrontBackSpaceCount = 0
            iReardSpaceCount = 0
            strFieldValue = ""
            strTempValue = ""
            ' Only the values currently listed in lstAllValuesFromDB are scanned, not the table
            ' itself. They decide whether any pass runs and how many. Example: "  ab" and "c "
            ' give 1 leading and 1 trailing value, iFrontSpaceCount 2 and iRearSpaceCount 1.
            For i = 0 To lstAllValuesFromDB.Items.Count - 1
                strFieldValue = lstAllValuesFromDB.Items(i).ToString()
                If Len(strFieldValue) > 0 Then
                    If Mid(strFieldValue, 1, 1) = " " Then
                        ' Counts values that start with a space; despite its name this only gates
                        ' the leading-space UPDATE.
                        varFrontBackSpaceCount = varFrontBackSpaceCount + 1
                    End If
                    If Mid(strFieldValue, Len(strFieldValue), 1) = " " Then
                        iReardSpaceCount = iReardSpaceCount + 1
                    End If

                    iFrontSpaceTrimmed = 0
                    strTempValue = strFieldValue
                    ' Measures this value's leading-space run and keeps the largest seen. An
                    ' all-space value ends the loop once empty, since Mid of "" returns "", which
                    ' differs from " ".
                    Do Until Mid(strTempValue, 1, 1) <> " "
                        iFrontSpaceTrimmed = iFrontSpaceTrimmed + 1
                        If iFrontSpaceTrimmed > iFrontSpaceCount Then
                            iFrontSpaceCount = iFrontSpaceTrimmed
                        End If
                        strTempValue = Mid(strTempValue, 2)
                    Loop

                    iFrontSpaceTrimmed = 0
                    strTempValue = strFieldValue
                    ' Same measurement from the right end. The explicit Len check stops the loop
                    ' when the value has been reduced to nothing.
                    Do Until Len(strTempValue) = 0 OrElse Mid(strTempValue, Len(strTempValue), 1) <> " "
                        iFrontSpaceTrimmed = iFrontSpaceTrimmed + 1
                        If iFrontSpaceTrimmed > iRearSpaceCount Then
                            iRearSpaceCount = iFrontSpaceTrimmed
                        End If
                        strTempValue = Mid(strTempValue, 1, Len(strTempValue) - 1)
                    Loop
                End If
            Next
            ' With no value starting or ending in a space, no SQL is run at all.
            If varFrontBackSpaceCount = 0 AndAlso iReardSpaceCount = 0 Then
                MessageBox.Show("No need to perform the action.", EPI_ProductName_VT, _
                              MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub

            End If


            blnAnyRowChanged = False
            iFrontSpaceTrimmed = 0
            If varFrontBackSpaceCount > 0 Then
                ' Each run drops the first character of every non-empty row that begins with a
                ' space. Rows with fewer spaces simply stop matching after their spaces are gone.
                strSelectSQL = "UPDATE [" & InputDataTableName & "] SET [" & strFieldName & "] = Mid([" & strFieldName _
                                     & "],2) WHERE [" & strFieldName & "] <> '' AND Mid([" & strFieldName & "],1,1)=' '"
                g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSelectSQL)
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' In the "  ab" example this runs twice. The counter tallies successful runs, not
                ' rows affected. Each successful run waits 500 ms, so n passes add about n/2
                ' seconds.
                For i = 0 To iFrontSpaceCount - 1
                    If RunQueryGeneral(strSelectSQL, SelectedDataset.ConnectionString, "") = True Then
                        iFrontSpaceTrimmed = iFrontSpaceTrimmed + 1
                        blnAnyRowChanged = True
                        Threading.Thread.Sleep(500)
                    End If
                Next
            End If

            If iReardSpaceCount > 0 Then
                ' Mirror of the leading-space statement: each run removes the last character of
                ' every non-empty row that ends with a space.
                strSelectSQL = "UPDATE [" & InputDataTableName & "] SET [" & strFieldName & "] = Mid([" & strFieldName _
                               & "],1,Len([" & strFieldName & "])-1)  WHERE [" & strFieldName & "] <> '' AND Mid([" & strFieldName & "],Len([" & strFieldName & "]), 1)=' '"
                g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSelectSQL)
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                For i = 0 To iRearSpaceCount - 1
                    If RunQueryGeneral(strSelectSQL, SelectedDataset.ConnectionString, "") = True Then
                        ' Keeps adding to the same tally as the leading-space loop. In the example
                        ' the total logged is 2 + 1 = 3 times.
                        iFrontSpaceTrimmed = iFrontSpaceTrimmed + 1
                        blnAnyRowChanged = True
                        Threading.Thread.Sleep(500)
                    End If
                Next

            End If

            ' Nothing is refreshed or logged unless at least one statement reported success.
            If blnAnyRowChanged = True Then
                tabNew.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()

                rtfLog.Text = rtfLog.Text & vbNewLine & " Field [" & strFieldName & "] value truncated:  " _
                    & iFrontSpaceTrimmed & " times."
                InsertMessage(" - Field [" & strFieldName & "] value truncated:  " _
                        & iFrontSpaceTrimmed & " times.", False)

            End If

        Catch ex As Exception

            ' Err is filled from the caught exception, so Err.Description and Err.Number describe
            ' ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)

        Finally
            ' Runs on every exit from the Try, including the early Exit Sub paths, so the wait
            ' cursor never stays on.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes line-feed characters (Chr(10)) from the selected text field. The UPDATE removes one
    ''' per row per pass and is repeated up to the highest count found in any single listed value.
    ''' </summary>
    Private Sub cmnuRemoveHiddenChars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveHiddenChars.Click
        Try
            Dim strSelectSQL As String
            Dim strOriginalValue As String
            Dim strNewValue As String
            Dim iCurrentListPosition As Integer
            Dim strFieldName As String

            Dim blnAnyRowChanged As Boolean
            Dim i As Int32
            Dim iHasHiddenChar As Int32

            ' Connection type indexes 0 and 1 are accepted; any higher index stops here. This is
            ' checked before the field selection.
            If SelectedDataset.ConnectionTypeIndex > 1 Then
                MessageBox.Show("Only works on Access database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Remembered so the list selection can be restored after the refresh at the end.
            iCurrentListPosition = lstAllValuesFromDB.SelectedIndex
            strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString()
            If cboSelectedFieldFromDB.SelectedItem.FieldDataFormat.ToLower <> "system.string" Then
                MessageBox.Show("This feature is only available to Text field. Selected field type: " & cboSelectedFieldFromDB.SelectedItem.FieldDataFormat, _
                                "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            i = 0
            iHasHiddenChar = 0
            strOriginalValue = ""
            strNewValue = ""
            For i = 0 To lstAllValuesFromDB.Items.Count - 1
                strOriginalValue = lstAllValuesFromDB.Items(i).ToString()
                ' The number of characters Replace removed equals the number of line feeds in the
                ' value. Example: "a" & Chr(10) & "b" & Chr(10) has 2, so iHasHiddenChar becomes
                ' at least 2.
                strNewValue = strOriginalValue.Replace(Chr(10), "")
                If Len(strNewValue) < Len(strOriginalValue) Then
                    If iHasHiddenChar < (Len(strOriginalValue) - Len(strNewValue)) Then
                        iHasHiddenChar = (Len(strOriginalValue) - Len(strNewValue))
                    End If
                End If
            Next

            If iHasHiddenChar = 0 Then
                MessageBox.Show("No need to perform the action.", EPI_ProductName_VT, _
                                          MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub

            End If

            ' Rebuilds each row as the text before its first Chr(10) joined to the text after it.
            ' The WHERE clause limits this to rows that still contain one, so repeated runs remove
            ' them one at a time.
            strSelectSQL = "UPDATE [" & InputDataTableName & "] SET [" & strFieldName & "] = MID([" & strFieldName _
                & "], 1, instr([" & strFieldName & "], Chr(10)) -1 ) &  MID([" & strFieldName & "], instr([" & strFieldName & "], Chr(10)) + 1 )  " _
                          & "WHERE (InStr([" & strFieldName & "],Chr(10))> 0) "
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSelectSQL)
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            blnAnyRowChanged = False

            ' Runs once per line feed in the worst listed value, pausing 500 ms after each
            ' successful run.
            For i = 0 To iHasHiddenChar - 1
                If RunQueryGeneral(strSelectSQL, SelectedDataset.ConnectionString, "") = True Then
                    blnAnyRowChanged = True
                    Threading.Thread.Sleep(500)
                End If
            Next

            If blnAnyRowChanged = True Then
                tabNew.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text + vbNewLine + " Field [" + strFieldName + "] value was normalized by removing hidden character ASCII(10)."
                InsertMessage(" - Field [" + strFieldName + "] value was normalized by removing hidden character ASCII(10).", False)
                ' Restores the earlier position; a value of -1 leaves the list with no selection.
                lstAllValuesFromDB.SelectedIndex = iCurrentListPosition

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub



#End Region


#Region " Tab B - Filter for All Checkers "


    ''' <summary>
    ''' Turns the value selected in lstAllValuesFromDB into a filter on the selected field. It is
    ''' added to aFieldValueFilters and cboFilters together unless the same field/value pair is
    ''' already present.
    ''' </summary>
    Private Sub cmnuAddAsNewFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddAsNewFilter.Click
        Dim blnValueStillAbsentFromFilterList As Boolean
        Dim i As Int32
        Dim objNewValidValueGroup As EltaTix.clsValidValueList
        Dim strSQL As String

        Try
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                InsertMessage("please select a valid Field", True)
                Exit Sub
            End If

            objNewValidValueGroup = New EltaTix.clsValidValueList()
            objNewValidValueGroup.FieldTableName = "[" & InputDataTableName & "]"
            objNewValidValueGroup.FieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
            ' Throws when no value is selected in the list. The Catch below then reports the error
            ' and nothing is added.
            objNewValidValueGroup.FieldValidValue = lstAllValuesFromDB.SelectedItem.FieldValidValue
            strSQL = ""
            ' The condition text that GetSQL_InConditionPhase leaves in strSQL is stored as the
            ' filter's FieldDescription. A False result abandons the filter.
            If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, objNewValidValueGroup.FieldValidValue, strSQL, _
                                       SelectedDataset.ConnectionTypeIndex) = False Then
                Exit Sub
            End If

            objNewValidValueGroup.FieldDescription = strSQL

            blnValueStillAbsentFromFilterList = True
            For i = 0 To aFieldValueFilters.Count - 1
                ' Duplicate test on field name and value, both compared case-insensitively under
                ' Option Compare Text.
                If aFieldValueFilters(i).FieldName = objNewValidValueGroup.FieldName Then
                    If aFieldValueFilters(i).FieldValidValue = objNewValidValueGroup.FieldValidValue Then
                        blnValueStillAbsentFromFilterList = False
                        Exit For
                    End If
                End If
            Next

            If blnValueStillAbsentFromFilterList = True Then
                aFieldValueFilters.Add(objNewValidValueGroup)
                cboFilters.Items.Add(objNewValidValueGroup)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected user filter from both cboFilters and aFieldValueFilters, then selects
    ''' entry 1.
    ''' </summary>
    Private Sub cmnuDeleteFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteFilter.Click
        Dim i As Integer
        Try
            ' Entries 0 to 2 are fixed and cannot be deleted. A count of 3 means there are no user
            ' filters.
            If cboFilters.SelectedIndex <= 2 OrElse cboFilters.Items.Count = 3 Then
                Exit Sub
            End If

            ' Scans from the end and removes only the first entry for which SimplySameAs is true,
            ' leaving any other matches.
            For i = aFieldValueFilters.Count - 1 To 0 Step -1
                If cboFilters.SelectedItem.SimplySameAs(aFieldValueFilters(i)) Then
                    aFieldValueFilters.RemoveAt(i)
                    Exit For
                End If
            Next
            cboFilters.Items.RemoveAt(cboFilters.SelectedIndex)
            cboFilters.SelectedIndex = 1

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops every user filter while keeping the three fixed entries, then selects entry 0.
    ''' </summary>
    Private Sub cmnuResetFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetFilters.Click
        Dim i As Integer
        Try
            If cboFilters.Items.Count = 3 Then
                Exit Sub
            End If

            ' Removing from the highest index down keeps the remaining indexes valid during the
            ' loop.
            For i = cboFilters.Items.Count - 1 To 3 Step -1
                cboFilters.Items.RemoveAt(i)
            Next

            aFieldValueFilters.Clear()
            cboFilters.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmShowTable modally with the rows matching the selected filter. Entry 1 and any user
    ''' filter are accepted; entries 0, 2 or no selection are refused.
    ''' </summary>
    Private Sub cmnuShowRecords_Filters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowRecords_Filters.Click
        Dim strSQL_Where As String
        Dim strSQL_From As String
        Dim frmDisplayRecords As frmShowTable
        Try
            If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
                MessageBox.Show("Filter is not selected. ", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            strSQL_Where = ""
            ' CheckFieldFilters supplies the WHERE text through strSQL_Where. A False result or
            ' empty text ends the action, so the SELECT is never issued without a condition.
            If CheckFieldFilters(strSQL_Where) = False Then
                Exit Sub
            End If

            If Len(strSQL_Where) = 0 Then Exit Sub
            InsertMessage(strSQL_Where, False)

            strSQL_From = "[" + InputDataTableName + "]"
            frmDisplayRecords = New frmShowTable()
            frmDisplayRecords.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            frmDisplayRecords.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            frmDisplayRecords.ShowRecordsNumber = 0
            frmDisplayRecords.SQL_Statement = "SELECT * FROM " + strSQL_From + " WHERE " + strSQL_Where
            frmDisplayRecords.DataIsReadOnly = chkReadonly.Checked
            frmDisplayRecords.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every row matching the selected filter, after an optional confirmation. It uses the
    ''' same gating and WHERE construction as the show-records handler.
    ''' </summary>
    Private Sub cmnuDeleteRecords_Filter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteRecords_Filter.Click
        Dim strSQL_Where As String
        Dim strSQL_From As String
        Dim strSQL As String
        Dim frmConfirmDltForm As frmConfirmDelete
        Try
            If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
                MessageBox.Show("Filter is not selected. ", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            strSQL_Where = ""
            If CheckFieldFilters(strSQL_Where) = False Then
                Exit Sub
            End If
            ' The DELETE is only built when there is a non-empty condition, so it never runs
            ' without a WHERE clause.
            If Len(strSQL_Where) = 0 Then Exit Sub
            InsertMessage(strSQL_Where, False)

            ' The dialog's AskAgain choice is written back to chkAsk, so answering it can turn off
            ' confirmation for later deletes. The delete goes ahead only when ConfirmedDelete is
            ' True.
            If chkAsk.Checked = True Then
                frmConfirmDltForm = New frmConfirmDelete()
                frmConfirmDltForm.ShowDialog()
                chkAsk.Checked = frmConfirmDltForm.AskAgain

                If frmConfirmDltForm.ConfirmedDelete = False Then Exit Sub
            End If

            strSQL_From = "[" + InputDataTableName + "]"
            strSQL = "DELETE  FROM " _
                + strSQL_From + " WHERE " _
                + strSQL_Where
            ' The statement passes through the date/time handler before the table/field-name
            ' handler, both keyed on the dataset's connection type.
            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") Then
                ' On success the change timestamp is updated before the refresh runs.
                datTimeStampWhenDataFromDBChanged = Now
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text + vbNewLine + " - Records deleted: " + strSQL_Where
                InsertMessage(" - Records deleted: " + strSQL_Where, False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking the label clears the selected-value label and its replacement textbox.
    ''' </summary>
    Private Sub lblDataCheckerRenaming_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDataCheckerRenaming.DoubleClick
        ClearValueLableAndTextbox(lblSelectedValueFrom, txtSelectedValueTo)
    End Sub

    ''' <summary>
    ''' Double-clicking resets both field pickers to no selection and empties the value list.
    ''' </summary>
    Private Sub lblUpdateFieldCombox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUpdateFieldCombox.DoubleClick
        cboSelectedFieldFromDB.SelectedIndex = -1
        lstAllValuesFromDB.Items.Clear()
        cboSelectedFieldFromDB2.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Double-clicking returns the filter combo to its first fixed entry.
    ''' </summary>
    Private Sub lblFilterCombox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFilterCombox.DoubleClick
        cboFilters.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Moves the label's current text into its Tag before blanking it, so the last shown value
    ''' stays available in Tag.
    ''' </summary>
    Private Sub ClearValueLableAndTextbox(ByRef lblGivenLable As Label, ByRef txtGivenTextBox As TextBox)
        Try
            lblGivenLable.Tag = lblGivenLable.Text
            lblGivenLable.Text = ""
            txtGivenTextBox.Text = ""

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#End Region

#Region " Tab C - Validate by valid value "

    Private Sub cmnuEditFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditFile.Click
        EditSelectedLibrary_VVL()
    End Sub

    ''' <summary>
    ''' ctxLabel.Tag is expected to hold a file path, which Process.Start opens with its associated
    ''' program. Any exception, such as an empty Tag or a missing file, is swallowed with no
    ''' message.
    ''' </summary>
    Private Sub cmnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFile.Click
        Try
            Dim strSourceFilePath As String = ctxLabel.Tag.ToString
            Process.Start(strSourceFilePath)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Try
            ' Opens the folder that contains the path stored in ctxLabel.Tag.
            Dim strSourceFilePath As String = System.IO.Path.GetDirectoryName(ctxLabel.Tag.ToString())
            Process.Start(strSourceFilePath)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Edits the valid-value library whose path is shown in lblVVLTemplatePath, if that file
    ''' exists. The list is reloaded from the file only when the editor reports a change.
    ''' </summary>
    Private Sub EditSelectedLibrary_VVL()
        Try
            Dim strSelectedTemplatePath As String = lblVVLTemplatePath.Text
            If Len(strSelectedTemplatePath) > 0 Then
                If IO.File.Exists(strSelectedTemplatePath) = True Then
                    Dim objSelectedVVItem As New EltaTix.clsValidValueList()
                    ' With no library item selected, a new empty clsValidValueList is passed to
                    ' the editor instead.
                    If lstFieldValueFromVVLLib.SelectedIndex <> -1 Then

                        objSelectedVVItem = lstFieldValueFromVVLLib.Items.Item(lstFieldValueFromVVLLib.SelectedIndex)

                    End If
                    If EditSelectedLibraryAsVVL(strSelectedTemplatePath, objSelectedVVItem) = True Then
                        OpenFileAndRefreshUI_VVL(strSelectedTemplatePath)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the valid-value management dialog modally for a single file. After it closes, returns
    ''' its UserUpdatedInfoAndNeedRefresh flag, or False if anything throws.
    ''' </summary>
    Private Function EditSelectedLibraryAsVVL(ByVal strGivenFilePath As String, ByVal objGivenSelectedItem As EltaTix.clsValidValueList) As Boolean
        Dim frmVVFile As EltaTix.frmValidValueListManagement

        Try
            frmVVFile = New EltaTix.frmValidValueListManagement()
            frmVVFile.UserOpenAsSingle = True
            frmVVFile.UserCurrentWorkingOnTemplateFilePath = strGivenFilePath
            frmVVFile.SelectedValidValueListItem = objGivenSelectedItem
            frmVVFile.SelectedDialogueTitle = EPI_ProductName_VT
            frmVVFile.SelectedLocalAiFolder = g_objAiFolder
            frmVVFile.ShowDialog()

            Return frmVVFile.UserUpdatedInfoAndNeedRefresh

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets the info menu caption to "value/description" for the selected library item just before
    ''' the menu appears, e.g. value M with description Male gives "M/Male". With nothing selected
    ''' it shows "Field Value".
    ''' </summary>
    Private Sub ctxShowMoreInfo_VVL_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxShowMoreInfo_VVL.Popup
        Try
            Dim strFieldDescription As String
            Dim strFieldValidValue As String
            If lstFieldValueFromVVLLib.SelectedIndex <> -1 Then
                strFieldDescription = lstFieldValueFromVVLLib.SelectedItem.FieldDescription.ToString()
                strFieldValidValue = lstFieldValueFromVVLLib.SelectedItem.FieldValidValue
                cmnuInfo_VVL.Text = strFieldValidValue + "/" + strFieldDescription
            Else
                cmnuInfo_VVL.Text = "Field Value"
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
#End Region

#End Region


End Class

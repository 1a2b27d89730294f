' Lets the user change the input table of the selected dataset from this form in four ways: saving
' grid edits, assigning one field a value on the rows that match a filter, deleting rows that hold
' a chosen field value, and opening those rows in an editable table window. Every SQL path puts
' the table name in brackets and gets its SET and WHERE text from objValiTestActions. It then
' passes the statement to g_objConnString's date-time handler and then its table and field name
' handler, for the dataset's connection type, before RunQueryGeneral runs it. Filters come either
' from the field combo and value list pair or from the stored list aFieldValueFilters, and
' cboFilters chooses between them. A successful change sets blnUserMadeChanges, marks the tabs or
' the change timestamp, and in the SQL paths calls ForceRefreshWhenDatabaseChanged and logs
' through InsertMessage.
Imports EltaTix.modGeneralDatabase

Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the edits made in DataGridView1 back to the database through adpCurrentTableNew.
    ''' FinalScanDatagrid must succeed first, and it reports through blnMayHaveChanges whether
    ''' anything may need saving. When blnGivenNeedToAsk is False the save happens without a prompt.
    ''' </summary>
    Private Sub CommitUserChangesToDBBasedOnUserSetSelectons(Optional ByVal blnGivenNeedToAsk As Boolean = True)
        Try
            Dim blnMayHaveChanges As Boolean
            blnMayHaveChanges = False

            '  finalize changes
            If FinalScanDatagrid(DataGridView1, dstShowResultNew.Tables("NewSelection"), blnMayHaveChanges) = False Then
                ' A False result from the final scan stops the method here, so nothing is written.
                Exit Sub
            End If

            ' The adapter runs only when the scan flagged possible changes; otherwise the method
            ' ends without saving.
            If blnMayHaveChanges = True Then
                Dim rslt As Windows.Forms.DialogResult
                If blnGivenNeedToAsk = True Then
                    rslt = MessageBox.Show("Do you want to save the changes?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
                    ' Answering No leaves the pending changes in the NewSelection table unsaved.
                    If rslt = Windows.Forms.DialogResult.No Then Exit Sub
                End If
                ' The adapter writes the row changes in NewSelection, and only then are the
                ' timestamp and the change flag set.
                adpCurrentTableNew.Update(dstShowResultNew.Tables("NewSelection"))
                datTimeStampWhenDataFromDBChanged = Now()
                blnUserMadeChanges = True
            End If
        Catch ex As Exception
            ' If Update throws, the timestamp and flag stay as they were; the error is shown and
            ' also logged as an error.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

        End Try
    End Sub

    ''' <summary>
    ''' Builds the WHERE clause into strReturnWherePhase, with each filter in parentheses and joined
    ''' by AND. For example, stored filters "A=1" and "B=2" give "(A=1) AND (B=2)". Returns False
    ''' when the stored filter list is empty, when a condition cannot be built, or on an error.
    ''' </summary>
    Private Function CheckFieldFilters(ByRef strReturnWherePhase As String) As Boolean
        Try
            Dim intCounter As Integer
            Dim blnPass As Boolean
            Dim rslt As Windows.Forms.DialogResult
            Dim strWherePhase As String
            Dim vvlTemp As EltaTix.clsValidValueList
            Dim strFilterText As String
            blnPass = True

            strWherePhase = ""


            ' Index 1 means use all stored filters. Any other index combines the current field and
            ' value selection, if the user accepts it, with the selected cboFilters item.
            If cboFilters.SelectedIndex = 1 Then
                'Additional filters
                For intCounter = 0 To aFieldValueFilters.Count - 1

                    If Len(strWherePhase) = 0 Then
                        strWherePhase = "(" & aFieldValueFilters.Item(intCounter).FieldDescription.ToString & ")"
                    Else
                        strWherePhase = strWherePhase & " AND (" & aFieldValueFilters.Item(intCounter).FieldDescription.ToString & ")"
                    End If
                Next
                ' With no stored filters the function fails here and leaves the ByRef argument
                ' untouched.
                If Len(strWherePhase) = 0 Then CheckFieldFilters = False : Exit Function
            Else
                'current filters
                If cboSelectedFieldFromDB.SelectedIndex <> -1 And lstAllValuesFromDB.SelectedIndex <> -1 Then

                    vvlTemp = New EltaTix.clsValidValueList
                    ' The table name is bracketed, and both FieldName and FieldValidValue are
                    ' taken from the FieldValidValue property of the selected items.
                    vvlTemp.FieldTableName = "[" & InputDataTableName & "]"
                    vvlTemp.FieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
                    vvlTemp.FieldValidValue = lstAllValuesFromDB.SelectedItem.FieldValidValue

                    strFilterText = ""

                    ' The condition text is produced for the dataset's connection type, and if it
                    ' cannot be built the whole function fails.
                    If objValiTestActions.ValiTest_GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, vvlTemp.FieldValidValue, strFilterText, SelectedDataset.ConnectionTypeIndex) = False Then CheckFieldFilters = False : Exit Function

                    vvlTemp.FieldDescription = strFilterText

                    ' If the selected cboFilters item already matches this condition, there is no
                    ' prompt, and the selected item alone supplies the clause below.
                    If cboFilters.SelectedItem.SimplySameAs(vvlTemp) = False Then

                        'check if user wants to add the passed vvlTemp to current one?

                        rslt = MessageBox.Show("Include the current field value filter?" & vbCrLf & strFilterText, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        ' Declining keeps strWherePhase empty, so only the selected item's
                        ' condition ends up in the clause.
                        If rslt = Windows.Forms.DialogResult.Yes Then
                            strWherePhase = "(" & strFilterText & ")"

                            ' Duplicates are matched on field name and value, not on the condition
                            ' text. A match only skips adding the filter; the condition still goes
                            ' into this clause.
                            For intCounter = 0 To aFieldValueFilters.Count - 1
                                If aFieldValueFilters.Item(intCounter).FieldName = vvlTemp.FieldName AndAlso aFieldValueFilters.Item(intCounter).FieldValidValue = vvlTemp.FieldValidValue Then
                                    blnPass = False
                                    Exit For
                                End If
                            Next
                            ' A new condition is added to both aFieldValueFilters and cboFilters,
                            ' so the stored list and the combo stay in step.
                            If blnPass = True Then
                                aFieldValueFilters.Add(vvlTemp)
                                cboFilters.Items.Add(vvlTemp)
                            End If
                        End If
                    End If
                End If

                ' Example: with an accepted condition "A=1" and a selected item "B=2" this gives
                ' "(A=1) AND (B=2)"; with no accepted condition it gives "(B=2) " with a trailing
                ' space.
                If Len(strWherePhase) = 0 Then
                    strWherePhase = "(" & cboFilters.SelectedItem.FieldDescription.ToString & ") "
                Else
                    strWherePhase = strWherePhase & " AND (" & cboFilters.SelectedItem.FieldDescription.ToString & ")"
                End If
            End If
            strReturnWherePhase = strWherePhase
            ' blnPass is reset because the duplicate check may have cleared it, so every path that
            ' reaches here returns True.
            blnPass = True
            Return blnPass
        Catch ex As Exception
            ' The ByRef argument is only set on success, so after an error the caller's value is
            ' unchanged.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            CheckFieldFilters = False
            Exit Function

        End Try
    End Function

    ''' <summary>
    ''' Runs an UPDATE that sets the field chosen in cboSelectedFieldFromDB2 to txtAssignValue on
    ''' the rows that match the clause from CheckFieldFilters. btnAssignFieldValue_Click calls it
    ''' when cboFilters is at index 1 or at index 3 or above.
    ''' </summary>
    Private Sub AssignFieldValueWithFilters()
        Try
            Dim rtn As Windows.Forms.DialogResult
            Dim strSelectedFromFieldName As String
            Dim strSelectedToValue As String
            Dim strStringToReplaceFieldValue As String
            Dim strWherePhase As String
            Dim strInputDBTable As String

            If cboSelectedFieldFromDB2.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Empty text means NULL, and both No and Cancel abort.
            If Len(txtAssignValue.Text) = 0 Then
                rtn = MessageBox.Show("Do you want to set the field value to Null?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If rtn <> Windows.Forms.DialogResult.Yes Then Exit Sub
            End If

            strWherePhase = ""

            ' A failed filter build stops here. A built clause is logged before the user confirms
            ' the change.
            If CheckFieldFilters(strWherePhase) = False Then Exit Sub
            InsertMessage(strWherePhase, False)

            strSelectedFromFieldName = cboSelectedFieldFromDB2.SelectedItem.ToString
            strSelectedToValue = txtAssignValue.Text

            If Len(strSelectedToValue) = 0 Then
                ' The literal "NULL" is what goes to the value builders and into the prompt.
                strSelectedToValue = "NULL"
            End If

            rtn = MessageBox.Show("Assign field [" & strSelectedFromFieldName & "] to " & strSelectedToValue & vbCrLf & " when ( " & strWherePhase & " ) ?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If rtn = Windows.Forms.DialogResult.No Then Exit Sub

            strStringToReplaceFieldValue = ""
            ' A value containing "[" goes to ValiTest_GetSQL_InValuePhase_WithAdditionField, which
            ' takes no connection type; any other value goes to the WithoutAdditionField variant
            ' with the dataset's connection type. Either one returns the SET text, and a failure
            ' aborts.
            If InStr(strSelectedToValue, "[", CompareMethod.Text) > 0 Then
                If objValiTestActions.ValiTest_GetSQL_InValuePhase_WithAdditionField(cboSelectedFieldFromDB2.SelectedItem, strSelectedToValue, strStringToReplaceFieldValue) = False Then Exit Sub
            Else
                If objValiTestActions.ValiTest_GetSQL_InValuePhase_WithoutAdditionField(cboSelectedFieldFromDB2.SelectedItem, strSelectedToValue, strStringToReplaceFieldValue, SelectedDataset.ConnectionTypeIndex) = False Then Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            strInputDBTable = "[" & InputDataTableName & "]"
            Dim strSQL As String
            ' Example: table T, SET text S and clause "(A=1)" give "Update [T] SET S WHERE (A=1)".
            strSQL = "Update " & strInputDBTable & " SET " & strStringToReplaceFieldValue & " WHERE " & strWherePhase

            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

            ' The tab tags, flag, refresh and log happen only when the query reports success.
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) = True Then
                tabDataChecker.Tag = "Need Refresh"
                tabQuery.Tag = "Need Refresh"
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Records Modified: " & strStringToReplaceFieldValue & " -When- " & strWherePhase, False)
            End If
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            ' Finally also restores the cursor after the early Exit Sub paths that follow the wait
            ' cursor.
            Me.Cursor = Cursors.Default

        End Try

    End Sub
    ''' <summary>
    ''' Routes the assign request. Index 1, or 3 and above, goes to AssignFieldValueWithFilters.
    ''' Index -1, 0 or 2 either updates with no filter or uses the single pair chosen in
    ''' cboSelectedFieldFromDB and lstAllValuesFromDB.
    ''' </summary>
    Private Sub btnAssignFieldValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAssignFieldValue.Click
        Dim blnAssigntoAll As Boolean 'don't care if para are empty or not
        Dim rtn As Windows.Forms.DialogResult
        Dim strSelectedFromFieldName As String
        Dim strSelectedFromValue As String
        Dim strSelectedToValue As String
        Dim strStringToReplaceFieldValue As String
        Dim strSelectedToFieldName As String
        Dim strWherePhase As String

        If cboSelectedFieldFromDB2.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field as the update field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        blnAssigntoAll = False
        ' Answering No does not cancel: it falls back to the single field and value filter, which
        ' then needs both a field and a value selected.
        If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
            rtn = MessageBox.Show("Do you want to assign the vlaue of field [" & cboSelectedFieldFromDB2.SelectedItem.ToString & "] without filters?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If rtn = Windows.Forms.DialogResult.Yes Then blnAssigntoAll = True

        Else
            AssignFieldValueWithFilters()
            Exit Sub
        End If
        ' These checks apply only to the filtered case; an unfiltered assign needs no filter field
        ' or value.
        If blnAssigntoAll = False AndAlso cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field as the filter field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If blnAssigntoAll = False AndAlso lstAllValuesFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid value for the filter field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' As in the filtered path, an empty value becomes NULL only after an explicit Yes.
        If Len(txtAssignValue.Text) = 0 Then
            rtn = MessageBox.Show("Do you want to set the field value to Null?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If rtn <> Windows.Forms.DialogResult.Yes Then Exit Sub
        End If

        Try
            strSelectedFromFieldName = ""
            If blnAssigntoAll = False Then strSelectedFromFieldName = cboSelectedFieldFromDB.SelectedItem.ToString

            strSelectedToFieldName = cboSelectedFieldFromDB2.SelectedItem.ToString
            ' The filter value is read from lblSelectedValueFrom's text, whereas the delete and
            ' show-records handlers use the list item's FieldValidValue.
            strSelectedFromValue = lblSelectedValueFrom.Text

            strSelectedToValue = txtAssignValue.Text

            If Len(strSelectedToValue) = 0 Then
                strSelectedToValue = "NULL"
            End If

            If blnAssigntoAll = True Then
                rtn = MessageBox.Show("Assign field [" & strSelectedToFieldName & "] to " & strSelectedToValue & "?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                rtn = MessageBox.Show("Assign field [" & strSelectedToFieldName & "] to " & strSelectedToValue & " when [" & strSelectedFromFieldName & "] = " & strSelectedFromValue & "?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            End If

            If rtn = Windows.Forms.DialogResult.No Then Exit Sub

            ' The Exit Sub calls below are inside the Try, so Finally still puts the default
            ' cursor back.
            Me.Cursor = Cursors.WaitCursor

            strWherePhase = ""
            strStringToReplaceFieldValue = ""

            If InStr(strSelectedToValue, "[", CompareMethod.Text) > 0 Then
                If objValiTestActions.ValiTest_GetSQL_InValuePhase_WithAdditionField(cboSelectedFieldFromDB2.SelectedItem, strSelectedToValue, strStringToReplaceFieldValue) = False Then Exit Sub
            Else
                If objValiTestActions.ValiTest_GetSQL_InValuePhase_WithoutAdditionField(cboSelectedFieldFromDB2.SelectedItem, strSelectedToValue, strStringToReplaceFieldValue, SelectedDataset.ConnectionTypeIndex) = False Then Exit Sub
            End If

            Dim strSQL As String
            Dim strSelectedValueFromTableName As String
            Dim strActions As String

            strSelectedValueFromTableName = "[" & InputDataTableName & "]"
            ' Without a filter the UPDATE has no WHERE clause and changes every row of the table.
            If blnAssigntoAll = True Then
                strSQL = "Update " & strSelectedValueFromTableName & " SET " & strStringToReplaceFieldValue
                strActions = " Field [" & strSelectedToFieldName & "] value changed:  assigned to " & strSelectedToValue
            Else
                ' The WHERE text is built from the filter field and the label's value for the
                ' connection type; a failure aborts before anything runs.
                If objValiTestActions.ValiTest_GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strSelectedFromValue, strWherePhase, SelectedDataset.ConnectionTypeIndex) = False Then Exit Sub
                strSQL = "Update " & strSelectedValueFromTableName & " SET " & strStringToReplaceFieldValue & " WHERE " & strWherePhase

                strActions = " Field [" & strSelectedToFieldName & "] value changed:  assigned to " & strSelectedToValue & " when Field [" & strSelectedFromFieldName & "] = " & strSelectedFromValue
            End If

            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

            Me.Cursor = Cursors.WaitCursor
            ' As with the filtered assign, the tabs are marked and the view refreshed only after a
            ' successful query.
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) = True Then
                tabDataChecker.Tag = "Need Refresh"
                tabQuery.Tag = "Need Refresh"
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()
                InsertMessage(" -" & strActions, False)
            End If
            Exit Sub

        Catch ex As Exception
            ' Errors here are shown but, unlike in AssignFieldValueWithFilters, not written to the
            ' message log.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub


    ''' <summary>
    ''' Deletes every row whose chosen field holds the selected value, after the user confirms in
    ''' frmConfirmDelete.
    ''' </summary>
    Private Sub cmnuDeleteFieldValueFromDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteFieldValueFromDB.Click
        If cboSelectedFieldFromDB.SelectedIndex = -1 OrElse lstAllValuesFromDB.SelectedIndex = -1 Then
            InsertMessage("Please select a valid Field name and its value.", True)
            Exit Sub
        End If

        Dim frm As New ValiTest.frmConfirmDelete
        frm.PreSetAsk = True
        frm.PreSetAsQA = True
        frm.ShowDialog()
        ' The delete goes ahead only when the dialog reports ConfirmedDelete as True.
        If frm.ConfirmedDelete = False Then Exit Sub

        Dim strSQL As String
        Dim strInputDBTable As String


        strInputDBTable = "[" & InputDataTableName & "]"
        Dim strFieldName As String
        Dim strFieldValue As String

        ' The field and value are taken from the FieldValidValue of the selected combo item and
        ' list item.
        strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
        strFieldValue = lstAllValuesFromDB.SelectedItem.FieldValidValue

        Dim strPhaseForGroupByFieldValue As String
        strPhaseForGroupByFieldValue = ""

        ' A failure to build the condition ends the handler with no message.
        If objValiTestActions.ValiTest_GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strPhaseForGroupByFieldValue, SelectedDataset.ConnectionTypeIndex) = False Then Exit Sub

        strSQL = "DELETE  FROM " & strInputDBTable & " WHERE " & strPhaseForGroupByFieldValue

        g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
        g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

        Try
            Me.Cursor = Cursors.WaitCursor

            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) = True Then
                ' Unlike the assign handlers, this one updates the change timestamp instead of the
                ' tab tags before refreshing.
                datTimeStampWhenDataFromDBChanged = Now()
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Field " & strFieldName & " Deleted: " & strFieldValue, False)
            End If
        Catch ex As Exception
            ' Errors are only logged, not shown in a message box.
            InsertMessage(Err.Description, True)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the rows that match the selected field and value in an editable frmShowTable. If the
    ''' window reports UpdatedChanges, the database is treated as changed.
    ''' </summary>
    Private Sub cmunShowRecordsVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmunShowRecordsVVL.Click
        If cboSelectedFieldFromDB.SelectedIndex = -1 OrElse lstAllValuesFromDB.SelectedIndex = -1 Then
            InsertMessage("please select a valid Field and its value", True)
            Exit Sub
        End If
        Try
            Dim strInputDBTable As String
            Dim strFieldName As String
            Dim strFieldValue As String
            Dim form2 As ValiTest.frmShowTable

            strInputDBTable = "[" & InputDataTableName & "]"
            strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
            strFieldValue = lstAllValuesFromDB.SelectedItem.FieldValidValue

            form2 = New ValiTest.frmShowTable
            form2.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            form2.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString

            form2.ShowRecordsNumber = 0

            Dim strPhaseForGroupByFieldValue As String
            strPhaseForGroupByFieldValue = ""

            ' The same condition builder as the delete handler makes the WHERE text, and a failure
            ' ends the handler silently.
            If objValiTestActions.ValiTest_GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strPhaseForGroupByFieldValue, SelectedDataset.ConnectionTypeIndex) = False Then Exit Sub

            form2.SQL_Statement = "SELECT * FROM " & strInputDBTable & " WHERE " & strPhaseForGroupByFieldValue
            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, form2.SQL_Statement)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, form2.SQL_Statement)

            ' The table opens writable, which is why UpdatedChanges has to be checked once the
            ' dialog closes.
            form2.DataIsReadOnly = False
            form2.ShowDialog()
            ' Only reported changes set the timestamp and flag, trigger the refresh and log the
            ' field and value the table was opened with.
            If form2.UpdatedChanges = True Then
                datTimeStampWhenDataFromDBChanged = Now()
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()

                InsertMessage(" - Table was opened and changed manually (opened with field - value : " & strFieldName & " - " & strFieldValue & ").", False)
            End If
        Catch ex As Exception
            InsertMessage(Err.Description, True)
            Exit Sub
        End Try
    End Sub

End Class
End Namespace

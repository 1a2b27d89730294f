' Form handlers that change or inspect rows of the table named by InputDataTableName through the
' selected dataset's connection: assigning a value to a field, deleting rows that match a field
' value, opening matching rows in an editable grid, and stripping spaces or line feeds from a text
' field. The assign, delete and view actions pass the chosen field and value to objValiTestActions
' to get SQL value or condition fragments. Every statement is passed through g_objConnString's
' handlers and run with RunQueryGeneral. After a successful change, the handlers set
' blnUserMadeChanges, call ForceRefreshWhenDatabaseChanged and log the change with InsertMessage.
' Option Strict Off lets the handlers call FieldValidValue and FieldDataFormat on SelectedItem,
' which is typed Object, through late binding.
Option Strict Off
Option Explicit On

Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Filtered variant of the assign action, called from btnAssignFieldValue_Click when cboFilters
    ''' selects a filter mode. It takes the WHERE text from CheckFieldFilters instead of from a
    ''' single field and value pair, so the selected value in lstAllValuesFromDB plays no part here.
    ''' </summary>
    Private Sub AssignFieldValueWithFilters()
        Dim objResult As DialogResult
        Dim strFieldCompareValues As String
        Dim strAssignWhat As String

        Try
            If cboSelectedFieldFromDB2.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If Len(txtAssignValue.Text) = 0 Then
                objResult = MessageBox.Show("Do you want to set the field value to Null?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If Not objResult = Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            Dim strFieldConditions2 As String
            strFieldCompareValues = ""
            ' strFieldCompareValues is used verbatim twice below: in the confirmation prompt and
            ' as the whole WHERE clause of the UPDATE. A False result ends the action before any
            ' prompt or SQL.
            If Not CheckFieldFilters(strFieldCompareValues) Then
                Exit Sub
            End If
            InsertMessage(strFieldCompareValues)
            strAssignWhat = cboSelectedFieldFromDB2.SelectedItem.ToString
            strFieldConditions2 = txtAssignValue.Text
            ' An empty box was already confirmed as a request for Null, so the literal text NULL
            ' is what goes to the value builder and into the prompt, for example "Assign field
            ' [Qty] to NULL".
            If Len(strFieldConditions2) = 0 Then strFieldConditions2 = "NULL"
            objResult = MessageBox.Show("Assign field [" & strAssignWhat & "] to " & strFieldConditions2 & vbCrLf & " when ( " & strFieldCompareValues & " ) ?", _
                                 g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If objResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim strSQLValueExp As String = ""
            ' The builder is chosen by whether the typed value contains a "[" anywhere.
            ' "[Price]*2" goes to the WithAdditionField builder, which receives no connection
            ' type, while "42" goes to the WithoutAdditionField builder together with
            ' ConnectionTypeIndex. A False result from either builder ends the action with no
            ' statement run.
            If InStr(strFieldConditions2, "[", CompareMethod.Text) > 0 Then
                If Not objValiTestActions.ValiTest_GetSQL_InValuePhase_WithAdditionField(CType(cboSelectedFieldFromDB2.SelectedItem, EltaTix.clsValidValueList), strFieldConditions2, strSQLValueExp) Then Exit Sub
            Else
                If Not objValiTestActions.ValiTest_GetSQL_InValuePhase_WithoutAdditionField(CType(cboSelectedFieldFromDB2.SelectedItem, EltaTix.clsValidValueList), strFieldConditions2, strSQLValueExp, _
                                                                                             SelectedDataset.ConnectionTypeIndex) Then Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            Dim strDBTableName, strSQL As String
            strDBTableName = "[" & InputDataTableName & "]"
            strSQL = "Update " & strDBTableName & " SET " & strSQLValueExp & " WHERE " & strFieldCompareValues
            ' Both handlers are applied to the finished statement, after the SET and WHERE parts
            ' are joined, and they get the connection type of the same dataset the query runs
            ' against.
            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            ' The refresh flags, the change flag and the log entry are only set when
            ' RunQueryGeneral reports success. A False result leaves the form as it was, with no
            ' message from this method.
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) Then
                tabDataChecker.Tag = "Need Refresh"
                tabQuery.Tag = "Need Refresh"

                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Records Modified: " & strSQLValueExp & " -When- " & strFieldCompareValues)
            End If

        Catch excep As Exception
            ' Inside a Catch block, Visual Basic fills the Err object from the caught exception,
            ' so Err.Description and Err.Number describe the exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            ' Finally also runs on the Exit Sub paths inside the Try, so the wait cursor set above
            ' is always reset, even when a builder returns False.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for assigning a value. In cboFilters, index -1, 0 or 2 means the unfiltered or
    ''' single-value mode handled here, and any other index hands over to
    ''' AssignFieldValueWithFilters. In single-value mode, the WHERE clause compares
    ''' cboSelectedFieldFromDB with the value shown in lblSelectedValueFrom.
    ''' </summary>
    Private Sub btnAssignFieldValue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAssignFieldValue.Click
        Dim objResult As DialogResult
        Dim blnAssignWithoutFilters As Boolean
        Dim strAssignWhat As String
        Dim strAssignWhenWhat As String
        Dim strAssignWhenWhatValue As String
        Dim strFieldConditions2 As String
        Dim strUndoMessage As String
        Dim strSQLValueExp As String, strSQLCtionExp As String
        Dim strDBTableName, strSQL As String

        If cboSelectedFieldFromDB2.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field as the update field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        blnAssignWithoutFilters = False
        ' Example: with cboFilters at index 1 or 3, the filtered method runs and this handler
        ' returns at once. At index 0, a Yes answer updates every row, and a No answer falls
        ' through to the single-value filter checks below rather than cancelling.
        If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
            objResult = MessageBox.Show("Do you want to assign the vlaue of field [" & cboSelectedFieldFromDB2.SelectedItem.ToString & "] without filters?", _
                                                        g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If objResult = Windows.Forms.DialogResult.Yes Then
                blnAssignWithoutFilters = True
            End If
        Else
            AssignFieldValueWithFilters()
            Exit Sub
        End If


        ' Only the filtered single-value mode needs a filter field and a selected filter value.
        ' The update-all mode skips both checks.
        If Not blnAssignWithoutFilters Then
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid field as the filter field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If lstAllValuesFromDB.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid value for the filter field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        If Len(txtAssignValue.Text) = 0 Then
            objResult = MessageBox.Show("Do you want to set the field value to Null?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If Not objResult = Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If


        Try
            strAssignWhenWhat = ""
            If Not blnAssignWithoutFilters Then
                strAssignWhenWhat = cboSelectedFieldFromDB.SelectedItem.ToString
            End If

            strAssignWhat = cboSelectedFieldFromDB2.SelectedItem.ToString
            ' The filter value is read from the label, not from the list item. It is read in both
            ' modes but only used when filtering.
            strAssignWhenWhatValue = lblSelectedValueFrom.Text
            strFieldConditions2 = txtAssignValue.Text
            If Len(strFieldConditions2) = 0 Then strFieldConditions2 = "NULL"
            If blnAssignWithoutFilters Then
                objResult = MessageBox.Show("Assign field [" & strAssignWhat & "] to " & strFieldConditions2 & "?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                objResult = MessageBox.Show("Assign field [" & strAssignWhat & "] to " & strFieldConditions2 & " when [" & strAssignWhenWhat & "] = " & strAssignWhenWhatValue & "?", _
                                     g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If

            If objResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            strSQLCtionExp = ""
            strSQLValueExp = ""

            If InStr(strFieldConditions2, "[", CompareMethod.Text) > 0 Then

                If Not objValiTestActions.ValiTest_GetSQL_InValuePhase_WithAdditionField(CType(cboSelectedFieldFromDB2.SelectedItem, EltaTix.clsValidValueList), strFieldConditions2, strSQLValueExp) Then Exit Sub
            Else
                If Not objValiTestActions.ValiTest_GetSQL_InValuePhase_WithoutAdditionField(CType(cboSelectedFieldFromDB2.SelectedItem, EltaTix.clsValidValueList), strFieldConditions2, strSQLValueExp, _
                                                                                             SelectedDataset.ConnectionTypeIndex) Then Exit Sub
            End If

            strDBTableName = "[" & InputDataTableName & "]"
            ' The unfiltered UPDATE has no WHERE clause, so it changes the field in every row of
            ' the table.
            If blnAssignWithoutFilters Then
                strSQL = "Update " & strDBTableName & " SET " & strSQLValueExp
                strUndoMessage = " Field [" & strAssignWhat & "] value changed:  assigned to " & strFieldConditions2
            Else
                ' The condition fragment comes from the filter field's list item and the label
                ' value, built for the dataset's connection type. A False result exits before any
                ' SQL runs, and Finally restores the cursor.
                If Not objValiTestActions.ValiTest_GetSQL_InConditionPhase(CType(cboSelectedFieldFromDB.SelectedItem, EltaTix.clsValidValueList), strAssignWhenWhatValue, strSQLCtionExp, _
                                                                            SelectedDataset.ConnectionTypeIndex) Then Exit Sub
                strSQL = "Update " & strDBTableName & " SET " & strSQLValueExp & " WHERE " & strSQLCtionExp
                strUndoMessage = " Field [" & strAssignWhat & "] value changed:  assigned to " & strFieldConditions2 & " when Field [" & strAssignWhenWhat & "] = " & strAssignWhenWhatValue
            End If

            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

            Me.Cursor = Cursors.WaitCursor
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) Then
                tabDataChecker.Tag = "Need Refresh"
                tabQuery.Tag = "Need Refresh"

                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()
                ' strUndoMessage was built in the same branch as the SQL, so the log entry
                ' describes exactly which mode ran.
                InsertMessage(" -" & strUndoMessage)
            End If

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Errors in this handler are reported only through the message box in the Catch above.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every whole record whose selected field matches the selected list value, not just
    ''' that field's value. A modal ValiTest.frmConfirmDelete must report ConfirmedDelete before
    ''' anything is built or run.
    ''' </summary>
    Private Sub cmnuDeleteFieldValueFromDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuDeleteFieldValueFromDB.Click

        Dim strSQL As String
        Dim strDBTableName As String, strFieldName As String, strFieldValue As String, strConditionExp As String
        Dim frmConfirmDel As ValiTest.frmConfirmDelete

        If cboSelectedFieldFromDB.SelectedIndex = -1 OrElse lstAllValuesFromDB.SelectedIndex = -1 Then
            InsertMessage("Please select a valid Field name and its value.", True)
            Exit Sub
        End If
        'Ensure once more for the deletion
        frmConfirmDel = New ValiTest.frmConfirmDelete
        frmConfirmDel.PreSetAsk = True
        frmConfirmDel.PreSetAsQA = True
        frmConfirmDel.ShowDialog()
        If Not frmConfirmDel.ConfirmedDelete Then
            Exit Sub
        End If


        strDBTableName = "[" & InputDataTableName & "]"

        ' Both selected items are read through late binding. The list item's FieldValidValue is
        ' the value passed to the condition builder and shown in the log.
        strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
        strFieldValue = lstAllValuesFromDB.SelectedItem.FieldValidValue
        strConditionExp = ""
        If Not objValiTestActions.ValiTest_GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strConditionExp, SelectedDataset.ConnectionTypeIndex) Then Exit Sub
        ' The WHERE text comes entirely from ValiTest_GetSQL_InConditionPhase. This statement and
        ' the handler calls are built before the Try, so the Catch below covers only the execution
        ' and refresh.
        strSQL = "DELETE  FROM " & strDBTableName & " WHERE " & strConditionExp

        g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
        g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

        Try
            Me.Cursor = Cursors.WaitCursor

            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) Then
                ' Unlike the assign actions, a successful delete records the change time in
                ' datTimeStampWhenDataFromDBChanged and does not set the tab Tag values.
                datTimeStampWhenDataFromDBChanged = Now
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Field " & strFieldName & " Deleted: " & strFieldValue)
            End If

        Catch excep As Exception
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub cmunShowRecordsVVL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmunShowRecordsVVL.Click
        Dim frmTableView As ValiTest.frmShowTable

        Dim strDBTableName As String, strFieldName As String, strFieldValue As String
        Dim strConditionExp As String

        ' Both a field and one of its values must be selected.
        If cboSelectedFieldFromDB.SelectedIndex = -1 OrElse lstAllValuesFromDB.SelectedIndex = -1 Then
            InsertMessage("please select a valid Field and its value", True)
            Exit Sub
        End If

        Try
            strDBTableName = "[" & InputDataTableName & "]"

            ' The field name and value are kept only for the log line. The SELECT condition itself
            ' is rebuilt from the list item by the condition builder below.
            strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
            strFieldValue = lstAllValuesFromDB.SelectedItem.FieldValidValue
            frmTableView = New ValiTest.frmShowTable
            frmTableView.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            frmTableView.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            frmTableView.ShowRecordsNumber = 0

            strConditionExp = ""
            ' A False result leaves before the grid is shown, so nothing opens and nothing is
            ' flagged.
            If Not objValiTestActions.ValiTest_GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strConditionExp, SelectedDataset.ConnectionTypeIndex) Then Exit Sub
            frmTableView.SQL_Statement = "SELECT * FROM " & strDBTableName & " WHERE " & strConditionExp
            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, frmTableView.SQL_Statement)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, frmTableView.SQL_Statement)
            ' The grid opens editable, and ShowDialog blocks until the user closes it. Only then
            ' is UpdatedChanges read to decide whether the database counts as changed.
            frmTableView.DataIsReadOnly = False
            frmTableView.ShowDialog()

            If frmTableView.UpdatedChanges Then
                datTimeStampWhenDataFromDBChanged = Now
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Table was opened and changed manually (opened with field - value : " & strFieldName & " - " & strFieldValue & ").")
            End If


        Catch excep As Exception
            InsertMessage(Err.Description, True)
        End Try

    End Sub


    ''' <summary>
    ''' Trims leading and trailing spaces from a text field by running one-character UPDATE
    ''' statements repeatedly. The scan of lstAllValuesFromDB decides whether to act and how many
    ''' passes each side needs.
    ''' </summary>
    Private Sub cmnuTruncate_Field_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuTruncate_Field.Click
        Dim idx_R As Integer
        Dim strSQL As String
        Dim countTotal As Integer
        Dim strFieldName As String, blnExecutedRunQuery As Boolean
        Dim intLeadingSpaces As Integer, intTrailingSpaces As Integer
        Dim intMaxLeadingSpaces As Integer, intMaxTrailingSpaces As Integer
        Dim strValue As String, strTempValue As String

        If cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString
        ' The type check compares FieldDataFormat case-insensitively with "system.string", so
        ' "System.String" also passes. Any other type stops the action before the scan.
        If Not cboSelectedFieldFromDB.SelectedItem.FieldDataFormat.ToLower = "system.string" Then
            MessageBox.Show("This feature is only available to Text field. Selected field type: " & cboSelectedFieldFromDB.SelectedItem.FieldDataFormat, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            idx_R = 0
            countTotal = 0

            intMaxLeadingSpaces = 0
            intMaxTrailingSpaces = 0

            intLeadingSpaces = 0
            intTrailingSpaces = 0

            strValue = ""
            strTempValue = ""

            ' intLeadingSpaces and intTrailingSpaces count values, not spaces, while the Max
            ' variables keep the longest run seen. Example: " a", "   b", "c  " give 2 leading
            ' values with a maximum of 3, and 1 trailing value with a maximum of 2.
            For idx_R = 0 To lstAllValuesFromDB.Items.Count - 1
                strValue = lstAllValuesFromDB.Items(idx_R).ToString
                If Len(strValue) > 0 Then
                    If Mid(strValue, 1, 1) = " " Then
                        intLeadingSpaces = intLeadingSpaces + 1
                    End If
                    If Mid(strValue, Len(strValue), 1) = " " Then
                        intTrailingSpaces = intTrailingSpaces + 1
                    End If

                    ' Mid on an empty string returns an empty string, so a value made only of
                    ' spaces shrinks to "" and the loop ends without needing a length check.
                    countTotal = 0
                    strTempValue = strValue
                    While Mid(strTempValue, 1, 1) = " "
                        countTotal = countTotal + 1
                        If countTotal > intMaxLeadingSpaces Then intMaxLeadingSpaces = countTotal
                        strTempValue = Mid(strTempValue, 2)
                    End While

                    countTotal = 0
                    strTempValue = strValue
                    ' The Len guard is needed here: once the value is empty, Len is 0, and Mid
                    ' with a start position of 0 would throw.
                    While Len(strTempValue) > 0 AndAlso Mid(strTempValue, Len(strTempValue), 1) = " "
                        countTotal = countTotal + 1
                        If countTotal > intMaxTrailingSpaces Then intMaxTrailingSpaces = countTotal
                        strTempValue = Mid(strTempValue, 1, Len(strTempValue) - 1)
                    End While

                End If
            Next

            ' Only the counts decide this. A list with no value that begins or ends with a space
            ' leaves the table untouched.
            If intLeadingSpaces = 0 AndAlso intTrailingSpaces = 0 Then
                MessageBox.Show("No need to perform the action.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            blnExecutedRunQuery = False
            countTotal = 0

            If intLeadingSpaces > 0 Then
                'Remove leading spaces by 1 step one by one.  conti until Max number of leading spaces. 
                strSQL = "UPDATE [" & InputDataTableName & "] SET [" & strFieldName & "] = Mid([" & strFieldName & "],2) WHERE [" & strFieldName & "] <> '' AND Mid([" & strFieldName & "],1,1)=' '"
                ' Only the table and field name handler is applied, because these statements carry
                ' no date values. The Mid, Len and <> '' test make every pass remove one character
                ' from each row that still starts with a space.
                g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

                Me.Cursor = Cursors.WaitCursor
                ' The same statement runs intMaxLeadingSpaces times. With a maximum of 3, "   b"
                ' needs 3 passes, while " a" loses its space on the first pass and stops matching
                ' the WHERE after that.
                For idx_R = 0 To intMaxLeadingSpaces - 1
                    If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) Then
                        countTotal = countTotal + 1
                        blnExecutedRunQuery = True
                        ' The pause of 500 milliseconds follows each successful pass only. A
                        ' failed run is not counted and adds no wait.
                        System.Threading.Thread.Sleep(500)
                    End If
                Next
            End If

            If intTrailingSpaces > 0 Then
                'Remove trailing spaces by 1 step one by one.  conti until Max number of trailing spaces.
                strSQL = "UPDATE [" & InputDataTableName & "] SET [" & strFieldName & "] = Mid([" & strFieldName & "],1,Len([" & strFieldName & "])-1)  WHERE [" & strFieldName & "] <> '' AND Mid([" & strFieldName & "],Len([" & strFieldName & "]), 1)=' '"
                g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
                Me.Cursor = Cursors.WaitCursor
                ' Trailing passes work the same way, removing the last character while it is a
                ' space. countTotal keeps adding to the leading-pass total, so the log reports all
                ' successful passes together.
                For idx_R = 0 To intMaxTrailingSpaces - 1
                    If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) Then
                        countTotal = countTotal + 1
                        blnExecutedRunQuery = True
                        System.Threading.Thread.Sleep(500)
                    End If
                Next
            End If

            If blnExecutedRunQuery Then
                tabDataChecker.Tag = "Need Refresh"
                tabQuery.Tag = "Need Refresh"
                blnUserMadeChanges = True

                ForceRefreshWhenDatabaseChanged()
                ' Example: maxima of 3 leading and 2 trailing spaces, with every run succeeding,
                ' log "truncated: 5 times."
                InsertMessage(" - Field [" & strFieldName & "] value truncated:  " & countTotal & " times.")
            End If

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Removes line-feed characters (Chr(10)) from a text field, one per row per pass, on
    ''' connection types up to index 1 only. The largest number of line feeds found in any listed
    ''' value sets how many passes run.
    ''' </summary>
    Private Sub cmnuRemoveHiddenChars_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuRemoveHiddenChars.Click
        Dim idx_R As Integer, intRow As Integer
        Dim blnExecutedRunQuery As Boolean
        Dim strSQL As String
        Dim strFieldName As String
        Dim intMaxNumberOfHiddenChar As Integer
        Dim strValue As String, strTrimmedValue As String

        Try
            ' This check comes before the field checks, so any other connection type is rejected
            ' even when no field is selected.
            If SelectedDataset.ConnectionTypeIndex > 1 Then
                MessageBox.Show("Only works on Access database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' The selected row is remembered here so it can be selected again after
            ' ForceRefreshWhenDatabaseChanged reloads the list.
            intRow = lstAllValuesFromDB.SelectedIndex

            strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString

            If Not cboSelectedFieldFromDB.SelectedItem.FieldDataFormat.ToLower = "system.string" Then
                MessageBox.Show("This feature is only available to Text field. Selected field type: " & cboSelectedFieldFromDB.SelectedItem.FieldDataFormat, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            idx_R = 0
            intMaxNumberOfHiddenChar = 0
            strValue = ""
            strTrimmedValue = ""
            For idx_R = 0 To lstAllValuesFromDB.Items.Count - 1
                strValue = lstAllValuesFromDB.Items(idx_R).ToString
                ' The line-feed count is the length lost by removing them. Example: "a" & Chr(10)
                ' & "b" & Chr(10) loses 2 characters, so the maximum becomes at least 2.
                strTrimmedValue = strValue.Replace(Chr(10), "")
                If Len(strTrimmedValue) < Len(strValue) AndAlso intMaxNumberOfHiddenChar < (Len(strValue) - Len(strTrimmedValue)) Then
                    intMaxNumberOfHiddenChar = (Len(strValue) - Len(strTrimmedValue))
                End If
            Next
            If intMaxNumberOfHiddenChar = 0 Then
                MessageBox.Show("No need to perform the action.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Each run joins the text before the first Chr(10) to the text after it, dropping only
            ' that one character. The WHERE leaves rows without a line feed alone.
            strSQL = "UPDATE [" & InputDataTableName & "] SET [" & strFieldName & "] = MID([" & strFieldName & "], 1, instr([" & strFieldName & "], Chr(10)) -1 ) &  MID([" & strFieldName & _
                     "], instr([" & strFieldName & "], Chr(10)) + 1 )  WHERE (InStr([" & strFieldName & "],Chr(10))> 0) "
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            Me.Cursor = Cursors.WaitCursor
            blnExecutedRunQuery = False
            ' Example: for a value holding two line feeds, the first pass leaves one and the
            ' second pass removes it, so running the statement intMaxNumberOfHiddenChar times
            ' clears the worst value.
            For idx_R = 0 To intMaxNumberOfHiddenChar - 1
                If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) Then
                    blnExecutedRunQuery = True
                    System.Threading.Thread.Sleep(500)
                End If

            Next
            If blnExecutedRunQuery Then
                tabDataChecker.Tag = "Need Refresh"
                tabQuery.Tag = "Need Refresh"
                blnUserMadeChanges = True

                ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Field [" & strFieldName & "] value was normalized by removing hidden character ASCII(10).")

                ' The guard keeps the saved index inside the reloaded list. An index of -1 from an
                ' empty selection is also passed back unchanged.
                If intRow < lstAllValuesFromDB.Items.Count Then lstAllValuesFromDB.SelectedIndex = intRow
            End If

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
End Namespace

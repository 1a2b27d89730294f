Option Compare Text
Option Explicit On 

Imports EltaTix
Imports ValiTest.modAction

Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

#Region "Global Variables"
    ''' <summary>
    ''' Routes a click on each status bar panel to its action. stpBack and stpNext step through the
    ''' message ring, and stpOptions opens the working database file through the shell. stpMessage
    ''' shows the context menu unless g_blnOpenAsQA is set, and stpFront opens a folder. Any
    ''' exception is swallowed, so a failed shell launch leaves no message.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(sender As System.Object, e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpOptions Then
                ' The file is opened only when the path is non-empty and the file still exists on
                ' disk; otherwise the click does nothing.
                If Len(CurrentWorkingOnDatabasePath) > 0 AndAlso System.IO.File.Exists(CurrentWorkingOnDatabasePath) Then
                    System.Diagnostics.Process.Start(CurrentWorkingOnDatabasePath) 'open the database again if possible
                End If
            ElseIf e.StatusBarPanel Is stpMessage Then
                If Not (g_blnOpenAsQA) Then
                    ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
                End If
            ElseIf e.StatusBarPanel Is stpFront Then
                ' With a working database, the folder that holds it is opened. With no database
                ' path, the user temp folder is opened instead. Either folder is opened only if it
                ' exists.
                If Len(CurrentWorkingOnDatabasePath) > 0 Then
                    Dim strDatabasePath As String = System.IO.Path.GetDirectoryName(CurrentWorkingOnDatabasePath)
                    If System.IO.Directory.Exists(strDatabasePath) Then
                        System.Diagnostics.Process.Start(strDatabasePath)
                    End If
                Else
                    If System.IO.Directory.Exists(g_strUserTempFolder) Then
                        System.Diagnostics.Process.Start(g_strUserTempFolder)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes a message into the circular buffer strAllMsgs, shows it on stpMessage and makes it
    ''' the current message for the back and next panels. Error messages get a running number
    ''' prefix, so the third error reads "Error (3): " followed by the text. This method only ever
    ''' increments intErrMsgCount, so the numbering carries on after the buffer wraps.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Wraps the write position back to slot 0 once it passes the last slot. Mod binds tighter
        ' than subtraction, so with UBound 99 and a count of 100 the new position is (100 Mod 99)
        ' - 1 = 0. Older messages are then overwritten from the start.
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If

        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        ' Setting Style to Text makes the panel display its Text value.
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' intMsgIndex must point at the slot just written, so that ShowLastMessage and
        ' ShowNextMessage step from the newest message.
        intMsgIndex = intAllMsgCount    'update the current message index
        ' The count now names the next free slot. It can equal UBound + 1 until the next call
        ' wraps it.
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Moves the current message one slot back, wrapping from slot 0 to the last slot. The move
    ''' happens only if that slot holds text, so before the buffer has wrapped, stepping back from
    ''' slot 0 reaches an empty last slot and the display stays put. For example, with messages in
    ''' slots 0 to 2 and intMsgIndex 2, two clicks show slots 1 and 0, and a third click changes
    ''' nothing.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intMessageIndex As Integer
        intMessageIndex = intMsgIndex
        If intMessageIndex = 0 Then
            intMessageIndex = UBound(strAllMsgs)
        Else
            intMessageIndex = intMessageIndex - 1
        End If
        ' An unfilled slot is Nothing and fails this test, so it never becomes the current
        ' message.
        If Not IsNothing(strAllMsgs(intMessageIndex)) AndAlso Len(strAllMsgs(intMessageIndex)) > 0 Then
            stpMessage.Text = strAllMsgs(intMessageIndex)
            intMsgIndex = intMessageIndex
        End If
    End Sub

    ''' <summary>
    ''' Steps forward, wrapping from the last slot to 0, with the same rule as ShowLastMessage.
    ''' Before the buffer has wrapped, the slot after the newest message is empty, so the display
    ''' stops at the newest message.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intMessageIndex As Integer
        intMessageIndex = intMsgIndex
        If intMessageIndex = UBound(strAllMsgs) Then
            intMessageIndex = 0
        Else
            intMessageIndex = intMessageIndex + 1
        End If
        ' Len returns 0 for Nothing, so unfilled slots are skipped here too.
        If Len(strAllMsgs(intMessageIndex)) > 0 Then
            stpMessage.Text = strAllMsgs(intMessageIndex)
            intMsgIndex = intMessageIndex
        End If
    End Sub

    ''' <summary>
    ''' Builds the WHERE condition for a filtered update and returns it through strReturnWherePhase.
    ''' The Boolean result tells the caller whether it may go on. On False the ByRef argument is
    ''' left as it was passed in, because it is assigned only just before Return True. Any filter
    ''' added here goes into both aFieldValueFilters and cboFilters, which keeps the two in step.
    ''' </summary>
    Private Function CheckFieldFilters(ByRef strReturnWherePhase As String) As Boolean
        Try
            Dim i As Integer
            Dim blnNotSame As Boolean = True
            Dim strFilterStatementWHEREphase As String = ""

            ' Index 1 ANDs together the stored description of every filter in aFieldValueFilters,
            ' for example "(a = 1) AND (b = 2)". With no stored filters the condition comes back
            ' empty and the result is still True.
            If cboFilters.SelectedIndex = 1 Then
                For i = 0 To aFieldValueFilters.Count - 1
                    If Len(strFilterStatementWHEREphase) = 0 Then
                        strFilterStatementWHEREphase = "(" & aFieldValueFilters(i).FieldDescription.ToString & ")"
                    Else
                        strFilterStatementWHEREphase = strFilterStatementWHEREphase & " AND (" & aFieldValueFilters(i).FieldDescription.ToString & ")"
                    End If
                Next i
            Else
                ' Any other index uses the selected filter item's own description. The field and
                ' value currently picked in cboSelectedFieldFromDB and lstAllValuesFromDB can
                ' optionally be joined to it.
                Dim clsFilterFieldCurrent As clsValidValueList
                If cboSelectedFieldFromDB.SelectedIndex <> -1 _
                        AndAlso lstAllValuesFromDB.SelectedIndex <> -1 Then
                    clsFilterFieldCurrent = New clsValidValueList
                    clsFilterFieldCurrent.FieldTableName = "[" & InputDataTableName & "]"
                    clsFilterFieldCurrent.FieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
                    clsFilterFieldCurrent.FieldValidValue = lstAllValuesFromDB.SelectedItem.FieldValidValue

                    Dim strSqlString As String = ""
                    ' GetSQL_InConditionPhase builds the condition text for the picked value for
                    ' the connection type. If it fails, the whole check fails and nothing is
                    ' added.
                    If Not GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, clsFilterFieldCurrent.FieldValidValue, strSqlString, SelectedDataset.ConnectionTypeIndex) Then
                        Return False
                    Else
                        clsFilterFieldCurrent.FieldDescription = strSqlString
                        ' The user is asked about combining only when SimplySameAs reports that
                        ' the selected filter differs from the picked field and value. When they
                        ' match, only the selected filter is used, so the same condition is not
                        ' ANDed twice.
                        If cboFilters.SelectedItem.SimplySameAs(clsFilterFieldCurrent) = False Then
                            Dim dlTmp As DialogResult
                            dlTmp = MessageBox.Show("Include the current field value filter?" & vbCrLf & strSqlString, EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            If dlTmp = Windows.Forms.DialogResult.Yes Then
                                ' On Yes the picked condition starts the result, and the selected
                                ' filter is ANDed after it further down.
                                strFilterStatementWHEREphase = "(" & strSqlString & ")"
                                ' The new filter is stored only if no existing filter has the same
                                ' field name and value. Under Option Compare Text these string
                                ' comparisons ignore case, so "abc" and "ABC" count as the same
                                ' value.
                                For i = 0 To aFieldValueFilters.Count - 1
                                    If aFieldValueFilters(i).FieldName = clsFilterFieldCurrent.FieldName _
                                            AndAlso aFieldValueFilters(i).FieldValidValue = _
                                                    clsFilterFieldCurrent.FieldValidValue Then
                                        blnNotSame = False
                                        Exit For
                                    End If
                                Next i
                                If blnNotSame Then
                                    aFieldValueFilters.Add(clsFilterFieldCurrent)
                                    cboFilters.Items.Add(clsFilterFieldCurrent)
                                End If
                            End If
                        End If
                    End If
                End If
                ' In this branch the selected filter's description is always appended last. Used
                ' alone it keeps a trailing space, as in "(x = 5) ".
                If Len(strFilterStatementWHEREphase) = 0 Then
                    strFilterStatementWHEREphase = "(" & cboFilters.SelectedItem.FieldDescription.ToString & ") "
                Else
                    strFilterStatementWHEREphase = strFilterStatementWHEREphase & " AND (" _
                                                   & cboFilters.SelectedItem.FieldDescription.ToString & ")"
                End If
            End If
            strReturnWherePhase = strFilterStatementWHEREphase
            Return True
        Catch ex As Exception
            ' Err still describes the caught exception here. The failure is shown, and False tells
            ' the caller to stop.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs an UPDATE that sets the field chosen in cboSelectedFieldFromDB2 on every row that
    ''' matches the condition from CheckFieldFilters. The steps run in a fixed order: check the
    ''' target field, settle the NULL question, build and log the condition, confirm with the user,
    ''' build the SET part, then run the statement and refresh. A failed step ends the method before
    ''' any SQL runs, and Finally restores the cursor on every exit.
    ''' </summary>
    Private Sub AssignFieldValueWithFilters()
        Try
            Dim strFieldNameSelected As String
            Dim strValuesSelected As String
            Dim strSqlPhaseForSelectedValue As String
            Dim dlTmp As DialogResult

            If cboSelectedFieldFromDB2.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' An empty value box means NULL. No or Cancel ends the method, and only Yes carries
            ' on.
            If Len(txtAssignValue.Text) = 0 Then
                dlTmp = MessageBox.Show("Do you want to set the field value to Null?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If dlTmp <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            Dim strWherePhase_filter As String = ""
            'Include filters
            If Not CheckFieldFilters(strWherePhase_filter) Then Exit Sub
            ' The condition is written to the message ring before the user confirms, so it stays
            ' visible even if the update is declined.
            InsertMessage(strWherePhase_filter, False)

            strFieldNameSelected = cboSelectedFieldFromDB2.SelectedItem.ToString
            strValuesSelected = txtAssignValue.Text

            'to deal with the null condition
            If Len(strValuesSelected) = 0 Then
                ' The literal word NULL replaces the empty value, so both the confirmation text
                ' and the SET part carry it.
                strValuesSelected = "NULL"
            End If

            'ask for confirmation since this process can not be reversed. 
            dlTmp = MessageBox.Show("Set field [" & strFieldNameSelected & "] to " & strValuesSelected & vbCrLf _
                                    & " when ( " & strWherePhase_filter & " ) ?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dlTmp = Windows.Forms.DialogResult.No Then Exit Sub

            strSqlPhaseForSelectedValue = "" 'build the SQL condition phase
            ' A value containing "[" is taken as a reference to another field, such as
            ' "[OtherField]", and is built by GetSQL_InValuePhase_WithAdditionField. Any other
            ' value is built as a literal for the connection type.
            If InStr(strValuesSelected, "[") > 0 Then
                If Not GetSQL_InValuePhase_WithAdditionField(cboSelectedFieldFromDB2.SelectedItem, strValuesSelected, strSqlPhaseForSelectedValue) Then
                    Exit Sub
                End If
            Else
                If Not GetSQL_InValuePhase_WithoutAdditionField(cboSelectedFieldFromDB2.SelectedItem, strValuesSelected, strSqlPhaseForSelectedValue, _
                                    SelectedDataset.ConnectionTypeIndex) Then Exit Sub
            End If

            'a flag may be needed to stop the query if it goes wrong or too long in the future. 
            Me.Cursor = Cursors.WaitCursor

            ' The SET part and the filter condition are joined into one statement. That statement,
            ' with the connection type, then goes through both handlers before it runs.
            Dim strSqlUpdate As String = "Update [" & InputDataTableName & "] SET " _
                                         & strSqlPhaseForSelectedValue & " WHERE " & strWherePhase_filter
            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSqlUpdate)
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSqlUpdate)
            ' Only a successful run marks both tabs with "Need Refresh", forces the refresh, and
            ' appends the change to rtfLog and the message ring. A failed run logs nothing here.
            If RunQueryGeneral(strSqlUpdate, SelectedDataset.ConnectionString, "") Then
                tabNew.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Records Modified: " & strSqlPhaseForSelectedValue & vbCrLf _
                              & "    " & strWherePhase_filter
                InsertMessage(" - Records Modified: " & strSqlPhaseForSelectedValue & " -When- " & strWherePhase_filter, False)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Errors are shown in a dialog and are also added to the message ring as numbered
            ' errors.
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Handles the assign button. If a filter is selected in cboFilters, meaning an index above 0
    ''' and not 2, the whole job goes to AssignFieldValueWithFilters. Otherwise the update either
    ''' covers the whole table, once the user agrees to go without filters, or uses the single field
    ''' and value picked in cboSelectedFieldFromDB and lstAllValuesFromDB.
    ''' </summary>
    Private Sub btnAssignFieldValue_Click(sender As System.Object, e As System.EventArgs) Handles btnAssignFieldValue.Click
        If cboSelectedFieldFromDB2.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field as the update field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim blnWithoutFilters As Boolean = False
        Dim dlTmp As DialogResult
        '1. if a filter is defined, use all filters to assign values 
        If (cboFilters.SelectedIndex > 0) AndAlso _
                (cboFilters.SelectedIndex <> 2) Then
            AssignFieldValueWithFilters()
            Exit Sub
        Else
            ' Answering No does not cancel. It falls through to the single-filter path, which then
            ' needs both a filter field and a filter value.
            dlTmp = MessageBox.Show("Do you want to set the vlaue of field [" & _
                                    cboSelectedFieldFromDB2.SelectedItem.ToString & _
                                    "] without filters?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dlTmp = Windows.Forms.DialogResult.Yes Then
                blnWithoutFilters = True
            End If
        End If

        'most go here only if a query was not created to assign values under a certain condition. 
        If (Not blnWithoutFilters) AndAlso (cboSelectedFieldFromDB.SelectedIndex = -1) Then
            MessageBox.Show("Please pick up a valid field as the filter field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If (Not blnWithoutFilters) AndAlso (lstAllValuesFromDB.SelectedIndex = -1) Then
            MessageBox.Show("Please pick up a valid value for the filter field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' This NULL prompt runs before the Try block, so leaving here never changes the cursor.
        If Len(txtAssignValue.Text) = 0 Then
            dlTmp = MessageBox.Show("Do you want to set the field value to Null?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If dlTmp <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If

        Try
            Dim strFieldNameFilterUsed As String
            Dim strFieldNameSelected As String
            Dim strValuesSelected As String
            Dim strFilterValueSelected As String
            Dim strSqlPhaseForSelectedValue As String
            Dim strSqlPhaseForFilterValueConditionClause As String

            strFieldNameFilterUsed = ""
            If Not blnWithoutFilters Then
                strFieldNameFilterUsed = cboSelectedFieldFromDB.SelectedItem.ToString
            End If
            strFieldNameSelected = cboSelectedFieldFromDB2.SelectedItem.ToString
            ' The filter value shown to the user and passed to GetSQL_InConditionPhase is the text
            ' of lblSelectedValueFrom, not the list box item itself.
            strFilterValueSelected = lblSelectedValueFrom.Text
            strValuesSelected = txtAssignValue.Text


            'to deal with the null condition
            If Len(strValuesSelected) = 0 Then
                strValuesSelected = "NULL"
            End If

            'ask for confirmation since this process can not be reversed. 
            If blnWithoutFilters Then
                dlTmp = MessageBox.Show("Set field [" & strFieldNameSelected & "] to " & strValuesSelected & "?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                dlTmp = MessageBox.Show("Set field [" & strFieldNameSelected & "] to " & strValuesSelected & _
                                    " when [" & strFieldNameFilterUsed & "] = " & strFilterValueSelected & "?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If


            If dlTmp = Windows.Forms.DialogResult.No Then Exit Sub


            'a flag may be needed to stop the query if it goes wrong or too long in the future. 
            Me.Cursor = Cursors.WaitCursor

            strSqlPhaseForFilterValueConditionClause = ""
            strSqlPhaseForSelectedValue = "" 'build the SQL condition phase
            ' As in AssignFieldValueWithFilters, a "[" marks the value as another field's name. If
            ' any build fails, GoTo jumps to the label at the end of the Try, so no statement runs
            ' and Finally still resets the cursor.
            If InStr(strValuesSelected, "[") > 0 Then 'the value belongs to another field
                If Not GetSQL_InValuePhase_WithAdditionField(cboSelectedFieldFromDB2.SelectedItem, strValuesSelected, strSqlPhaseForSelectedValue) Then
                    GoTo br_Exit_btnAssignFieldValue_Click
                End If
            Else
                If Not GetSQL_InValuePhase_WithoutAdditionField(cboSelectedFieldFromDB2.SelectedItem, strValuesSelected, strSqlPhaseForSelectedValue, _
                                    SelectedDataset.ConnectionTypeIndex) Then
                    GoTo br_Exit_btnAssignFieldValue_Click
                End If
            End If

            Dim strTameOfTable As String = "[" & InputDataTableName & "]"
            Dim strSql As String
            Dim strFinalReport As String
            ' Without filters the statement has no WHERE clause, so every row in the table gets
            ' the new value.
            If blnWithoutFilters Then
                strSql = "Update " & strTameOfTable & " SET " & strSqlPhaseForSelectedValue
                strFinalReport = " Field [" & strFieldNameSelected & "] value changed: " _
                                    & " assigned to " & strValuesSelected
            Else
                ' The filter condition is built only after the user confirms. If that build fails,
                ' nothing runs.
                If Not GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFilterValueSelected, strSqlPhaseForFilterValueConditionClause, _
                                               SelectedDataset.ConnectionTypeIndex) Then
                    GoTo br_Exit_btnAssignFieldValue_Click
                End If

                strSql = "Update " & strTameOfTable & " SET " & strSqlPhaseForSelectedValue _
                                             & " WHERE " & strSqlPhaseForFilterValueConditionClause
                strFinalReport = " Field [" & strFieldNameSelected & "] value changed: " _
                                            & " assigned to " & strValuesSelected _
                                            & " when Field [" & strFieldNameFilterUsed & "] = " & strFilterValueSelected

            End If
            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSql)
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSql)

            Me.Cursor = Cursors.WaitCursor
            ' On success both tabs are marked for refresh, and strFinalReport goes to both rtfLog
            ' and the message ring.
            If RunQueryGeneral(strSql, SelectedDataset.ConnectionString, "") Then
                tabNew.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & strFinalReport
                InsertMessage(" -" & strFinalReport, False)
            End If

br_Exit_btnAssignFieldValue_Click:
        Catch ex As Exception
            ' Unlike AssignFieldValueWithFilters, an error here is shown in a dialog but is not
            ' added to the message ring.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row whose picked field equals the value selected in lstAllValuesFromDB. A
    ''' missing selection is reported as an error in the message ring, not in a dialog.
    ''' </summary>
    Private Sub cmnuDeleteFieldValueFromDB_Click(sender As System.Object, e As System.EventArgs) Handles cmnuDeleteFieldValueFromDB.Click
        If cboSelectedFieldFromDB.SelectedIndex = -1 OrElse lstAllValuesFromDB.SelectedIndex = -1 Then
            InsertMessage("Please select a valid Field name and its value.", True)
            Exit Sub
        End If

        ' With chkAsk on, the confirmation form decides. Its AskAgain answer is copied back into
        ' chkAsk, so the user can turn off later prompts. ConfirmedDelete is read before Dispose
        ' releases the form.
        If chkAsk.Checked Then
            Dim frmConfirmDel As New frmConfirmDelete
            frmConfirmDel.ShowDialog()
            chkAsk.Checked = frmConfirmDel.AskAgain
            Dim blnConfirmed As Boolean = frmConfirmDel.ConfirmedDelete
            frmConfirmDel.Dispose()
            If Not blnConfirmed Then Exit Sub
        End If

        Dim strWhere As String
        Dim strSql As String
        Dim strTableName As String
        Dim strFieldName As String
        Dim strValue As String

        strTableName = "[" & InputDataTableName & "]"
        strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
        strValue = lstAllValuesFromDB.SelectedItem.FieldValidValue

        Dim strSqlString As String = ""
        ' If the condition cannot be built, the method ends without running anything.
        If Not GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strValue, _
                                           strSqlString, SelectedDataset.ConnectionTypeIndex) Then
            Exit Sub
        Else
            strWhere = strSqlString
            ' The WHERE clause matches on value, so every matching row is removed, not just one.
            strSql = "DELETE  FROM " & strTableName & " WHERE " & strWhere
        End If
        g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSql)
        g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSql)


        Try
            Me.Cursor = Cursors.WaitCursor
            ' A successful delete stamps datTimeStampWhenDataFromDBChanged with the current time
            ' before it forces the refresh. Errors while running are only added to the message
            ' ring.
            If RunQueryGeneral(strSql, SelectedDataset.ConnectionString, "") Then
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()
                Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf _
                                    & " - Field " & strFieldName & " Deleted: " & strValue
                InsertMessage(" - Field " & strFieldName & " Deleted: " & strValue, False)
            End If
        Catch ex As Exception
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Opens every row that matches the picked field and value in a modal frmShowTable, read-only
    ''' when chkReadonly is checked. If that form reports UpdatedChanges, the change time is
    ''' stamped, the data is refreshed and the manual edit is logged.
    ''' </summary>
    Private Sub cmunShowRecordsVVL_Click(ByVal sender As Object,  _
            ByVal e As System.EventArgs) Handles cmunShowRecordsVVL.Click

        If cboSelectedFieldFromDB.SelectedIndex = -1 OrElse lstAllValuesFromDB.SelectedIndex = -1 Then
            InsertMessage("please select a valid Field", True)
            Exit Sub
        End If

        'deal with the case when the field is from text data type and boolean type.  
        Dim strField As String
        Dim strValue As String
        Dim strTameOfTable As String

        Try
            strTameOfTable = "[" & InputDataTableName & "]"
            strField = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
            strValue = lstAllValuesFromDB.SelectedItem.FieldValidValue

            Dim frmNew As frmShowTable
            frmNew = New frmShowTable()
            frmNew.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            frmNew.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            frmNew.ShowRecordsNumber = 0
            Dim strWhere As String = ""
            Dim strSql As String

            If Not GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strValue, _
                                                   strWhere, SelectedDataset.ConnectionTypeIndex) Then
                ' The form has not been shown yet, so it is disposed here before leaving.
                frmNew.Dispose()
                Exit Sub
            Else
                strSql = "SELECT * FROM " & strTameOfTable & " WHERE " & strWhere
            End If
            ' DateTimeFormatHandler works on the local string, and TableAndFieldNameHandler is
            ' then given the form's SQL_Statement after the assignment.
            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSql)
            frmNew.SQL_Statement = strSql
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, frmNew.SQL_Statement)
            frmNew.DataIsReadOnly = Me.chkReadonly.Checked
            frmNew.ShowDialog()
            ' UpdatedChanges is read after ShowDialog returns and before the form is disposed.
            If frmNew.UpdatedChanges Then
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf _
                                & " - Table was opened and changed manually (opened with field - value : " & strField & " - " & strValue & ")."
                InsertMessage(" - Table was opened and changed manually (opened with field - value : " & strField & " - " & strValue & ").", False)
            End If
            frmNew.Dispose()
        Catch ex As Exception
            ' Errors here only go into the message ring, with no dialog.
            InsertMessage(Err.Description, True)
        End Try
    End Sub

#End Region

End Class    'end of form

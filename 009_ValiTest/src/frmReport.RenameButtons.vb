Option Compare Text
Imports Microsoft.Office.Interop

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renames one [Location] value across the input table. The old value comes from the label and
    ''' the new one from the text box. The user confirms the change, then an UPDATE runs. On success
    ''' the tabs are marked stale, the change is logged, and the entry may be added as an alias in
    ''' the location library.
    ''' </summary>
    Private Sub btnRenameL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenameL.Click
        '[Location] -- 
        Dim strLocationOldName As String = lblSelectedLocationFrom.Text
        ' The raw label and text box values are read again after the update for the alias check,
        ' so these copies can be rewritten into SQL fragments without affecting it.
        Dim strLocationNewName As String = txtSelectedLocationTo.Text
        ' Holds the readable form of the old value for the prompt and log, while
        ' strLocationOldName becomes the SQL condition text.
        Dim strLocationOldName_Show As String = strLocationOldName
        Try
            Dim frmNullNot As frmAskAboutNull
            ' An empty label cannot tell an empty string from NULL, so the user picks which rows
            ' to match. Choice 0 matches '', choice 1 matches NULL, and choice 2 matches both.
            If Len(strLocationOldName) = 0 Then
                frmNullNot = New frmAskAboutNull()
                frmNullNot.ShowDialog()
                If frmNullNot.UserChoiceIndex = 0 Then
                    ' Each branch starts with its own operator because the WHERE clause appends
                    ' this string directly after the bracketed field name.
                    strLocationOldName = " =''"
                    strLocationOldName_Show = "''"
                End If
                If frmNullNot.UserChoiceIndex = 1 Then
                    strLocationOldName = " is null"
                    strLocationOldName_Show = "NULL"
                End If
                If frmNullNot.UserChoiceIndex = 2 Then
                    ' The OR repeats the field name so that, appended after "[field]", the clause
                    ' reads "[field] is null OR [field] = ''".
                    strLocationOldName = " is null OR [" & strLogicField_Location & "] = ''"
                    strLocationOldName_Show = "NULL OR ''"
                End If
            Else
                ' A non-empty old value is handed to the connection helper by reference to become
                ' the condition text, keyed on the dataset's connection type.
                g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(Me.SelectedDataset.ConnectionTypeIndex, strLocationOldName)
            End If
            ' Typing "null" in any letter case sets the column to the SQL keyword Null instead of
            ' the quoted text.
            If strLocationNewName.ToUpper = "NULL" Then
                strLocationNewName = " Null"
            Else
                g_objDbConnString.SingleQuoteHandlder(Me.SelectedDataset.ConnectionTypeIndex, strLocationNewName)
            End If
            ' The prompt shows the display form of the old value and the already processed new
            ' value. Choosing No exits before anything is written.
            Dim msgResult As DialogResult = MessageBox.Show("Change [" & strLogicField_Location & "] value from  " & strLocationOldName_Show & "  to  " & strLocationNewName & "  ?", "Confirm [" & strLogicField_Location & "] Change", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' For example, with choice 2 and a new value of "null", the clause ends "= Null WHERE
            ' [Location] is null OR [Location] = ''", using the actual field name.
            Dim strUpdateQuery As String = "Update [" & Me.InputDataTableName & "]  SET [" & strLogicField_Location & "] = " & strLocationNewName & " WHERE [" & strLogicField_Location & "]" & strLocationOldName
            ' Both helpers get the complete statement, after every fragment has been joined, and
            ' may rewrite it in place for the connection type.
            g_objDbConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            g_objDbConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            ' The wait cursor is set only after the user confirms. The Finally block restores it
            ' on every exit, including the early Exit Sub paths.
            Cursor = Cursors.WaitCursor

            ' If RunQueryGeneral returns False, there is no refresh, alias or log entry, but the
            ' error marker on the label is still cleared below.
            If RunQueryGeneral(strUpdateQuery, Me.SelectedDataset.ConnectionString) Then
                'This is to handle entry like "REG [VA-36]" or "23 [A-7]" in Location Manager.
                If Len(lblSelectedLocationFrom.Text) <> 0 AndAlso Len(txtSelectedLocationTo.Text) <> 0 AndAlso lstLocationFromLib.SelectedIndex <> -1 AndAlso txtSelectedLocationTo.Text = lstLocationFromLib.SelectedItem.LocationName Then
                    ' The condition uses the raw control texts, not the SQL-ready strings. An
                    ' alias is recorded only when the new name equals the name of the selected
                    ' library item; under Option Compare Text that match ignores case.
                    AddAliasToLocationLibrary(lblSelectedLocationFrom.Text, txtSelectedLocationTo.Text, False)
                End If
                ' These Tag strings flag the result and date tabs as stale before the form-wide
                ' refresh runs.
                tabResult.Tag = "Need Refresh"
                tabDate.Tag = "Need Refresh"
                Me.ForceRefreshWhenDatabaseChanged()
                ' The change is added to the on-screen log box and also sent through
                ' InsertMessage.
                rtfLog.Text = rtfLog.Text & vbCrLf & " - [" & strLogicField_Location & "] Change:  " & strLocationOldName_Show & "  to  " & strLocationNewName
                Me.InsertMessage(" - [" & strLogicField_Location & "] Change:  " & strLocationOldName_Show & "  to  " & strLocationNewName)
            End If
            Me.ErrorProvider1.SetError(Me.lblSelectedLocationFrom, "")
        Catch ex As Exception
            ' The error is written to the message area with the True flag and also shown in a
            ' dialog.
            Me.InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Renames a [Parameter] value using the same steps as the location rename. The difference is
    ''' that the library alias also carries the CAS value kept in lblHiddenCas.Tag.
    ''' </summary>
    Private Sub btnRenameP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenameP.Click
        'New unify subroutine (2.3.20.0 on Apr. 30, 2013) ----
        Dim strParameterOldName As String = lblSelectedParameterFrom.Text
        Dim strParameterNewName As String = txtSelectedParameterTo.Text
        Dim strParameterOldName_Show As String = strParameterOldName
        Try
            Dim frmNullNot As frmAskAboutNull
            ' An empty old value triggers the same three-way choice of '', NULL, or both.
            If Len(strParameterOldName) = 0 Then
                frmNullNot = New frmAskAboutNull()
                frmNullNot.ShowDialog()
                If frmNullNot.UserChoiceIndex = 0 Then
                    strParameterOldName = " =''"
                    strParameterOldName_Show = "''"
                End If
                If frmNullNot.UserChoiceIndex = 1 Then
                    strParameterOldName = " is null"
                    strParameterOldName_Show = "NULL"
                End If
                If frmNullNot.UserChoiceIndex = 2 Then
                    strParameterOldName = " is null OR [" & strLogicField_Parameter & "] = ''"
                    strParameterOldName_Show = "NULL OR ''"
                End If
            Else
                ' A non-empty old value is turned into condition text by the helper, in place.
                g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(Me.SelectedDataset.ConnectionTypeIndex, strParameterOldName)
            End If
            ' Any letter case of "null" becomes the Null keyword.
            If strParameterNewName.ToUpper = "NULL" Then
                strParameterNewName = " Null"
            Else
                g_objDbConnString.SingleQuoteHandlder(Me.SelectedDataset.ConnectionTypeIndex, strParameterNewName)
            End If
            Dim msgResult As DialogResult = MessageBox.Show("Change [" & strLogicField_Parameter & "] value " & strParameterOldName_Show & "  to  " & strParameterNewName & " ?", "Confirm [" & strLogicField_Parameter & "] Change", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' The old-value string already contains its own operator, so nothing is placed between
            ' the bracketed field and it.
            Dim strUpdateQuery As String = "Update [" & Me.InputDataTableName & "] SET [" & strLogicField_Parameter & "] = " & strParameterNewName & " WHERE [" & strLogicField_Parameter & "]" & strParameterOldName
            g_objDbConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            g_objDbConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            Cursor = Cursors.WaitCursor

            ' Everything in this block runs only after a successful update.
            If RunQueryGeneral(strUpdateQuery, Me.SelectedDataset.ConnectionString) Then
                If Len(lblSelectedParameterFrom.Text) <> 0 AndAlso Len(txtSelectedParameterTo.Text) <> 0 AndAlso lstParameterFromLib.SelectedIndex <> -1 AndAlso txtSelectedParameterTo.Text = lstParameterFromLib.SelectedItem.ParameterName Then
                    ' If Tag is Nothing, ToString throws here and the Catch reports it, even
                    ' though the update has already run.
                    Dim strParameterNameCas As String = lblHiddenCas.Tag.ToString
                    AddAliasToParameterLibrary(lblSelectedParameterFrom.Text, txtSelectedParameterTo.Text, strParameterNameCas, False)
                End If

                ' The result and date tabs are marked stale, as in the location rename.
                tabResult.Tag = "Need Refresh"
                tabDate.Tag = "Need Refresh"
                Me.ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - [" & strLogicField_Parameter & "] Change:  " & strParameterOldName_Show & "  to  " & strParameterNewName
                Me.InsertMessage(" - [" & strLogicField_Parameter & "] Change:  " & strParameterOldName_Show & "  to  " & strParameterNewName)
            End If
            ' The label's error marker is cleared whether or not the update succeeded.
            Me.ErrorProvider1.SetError(Me.lblSelectedParameterFrom, "")
        Catch ex As Exception
            Me.InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Renames a Qualifier value. The column is the translated reserved Qualifier field rather than
    ''' a logic-field variable. No library alias is added, and only the data checker tab is marked
    ''' stale.
    ''' </summary>
    Private Sub btnRenameQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenameQ.Click
        '[Qualifier] -- 
        Dim strQualifierOldName As String = lblSelectedQualifierFrom.Text
        Dim strQualifierNewName As String = txtSelectedQualifierTo.Text
        Dim strQualifierOldName_Show As String = strQualifierOldName
        Try
            Dim frmNullNot As frmAskAboutNull
            ' The empty old value case uses the same three choices as the other renames.
            If Len(strQualifierOldName) = 0 Then
                frmNullNot = New frmAskAboutNull()
                frmNullNot.ShowDialog()
                If frmNullNot.UserChoiceIndex = 0 Then
                    strQualifierOldName = " =''"
                    strQualifierOldName_Show = "''"
                End If
                If frmNullNot.UserChoiceIndex = 1 Then
                    strQualifierOldName = " is null"
                    strQualifierOldName_Show = "NULL"
                End If
                If frmNullNot.UserChoiceIndex = 2 Then
                    ' The OR branch names the translated Qualifier column so it matches the field
                    ' in the UPDATE below.
                    strQualifierOldName = " is null OR [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] = ''"
                    strQualifierOldName_Show = "NULL OR ''"
                End If
            Else
                g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(Me.SelectedDataset.ConnectionTypeIndex, strQualifierOldName)
            End If
            ' Any letter case of "null" writes the Null keyword.
            If strQualifierNewName.ToUpper = "NULL" Then
                strQualifierNewName = " Null"
            Else
                g_objDbConnString.SingleQuoteHandlder(Me.SelectedDataset.ConnectionTypeIndex, strQualifierNewName)
            End If
            Dim msgResult As DialogResult = MessageBox.Show("Change Qualifier value from  " & strQualifierOldName_Show & "  to  " & strQualifierNewName & "  ?", "Confirm Qualifier Value Change", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' For example, with choice 1 the clause ends "WHERE [<Qualifier field>] is null".
            Dim strUpdateQuery As String = "Update [" & Me.InputDataTableName & "]  SET [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] = " & strQualifierNewName & " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "]" & strQualifierOldName
            g_objDbConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            g_objDbConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            Cursor = Cursors.WaitCursor

            ' After a successful update, only tabDataChecker is flagged as stale.
            If RunQueryGeneral(strUpdateQuery, Me.SelectedDataset.ConnectionString) Then
                tabDataChecker.Tag = "Need Refresh"
                Me.ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Qualifier Change:  " & strQualifierOldName_Show & "  to  " & strQualifierNewName
                Me.InsertMessage(" - Qualifier Change:  " & strQualifierOldName_Show & "  to  " & strQualifierNewName)
            End If
            ' The error marker is cleared even when the update did not run.
            Me.ErrorProvider1.SetError(Me.lblSelectedQualifierFrom, "")
        Catch ex As Exception
            Me.InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Changes a Unit value, a Medium value, or both, but only on rows matching the old unit and
    ''' old medium together. A unit must be selected in the list first.
    ''' </summary>
    Private Sub btnConvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSimpleUnitRename.Click
        ' No selection in the unit list stops the handler before any dialog or query.
        If lstUnitsFromDB.SelectedIndex = -1 Then

            MessageBox.Show("Please select a valid [" & strLogicField_Unit & "] from the list.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        '[Unit] -- 
        Dim strUnitOldName As String = lblSelectedUnitFrom.Text
        Dim strUnitNewName As String = txtSelectedUnitTo.Text
        Dim strUnitOldName_Show As String = strUnitOldName

        Dim strMediumOldName As String = lblSelectedMediumFrom.Text
        Dim strMediumNewName As String = txtSelectedMediumTo.Text
        Dim strMediumOldName_Show As String = strMediumOldName

        Try
            'New Feature to specify which individual Medium can be changed.
            If strUnitOldName.ToUpper = strUnitNewName.ToUpper AndAlso strMediumOldName.ToLower = strMediumNewName.ToLower Then
                ' The unit and medium comparisons both ignore case. If neither value changes,
                ' there is nothing to update, so the handler stops.
                MessageBox.Show("Please enter a valid [" & strLogicField_Unit & "] value you want to change to.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim frmNullNot As frmAskAboutNull
            ' When the unit is empty, one answer to the null dialog also decides how an empty
            ' medium is matched. The user is asked only once.
            If Len(strUnitOldName) = 0 Then
                frmNullNot = New frmAskAboutNull()
                frmNullNot.ShowDialog()
                If frmNullNot.UserChoiceIndex = 0 Then
                    strUnitOldName = " =''"
                    strUnitOldName_Show = "''"
                End If
                If frmNullNot.UserChoiceIndex = 1 Then
                    strUnitOldName = " is null"
                    strUnitOldName_Show = "NULL"
                End If
                If frmNullNot.UserChoiceIndex = 2 Then
                    strUnitOldName = " is null OR [" & strLogicField_Unit & "] = ''"
                    strUnitOldName_Show = "NULL OR ''"
                End If
                ' A non-empty medium is processed by the helper even in the empty-unit branch.
                If Len(strMediumOldName) = 0 Then
                    If frmNullNot.UserChoiceIndex = 0 Then
                        strMediumOldName = " =''"
                        strMediumOldName_Show = "''"
                    End If
                    If frmNullNot.UserChoiceIndex = 1 Then
                        strMediumOldName = " is null"
                        strMediumOldName_Show = "NULL"
                    End If
                    If frmNullNot.UserChoiceIndex = 2 Then
                        strMediumOldName = " is null OR [" & strLogicField_Medium & "] = ''"
                        strMediumOldName_Show = "NULL OR ''"
                    End If
                Else
                    g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(Me.SelectedDataset.ConnectionTypeIndex, strMediumOldName)
                End If
            Else
                ' The unit is non-empty here, so the null dialog is shown only if the medium is
                ' empty.
                g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(Me.SelectedDataset.ConnectionTypeIndex, strUnitOldName)
                If Len(strMediumOldName) = 0 Then
                    Dim frmNullNot2 = New frmAskAboutNull()
                    frmNullNot2.ShowDialog()
                    If frmNullNot2.UserChoiceIndex = 0 Then
                        strMediumOldName = " =''"
                        strMediumOldName_Show = "''"
                    End If
                    If frmNullNot2.UserChoiceIndex = 1 Then
                        strMediumOldName = " is null"
                        strMediumOldName_Show = "NULL"
                    End If
                    If frmNullNot2.UserChoiceIndex = 2 Then
                        strMediumOldName = " is null OR [" & strLogicField_Medium & "] = ''"
                        strMediumOldName_Show = "NULL OR ''"
                    End If
                Else
                    g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(Me.SelectedDataset.ConnectionTypeIndex, strMediumOldName)
                End If
            End If
            ' Each new value is either the Null keyword, for any letter case of "null", or
            ' processed by the helper.
            If strUnitNewName.ToUpper = "NULL" Then
                strUnitNewName = " Null"
            Else
                g_objDbConnString.SingleQuoteHandlder(Me.SelectedDataset.ConnectionTypeIndex, strUnitNewName)
            End If
            If strMediumNewName.ToUpper = "NULL" Then
                strMediumNewName = " Null"
            Else
                g_objDbConnString.SingleQuoteHandlder(Me.SelectedDataset.ConnectionTypeIndex, strMediumNewName)
            End If

            ' The medium condition is added only when its string is non-empty. For example, with
            ' choice 1 for both, the WHERE becomes "(<unit field> is null)  AND (<medium field> is
            ' null)".
            Dim strMediumCriteria As String = ""
            If Len(strMediumOldName) > 0 Then
                strMediumCriteria = " AND (" & strLogicField_Medium & strMediumOldName & ")"
            End If

            ' The prompt shows each display value next to its medium in parentheses.
            Dim msgResult As DialogResult = MessageBox.Show("Change [" & strLogicField_Unit & "] value from  " & strUnitOldName_Show & " (" & strMediumOldName_Show & ") to  " & strUnitNewName & " (" & strMediumNewName & ") ?", "Confirm [" & strLogicField_Unit & "] Value Change", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim strChangedValues As String = ""

            ' This condition text is used only for the log lines and repeats the WHERE used in
            ' each UPDATE below.
            Dim strWhenString As String = "(" & strLogicField_Unit & strUnitOldName & ") " & strMediumCriteria

            Dim strUpdateQuery As String
            ' The raw control texts decide which columns change. If the unit is unchanged, only
            ' the medium is set. If the medium is unchanged, only the unit is set. Otherwise both
            ' are set. The check at the top rules out the case where neither changes.
            If lblSelectedUnitFrom.Text.ToLower = txtSelectedUnitTo.Text.ToLower Then
                ' Unlike the other renames, the table and field names here are not wrapped in
                ' brackets.
                strUpdateQuery = "Update " & Me.InputDataTableName & " SET " & strLogicField_Medium & " = " & strMediumNewName & " WHERE (" & strLogicField_Unit & strUnitOldName & ") " & strMediumCriteria
                strChangedValues = strLogicField_Medium & " = " & strMediumNewName
            Else
                If lblSelectedMediumFrom.Text.ToLower = txtSelectedMediumTo.Text.ToLower Then
                    strUpdateQuery = "Update " & Me.InputDataTableName & " SET " & strLogicField_Unit & " = " & strUnitNewName & " WHERE (" & strLogicField_Unit & strUnitOldName & ") " & strMediumCriteria
                    strChangedValues = strLogicField_Unit & " = " & strUnitNewName
                Else
                    strUpdateQuery = "Update " & Me.InputDataTableName & " SET " & strLogicField_Unit & " = " & strUnitNewName & ", " & strLogicField_Medium & " = " & strMediumNewName & " WHERE (" & strLogicField_Unit & strUnitOldName & ") " & strMediumCriteria
                    strChangedValues = strLogicField_Unit & " = " & strUnitNewName & ", " & strLogicField_Medium & " = " & strMediumNewName
                End If
            End If

            ' The connection-type helpers rewrite the finished statement before it runs.
            g_objDbConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            g_objDbConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            Cursor = Cursors.WaitCursor
            ' On success, the data checker tab is flagged as stale and the exact SET list and
            ' condition are logged.
            If RunQueryGeneral(strUpdateQuery, Me.SelectedDataset.ConnectionString) Then
                tabDataChecker.Tag = "Need Refresh"
                Me.ForceRefreshWhenDatabaseChanged()
                ' The log box puts the condition on a second, indented line, while the message
                ' area keeps it on one line after "-WHEN-".
                rtfLog.Text = rtfLog.Text & vbCrLf & " - [" & strLogicField_Unit & "] Change: " & strChangedValues & vbCrLf & "               when: " & strWhenString
                Me.InsertMessage(" - [" & strLogicField_Unit & "] Change: " & strChangedValues & " -WHEN- " & strWhenString)
            End If
            Me.ErrorProvider1.SetError(Me.lblSelectedUnitFrom, "")
        Catch ex As Exception
            Me.InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Changes a SampleDate value. The new value is either NULL or a date literal, and the old
    ''' value is matched either by the whole day or by the exact timestamp, depending on
    ''' optShowDateOnly.
    ''' </summary>
    Private Sub btnRenameD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenameD.Click
        '[SampleDate] ------------ 
        Dim strDateOldName As String, strComparasionFiledName As String
        Dim strDateNewName As String = txtSelectSampleDateTo.Text
        strDateOldName = lblSelectSampleDateFrom.Text
        ' This display string is the label text, or "NULL" when the label is empty, and is used in
        ' the prompt and log.
        strComparasionFiledName = strDateOldName
        Me.ResetLogicField()
        Try
            ' Any letter case of "null" stores the Null keyword and skips the date check.
            If strDateNewName.ToUpper = "NULL" Then
                strDateNewName = " Null"
            Else
                ' A value that fails IsDate stops the handler before a query is built or a prompt
                ' is shown.
                If IsDate(strDateNewName) = False Then
                    MessageBox.Show("Please use correct Date/Time format in the text box.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    ' Any # signs typed by the user are removed first, so the value ends up
                    ' wrapped in exactly one pair of # delimiters.
                    strDateNewName = strDateNewName.Replace("#", "")
                    strDateNewName = "#" & strDateNewName & "#"

                End If

            End If
            Dim strUpdateQuery As String
            ' An empty old value matches only NULL rows. Unlike the other renames, no dialog
            ' offers the empty-string choice.
            If Len(strDateOldName) = 0 Then
                strUpdateQuery = "Update [" & Me.InputDataTableName & "] SET [" & strLogicField_SampleDate & "] = " & strDateNewName & " WHERE [" & strLogicField_SampleDate & "] is NULL"
                strComparasionFiledName = "NULL"
            Else


                ' If the label text is not a date, this conversion throws and the Catch reports
                ' it.
                Dim strStartDateRange As String = CType(strDateOldName, Date).ToShortDateString
                ' The end of the range is the next day's short date, so the upper bound is
                ' exclusive and excludes midnight of the following day.
                Dim strEndDateRange As String = CType(strDateOldName, Date).AddDays(1).ToShortDateString

                If optShowDateOnly.Checked = True Then
                    ' Date-only mode changes every row on that calendar day, whatever its time
                    ' part.
                    strUpdateQuery = "Update [" & Me.InputDataTableName & "] SET [" & strLogicField_SampleDate & "] = " & strDateNewName & " WHERE [" & strLogicField_SampleDate & "] >= #" & strStartDateRange & "# AND [" & strLogicField_SampleDate & "] < #" & strEndDateRange & "#"
                Else
                    ' Otherwise the label text is used as written and must match the stored value
                    ' exactly.
                    strUpdateQuery = "Update [" & Me.InputDataTableName & "] SET [" & strLogicField_SampleDate & "] = " & strDateNewName & " WHERE [" & strLogicField_SampleDate & "] = #" & strDateOldName & "#"
                End If

            End If
            ' The query is built before the prompt, so a No answer discards it without running
            ' anything.
            Dim msgResult As DialogResult = MessageBox.Show("Change SampleDate from  " & strComparasionFiledName & "  to  " & strDateNewName & "  ?", "Confirm SampleDate Change", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            g_objDbConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            g_objDbConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strUpdateQuery)
            Cursor = Cursors.WaitCursor
            Dim strDebugMessage As String = ""
            ' This call passes strDebugMessage as a third argument, which the other renames do
            ' not.
            If RunQueryGeneral(strUpdateQuery, Me.SelectedDataset.ConnectionString, strDebugMessage) Then
                ' Here the refresh runs before the stale flag is set, and only the result tab is
                ' marked.
                Me.ForceRefreshWhenDatabaseChanged()
                tabResult.Tag = "Need Refresh"
                rtfLog.Text = rtfLog.Text & vbCrLf & " - SampleDate Change:  " & strComparasionFiledName & "  to  " & strDateNewName
                Me.InsertMessage(" - SampleDate Change:  " & strComparasionFiledName & "  to  " & strDateNewName)
            End If
        Catch ex As Exception
            Me.InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


End Class

' Handlers on the report form that rewrite field values in the working data table, reload lookup
' lists when display options change, open a data preview and launch a level-1 quick-fix dialog.
' The two update handlers take a SET fragment and an optional WHERE fragment from the GetSQL_
' helpers and join them into an UPDATE on InputDataTableName. They pass it through the date and
' name handlers for the dataset's connection type and run it with RunQueryGeneral. On success they
' flag dependent tabs through their Tag value "Need Refresh" and then call
' ForceRefreshWhenDatabaseChanged. Option Compare Text makes this file's string "=" tests
' case-insensitive, which includes the reserved-field name checks.
Option Compare Text
Option Strict Off
Option Explicit On

Imports EltaTix

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    '#Region "Local Actions"
    Private Sub btnRenameFieldValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenameFieldValue.Click
        ' A field must be chosen before anything else runs; -1 means no selection.
        If cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' With Option Strict Off this is a late-bound call, so the selected item must expose
        ' FieldValidValue at run time or the call throws. The resulting name is used for the
        ' prompt, the log text and the tab-refresh tests.
        Dim strSelectedFieldName As String = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString

        ' The old value comes from the label's current text, not from a list selection, so
        ' whatever the label shows becomes the WHERE value.
        Dim strSelectedValueFrom As String = lblSelectedValueFrom.Text
        Dim strSQL As String
        Dim strSelectedValueTo As String = txtSelectedValueTo.Text

        Try
            Dim strDataTableName As String = InputDataTableName
            Dim strConditionWherePhase As String = ""
            Dim strUpdateSetPhase As String = ""
            ' The WHERE fragment is built before the user is asked anything. When the helper
            ' returns False the handler returns without a message of its own, and Finally still
            ' restores the cursor.
            If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strSelectedValueFrom, strConditionWherePhase, SelectedDataset.ConnectionTypeIndex) = False Then Return
            ' Any "[" in the new value routes it to the helper for bracketed field references,
            ' such as text built by txtAssignValue_DoubleClick. Plain literals go to the other
            ' helper, which also takes the connection type.
            If InStr(strSelectedValueTo, "[", CompareMethod.Text) > 0 Then
                If GetSQL_InValuePhase_WithAdditionField(cboSelectedFieldFromDB.SelectedItem, strSelectedValueTo, strUpdateSetPhase) = False Then Return
            Else
                If GetSQL_InValuePhase_WithoutAdditionField(cboSelectedFieldFromDB.SelectedItem, strSelectedValueTo, strUpdateSetPhase, SelectedDataset.ConnectionTypeIndex) = False Then Return
            End If
            ' The confirmation appears only after both fragments were built, so input the helpers
            ' reject never reaches this prompt.
            Dim dlgRes As DialogResult = MessageBox.Show("Change all values in field [" & strSelectedFieldName & "] from  " & ControlChars.CrLf & strSelectedValueFrom & "  to  " & ControlChars.CrLf & strSelectedValueTo & "  ?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dlgRes = DialogResult.No Then Exit Sub

            ' The statement has the shape "Update [table] SET <set fragment> WHERE <condition
            ' fragment>", with both fragments taken as the helpers produced them.
            strSQL = "Update [" & strDataTableName & "] SET " & strUpdateSetPhase & " WHERE " & strConditionWherePhase
            ' Date handling runs first and name handling second, both keyed by the dataset's
            ' connection type, before the statement is executed.
            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            Me.Cursor = Cursors.WaitCursor
            Dim strError As String = ""

            ' The refresh flags and log entries are written only when the query reports success.
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, strError) = True Then
                ' Each reserved field matches either its translated name or its logic-field name.
                ' Only the tab for the changed field is flagged: renaming values of the parameter
                ' field marks tabParameter but not tabLocation or tabDate.
                If strSelectedFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) Or strSelectedFieldName = strLogicField_Parameter Then tabParameter.Tag = "Need Refresh"
                If strSelectedFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) Or strSelectedFieldName = strLogicField_Location Then tabLocation.Tag = "Need Refresh"
                If strSelectedFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) Or strSelectedFieldName = strLogicField_SampleDate Then tabDate.Tag = "Need Refresh"
                ' These four tabs are flagged after every successful update, whichever field
                ' changed.
                tabQualifier.Tag = "Need Refresh"
                tabUnit.Tag = "Need Refresh"
                tabResult.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                ' Runs after all tags are set, so the refresh can see every tab flagged above.
                ForceRefreshWhenDatabaseChanged()

                ' The same change text goes to the on-form log and, with a " - " prefix, to
                ' InsertMessage.
                rtfLog.Text = rtfLog.Text & ControlChars.CrLf & " Field [" & strSelectedFieldName & "] value changed:  " & strSelectedValueFrom & "  to  " & strSelectedValueTo
                InsertMessage(" - Field [" & strSelectedFieldName & "] value changed:  " & strSelectedValueFrom & "  to  " & strSelectedValueTo, False)
            End If
            ' Sits after the If block, so the error mark on the label is cleared whether or not
            ' the query succeeded, but not when an exception was thrown.
            ErrorProvider1.SetError(lblSelectedValueFrom, "")
        Catch ex As Exception
            ' Err reflects the exception just caught. It is logged as an error and then shown with
            ' its number in the caption.
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also runs on the early Return and Exit Sub paths inside Try, so the wait
            ' cursor never stays set.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cboFilters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFilters.SelectedIndexChanged
        Try
            ' Events raised while the form is still loading are ignored.
            If blnLoadFinished = False Then Exit Sub

            ' Indices 0 to 2 get an empty tooltip. Later items are read late-bound for
            ' FieldDescription, so those entries must expose that member.
            If cboFilters.SelectedIndex > 2 Then
                ToolTip1.SetToolTip(cboFilters, cboFilters.Items(cboFilters.SelectedIndex).FieldDescription.ToString)
            Else
                ToolTip1.SetToolTip(cboFilters, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
    Private Sub cboSelectedFieldFromDB2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelectedFieldFromDB2.SelectedIndexChanged
        Try
            ' With no selection the Tag is reset to an empty string, which the double-click
            ' handler treats as nothing to insert.
            If cboSelectedFieldFromDB2.SelectedIndex = -1 Then
                cboSelectedFieldFromDB2.Tag = ""
                Exit Sub
            End If
            ' The selected field's display text is stored in Tag so txtAssignValue_DoubleClick can
            ' insert it without reading the combo's selection.
            cboSelectedFieldFromDB2.Tag = cboSelectedFieldFromDB2.Items(cboSelectedFieldFromDB2.SelectedIndex).ToString
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    Private Sub txtAssignValue_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAssignValue.DoubleClick
        Try
            ' Nothing is appended until a field has been picked in cboSelectedFieldFromDB2.
            If Len(cboSelectedFieldFromDB2.Tag.ToString) > 0 Then
                ' For example, text "2 *" with Tag "Depth" becomes "2 * [Depth]". The bracket
                ' later sends the value through the field-reference helper in
                ' btnAssignFieldValue_Click.
                txtAssignValue.Text = txtAssignValue.Text & " [" & cboSelectedFieldFromDB2.Tag.ToString & "]"
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
    Private Sub btnAssignFieldValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAssignFieldValue.Click
        ' The update target comes from the second field combo, not the one used for renaming.
        If cboSelectedFieldFromDB2.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field as the update field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim blnWithoutFilter As Boolean = False
        Dim dlgRes As DialogResult

        ' Filter index -1, 0 or 2 leads to the question about updating without filters. Any other
        ' index hands the whole operation to AssignFieldValueWithFilters and returns. Answering No
        ' falls back to filtering on the field in cboSelectedFieldFromDB and its chosen value.
        If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
            dlgRes = MessageBox.Show("Do you want to set the vlaue of field [" & cboSelectedFieldFromDB2.SelectedItem.ToString & "] without filters?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dlgRes = DialogResult.Yes Then
                blnWithoutFilter = True
            End If
        Else
            AssignFieldValueWithFilters()
            Exit Sub
        End If


        ' The filter field and the filter value are required only on the filtered path. The
        ' unfiltered path skips both checks.
        If blnWithoutFilter = False AndAlso cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field as the filter field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If blnWithoutFilter = False AndAlso lstAllValuesFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid value for the filter field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' An empty value means setting NULL. Only Yes continues; No and Cancel both leave.
        If Len(txtAssignValue.Text) = 0 Then
            dlgRes = MessageBox.Show("Do you want to set the field value to Null?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If dlgRes = DialogResult.Yes Then
                'continue
            Else
                Exit Sub
            End If
        End If

        Try
            Dim strValueCondField As String = ""
            ' Read only when filtering, so an unfiltered update does not need a filter field
            ' selected.
            If blnWithoutFilter = False Then strValueCondField = cboSelectedFieldFromDB.SelectedItem.ToString
            Dim strUpdateField As String = cboSelectedFieldFromDB2.SelectedItem.ToString

            ' As in the rename handler, the filter value is the label's text.
            Dim strValueCond As String = lblSelectedValueFrom.Text
            Dim strUpdateValue As String = txtAssignValue.Text
            If Len(strUpdateValue) = 0 Then
                ' The literal text NULL contains no "[", so it takes the literal-value helper path
                ' below.
                strUpdateValue = "NULL"
            End If
            ' The confirmation wording matches the chosen path; only No stops here.
            If blnWithoutFilter = True Then
                dlgRes = MessageBox.Show("Set field [" & strUpdateField & "] to " & strUpdateValue & "?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                dlgRes = MessageBox.Show("Set field [" & strUpdateField & "] to " & strUpdateValue & " when [" & strValueCondField & "] = " & strValueCond & "?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If
            If dlgRes = DialogResult.No Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            Dim strValueCondAsWhere As String = ""
            Dim strUpdateValueAsSet As String = ""
            ' Same routing rule as the rename handler: a "[" selects the field-reference helper.
            If InStr(strUpdateValue, "[", CompareMethod.Text) > 0 Then
                If GetSQL_InValuePhase_WithAdditionField(cboSelectedFieldFromDB2.SelectedItem, strUpdateValue, strUpdateValueAsSet) = False Then Return
            Else
                If GetSQL_InValuePhase_WithoutAdditionField(cboSelectedFieldFromDB2.SelectedItem, strUpdateValue, strUpdateValueAsSet, SelectedDataset.ConnectionTypeIndex) = False Then Return
            End If
            Dim strDataTableName As String = InputDataTableName
            Dim strSQL As String
            Dim strLogmsg As String
            ' Without a WHERE clause the SET applies to every row in the table.
            If blnWithoutFilter = True Then
                strSQL = "Update [" & strDataTableName & "] SET " & strUpdateValueAsSet
                strLogmsg = " Field [" & strUpdateField & "] value changed:  set to " & strUpdateValue
            Else
                ' On the filtered path the WHERE fragment is built only after confirmation, unlike
                ' the rename handler, which builds it first.
                If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strValueCond, strValueCondAsWhere, SelectedDataset.ConnectionTypeIndex) = False Then Return
                strSQL = "Update [" & strDataTableName & "] SET " & strUpdateValueAsSet & " WHERE " & strValueCondAsWhere
                strLogmsg = " Field [" & strUpdateField & "] value changed:  set to " & strUpdateValue & " when Field [" & strValueCondField & "] = " & strValueCond
            End If

            ' Adjusts the statement for the connection type, in the same order as the rename
            ' handler: dates first, then table and field names.
            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            Me.Cursor = Cursors.WaitCursor
            Dim strError As String = ""
            ' On success the refresh rules match the rename handler, but keyed by the updated
            ' field rather than the filter field.
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, strError) = True Then
                If strUpdateField = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) Or strUpdateField = strLogicField_Parameter Then tabParameter.Tag = "Need Refresh"
                If strUpdateField = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) Or strUpdateField = strLogicField_Location Then tabLocation.Tag = "Need Refresh"
                If strUpdateField = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) Or strUpdateField = strLogicField_SampleDate Then tabDate.Tag = "Need Refresh"
                tabQualifier.Tag = "Need Refresh"
                tabUnit.Tag = "Need Refresh"
                tabResult.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & ControlChars.CrLf & strLogmsg
                InsertMessage(" -" & strLogmsg, False)
            End If
        Catch ex As Exception
            ' Unlike the rename handler, exceptions here are shown but not passed to
            ' InsertMessage.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '#End Region

    '#Region "Refresh Data Before View It"
    Private Sub optShowML_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowML_DB.CheckedChanged
        ' CheckedChanged fires for the option being cleared as well as the one being set. The
        ' Checked test makes the reload run once per switch, for the newly chosen option. Each
        ' group of three options here shares one loader.
        If optShowML_DB.Checked = True Then
            ShowLocationsFromDB()
        End If
    End Sub
    Private Sub optShowUML_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUML_DB.CheckedChanged
        If optShowUML_DB.Checked = True Then
            ShowLocationsFromDB()
        End If
    End Sub
    Private Sub optShowAllL_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAllL_DB.CheckedChanged
        If optShowAllL_DB.Checked = True Then
            ShowLocationsFromDB()
        End If
    End Sub
    Private Sub optShowML_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowML_Lib.CheckedChanged
        If optShowML_Lib.Checked = True Then
            ' The _Lib options load from the library loader; the matching _DB options load from
            ' the database loader.
            ShowLocationsFromLib()
        End If
    End Sub
    Private Sub optShowUML_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUML_Lib.CheckedChanged
        If optShowUML_Lib.Checked = True Then
            ShowLocationsFromLib()
        End If
    End Sub
    Private Sub optShowAllL_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAllL_Lib.CheckedChanged
        If optShowAllL_Lib.Checked = True Then
            ShowLocationsFromLib()
        End If
    End Sub

    Private Sub optShowMP_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowMP_DB.CheckedChanged
        If optShowMP_DB.Checked = True Then
            ' Same one-reload-per-switch pattern, for parameters.
            ShowParametersFromDB()
        End If
    End Sub
    Private Sub optShowUMP_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUMP_DB.CheckedChanged
        If optShowUMP_DB.Checked = True Then
            ShowParametersFromDB()
        End If
    End Sub
    Private Sub optShowAllP_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAllP_DB.CheckedChanged
        If optShowAllP_DB.Checked = True Then
            ShowParametersFromDB()
        End If
    End Sub
    Private Sub optShowMP_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowMP_Lib.CheckedChanged
        If optShowMP_Lib.Checked = True Then
            ShowParametersFromLib()
        End If
    End Sub
    Private Sub optShowUMP_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUMP_Lib.CheckedChanged
        If optShowUMP_Lib.Checked = True Then
            ShowParametersFromLib()
        End If
    End Sub
    Private Sub optShowALLP_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowALLP_Lib.CheckedChanged
        If optShowALLP_Lib.Checked = True Then
            ShowParametersFromLib()
        End If
    End Sub

    Private Sub optShowMQ_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowMQ_DB.CheckedChanged
        If optShowMQ_DB.Checked = True Then
            ' Same pattern, for qualifiers.
            ShowQualifierFromDB()
        End If
    End Sub
    Private Sub optShowUMQ_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUMQ_DB.CheckedChanged
        If optShowUMQ_DB.Checked = True Then
            ShowQualifierFromDB()
        End If
    End Sub
    Private Sub optShowAllQ_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAllQ_DB.CheckedChanged
        If optShowAllQ_DB.Checked = True Then
            ShowQualifierFromDB()
        End If
    End Sub
    Private Sub optShowMQ_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowMQ_Lib.CheckedChanged
        If optShowMQ_Lib.Checked = True Then
            ShowQualifierFromLib()
        End If
    End Sub
    Private Sub optShowUMQ_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUMQ_Lib.CheckedChanged
        If optShowUMQ_Lib.Checked = True Then
            ShowQualifierFromLib()
        End If
    End Sub
    Private Sub optShowAllQ_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAllQ_Lib.CheckedChanged
        If optShowAllQ_Lib.Checked = True Then
            ShowQualifierFromLib()
        End If
    End Sub


    Private Sub optShowDateOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowDateOnly.CheckedChanged
        Try
            ' There is no Checked test, so the dates reload on both checking and unchecking. Dates
            ' load before the histograms are redrawn.
            ShowSampleDateFromDB()
            RefreshThreeHistograms()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub optShowUMU_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUMU_DB.CheckedChanged
        If optShowUMU_DB.Checked = True Then
            ' Same pattern, for units.
            ShowUnitFromDB()
        End If
    End Sub
    Private Sub optShowAllU_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAllU_DB.CheckedChanged
        If optShowAllU_DB.Checked = True Then
            ShowUnitFromDB()
        End If
    End Sub
    Private Sub optShowMU_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowMU_DB.CheckedChanged
        If optShowMU_DB.Checked = True Then
            ShowUnitFromDB()
        End If
    End Sub
    Private Sub optShowUMU_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUMU_Lib.CheckedChanged
        If optShowUMU_Lib.Checked = True Then
            ShowUnitFromLib()
        End If
    End Sub
    Private Sub optShowAllU_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAllU_Lib.CheckedChanged
        If optShowAllU_Lib.Checked = True Then
            ShowUnitFromLib()
        End If
    End Sub
    Private Sub optShowMU_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowMU_Lib.CheckedChanged
        If optShowMU_Lib.Checked = True Then
            ShowUnitFromLib()
        End If
    End Sub

    Private Sub optShowM_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowM_DB.CheckedChanged
        If optShowM_DB.Checked = True Then
            ' Same pattern, database side of the VVL lists.
            ShowVVLsFromDB()
        End If
    End Sub
    Private Sub optShowUM_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUM_DB.CheckedChanged
        If optShowUM_DB.Checked = True Then
            ShowVVLsFromDB()
        End If
    End Sub
    Private Sub optShowAll_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAll_DB.CheckedChanged
        If optShowAll_DB.Checked = True Then
            ShowVVLsFromDB()
        End If
    End Sub

    Private Sub optShowMVVL_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowMVVL_Lib.CheckedChanged
        If optShowMVVL_Lib.Checked = True Then
            ShowVVLsFromLib()
        End If
    End Sub
    Private Sub optShowUMVVL_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUMVVL_Lib.CheckedChanged
        If optShowUMVVL_Lib.Checked = True Then
            ShowVVLsFromLib()
        End If
    End Sub
    ''' <summary>
    ''' The Handles clause ties this method to optShowAllVVL_Lib, whatever the method is called.
    ''' </summary>
    Private Sub RoptShowAllVVL_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAllVVL_Lib.CheckedChanged
        If optShowAllVVL_Lib.Checked = True Then
            ShowVVLsFromLib()
        End If
    End Sub

    Private Sub btnShowAllData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowAllData.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim frmShowData As New frmShowTable
            frmShowData.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            frmShowData.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString

            ' The row count handed to the viewer is 0 when optAll is checked and 1000 otherwise.
            ' frmShowTable decides what each value means.
            If optAll.Checked Then
                frmShowData.ShowRecordsNumber = 0
            Else
                frmShowData.ShowRecordsNumber = 1000
            End If

            Dim strSQL As String = ""
            ' Index 0 or no selection means no ORDER BY. Otherwise, choosing "Location" yields
            ' "SELECT * FROM [table] ORDER BY [Location]".
            If cbxPreViewOrder.SelectedIndex <= 0 Then
                strSQL = "SELECT * FROM [" & InputDataTableName & "]"
            Else
                ' SelectedItem is joined late-bound under Option Strict Off, so its string form
                ' becomes the sort column.
                Dim SortField As String = "[" & cbxPreViewOrder.SelectedItem & "]"
                strSQL = "SELECT * FROM [" & InputDataTableName & "]" & " ORDER BY " & SortField
            End If

            ' Only the name handler is applied, because this SELECT carries no values.
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

            frmShowData.SQL_Statement = strSQL
            ' Show is modeless, so this handler returns at once and Finally resets the cursor
            ' while the viewer stays open.
            frmShowData.Owner = Me
            ' Whether the viewer allows edits follows the read-only checkbox.
            frmShowData.DataIsReadOnly = chkReadonly.Checked
            frmShowData.Show()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            ' A collection is forced after the viewer is created, whether or not an error
            ' occurred.
            GC.Collect()
        End Try
    End Sub
    '#End Region

    '#Region "Statistic Functions"

    Private Sub btnQuickFixLevel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuickFixLevel1.Click
        Try
            Dim strDetectionLimitField As String
            ' Index 0, 1 or 2 picks the DetectionLimit, RDL or PQL reserved field. Any other
            ' index, including -1, stops with a warning.
            Select Case cboDefaultDL.SelectedIndex
                Case 0
                    strDetectionLimitField = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.DetectionLimit)
                Case 1
                    strDetectionLimitField = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.RDL)
                Case 2
                    strDetectionLimitField = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.PQL)
                Case Else
                    MessageBox.Show("Default Detection Limit is invalid", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
            End Select
            ' The empty check comes first so the numeric check only sees non-empty text; "0.001"
            ' passes both, while "abc" fails the second.
            If Len(txtDefaultGraphicResultValue.Text) = 0 Then
                MessageBox.Show("Please set a non-empty default GrapicResult value.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If IsNumeric(txtDefaultGraphicResultValue.Text) = False Then
                MessageBox.Show("Please set a valid numeric default GrapicResult value, such as 0.0001 or 0.001.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Stored in the form-level field before the dialog opens, so the value persists after
            ' this handler ends.
            strDefaultGraphicResultValue = txtDefaultGraphicResultValue.Text
            Dim frmViewQuickQA As New frmShowTableQC_3
            frmViewQuickQA.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            frmViewQuickQA.InputDataTableName = InputDataTableName
            frmViewQuickQA.Owner = Me
            With frmViewQuickQA
                ' The dialog receives its query in two parts: reserved fields from the input
                ' table, restricted to rows whose TextResult field is not null.
                .SQL_StatementSelectPhase = "SELECT " & ReservedFields & " FROM [" & InputDataTableName & "] "
                .SQL_StatementWherePhase = "WHERE Not([" & InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult) & "] is Null) "
            End With
            ' These two settings open the dialog in quick-fix mode at level 1.
            frmViewQuickQA.OpenAsQuickFix = True
            frmViewQuickQA.QuickFixLevelIndex = 1
            Dim ArrList As New ArrayList
            ' Each preset qualifier is copied into a new clsValidValueList through CopyFrom, so
            ' the list handed over holds objects built here rather than the list box items.
            For i As Integer = 0 To lstPresetQDL.Items.Count - 1
                Dim objValidValue As New clsValidValueList
                objValidValue.CopyFrom(lstPresetQDL.Items(i))
                ArrList.Add(objValidValue)
            Next
            ' With no presets the dialog is told a single qualifier set applies, and QualifierList
            ' is left unassigned.
            If ArrList.Count = 0 Then
                frmViewQuickQA.OnlyOneQualifierSet = True
            Else
                frmViewQuickQA.OnlyOneQualifierSet = False
                frmViewQuickQA.QualifierList = ArrList
            End If
            frmViewQuickQA.DefaultGraphicResultValue = strDefaultGraphicResultValue
            frmViewQuickQA.DefaultNonDectedSymbolUsedInTextResult = txtDefaultNDSymbolUsedInTextResult.Text
            frmViewQuickQA.DefaultNonDectedSymbolUsedInQualifier = txtDefaultNDSymbolUsedInQuaifier.Text
            frmViewQuickQA.DefaultDetectionLimit = strDetectionLimitField
            ' The combined SELECT and WHERE text is logged before the dialog opens.
            InsertMessage("Quick fix: " & frmViewQuickQA.SQL_StatementSelectPhase & frmViewQuickQA.SQL_StatementWherePhase, False)
            Try
                ' ShowDialog is modal. The global refresh flag is raised only when the dialog
                ' reports changes.
                frmViewQuickQA.ShowDialog()
                If frmViewQuickQA.UpdatedChanges Then
                    g_blnUserQAQC_RequiresRefresh = True
                End If
            Catch ex As Exception
                ' The inner Try handles errors raised while the dialog runs. The outer Catch
                ' covers errors from the validation and setup above.
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Forms shown with ShowDialog are not disposed on close, so disposal happens here
                ' on every path.
                frmViewQuickQA.Dispose()
                GC.Collect()
            End Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

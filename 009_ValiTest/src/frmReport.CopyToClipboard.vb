' Part of the report form that deletes or updates rows in the input table under the user's filter,
' and copies list box contents to the system clipboard. The delete and update paths share a
' sequence: get the filter text from CheckFieldFilters, confirm with the user, build SQL against
' the bracketed InputDataTableName, pass it through the g_objDbConnString handlers, run it with
' RunQueryGeneral, then mark views for refresh and log the result. The copy handlers each join one
' list's items into CRLF-separated text and report through InsertMessage. With Option Compare
' Text, string "=" comparisons below ignore case. With Option Strict Off, the late-bound calls on
' sender and on list items compile.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports EltaTix.modFunctionCollection
Imports EltaTix.modFileIO

Imports EltaTix
Imports System.Data.OleDb

Partial Public Class frmReport
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes every row of the input table that matches the current filter, after checks and an
    ''' optional confirmation dialog.
    ''' </summary>
    Private Sub cmnuDeleteRecords_Filter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteRecords_Filter.Click

        Try
            Dim strSQL As String
            Dim strFieldFilter As String
            ' Index 0, any negative index (no selection) and index 2 all count as "no filter".
            ' Only other entries let the delete go on.
            If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
                MessageBox.Show("Filter is not selected. ", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            strFieldFilter = ""
            ' CheckFieldFilters returning False ends the handler. An empty filter text also ends
            ' it, so a DELETE with an empty WHERE condition is never built.
            If CheckFieldFilters(strFieldFilter) = False Then Exit Sub
            If Len(strFieldFilter) = 0 Then Exit Sub

            ' Logs the filter text before the user confirms, so it is recorded even when the
            ' delete is then cancelled.
            InsertMessage(strFieldFilter, False)
            Dim frmConfirm2 As frmConfirmDelete = Nothing
            ' The dialog appears only while chkAsk is ticked. Its AskAgain answer is written back
            ' to chkAsk, so the user can turn off later prompts from inside the dialog.
            If chkAsk.Checked = True Then
                frmConfirm2 = New frmConfirmDelete()
                frmConfirm2.ShowDialog()
                chkAsk.Checked = frmConfirm2.AskAgain
                If frmConfirm2.ConfirmedDelete = False Then
                    Exit Sub
                End If
            End If

            '''''''''''''''''''''''' set up the Table name 
            Dim strTableNameToUpdate As String
            ' The table name is wrapped in square brackets so names with spaces or reserved words
            ' still parse in the SQL text.
            strTableNameToUpdate = "[" & InputDataTableName & "]"

            strSQL = "DELETE  FROM " & strTableNameToUpdate & " WHERE " & strFieldFilter
            ' Both handlers receive the connection type of SelectedDataset with the finished SQL
            ' text and run before the query executes. The date-time handler runs first, then the
            ' table/field name handler.
            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

            ' The wait cursor is set only once the query is about to run. The Finally block
            ' restores the default cursor on every exit, including the early Exit Sub paths above.
            Me.Cursor = Cursors.WaitCursor
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") Then
                ' The change time and the forced refresh are set only when RunQueryGeneral reports
                ' success. A failed query leaves the views as they were and writes nothing to
                ' rtfLog.
                datTimeStampWhenDataFromDBChanged = Now
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Records deleted: " & strFieldFilter
                InsertMessage(" - Records deleted: " & strFieldFilter, False)
            End If
            Exit Sub
        Catch ExceptionError As Exception
            ' Inside a Catch block the VB Err object reflects the caught exception, so
            ' Err.Description and Err.Number describe it. The error is shown and also logged as an
            ' error entry.
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Sets one chosen field to a typed value, or to NULL, on every row matching the current
    ''' filter. It refreshes the affected views and stores the operation's details for later use
    ''' through lnkSaveOperation.
    ''' </summary>
    Private Sub AssignFieldValueWithFilters()
        Dim iResult As Windows.Forms.DialogResult

        Try

            Dim strFieldName As String
            Dim strFieldInputValue As String
            Dim strFieldFilter As String
            Dim strFieldAssignment As String
            Dim strSQL As String

            ' -1 means no field is selected in the combo box.
            If cboSelectedFieldFromDB2.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' An empty value box is read as a request for NULL. Only an explicit Yes goes on; No
            ' and Cancel both exit.
            If Len(txtAssignValue.Text) = 0 Then
                iResult = MessageBox.Show("Do you want to set the field value to Null?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If iResult <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            strFieldFilter = ""
            ' Unlike the delete handler, only a False result from CheckFieldFilters stops here.
            If CheckFieldFilters(strFieldFilter) = False Then Exit Sub
            InsertMessage(strFieldFilter, False)

            strFieldName = cboSelectedFieldFromDB2.SelectedItem.ToString
            strFieldInputValue = txtAssignValue.Text
            ' From here on the empty input is carried as the literal text NULL, both in the
            ' confirmation text and in the value given to the SQL builders.
            If Len(strFieldInputValue) = 0 Then strFieldInputValue = "NULL"
            Dim strOperationDescription As String
            ' The same description text is kept in the operation record below, so the stored
            ' wording matches what the user confirmed.
            strOperationDescription = "Set field [" & strFieldName & "] to " & strFieldInputValue & " when ( " & strFieldFilter & " ) "

            ''''''''''''''''''''''''''''''''''''''''''' MSGBOX '''''''''''''''''''''''''''''''''''''''''''
            iResult = MessageBox.Show("Set field [" & strFieldName & "] to " & strFieldInputValue & vbCrLf & " when ( " & strFieldFilter & " ) ?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' The prompt offers only Yes and No, so anything other than No goes on.
            If iResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ''''''''''''''''''''''''''''''''''''''''''' ENDOF MSGBOX '''''''''''''''''''''''''''''''''''''''''''

            strFieldAssignment = ""
            ' An input containing "[" goes to the builder that takes a field reference inside the
            ' value, for example "[OtherField]". Plain input such as "mg/L" goes to the other
            ' builder, which also receives the connection type. Either builder returning False
            ' cancels the update before any SQL runs.
            If InStr(strFieldInputValue, "[", CompareMethod.Text) > 0 Then
                If GetSQL_InValuePhase_WithAdditionField(cboSelectedFieldFromDB2.SelectedItem, strFieldInputValue, strFieldAssignment) = False Then
                    Exit Sub
                End If
            Else
                If GetSQL_InValuePhase_WithoutAdditionField(cboSelectedFieldFromDB2.SelectedItem, strFieldInputValue, strFieldAssignment, SelectedDataset.ConnectionTypeIndex) = False Then
                    Exit Sub
                End If
            End If


            ' The wait cursor covers SQL building and execution. Finally resets it on every exit.
            Me.Cursor = Cursors.WaitCursor
            '''''''''''''''''''''''' set up the Table name 
            Dim strTableNameToUpdate As String
            strTableNameToUpdate = "[" & InputDataTableName & "]"

            ' For example, field Unit, input mg/L and filter F give "Update [Table] SET " &
            ' assignment & " WHERE F", where assignment is whatever the builder returned. The
            ' connection handlers then adjust that text in the same order as in the delete
            ' handler.
            strSQL = "Update " & strTableNameToUpdate & " SET " & strFieldAssignment & " WHERE " & strFieldFilter
            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

            Dim strReturn As String = ""
            ' strReturn is handed to RunQueryGeneral here, whereas the delete handler passes an
            ' empty literal. The code does not read it afterwards.
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, strReturn) Then
                ' The parameter, location and date tabs are flagged only when the changed field
                ' matches their reserved translated name or logic field name. Under Option Compare
                ' Text these matches ignore case.
                If strFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) OrElse strFieldName = strLogicField_Parameter _
                    Then tabParameter.Tag = "Need Refresh"
                If strFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) OrElse strFieldName = strLogicField_Location _
                    Then tabLocation.Tag = "Need Refresh"
                If strFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) OrElse strFieldName = strLogicField_SampleDate _
                    Then tabDate.Tag = "Need Refresh"
                ' The qualifier, unit, result and data checker tabs are flagged after every
                ' successful update, whatever field changed.
                tabQualifier.Tag = "Need Refresh"
                tabUnit.Tag = "Need Refresh"
                tabResult.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()
                ' rtfLog puts the assignment and the filter on separate lines, while InsertMessage
                ' gets them on one line joined by " -When- ".
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Records Modified: " & strFieldAssignment & vbCrLf & "    " & strFieldFilter
                InsertMessage(" - Records Modified: " & strFieldAssignment & " -When- " & strFieldFilter, False)

                '''''''''''''''''''''''' For Undo
                lnkSaveOperation.Visible = True
                ' The link is re-enabled and reset to unvisited, and its Tag keeps the exact SQL
                ' that just ran.
                lnkSaveOperation.Enabled = True
                lnkSaveOperation.LinkVisited = False
                lnkSaveOperation.Tag = strSQL
                ' InitializeAll clears the previous record before it is reused. Its members then
                ' hold this operation: FieldCategory holds the input value, FieldDataFormat the
                ' filter, FieldDescription the confirmed wording, and FieldValidValue the executed
                ' SQL.
                objOperationAsVVL.InitializeAll()
                objOperationAsVVL.FieldTableName = strTableNameToUpdate
                objOperationAsVVL.FieldName = strFieldName
                objOperationAsVVL.FieldCategory = strFieldInputValue
                objOperationAsVVL.FieldDataFormat = strFieldFilter
                objOperationAsVVL.FieldDescription = strOperationDescription
                objOperationAsVVL.FieldValidValue = strSQL
                ''''''''''''''''''''''''''''''''''''''''''''''''''''

            End If
            Exit Sub
        Catch ExceptionError As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub


    ''' <summary>
    ''' One MouseDown handler shared by fourteen list boxes. sender is used late-bound, so each call
    ''' resolves at run time against whichever list box raised the event.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstPresetQDL.MouseDown, lstLocationFromLib.MouseDown, lstLocationFromDB.MouseDown, lstSampleDateFromDB.MouseDown, lstQualifierFromLib.MouseDown, lstSelectedFields.MouseDown, lstAllFieldsForDupsChecking.MouseDown, lstParameterFromLib.MouseDown, lstParameterFromDB.MouseDown, lstUnitsFromDB.MouseDown, lstUnitsFromLib.MouseDown, lstAllValuesFromDB.MouseDown, lstFieldValueFromVVLLib.MouseDown, lstQualifierFromDB.MouseDown

        Try
            ' Focus is taken first, so even a click on an empty list moves focus to it.
            sender.Focus()
            If sender.Items.Count = 0 Then Exit Sub

            Dim iIndex As Integer = -1
            ' IndexFromPoint gives -1 when the point is on no item, such as the blank area below
            ' the last row. Such clicks are mapped to the last item: with 5 items, a click below
            ' them selects index 4.
            iIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If iIndex = -1 Then
                iIndex = sender.Items.Count - 1
            End If

            ' In MultiExtended lists only a right click acts here. It adds the item to the current
            ' selection without clearing it and stores the index in the Tag of
            ' ctxShowMoreActions_Parameter, whichever list was clicked. Left clicks are left to
            ' the list box's own selection handling.
            If sender.SelectionMode = SelectionMode.MultiExtended Then
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    sender.SetSelected(iIndex, True)
                    ctxShowMoreActions_Parameter.Tag = iIndex
                End If
                Exit Sub
            End If
            ' In every other selection mode, any mouse button selects exactly the item worked out
            ' above.
            sender.SelectedIndex = iIndex

        Catch ExceptionError As Exception

            ' Errors here are dropped silently: no message box and no log entry.
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Copies the current contents of lstAllValuesFromDB to the clipboard, one item per line. The
    ''' log text names whichever view option is checked.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_VVL_DB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_VVL_DB.Click

        Try
            If lstAllValuesFromDB.Items.Count = 0 Then Exit Sub
            Dim strMsg As String
            strMsg = ""
            ' The checks are independent Ifs, so the last checked option sets the text. If none is
            ' checked, an empty message is logged.
            If optShowM_DB.Checked = True Then
                strMsg = "Copy matched field values to system clipboard"
            End If
            If optShowAll_DB.Checked = True Then
                strMsg = "Copy all field values to system clipboard"
            End If
            If optShowUM_DB.Checked = True Then
                strMsg = "Copy unmatched field values to system clipboard"
            End If
            Dim Line1 As String
            ' Items are joined with CRLF and no trailing line break: items A, B, C give "A" &
            ' vbCrLf & "B" & vbCrLf & "C". Whatever the list currently shows is copied, so the
            ' chosen view decides the content.
            Line1 = lstAllValuesFromDB.Items(0).ToString
            Dim i As Integer
            For i = 1 To lstAllValuesFromDB.Items.Count - 1
                Line1 = Line1 & vbCrLf & lstAllValuesFromDB.Items(i).ToString
            Next i
            Clipboard.SetDataObject(Line1)
            InsertMessage(strMsg, False)
        Catch ExceptionError As Exception
            ' Unlike the delete and update handlers, copy failures are shown but not passed to
            ' InsertMessage.
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Same pattern as the database value copy, applied to lstFieldValueFromVVLLib and its own
    ''' three view options.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_VVL_Library_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_VVL_Library.Click

        Try
            If lstFieldValueFromVVLLib.Items.Count = 0 Then Exit Sub
            Dim strMsg As String
            strMsg = ""
            If optShowMVVL_Lib.Checked = True Then
                strMsg = "Copy matched field values to system clipboard"
            End If
            If optShowAllVVL_Lib.Checked = True Then
                strMsg = "Copy all field values to system clipboard"
            End If
            If optShowUMVVL_Lib.Checked = True Then
                strMsg = "Copy unmatched field values to system clipboard"
            End If
            Dim Line1 As String
            Line1 = lstFieldValueFromVVLLib.Items(0).ToString
            Dim i As Integer
            For i = 1 To lstFieldValueFromVVLLib.Items.Count - 1
                Line1 = Line1 & vbCrLf & lstFieldValueFromVVLLib.Items(i).ToString
            Next i
            Clipboard.SetDataObject(Line1)
            InsertMessage(strMsg, False)
        Catch ExceptionError As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Copies the database units list as two tab-separated columns per line, the item text and its
    ''' FieldDescription, so the result pastes into a spreadsheet as two columns.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_U_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_U.Click

        Try
            If lstUnitsFromDB.Items.Count = 0 Then Exit Sub
            Dim strMsg As String
            strMsg = ""
            If optShowMU_DB.Checked = True Then
                strMsg = "Copy matched Units/Medium to system clipboard"
            End If
            If optShowAllU_DB.Checked = True Then
                strMsg = "Copy all Units/Medium to system clipboard"
            End If
            If optShowUMU_DB.Checked = True Then
                strMsg = "Copy unmatched Units/Medium to system clipboard"
            End If
            Dim Line1 As String
            ' FieldDescription is reached by late binding, so items without that member raise a
            ' run-time error. The Catch shows it and nothing is copied.
            Line1 = lstUnitsFromDB.Items.Item(0).ToString & vbTab & lstUnitsFromDB.Items.Item(0).FieldDescription.ToString
            Dim i As Integer
            For i = 1 To lstUnitsFromDB.Items.Count - 1
                Line1 = Line1 & vbCrLf & lstUnitsFromDB.Items.Item(i).ToString & vbTab & lstUnitsFromDB.Items.Item(i).FieldDescription.ToString
            Next i
            Clipboard.SetDataObject(Line1)
            InsertMessage(strMsg, False)
        Catch ExceptionError As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try


    End Sub


    ''' <summary>
    ''' Library counterpart of the units copy, with the same two-column, tab-separated layout and
    ''' its own option buttons.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_U_Library_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_U_Library.Click

        Try
            If lstUnitsFromLib.Items.Count = 0 Then Exit Sub
            Dim strMsg As String
            strMsg = ""
            If optShowMU_Lib.Checked = True Then
                strMsg = "Copy matched Units/Medium to system clipboard"
            End If
            If optShowAllU_Lib.Checked = True Then
                strMsg = "Copy all Units/Medium to system clipboard"
            End If
            If optShowUMU_Lib.Checked = True Then
                strMsg = "Copy unmatched Units/Medium to system clipboard"
            End If
            Dim Line1 As String
            Line1 = lstUnitsFromLib.Items.Item(0).ToString & vbTab & lstUnitsFromLib.Items.Item(0).FieldDescription.ToString
            Dim i As Integer
            For i = 1 To lstUnitsFromLib.Items.Count - 1
                Line1 = Line1 & vbCrLf & lstUnitsFromLib.Items.Item(i).ToString & vbTab & lstUnitsFromLib.Items.Item(i).FieldDescription.ToString
            Next i
            Clipboard.SetDataObject(Line1)
            InsertMessage(strMsg, False)
        Catch ExceptionError As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Copies the database qualifier list as item text, a tab, then FieldDescription, one item per
    ''' line.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_Q_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_Q.Click

        Try
            If lstQualifierFromDB.Items.Count = 0 Then Exit Sub
            Dim strMsg As String
            strMsg = ""
            If optShowMQ_DB.Checked = True Then
                strMsg = "Copy matched Qualifier/DL to system clipboard"
            End If
            If optShowAllQ_DB.Checked = True Then
                strMsg = "Copy all Qualifier/DL to system clipboard"
            End If
            If optShowUMQ_DB.Checked = True Then
                strMsg = "Copy unmatched Qualifier/DL to system clipboard"
            End If
            Dim Line1 As String
            Line1 = lstQualifierFromDB.Items.Item(0).ToString & vbTab & lstQualifierFromDB.Items.Item(0).FieldDescription.ToString
            Dim i As Integer
            For i = 1 To lstQualifierFromDB.Items.Count - 1
                Line1 = Line1 & vbCrLf & lstQualifierFromDB.Items.Item(i).ToString & vbTab & lstQualifierFromDB.Items.Item(i).FieldDescription.ToString
            Next i
            Clipboard.SetDataObject(Line1)
            InsertMessage(strMsg, False)
        Catch ExceptionError As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Copies every item of lstPresetQDL, not only the highlighted ones, though the log text always
    ''' says "selected". There are no view options here, so the message is fixed.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_Q_List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_Q_List.Click

        Try
            If lstPresetQDL.Items.Count = 0 Then Exit Sub
            Dim strMsg As String
            strMsg = "Copy selected Qualifier/DL to system clipboard"
            Dim Line1 As String
            Line1 = lstPresetQDL.Items.Item(0).ToString & vbTab & lstPresetQDL.Items.Item(0).FieldDescription.ToString
            Dim i As Integer
            For i = 1 To lstPresetQDL.Items.Count - 1
                Line1 = Line1 & vbCrLf & lstPresetQDL.Items.Item(i).ToString & vbTab & lstPresetQDL.Items.Item(i).FieldDescription.ToString
            Next i
            Clipboard.SetDataObject(Line1)
            InsertMessage(strMsg, False)
        Catch ExceptionError As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Library counterpart of the qualifier copy, with the same tab-separated layout.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_Q_Library_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_Q_Library.Click

        Try
            If lstQualifierFromLib.Items.Count = 0 Then Exit Sub
            Dim strMsg As String
            strMsg = ""
            If optShowMQ_Lib.Checked = True Then
                strMsg = "Copy matched Qualifier/DL to system clipboard"
            End If
            If optShowAllQ_Lib.Checked = True Then
                strMsg = "Copy all Qualifier/DL to system clipboard"
            End If
            If optShowUMQ_Lib.Checked = True Then
                strMsg = "Copy unmatched Qualifier/DL to system clipboard"
            End If
            Dim Line1 As String
            Line1 = lstQualifierFromLib.Items.Item(0).ToString & vbTab & lstQualifierFromLib.Items.Item(0).FieldDescription.ToString
            Dim i As Integer
            For i = 1 To lstQualifierFromLib.Items.Count - 1
                Line1 = Line1 & vbCrLf & lstQualifierFromLib.Items.Item(i).ToString & vbTab & lstQualifierFromLib.Items.Item(i).FieldDescription.ToString
            Next i
            Clipboard.SetDataObject(Line1)
            InsertMessage(strMsg, False)
        Catch ExceptionError As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try


    End Sub
    ''' <summary>
    ''' Copies the database parameter list with each item's CasNum as the second tab-separated
    ''' column.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_P_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_P.Click

        Try
            If lstParameterFromDB.Items.Count = 0 Then Exit Sub
            Dim strMsg As String
            strMsg = ""
            If optShowMP_DB.Checked = True Then
                strMsg = "Copy matched Parameters to system clipboard"
            End If
            If optShowAllP_DB.Checked = True Then
                strMsg = "Copy all Parameters to system clipboard"
            End If
            If optShowUMP_DB.Checked = True Then
                strMsg = "Copy unmatched Parameters to system clipboard"
            End If
            Dim Line1 As String
            ' The first row is built from the item's ToString and CasNum, both read by late
            ' binding.
            Line1 = lstParameterFromDB.Items.Item(0).ToString & vbTab & lstParameterFromDB.Items.Item(0).CasNum.ToString
            Dim i As Integer
            For i = 1 To lstParameterFromDB.Items.Count - 1
                Line1 = Line1 & vbCrLf & lstParameterFromDB.Items.Item(i).ParameterName.ToString & vbTab & lstParameterFromDB.Items.Item(i).CasNum.ToString
            Next i
            Clipboard.SetDataObject(Line1)
            InsertMessage(strMsg, False)
        Catch ExceptionError As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Library counterpart of the parameter copy. Every row, including the first, uses the item's
    ''' ToString, a tab, then CasNum.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_P_Library_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_P_Library.Click

        Try
            If lstParameterFromLib.Items.Count = 0 Then Exit Sub
            Dim strMsg As String
            strMsg = ""
            If optShowMP_Lib.Checked = True Then
                strMsg = "Copy matched Parameters to system clipboard"
            End If
            If optShowALLP_Lib.Checked = True Then
                strMsg = "Copy all Parameters to system clipboard"
            End If
            If optShowUMP_Lib.Checked = True Then
                strMsg = "Copy unmatched Parameters to system clipboard"
            End If
            Dim Line1 As String
            Line1 = lstParameterFromLib.Items.Item(0).ToString & vbTab & lstParameterFromLib.Items.Item(0).CasNum.ToString
            Dim i As Integer
            For i = 1 To lstParameterFromLib.Items.Count - 1
                Line1 = Line1 & vbCrLf & lstParameterFromLib.Items.Item(i).ToString & vbTab & lstParameterFromLib.Items.Item(i).CasNum.ToString
            Next i
            Clipboard.SetDataObject(Line1)
            InsertMessage(strMsg, False)
        Catch ExceptionError As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

End Class

' Cleans values of one text field in the input table and handles the form's label double-clicks
' and label context menus. The two cleanup handlers first scan the values shown in
' lstAllValuesFromDB to find the largest number of characters any single value needs removed. They
' then run one UPDATE that strips a single character per row that many times. Afterwards they flag
' the affected tabs "Need Refresh" and call ForceRefreshWhenDatabaseChanged. The other handlers
' reset rename label and textbox pairs, keep only the first contiguous block of a list selection,
' and enable or disable file menu items depending on whether a label's text names an existing
' file. Option Compare Text makes every string "=" and "<>" here case-insensitive, including the
' field-name checks against reserved and logic field names.
Option Compare Text

Imports EpiInfo.Plugin
Imports System.Threading
Imports Microsoft.Office.Interop
Imports System.IO


Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes leading and trailing spaces from the selected text field across the whole table.
    ''' Both guards run before the Try, so they exit without touching the cursor.
    ''' </summary>
    Private Sub cmnuTruncate_Field_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuTruncate_Field.Click
        If cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim strActualFieldName As String = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString

        If cboSelectedFieldFromDB.SelectedItem.FieldDataFormat.ToLower <> "system.string" Then
            MessageBox.Show("This feature is only available to Text field. Selected field type: " & cboSelectedFieldFromDB.SelectedItem.FieldDataFormat, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            Dim sUpdateQ As String
            Dim iCounter As Integer = 0
            Dim iChangedCounter As Integer = 0
            Dim iMaxNumLeadingSpaces As Integer = 0
            Dim iMaxNumTrailingSpaces As Integer = 0
            Dim iLeadingSpacesCounter As Integer = 0
            Dim iTrailingSpacesCounter As Integer = 0
            Dim strFieldValue As String = ""
            Dim strFieldValue_temp As String = ""

            ' The scan reads the list box values, not the table, so the number of passes depends
            ' on what the list currently shows. For example, values "  ab " and " c" give 2 values
            ' with a leading space (max 2) and 1 value with a trailing space (max 1).
            For iCounter = 0 To lstAllValuesFromDB.Items.Count - 1
                strFieldValue = lstAllValuesFromDB.Items(iCounter).ToString
                If Len(strFieldValue) > 0 Then
                    'check for leading spaces
                    If Mid(strFieldValue, 1, 1) = " " Then
                        iLeadingSpacesCounter = iLeadingSpacesCounter + 1
                    End If
                    '' check for trailing spaces
                    If Mid(strFieldValue, Len(strFieldValue), 1) = " " Then
                        iTrailingSpacesCounter = iTrailingSpacesCounter + 1
                    End If
                    ' iChangedCounter is reused here as a per-value run counter and is reset
                    ' before each direction is measured.
                    iChangedCounter = 0
                    strFieldValue_temp = strFieldValue
                    ''look for leading space
                    While Mid(strFieldValue_temp, 1, 1) = " "
                        iChangedCounter = iChangedCounter + 1
                        If iChangedCounter > iMaxNumLeadingSpaces Then
                            iMaxNumLeadingSpaces = iChangedCounter
                        End If

                        strFieldValue_temp = Mid(strFieldValue_temp, 2)
                    End While

                    iChangedCounter = 0
                    strFieldValue_temp = strFieldValue
                    ''look for trailing space
                    While Len(strFieldValue_temp) > 0 AndAlso Mid(strFieldValue_temp, Len(strFieldValue_temp), 1) = " "
                        iChangedCounter = iChangedCounter + 1
                        If iChangedCounter > iMaxNumTrailingSpaces Then
                            iMaxNumTrailingSpaces = iChangedCounter
                        End If

                        strFieldValue_temp = Mid(strFieldValue_temp, 1, Len(strFieldValue_temp) - 1)

                    End While


                End If
            Next iCounter

            ' Exit Sub inside the Try still runs the Finally block, which resets the cursor.
            If iLeadingSpacesCounter = 0 AndAlso iTrailingSpacesCounter = 0 Then
                MessageBox.Show("No need to perform the action.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim bUpdateSuccessful As Boolean = False
            ' From here iChangedCounter counts successful query runs across both UPDATE loops. In
            ' the example above, 2 leading passes plus 1 trailing pass log "3 times".
            iChangedCounter = 0
            If iLeadingSpacesCounter > 0 Then
                ' Each run removes one leading space from every row that still starts with a
                ' space. Rows whose leading spaces are already gone no longer match the WHERE
                ' clause, so running it iMaxNumLeadingSpaces times clears the deepest value
                ' without over-trimming others.
                sUpdateQ = "UPDATE [" & InputDataTableName & "] " & _
               "SET [" & strActualFieldName & "] = Mid([" & strActualFieldName & "],2) " & _
               "WHERE [" & strActualFieldName & "] <> '' " & _
               "AND NOT([" & strActualFieldName & "] IS NULL) " & _
               "AND Mid([" & strActualFieldName & "],1,1)=' '"
                ' The query is handed to TableAndFieldNameHandler once with the dataset's
                ' connection type, and the same text is then executed on every pass.
                g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, sUpdateQ)

                Me.Cursor = Cursors.WaitCursor
                For iCounter = 0 To iMaxNumLeadingSpaces - 1

                    ' A failed run does not stop the loop; it is simply not counted, and the next
                    ' pass is still attempted.
                    If RunQueryGeneral(sUpdateQ, SelectedDataset.ConnectionString, "") Then
                        iChangedCounter = iChangedCounter + 1
                        bUpdateSuccessful = True
                        Threading.Thread.Sleep(500)
                    End If
                Next iCounter

            End If

            If iTrailingSpacesCounter > 0 Then

                ' The trailing pass only matches values longer than one character, so a value that
                ' is a single space is left as is. Each run drops one trailing space per matching
                ' row.
                sUpdateQ = "UPDATE [" & InputDataTableName & "] " & _
                "SET [" & strActualFieldName & "] = Mid([" & strActualFieldName & "],1,Len([" & strActualFieldName & "])-1) " & _
                " WHERE [" & strActualFieldName & "] <> '' " & _
                "AND NOT([" & strActualFieldName & "] IS NULL) " & _
                "AND LEN([" & strActualFieldName & "])>1 " & _
                "AND Mid([" & strActualFieldName & "],Len([" & strActualFieldName & "]), 1)=' '"


                g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, sUpdateQ)

                Me.Cursor = Cursors.WaitCursor
                For iCounter = 0 To iMaxNumTrailingSpaces - 1
                    If RunQueryGeneral(sUpdateQ, SelectedDataset.ConnectionString, "") Then
                        iChangedCounter = iChangedCounter + 1
                        bUpdateSuccessful = True
                        Threading.Thread.Sleep(500)
                    End If
                Next iCounter

            End If
            'NOW< NEED TO REFRESH EXISTING VALUE, SO RUN SEARCH

            If bUpdateSuccessful Then
                ' The Parameter, Location and Date tabs are flagged only when the edited field is
                ' their reserved or logic field. The qualifier, unit, result and data checker tabs
                ' below are always flagged.
                If strActualFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) OrElse strActualFieldName = strLogicField_Parameter Then
                    tabParameter.Tag = "Need Refresh"
                End If

                If strActualFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) OrElse strActualFieldName = strLogicField_Location Then
                    tabLocation.Tag = "Need Refresh"
                End If

                If strActualFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) OrElse strActualFieldName = strLogicField_SampleDate Then
                    tabDate.Tag = "Need Refresh"
                End If

                tabQualifier.Tag = "Need Refresh"
                tabUnit.Tag = "Need Refresh"
                tabResult.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()

                rtfLog.Text = rtfLog.Text & vbNewLine & " Field [" & strActualFieldName & "] value truncated:  " & CStr(iChangedCounter) & " times."
                InsertMessage(" - Field [" & strActualFieldName & "] value truncated:  " & CStr(iChangedCounter) & " times.", False)

            End If
        Catch ex As Exception
            ' The VB Err object carries the caught exception's message and number, which are shown
            ' and logged as an error.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            ' Restores the cursor on every path through the Try, including the early "No need"
            ' exit and exceptions.
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Removes line-feed characters (Chr(10)) from the selected text field in every table row. It
    ''' follows the same scan, repeat-UPDATE and refresh pattern as the truncate handler.
    ''' </summary>
    Private Sub cmnuRemoveHiddenChars_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRemoveHiddenChars.Click
        Try
            Dim sUpdateQ As String

            ' Connection type indexes above 1 are refused before any other check, because the
            ' UPDATE below uses Access SQL functions.
            If SelectedDataset.ConnectionTypeIndex > 1 Then
                MessageBox.Show("Only works on Access database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' The list selection is saved so it can be restored after the refresh at the end.
            Dim iOriginalSelected As Integer = lstAllValuesFromDB.SelectedIndex
            Dim strActualFieldName As String = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString

            If cboSelectedFieldFromDB.SelectedItem.FieldDataFormat.ToLower <> "system.string" Then
                MessageBox.Show("This feature is only available to Text field. Selected field type: " & cboSelectedFieldFromDB.SelectedItem.FieldDataFormat, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim iItemCounter As Integer = 0
            Dim iMaxNumHiddenChar As Integer = 0
            Dim strFieldValue As String = ""
            Dim strFieldValue_temp As String = ""
            For iItemCounter = 0 To lstAllValuesFromDB.Items.Count - 1
                strFieldValue = lstAllValuesFromDB.Items(iItemCounter).ToString
                ' The number of line feeds in a value is its length drop after removing them. For
                ' example, "a" & vbLf & "b" & vbLf has length 4, becomes "ab" with length 2, and
                ' gives 2, so the maximum over all values sets the pass count.
                strFieldValue_temp = strFieldValue.Replace(vbLf, "")
                If Len(strFieldValue_temp) < Len(strFieldValue) Then
                    If iMaxNumHiddenChar < Len(strFieldValue) - Len(strFieldValue_temp) Then
                        iMaxNumHiddenChar = Len(strFieldValue) - Len(strFieldValue_temp)
                    End If
                End If
            Next iItemCounter

            If iMaxNumHiddenChar = 0 Then
                MessageBox.Show("No need to perform the action.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Each run cuts out only the first Chr(10) in each matching row: the text before it is
            ' joined to the text after it. Rows with no line feed left fail the WHERE clause, so
            ' iMaxNumHiddenChar passes remove every line feed.
            sUpdateQ = "UPDATE [" & InputDataTableName & "] " & _
            "SET [" & strActualFieldName & "] = MID([" & strActualFieldName & "], 1, instr([" & strActualFieldName & "], Chr(10)) -1 ) & " & _
            " MID([" & strActualFieldName & "], instr([" & strActualFieldName & "], Chr(10)) + 1 ) " & _
            " WHERE (InStr([" & strActualFieldName & "],Chr(10))> 0) "
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, sUpdateQ)

            Me.Cursor = Cursors.WaitCursor
            Dim bUpdateSuccessful As Boolean = False
            ' Unlike the truncate handler, successful runs are not counted here; only whether at
            ' least one run succeeded is recorded.
            For iItemCounter = 0 To iMaxNumHiddenChar - 1
                If RunQueryGeneral(sUpdateQ, SelectedDataset.ConnectionString, "") Then
                    bUpdateSuccessful = True
                    Threading.Thread.Sleep(500)
                End If
            Next iItemCounter
            'NOW< NEED TO REFRESH EXISTING VALUE, SO RUN SEARCH
            If bUpdateSuccessful Then
                If strActualFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) OrElse strActualFieldName = strLogicField_Parameter Then
                    tabParameter.Tag = "Need Refresh"
                End If

                If strActualFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) OrElse strActualFieldName = strLogicField_Location Then
                    tabLocation.Tag = "Need Refresh"
                End If

                If strActualFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) OrElse strActualFieldName = strLogicField_SampleDate Then
                    tabDate.Tag = "Need Refresh"
                End If

                tabQualifier.Tag = "Need Refresh"
                tabUnit.Tag = "Need Refresh"
                tabResult.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()

                rtfLog.Text = rtfLog.Text & vbNewLine & " Field [" & strActualFieldName & "] value was normalized by removing hidden character ASCII(10)."
                InsertMessage(" - Field [" & strActualFieldName & "] value was normalized by removing hidden character ASCII(10).", False)
                ' Reselects the list index saved before the update, after the refresh calls above.
                lstAllValuesFromDB.SelectedIndex = iOriginalSelected
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Double-clicking a renaming caption clears its From label and To textbox and removes any
    ''' error icon on the From label.
    ''' </summary>
    Private Sub lblRenaming_DC_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRenaming_DC.DoubleClick
        ClearValueLableAndTextbox(lblSelectedValueFrom, txtSelectedValueTo)
        ErrorProvider1.SetError(lblSelectedValueFrom, "")
    End Sub

    Private Sub lblRenaming_P_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRenaming_P.DoubleClick
        ClearValueLableAndTextbox(lblSelectedParameterFrom, txtSelectedParameterTo)
        ErrorProvider1.SetError(lblSelectedParameterFrom, "")
    End Sub

    Private Sub lblRenaming_L_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRenaming_L.DoubleClick
        ClearValueLableAndTextbox(lblSelectedLocationFrom, txtSelectedLocationTo)
        ErrorProvider1.SetError(lblSelectedLocationFrom, "")
    End Sub

    Private Sub lblRenaming_D_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRenaming_D.DoubleClick
        ClearValueLableAndTextbox(lblSelectSampleDateFrom, txtSelectSampleDateTo)
        ErrorProvider1.SetError(lblSelectSampleDateFrom, "")
    End Sub

    Private Sub lblRenaming_Q_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRenaming_Q.DoubleClick
        ClearValueLableAndTextbox(lblSelectedQualifierFrom, txtSelectedQualifierTo)
        ErrorProvider1.SetError(lblSelectedQualifierFrom, "")
    End Sub

    ''' <summary>
    ''' The unit caption clears both the unit and medium pairs, but only the unit label's error is
    ''' cleared.
    ''' </summary>
    Private Sub lblRenaming_U_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRenaming_U.DoubleClick
        ClearValueLableAndTextbox(lblSelectedUnitFrom, txtSelectedUnitTo)
        ClearValueLableAndTextbox(lblSelectedMediumFrom, txtSelectedMediumTo)
        ErrorProvider1.SetError(lblSelectedUnitFrom, "")
    End Sub

    ''' <summary>
    ''' The label's current text is moved into its Tag before the label is blanked, so the last
    ''' shown value remains available from Tag.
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

    ''' <summary>
    ''' Clears all seven From/To pairs. Error icons are cleared on six labels; the medium label gets
    ''' none.
    ''' </summary>
    Private Sub ClearAllValueLableAndTextbox()
        ClearValueLableAndTextbox(lblSelectedValueFrom, txtSelectedValueTo)
        ClearValueLableAndTextbox(lblSelectedParameterFrom, txtSelectedParameterTo)
        ClearValueLableAndTextbox(lblSelectedLocationFrom, txtSelectedLocationTo)
        ClearValueLableAndTextbox(lblSelectSampleDateFrom, txtSelectSampleDateTo)
        ClearValueLableAndTextbox(lblSelectedQualifierFrom, txtSelectedQualifierTo)
        ClearValueLableAndTextbox(lblSelectedUnitFrom, txtSelectedUnitTo)
        ClearValueLableAndTextbox(lblSelectedMediumFrom, txtSelectedMediumTo)

        ErrorProvider1.SetError(lblSelectedValueFrom, "")
        ErrorProvider1.SetError(lblSelectedParameterFrom, "")
        ErrorProvider1.SetError(lblSelectedLocationFrom, "")
        ErrorProvider1.SetError(lblSelectSampleDateFrom, "")
        ErrorProvider1.SetError(lblSelectedQualifierFrom, "")
        ErrorProvider1.SetError(lblSelectedUnitFrom, "")

    End Sub

    ''' <summary>
    ''' Resets both field combo boxes to no selection and empties the value list. The truncate and
    ''' line-feed handlers then refuse to run until a field is picked again.
    ''' </summary>
    Private Sub lblUpdateFieldCombox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpdateFieldCombox.DoubleClick
        cboSelectedFieldFromDB.SelectedIndex = -1
        lstAllValuesFromDB.Items.Clear()
        cboSelectedFieldFromDB2.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Resets the filter choice to the first entry in cboFilters.
    ''' </summary>
    Private Sub lblFilterCombox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFilterCombox.DoubleClick
        cboFilters.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Keeps only the first contiguous run of selected items and deselects every later selected
    ''' item. For example, a selection of indexes 2, 3 and 5 keeps 2 and 3, deselects 5, and logs 1
    ''' de-selected item.
    ''' </summary>
    Private Sub MakeMultipleSelectionAsSingleGroup(ByRef lstGivenListBox As ListBox, ByVal strGivenItemName As String)
        Try
            ' Nothing is done when there is no selection or the list has at most one item.
            If lstGivenListBox.SelectedIndex = -1 OrElse lstGivenListBox.Items.Count <= 1 Then
                Exit Sub
            End If
            If lstGivenListBox.SelectedItems.Count < 1 Then
                Exit Sub
            End If

            Dim iCounter As Integer
            Dim iStartingIndex As Integer = 0
            Dim iDeSelectItemCounter As Integer = 0
            Dim bStarted As Boolean = False
            Dim bChangeMade As Boolean = False
            Dim bFoundUnSelected As Boolean = False

            For iCounter = 0 To lstGivenListBox.Items.Count - 1
                If lstGivenListBox.GetSelected(iCounter) Then
                    ' Until the first unselected item after the run is seen, each selected index
                    ' moves iStartingIndex forward. Items in the first run therefore always
                    ' satisfy iStartingIndex = iCounter and stay selected.
                    If Not bFoundUnSelected Then
                        iStartingIndex = iCounter
                    End If
                    bStarted = True
                Else
                    If bStarted Then
                        bFoundUnSelected = True
                    End If
                End If

                If bStarted Then
                    ' Once an unselected gap has been found, iStartingIndex stays at the run's
                    ' last index, so any later selected item is greater and gets deselected.
                    If iStartingIndex < iCounter AndAlso lstGivenListBox.GetSelected(iCounter) Then
                        bChangeMade = True
                        lstGivenListBox.SetSelected(iCounter, False)
                        iDeSelectItemCounter = iDeSelectItemCounter + 1
                    End If
                End If


            Next iCounter

            ' A message is logged only if at least one item was deselected.
            If bChangeMade Then
                InsertMessage("Multiple selection is grouped on listbox " & strGivenItemName & " and " & CStr(iDeSelectItemCounter) & " selected items are de-selected.", False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Before the sample date menu shows, the date list's selection is reduced to one contiguous
    ''' block. Any exception from that is discarded so the menu still appears.
    ''' </summary>
    Private Sub ctxShowMoreActions_Date_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreActions_Date.Popup
        Try
            MakeMultipleSelectionAsSingleGroup(lstSampleDateFromDB, "SampleDate")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' One handler serves five path labels. sender is late-bound, and the label's text is used as a
    ''' file path.
    ''' </summary>
    Private Sub libraryLabel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPath_L.DoubleClick, lblPath_P.DoubleClick, lblVVLTemplatePath.DoubleClick, _
    lblVVL_Qualifier.DoubleClick, lblVVL_Unit.DoubleClick

        Try
            If Len(sender.Text) = 0 Then
                Exit Sub
            End If
            Dim strFilePath As String = sender.Text
            ' Only an existing file is started, through the shell's default program for its type.
            ' Text that is not an existing file does nothing.
            If File.Exists(strFilePath) Then
                Process.Start(strFilePath)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ctxLabel_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxLabel.Opening
        Try
            ' SourceControl is read late-bound from the menu. If the menu opens over a non-Label
            ' control, the conversion fails and the error box is shown.
            Dim ctlCurrentLable As Label = sender.SourceControl
            Dim strFilePath As String = ctlCurrentLable.Text.ToString
            ' Empty text, or text whose first eight characters read "selected" in any case, is
            ' treated as having no file. The file items are disabled and ctxLabel.Tag is left
            ' unchanged.
            If Len(strFilePath) = 0 OrElse Mid(strFilePath, 1, 8).ToLower = "selected" Then
                TurnOffLabelMenus()
                Exit Sub
            End If

            ' If a path is given but the file is missing, the menu items are disabled and
            ' ctxLabel.Tag is cleared.
            If File.Exists(strFilePath) Then
                ' The menu items are enabled only when the file exists, and ctxLabel.Tag then
                ' holds the full path.
                TurnOnLabelMenus()
                ctxLabel.Tag = strFilePath
                Exit Sub
            Else
                TurnOffLabelMenus()
                ctxLabel.Tag = ""
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ctxLabelSimple_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxLabelSimple.Opening
        Try
            ' Like ctxLabel, the source control is read late-bound and must be a Label. This menu
            ' never toggles the file menu items.
            Dim ctlCurrentLable As Label = sender.SourceControl
            Dim strFilePath As String = ctlCurrentLable.Text.ToString
            ' An empty label cancels the menu. Otherwise the menu opens, and Tag holds the path
            ' when the file exists and is cleared when it is missing.
            If Len(strFilePath) = 0 Then
                e.Cancel = True
                Exit Sub
            End If

            If File.Exists(strFilePath) Then

                ctxLabelSimple.Tag = strFilePath
                Exit Sub
            Else
                ctxLabelSimple.Tag = ""
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Disables the three file menu items together; ctxLabel_Opening calls this for empty,
    ''' placeholder or missing paths.
    ''' </summary>
    Private Sub TurnOffLabelMenus()
        cmnuEditFile.Enabled = False
        cmnuOpenFile.Enabled = False
        cmnuOpenFolder.Enabled = False
    End Sub

    ''' <summary>
    ''' Enables the same three items together; ctxLabel_Opening calls this only after File.Exists
    ''' succeeds.
    ''' </summary>
    Private Sub TurnOnLabelMenus()
        cmnuEditFile.Enabled = True
        cmnuOpenFile.Enabled = True
        cmnuOpenFolder.Enabled = True
    End Sub
End Class

Imports Obviro
Imports EltaTix
Imports System.Data.OleDb
Imports System.Collections.ArrayList
Imports ValiTest
Imports System.IO
Imports ADODB

Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form



    '////////////////////////////////////////////////////////////////////////////
    ' ValiTest_Actions (for File/Database Data Scan - Actions)
    ' Description: Data Forensics component
    '/////////////////////////////////////////////////////////////////////////



    Private Sub btnRenameFieldValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRenameFieldValue.Click
        ' The rename needs a field to be chosen, because its name goes into both the SET and WHERE
        ' clauses built below.
        If cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Items in this combo are the field-list entries added by PopulateDataCheckerTab, so their
        ' FieldValidValue holds the field name rather than a data value.
        Dim strFieldValidValue As String = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString
        ' The old value is the label filled when an entry in lstAllValuesFromDB is selected; the
        ' new value is whatever is typed in, or copied into, txtSelectedValueTo.
        Dim strOldWord As String = lblSelectedValueFrom.Text
        Dim strNewWord As String = txtSelectedValueTo.Text

        Dim strSourceTable As String
        Dim strWhere As String
        Dim strSQL As String
        Dim strSetValues As String
        Dim intKey As Integer
        Dim strFinalSQL As String
        Dim blnFindSpecialCharactor As Boolean

        Try
            strSourceTable = InputDataTableName
            strWhere = ""
            strSQL = ""
            ' it should not care if table has header ot not]
            If objValiTestActions.ValiTest_GetSQL_InConditionPhase(CType(cboSelectedFieldFromDB.SelectedItem, clsValidValueList), strOldWord, strWhere, SelectedDataset.ConnectionTypeIndex) = False Then Return
            ' The WHERE clause has already been built from the old value; a False result aborts
            ' before anything is confirmed or executed. The flag is set True only in the branch
            ' for a new value that has no "[".
            blnFindSpecialCharactor = False
            ' A new value containing "[" (for example "A[B]") is passed to the WithAdditionField
            ' helper, which gets no connection type. Any other value goes to the
            ' WithoutAdditionField helper, which does. Either helper returning False ends the
            ' click with no update.
            If InStr(strNewWord, "[", CompareMethod.Text) > 0 Then
                If objValiTestActions.ValiTest_GetSQL_InValuePhase_WithAdditionField(CType(cboSelectedFieldFromDB.SelectedItem, clsValidValueList), strNewWord, strSQL) = False Then
                    Return
                End If
                strSetValues = strSQL
            Else
                blnFindSpecialCharactor = True
                If objValiTestActions.ValiTest_GetSQL_InValuePhase_WithoutAdditionField(CType(cboSelectedFieldFromDB.SelectedItem, clsValidValueList), strNewWord, strSQL, SelectedDataset.ConnectionTypeIndex) = False Then
                    Return
                End If
                strSetValues = strSQL
            End If

            ' Answering No returns before the UPDATE is assembled, so the database is untouched.
            If MessageBox.Show("Change all values in field [" + _
                                  strFieldValidValue + "] from  " + vbCrLf + _
                                  strOldWord + "  to  " + vbCrLf + _
                                  strNewWord + "  ?", _
                                  g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return

            ' With table T, SET text S and WHERE text W, the statement is "Update [T] SET S WHERE
            ' W". It is then handed, with the connection type, to the date/time handler and then
            ' to the name handler before it runs.
            strFinalSQL = "Update [" + strSourceTable + "] SET " + strSetValues + " WHERE " + strWhere

            'check date/time format and then convert to Access correct format
            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strFinalSQL)
            'check table and Field names (replace space with _x0020_)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strFinalSQL)

            ' The Finally block restores the default cursor on every exit, including the Returns
            ' inside the Try.
            Cursor = Cursors.WaitCursor

            ' On success, both tab Tags are set to "Need Refresh", a database-changed refresh is
            ' forced, and the change is recorded and logged. A False result just returns with
            ' nothing logged here.
            If RunQueryGeneral(strFinalSQL, SelectedDataset.ConnectionString) = True Then
                tabDataChecker.Tag = "Need Refresh"
                tabQuery.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()
                blnUserMadeChanges = True
                Me.InsertMessage(" - Field [" + strFieldValidValue + "] value changed:  " + strOldWord + "  to  " + strNewWord, False)

                'Refresh the DB value listbox
                If blnFindSpecialCharactor = True Then
                    ' Selects the first list entry whose value equals the new word. This raises
                    ' lstAllValuesFromDB_SelectedIndexChanged, which loads that value into the
                    ' label and text box. If nothing matches, the selection is left as it is.
                    For intKey = 0 To lstAllValuesFromDB.Items.Count - 1
                        If lstAllValuesFromDB.Items(intKey).FieldValidValue = strNewWord Then
                            lstAllValuesFromDB.SelectedIndex = intKey
                            Exit For
                        End If
                    Next
                End If
            Else
                Return
            End If
        Catch ex As Exception
            ' Failures are reported through InsertMessage with the error flag set, not in a dialog
            ' box.
            InsertMessage(Err.Description, True)
            Return
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOpenVVLTemplateFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenVVLTemplateFile.Click
        Try
            ' The dialog starts in the folder from g_objAiFolder.SelectFolder and offers XML
            ' templates first. FileName is cleared so no previous name is preselected.
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a Meta Valid Value List template or a Valid Value List template"
                .Filter = "VVL Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Cancel, or any result other than OK, leaves the current template loaded.
            If OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Return
            If Not System.IO.File.Exists(OpenFileDialog1.FileName) Then
                MessageBox.Show("Invalid file path: " + vbCrLf + OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' Reopening the path already shown in the label (compared ignoring case) is skipped,
            ' so the same template is not reloaded.
            If lblVVLTemplatePath.Text.ToUpper = OpenFileDialog1.FileName.ToUpper Then Return

            ' The working directory is updated from the chosen file before the template is loaded
            ' and the UI refreshed.
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            OpenFileAndRefreshUI_VVL(OpenFileDialog1.FileName)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both list boxes, so sender is used late-bound. On a right click, the item under
    ''' the pointer is selected so later actions apply to it. A click below the last item gives -1
    ''' from IndexFromPoint, so the last item is selected instead. Errors are ignored.
    ''' </summary>
    Private Sub lstAllValuesFromDB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFieldValueFromVVLLib.MouseDown, lstAllValuesFromDB.MouseDown
        Try
            sender.Focus()

            If e.Button = MouseButtons.Right Then
                sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
                If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                    sender.SelectedIndex = sender.Items.Count - 1
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Before the label is overwritten, its old text is kept in the label's Tag;
    ''' lblSelectedValueFrom_DoubleClick swaps back to it.
    ''' </summary>
    Private Sub lstAllValuesFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllValuesFromDB.SelectedIndexChanged
        Try
            If lstAllValuesFromDB.SelectedIndex <> -1 Then
                lblSelectedValueFrom.Tag = lblSelectedValueFrom.Text
                lblSelectedValueFrom.Text = lstAllValuesFromDB.SelectedItem.FieldValidValue
                txtSelectedValueTo.Text = lstAllValuesFromDB.SelectedItem.FieldValidValue
                ErrorProvider1.SetError(lblSelectedValueFrom, "")
                Dim strErrorMessage As String
                strErrorMessage = ""
                ' Catches invisible data problems. A trailing space and an embedded line feed each
                ' add a warning. When both appear, the two warnings are joined with a line break.
                ' Setting an empty message clears the error icon.
                If Microsoft.VisualBasic.Right(lblSelectedValueFrom.Text, 1) = " " Then strErrorMessage = "There is a hidden empty space at the end of the string."
                If InStr(lblSelectedValueFrom.Text, vbLf, CompareMethod.Text) > 0 Then
                    If Len(strErrorMessage) = 0 Then
                        strErrorMessage = "There is a hidden character (ascii value = 10, new line ) in the selected value: " & lblSelectedValueFrom.Text
                    Else
                        strErrorMessage = strErrorMessage & vbCrLf & "There is a hidden character (ascii value = 10, new line ) in the selected value: " & lblSelectedValueFrom.Text
                    End If
                End If
                ErrorProvider1.SetError(lblSelectedValueFrom, strErrorMessage)

                ' Len is used as a condition here, so any non-zero description length counts as
                ' True.
                If Len(lstAllValuesFromDB.SelectedItem.FieldDescription) Then
                    ToolTip1.SetToolTip(lstAllValuesFromDB, "Field Description: " & lstAllValuesFromDB.SelectedItem.FieldDescription)
                Else
                    ToolTip1.SetToolTip(lstAllValuesFromDB, "Unique value from table [" & Me.InputDataTableName & "]")
                End If

            Else
                ToolTip1.SetToolTip(lstAllValuesFromDB, "Unique value from table [" & Me.InputDataTableName & "]")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the label's Text and Tag, using txtSelectedValueTo.Tag as a temporary. For example,
    ''' Text "B" and Tag "A" become Text "A" and Tag "B". Only the trailing-space check is repeated
    ''' afterwards; the line-feed check is not.
    ''' </summary>
    Private Sub lblSelectedValueFrom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSelectedValueFrom.DoubleClick
        Try
            txtSelectedValueTo.Tag = lblSelectedValueFrom.Text
            lblSelectedValueFrom.Text = lblSelectedValueFrom.Tag
            lblSelectedValueFrom.Tag = txtSelectedValueTo.Tag
            ErrorProvider1.SetError(lblSelectedValueFrom, "")
            If Microsoft.VisualBasic.Right(lblSelectedValueFrom.Text, 1) = " " Then ErrorProvider1.SetError(lblSelectedValueFrom, "There is a hidden empty space at the end of the string.")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Choosing a template value fills only the new-value box; the old value in the label stays as
    ''' it was.
    ''' </summary>
    Private Sub lstFieldValueFromVVLLib_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFieldValueFromVVLLib.SelectedIndexChanged
        Try
            If lstFieldValueFromVVLLib.SelectedIndex <> -1 Then
                If Len(lstFieldValueFromVVLLib.SelectedItem.FieldDescription) Then
                    ToolTip1.SetToolTip(lstFieldValueFromVVLLib, "Field Description: " & lstFieldValueFromVVLLib.SelectedItem.FieldDescription)
                Else
                    ToolTip1.SetToolTip(lstFieldValueFromVVLLib, "Valid Value List from template")
                End If
                txtSelectedValueTo.Text = lstFieldValueFromVVLLib.SelectedItem.FieldValidValue
            Else
                ToolTip1.SetToolTip(lstFieldValueFromVVLLib, "Valid Value List from template")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboSelectedFieldFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelectedFieldFromDB.SelectedIndexChanged
        ' blnStartReact blocks refreshes while the combos are being filled. When it is set,
        ' passing False reloads the template values only if none are loaded yet.
        If blnStartReact = False Then Return
        RefreshDataCheckerTab(False)
    End Sub

    ''' <summary>
    ''' Clearing the template field selection empties both the template value list and its list box,
    ''' so no stale values stay on show.
    ''' </summary>
    Private Sub cboFieldNameFromLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldNameFromLib.SelectedIndexChanged
        Try
            If blnStartReact = False Then Return
            If cboFieldNameFromLib.SelectedIndex = -1 Then
                aFieldValueVVLFromLib.Clear()
                lstFieldValueFromVVLLib.Items.Clear()
                Return
            End If

            ' The selected entry is used late-bound for its TableName, FieldName and FieldValue
            ' members.
            Dim strTableName As String = cboFieldNameFromLib.SelectedItem.TableName.ToString
            Dim strFieldName As String
            Dim strFieldValue As String
            strFieldName = cboFieldNameFromLib.SelectedItem.FieldName.ToString
            strFieldValue = cboFieldNameFromLib.SelectedItem.FieldValue.ToString

            If Len(strFieldValue) > 0 Then
                ToolTip1.SetToolTip(cboFieldNameFromLib, "Valid value list template for field [" & strFieldName & "]: " & strFieldValue)
            Else
                ToolTip1.SetToolTip(cboFieldNameFromLib, "Valid value list template for field [" & strFieldName & "] is empty")
            End If

            ' Here the entry's FieldValue is always the template source passed on, whereas
            ' RefreshDataCheckerTab passes the template path when the template is not opened as a
            ' meta template.
            If PopulateVVLArrayListFromLib(strFieldValue, strTableName, strFieldName) = False Then
                aFieldValueVVLFromLib.Clear()
            End If

            ' Matches are marked before either list is redrawn, so both lists show the current
            ' match state.
            MarkMatchedFieldValue()
            Me.ShowVVLsFromLib()
            Me.ShowVVLsFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty field list returns at once and leaves the combos as they were. Otherwise all ten
    ''' combos are cleared and refilled with the same field entry objects. The entry whose name
    ''' equals astrReservedFieldTranslated_tData(0), ignoring case, is skipped.
    ''' </summary>
    Private Sub PopulateDataCheckerTab()
        If aFiledNamesListFromDB.Count = 0 Then Return
        Dim intLoop As Integer
        Try
            Me.cboSelectedFieldFromDB.Items.Clear()
            Me.cboSelectedFieldFromDB2.Items.Clear()

            Me.cboFFFieldName1.Items.Clear()
            Me.cboFFFieldName2.Items.Clear()
            Me.cboFFFieldName3.Items.Clear()
            Me.cboFFFieldName4.Items.Clear()

            Me.cboSortItem1.Items.Clear()
            Me.cboSortItem2.Items.Clear()
            Me.cboSortItem3.Items.Clear()
            Me.cboSortItem4.Items.Clear()


            For intLoop = 0 To aFiledNamesListFromDB.Count - 1
                If aFiledNamesListFromDB.Item(intLoop).FieldValidValue.ToUpper <> astrReservedFieldTranslated_tData(0).ToUpper Then
                    Me.cboSelectedFieldFromDB.Items.Add(aFiledNamesListFromDB.Item(intLoop))
                    Me.cboSelectedFieldFromDB2.Items.Add(aFiledNamesListFromDB.Item(intLoop))


                    Me.cboFFFieldName1.Items.Add(aFiledNamesListFromDB.Item(intLoop))
                    Me.cboFFFieldName2.Items.Add(aFiledNamesListFromDB.Item(intLoop))
                    Me.cboFFFieldName3.Items.Add(aFiledNamesListFromDB.Item(intLoop))
                    Me.cboFFFieldName4.Items.Add(aFiledNamesListFromDB.Item(intLoop))

                    Me.cboSortItem1.Items.Add(aFiledNamesListFromDB.Item(intLoop))
                    Me.cboSortItem2.Items.Add(aFiledNamesListFromDB.Item(intLoop))
                    Me.cboSortItem3.Items.Add(aFiledNamesListFromDB.Item(intLoop))
                    Me.cboSortItem4.Items.Add(aFiledNamesListFromDB.Item(intLoop))

                End If
            Next


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Compares names ignoring case. If the comparison throws, for example on a missing array or
    ''' name, the function returns False.
    ''' </summary>
    Private Function InReservedFields(ByVal strGivenName As String) As Boolean
        Dim intloop As Integer
        Try
            For intloop = 0 To aReservedField.Length - 1
                If aReservedField(intloop).ToUpper = strGivenName.ToUpper Then Return True
            Next
            Return False
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads the database values every time. Template values are cleared when no template is
    ''' loaded, and reloaded only when the list is empty, when blnGivenForceRefreshLib is True, or
    ''' when a template field is selected. Both lists are then re-marked and redrawn.
    ''' </summary>
    Private Sub RefreshDataCheckerTab(ByVal blnGivenForceRefreshLib As Boolean)
        Dim strTable, strField As String
        Try
            If aFiledNamesListFromDB.Count = 0 Then Return
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then Return


            strTable = Me.InputDataTableName
            strField = cboSelectedFieldFromDB.SelectedItem.FieldValidValue

            ' populate timeline analysis tab
            If PopulateVVLArrayListFromDB(strTable, strField, aFieldValueVVLFromDB, False) = False Then
                aFieldValueVVLFromDB.Clear()
            End If

            ' The label either is empty or still shows its prompt text, both of which mean no
            ' template has been opened.
            If Len(lblVVLTemplatePath.Text) = 0 Or lblVVLTemplatePath.Text = "Select Valid Value List meta template or Valid Value List template" Then
                aFieldValueVVLFromLib.Clear()
            ElseIf (aFieldValueVVLFromLib.Count = 0 Or blnGivenForceRefreshLib = True) AndAlso cboFieldNameFromLib.SelectedIndex <> -1 Then
                Dim strFieldName, strNameFromLib As String
                strFieldName = cboFieldNameFromLib.SelectedItem.FieldName.ToString
                strTable = cboFieldNameFromLib.SelectedItem.TableName.ToString
                ' For a meta template, the selected entry's FieldValue names the template to read;
                ' otherwise the opened template file itself is the source. strTable is reused here
                ' for the template's table, after the database values have already been read.
                If blnOpenVVLTemplateAsMetaTemplate = True Then
                    strNameFromLib = cboFieldNameFromLib.SelectedItem.FieldValue.ToString
                Else
                    strNameFromLib = lblVVLTemplatePath.Text
                End If

                ' populate valid Value list array list
                If PopulateVVLArrayListFromLib(strNameFromLib, strTable, strFieldName) = False Then
                    aFieldValueVVLFromLib.Clear()
                End If
            End If
            MarkMatchedFieldValue()

            Me.ShowVVLsFromLib()
            Me.ShowVVLsFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when the query returns at least one row. On False, aReturnArrayList is
    ''' left unchanged, so callers clear it themselves.
    ''' </summary>
    Private Function PopulateVVLArrayListFromDB(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByRef aReturnArrayList As ArrayList, ByVal blnGivenNonEmptyValueOnly As Boolean) As Boolean
        If Len(strGivenFieldName) = 0 Then
            MessageBox.Show("Field name can't be empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Dim aOleDbConnectionNew As New OleDbConnection(SelectedDataset.ConnectionString)
        Dim aOleDbDataAdapter As New OleDbDataAdapter
        Dim aDataRow As DataRow
        Dim aDataset As New DataSet
        Dim objDistinctValidValue As clsValidValueList
        Dim strSQLNew As String
        Dim intLoop, recordCount As Integer

        ' GROUP BY on the single column gives each distinct value once, and ORDER BY sorts them.
        ' For example, rows "Red", "Blue", "Red", "" produce "", "Blue", "Red".
        strSQLNew = "SELECT [" & strGivenFieldName & "] FROM [" & strGivenTableName & "] GROUP BY [" & strGivenFieldName & "]  ORDER BY [" & strGivenFieldName & "]"
        g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQLNew)

        Try
            aOleDbDataAdapter.SelectCommand = New OleDbCommand(strSQLNew, aOleDbConnectionNew)
            aDataset.Clear()

            aOleDbDataAdapter.Fill(aDataset, "DistinctSampleValue")
            recordCount = aDataset.Tables("DistinctSampleValue").Rows.Count
            ' An empty table or result returns False before the list is cleared.
            If recordCount < 1 Then Return False

            aReturnArrayList.Clear()
            For intLoop = 0 To recordCount - 1
                aDataRow = aDataset.Tables("DistinctSampleValue").Rows(intLoop)
                objDistinctValidValue = New clsValidValueList
                objDistinctValidValue.FieldName = strGivenFieldName
                ' A database null comes back as DBNull.Value rather than Nothing. Its ToString is
                ' empty, so it is treated like an empty string below.
                If aDataRow.Item(strGivenFieldName) Is Nothing Then
                Else
                    objDistinctValidValue.FieldValidValue = aDataRow.Item(strGivenFieldName).ToString
                End If
                ' Empty values are kept unless blnGivenNonEmptyValueOnly is True. In the example
                ' above, True would keep only "Blue" and "Red".
                If Len(objDistinctValidValue.FieldValidValue) = 0 Then
                    If blnGivenNonEmptyValueOnly = False Then aReturnArrayList.Add(objDistinctValidValue)
                Else
                    aReturnArrayList.Add(objDistinctValidValue)
                End If
            Next
            aOleDbConnectionNew.Close()
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
End Namespace

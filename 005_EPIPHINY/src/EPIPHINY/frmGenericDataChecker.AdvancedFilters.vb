' Drives the advanced filter and sort panel of a data-checking form, where each of four filter
' rows has a field-name combo, a value combo and exclude, include and null check boxes, all picked
' by a row number of 1 to 4 that comes from a parameter or a control's Tag, with any other number
' falling to row 4. Choosing a field name loads that field's valid values from the database under
' "All", "None" and "----" header items. Choosing a value then enables the row's check boxes, and
' SelectMultipleField lets the user pick several values in a dialog. That dialog's SQL is kept in
' the value combo's Tag and its picks in aPreviousSelection1 to 4. Every event handler here does
' nothing until blnStartReact is True, and CheckQueryOrder separately checks the sort combos and
' appends an ORDER BY clause to QueryCurrent.SQL_Order.
Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form

#Region " Advanced Filters "
    ''' <summary>
    ''' Opens the multi-value picker for one filter row and maps its result onto the value combo: no
    ''' values selects "None" at index 1, one value selects the matching item, every value selects
    ''' "All" at index 0, and any other count inserts a "Multiple Selection" item at index 2.
    ''' </summary>
    Private Sub SelectMultipleField(ByVal intGivenFieldIndex As Integer)
        'Purpose:   Enable user select more than one value from valid values list.
        'Input:     Filters' index
        'Output:    Nothing
        Dim FlagFilterItem As frmQueryAdvancedFilterFlag = Nothing
        Try
            Dim ComboFieldFilterValue As ComboBox
            Dim ComboFieldFilterName As ComboBox
            Dim CheckboxFilterItem As CheckBox
            Dim chkCheckFlag As CheckBox
            Dim chkCheckNull As CheckBox

            Dim intStatic As Integer
            Dim intNoOfItems As Integer

            Dim strFieldName As String

            Me.Cursor = Cursors.WaitCursor

            ' Row numbers other than 1, 2 and 3 all resolve to the fourth row's controls.
            Select Case intGivenFieldIndex
                Case 1
                    CheckboxFilterItem = chkFilterField1
                    chkCheckFlag = chkFlagField1
                    chkCheckNull = chkNullField1
                    ComboFieldFilterName = cboFFFieldName1
                    ComboFieldFilterValue = cboFFFieldValue1
                Case 2
                    CheckboxFilterItem = chkFilterField2
                    chkCheckFlag = chkFlagField2
                    chkCheckNull = chkNullField2
                    ComboFieldFilterName = cboFFFieldName2
                    ComboFieldFilterValue = cboFFFieldValue2
                Case 3
                    CheckboxFilterItem = chkFilterField3
                    chkCheckFlag = chkFlagField3
                    chkCheckNull = chkNullField3
                    ComboFieldFilterName = cboFFFieldName3
                    ComboFieldFilterValue = cboFFFieldValue3
                Case Else
                    CheckboxFilterItem = chkFilterField4
                    chkCheckFlag = chkFlagField4
                    chkCheckNull = chkNullField4
                    ComboFieldFilterName = cboFFFieldName4
                    ComboFieldFilterValue = cboFFFieldValue4
            End Select

            ' Clears any empty-result warning left on this row's null check box by
            ' chkNull_CheckedChanged.
            ErrorProvider1.SetError(chkCheckNull, "")
            'If user select nothing, don't populate the field names
            If ComboFieldFilterName.SelectedIndex = -1 Then
                InsertMessage("Please select a valid field", True)
                Exit Sub
            Else
                If ComboFieldFilterValue.Enabled = False Then
                    InsertMessage("Valid value list is unavailable", True)
                    Exit Sub
                End If

                ' This count includes the header items that PopulateFilterFieldValue puts around
                ' the real values.
                intNoOfItems = ComboFieldFilterValue.Items.Count

                ' FieldValidValue is read late-bound from the selected item and is used as the
                ' database field name for the dialog.
                strFieldName = ComboFieldFilterName.Items(ComboFieldFilterName.SelectedIndex).FieldValidValue
                ' Exactly 3 items means PopulateFilterFieldValue added only "All", "None" and
                ' "----" and then stopped because the database returned no values.
                If intNoOfItems = 3 Then
                    InsertMessage("Valid value list for field [" & strFieldName & "] is empty", True)
                    Exit Sub
                End If

                FlagFilterItem = New frmQueryAdvancedFilterFlag()
                FlagFilterItem.SelectedTableName = InputDataTableName
                FlagFilterItem.SelectedFieldName = strFieldName
                FlagFilterItem.SelectedFieldFormat = ComboFieldFilterName.Items(ComboFieldFilterName.SelectedIndex).FieldDataFormat
                ' 23 Jun 2010
                ' If previous selected valid value items are the same field as current selection,
                ' populate previously selected valid value items
                Select Case intGivenFieldIndex
                    Case 1
                        ' Seeds the dialog with the collection remembered from this row's last
                        ' multi-value pick, so earlier choices show as preselected.
                        FlagFilterItem.UserPreSelectedValidValueListCollection = aPreviousSelection1
                    Case 2
                        FlagFilterItem.UserPreSelectedValidValueListCollection = aPreviousSelection2
                    Case 3
                        FlagFilterItem.UserPreSelectedValidValueListCollection = aPreviousSelection3
                    Case Else
                        FlagFilterItem.UserPreSelectedValidValueListCollection = aPreviousSelection4
                End Select
                ' 23 Jun 2010 end
                FlagFilterItem.ShowDialog()
                ' On cancel the value combo keeps its current selection.
                If FlagFilterItem.UserCanceled = True Then
                    Exit Sub
                End If

                If FlagFilterItem.SelectedMutipleValuesTotalNumbers > 0 Then
                    If FlagFilterItem.SelectedMutipleValuesTotalNumbers = 1 Then
                        ' Selects the item whose text equals the single chosen value; if no item
                        ' matches, the loop ends and the selection is left as it was.
                        For intStatic = 0 To intNoOfItems - 1
                            If FlagFilterItem.SelectedSingleFieldValue = ComboFieldFilterValue.Items(intStatic).ToString Then
                                ComboFieldFilterValue.SelectedIndex = intStatic
                                Exit Sub
                            End If
                        Next
                    Else
                        ' Index 2 holds either the "----" header or a "Multiple Selection" item
                        ' inserted by an earlier pass, which changes how many non-value items to
                        ' subtract. For example, 10 values give 3 headers + 10 + a trailing "----"
                        ' = 14 items, and 14 - 4 = 10; with "Multiple Selection" present there are
                        ' 15 items, and 15 - 5 = 10.
                        If ComboFieldFilterValue.Items(2).ToString = "Multiple Selection" Then
                            intNoOfItems = intNoOfItems - 5 'Deduct 5 because of "All","None","--","Multiple selection","---" item
                        Else
                            intNoOfItems = intNoOfItems - 4 'Deduct 4 because of "All","None","--","---" item
                        End If

                        ' Picking every value is no restriction at all, so the row falls back to
                        ' "All".
                        If FlagFilterItem.SelectedMutipleValuesTotalNumbers = intNoOfItems Then
                            ComboFieldFilterValue.SelectedIndex = 0
                        Else
                            ' The item is inserted only once, so repeated multi-value picks on the
                            ' same row don't stack extra entries.
                            If ComboFieldFilterValue.Items(2).ToString <> "Multiple Selection" Then
                                ComboFieldFilterValue.Items.Insert(2, "Multiple Selection")
                            End If
                            ' The combo's Tag carries the SQL text the dialog built for the picked
                            ' values, since the combo can only show the "Multiple Selection"
                            ' label.
                            ComboFieldFilterValue.Tag = FlagFilterItem.SelectedFieldSQL.ToString
                            ComboFieldFilterValue.SelectedIndex = 2

                            ' 29 Jun 2010
                            ' corrected reservation for previous selections
                            Select Case intGivenFieldIndex
                                Case 1
                                    ' The remembered selection is updated only on this partial
                                    ' multi-value path; single-value and "All" results keep the
                                    ' earlier collection.
                                    aPreviousSelection1 = FlagFilterItem.UserFinalSelectedValidValueListCollection
                                Case 2
                                    aPreviousSelection2 = FlagFilterItem.UserFinalSelectedValidValueListCollection
                                Case 3
                                    aPreviousSelection3 = FlagFilterItem.UserFinalSelectedValidValueListCollection
                                Case Else
                                    aPreviousSelection4 = FlagFilterItem.UserFinalSelectedValidValueListCollection
                            End Select
                        End If
                    End If
                Else
                    ' Zero picked values maps to "None" at index 1.
                    ComboFieldFilterValue.SelectedIndex = 1
                End If
            End If

        Catch ex As Exception
            ' Err.Description and Err.Number reflect the exception just caught.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Runs on every exit, so the wait cursor is always restored and the dialog always
            ' released.
            Me.Cursor = Cursors.Default
            If FlagFilterItem IsNot Nothing Then
                FlagFilterItem.Dispose()
            End If
        End Try

    End Sub

    Private Sub cmnuResetAllFilters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuResetAllFilters.Click

        ResetFilter()

    End Sub

    ''' <summary>
    ''' Returns the filter panel to its empty state: clears errors and the selection on every combo
    ''' in TableLayoutPanel7, disables every check box, and disables only the value combos, so the
    ''' field-name combos stay usable. Clearing SelectedIndex raises the combos'
    ''' SelectedIndexChanged handlers when blnStartReact is True, and any exception is swallowed.
    ''' </summary>
    Private Sub ResetFilter()
        Dim intCount As Integer
        Dim CheckboxFilterItem As CheckBox
        Dim ComboFilterItem As ComboBox

        Try
            'Get field
            For intCount = 0 To Me.TableLayoutPanel7.Controls.Count - 1
                If TypeOf (Me.TableLayoutPanel7.Controls(intCount)) Is CheckBox Then
                    CheckboxFilterItem = Me.TableLayoutPanel7.Controls(intCount)
                    CheckboxFilterItem.Enabled = False
                    ErrorProvider1.SetError(CheckboxFilterItem, "")
                End If
                If TypeOf (Me.TableLayoutPanel7.Controls(intCount)) Is ComboBox Then
                    ComboFilterItem = Me.TableLayoutPanel7.Controls(intCount)
                    ErrorProvider1.SetError(ComboFilterItem, "")
                    ComboFilterItem.SelectedIndex = -1
                    ' Takes the first 15 characters of the name, which is the length of
                    ' "cboFFFieldValue", and compares them without regard to case, so the
                    ' field-name combos are not matched.
                    If Mid(ComboFilterItem.Name, 1, 15).ToUpper = "cboFFFieldValue".ToUpper Then
                        TableLayoutPanel7.Controls(intCount).Enabled = False
                    End If
                End If
            Next intCount
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all four field-name combos; the sender's Tag holds the row number and is converted
    ''' to Integer implicitly.
    ''' </summary>
    Private Sub cboFFFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFFFieldName1.SelectedIndexChanged, cboFFFieldName2.SelectedIndexChanged, cboFFFieldName3.SelectedIndexChanged, cboFFFieldName4.SelectedIndexChanged
        Dim cboFFValue As ComboBox
        Dim cboFFName As ComboBox
        Dim chkFilter As CheckBox
        Dim chkFlag As CheckBox
        Dim chkIsNIL As CheckBox
        Dim intUserSelection As Integer

        ' Suppresses reactions while the form is still setting up or changing its controls.
        If blnStartReact = False Then Exit Sub

        Try
            'Get user select field
            intUserSelection = sender.tag.ToString

            Select Case intUserSelection
                Case 1
                    chkFilter = chkFilterField1
                    chkFlag = chkFlagField1
                    chkIsNIL = chkNullField1
                    cboFFValue = cboFFFieldValue1
                    cboFFName = cboFFFieldName1
                Case 2
                    chkFilter = chkFilterField2
                    chkFlag = chkFlagField2
                    chkIsNIL = chkNullField2
                    cboFFValue = cboFFFieldValue2
                    cboFFName = cboFFFieldName2
                Case 3
                    chkFilter = chkFilterField3
                    chkFlag = chkFlagField3
                    chkIsNIL = chkNullField3
                    cboFFValue = cboFFFieldValue3
                    cboFFName = cboFFFieldName3
                Case Else
                    chkFilter = chkFilterField4
                    chkFlag = chkFlagField4
                    chkIsNIL = chkNullField4
                    cboFFValue = cboFFFieldValue4
                    cboFFName = cboFFFieldName4
            End Select

            ErrorProvider1.SetError(chkIsNIL, "")
            ErrorProvider1.SetError(cboFFValue, "")
            Me.Cursor = Cursors.WaitCursor

            'if user unselect any field
            If sender.SelectedIndex = -1 Then
                cboFFValue.SelectedIndex = -1
                cboFFValue.Enabled = False
                chkFlag.Enabled = False
                chkFilter.Enabled = False
                chkIsNIL.Enabled = False
                Exit Sub
            Else
                ' Clearing the value and disabling the check boxes forces the user to choose a
                ' value again; cboFFFieldValue1_SelectedIndexChanged enables them once a value is
                ' chosen.
                cboFFValue.SelectedIndex = -1
                cboFFValue.Enabled = True
                chkFlag.Enabled = False
                chkFilter.Enabled = False
                chkIsNIL.Enabled = False
                ' Also discards the row's remembered multi-value picks, because they belonged to
                ' the previously chosen field.
                PopulateFilterFieldValue(intUserSelection)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Gets the row number from the Tag when it is numeric, otherwise from the last character of
    ''' the control name, so "cboFFFieldValue3" gives 3.
    ''' </summary>
    Private Sub cboFFFieldValue1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFFFieldValue1.SelectedIndexChanged, cboFFFieldValue2.SelectedIndexChanged, cboFFFieldValue3.SelectedIndexChanged, cboFFFieldValue4.SelectedIndexChanged
        Dim chkFilter As CheckBox
        Dim chkFlag As CheckBox
        Dim chkIsNIL As CheckBox
        Dim strTemp As String
        Dim strFilterItemName As String
        Dim intFilterName As Integer

        If Me.blnStartReact = False Then Exit Sub
        Try
            strTemp = sender.tag.ToString
            strFilterItemName = sender.name.ToString
            If IsNumeric(strTemp) Then
                intFilterName = sender.tag.ToString
            Else
                intFilterName = CInt(Mid(strFilterItemName, Len(strFilterItemName), 1))
            End If

            ErrorProvider1.SetError(sender, "")
            Select Case intFilterName
                Case 1
                    chkFilter = chkFilterField1
                    chkFlag = chkFlagField1
                    chkIsNIL = chkNullField1
                Case 2
                    chkFilter = chkFilterField2
                    chkFlag = chkFlagField2
                    chkIsNIL = chkNullField2
                Case 3
                    chkFilter = chkFilterField3
                    chkFlag = chkFlagField3
                    chkIsNIL = chkNullField3
                Case Else
                    chkFilter = chkFilterField4
                    chkFlag = chkFlagField4
                    chkIsNIL = chkNullField4
            End Select

            ' Any selection, including the "All", "None" and "----" headers, enables the row's
            ' check boxes, and only an empty selection disables them.
            If sender.SelectedIndex <> -1 Then
                chkFilter.Enabled = True
                chkFlag.Enabled = True
                chkIsNIL.Enabled = True
            Else
                chkFilter.Enabled = False
                chkFlag.Enabled = False
                chkIsNIL.Enabled = False
            End If
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a row's value list as "All", "None", "----", the field's valid values from
    ''' PopulateVVLArrayListFromDB, and a closing "----". The remembered multi-value picks are
    ''' cleared first, even when no field name is selected.
    ''' </summary>
    Private Sub PopulateFilterFieldValue(ByVal intGivenUserSelectionIndex As Integer)
        'Purpose:   subprocedure to enable valid value populate into 
        '           advanced filter's filed value based on selected field name.
        'Input:     Index of selected field
        'Output:    Nothing
        Dim cboFFValue As ComboBox
        Dim cboFFName As ComboBox

        Select Case intGivenUserSelectionIndex
            Case 1
                cboFFName = cboFFFieldName1
                cboFFValue = cboFFFieldValue1
                aPreviousSelection1.Clear()
            Case 2
                cboFFName = cboFFFieldName2
                cboFFValue = cboFFFieldValue2
                aPreviousSelection2.Clear()
            Case 3
                cboFFName = cboFFFieldName3
                cboFFValue = cboFFFieldValue3
                aPreviousSelection3.Clear()
            Case Else
                cboFFName = cboFFFieldName4
                cboFFValue = cboFFFieldValue4
                aPreviousSelection4.Clear()
        End Select

        Dim aValidValueList As ArrayList
        Dim strSelectedFieldValue As String = ""
        Dim intCount As Integer

        ' The remembered picks are already cleared at this point, but the existing value items are
        ' left alone.
        If cboFFName.SelectedIndex = -1 Then
            'if user unselect any field
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Try
            strSelectedFieldValue = cboFFName.Items(cboFFName.SelectedIndex).FieldValidValue
            aValidValueList = New ArrayList()
            PopulateVVLArrayListFromDB(Me.InputDataTableName, strSelectedFieldValue, aValidValueList, True)

            cboFFValue.Items.Clear()
            cboFFValue.Items.Add("All")
            cboFFValue.Items.Add("None")
            cboFFValue.Items.Add("----")
            ' With no values the combo keeps only the three headers, which SelectMultipleField
            ' detects by its item count of 3.
            If aValidValueList.Count = 0 Then 'No valid values field.
                ErrorProvider1.SetError(cboFFName, "")
                Exit Sub
            End If
            For intCount = 0 To aValidValueList.Count - 1
                cboFFValue.Items.Add(aValidValueList(intCount))
            Next
            ' Reaching the g_objPublic.UI_BigNumber threshold only puts a warning on the
            ' field-name combo; the values are still loaded.
            If aValidValueList.Count >= g_objPublic.UI_BigNumber Then
                ErrorProvider1.SetError(cboFFName, "Unique value for field [" & strSelectedFieldValue & "] is greater than " & g_objPublic.UI_BigNumber & ", please use other way to define your query condition.")
            Else
                ErrorProvider1.SetError(cboFFName, "")
            End If

            ' More than 4 items means at least two values, so a single value gets no closing
            ' "----". For example, 1 value gives 4 items, while 2 values give 5 and then 6 with
            ' the separator.
            If cboFFValue.Items.Count > 4 Then
                cboFFValue.Items.Add("----")
            End If

        Catch ex As Exception
            ' The failing field's name is shown with the error text, and the finally block
            ' restores the cursor.
            MessageBox.Show("Field: " & strSelectedFieldValue & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the exclude box (chkFilterField) and the include box (chkFlagField) of a row opposite
    ''' each other. Setting the partner fires chkIncludeItems_CheckedChanged, which sets this box to
    ''' the value it already has, so no further event is raised and the back-and-forth stops after
    ''' one round.
    ''' </summary>
    Private Sub chkExcludeField_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterField1.CheckedChanged, chkFilterField2.CheckedChanged, chkFilterField3.CheckedChanged, chkFilterField4.CheckedChanged
        Dim CheckboxFlagFilterItem As CheckBox
        Dim intFilterItemPosition As Integer

        Try
            'Reset
            If blnStartReact = False Then Exit Sub
            ErrorProvider1.SetError(sender, "")
            ' The Tag holds the row number and is converted to Integer implicitly.
            intFilterItemPosition = sender.Tag.ToString

            Select Case intFilterItemPosition
                Case 1
                    CheckboxFlagFilterItem = chkFlagField1
                Case 2
                    CheckboxFlagFilterItem = chkFlagField2
                Case 3
                    CheckboxFlagFilterItem = chkFlagField3
                Case Else
                    CheckboxFlagFilterItem = chkFlagField4
            End Select

            If sender.Checked = False Then
                CheckboxFlagFilterItem.Checked = True
            Else
                CheckboxFlagFilterItem.Checked = False
            End If
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of chkExcludeField_CheckedChanged; it also clears the row's null-box warning, because
    ''' changing include or exclude can make that warning out of date.
    ''' </summary>
    Private Sub chkIncludeItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFlagField1.CheckedChanged, chkFlagField2.CheckedChanged, chkFlagField3.CheckedChanged, chkFlagField4.CheckedChanged
        Dim CheckboxFilterItem As CheckBox
        Dim intFilterItemPosition As Integer

        If blnStartReact = False Then Exit Sub
        Try
            'Reset
            intFilterItemPosition = sender.Tag.ToString

            Select Case intFilterItemPosition
                Case 1
                    CheckboxFilterItem = chkFilterField1
                    ErrorProvider1.SetError(Me.chkNullField1, "")
                Case 2
                    CheckboxFilterItem = chkFilterField2
                    ErrorProvider1.SetError(Me.chkNullField2, "")
                Case 3
                    CheckboxFilterItem = chkFilterField3
                    ErrorProvider1.SetError(Me.chkNullField3, "")
                Case Else
                    CheckboxFilterItem = chkFilterField4
                    ErrorProvider1.SetError(Me.chkNullField4, "")
            End Select

            If sender.Checked = False Then
                CheckboxFilterItem.Checked = True
            Else
                CheckboxFilterItem.Checked = False
            End If
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Warns on the null box when a row's settings can only return nothing: excluding "All" (index
    ''' 0) with the null box checked, or including "None" (index 1) with it unchecked. The handler
    ''' only adds warnings; the one at its start is the only one it clears.
    ''' </summary>
    Private Sub chkNull_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNullField1.CheckedChanged, chkNullField2.CheckedChanged, chkNullField3.CheckedChanged, chkNullField4.CheckedChanged
        Dim intFilterItemPosition As Integer
        Dim chkFilter As CheckBox
        Dim chkFlag As CheckBox
        Dim cboFFValue As ComboBox
        Dim cboFFName As ComboBox

        If Me.blnStartReact = False Then Exit Sub
        Try
            'Reset
            ErrorProvider1.SetError(sender, "")
            intFilterItemPosition = sender.tag.ToString

            Select Case intFilterItemPosition
                Case 1
                    chkFilter = chkFilterField1
                    chkFlag = chkFlagField1
                    cboFFValue = cboFFFieldValue1
                    cboFFName = cboFFFieldName1
                Case 2
                    chkFilter = chkFilterField2
                    chkFlag = chkFlagField2
                    cboFFValue = cboFFFieldValue2
                    cboFFName = cboFFFieldName2
                Case 3
                    chkFilter = chkFilterField3
                    chkFlag = chkFlagField3
                    cboFFValue = cboFFFieldValue3
                    cboFFName = cboFFFieldName3
                Case Else
                    chkFilter = chkFilterField4
                    chkFlag = chkFlagField4
                    cboFFValue = cboFFFieldValue4
                    cboFFName = cboFFFieldName4
            End Select

            ' Both conditions are tested separately, so when both hold, the second message
            ' replaces the first.
            If chkFilter.Checked And cboFFValue.SelectedIndex = 0 And sender.Checked = True Then
                ErrorProvider1.SetError(sender, "Excludes ALL " & cboFFName.Items(cboFFName.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result")
            End If

            If chkFlag.Checked And cboFFValue.SelectedIndex = 1 And sender.Checked = False Then
                ErrorProvider1.SetError(sender, "Includes None of " & cboFFName.Items(cboFFName.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result")
            End If
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Checks the sort panel and builds the ORDER BY clause. A combo counts as a sort field when
    ''' its matching lblO label has text. It returns "PASS" on success, or the first problem as a
    ''' message, in which case that control is also marked through ErrorProvider1.
    ''' </summary>
    Private Function CheckQueryOrder() As String
        'Purpose: Check if the condition is against multiple fields
        'Input: Nothing
        'Output: Error Mesage/Nothing
        Dim lblOrderPosition As Label
        Dim lblOrderPosition2 As Label
        Dim lblAD As Label
        Dim intFieldValue As Integer
        Dim intFieldOrderValue As Integer

        Try
            Dim m_intStatic1 As Integer
            Dim m_intStatic2 As Integer

            'Default value
            m_intStatic1 = -1
            m_intStatic2 = -1

            ' The first pass compares every combo with every other combo, so each pair is checked
            ' in both orders and the first clash found is the one reported.
            For Each m_ctrOuter As Control In TableLayoutPanel1.Controls
                If TypeOf (m_ctrOuter) Is ComboBox Then
                    Dim m_cbo1 As ComboBox = m_ctrOuter
                    ErrorProvider1.SetError(m_cbo1, "")
                    m_intStatic1 = m_cbo1.Tag.ToString

                    Select Case m_intStatic1
                        Case 1
                            lblOrderPosition = Me.lblO1
                        Case 2
                            lblOrderPosition = Me.lblO2
                        Case 3
                            lblOrderPosition = Me.lblO3
                        Case Else
                            lblOrderPosition = Me.lblO4
                    End Select

                    ' A combo with an order number but no chosen field is rejected.
                    If m_cbo1.SelectedIndex = -1 Then
                        If Len(lblOrderPosition.Text) <> 0 Then
                            ErrorProvider1.SetError(m_cbo1, "Sort field " & m_intStatic1.ToString & " is empty.")
                            Return "Sort field " & m_intStatic1.ToString & " is empty."
                        End If
                    End If

                    For Each m_ctrInner As Control In TableLayoutPanel1.Controls
                        If TypeOf (m_ctrInner) Is ComboBox Then
                            Dim m_cbo2 As ComboBox = m_ctrInner
                            m_intStatic2 = m_cbo2.Tag.ToString
                            Select Case m_intStatic2
                                Case 1
                                    lblOrderPosition2 = Me.lblO1
                                Case 2
                                    lblOrderPosition2 = Me.lblO2
                                Case 3
                                    lblOrderPosition2 = Me.lblO3
                                Case Else
                                    lblOrderPosition2 = Me.lblO4
                            End Select

                            If m_intStatic1 <> m_intStatic2 Then 'we won't compare same field against same field
                                ' Two sort fields clash when their selected indexes are equal;
                                ' this only counts when both have order numbers, so unused combos
                                ' that are both empty don't clash.
                                If m_cbo1.SelectedIndex = m_cbo2.SelectedIndex Then 'Compare each of the fields against same field
                                    If Len(lblOrderPosition.Text) <> 0 And Len(lblOrderPosition2.Text) <> 0 Then
                                        ErrorProvider1.SetError(lblOrderPosition2, "Sort field " & m_intStatic2.ToString & " is the same as field " & m_intStatic1.ToString & ".")
                                        Return "Sort field " & m_intStatic2.ToString & " is the same as field " & m_intStatic1.ToString & "."
                                    End If
                                End If
                            End If
                        End If
                    Next

                End If
            Next

            Dim strSortFieldName As String = ""
            'Construct sort
            For intFieldValue = 1 To 4
                For Each m_ctrOuter As Control In TableLayoutPanel1.Controls
                    If TypeOf (m_ctrOuter) Is ComboBox Then
                        Dim m_cbo1 As ComboBox = m_ctrOuter
                        m_intStatic1 = m_cbo1.Tag.ToString
                        Select Case m_intStatic1
                            Case 1
                                lblOrderPosition = Me.lblO1
                                lblAD = Me.lblAD1
                            Case 2
                                lblOrderPosition = Me.lblO2
                                lblAD = Me.lblAD2
                            Case 3
                                lblOrderPosition = Me.lblO3
                                lblAD = Me.lblAD3
                            Case Else
                                lblOrderPosition = Me.lblO4
                                lblAD = Me.lblAD4
                        End Select
                        'Build order
                        If Len(lblOrderPosition.Text) <> 0 Then
                            ' The label text is converted to Integer implicitly; non-numeric text
                            ' throws, and the Catch block returns that error as the message.
                            intFieldOrderValue = lblOrderPosition.Text
                            If intFieldOrderValue = intFieldValue Then
                                strSortFieldName = m_cbo1.SelectedItem.ToString
                                ' 06 Jul 2010
                                ' move this check above the order-string build, so we can correct
                                ' the query order string even if it was empty
                                If Len(Me.QueryCurrent.SQL_Order) = 0 Then
                                    Me.QueryCurrent.SQL_Order = " ORDER BY [" & Me.InputDataTableName & "].[" & strSortFieldName & "]"
                                Else
                                    Me.QueryCurrent.SQL_Order = Me.QueryCurrent.SQL_Order & ", [" & Me.InputDataTableName & "].[" & strSortFieldName & "]"
                                End If
                                If lblAD.Text = "DESC" Then
                                    Me.QueryCurrent.SQL_Order = Me.QueryCurrent.SQL_Order & " DESC"
                                End If
                                ' Leaves only the inner loop, so the search moves on to the next
                                ' order position.
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next
            Return "PASS"
        Catch ex As Exception
            ' Errors are returned as the message string rather than raised to the caller.
            Return Err.Description
        End Try

    End Function

#End Region
End Class
End Namespace

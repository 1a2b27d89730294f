' Handles the filter-field area of the query form: the field name and value combo boxes, their
' flag, filter and null check boxes, and a shared context menu that opens a multiple-value picker.
' Every event handler here first checks the shared blnAllControlStartReactNow flag and does
' nothing while it is False. ComboxMediumCheck clears that flag around its own programmatic change
' so the change does not set off further handling. The chkNull handlers only set or clear
' ErrorProvider warnings; they block nothing. Multiple selection goes through
' SelectMultipleFixed4Fields for the four fixed fields and SelectMultipleField1/2 for the two
' user-chosen fields, and the Popup handler relabels and enables the menu items before the menu
' appears.
Imports System.Data.OleDb

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Although the value combo raises this event, enabling depends only on whether a field name is
    ''' chosen in cboFFFieldName1. With no name (index -1) the three check boxes are disabled, so no
    ''' flag, filter or null option can be set for an empty slot. Any exception is swallowed and the
    ''' controls stay as far as the handler got.
    ''' </summary>
    Private Sub cboFFFieldValue1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFFFieldValue1.SelectedIndexChanged
        If blnAllControlStartReactNow = False Then Exit Sub
        Try
            ' Clears any earlier warning on the value combo before the state is re-evaluated.
            ErrorProvider1.SetError(cboFFFieldValue1, "")
            If cboFFFieldName1.SelectedIndex = -1 Then
                chkFlagField1.Enabled = False
                chkFilterField1.Enabled = False
                chkNullField1.Enabled = False
            Else
                chkFlagField1.Enabled = True
                chkFilterField1.Enabled = True
                chkNullField1.Enabled = True

                ' Runs only when a field name exists, because ComboxMediumCheck reads the selected
                ' name's text.
                ComboxMediumCheck(cboFFFieldName1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same logic as the Field1 handler, applied to the second flexible field's controls.
    ''' </summary>
    Private Sub cboFFFieldValue2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFFFieldValue2.SelectedIndexChanged
        If blnAllControlStartReactNow = False Then Exit Sub
        Try
            ErrorProvider1.SetError(cboFFFieldValue2, "")
            If cboFFFieldName2.SelectedIndex = -1 Then
                chkFlagField2.Enabled = False
                chkFilterField2.Enabled = False
                chkNullField2.Enabled = False
            Else
                chkFlagField2.Enabled = True
                chkFilterField2.Enabled = True
                chkNullField2.Enabled = True

                ComboxMediumCheck(cboFFFieldName2)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets cboMedium to its first entry when the given combo's selected text equals element 5 of
    ''' astrReservedFieldTranslated_tData, ignoring case (for example "ABC" matches "abc"). It
    ''' returns at once when nothing is selected.
    ''' </summary>
    Private Sub ComboxMediumCheck(ByRef objGivenCombox As ComboBox)
        Try
            If objGivenCombox.SelectedIndex = -1 Then Exit Sub
            Dim strFF As String = objGivenCombox.SelectedItem.ToString
            If strFF.ToLower = astrReservedFieldTranslated_tData(5).ToLower Then
                ' The flag is saved and then cleared so that handlers testing
                ' blnAllControlStartReactNow, as every handler in this file does, exit early
                ' during the programmatic index change. The saved value is restored instead of
                ' True, so a caller that had already suppressed reactions stays suppressed.
                Dim blnNowState As Boolean = blnAllControlStartReactNow
                blnAllControlStartReactNow = False
                cboMedium.SelectedIndex = 0
                blnAllControlStartReactNow = blnNowState
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Warns about two Modifier combinations that the warning text says return an empty result:
    ''' filtering with value index 0 while the null box is checked, and flagging with value index 1
    ''' while the null box is unchecked. The warning is advisory only.
    ''' </summary>
    Private Sub chkNullModifier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNullModifier.CheckedChanged
        If blnAllControlStartReactNow = False Then Exit Sub

        Try
            ' Clearing first makes a warning disappear as soon as its combination no longer holds.
            ' At most one check below can match, because the two checks need different value
            ' indexes.
            ErrorProvider1.SetError(chkNullModifier, "")

            ' Example: filter checked, value combo at index 0 and null checked gives the "Excludes
            ' ALL" warning. Unchecking any one of the three leaves the warning cleared.
            If chkFilterModifier.Checked = True And cboFFValueModifier.SelectedIndex = 0 And chkNullModifier.Checked = True Then
                ErrorProvider1.SetError(chkNullModifier, "Excludes ALL modifier (both meaningful value and empty-NULL value), returns empty result")
            End If

            If chkFlagModifier.Checked = True And cboFFValueModifier.SelectedIndex = 1 And chkNullModifier.Checked = False Then
                ErrorProvider1.SetError(chkNullModifier, "Includes non modifer (both meaningful value and empty-NULL value), returns empty result")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Qualifier counterpart of chkNullModifier_CheckedChanged, with the same two index conditions
    ''' and the same advisory warnings.
    ''' </summary>
    Private Sub chkNullQualifier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNullQualifier.CheckedChanged
        If blnAllControlStartReactNow = False Then Exit Sub

        Try
            ErrorProvider1.SetError(chkNullQualifier, "")

            If chkFilterQualifier.Checked = True And cboFFValueQualifier.SelectedIndex = 0 And chkNullQualifier.Checked = True Then
                ErrorProvider1.SetError(chkNullQualifier, "Excludes ALL Qualifier (both meaningful value and empty-NULL value), returns empty result")
            End If

            If chkFlagQualifier.Checked = True And cboFFValueQualifier.SelectedIndex = 1 And chkNullQualifier.Checked = False Then
                ErrorProvider1.SetError(chkNullQualifier, "Includes non Qualifier (both meaningful value and empty-NULL value), returns empty result")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same two checks, applied to the Source controls.
    ''' </summary>
    Private Sub chkNullSource_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNullSource.CheckedChanged
        If blnAllControlStartReactNow = False Then Exit Sub

        Try
            ErrorProvider1.SetError(chkNullSource, "")

            If chkFilterSource.Checked = True And cboFFValueSource.SelectedIndex = 0 And chkNullSource.Checked = True Then
                ErrorProvider1.SetError(chkNullSource, "Excludes ALL Source (both meaningful value and empty-NULL value), returns empty result")
            End If

            If chkFlagSource.Checked = True And cboFFValueSource.SelectedIndex = 1 And chkNullSource.Checked = False Then
                ErrorProvider1.SetError(chkNullSource, "Includes non Source (both meaningful value and empty-NULL value), returns empty result")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same two checks, applied to the CustomFlag controls.
    ''' </summary>
    Private Sub chkNullCustomFlag_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNullCustomFlag.CheckedChanged
        If blnAllControlStartReactNow = False Then Exit Sub

        Try
            ErrorProvider1.SetError(chkNullCustomFlag, "")

            If chkFilterCustomFlag.Checked = True And cboFFValueCustomFlag.SelectedIndex = 0 And chkNullCustomFlag.Checked = True Then
                ErrorProvider1.SetError(chkNullCustomFlag, "Excludes ALL CustomFlag (both meaningful value and empty-NULL value), returns empty result")
            End If

            If chkFlagCustomFlag.Checked = True And cboFFValueCustomFlag.SelectedIndex = 1 And chkNullCustomFlag.Checked = False Then
                ErrorProvider1.SetError(chkNullCustomFlag, "Includes non CustomFlag (both meaningful value and empty-NULL value), returns empty result")
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Same checks for the first flexible field. The warning text names the field through the
    ''' selected item's late-bound FieldValidValue member, so it needs cboFFFieldName1 to have a
    ''' selection. If that lookup fails, the exception is swallowed and only the cleared state
    ''' remains.
    ''' </summary>
    Private Sub chkNullField1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNullField1.CheckedChanged
        If blnAllControlStartReactNow = False Then Exit Sub

        Try
            ErrorProvider1.SetError(chkNullField1, "")


            If chkFilterField1.Checked = True And cboFFFieldValue1.SelectedIndex = 0 And chkNullField1.Checked = True Then
                ErrorProvider1.SetError(chkNullField1, "Excludes ALL " & cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result")
            End If

            If chkFlagField1.Checked = True And cboFFFieldValue1.SelectedIndex = 1 And chkNullField1.Checked = False Then
                ErrorProvider1.SetError(chkNullField1, "Includes non " & cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result")
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Field2 counterpart. Here the warning text uses the selected item's ToString instead of its
    ''' FieldValidValue member.
    ''' </summary>
    Private Sub chkNullField2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNullField2.CheckedChanged
        If blnAllControlStartReactNow = False Then Exit Sub

        Try
            ErrorProvider1.SetError(chkNullField2, "")


            If chkFilterField2.Checked = True And cboFFFieldValue2.SelectedIndex = 0 And chkNullField2.Checked = True Then
                ErrorProvider1.SetError(chkNullField2, "Excludes ALL " & cboFFFieldName2.SelectedItem.ToString & " (both meaningful value and empty-NULL value), returns empty result")
            End If

            If chkFlagField2.Checked = True And cboFFFieldValue2.SelectedIndex = 1 And chkNullField2.Checked = False Then
                ErrorProvider1.SetError(chkNullField2, "Includes non " & cboFFFieldName2.SelectedItem.ToString & " (both meaningful value and empty-NULL value), returns empty result")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the shared ctxSelectFFField menu at the mouse point on the pressed label. A label
    ''' whose Tag is "0" shows the menu on any mouse button; other labels show it only on a right
    ''' click. The Tag read is late-bound, so a label with no Tag raises an exception that is
    ''' swallowed, and no menu appears.
    ''' </summary>
    Private Sub FilterLable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
          Handles lblFFNameModifier.MouseDown, lblFFNameQualifier.MouseDown, lblFFNameSource.MouseDown, lblFFNameCustom.MouseDown, lblVVLItem.MouseDown
        Try
            If sender.tag.ToString = "0" Then
                ctxSelectFFField.Show(CType(sender, Control), New Point(e.X, e.Y))
                Exit Sub
            End If

            If e.Button = MouseButtons.Right Then
                ctxSelectFFField.Show(CType(sender, Control), New Point(e.X, e.Y))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the multiple-value picker for one of the four fixed fields. intGivenComboxIndex (1 to
    ''' 4, with any other value treated as 4) selects the aPreviousSelectionFixedN collection that
    ''' seeds the dialog and later receives the final choice, so each fixed field keeps its own last
    ''' selection. The result is stored as a combo index: 0 when every value was picked, the
    ''' matching entry for one value, 2 ("Multiple Selection", with the SQL in Tag) for a partial
    ''' set, and 1 when nothing was picked.
    ''' </summary>
    Private Sub SelectMultipleFixed4Fields(ByRef objGivenFieldValueComboBox As ComboBox, _
                                      ByVal intGivenComboxIndex As Integer, _
                                      ByVal strGivenFieldName As String, _
                                      ByVal strGivenFieldFormat As String)
        Dim ctl_frmQueryAdvancedFilterFlag As frmQueryAdvancedFilterFlag = Nothing
        Try
            ' The Finally block restores the cursor and disposes the dialog on every exit path,
            ' including the early Exit Sub statements.
            Me.Cursor = Cursors.WaitCursor

            Dim ii As Integer

            ErrorProvider1.SetError(objGivenFieldValueComboBox, "")

            ' intItems is the count taken before any insertion. It bounds the single-value search
            ' and is the base for the all-selected test below.
            Dim intItems As Integer = objGivenFieldValueComboBox.Items.Count
            ' With only three entries there is nothing to pick, so the user is told and no dialog
            ' is created.
            If intItems = 3 Then
                'field valid value list is "", 3 default item are already in: ("(Please Select)", "--------------", "Multiple Selection")
                InsertMessage("Field [" & strGivenFieldName & "] is empty.", False)
                Exit Sub
            End If

            ctl_frmQueryAdvancedFilterFlag = New frmQueryAdvancedFilterFlag

            ctl_frmQueryAdvancedFilterFlag.SelectedFieldName = strGivenFieldName
            ctl_frmQueryAdvancedFilterFlag.SelectedFieldFormat = strGivenFieldFormat
            ' The dialog gets the shared aValidValueList_CurrentUI_Query as its candidate values,
            ' and the remembered selection for this slot below.
            ctl_frmQueryAdvancedFilterFlag.UserPrepopulatedValidValueListCollection = aValidValueList_CurrentUI_Query

            'previous selection of this same combox
            Select Case intGivenComboxIndex
                Case 1
                    ctl_frmQueryAdvancedFilterFlag.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed1
                Case 2
                    ctl_frmQueryAdvancedFilterFlag.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed2
                Case 3
                    ctl_frmQueryAdvancedFilterFlag.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed3
                Case Else
                    ctl_frmQueryAdvancedFilterFlag.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed4
            End Select

            ' ShowDialog is modal, so execution resumes only after the dialog closes. A cancel
            ' leaves the combo unchanged.
            ctl_frmQueryAdvancedFilterFlag.ShowDialog()
            If ctl_frmQueryAdvancedFilterFlag.UserCanceled = True Then Exit Sub

            ' SelectedMutipleValuesTotalNumbers chooses among three outcomes. 0 falls through to
            ' index 1 at the end, 1 selects the matching entry, and 2 or more is handled as either
            ' all values or a partial set.
            If ctl_frmQueryAdvancedFilterFlag.SelectedMutipleValuesTotalNumbers > 0 Then
                If ctl_frmQueryAdvancedFilterFlag.SelectedMutipleValuesTotalNumbers = 1 Then
                    'select this value in the combox for user
                    For ii = 0 To intItems - 1
                        ' Matching uses exact ToString text. If no entry matches, the loop ends
                        ' and the combo is left as it was.
                        If ctl_frmQueryAdvancedFilterFlag.SelectedSingleFieldValue = objGivenFieldValueComboBox.Items(ii).ToString Then
                            objGivenFieldValueComboBox.SelectedIndex = ii
                            Exit Sub
                        End If
                    Next

                    Exit Sub
                Else
                    '2 or more 
                    'If (2) or more value get selected 

                    '1 compare if the return selected value is the ALL the valid values
                    If objGivenFieldValueComboBox.Items(2).ToString = "Multiple Selection" Then
                        ' The subtraction removes the built-in entries to get the number of real
                        ' values. Example: 9 entries with "Multiple Selection" already at index 2
                        ' gives 9 - 5 = 4; 8 entries without it gives 8 - 4 = 4. A dialog result
                        ' of 4 selected values then counts as everything selected.
                        intItems = intItems - 5
                    Else
                        'only first item is 1 item("Multiple Selection") no valid value 
                        intItems = intItems - 4
                    End If

                    ' Selecting every value is recorded as index 0, not as a multiple selection,
                    ' and the remembered selection for the slot is not updated.
                    If ctl_frmQueryAdvancedFilterFlag.SelectedMutipleValuesTotalNumbers = intItems Then
                        'while use click select all, the listbox becomes 0 select, 
                        'so this is the case: user select all item in the list even the select all button is not clicked
                        objGivenFieldValueComboBox.SelectedIndex = 0

                        Exit Sub
                    End If

                    '2 compare if is the very first time selection
                    If objGivenFieldValueComboBox.Items(2).ToString <> "Multiple Selection" Then
                        'the very first time selection
                        objGivenFieldValueComboBox.Items.Insert(2, "Multiple Selection")
                    End If

                    ' * store the selected SQL String from the frmQueryAdvancedFilter to FieldValueComboBox.tag
                    objGivenFieldValueComboBox.Tag = ctl_frmQueryAdvancedFilterFlag.SelectedFieldSQL.ToString
                    ' "Multiple Selection" is inserted at index 2 only once, so later
                    ' multi-selections reuse it. The SQL goes into Tag before the index change, so
                    ' it is already in place when the change is raised.
                    objGivenFieldValueComboBox.SelectedIndex = 2

                    'keep the selected collection from frmQueryAdvancedFilterFlag into here, to use the next time call multiple selection
                    Select Case intGivenComboxIndex
                        Case 1
                            ' Only a partial multi-selection is remembered. Single, all and empty
                            ' results leave the slot's earlier collection unchanged.
                            aPreviousSelectionFixed1 = ctl_frmQueryAdvancedFilterFlag.UserFinalSelectedValidValueListCollection
                        Case 2
                            aPreviousSelectionFixed2 = ctl_frmQueryAdvancedFilterFlag.UserFinalSelectedValidValueListCollection
                        Case 3
                            aPreviousSelectionFixed3 = ctl_frmQueryAdvancedFilterFlag.UserFinalSelectedValidValueListCollection
                        Case Else
                            aPreviousSelectionFixed4 = ctl_frmQueryAdvancedFilterFlag.UserFinalSelectedValidValueListCollection
                    End Select

                    Exit Sub
                End If
            End If

            ' Reached when the dialog returned zero selected values; the combo moves to index 1.
            objGivenFieldValueComboBox.SelectedIndex = 1
            Exit Sub

        Catch ex As Exception
            ' The message text and number come from the VB Err object, which reflects the
            ' exception caught here.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
            If ctl_frmQueryAdvancedFilterFlag IsNot Nothing Then ctl_frmQueryAdvancedFilterFlag.Dispose()
        End Try
    End Sub

    Private Sub lblFFNameModifier_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFFNameModifier.DoubleClick
        ' The double-click passes the same slot number and astrReservedFieldTranslated_tData
        ' element as cmnuMModifier_Click, so both routes share one remembered selection.
        SelectMultipleFixed4Fields(cboFFValueModifier, 1, astrReservedFieldTranslated_tData(14), "system.string")
    End Sub

    Private Sub lblFFNameQualifier_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFFNameQualifier.DoubleClick
        ' Qualifier uses slot 2 and element 8, the same values as cmnuMQualifier_Click.
        SelectMultipleFixed4Fields(cboFFValueQualifier, 2, astrReservedFieldTranslated_tData(8), "system.string")
    End Sub

    Private Sub lblFFNameSource_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFFNameSource.DoubleClick
        ' Source uses slot 3 and element 15, the same values as cmnuMSource_Click.
        SelectMultipleFixed4Fields(cboFFValueSource, 3, astrReservedFieldTranslated_tData(15), "system.string")
    End Sub

    Private Sub lblFFNameCustom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFFNameCustom.DoubleClick
        ' CustomFlag uses slot 4 and element 16, the same values as cmnuMCustomFlag_Click.
        SelectMultipleFixed4Fields(cboFFValueCustomFlag, 4, astrReservedFieldTranslated_tData(16), "system.string")
    End Sub

    ''' <summary>
    ''' Multiple-value picker for the first flexible field. Unlike the fixed version, it checks that
    ''' a field name is chosen and the value combo is enabled. It takes the name and data format
    ''' from the selected item's late-bound FieldValidValue and FieldDataFormat members, flags the
    ''' dialog when the project database type index is 3, and remembers its choice in
    ''' aPreviousSelectionFlexible1.
    ''' </summary>
    Private Sub SelectMultipleField1()
        Dim ctl_frmQueryAdvancedFilterFlag As frmQueryAdvancedFilterFlag = Nothing
        Try
            Dim ii As Integer
            Dim strCurrentSelectedFieldName As String

            Me.Cursor = Cursors.WaitCursor

            ' Clears the null-box warning, because the value about to be chosen can change whether
            ' that warning applies.
            ErrorProvider1.SetError(chkNullField1, "")

            'ensure field name selected:
            If cboFFFieldName1.SelectedIndex = -1 Then
                ' Both guards exit before any dialog is created, and Finally still restores the
                ' cursor.
                InsertMessage("Please select a valid field", True)
                Exit Sub
            End If

            If cboFFFieldValue1.Enabled = False Then
                InsertMessage("Valid value list is unavailable", True)
                Exit Sub
            End If

            'field name selected, but valid value list is empty:
            Dim intItems As Integer = cboFFFieldValue1.Items.Count

            ' Read before the empty-list test because the message below includes the field name.
            strCurrentSelectedFieldName = cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue()
            If intItems = 3 Then
                'field valid value list is not initiated
                InsertMessage("Valid value list for field [" & strCurrentSelectedFieldName & "] is empty", True)
                Exit Sub
            End If
            ctl_frmQueryAdvancedFilterFlag = New frmQueryAdvancedFilterFlag()

            ctl_frmQueryAdvancedFilterFlag.SelectedFieldName = strCurrentSelectedFieldName
            ctl_frmQueryAdvancedFilterFlag.SelectedFieldFormat = cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldDataFormat
            ctl_frmQueryAdvancedFilterFlag.UserPrepopulatedValidValueListCollection = aValidValueList_CurrentUI_Query

            'previous selection of this same combox
            ctl_frmQueryAdvancedFilterFlag.UserPreSelectedValidValueListCollection = aPreviousSelectionFlexible1

            ' Only index 3 sets UserSelectedDatabaseIsOracle; any other index leaves the dialog's
            ' default.
            If MyProject.ProjectCurrentSelectedDBTypeIndex = 3 Then ctl_frmQueryAdvancedFilterFlag.UserSelectedDatabaseIsOracle = True

            ctl_frmQueryAdvancedFilterFlag.ShowDialog()

            If ctl_frmQueryAdvancedFilterFlag.UserCanceled = True Then
                Exit Sub
            End If

            If ctl_frmQueryAdvancedFilterFlag.SelectedMutipleValuesTotalNumbers > 0 Then
                If ctl_frmQueryAdvancedFilterFlag.SelectedMutipleValuesTotalNumbers = 1 Then
                    'select this value in the combox for user
                    For ii = 0 To intItems - 1
                        ' If no entry matches, control drops to the Exit Sub after the If block
                        ' and the combo is unchanged, the same result as in the fixed-field
                        ' version.
                        If ctl_frmQueryAdvancedFilterFlag.SelectedSingleFieldValue = cboFFFieldValue1.Items(ii).ToString Then
                            cboFFFieldValue1.SelectedIndex = ii
                            Exit Sub
                        End If
                    Next
                Else
                    '2 or more 
                    'If (2) or more value get selected 

                    '1 compare if the return selected value is the ALL the valid values
                    If cboFFFieldValue1.Items(2).ToString = "Multiple Selection" Then
                        ' Same built-in-entry subtraction as in SelectMultipleFixed4Fields. For
                        ' example, 10 entries with "Multiple Selection" present gives 5 real
                        ' values.
                        intItems = intItems - 5
                    Else
                        'only first item is 1 item("Multiple Selection") no valid value 
                        intItems = intItems - 4
                    End If

                    If ctl_frmQueryAdvancedFilterFlag.SelectedMutipleValuesTotalNumbers = intItems Then
                        'while use click select all, the listbox becomes 0 select, 
                        'so this is the case: user select all item in the list even the select all button is not clicked
                        cboFFFieldValue1.SelectedIndex = 0

                        Exit Sub
                    End If

                    '2 compare if is the very first time selection
                    If cboFFFieldValue1.Items(2).ToString <> "Multiple Selection" Then
                        'the very first time selection
                        cboFFFieldValue1.Items.Insert(2, "Multiple Selection")
                    End If

                    ' * store the selected SQL String from the frmQueryAdvancedFilter to FieldValueComboBox.tag
                    cboFFFieldValue1.Tag = ctl_frmQueryAdvancedFilterFlag.SelectedFieldSQL.ToString
                    ' Index 2 now holds "Multiple Selection", either from an earlier call or from
                    ' the insertion just above.
                    cboFFFieldValue1.SelectedIndex = 2

                    'keep the selected collection from frmQueryAdvancedFilterFlag into here, to use the next time call multiple selection
                    aPreviousSelectionFlexible1 = ctl_frmQueryAdvancedFilterFlag.UserFinalSelectedValidValueListCollection

                End If

                Exit Sub
            Else
                ' Zero selected values moves the combo to index 1.
                cboFFFieldValue1.SelectedIndex = 1
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
            If ctl_frmQueryAdvancedFilterFlag IsNot Nothing Then ctl_frmQueryAdvancedFilterFlag.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Second flexible-field counterpart of SelectMultipleField1, using cboFFFieldName2,
    ''' cboFFFieldValue2 and aPreviousSelectionFlexible2.
    ''' </summary>
    Private Sub SelectMultipleField2()
        Dim ctl_frmQueryAdvancedFilterFlag As frmQueryAdvancedFilterFlag = Nothing
        Try
            Dim ii As Integer
            Dim strCurrentSelectedFieldName As String

            Me.Cursor = Cursors.WaitCursor

            ErrorProvider1.SetError(chkNullField2, "")

            'ensure field name selected:
            If cboFFFieldName2.SelectedIndex = -1 Then
                InsertMessage("Please select a valid field", True)
                Exit Sub
            End If

            If cboFFFieldValue2.Enabled = False Then
                InsertMessage("Valid value list is unavailable", True)
                Exit Sub
            End If

            'field name selected, but valid value list is empty:
            Dim intItems As Integer = cboFFFieldValue2.Items.Count

            strCurrentSelectedFieldName = cboFFFieldName2.Items(cboFFFieldName2.SelectedIndex).FieldValidValue()
            If intItems = 3 Then
                'field valid value list is not initiated
                InsertMessage("Valid value list for field [" & strCurrentSelectedFieldName & "] is empty", True)
                Exit Sub
            End If

            ctl_frmQueryAdvancedFilterFlag = New frmQueryAdvancedFilterFlag()

            ' Here the dialog's field name comes from the selected item's ToString, while the
            ' empty-list message above uses its FieldValidValue member.
            ctl_frmQueryAdvancedFilterFlag.SelectedFieldName = cboFFFieldName2.SelectedItem.ToString
            ctl_frmQueryAdvancedFilterFlag.SelectedFieldFormat = cboFFFieldName2.Items(cboFFFieldName2.SelectedIndex).FieldDataFormat
            ctl_frmQueryAdvancedFilterFlag.UserPrepopulatedValidValueListCollection = aValidValueList_CurrentUI_Query

            'previous selection of this same combox
            ctl_frmQueryAdvancedFilterFlag.UserPreSelectedValidValueListCollection = aPreviousSelectionFlexible2

            ' Same database-type rule as SelectMultipleField1: only index 3 marks the dialog as
            ' Oracle.
            If MyProject.ProjectCurrentSelectedDBTypeIndex = 3 Then ctl_frmQueryAdvancedFilterFlag.UserSelectedDatabaseIsOracle = True

            ctl_frmQueryAdvancedFilterFlag.ShowDialog()

            If ctl_frmQueryAdvancedFilterFlag.UserCanceled = True Then
                Exit Sub
            End If

            If ctl_frmQueryAdvancedFilterFlag.SelectedMutipleValuesTotalNumbers > 0 Then
                If ctl_frmQueryAdvancedFilterFlag.SelectedMutipleValuesTotalNumbers = 1 Then
                    'select this value in the combox for user
                    For ii = 0 To intItems - 1
                        If ctl_frmQueryAdvancedFilterFlag.SelectedSingleFieldValue = cboFFFieldValue2.Items(ii).ToString Then
                            cboFFFieldValue2.SelectedIndex = ii
                            Exit Sub
                        End If
                    Next

                Else
                    '2 or more 
                    'If (2) or more value get selected 

                    '1 compare if the return selected value is the ALL the valid values
                    If cboFFFieldValue2.Items(2).ToString = "Multiple Selection" Then
                        intItems = intItems - 5
                    Else
                        'only first item is 1 item("Multiple Selection") no valid value 
                        intItems = intItems - 4
                    End If

                    ' An all-values result resets the combo to index 0 and keeps the earlier
                    ' aPreviousSelectionFlexible2.
                    If ctl_frmQueryAdvancedFilterFlag.SelectedMutipleValuesTotalNumbers = intItems Then
                        'while use click select all, the listbox becomes 0 select, 
                        'so this is the case: user select all item in the list even the select all button is not clicked
                        cboFFFieldValue2.SelectedIndex = 0

                        Exit Sub
                    End If


                    '2 compare if is the very first time selection
                    If cboFFFieldValue2.Items(2).ToString <> "Multiple Selection" Then
                        'the very first time selection
                        cboFFFieldValue2.Items.Insert(2, "Multiple Selection")
                    End If

                    ' * store the selected SQL String from the frmQueryAdvancedFilter to FieldValueComboBox.tag
                    cboFFFieldValue2.Tag = ctl_frmQueryAdvancedFilterFlag.SelectedFieldSQL.ToString
                    ' SQL is stored in Tag before the index moves to the "Multiple Selection"
                    ' entry.
                    cboFFFieldValue2.SelectedIndex = 2

                    'keep the selected collection from frmQueryAdvancedFilterFlag into here, to use the next time call multiple selection
                    aPreviousSelectionFlexible2 = ctl_frmQueryAdvancedFilterFlag.UserFinalSelectedValidValueListCollection

                End If

                Exit Sub
            Else
                cboFFFieldValue2.SelectedIndex = 1
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
            If ctl_frmQueryAdvancedFilterFlag IsNot Nothing Then ctl_frmQueryAdvancedFilterFlag.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The context-menu entries call the same pickers as the label double-clicks, with identical
    ''' slot numbers and field-name elements.
    ''' </summary>
    Private Sub cmnuMModifier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMModifier.Click
        SelectMultipleFixed4Fields(cboFFValueModifier, 1, astrReservedFieldTranslated_tData(14), "system.string")
    End Sub

    Private Sub cmnuMQualifier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMQualifier.Click
        SelectMultipleFixed4Fields(cboFFValueQualifier, 2, astrReservedFieldTranslated_tData(8), "system.string")
    End Sub

    Private Sub cmnuMSource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMSource.Click
        SelectMultipleFixed4Fields(cboFFValueSource, 3, astrReservedFieldTranslated_tData(15), "system.string")
    End Sub

    Private Sub cmnuMCustomFlag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMCustomFlag.Click
        SelectMultipleFixed4Fields(cboFFValueCustomFlag, 4, astrReservedFieldTranslated_tData(16), "system.string")
    End Sub

    Private Sub cmnuResetAllFilters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuResetAllFilters.Click
        ClearFilters()
    End Sub

    ''' <summary>
    ''' The Popup handler enables this entry only when a field name is chosen, but
    ''' SelectMultipleField1 checks that again itself.
    ''' </summary>
    Private Sub cmnuMField1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField1.Click
        SelectMultipleField1()
    End Sub

    Private Sub cmnuMField2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField2.Click
        SelectMultipleField2()
    End Sub


    ''' <summary>
    ''' Prepares ctxSelectFFField each time it opens. The two flexible-field entries get the chosen
    ''' field's FieldValidValue as their caption, or are disabled with generic captions when no
    ''' field is chosen. The condition and reset entries take their captions from the control that
    ''' opened the menu.
    ''' </summary>
    Private Sub ctxSelectFFField_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxSelectFFField.Popup
        Try
            If cboFFFieldName1.SelectedIndex = -1 Then
                cmnuMField1.Enabled = False
                cmnuMField1.Text = "Multiple Field1"
            Else
                cmnuMField1.Enabled = True
                cmnuMField1.Text = "Multiple " & cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString
            End If

            If cboFFFieldName2.SelectedIndex = -1 Then
                cmnuMField2.Enabled = False
                cmnuMField2.Text = "Multiple Field2"
            Else
                cmnuMField2.Enabled = True
                cmnuMField2.Text = "Multiple " & cboFFFieldName2.Items(cboFFFieldName2.SelectedIndex).FieldValidValue.ToString
            End If

            Dim strTemp As String = ""
            ' sender.sourcecontrol is read late-bound from the menu. Any source that is not a
            ' Label is cast to ComboBox. A source of another type makes that cast throw, the
            ' exception is swallowed, and only the flexible-field entries will have been updated.
            If TypeOf (sender.sourcecontrol) Is Label Then
                Dim objthisLabel As Label = CType(sender.sourcecontrol, Label)
                ' The source control's Tag is copied to the menu's Tag and stays there until the
                ' next Popup.
                ctxSelectFFField.Tag = objthisLabel.Tag.ToString

                ' A Tag of "0" disables the condition and reset entries and gives them generic
                ' captions. The same Tag value lets FilterLable_MouseDown open the menu on any
                ' mouse button.
                If objthisLabel.Tag.ToString = "0" Then
                    cmnuSetConditions.Text = "Set Condition"
                    cmnuResetSingleField.Text = "Reset Field"

                    cmnuSetConditions.Enabled = False
                    cmnuResetSingleField.Enabled = False
                Else
                    strTemp = objthisLabel.Text.ToString
                    cmnuSetConditions.Text = "Set Condition of [" & strTemp & "]"
                    cmnuResetSingleField.Text = "Reset Field [" & strTemp & "]"

                    cmnuSetConditions.Enabled = True
                    cmnuResetSingleField.Enabled = True
                End If
            Else
                Dim objthisCombobox As ComboBox = CType(sender.sourcecontrol, ComboBox)
                ctxSelectFFField.Tag = objthisCombobox.Tag.ToString

                ' For a combo source, the captions use the selected item's FieldValidValue. An
                ' unselected combo (index -1) gets the disabled generic form instead.
                If objthisCombobox.SelectedIndex = -1 Then
                    cmnuSetConditions.Text = "Set Condition"
                    cmnuResetSingleField.Text = "Reset Field"

                    cmnuSetConditions.Enabled = False
                    cmnuResetSingleField.Enabled = False
                Else
                    strTemp = objthisCombobox.Items(objthisCombobox.SelectedIndex).FieldValidValue.ToString
                    cmnuSetConditions.Text = "Set Condition of [" & strTemp & "]"
                    cmnuResetSingleField.Text = "Reset Field [" & strTemp & "]"

                    cmnuSetConditions.Enabled = True
                    cmnuResetSingleField.Enabled = True
                End If

            End If


        Catch ex As Exception
        End Try
    End Sub



End Class
End Namespace

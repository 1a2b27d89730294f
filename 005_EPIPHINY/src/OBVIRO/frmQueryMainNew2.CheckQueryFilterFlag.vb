' Builds the data-table filter part of a query's SQL WHERE clause from the filter panel, or
' rejects the panel's settings with a message. It clears old error marks, checks each of six
' filter groups for a combination the panel treats as an error, and returns before touching the
' query if one is found. Then it turns each group's value combo and its three check boxes into one
' condition. Each non-empty condition is added to QueryCurrent.SQL_Where in a fixed order
' (Modifier, Qualifier, Source, CustomFlag, field 1, field 2). Conditions are added to whatever
' text SQL_Where already holds.
Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

#Region "Query Edit (Build SQL Where Clause for tData)"

    ''' <summary>
    ''' Returns "PASS" when every group was processed, or an "Error_n.m" message naming the rejected
    ''' group. In each group the Filter box builds an exclusion ("&lt;&gt;" or NOT), the Flag box
    ''' builds an inclusion ("="), and Filter is tested first, so Flag only counts when Filter is
    ''' clear. The Null box means "treat NULL the same way": with Filter it also excludes NULL rows,
    ''' and with Flag it also includes them. All lookups into combos and Items are late-bound.
    ''' </summary>
    Private Function CheckQueryFilterFlag() As String

        Dim indx As Integer
        ' Holds the column name of the group being built. It is reused by every group and is read
        ' again after the field 1 and field 2 blocks to decide on table qualification.
        Dim strTemp_tData As String

        ' One condition per group. An empty string means the group adds nothing to SQL_Where.
        Dim strWhereModifier As String
        Dim strWhereQualifier As String
        Dim strWhereSource As String
        Dim strWhereCustomFlag As String

        Dim strWhereField1 As String
        Dim strWhereField2 As String

        Dim strTemp_FilterValue As String
        Dim strTemp_FilterType As String
        ' The FFValue strings receive each combo's Tag text for "Multiple Selection".
        ' FFFieldValue1/2 hold the chosen field's data format, which the Oracle date step can
        ' replace.
        Dim strTemp_FFValueModifier As String
        Dim strTemp_FFValueQualifier As String
        Dim strTemp_FFValueSource As String
        Dim strTemp_FFValueCustomFlag As String
        Dim strTemp_FFFieldValue1 As String
        Dim strTemp_FFFieldValue2 As String
        ' Receives the Oracle-formatted date text. It is cleared before each field block so a
        ' value from field 1 cannot reach field 2.
        Dim strDateTemp As String

        ' Clears any error mark left on check boxes and combos from an earlier run. Controls are
        ' chosen by their name starting with "chk" or "cbo", compared in upper case so the
        ' prefix's case does not matter.
        For indx = 0 To grpFilter.Controls.Count - 1
            If Mid(grpFilter.Controls.Item(indx).Name.ToUpper, 1, 3) = "chk".ToUpper() Or Mid(grpFilter.Controls.Item(indx).Name.ToUpper, 1, 3) = "cbo".ToUpper() Then
                ErrorProvider1.SetError(grpFilter.Controls.Item(indx), "")
            End If
        Next


        ' Rejects impossible settings before any SQL is built, so an error never leaves a
        ' half-extended SQL_Where. These checks go by item position (index 0 and 1), while the
        ' builders below go by item text ("All", "None"). Changing the combo's item order changes
        ' which setting is rejected. Only the first failing group is reported, because each check
        ' returns at once.
        If (chkFilterModifier.Checked = True And cboFFValueModifier.SelectedIndex = 0 And chkNullModifier.Checked = True) Then
            ' The message is placed on the Null box of the group, so the user sees which box to
            ' change.
            ErrorProvider1.SetError(chkNullModifier, "Excludes ALL modifier (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_1.1: Modifier, Excludes ALL and NULL, returns empty result."
        ElseIf (chkFlagModifier.Checked = True And cboFFValueModifier.SelectedIndex = 1 And chkNullModifier.Checked = False) Then
            ErrorProvider1.SetError(chkNullModifier, "Includes non modifer (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_1.2: Modifier, Includes None and not 'And Null', returns empty result."
        End If

        ' Same checks as for Modifier, applied to the Qualifier controls.
        If (chkFilterQualifier.Checked = True And cboFFValueQualifier.SelectedIndex = 0 And chkNullQualifier.Checked = True) Then
            ErrorProvider1.SetError(chkNullQualifier, "Excludes ALL Qualifier (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_2.1: Qualifier, Excludes ALL and NULL, returns empty result."
        ElseIf (chkFlagQualifier.Checked = True And cboFFValueQualifier.SelectedIndex = 1 And chkNullQualifier.Checked = False) Then
            ErrorProvider1.SetError(chkNullQualifier, "Includes non Qualifier (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_2.2: Qualifier, Includes None and not 'And Null', returns empty result."
        End If

        ' Same checks, applied to the Source controls.
        If (chkFilterSource.Checked = True And cboFFValueSource.SelectedIndex = 0 And chkNullSource.Checked = True) Then
            ErrorProvider1.SetError(chkNullSource, "Excludes ALL Source (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_3.1: Source, Excludes ALL and NULL, returns empty result."
        ElseIf (chkFlagSource.Checked = True And cboFFValueSource.SelectedIndex = 1 And chkNullSource.Checked = False) Then
            ErrorProvider1.SetError(chkNullSource, "Includes non Source (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_3.2: Source, Includes None and not 'And Null', returns empty result."
        End If

        ' Same checks, applied to the CustomFlag controls.
        If (chkFilterCustomFlag.Checked = True And cboFFValueCustomFlag.SelectedIndex = 0 And chkNullCustomFlag.Checked = True) Then
            ErrorProvider1.SetError(chkNullCustomFlag, "Excludes ALL CustomFlag (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_4.1: CustomFlag, Excludes ALL and NULL, returns empty result."
        ElseIf (chkFlagCustomFlag.Checked = True And cboFFValueCustomFlag.SelectedIndex = 1 And chkNullCustomFlag.Checked = False) Then
            ErrorProvider1.SetError(chkNullCustomFlag, "Includes non CustomFlag (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_4.2: CustomFlag, Includes None and not 'And Null', returns empty result."
        End If

        ' Field 1 uses the same checks. Its message shows the FieldValidValue of the selected
        ' field-name item, so a field name must be selected here.
        If (chkFilterField1.Checked = True And cboFFFieldValue1.SelectedIndex = 0 And chkNullField1.Checked = True) Then
            ErrorProvider1.SetError(chkNullField1, "Includes non " & cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_5.1: Selected " & cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString & ", Excludes ALL and NULL, returns empty result."
        ElseIf (chkFlagField1.Checked = True And cboFFFieldValue1.SelectedIndex = 1 And chkNullField1.Checked = False) Then
            ErrorProvider1.SetError(chkNullField1, "Includes non " & cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_5.2: Selected " & cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString & ", Includes None and not 'And Null', returns empty result."
        End If

        ' Field 2 uses the same checks, but its message shows the field-name combo's
        ' SelectedItem.ToString rather than its FieldValidValue.
        If (chkFilterField2.Checked = True And cboFFFieldValue2.SelectedIndex = 0 And chkNullField2.Checked = True) Then
            ErrorProvider1.SetError(chkNullField2, "Includes non " & cboFFFieldName2.SelectedItem.ToString & " (both meaningful value and empty-NULL value), returns empty result.")
            Return "Error_6.1: Selected " & cboFFFieldName2.SelectedItem.ToString & ", Excludes ALL and NULL, returns empty result."
        ElseIf (chkFlagField2.Checked = True And cboFFFieldValue2.SelectedIndex = 1 And chkNullField2.Checked = False) Then
            ErrorProvider1.SetError(chkNullField2, "Includes non " & cboFFFieldName2.SelectedItem.ToString & " (both meaningful value and empty-NULL value), returns empty result.")

            Return "Error_6.2: Selected " & cboFFFieldName2.SelectedItem.ToString & ", Includes None and not 'And Null', returns empty result."
        End If

        ' Start every group empty, so a group with nothing selected, or one that hits an empty
        ' branch, adds no condition.
        strWhereModifier = ""
        strWhereQualifier = ""
        strWhereSource = ""
        strWhereCustomFlag = ""

        strWhereField1 = ""
        strWhereField2 = ""

        'CHECK MODIFIER
        If cboFFValueModifier.SelectedIndex <> -1 Then
            ' The Modifier column name comes from entry 14 of the translated reserved-field table.
            ' The next three groups use literal column names.
            strTemp_tData = astrReservedFieldTranslated_tData(14)
            ' A Modifier value is used only if one is selected. SelectedIndex -1 skips the whole
            ' group.
            strTemp_FilterValue = CStr(cboFFValueModifier.SelectedItem)

            ' The item equal to c_strLine adds no condition. Neither does a value with all three
            ' boxes clear (the next ElseIf).
            If strTemp_FilterValue = c_strLine Then
            ElseIf (chkFilterModifier.Checked = False And chkFlagModifier.Checked = False And chkNullModifier.Checked = False) Then
            ElseIf cboFFValueModifier.SelectedItem = "All" Then
                ' "All" covers every meaningful value, so only the NULL rows are decided. Filter
                ' with Null clear excludes all values and keeps NULLs, giving "(col Is Null)".
                ' Flag with Null clear keeps all values but not NULL, giving "( NOT(col Is Null)
                ' )". With Null checked, no condition is added.
                If chkFilterModifier.Checked = True Then
                    If chkNullModifier.Checked = True Then
                        strWhereModifier = ""
                    Else
                        strWhereModifier = "(" & strTemp_tData & " Is Null)"
                    End If
                ElseIf chkFlagModifier.Checked = True Then
                    If chkNullModifier.Checked = True Then
                        strWhereModifier = ""
                    Else
                        strWhereModifier = "( NOT(" & strTemp_tData & " Is Null) )"
                    End If
                End If
            ElseIf cboFFValueModifier.SelectedItem = "None" Then
                ' "None" decides only about NULL rows. Filter with Null drops NULLs, giving
                ' NOT(col Is Null). Flag with Null keeps only NULLs, giving (col Is Null). With
                ' Null clear, no condition is added.
                If chkFilterModifier.Checked = True Then
                    If chkNullModifier.Checked = True Then
                        strWhereModifier = "( NOT(" & strTemp_tData & " Is Null) )"
                    Else
                        strWhereModifier = ""
                    End If
                ElseIf chkFlagModifier.Checked = True Then
                    If chkNullModifier.Checked = True Then
                        strWhereModifier = "(" & strTemp_tData & " Is Null)"
                    Else
                        strWhereModifier = ""
                    End If
                End If
            ElseIf cboFFValueModifier.SelectedItem = "Multiple Selection" Then
                ' For "Multiple Selection" the combo's Tag must already hold a bracketed SQL
                ' predicate, because "NOT" is joined to it with no space. Example: Tag "(M IN
                ' ('a','b'))" with Filter and Null clear gives "((NOT(M IN ('a','b'))) OR (M Is
                ' Null ) )".
                strTemp_FFValueModifier = cboFFValueModifier.Tag.ToString()
                If chkFilterModifier.Checked = True Then
                    If chkNullModifier.Checked = True Then
                        strWhereModifier = "( NOT" & strTemp_FFValueModifier & ")"
                    Else
                        strWhereModifier = "((NOT" & strTemp_FFValueModifier & ") OR " & "(" & strTemp_tData & " Is Null ) )"
                    End If
                ElseIf chkFlagModifier.Checked = True Then
                    If chkNullModifier.Checked = True Then
                        strWhereModifier = "(" & strTemp_FFValueModifier & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                    Else
                        strWhereModifier = strTemp_FFValueModifier
                    End If
                End If
            Else
                ' Single quotes are doubled so the value stays one SQL string literal. Example:
                ' O'Neil becomes 'O''Neil'.
                strTemp_FilterValue = Replace(strTemp_FilterValue, "'", "''")
                If chkFilterModifier.Checked = True Then
                    ' In SQL, col <> 'v' is never true for NULL, so with Null checked NULL rows
                    ' drop out. With Null clear, "OR col Is Null" keeps them.
                    If chkNullModifier.Checked = True Then
                        strWhereModifier = "(" & strTemp_tData & "<> '" & strTemp_FilterValue & "')"
                    Else
                        strWhereModifier = "((" & strTemp_tData & "<> '" & strTemp_FilterValue & "') OR (" & strTemp_tData & " Is Null))"
                    End If
                ElseIf chkFlagModifier.Checked = True Then
                    If chkNullModifier.Checked = True Then
                        ' Flag with Null checked accepts the value or NULL. With Null clear it
                        ' accepts only the exact value, e.g. "( M='A')".
                        strWhereModifier = "((" & strTemp_tData & "='" & strTemp_FilterValue & "')" & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                    Else
                        strWhereModifier = "( " & strTemp_tData & "='" & strTemp_FilterValue & "')"
                    End If
                End If
            End If
        End If


        ' The first condition starts the clause with " WHERE ", and later ones are joined with "
        ' AND ". Example: empty SQL_Where plus "(M Is Null)" gives " WHERE (M Is Null)". A later
        ' "( Qualifier='A')" then gives " WHERE (M Is Null) AND ( Qualifier='A')".
        If Len(strWhereModifier) <> 0 Then
            If Len(QueryCurrent.SQL_Where) = 0 Then
                QueryCurrent.SQL_Where = " WHERE " & strWhereModifier
            Else
                QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND " & strWhereModifier
            End If
        End If

        'CHECK QUALIFIER
        If cboFFValueQualifier.SelectedIndex <> -1 Then
            ' Same rules as the Modifier group, with the column name fixed as "Qualifier".
            strTemp_tData = "Qualifier"
            strTemp_FilterValue = CStr(cboFFValueQualifier.SelectedItem)

            If strTemp_FilterValue = c_strLine Then
            ElseIf (chkFilterQualifier.Checked = False And chkFlagQualifier.Checked = False And chkNullQualifier.Checked = False) Then
            ElseIf cboFFValueQualifier.SelectedItem = "All" Then
                If chkFilterQualifier.Checked = True Then
                    If chkNullQualifier.Checked = True Then
                        strWhereQualifier = ""
                    Else
                        strWhereQualifier = "(" & strTemp_tData & " Is Null)"
                    End If
                ElseIf chkFlagQualifier.Checked = True Then
                    If chkNullQualifier.Checked = True Then
                        strWhereQualifier = ""
                    Else
                        strWhereQualifier = "( NOT(" & strTemp_tData & " Is Null) )"
                    End If
                End If
            ElseIf cboFFValueQualifier.SelectedItem = "None" Then
                If chkFilterQualifier.Checked = True Then
                    If chkNullQualifier.Checked = True Then
                        strWhereQualifier = "( NOT(" & strTemp_tData & " Is Null) )"
                    Else
                        strWhereQualifier = ""
                    End If
                ElseIf chkFlagQualifier.Checked = True Then
                    If chkNullQualifier.Checked = True Then
                        strWhereQualifier = "(" & strTemp_tData & " Is Null)"
                    Else
                        strWhereQualifier = ""
                    End If
                End If
            ElseIf cboFFValueQualifier.SelectedItem = "Multiple Selection" Then
                strTemp_FFValueQualifier = cboFFValueQualifier.Tag.ToString()
                If chkFilterQualifier.Checked = True Then
                    If chkNullQualifier.Checked = True Then
                        strWhereQualifier = "( NOT" & strTemp_FFValueQualifier & ")"
                    Else
                        strWhereQualifier = "((NOT" & strTemp_FFValueQualifier & ") OR " & "(" & strTemp_tData & " Is Null ) )"
                    End If
                ElseIf chkFlagQualifier.Checked = True Then
                    If chkNullQualifier.Checked = True Then
                        strWhereQualifier = "(" & strTemp_FFValueQualifier & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                    Else
                        strWhereQualifier = strTemp_FFValueQualifier
                    End If
                End If
            Else
                strTemp_FilterValue = Replace(strTemp_FilterValue, "'", "''")
                If chkFilterQualifier.Checked = True Then
                    If chkNullQualifier.Checked = True Then
                        strWhereQualifier = "(" & strTemp_tData & "<> '" & strTemp_FilterValue & "')"
                    Else
                        strWhereQualifier = "((" & strTemp_tData & "<> '" & strTemp_FilterValue & "') OR (" & strTemp_tData & " Is Null))"
                    End If
                ElseIf chkFlagQualifier.Checked = True Then
                    If chkNullQualifier.Checked = True Then
                        strWhereQualifier = "((" & strTemp_tData & "='" & strTemp_FilterValue & "')" & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                    Else
                        strWhereQualifier = "( " & strTemp_tData & "='" & strTemp_FilterValue & "')"
                    End If
                End If
            End If
        End If

        ' Appends the Qualifier condition with the same WHERE/AND rule.
        If Len(strWhereQualifier) <> 0 Then
            If Len(QueryCurrent.SQL_Where) = 0 Then
                QueryCurrent.SQL_Where = " WHERE " & strWhereQualifier
            Else
                QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND " & strWhereQualifier
            End If
        End If

        'CHECK SOURCE
        If cboFFValueSource.SelectedIndex <> -1 Then
            ' Same rules as the Modifier group, with the column name fixed as "Source".
            strTemp_tData = "Source"
            strTemp_FilterValue = CStr(cboFFValueSource.SelectedItem)

            If strTemp_FilterValue = c_strLine Then
            ElseIf (chkFilterSource.Checked = False And chkFlagSource.Checked = False And chkNullSource.Checked = False) Then
            ElseIf cboFFValueSource.SelectedItem = "All" Then
                If chkFilterSource.Checked = True Then
                    If chkNullSource.Checked = True Then
                        strWhereSource = ""
                    Else
                        strWhereSource = "(" & strTemp_tData & " Is Null)"
                    End If
                ElseIf chkFlagSource.Checked = True Then
                    If chkNullSource.Checked = True Then
                        strWhereSource = ""
                    Else
                        strWhereSource = "( NOT(" & strTemp_tData & " Is Null) )"
                    End If
                End If
            ElseIf cboFFValueSource.SelectedItem = "None" Then
                If chkFilterSource.Checked = True Then
                    If chkNullSource.Checked = True Then
                        strWhereSource = "( NOT(" & strTemp_tData & " Is Null) )"
                    Else
                        strWhereSource = ""
                    End If
                ElseIf chkFlagSource.Checked = True Then
                    If chkNullSource.Checked = True Then
                        strWhereSource = "(" & strTemp_tData & " Is Null)"
                    Else
                        strWhereSource = ""
                    End If
                End If
            ElseIf cboFFValueSource.SelectedItem = "Multiple Selection" Then
                strTemp_FFValueSource = cboFFValueSource.Tag.ToString()
                If chkFilterSource.Checked = True Then
                    If chkNullSource.Checked = True Then
                        strWhereSource = "( NOT" & strTemp_FFValueSource & ")"
                    Else
                        strWhereSource = "((NOT" & strTemp_FFValueSource & ") OR " & "(" & strTemp_tData & " Is Null ) )"
                    End If
                ElseIf chkFlagSource.Checked = True Then
                    If chkNullSource.Checked = True Then
                        strWhereSource = "(" & strTemp_FFValueSource & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                    Else
                        strWhereSource = strTemp_FFValueSource
                    End If
                End If
            Else
                strTemp_FilterValue = Replace(strTemp_FilterValue, "'", "''")
                If chkFilterSource.Checked = True Then
                    If chkNullSource.Checked = True Then
                        strWhereSource = "(" & strTemp_tData & "<> '" & strTemp_FilterValue & "')"
                    Else
                        strWhereSource = "((" & strTemp_tData & "<> '" & strTemp_FilterValue & "') OR (" & strTemp_tData & " Is Null))"
                    End If
                ElseIf chkFlagSource.Checked = True Then
                    If chkNullSource.Checked = True Then
                        strWhereSource = "((" & strTemp_tData & "='" & strTemp_FilterValue & "')" & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                    Else
                        strWhereSource = "( " & strTemp_tData & "='" & strTemp_FilterValue & "')"
                    End If
                End If
            End If
        End If

        ' Appends the Source condition with the same WHERE/AND rule.
        If Len(strWhereSource) <> 0 Then
            If Len(QueryCurrent.SQL_Where) = 0 Then
                QueryCurrent.SQL_Where = " WHERE " & strWhereSource
            Else
                QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND " & strWhereSource
            End If
        End If

        'CHECK CustomFlag
        If cboFFValueCustomFlag.SelectedIndex <> -1 Then
            ' Same rules as the Modifier group, with the column name fixed as "CustomFlag".
            strTemp_tData = "CustomFlag"
            strTemp_FilterValue = CStr(cboFFValueCustomFlag.SelectedItem)

            If strTemp_FilterValue = c_strLine Then
            ElseIf (chkFilterCustomFlag.Checked = False And chkFlagCustomFlag.Checked = False And chkNullCustomFlag.Checked = False) Then
            ElseIf cboFFValueCustomFlag.SelectedItem = "All" Then
                If chkFilterCustomFlag.Checked = True Then
                    If chkNullCustomFlag.Checked = True Then
                        strWhereCustomFlag = ""
                    Else
                        strWhereCustomFlag = "(" & strTemp_tData & " Is Null)"
                    End If
                ElseIf chkFlagCustomFlag.Checked = True Then
                    If chkNullCustomFlag.Checked = True Then
                        strWhereCustomFlag = ""
                    Else
                        strWhereCustomFlag = "( NOT(" & strTemp_tData & " Is Null) )"
                    End If
                End If
            ElseIf cboFFValueCustomFlag.SelectedItem = "None" Then
                If chkFilterCustomFlag.Checked = True Then
                    If chkNullCustomFlag.Checked = True Then
                        strWhereCustomFlag = "( NOT(" & strTemp_tData & " Is Null) )"
                    Else
                        strWhereCustomFlag = ""
                    End If
                ElseIf chkFlagCustomFlag.Checked = True Then
                    If chkNullCustomFlag.Checked = True Then
                        strWhereCustomFlag = "(" & strTemp_tData & " Is Null)"
                    Else
                        strWhereCustomFlag = ""
                    End If
                End If
            ElseIf cboFFValueCustomFlag.SelectedItem = "Multiple Selection" Then
                strTemp_FFValueCustomFlag = cboFFValueCustomFlag.Tag.ToString()
                If chkFilterCustomFlag.Checked = True Then
                    If chkNullCustomFlag.Checked = True Then
                        strWhereCustomFlag = "( NOT" & strTemp_FFValueCustomFlag & ")"
                    Else
                        strWhereCustomFlag = "((NOT" & strTemp_FFValueCustomFlag & ") OR " & "(" & strTemp_tData & " Is Null ) )"
                    End If
                ElseIf chkFlagCustomFlag.Checked = True Then
                    If chkNullCustomFlag.Checked = True Then
                        strWhereCustomFlag = "(" & strTemp_FFValueCustomFlag & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                    Else
                        strWhereCustomFlag = strTemp_FFValueCustomFlag
                    End If
                End If
            Else
                strTemp_FilterValue = Replace(strTemp_FilterValue, "'", "''")
                If chkFilterCustomFlag.Checked = True Then
                    If chkNullCustomFlag.Checked = True Then
                        strWhereCustomFlag = "(" & strTemp_tData & "<> '" & strTemp_FilterValue & "')"
                    Else
                        strWhereCustomFlag = "((" & strTemp_tData & "<> '" & strTemp_FilterValue & "') OR (" & strTemp_tData & " Is Null))"
                    End If
                ElseIf chkFlagCustomFlag.Checked = True Then
                    If chkNullCustomFlag.Checked = True Then
                        strWhereCustomFlag = "((" & strTemp_tData & "='" & strTemp_FilterValue & "')" & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                    Else
                        strWhereCustomFlag = "( " & strTemp_tData & "='" & strTemp_FilterValue & "')"
                    End If
                End If
            End If
        End If

        ' Appends the CustomFlag condition with the same WHERE/AND rule.
        If Len(strWhereCustomFlag) <> 0 Then
            If Len(QueryCurrent.SQL_Where) = 0 Then
                QueryCurrent.SQL_Where = " WHERE " & strWhereCustomFlag
            Else
                QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND " & strWhereCustomFlag
            End If
        End If

        ' Cleared so the Oracle conversion for field 1 starts from an empty string.
        strDateTemp = ""

        ' Filter Field 1 ============================================================================================
        If (cboFFFieldValue1.SelectedIndex <> -1 And cboFFFieldName1.SelectedIndex <> -1) Then
            ' Field 1 needs both a field name and a value selected. The column name is the
            ' selected item's FieldValidValue, and its FieldDataFormat decides how a single value
            ' is turned into SQL.
            strTemp_tData = cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString
            strTemp_FFFieldValue1 = cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldDataFormat.ToString
            strTemp_FilterValue = cboFFFieldValue1.SelectedItem.ToString

            ' The c_strLine item, all boxes clear, "All", "None" and "Multiple Selection" follow
            ' the same rules as the fixed groups. Field 1's Tag supplies the multiple-selection
            ' predicate.
            If strTemp_FilterValue = c_strLine Then
            ElseIf (chkFilterField1.Checked = False And chkFlagField1.Checked = False And chkNullField1.Checked = False) Then
            ElseIf cboFFFieldValue1.SelectedItem = "All" Then
                If chkFilterField1.Checked = True Then
                    If chkNullField1.Checked = True Then
                        strWhereField1 = ""
                    Else
                        strWhereField1 = "(" & strTemp_tData & " Is Null)"
                    End If
                ElseIf chkFlagField1.Checked = True Then
                    If chkNullField1.Checked = True Then
                        strWhereField1 = ""
                    Else
                        strWhereField1 = "( NOT(" & strTemp_tData & " Is Null) )"
                    End If
                End If
            Else
                If cboFFFieldValue1.SelectedItem = "None" Then
                    If chkFilterField1.Checked = True Then
                        If chkNullField1.Checked = True Then
                            strWhereField1 = "( NOT(" & strTemp_tData & " Is Null) )"
                        Else
                            strWhereField1 = ""
                        End If
                    ElseIf chkFlagField1.Checked = True Then
                        If chkNullField1.Checked = True Then
                            strWhereField1 = "(" & strTemp_tData & " Is Null)"
                        Else
                            strWhereField1 = ""
                        End If
                    End If
                ElseIf cboFFFieldValue1.SelectedItem = "Multiple Selection" Then
                    strTemp_FilterType = cboFFFieldValue1.Tag.ToString()
                    If chkFilterField1.Checked = True Then
                        If chkNullField1.Checked = True Then
                            strWhereField1 = "( NOT" & strTemp_FilterType & ")"
                        Else
                            strWhereField1 = "((NOT" & strTemp_FilterType & ") OR " & "(" & strTemp_tData & " Is Null ) )"
                        End If
                    ElseIf chkFlagField1.Checked = True Then
                        If chkNullField1.Checked = True Then
                            strWhereField1 = "(" & strTemp_FilterType & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                        Else
                            strWhereField1 = strTemp_FilterType
                        End If
                    End If
                Else

                    ' Oracle date values are compared as shown, so the filter value is converted first
                    If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = enumDataType.Oracle Then
                        ' Only on an Oracle project, only for a date-time format, and only when
                        ' the text parses as a date is the value replaced. The handler fills
                        ' strDateTemp, which then becomes the filter value. The format passed on
                        ' is swapped for the literal "system.DateToString", so the condition
                        ' builder sees the converted text with that format in place of the field's
                        ' own.
                        If IsDateTimeField(strTemp_FFFieldValue1) Then
                            If IsDate(strTemp_FilterValue) Then
                                ' Convert filter value to how is shown so the like match works
                                g_objConnString.OracleDateTimeValueHandler(modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex, CDate(strTemp_FilterValue), strDateTemp)
                                strTemp_FilterValue = strDateTemp
                                strTemp_FFFieldValue1 = "system.DateToString"
                            End If
                        End If
                    End If

                    ' GetSQLPhaseDoneByDateType writes the condition into strWhereField1 and
                    ' returns whether it succeeded. False is passed for Filter and True for Flag.
                    ' When it returns False the condition is cleared, so the field is quietly left
                    ' out instead of producing an error.
                    If chkFilterField1.Checked = True Then
                        If chkNullField1.Checked = True Then
                            If GetSQLPhaseDoneByDateType(strTemp_tData, strTemp_FilterValue, strTemp_FFFieldValue1, False, strWhereField1) = False Then
                                strWhereField1 = ""
                            End If
                        Else
                            ' Filter with Null clear wraps the built condition as "(cond OR (col
                            ' Is Null))" so NULL rows stay in. With Null checked, the condition is
                            ' used as built.
                            If GetSQLPhaseDoneByDateType(strTemp_tData, strTemp_FilterValue, strTemp_FFFieldValue1, False, strWhereField1) = True Then
                                strWhereField1 = "(" & strWhereField1 & " OR " & "(" & strTemp_tData & " Is Null))"
                            Else
                                strWhereField1 = ""
                            End If
                        End If
                    ElseIf chkFlagField1.Checked = True Then
                        If chkNullField1.Checked = True Then
                            ' Flag with Null checked adds "OR (col Is Null)" so NULL rows are
                            ' included too. With Null clear, the built condition is used alone.
                            If GetSQLPhaseDoneByDateType(strTemp_tData, strTemp_FilterValue, strTemp_FFFieldValue1, True, strWhereField1) = True Then
                                strWhereField1 = "(" & strWhereField1 & " OR " & "(" & strTemp_tData & " Is Null))"
                            Else
                                strWhereField1 = ""
                            End If
                        Else
                            If GetSQLPhaseDoneByDateType(strTemp_tData, strTemp_FilterValue, strTemp_FFFieldValue1, True, strWhereField1) = False Then
                                strWhereField1 = ""
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' strTemp_tData still holds field 1's column here, because the field 1 block is the last
        ' to set it before this test.
        If Len(strWhereField1) <> 0 Then
            ' When the column matches entry 5 of the translated reserved-field table (ignoring
            ' case), each occurrence of the name in the condition is rewritten as [gTDATA].[name],
            ' tying it to the data table. Example: "(X Is Null)" becomes "([T].[X] Is Null)" when
            ' gTDATA is T.
            If strTemp_tData.ToLower = astrReservedFieldTranslated_tData(5).ToLower Then
                strWhereField1 = strWhereField1.Replace(strTemp_tData, "[" & gTDATA & "].[" & strTemp_tData & "]")
            End If

            ' Appends field 1's condition with the same WHERE/AND rule as the fixed groups.
            If Len(QueryCurrent.SQL_Where) = 0 Then
                QueryCurrent.SQL_Where = " WHERE " & strWhereField1
            Else
                QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND " & strWhereField1
            End If
        End If


        ' Filter Field 2 ============================================================================================
        strDateTemp = ""
        ' Field 2 repeats field 1's logic with its own combos, boxes and Tag. strDateTemp was
        ' cleared just before, so field 1's converted date cannot carry over.
        If (cboFFFieldValue2.SelectedIndex <> -1 And cboFFFieldName2.SelectedIndex <> -1) Then
            ' The column name and data format come from the selected field-name item, as for field
            ' 1.
            strTemp_tData = cboFFFieldName2.Items(cboFFFieldName2.SelectedIndex).FieldValidValue.ToString
            strTemp_FFFieldValue2 = cboFFFieldName2.Items(cboFFFieldName2.SelectedIndex).FieldDataFormat.ToString
            strTemp_FilterValue = cboFFFieldValue2.SelectedItem.ToString

            ' The c_strLine item and all boxes clear add nothing. "All", "None" and "Multiple
            ' Selection" follow the shared rules.
            If strTemp_FilterValue = c_strLine Then
            ElseIf (chkFilterField2.Checked = False And chkFlagField2.Checked = False And chkNullField2.Checked = False) Then
            ElseIf cboFFFieldValue2.SelectedItem = "All" Then
                If chkFilterField2.Checked = True Then
                    If chkNullField2.Checked = True Then
                        strWhereField2 = ""
                    Else
                        strWhereField2 = "(" & strTemp_tData & " Is Null)"
                    End If
                ElseIf chkFlagField2.Checked = True Then
                    If chkNullField2.Checked = True Then
                        strWhereField2 = ""
                    Else
                        strWhereField2 = "( NOT(" & strTemp_tData & " Is Null) )"
                    End If
                End If
            Else
                If cboFFFieldValue2.SelectedItem = "None" Then
                    If chkFilterField2.Checked = True Then
                        If chkNullField2.Checked = True Then
                            strWhereField2 = "( NOT(" & strTemp_tData & " Is Null) )"
                        Else
                            strWhereField2 = ""
                        End If
                    ElseIf chkFlagField2.Checked = True Then
                        If chkNullField2.Checked = True Then
                            strWhereField2 = "(" & strTemp_tData & " Is Null)"
                        Else
                            strWhereField2 = ""
                        End If
                    End If
                ElseIf cboFFFieldValue2.SelectedItem = "Multiple Selection" Then
                    strTemp_FilterType = cboFFFieldValue2.Tag.ToString()
                    If chkFilterField2.Checked = True Then
                        If chkNullField2.Checked = True Then
                            strWhereField2 = "( NOT" & strTemp_FilterType & ")"
                        Else
                            strWhereField2 = "((NOT" & strTemp_FilterType & ") OR " & "(" & strTemp_tData & " Is Null ) )"
                        End If
                    ElseIf chkFlagField2.Checked = True Then
                        If chkNullField2.Checked = True Then
                            strWhereField2 = "(" & strTemp_FilterType & " OR " & "(" & strTemp_tData & " Is Null" & " ))"
                        Else
                            strWhereField2 = strTemp_FilterType
                        End If
                    End If
                Else

                    ' Oracle date values are compared as shown, so the filter value is converted first
                    If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = enumDataType.Oracle Then
                        ' The Oracle date conversion works exactly as for field 1. Only a
                        ' parseable date on a date-time format is converted, and the format
                        ' becomes "system.DateToString".
                        If IsDateTimeField(strTemp_FFFieldValue2) Then
                            If IsDate(strTemp_FilterValue) Then
                                ' Convert filter value to how is shown so the like match works
                                g_objConnString.OracleDateTimeValueHandler(modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex, CDate(strTemp_FilterValue), strDateTemp)
                                strTemp_FilterValue = strDateTemp
                                strTemp_FFFieldValue2 = "system.DateToString"
                            End If
                        End If
                    End If

                    ' The builder result is handled as for field 1. A False return clears the
                    ' condition, and the Null box decides whether "OR (col Is Null)" is added.
                    If chkFilterField2.Checked = True Then
                        If chkNullField2.Checked = True Then
                            If GetSQLPhaseDoneByDateType(strTemp_tData, strTemp_FilterValue, strTemp_FFFieldValue2, False, strWhereField2) = False Then
                                strWhereField2 = ""
                            End If
                        Else
                            If GetSQLPhaseDoneByDateType(strTemp_tData, strTemp_FilterValue, strTemp_FFFieldValue2, False, strWhereField2) = True Then
                                strWhereField2 = "(" & strWhereField2 & " OR " & "(" & strTemp_tData & " Is Null))"
                            Else
                                strWhereField2 = ""
                            End If
                        End If
                    ElseIf chkFlagField2.Checked = True Then
                        If chkNullField2.Checked = True Then
                            If GetSQLPhaseDoneByDateType(strTemp_tData, strTemp_FilterValue, strTemp_FFFieldValue2, True, strWhereField2) = True Then
                                strWhereField2 = "(" & strWhereField2 & " OR " & "(" & strTemp_tData & " Is Null))"
                            Else
                                strWhereField2 = ""
                            End If
                        Else
                            If GetSQLPhaseDoneByDateType(strTemp_tData, strTemp_FilterValue, strTemp_FFFieldValue2, True, strWhereField2) = False Then
                                strWhereField2 = ""
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If Len(strWhereField2) <> 0 Then
            ' The same reserved-field test as for field 1. It now uses field 2's column name, so
            ' only names matching entry 5 get the [gTDATA] prefix.
            If strTemp_tData.ToLower = astrReservedFieldTranslated_tData(5).ToLower Then
                strWhereField2 = strWhereField2.Replace(strTemp_tData, "[" & gTDATA & "].[" & strTemp_tData & "]")
            End If

            ' Appends field 2's condition last, with the same WHERE/AND rule.
            If Len(QueryCurrent.SQL_Where) = 0 Then
                QueryCurrent.SQL_Where = " WHERE " & strWhereField2
            Else
                QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND " & strWhereField2
            End If

        End If

        ' Reached only when no check above returned an error. The caller can tell success from the
        ' "Error_" messages by this exact text.
        Return "PASS"
    End Function

#End Region

End Class

End Namespace

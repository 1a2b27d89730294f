' Builds and checks the query behind a data-checking form and loads the table's data into its
' grid. The CheckedChanged handlers keep each filter row's include and exclude boxes opposite to
' each other and warn about contradictory NULL settings. CheckQueryOrder and CheckQueryFilterFlag
' read the four sort rows and four filter rows and append ORDER BY and WHERE text to QueryCurrent.
' Both return "PASS" or an error message. The loaders open an OleDb connection, fill DataSets, and
' refill the key list, the grid and the field list that the other methods read from.
Imports System.Data.OleDb

Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

#Region "Enumeration, internal variables and Properities Zone"
    



#End Region


#Region "Methods"

    ''' <summary>
    ''' Handles the four chkFilterField boxes. The sender's Tag (1 to 4) picks the chkFlagField box
    ''' in the same row, which is set to the opposite state, so each row has exactly one of the two
    ''' checked. Any exception, such as a missing or non-numeric Tag, is swallowed.
    ''' </summary>
    Private Sub chkExcludeField_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterField1.CheckedChanged, chkFilterField2.CheckedChanged, chkFilterField3.CheckedChanged, chkFilterField4.CheckedChanged
        Try
            Dim chkClickExclude As CheckBox
            Dim intTagI As Integer

            ' blnStartReact is False while the form is being set up, so the pairing logic stays
            ' off until the user can act.
            If Not blnStartReact Then Exit Sub

            ErrorProvider1.SetError(sender, "")
            ' The Tag text is converted implicitly to Integer; text that is not a number throws
            ' here and the handler quietly does nothing.
            intTagI = sender.Tag.ToString
            ' Any tag other than 1, 2 or 3 falls to row 4.
            Select Case intTagI
                Case 1
                    chkClickExclude = chkFlagField1
                Case 2
                    chkClickExclude = chkFlagField2
                Case 3
                    chkClickExclude = chkFlagField3
                Case Else
                    chkClickExclude = chkFlagField4
            End Select

            ' Setting the partner box raises chkIncludeItems_CheckedChanged. That handler sets
            ' this box back to the value it already has, so CheckedChanged does not fire again and
            ' no loop starts.
            If sender.Checked = False Then
                chkClickExclude.Checked = True
            Else
                chkClickExclude.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the handler above for the chkFlagField boxes: it sets the same row's
    ''' chkFilterField to the opposite state. It also clears any NULL warning on that row, because
    ''' changing include or exclude changes whether the warning still applies.
    ''' </summary>
    Private Sub chkIncludeItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlagField1.CheckedChanged, chkFlagField2.CheckedChanged, chkFlagField3.CheckedChanged, chkFlagField4.CheckedChanged
        Dim chkClickInclude As CheckBox
        Dim chkNullRow As CheckBox
        Dim intTagI As Integer

        If Not blnStartReact Then Exit Sub

        Try
            intTagI = sender.Tag.ToString
            Select Case intTagI
                Case 1
                    chkClickInclude = chkFilterField1
                    chkNullRow = chkNullField1
                Case 2
                    chkClickInclude = chkFilterField2
                    chkNullRow = chkNullField2
                Case 3
                    chkClickInclude = chkFilterField3
                    chkNullRow = chkNullField3
                Case Else
                    chkClickInclude = chkFilterField4
                    chkNullRow = chkNullField4
            End Select
            ' Only the row's NULL box is cleared here, because the warnings from
            ' chkNull_CheckedChanged and CheckQueryFilterFlag are attached to that box.
            ErrorProvider1.SetError(chkNullRow, "")

            If sender.Checked = False Then
                chkClickInclude.Checked = True
            Else
                chkClickInclude.Checked = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs when a row's NULL box changes. It shows, without blocking, the same two contradictions
    ''' that CheckQueryFilterFlag later rejects, so the user sees the problem before running the
    ''' query.
    ''' </summary>
    Private Sub chkNull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNullField1.CheckedChanged, chkNullField2.CheckedChanged, chkNullField3.CheckedChanged, chkNullField4.CheckedChanged
        Dim cboName As ComboBox
        Dim cboValue As ComboBox
        Dim chkInclude As CheckBox
        Dim chkExclude As CheckBox
        Dim intTagI As Integer

        If Not blnStartReact Then Exit Sub

        Try
            ErrorProvider1.SetError(sender, "")

            intTagI = sender.Tag.ToString
            Select Case intTagI
                Case 1
                    chkInclude = chkFilterField1
                    chkExclude = chkFlagField1

                    cboValue = cboFFFieldValue1
                    cboName = cboFFFieldName1
                Case 2
                    chkInclude = chkFilterField2
                    chkExclude = chkFlagField2
                    cboValue = cboFFFieldValue2
                    cboName = cboFFFieldName2
                Case 3
                    chkInclude = chkFilterField3
                    chkExclude = chkFlagField3
                    cboValue = cboFFFieldValue3
                    cboName = cboFFFieldName3
                Case Else
                    chkInclude = chkFilterField4
                    chkExclude = chkFlagField4
                    cboValue = cboFFFieldValue4
                    cboName = cboFFFieldName4
            End Select

            ' First value-list entry (index 0, the NULL case) with include and NULL both checked
            ' gives a filter that matches nothing. The message names the field by the
            ' FieldValidValue of the selected field item. If no field is selected, Items(-1)
            ' throws and the warning is skipped.
            If chkInclude.Checked And cboValue.SelectedIndex = 0 And sender.Checked = True Then
                ErrorProvider1.SetError(sender, "Excludes ALL " & cboName.Items(cboName.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result")
            End If

            ' Second value-list entry (index 1, the not-NULL case) with exclude checked and NULL
            ' unchecked also matches nothing.
            If chkExclude.Checked And cboValue.SelectedIndex = 1 And sender.Checked = False Then
                ErrorProvider1.SetError(sender, "Includes None of " & cboName.Items(cboName.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result")
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks the sort rows and then builds the ORDER BY clause. A row takes part only when its
    ''' lblO label holds an order number. It must then have a field selected, and no two such rows
    ''' may share a field. On success the fields are appended to QueryCurrent.SQL_Order in
    ''' order-number order and "PASS" is returned; otherwise the message text is returned and an
    ''' error icon is shown.
    ''' </summary>
    Private Function CheckQueryOrder() As String
        Dim con As Control
        Dim cbo As ComboBox
        Dim o As Control
        Dim boxCboOrder As ComboBox
        Dim intTagI As Integer, intTagO As Integer
        Dim lblCurrentOrder As Label
        Dim lblCompareOrder As Label
        Dim strFieldname As String
        Dim intCurrentOrder As Integer
        Dim intCompareOrder As Integer


        Try
            intTagI = -1
            intTagO = -1
            'Check sequence entered by the user valid or not
            For Each con In TableLayoutPanel1.Controls
                ' Every ComboBox in TableLayoutPanel1 is treated as a sort-field box whose Tag (1
                ' to 4) links it to lblO1 to lblO4.
                If TypeOf con Is ComboBox Then
                    cbo = con
                    ErrorProvider1.SetError(cbo, "")
                    intTagI = cbo.Tag.ToString
                    Select Case intTagI
                        Case 1
                            lblCurrentOrder = lblO1
                        Case 2
                            lblCurrentOrder = lblO2
                        Case 3
                            lblCurrentOrder = lblO3
                        Case Else
                            lblCurrentOrder = lblO4
                    End Select

                    ' A numbered row with no field selected is rejected at once, before the
                    ' duplicate check runs for it.
                    If cbo.SelectedIndex = -1 And Len(lblCurrentOrder.Text) <> 0 Then
                        ErrorProvider1.SetError(cbo, "Sort field " & intTagI.ToString & " is empty.")
                        Return "Sort field " & intTagI.ToString & " is empty."
                    End If

                    'Scanning each dropdown sort field
                    'And Check only those that actually have sort 1,2,3 or 4 assigned
                    'Is there any dropdown that has the same sort field? if so show an error message
                    For Each o In TableLayoutPanel1.Controls
                        If TypeOf o Is ComboBox Then
                            boxCboOrder = o
                            intTagO = boxCboOrder.Tag.ToString
                            Select Case intTagO
                                Case 1
                                    lblCompareOrder = lblO1
                                Case 2
                                    lblCompareOrder = lblO2
                                Case 3
                                    lblCompareOrder = lblO3
                                Case Else
                                    lblCompareOrder = lblO4
                            End Select

                            ' Rows are compared by SelectedIndex, so two numbered rows that point
                            ' at the same list entry count as duplicates. The error icon goes on
                            ' the second row's order label.
                            If intTagI <> intTagO AndAlso cbo.SelectedIndex = boxCboOrder.SelectedIndex AndAlso Len(lblCurrentOrder.Text) <> 0 And Len(lblCompareOrder.Text) <> 0 Then
                                ErrorProvider1.SetError(lblCompareOrder, "Sort field " & intTagO.ToString & " is the same as field " & intTagI.ToString & ".")
                                Return "Sort field " & intTagO.ToString & " is the same as field " & intTagI.ToString & "."
                            End If
                        End If
                    Next
                End If
            Next

            'Sort through out the group/descend sequence
            'Generate sort clause from the sort sequence
            strFieldname = ""
            ' For each order number 1 to 4, the controls are scanned for the box whose label holds
            ' that number. Example: lblO1="2" with field A and lblAD1="DESC", and lblO3="1" with
            ' field C, give " ORDER BY [T].[C], [T].[A] DESC". Numbers outside 1 to 4 are never
            ' matched, and a gap such as 1 and 3 still keeps both.
            For intCurrentOrder = 1 To 4
                'Scanning each dropdown sort field, start from sort index 1 to 4
                'Put sort clause together according to the sort sequence 
                For Each o In TableLayoutPanel1.Controls
                    If TypeOf o Is ComboBox Then
                        boxCboOrder = o
                        intTagI = boxCboOrder.Tag.ToString
                        Select Case intTagI
                            Case 1
                                lblCurrentOrder = lblO1
                                lblCompareOrder = lblAD1
                            Case 2
                                lblCurrentOrder = lblO2
                                lblCompareOrder = lblAD2
                            Case 3
                                lblCurrentOrder = lblO3
                                lblCompareOrder = lblAD3
                            Case Else
                                lblCurrentOrder = lblO4
                                lblCompareOrder = lblAD4
                        End Select

                        ' CInt on a label that is not a number throws, and the Catch below returns
                        ' the error text instead of "PASS".
                        If Len(lblCurrentOrder.Text) <> 0 Then
                            'Add it to sort clause only if there were a sort number and match the sort sequence 
                            intCompareOrder = CInt(lblCurrentOrder.Text)
                            If intCompareOrder = intCurrentOrder Then
                                ' The field name is the item's ToString and is wrapped in brackets
                                ' together with InputDataTableName.
                                strFieldname = boxCboOrder.SelectedItem.ToString
                                ' Text is appended to whatever SQL_Order already holds, so
                                ' SQL_Order must be empty before this runs; the refresh link calls
                                ' QueryCurrent.SQL_Clear first.
                                If Len(QueryCurrent.SQL_Order) = 0 Then
                                    QueryCurrent.SQL_Order = " ORDER BY [" & InputDataTableName & "].[" & strFieldname & "]"
                                Else
                                    QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & ", [" & InputDataTableName & "].[" & strFieldname & "]"
                                End If

                                'Follow up with "DESC" on the same matching sort sequence
                                If lblCompareOrder.Text = "DESC" Then
                                    QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & " DESC"
                                End If
                                ' Stops at the first box carrying this order number, so a given
                                ' number adds at most one field.
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            Return "PASS"
        Catch ex As Exception
            ' Unlike CheckQueryFilterFlag, errors here come back as message text, which the caller
            ' can tell apart from "PASS".
            Return Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Turns the four filter rows into WHERE conditions joined with AND in QueryCurrent.SQL_Where.
    ''' Each row's field item supplies the column expression (FieldValidValue) and data format
    ''' (FieldDataFormat). The value box's entry and the include, exclude and NULL boxes choose the
    ''' condition. Returns "PASS", or the first contradiction message found.
    ''' </summary>
    Private Function CheckQueryFilterFlag() As String
        Dim strCompareValue As String
        Dim chkInclude As CheckBox
        Dim chkExclude As CheckBox
        Dim chkNull As CheckBox
        Dim cboName As ComboBox
        Dim cboValue As ComboBox
        Dim strName As String, strFormat As String
        Dim strValue As String
        Dim strSQL As String
        Dim strkey As String
        Dim intTagI As Integer
        Dim chk As CheckBox
        Dim cbo As ComboBox

        ' Clears old error icons on every check box and combo in TableLayoutPanel7 so that only
        ' problems from this pass are shown.
        For intTagI = 0 To TableLayoutPanel7.Controls.Count - 1
            If TypeOf TableLayoutPanel7.Controls(intTagI) Is CheckBox Then
                chk = TableLayoutPanel7.Controls(intTagI)
                ErrorProvider1.SetError(chk, "")
            End If
            If TypeOf TableLayoutPanel7.Controls(intTagI) Is ComboBox Then
                cbo = TableLayoutPanel7.Controls(intTagI)
                ErrorProvider1.SetError(cbo, "")
            End If
        Next

        strCompareValue = ""
        strSQL = ""
        ' Rows are processed 1 to 4, and each row's condition is appended in that order.
        For intTagI = 1 To 4
            Select Case intTagI
                Case 1
                    chkInclude = chkFilterField1
                    chkExclude = chkFlagField1
                    chkNull = chkNullField1
                    cboValue = cboFFFieldValue1
                    cboName = cboFFFieldName1
                Case 2
                    chkInclude = chkFilterField2
                    chkExclude = chkFlagField2
                    chkNull = chkNullField2
                    cboValue = cboFFFieldValue2
                    cboName = cboFFFieldName2
                Case 3
                    chkInclude = chkFilterField3
                    chkExclude = chkFlagField3
                    chkNull = chkNullField3
                    cboValue = cboFFFieldValue3
                    cboName = cboFFFieldName3
                Case Else
                    chkInclude = chkFilterField4
                    chkExclude = chkFlagField4
                    chkNull = chkNullField4
                    cboValue = cboFFFieldValue4
                    cboName = cboFFFieldName4
            End Select

            'With NULL checked? if NULL Is checked That mean will accpert NULL as current value
            If chkInclude.Checked And cboValue.SelectedIndex = 0 And chkNull.Checked Then
                ' Include on the NULL entry with NULL accepted cancels itself out. The message is
                ' shown on the NULL box and returned, and nothing is added to SQL_Where for this
                ' or any later row.
                strCompareValue = "Excludes ALL " & cboName.Items(cboName.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result"
                ErrorProvider1.SetError(chkNull, strCompareValue)
                Return (strCompareValue)
            End If

            'With NULL checked? if NULL Is checked That mean will accpert NULL as current value
            If chkExclude.Checked And cboValue.SelectedIndex = 1 And chkNull.Checked = False Then
                ' Exclude on the not-NULL entry without NULL also leaves no rows, and is rejected
                ' the same way.
                strCompareValue = "Includes None of " & cboName.Items(cboName.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result"
                ErrorProvider1.SetError(chkNull, strCompareValue)
                Return (strCompareValue)
            End If

            ' A row adds a condition only when both a field and a value are selected.
            If cboValue.SelectedIndex <> -1 AndAlso cboName.SelectedIndex <> -1 Then
                strkey = cboName.Items(cboName.SelectedIndex).FieldValidValue.ToString
                strFormat = cboName.Items(cboName.SelectedIndex).FieldDataFormat.ToString
                strValue = cboValue.SelectedItem.ToString
                ' "----" in the value box means no value, so no condition is built for this row.
                If strValue <> "----" Then
                    ' A row with none of its three boxes checked skips the condition logic and
                    ' goes straight to the append step.
                    If chkInclude.Checked = False AndAlso chkExclude.Checked = False AndAlso chkNull.Checked = False Then
                        GoTo Exit_for
                    Else
                        ' Index 0 is the NULL entry. Include without NULL gives "(key Is Null)".
                        ' Exclude without NULL gives "( NOT(key Is Null) )". Exclude with NULL
                        ' adds nothing.
                        If cboValue.SelectedIndex = 0 Then
                            'Contains NULL
                            If chkInclude.Checked Then
                                If chkNull.Checked Then
                                    strSQL = ""
                                Else
                                    strSQL = "(" & strkey & " Is Null)"
                                End If
                            End If
                            If chkExclude.Checked Then
                                If chkNull.Checked Then
                                    strSQL = ""
                                Else
                                    strSQL = "( NOT(" & strkey & " Is Null) )"
                                End If
                            End If
                        ElseIf cboValue.SelectedIndex = 1 Then
                            'does not contain NULL
                            If chkInclude.Checked Then
                                ' Index 1 is the not-NULL entry. Include with NULL gives "(
                                ' NOT(key Is Null) )". Exclude with NULL gives "(key Is Null)".
                                ' Include without NULL adds nothing.
                                If chkNull.Checked Then
                                    strSQL = "( NOT(" & strkey & " Is Null) )"
                                Else
                                    strSQL = ""
                                End If
                            End If
                            If chkExclude.Checked Then
                                If chkNull.Checked Then
                                    strSQL = "(" & strkey & " Is Null)"
                                Else
                                    strSQL = ""
                                End If
                            End If
                        Else
                            'Check is this a combo code list?
                            If cboValue.SelectedItem.ToString = "Multiple Selection" Then
                                ' For "Multiple Selection" the value box's Tag holds a ready-made
                                ' condition, which is used as is, negated, or ORed with "key Is
                                ' Null". It is joined directly after "NOT" with no space, so the
                                ' Tag text must start with a delimiter such as "(".
                                strName = cboValue.Tag.ToString
                                If chkInclude.Checked Then
                                    If chkNull.Checked Then
                                        strSQL = "( NOT" & strName & ")"
                                    Else
                                        strSQL = "((NOT" & strName & ") OR (" & strkey & " Is Null ) )"
                                    End If
                                End If
                                If chkExclude.Checked Then
                                    If chkNull.Checked Then
                                        strSQL = "(" & strName & " OR (" & strkey & " Is Null ))"
                                    Else
                                        strSQL = strName
                                    End If
                                End If
                            Else
                                'Not a combocode
                                If chkInclude.Checked Then
                                    If chkNull.Checked Then
                                        ' For a single value, GetSQLPhaseDoneByDateType writes the
                                        ' comparison into strSQL according to strFormat. The
                                        ' fourth argument is False for include and True for
                                        ' exclude. A False result drops the row's condition;
                                        ' otherwise it may be wrapped as "(cond OR (key Is
                                        ' Null))".
                                        If GetSQLPhaseDoneByDateType(strkey, strValue, strFormat, False, strSQL) = False Then
                                            strSQL = ""
                                        End If
                                    Else
                                        If GetSQLPhaseDoneByDateType(strkey, strValue, strFormat, False, strSQL) = False Then
                                            strSQL = ""
                                        Else
                                            strSQL = "(" & strSQL & " OR (" & strkey & " Is Null))"
                                        End If
                                    End If
                                End If
                                If chkExclude.Checked Then
                                    If chkNull.Checked Then
                                        ' Exclude with NULL keeps rows where the comparison holds
                                        ' or the key is NULL.
                                        If GetSQLPhaseDoneByDateType(strkey, strValue, strFormat, True, strSQL) Then
                                            strSQL = "(" & strSQL & " OR (" & strkey & " Is Null))"
                                        Else
                                            strSQL = ""
                                        End If
                                    Else
                                        If GetSQLPhaseDoneByDateType(strkey, strValue, strFormat, True, strSQL) = False Then
                                            strSQL = ""
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
Exit_for:
                ' The first condition opens " WHERE "; later ones are joined with " AND ". As with
                ' SQL_Order, text is appended to what SQL_Where already holds.
                If Len(strSQL) <> 0 Then
                    If Len(QueryCurrent.SQL_Where) = 0 Then
                        QueryCurrent.SQL_Where = " WHERE " & strSQL
                    Else
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND " & strSQL
                    End If
                End If
            End If
        Next

        ' This function has no Try, so an exception, such as a field item without FieldValidValue,
        ' reaches the caller instead of becoming a message.
        Return "PASS"
    End Function

#Region "Group handler"

#Region "Group by and Order by functions"

    ''' <summary>
    ''' Resets the query text held in QueryCurrent and rebuilds the grid from the current settings.
    ''' Errors are shown in a box and also logged through InsertMessage. The Finally block restores
    ''' the cursor even after a failure.
    ''' </summary>
    Private Sub linkRefreshSelection_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkRefreshSelection.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            QueryCurrent.SQL_Clear()
            RefreshDataGridBasedOnUserSetups()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the distinct, sorted, non-blank values of FieldAsPrimaryKey into aRecordsInTableAsVVL
    ''' as clsValidValueList entries. Returns False when no key field is set, when the query result
    ''' is missing, or on any error, which is also shown to the user.
    ''' </summary>
    Private Function PopulateGeneralInfoTab() As Boolean
        Dim dta As OleDbDataAdapter
        Dim cmd As OleDbCommandBuilder
        Dim cnn As OleDbConnection
        Dim dst As DataSet
        Dim dtb As DataTable
        Dim rowCurrent As DataRow
        Dim i As Integer
        Dim strConnectionString As String
        Dim strSQL As String
        Dim objValidValueListClass As EltaTix.clsValidValueList
        Try
            dta = New OleDb.OleDbDataAdapter
            cmd = New OleDbCommandBuilder
            dst = New System.Data.DataSet

            ' Connection type 0 builds the connection string from the working database path
            ' through the shared g_objConnString. Other types use the dataset's own stored string.
            If SelectedDataset.ConnectionTypeIndex = 0 Then
                g_objConnString.ConnectionFilePath = CurrentWorkingOnDatabasePath
                strConnectionString = g_objConnString.ConnectionString
            Else
                strConnectionString = SelectedDataset.ConnectionString
            End If
            cnn = New OleDbConnection(strConnectionString)

            ' With no key field there is nothing to list. The connection has been created but not
            ' opened, and Finally disposes it.
            If Len(FieldAsPrimaryKey) = 0 Then
                PopulateGeneralInfoTab = False
                Exit Function
            End If

            ' GROUP BY on the key alone yields one row per distinct key. The SQL goes through
            ' TableAndFieldNameHandler with the connection type before it runs.
            strSQL = "SELECT [" & FieldAsPrimaryKey & "] FROM [" & InputDataTableName & "] GROUP BY [" & FieldAsPrimaryKey & "] ORDER BY [" & FieldAsPrimaryKey & "]"
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            cnn.Open()

            dta.SelectCommand = New OleDbCommand(strSQL, cnn)
            cmd = New OleDbCommandBuilder(dta)

            dst.Clear()
            dta.Fill(dst, "TempSelection")
            ' The lookup by name returns Nothing when the fill produced no table of that name, and
            ' the list is left untouched in that case.
            If dst.Tables("TempSelection") Is Nothing Then
                PopulateGeneralInfoTab = False
                Exit Function
            End If

            dtb = dst.Tables("TempSelection")

            aRecordsInTableAsVVL.Clear()
            For i = 0 To dtb.Rows.Count - 1
                rowCurrent = dtb.Rows(i)

                ' Rows whose key text is empty are skipped, so NULL keys never reach the list.
                If Len(rowCurrent(FieldAsPrimaryKey).ToString) > 0 Then
                    objValidValueListClass = New EltaTix.clsValidValueList(InputDataTableName, FieldAsPrimaryKey, rowCurrent(FieldAsPrimaryKey).ToString)
                    aRecordsInTableAsVVL.Add(objValidValueListClass)
                End If
            Next
            PopulateGeneralInfoTab = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            PopulateGeneralInfoTab = False
        Finally
            ' cnn stays Nothing if the failure happened before it was created, hence the check
            ' before Dispose.
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
        End Try
    End Function
#End Region

#End Region

#Region "Data Grid View handler"
    'So this procedure Is going To be use to get all records With out reference To filters
    Private Function RefreshDataGridWithAllDataAndPopulateFieldList() As Boolean
        ' Reloads every row of InputDataTableName, ignoring the filters, into dstShowResultNew
        ' under the table name "NewSelection". The result is bound to DataGridView1 and the total
        ' is stored in intTotalRecords_All. GetAllFieldsNameFromDatabase later reads the columns
        ' of this same table.
        Dim strConnectionString As String
        Dim strSQL As String

        ClearValueLableAndTextbox(lblSelectedValueFrom, txtSelectedValueTo)

        'Get Connection string to reflush object
        If SelectedDataset.ConnectionTypeIndex = 0 Then
            g_objConnString.ConnectionFilePath = CurrentWorkingOnDatabasePath
            strConnectionString = g_objConnString.ConnectionString
        Else
            strConnectionString = SelectedDataset.ConnectionString
        End If
        ' cnnDbNew, adpCurrentTableNew and dstShowResultNew are form-level objects shared with
        ' other grid code, so this call replaces the connection they use.
        cnnDbNew = New OleDbConnection(strConnectionString)

        blnChanged = False

        ' Without a key field, rows are ordered by a column named ID, which must then exist in the
        ' table.
        If Len(FieldAsPrimaryKey) = 0 Then
            strSQL = "SELECT * FROM [" & InputDataTableName & "] ORDER BY [ID]"
        Else
            strSQL = "SELECT * FROM [" & InputDataTableName & "] ORDER BY [" & FieldAsPrimaryKey & "]"
        End If

        Try
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            cnnDbNew.Open()

            'Use Adapter to select all related data according to SQL
            adpCurrentTableNew.SelectCommand = New OleDbCommand(strSQL, cnnDbNew)
            cmdbCurrentDbNew = New OleDbCommandBuilder(adpCurrentTableNew)

            ' dataset should clear before the adapter fill the new table     
            DataGridView1.DataSource = Nothing
            ' The grid is unbound before the DataSet is cleared, so the grid does not react to its
            ' bound rows being removed partway through the refill.
            dstShowResultNew.Clear()
            adpCurrentTableNew.Fill(dstShowResultNew, "NewSelection")
            dtbShowResultNew = dstShowResultNew.Tables("NewSelection")

            'Binding result from Adapter to DataGridView
            DataGridView1.DataSource = dstShowResultNew
            DataGridView1.DataMember = dstShowResultNew.Tables("NewSelection").TableName
            intTotalRecords_All = dstShowResultNew.Tables("NewSelection").Rows.Count
            ' Header-click sorting is turned off, so the grid keeps the order set by the SQL ORDER
            ' BY.
            For Each col As DataGridViewColumn In DataGridView1.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            Call InsertMessage(" Showing All Records: " & intTotalRecords_All, False)

            ' The connection is closed on success here, and the Finally block closes it again if
            ' an error left it open.
            cnnDbNew.Close()
            RefreshDataGridWithAllDataAndPopulateFieldList = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call InsertMessage(Err.Description, True)
            RefreshDataGridWithAllDataAndPopulateFieldList = False
        Finally
            If Not cnnDbNew Is Nothing Then
                If cnnDbNew.State <> ConnectionState.Closed Then
                    cnnDbNew.Close()
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds aFiledNamesListFromDB with one clsValidValueList per column of the "NewSelection"
    ''' table, so RefreshDataGridWithAllDataAndPopulateFieldList must have filled it first. If that
    ''' table is missing, the access throws, the user sees the error, and False is returned.
    ''' </summary>
    Private Function GetAllFieldsNameFromDatabase() As Boolean
        Dim aInfo As EltaTix.clsValidValueList
        Dim intTotalFields As Integer
        Dim i As Integer

        Try
            intTotalFields = dstShowResultNew.Tables("NewSelection").Columns.Count
            aFiledNamesListFromDB.Clear()
            For i = 0 To intTotalFields - 1
                aInfo = New EltaTix.clsValidValueList()
                aInfo.FieldTableName = InputDataTableName
                aInfo.FieldName = dstShowResultNew.Tables("NewSelection").Columns(i).ToString
                ' FieldName and FieldValidValue both get the column name; CheckQueryFilterFlag
                ' reads FieldValidValue from field items as the column expression in its
                ' conditions.
                aInfo.FieldValidValue = dstShowResultNew.Tables("NewSelection").Columns(i).ToString
                aInfo.FieldFlag = False ' this means nothing been click to choose
                ' The format is the .NET type name of the column, for example "System.String" or
                ' "System.DateTime".
                aInfo.FieldDataFormat = dstShowResultNew.Tables("NewSelection").Columns(i).DataType.ToString
                aFiledNamesListFromDB.Add(aInfo)
            Next
            Return (True)
        Catch ex As Exception
            ' The list may be partly rebuilt when this fails, because it was cleared before the
            ' loop.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try

    End Function

#End Region

#End Region




End Class
End Namespace

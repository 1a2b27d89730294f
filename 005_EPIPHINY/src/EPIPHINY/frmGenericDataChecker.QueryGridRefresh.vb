Option Explicit On

Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form

    'A arraylist holder contains a lsit of field names from the input table

    'Get the total number of input records from the table

    ''' <summary>
    ''' To QueryCurrent(clsQuerySqlStatement), not SelectedDataset.QuerySetting since it happens after SelectedDataset.QuerySetting query has been updated to QueryCurrent
    ''' Returns PASS if everything goes well (no filter, flag or both cases),
    ''' It returns error message if any of the error has been detected. For
    ''' example, same field is in both Filter condition and Flag condition but
    ''' their rules are inconsistent
    ''' </summary>
    ''' <returns>String [PASS, ERROR Message]</returns>
    ''' <remarks>It adds the filter or/and flag query to the current query pharse</remarks>
    Private Function CheckQueryFilterFlag() As String
        ' Clear the error provider check box first
        For i As Integer = 0 To TableLayoutPanel7.Controls.Count - 1 Step 1
            ' Errors from a previous check are cleared on every checkbox and combo in the panel,
            ' so only the control that fails now shows an icon.
            If TypeOf (TableLayoutPanel7.Controls.Item(i)) Is CheckBox Then
                Dim chk As CheckBox = CType(TableLayoutPanel7.Controls.Item(i), CheckBox)
                ErrorProvider1.SetError(chk, "")
            End If
            If TypeOf (TableLayoutPanel7.Controls.Item(i)) Is ComboBox Then
                Dim cbo As ComboBox = CType(TableLayoutPanel7.Controls.Item(i), ComboBox)
                ErrorProvider1.SetError(cbo, "")
            End If
        Next

        Dim strErr As String = ""
        Dim strFieldNameLevel1, strFieldNameLevel2, strFieldNameLevel3, strFieldNameLevel4 As String
        Dim strConditionLevel1, strConditionLevel2, strConditionLevel3, strConditionLevel4 As String
        Dim chkFilterLevel1, chkFilterLevel2, chkFilterLevel3, chkFilterLevel4, chkFlagLevel1, chkFlagLevel2, chkFlagLevel3, chkFlagLevel4, chkNullLevel1, chkNullLevel2, chkNullLevel3, chkNullLevel4 As CheckBox
        Dim cboFieldNameLevel1, cboFieldNameLevel2, cboFieldNameLevel3, cboFieldNameLevel4, cboFieldValueLevel1, cboFieldValueLevel2, cboFieldValueLevel3, cboFieldValueLevel4 As ComboBox
        Dim strMultipleSlePar As String

        Dim strSQLQuery As String = ""  'The query statement for that criteria

        ' Only handles when Both are true or at least one is true. Exclude the case when both are false
        For q As Integer = 1 To 4 Step 1
            'Rather than create four section of nearly identical code, use q as the counter over each item
            Select Case q
                Case Is = 1
                    chkFilterLevel1 = Me.chkFilterField1
                    chkFlagLevel1 = Me.chkFlagField1
                    chkNullLevel1 = Me.chkNullField1
                    cboFieldValueLevel1 = Me.cboFFFieldValue1
                    cboFieldNameLevel1 = Me.cboFFFieldName1
                Case Is = 2
                    chkFilterLevel1 = Me.chkFilterField2
                    chkFlagLevel1 = Me.chkFlagField2
                    chkNullLevel1 = Me.chkNullField2
                    cboFieldValueLevel1 = Me.cboFFFieldValue2
                    cboFieldNameLevel1 = Me.cboFFFieldName2
                Case Is = 3
                    chkFilterLevel1 = Me.chkFilterField3
                    chkFlagLevel1 = Me.chkFlagField3
                    chkNullLevel1 = Me.chkNullField3
                    cboFieldValueLevel1 = Me.cboFFFieldValue3
                    cboFieldNameLevel1 = Me.cboFFFieldName3
                Case Else
                    chkFilterLevel1 = Me.chkFilterField4
                    chkFlagLevel1 = Me.chkFlagField4
                    chkNullLevel1 = Me.chkNullField4
                    cboFieldValueLevel1 = Me.cboFFFieldValue4
                    cboFieldNameLevel1 = Me.cboFFFieldName4
            End Select

            ' Filter on "All" (index 0) with the empty-value box also checked removes every value
            ' and every NULL. Such a setup is rejected before its SQL is built, and the first
            ' failing row stops the whole check.
            If chkFilterLevel1.Checked = True And cboFieldValueLevel1.SelectedIndex = 0 And chkNullLevel1.Checked = True Then
                strErr = "Excludes ALL " & cboFieldNameLevel1.Items(cboFieldNameLevel1.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result"
                ErrorProvider1.SetError(chkNullLevel1, strErr)
                Return strErr
            End If

            ' Mirror rule for Flag: "All the values except" (index 1) without the empty-value box
            ' flags nothing at all, so it is rejected the same way.
            If chkFlagLevel1.Checked = True And cboFieldValueLevel1.SelectedIndex = 1 And chkNullLevel1.Checked = False Then
                strErr = "Includes None of " & cboFieldNameLevel1.Items(cboFieldNameLevel1.SelectedIndex).FieldValidValue.ToString & " (both meaningful value and empty-NULL value), returns empty result"
                ErrorProvider1.SetError(chkNullLevel1, strErr)
                Return strErr
            End If

            If Not (cboFieldValueLevel1.SelectedIndex = -1 Or cboFieldNameLevel1.SelectedIndex = -1) Then
                ' FieldValidValue supplies the column name written into the SQL and
                ' FieldDataFormat the type name. Both are read late-bound, so every item in the
                ' field list must expose these two members.
                strConditionLevel1 = cboFieldNameLevel1.Items(cboFieldNameLevel1.SelectedIndex).FieldValidValue.ToString
                strFieldNameLevel1 = cboFieldNameLevel1.Items(cboFieldNameLevel1.SelectedIndex).FieldDataFormat.ToString
                strMultipleSlePar = cboFieldValueLevel1.SelectedItem.ToString

                ' "----" is a separator entry in the value list and adds no new condition.
                If Not (strMultipleSlePar = "----") Then
                    If chkFilterLevel1.Checked = False And chkFlagLevel1.Checked = False And chkNullLevel1.Checked = False Then
                        'Nothing happens
                    ElseIf cboFieldValueLevel1.SelectedIndex = 0 Then  ' All
                        'Filter Checked, so everything should be kept
                        If chkFilterLevel1.Checked = True Then
                            ' If ignoring null is not checked. Not ignore Null " &
                            If chkNullLevel1.Checked = True Then
                                strSQLQuery = ""
                            Else
                                strSQLQuery = "(" & strConditionLevel1 & " Is Null)"
                            End If
                        End If

                        'Flag checked, so nothing should be kept
                        If chkFlagLevel1.Checked = True Then
                            ' If ignoring null is not checked. Not ignore Null " &
                            If chkNullLevel1.Checked = True Then
                                strSQLQuery = ""
                            Else
                                strSQLQuery = "( NOT(" & strConditionLevel1 & " Is Null) )"
                            End If
                        End If
                    ElseIf cboFieldValueLevel1.SelectedIndex = 1 Then  'All the values except
                        'Filter Checked, so everything should be kept
                        If chkFilterLevel1.Checked = True Then
                            ' If ignoring null is not checked. Not ignore Null " &
                            If chkNullLevel1.Checked = True Then
                                strSQLQuery = "( NOT(" & strConditionLevel1 & " Is Null) )"
                            Else
                                strSQLQuery = ""
                            End If
                        End If

                        'Flag checked, so nothing should be kept
                        If chkFlagLevel1.Checked = True Then
                            ' If ignoring null is not checked. Not ignore Null " &
                            If chkNullLevel1.Checked = True Then
                                strSQLQuery = "(" & strConditionLevel1 & " Is Null)"
                            Else
                                strSQLQuery = ""
                            End If
                        End If
                    Else
                        If cboFieldValueLevel1.SelectedItem.ToString = "Multiple Selection" Then
                            Dim strMultipleQuery As String
                            ' The Tag holds the predicate for the multiple selection. It is
                            ' spliced in right after NOT with no space, so it has to be a complete
                            ' bracketed expression on its own.
                            strMultipleQuery = cboFieldValueLevel1.Tag.ToString
                            'Intersect of these two domains 
                            If chkFilterLevel1.Checked = True Then
                                If chkNullLevel1.Checked = True Then
                                    strSQLQuery = "( NOT" & strMultipleQuery & ")"

                                Else
                                    strSQLQuery = "((NOT" & strMultipleQuery & ") OR (" & strConditionLevel1 & " Is Null ) )"

                                End If

                            End If


                            If chkFlagLevel1.Checked = True Then
                                If chkNullLevel1.Checked = True Then
                                    strSQLQuery = "(" & strMultipleQuery & " OR (" & strConditionLevel1 & " Is Null ))"
                                Else
                                    strSQLQuery = strMultipleQuery
                                End If
                            End If

                        Else
                            If chkFilterLevel1.Checked = True Then
                                ' If ignoring null is not checked. Not ignore Null " &
                                If chkNullLevel1.Checked = True Then
                                    ' The last argument receives the generated fragment. When the
                                    ' call returns False the fragment is cleared.
                                    If Not GetSQLPhaseDoneByDateType(strConditionLevel1, strMultipleSlePar, strFieldNameLevel1, False, strSQLQuery) Then
                                        strSQLQuery = ""
                                    End If
                                Else
                                    If Not GetSQLPhaseDoneByDateType(strConditionLevel1, strMultipleSlePar, strFieldNameLevel1, False, strSQLQuery) Then
                                        strSQLQuery = ""
                                    Else
                                        ' Filter with the empty-value box unchecked keeps NULLs as
                                        ' well, so the value fragment is ORed with Is Null.
                                        strSQLQuery = "(" & strSQLQuery & " OR (" & strConditionLevel1 & " Is Null))"
                                    End If
                                End If
                            End If

                            If chkFlagLevel1.Checked = True Then
                                ' If ignoring null is not checked. Not ignore Null " &
                                If chkNullLevel1.Checked = True Then
                                    ' Flag with the empty-value box checked flags NULLs as well as
                                    ' the chosen value.
                                    If GetSQLPhaseDoneByDateType(strConditionLevel1, strMultipleSlePar, strFieldNameLevel1, True, strSQLQuery) Then
                                        strSQLQuery = "(" & strSQLQuery & " OR (" & strConditionLevel1 & " Is Null))"
                                    Else
                                        strSQLQuery = ""
                                    End If
                                Else

                                    If Not GetSQLPhaseDoneByDateType(strConditionLevel1, strMultipleSlePar, strFieldNameLevel1, True, strSQLQuery) Then
                                        strSQLQuery = ""
                                    End If
                                End If

                            End If
                        End If
                    End If

                End If

                ' Each level's fragment is ANDed onto the WHERE clause, and the first fragment
                ' opens it with " WHERE ". Example: level 1 gives "(A Is Null)" and level 3 gives
                ' "( NOT(B Is Null) )", so SQL_Where becomes " WHERE (A Is Null) AND ( NOT(B Is
                ' Null) )".
                If Len(strSQLQuery) <> 0 Then
                    If Len(QueryCurrent.SQL_Where) = 0 Then
                        QueryCurrent.SQL_Where = " WHERE " & strSQLQuery
                    Else
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND " & strSQLQuery
                    End If
                End If
            End If

        Next q

        ' Callers compare against the exact text "PASS"; any other string is shown to the user as
        ' the error.
        Return "PASS"

    End Function

    Private Sub linkRefreshSelection_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkRefreshSelection.LinkClicked

        Try
            Me.Cursor = Cursors.WaitCursor

            ' CheckQueryFilterFlag appends to SQL_Where with " AND ", so the phrases must be
            ' emptied here or the previous refresh's conditions would be combined with the new
            ' ones.
            QueryCurrent.SQL_Clear()

            'Start constructing the new query
            RefreshDataGridBasedOnUserSetups()
        Catch ex As Exception
            ' Err is filled from the caught exception, so its Description is the exception's
            ' message.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Function RefreshDataGridWithAllDataAndPopulateFieldList() As Boolean
        Dim strConnectionString As String 'String
        ClearValueLableAndTextbox(Me.lblSelectedValueFrom, Me.txtSelectedValueTo) 'AND clean the value lable and textbox 

        ' Index 0 means the dataset lives in the working database file, so the shared connection
        ' string is pointed at that path. Any other type uses the dataset's stored connection
        ' string.
        If SelectedDataset.ConnectionTypeIndex = 0 Then
            g_objConnString.ConnectionFilePath = CurrentWorkingOnDatabasePath
            strConnectionString = g_objConnString.ConnectionString
        Else
            strConnectionString = SelectedDataset.ConnectionString
        End If
        ' A new connection is created on every full load and kept in cnnDbNew; the filtered
        ' refresh reopens and closes this same object.
        cnnDbNew = New OleDb.OleDbConnection(strConnectionString)
        Me.blnChanged = False

        Dim strSQl As String

        ' With no primary-key field set, the table must have an [ID] column, otherwise the SELECT
        ' fails and False is returned.
        If Len(FieldAsPrimaryKey) = 0 Then
            strSQl = "SELECT * FROM [" & Me.InputDataTableName & "] ORDER BY [ID]"
        Else
            strSQl = "SELECT * FROM [" & Me.InputDataTableName & "] ORDER BY [" & Me.FieldAsPrimaryKey & "]"
        End If

        Try

            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQl)

            cnnDbNew.Open()

            'Fill dataset from table
            adpCurrentTableNew.SelectCommand = New OleDb.OleDbCommand(strSQl, cnnDbNew)

            ' The command builder derives insert, update and delete commands from this SELECT so
            ' grid edits can be written back through the adapter. It needs a key column in the
            ' result for update and delete.
            cmdbCurrentDbNew = New OleDb.OleDbCommandBuilder(adpCurrentTableNew)

            ' Unbinding first makes the grid rebuild its columns for the new table, whose columns
            ' may differ, and keeps it from adding a blank row while the data set is refilled.
            Me.DataGridView1.DataSource = Nothing
            'Clear data set first
            dstShowResultNew.Clear()
            adpCurrentTableNew.Fill(dstShowResultNew, "NewSelection")

            'Create a dataview
            dtbShowResultNew = dstShowResultNew.Tables("NewSelection")
            Me.DataGridView1.DataSource = dstShowResultNew
            Me.DataGridView1.DataMember = dstShowResultNew.Tables("NewSelection").TableName
            'Return the number of records retrieved to be a global variable
            Me.intTotalRecords_All = dstShowResultNew.Tables("NewSelection").Rows.Count

            Dim ItemColumn As DataGridViewColumn
            For Each ItemColumn In DataGridView1.Columns

                ' Header-click sorting is turned off so the row order stays the one from the
                ' query's ORDER BY.
                ItemColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next ItemColumn

            InsertMessage(" Showing All Records: " & intTotalRecords_All, False)

            cnnDbNew.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

            Return False
        Finally
            ' This closes the connection when Fill or the binding throws after Open.
            If Not cnnDbNew Is Nothing Then
                If Not cnnDbNew.State = ConnectionState.Closed Then
                    cnnDbNew.Close()
                End If
            End If

        End Try

    End Function

    Private Function GetAllFieldsNameFromDatabase() As Boolean
        Dim i As Integer
        Dim intNumberFields As Integer

        Try
            ' Reads the table filled by the last load. If "NewSelection" does not exist yet,
            ' Tables returns Nothing, the exception is caught and False is returned.
            intNumberFields = dstShowResultNew.Tables("NewSelection").Columns.Count

            'Clear arraylist
            aFiledNamesListFromDB.Clear()

            For i = 0 To intNumberFields - 1 Step 1
                'for dicrete value
                Dim objValidValue As New clsValidValueList
                objValidValue.FieldTableName = Me.InputDataTableName
                objValidValue.FieldName = dstShowResultNew.Tables("NewSelection").Columns(i).ToString
                ' FieldName and FieldValidValue both get the column name, and FieldDataFormat gets
                ' the column's .NET type name, such as "System.String".
                objValidValue.FieldValidValue = dstShowResultNew.Tables("NewSelection").Columns(i).ToString
                objValidValue.FieldFlag = False
                objValidValue.FieldDataFormat = dstShowResultNew.Tables("NewSelection").Columns(i).DataType.ToString

                aFiledNamesListFromDB.Add(objValidValue)
            Next i

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Private Function RefreshDataGridBasedOnUserSetups() As Boolean

        Dim strConnectionString As String 'String

        Dim strFilterResult, strCombinePass As String

        Dim strErr As String
        Try
            Dim intTotalRecordsAfterRefreshDataGrid As Integer

            Try

                ' strErr is only used as the message box caption for the setup checks.
                strErr = "Query criteria check"

                'If check box 1 to 4 are all nothing, then use original dataset
                'Only check the criteria setup
                If cboFFFieldName1.SelectedIndex = -1 And cboFFFieldName2.SelectedIndex = -1 And cboFFFieldName3.SelectedIndex = -1 And cboFFFieldName4.SelectedIndex = -1 And cboSortItem1.SelectedIndex = -1 And cboSortItem2.SelectedIndex = -1 And cboSortItem3.SelectedIndex = -1 And cboSortItem4.SelectedIndex = -1 Then
                    Return RefreshDataGridWithAllDataAndPopulateFieldList()
                End If

                ' Query result Order check
                strCombinePass = CheckQueryOrder()
                If strCombinePass <> "PASS" Then
                    strFilterResult = "Error in the result order setup." & vbNewLine & vbNewLine & strCombinePass
                    MessageBox.Show(strFilterResult, strErr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                'Chk[9] filter field check
                strCombinePass = CheckQueryFilterFlag()
                If strCombinePass <> "PASS" Then
                    strFilterResult = "Error in the Filter/Flag setups." & vbNewLine & vbNewLine & strCombinePass
                    MessageBox.Show(strFilterResult, strErr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                QueryCurrent.SQL_Select = "SELECT " & Me.InputDataTableName & ".*"
                QueryCurrent.SQL_From = " FROM " & Me.InputDataTableName
                ' SQL_Statement is built from the phrases here, so Select, From and the WHERE
                ' conditions must already be set.
                QueryCurrent.SQL_GenerateSQLFromPahse()

                'Chk[10] create a new query based on user's settings
                g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, QueryCurrent.SQL_Statement)


                ' This reuses the connection created by the last full load; this path does not
                ' create one.
                cnnDbNew.Open()

                'Fill a new dataset from the current table
                adpCurrentTableNew.SelectCommand = New OleDb.OleDbCommand(QueryCurrent.SQL_Statement, cnnDbNew)

                cmdbCurrentDbNew = New OleDb.OleDbCommandBuilder(adpCurrentTableNew)

                'Clear all the dataset
                Me.DataGridView1.DataSource = Nothing
                dstShowResultNew.Clear()

                'Fill a new dataset
                adpCurrentTableNew.Fill(dstShowResultNew, "NewSelection")

                'Create a variable to hold a dataview
                dtbShowResultNew = dstShowResultNew.Tables("NewSelection")

                'Set datagrid view's source to dstNewSelection
                Me.DataGridView1.DataSource = dstShowResultNew
                Me.DataGridView1.DataMember = dstShowResultNew.Tables("NewSelection").TableName

                'Return the total number of records
                intTotalRecordsAfterRefreshDataGrid = dstShowResultNew.Tables("NewSelection").Rows.Count

                Dim ItemColumn As DataGridViewColumn
                For Each ItemColumn In DataGridView1.Columns

                    ItemColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                Next ItemColumn

                'Show string
                InsertMessage(" Showing Records: " & intTotalRecordsAfterRefreshDataGrid & " / " & intTotalRecords_All, False)

                cnnDbNew.Close()

                Return True

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                InsertMessage(Err.Description, True)
                Return False
            End Try
        Finally

            ' The outer Finally also runs on the early Return False paths, where the connection
            ' was never opened, hence the state check.
            If Not cnnDbNew Is Nothing Then
                If Not cnnDbNew.State = ConnectionState.Closed Then
                    cnnDbNew.Close()
                End If
            End If

        End Try
    End Function

    ''' <summary>
    ''' Save query filter and sort setups
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lnkSaveQuery_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSaveQuery.LinkClicked
        Try
            ' Chk[8] save the query?
            CommitUserChangesToDBBasedOnUserSetSelectons(True)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    Private Sub cmnuExportWholeColumnToShapefile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportWholeColumnToShapefile.Click
        Try
            ' True exports whole columns, False only the selected rows.
            ExportTableRowsToShapefile(True)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try

    End Sub

    Private Sub cmnuExportSelectedRowsToShapefile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportSelectedRowsToShapefile.Click
        Try
            ExportTableRowsToShapefile(False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

End Class
End Namespace

' Gathers summary statistics and lists of distinct values from the data table named by gTDATA. One
' function serves a MySQL source and one serves an Oracle source, both reached over OLE DB. Each
' function first checks that the table exists. Then, depending on two flags, it fills the ByRef
' clsResultStatistics with the sample date range, counts and field lists, and it rebuilds the
' module-level aValidValueList_CurrentUI_Query from the distinct non-null values of four reserved
' columns. The two functions differ in identifier quoting, in date functions and in when the
' schema field lists are read relative to opening the connection.
Imports System.Data.OleDb

Namespace EPIPHINY
Partial Module modGroup

#Region "CollectSqlDatasetStatisticsAndFieldVVLs_MySQL"
    ''' <summary>
    ''' Returns True when the requested collections finish and False when the table is missing or a
    ''' schema or query step fails. The two Boolean flags choose independently whether statistics,
    ''' value lists, both or neither are collected.
    ''' </summary>
    Public Function CollectDatasetStatisticsAndFieldVVLs_MySQL(ByVal objGivenSqlDataset As EltaTix.clsConnectionSQL, ByVal blnGivenStatResultCheckingRequired As Boolean, _
    ByVal blnGivenFieldsVVLCheckingRequired As Boolean, ByRef objReturnStat As clsResultStatistics) As Boolean
        'v20.1

        '–
        '1. "tData" exists?
        '–
        If TableExistsGeneral(objGivenSqlDataset.ConnectionString, gTDATA, SchemaDestinationEnumeration.DatabaseType.TableSchema_Access) = False Then
            ' Nothing is opened or reset before this point, so on this path objReturnStat and the
            ' shared value list are left exactly as the caller passed them.
            Return False
        End If
        '–

        Dim objSqlCmd As New OleDb.OleDbCommand
        Dim objSqlConn As OleDbConnection
        Dim ds As DataSet = New DataSet
        Dim objSqlDatasetCollectedDataAdapter As OleDb.OleDbDataAdapter
        Dim objSqlDatasetCollectedDataSet As DataSet

        objSqlConn = New OleDbConnection

        '——
        objSqlConn.ConnectionString = objGivenSqlDataset.ConnectionString
        objSqlDatasetCollectedDataAdapter = New OleDb.OleDbDataAdapter
        objSqlDatasetCollectedDataSet = New DataSet
        '——

        Try

            ' One connection is opened here and shared by every scalar query and adapter fill that
            ' follows; the Finally block closes it on every exit from this Try.
            objSqlConn.Open()
            objSqlCmd.Connection = objSqlConn
            '-------------------------------------
            If blnGivenStatResultCheckingRequired = True Then
                ' Statistics are reset only when they are requested, so a call that only rebuilds
                ' value lists keeps whatever the caller's object already held.
                objReturnStat.InitializeAll()

                '——
                ' Now get the sample statistics for CURRENT UI
                '——
                '————————————————————

                'start of sample data
                objSqlCmd.CommandText = "SELECT Min(`" & astrReservedFieldTranslated_tData(tdata.eiSAMPLE_DATE) & "`) AS StartOfSampleDate FROM `" & gTDATA & "`"
                ' Min over an empty table or an all-null column returns DBNull, and StartDate then
                ' keeps its initialized value. The query is executed once for this test and again
                ' on the next line to read the value.
                If objSqlCmd.ExecuteScalar Is System.DBNull.Value Then
                Else
                    objReturnStat.StartDate = CType(objSqlCmd.ExecuteScalar, Date)
                End If
                '————————————————————


                'end of sample data
                objSqlCmd.CommandText = "SELECT Max(`" & astrReservedFieldTranslated_tData(tdata.eiSAMPLE_DATE) & "`) AS EndOfSampleDate FROM `" & gTDATA & "`"
                If objSqlCmd.ExecuteScalar Is System.DBNull.Value Then
                Else
                    ' The property is named EndData as it stands; it receives the latest sample
                    ' date under the same DBNull rule as StartDate.
                    objReturnStat.EndData = CType(objSqlCmd.ExecuteScalar, Date)
                End If
                '————————————————————'————————————————————
                'all data

                objSqlCmd.CommandText = "SELECT Count(`" & astrReservedFieldTranslated_tData(tdata.eiID) & "`) AS CountOfID FROM `" & gTDATA & "`"
                ' Count of a column counts only non-null IDs and returns 0 rather than DBNull on
                ' an empty table, so the Integer cast needs no null test.
                objReturnStat.TotalRecordsNumber = CType(objSqlCmd.ExecuteScalar, Integer)
                ' Count DISTINCT ignores nulls, so rows with no parameter name do not add to
                ' ParameterNumbers; the same holds for sites on the next query.
                objSqlCmd.CommandText = "SELECT Count(DISTINCT `" & astrReservedFieldTranslated_tData(tdata.eiPARAMETER_NAME) & "`) AS Expr1  FROM `" & gTDATA & "`"
                objReturnStat.ParameterNumbers = CType(objSqlCmd.ExecuteScalar, Integer)

                objSqlCmd.CommandText = "SELECT Count(DISTINCT `" & astrReservedFieldTranslated_tData(tdata.eiSITE_ID) & "`) AS Expr1  FROM `" & gTDATA & "`"
                objReturnStat.SiteNumbers = CType(objSqlCmd.ExecuteScalar, Integer)
                '————————————————————

                objSqlCmd.CommandText = "SELECT Count(DISTINCT DATE(`" & astrReservedFieldTranslated_tData(tdata.eiSAMPLE_DATE) & "`))  FROM `" & gTDATA & "`"
                ' DATE strips the time part before counting. For example, rows at 08:00 and 17:30
                ' on one day and 09:00 on the next day give 2, not 3.
                objReturnStat.DateNumbers = CType(objSqlCmd.ExecuteScalar, Integer)


                'modification 20071022 ****************************************************************
                'This part got out of hand.
                'When objReturnStat & objReturnStat2 combine again, re-do this part.
                '
                Dim strSQL As String = ""
                ' The MySQL type index tells the shared schema helpers which dialect to use for
                ' the calls below.
                Const intDbTypeIndex As Integer = meDatabaseType.MySqlDB

                ' Fills FieldsArrayListAsTfd from the table schema over the already open
                ' connection. On failure the function returns False, and the Finally block still
                ' closes the connection.
                If InitializeFieldsArrayListGeneralByReadingSchemaTable(intDbTypeIndex, objSqlConn.ConnectionString, gTDATA, objReturnStat.FieldsArrayListAsTfd, _
                                                     True) = False Then
                    Return False
                End If

                Dim strMessage As String = ""
                ' Derives FieldsArrayList from the schema list just read, so it must run after the
                ' call above; the helper's own message is shown when it fails.
                If MakeFieldNameArrayListAsVvlFromTdf(objReturnStat.FieldsArrayListAsTfd, objReturnStat.FieldsArrayList, _
                                                      "FieldNameOfTDATA", strMessage) = False Then
                    MessageBox.Show(strMessage)
                    Return False
                End If

                ' The results of these two checks for systemFlag and QaFlag are not tested, so
                ' their outcome never stops the collection.
                FieldExistsInTableWithActionGeneralSimple(intDbTypeIndex, objSqlConn.ConnectionString, gTDATA, "systemFlag", _
                                                         objReturnStat.FieldsArrayListAsTfd, "")

                FieldExistsInTableWithActionGeneralSimple(intDbTypeIndex, objSqlConn.ConnectionString, gTDATA, "QaFlag", _
                 objReturnStat.FieldsArrayListAsTfd, "")

            End If
            '-------------------------------------
            'It seems that, for the database enhancement on 2007/10/16,
            'it is needed to throw out many tables structure to begin with a new milestone.
            'But now, still follow the old fashion

            If blnGivenFieldsVVLCheckingRequired = True Then

                ' The shared list is emptied only when value lists are requested, so afterwards it
                ' holds values from this table alone; when the flag is False it keeps its previous
                ' contents.
                aValidValueList_CurrentUI_Query.Clear()
                '————————————————————
                Dim iRowsCounter As Integer

                Dim strSQL As String

                ' Each of the four columns has its own Try with an empty Catch. A failing query
                ' skips only that column's values, keeps the entries already added and moves on to
                ' the next column.
                Try

                    'MODIFIER
                    strSQL = "SELECT distinct `" & astrReservedFieldTranslated_tData(tdata.eiMODIFIER) & "`" _
                    & "  FROM `" & gTDATA & "`" _
                    & " WHERE ((Not (`" & astrReservedFieldTranslated_tData(tdata.eiMODIFIER) & "`) Is Null)) ORDER BY `" & astrReservedFieldTranslated_tData(tdata.eiMODIFIER) & "`"

                    ' A new command is bound to the already open connection; because the adapter
                    ' receives an open connection, Fill leaves it open for the next column.
                    objSqlDatasetCollectedDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objSqlConn)
                    ' The DataSet is reused across columns. Clear removes the rows of every table
                    ' in it, and each column fills a table under its own name, so the lookup below
                    ' reads only this query's rows.
                    objSqlDatasetCollectedDataSet.Clear()
                    objSqlDatasetCollectedDataAdapter.Fill(objSqlDatasetCollectedDataSet, "tModifier")
                    Dim objSqlTableCollectedData As DataTable = objSqlDatasetCollectedDataSet.Tables("tModifier")
                    Dim aVvlGivenSqlField As EltaTix.clsValidValueList
                    ' Zero distinct values adds nothing; the loop bounds would also give no passes
                    ' in that case.
                    If objSqlTableCollectedData.Rows.Count > 0 Then
                        For iRowsCounter = 0 To objSqlTableCollectedData.Rows.Count - 1
                            aVvlGivenSqlField = New EltaTix.clsValidValueList
                            aVvlGivenSqlField.FieldTableName = gTDATA
                            aVvlGivenSqlField.FieldName = astrReservedFieldTranslated_tData(tdata.eiMODIFIER)

                            ' Item(0) is the only selected column. The WHERE clause excludes
                            ' nulls, and DISTINCT collapses repeats, so rows holding A, B and A
                            ' add two entries, A then B, in ORDER BY order.
                            aVvlGivenSqlField.FieldValidValue = objSqlTableCollectedData.Rows(iRowsCounter).Item(0).ToString
                            aValidValueList_CurrentUI_Query.Add(aVvlGivenSqlField)
                        Next
                    End If
                Catch ex As Exception

                End Try
                '————————————————————
                Try
                    'QUALIFIER
                    strSQL = "SELECT distinct `" & astrReservedFieldTranslated_tData(tdata.eiQUALIFIER) & "`" _
                    & "  FROM `" & gTDATA & "`" _
                    & " WHERE ((Not (`" & astrReservedFieldTranslated_tData(tdata.eiQUALIFIER) & "`) Is Null)) ORDER BY `" & astrReservedFieldTranslated_tData(tdata.eiQUALIFIER) & "`"

                    ' Same pattern as the modifier block, with qualifier values appended after all
                    ' modifier entries.
                    objSqlDatasetCollectedDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objSqlConn)
                    objSqlDatasetCollectedDataSet.Clear()
                    objSqlDatasetCollectedDataAdapter.Fill(objSqlDatasetCollectedDataSet, "tQualifier")
                    Dim objSqlTableCollectedData As DataTable = objSqlDatasetCollectedDataSet.Tables("tQualifier")
                    Dim aVvlGivenSqlField As EltaTix.clsValidValueList
                    If objSqlTableCollectedData.Rows.Count > 0 Then
                        For iRowsCounter = 0 To objSqlTableCollectedData.Rows.Count - 1
                            aVvlGivenSqlField = New EltaTix.clsValidValueList
                            aVvlGivenSqlField.FieldTableName = gTDATA
                            aVvlGivenSqlField.FieldName = astrReservedFieldTranslated_tData(tdata.eiQUALIFIER)

                            aVvlGivenSqlField.FieldValidValue = objSqlTableCollectedData.Rows(iRowsCounter).Item(0).ToString
                            aValidValueList_CurrentUI_Query.Add(aVvlGivenSqlField)
                        Next
                    End If
                Catch ex As Exception

                End Try
                '————————————————————
                Try

                    'SOURCE
                    strSQL = "SELECT distinct `" & astrReservedFieldTranslated_tData(tdata.eiSOURCE) & "`" _
                    & "  FROM `" & gTDATA & "`" _
                    & " WHERE ((Not (`" & astrReservedFieldTranslated_tData(tdata.eiSOURCE) & "`) Is Null)) ORDER BY `" & astrReservedFieldTranslated_tData(tdata.eiSOURCE) & "`"

                    ' Source values follow the qualifier entries in the shared list, each tagged
                    ' with gTDATA and the translated source field name.
                    objSqlDatasetCollectedDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objSqlConn)
                    objSqlDatasetCollectedDataSet.Clear()
                    objSqlDatasetCollectedDataAdapter.Fill(objSqlDatasetCollectedDataSet, "tSource")
                    Dim objSqlTableCollectedData As DataTable = objSqlDatasetCollectedDataSet.Tables("tSource")
                    Dim aVvlGivenSqlField As EltaTix.clsValidValueList
                    If objSqlTableCollectedData.Rows.Count > 0 Then

                        For iRowsCounter = 0 To objSqlTableCollectedData.Rows.Count - 1
                            aVvlGivenSqlField = New EltaTix.clsValidValueList
                            aVvlGivenSqlField.FieldTableName = gTDATA
                            aVvlGivenSqlField.FieldName = astrReservedFieldTranslated_tData(tdata.eiSOURCE)

                            aVvlGivenSqlField.FieldValidValue = objSqlTableCollectedData.Rows(iRowsCounter).Item(0).ToString
                            aValidValueList_CurrentUI_Query.Add(aVvlGivenSqlField)
                        Next
                    End If
                Catch ex As Exception

                End Try

                '————————————————————
                Try

                    'CUSTOM_FLAG
                    strSQL = "SELECT distinct `" & astrReservedFieldTranslated_tData(tdata.eiCUSTOM_FLAG) & "`" _
                    & "  FROM `" & gTDATA & "`" _
                    & " WHERE ((Not (`" & astrReservedFieldTranslated_tData(tdata.eiCUSTOM_FLAG) & "`) Is Null)) ORDER BY `" & astrReservedFieldTranslated_tData(tdata.eiCUSTOM_FLAG) & "`"


                    ' Custom flag values are appended last, so the shared list is grouped by
                    ' column in the fixed order modifier, qualifier, source, custom flag.
                    objSqlDatasetCollectedDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objSqlConn)
                    objSqlDatasetCollectedDataSet.Clear()
                    objSqlDatasetCollectedDataAdapter.Fill(objSqlDatasetCollectedDataSet, "tCustomFlag")
                    Dim objSqlTableCollectedData As DataTable = objSqlDatasetCollectedDataSet.Tables("tCustomFlag")
                    Dim aVvlGivenSqlField As EltaTix.clsValidValueList
                    If objSqlTableCollectedData.Rows.Count > 0 Then
                        For iRowsCounter = 0 To objSqlTableCollectedData.Rows.Count - 1
                            aVvlGivenSqlField = New EltaTix.clsValidValueList
                            aVvlGivenSqlField.FieldTableName = gTDATA
                            aVvlGivenSqlField.FieldName = astrReservedFieldTranslated_tData(tdata.eiCUSTOM_FLAG)

                            aVvlGivenSqlField.FieldValidValue = objSqlTableCollectedData.Rows(iRowsCounter).Item(0).ToString
                            aValidValueList_CurrentUI_Query.Add(aVvlGivenSqlField)
                        Next
                    End If
                Catch ex As Exception

                End Try

            End If
            '-------------------------------------
            ds.Dispose()
            ' True is returned even when some value-list blocks failed silently in their own
            ' Catch.
            Return True
        Catch ex As Exception
            ' Err is filled from the caught exception, so its Description and Number describe the
            ' failure; the message names the routine for the user.
            MessageBox.Show("Error @ [FUNCTION_CollectSqlDatasetStatisticsAndFieldVVLs] " & vbCrLf _
            & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The Finally block runs on every return inside the Try, including the early False
            ' returns after the schema steps, so the shared connection is never left open.
            If Not objSqlConn Is Nothing Then
                If Not objSqlConn.State = ConnectionState.Closed Then
                    objSqlConn.Close()
                End If
            End If
        End Try
    End Function
#End Region


#Region "CollectSqlDatasetStatisticsAndFieldVVLs_ORACLE"
    ''' <summary>
    ''' Oracle counterpart of the MySQL function, with the same flags, return value and effects on
    ''' objReturnStat and the shared value list. It checks the table against the Oracle schema type
    ''' and splits the work into two Try blocks.
    ''' </summary>
    Public Function CollectDatasetStatisticsAndFieldVVLs_Oracle(ByVal objGivenSqlDataset As EltaTix.clsConnectionSQL, ByVal blnGivenStatResultCheckingRequired As Boolean, _
    ByVal blnGivenFieldsVVLCheckingRequired As Boolean, ByRef objReturnStat As clsResultStatistics) As Boolean
        'v20.1

        '–
        '1. "tData" exists?
        '–
        If TableExistsGeneral(objGivenSqlDataset.ConnectionString, gTDATA, SchemaDestinationEnumeration.DatabaseType.TableSchema_Oracle) = False Then
            ' Returns before any state is reset or any connection is created or opened.
            Return False
        End If
        '–

        Dim objSqlCmd As New OleDb.OleDbCommand
        Dim objSqlConn As OleDbConnection
        Dim ds As DataSet = New DataSet
        Dim objSqlDatasetCollectedDataAdapter As OleDb.OleDbDataAdapter
        Dim objSqlDatasetCollectedDataSet As DataSet

        objSqlConn = New OleDbConnection

        '——
        objSqlConn.ConnectionString = objGivenSqlDataset.ConnectionString
        '——

        'modification 20071022 ****************************************************************
        'This part got out of hand.
        'When objReturnStat & objReturnStat2 combine again, re-do this part.
        '
        Try
            ' The first Try does the schema work before the connection is opened, so the helpers
            ' here get only the connection string. This Try has no Finally because nothing is open
            ' yet.
            If blnGivenStatResultCheckingRequired = True Then
                objReturnStat.InitializeAll()

                Dim strSQL As String = ""
                ' The Oracle type index selects the Oracle dialect in the shared schema helpers.
                Const intDbTypeIndex As Integer = meDatabaseType.OracleDB

                ' On failure the function returns False before the statistics queries run, leaving
                ' objReturnStat freshly initialized.
                If InitializeFieldsArrayListGeneralByReadingSchemaTable(intDbTypeIndex, objSqlConn.ConnectionString, gTDATA, objReturnStat.FieldsArrayListAsTfd, _
                                                     True) = False Then
                    Return False
                End If

                Dim strMessage As String = ""
                ' Needs FieldsArrayListAsTfd from the call above; the helper's message is shown
                ' and False returned when the conversion fails.
                If MakeFieldNameArrayListAsVvlFromTdf(objReturnStat.FieldsArrayListAsTfd, objReturnStat.FieldsArrayList, _
                                                      "FieldNameOfTDATA", strMessage) = False Then
                    MessageBox.Show(strMessage)
                    Return False
                End If

                ' As in the MySQL function, the results of the systemFlag and QaFlag checks are
                ' ignored.
                FieldExistsInTableWithActionGeneralSimple(intDbTypeIndex, objSqlConn.ConnectionString, gTDATA, "systemFlag", _
                                                         objReturnStat.FieldsArrayListAsTfd, "")


                FieldExistsInTableWithActionGeneralSimple(intDbTypeIndex, objSqlConn.ConnectionString, gTDATA, "QaFlag", _
                 objReturnStat.FieldsArrayListAsTfd, "")

            End If

        Catch ex As Exception
            ' Reached only from the schema phase; no connection has been opened at this point.
            MessageBox.Show("Error @ [FUNCTION_CollectDatasetStatisticsAndFieldVVLs_Oracle] " & vbCrLf _
            & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        '****************************************************************


        objSqlDatasetCollectedDataAdapter = New OleDb.OleDbDataAdapter
        ' The adapter and DataSet are created only after the schema phase succeeds or is skipped.
        objSqlDatasetCollectedDataSet = New DataSet
        '——

        Try

            ' Identifiers below are unquoted, so Oracle resolves them by its usual rules for
            ' unquoted names, unlike the backtick-quoted MySQL queries.
            objSqlConn.Open()
            objSqlCmd.Connection = objSqlConn
            '-------------------------------------
            If blnGivenStatResultCheckingRequired = True Then

                '--------
                ' Now get the sample statistics for CURRENT UI
                '--------
                '—————————————————————

                'start of sample data
                objSqlCmd.CommandText = "SELECT Min(" & astrReservedFieldTranslated_tData(tdata.eiSAMPLE_DATE) & ") AS StartOfSampleDate FROM " & gTDATA
                ' DBNull from Min on an empty or all-null column leaves StartDate at its
                ' initialized value; the query runs a second time to fetch the value.
                If objSqlCmd.ExecuteScalar Is System.DBNull.Value Then
                Else
                    objReturnStat.StartDate = CType(objSqlCmd.ExecuteScalar, Date)
                End If
                '———————————————


                'end of sample data
                objSqlCmd.CommandText = "SELECT Max(" & astrReservedFieldTranslated_tData(tdata.eiSAMPLE_DATE) & ") AS EndOfSampleDate FROM " & gTDATA
                If objSqlCmd.ExecuteScalar Is System.DBNull.Value Then
                Else
                    ' EndData follows the same DBNull rule as StartDate, using Max instead of Min.
                    objReturnStat.EndData = CType(objSqlCmd.ExecuteScalar, Date)
                End If
                '—————————————————————
                'all data

                objSqlCmd.CommandText = "SELECT Count(" & astrReservedFieldTranslated_tData(tdata.eiID) & ") AS CountOfID FROM " & gTDATA
                ' On an empty table Count returns 0, so TotalRecordsNumber becomes 0, not DBNull.
                objReturnStat.TotalRecordsNumber = CType(objSqlCmd.ExecuteScalar, Integer)
                objSqlCmd.CommandText = "SELECT Count(DISTINCT " & astrReservedFieldTranslated_tData(tdata.eiPARAMETER_NAME) & ") AS Expr1  FROM " & gTDATA
                objReturnStat.ParameterNumbers = CType(objSqlCmd.ExecuteScalar, Integer)
                objSqlCmd.CommandText = "SELECT Count(DISTINCT " & astrReservedFieldTranslated_tData(tdata.eiSITE_ID) & ") AS Expr1  FROM " & gTDATA
                ' Distinct site count, with nulls excluded by Count DISTINCT.
                objReturnStat.SiteNumbers = CType(objSqlCmd.ExecuteScalar, Integer)


                'is simple date
                objSqlCmd.CommandText = "SELECT Count(DISTINCT TO_CHAR(" & astrReservedFieldTranslated_tData(tdata.eiSAMPLE_DATE) & ", 'YYYYMMDD'))  FROM " & gTDATA
                ' TO_CHAR with the format YYYYMMDD reduces each timestamp to its calendar day. Two
                ' readings on one day and one on the next therefore give 2, matching the MySQL
                ' DATE count.
                objReturnStat.DateNumbers = CType(objSqlCmd.ExecuteScalar, Integer)
            End If
            '-------------------------------------
            'It seems that, for the database enhancement on 2007/10/16,
            'it is needed to throw out many tables structure to begin with a new milestone.
            'But now, still follow the old fashion

            If blnGivenFieldsVVLCheckingRequired = True Then

                ' Cleared here only when value lists are requested, after the statistics phase and
                ' before the four column queries refill it.
                aValidValueList_CurrentUI_Query.Clear()
                '--------
                Dim iRowsCounter As Integer

                Dim strSQL As String

                ' An error in one column's query is swallowed, so the remaining columns are still
                ' collected.
                Try

                    'MODIFIER
                    strSQL = "SELECT DISTINCT " & astrReservedFieldTranslated_tData(tdata.eiMODIFIER) _
                    & "  FROM " & gTDATA _
                    & " WHERE ((Not (" & astrReservedFieldTranslated_tData(tdata.eiMODIFIER) & ") Is Null)) ORDER BY " & astrReservedFieldTranslated_tData(tdata.eiMODIFIER)

                    ' Reuses the open connection; the adapter does not close a connection it did
                    ' not open.
                    objSqlDatasetCollectedDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objSqlConn)
                    objSqlDatasetCollectedDataSet.Clear()
                    objSqlDatasetCollectedDataAdapter.Fill(objSqlDatasetCollectedDataSet, "tModifier")
                    Dim objSqlTableCollectedData As DataTable = objSqlDatasetCollectedDataSet.Tables("tModifier")
                    Dim aVvlGivenSqlField As EltaTix.clsValidValueList
                    If objSqlTableCollectedData.Rows.Count > 0 Then
                        For iRowsCounter = 0 To objSqlTableCollectedData.Rows.Count - 1
                            aVvlGivenSqlField = New EltaTix.clsValidValueList
                            aVvlGivenSqlField.FieldTableName = gTDATA
                            aVvlGivenSqlField.FieldName = astrReservedFieldTranslated_tData(tdata.eiMODIFIER)

                            ' The value is converted with ToString; nulls never reach here because
                            ' of the WHERE clause.
                            aVvlGivenSqlField.FieldValidValue = objSqlTableCollectedData.Rows(iRowsCounter).Item(0).ToString
                            aValidValueList_CurrentUI_Query.Add(aVvlGivenSqlField)
                        Next
                    End If
                Catch ex As Exception

                End Try
                '--------
                Try
                    'QUALIFIER
                    strSQL = "SELECT DISTINCT " & astrReservedFieldTranslated_tData(tdata.eiQUALIFIER) _
                    & "  FROM " & gTDATA _
                    & " WHERE ((Not (" & astrReservedFieldTranslated_tData(tdata.eiQUALIFIER) & ") Is Null)) ORDER BY " & astrReservedFieldTranslated_tData(tdata.eiQUALIFIER)

                    ' Qualifier values are appended after the modifier entries under their own
                    ' DataSet table name.
                    objSqlDatasetCollectedDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objSqlConn)
                    objSqlDatasetCollectedDataSet.Clear()
                    objSqlDatasetCollectedDataAdapter.Fill(objSqlDatasetCollectedDataSet, "tQualifier")
                    Dim objSqlTableCollectedData As DataTable = objSqlDatasetCollectedDataSet.Tables("tQualifier")
                    Dim aVvlGivenSqlField As EltaTix.clsValidValueList
                    If objSqlTableCollectedData.Rows.Count > 0 Then
                        For iRowsCounter = 0 To objSqlTableCollectedData.Rows.Count - 1
                            aVvlGivenSqlField = New EltaTix.clsValidValueList
                            aVvlGivenSqlField.FieldTableName = gTDATA
                            aVvlGivenSqlField.FieldName = astrReservedFieldTranslated_tData(tdata.eiQUALIFIER)

                            aVvlGivenSqlField.FieldValidValue = objSqlTableCollectedData.Rows(iRowsCounter).Item(0).ToString
                            aValidValueList_CurrentUI_Query.Add(aVvlGivenSqlField)
                        Next
                    End If
                Catch ex As Exception

                End Try

                '--------
                Try

                    'SOURCE
                    strSQL = "SELECT DISTINCT " & astrReservedFieldTranslated_tData(tdata.eiSOURCE) _
                    & " FROM " & gTDATA _
                    & " WHERE ((Not (" & astrReservedFieldTranslated_tData(tdata.eiSOURCE) & ") Is Null)) ORDER BY " & astrReservedFieldTranslated_tData(tdata.eiSOURCE)

                    ' Source values follow in the shared list after the qualifier values.
                    objSqlDatasetCollectedDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objSqlConn)
                    objSqlDatasetCollectedDataSet.Clear()
                    objSqlDatasetCollectedDataAdapter.Fill(objSqlDatasetCollectedDataSet, "tSource")
                    Dim objSqlTableCollectedData As DataTable = objSqlDatasetCollectedDataSet.Tables("tSource")
                    Dim aVvlGivenSqlField As EltaTix.clsValidValueList
                    If objSqlTableCollectedData.Rows.Count > 0 Then

                        For iRowsCounter = 0 To objSqlTableCollectedData.Rows.Count - 1
                            aVvlGivenSqlField = New EltaTix.clsValidValueList
                            aVvlGivenSqlField.FieldTableName = gTDATA
                            aVvlGivenSqlField.FieldName = astrReservedFieldTranslated_tData(tdata.eiSOURCE)

                            aVvlGivenSqlField.FieldValidValue = objSqlTableCollectedData.Rows(iRowsCounter).Item(0).ToString
                            aValidValueList_CurrentUI_Query.Add(aVvlGivenSqlField)
                        Next
                    End If
                Catch ex As Exception

                End Try

                '--------
                Try

                    'CUSTOM_FLAG
                    strSQL = "SELECT DISTINCT " & astrReservedFieldTranslated_tData(tdata.eiCUSTOM_FLAG) _
                    & " FROM " & gTDATA _
                    & " WHERE ((Not (" & astrReservedFieldTranslated_tData(tdata.eiCUSTOM_FLAG) & ") Is Null)) ORDER BY " & astrReservedFieldTranslated_tData(tdata.eiCUSTOM_FLAG)

                    ' Custom flag values come last, completing the same column order used by the
                    ' MySQL function.
                    objSqlDatasetCollectedDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objSqlConn)
                    objSqlDatasetCollectedDataSet.Clear()
                    objSqlDatasetCollectedDataAdapter.Fill(objSqlDatasetCollectedDataSet, "tCustomFlag")
                    Dim objSqlTableCollectedData As DataTable = objSqlDatasetCollectedDataSet.Tables("tCustomFlag")
                    Dim aVvlGivenSqlField As EltaTix.clsValidValueList
                    If objSqlTableCollectedData.Rows.Count > 0 Then
                        For iRowsCounter = 0 To objSqlTableCollectedData.Rows.Count - 1
                            aVvlGivenSqlField = New EltaTix.clsValidValueList
                            aVvlGivenSqlField.FieldTableName = gTDATA
                            aVvlGivenSqlField.FieldName = astrReservedFieldTranslated_tData(tdata.eiCUSTOM_FLAG)

                            aVvlGivenSqlField.FieldValidValue = objSqlTableCollectedData.Rows(iRowsCounter).Item(0).ToString
                            aValidValueList_CurrentUI_Query.Add(aVvlGivenSqlField)
                        Next
                    End If
                Catch ex As Exception

                End Try

            End If
            '-------------------------------------
            ds.Dispose()
            ' True is returned even if some column blocks failed; only errors outside those blocks
            ' produce False.
            Return True
        Catch ex As Exception
            ' Reports failures from opening the connection or from the statistics queries.
            MessageBox.Show("Error @ [FUNCTION_CollectDatasetStatisticsAndFieldVVLs_Oracle] " & vbCrLf _
            & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Closes the connection opened in this second Try on every exit from it.
            If Not objSqlConn Is Nothing Then
                If Not objSqlConn.State = ConnectionState.Closed Then
                    objSqlConn.Close()
                End If
            End If
        End Try
    End Function
#End Region

End Module
End Namespace

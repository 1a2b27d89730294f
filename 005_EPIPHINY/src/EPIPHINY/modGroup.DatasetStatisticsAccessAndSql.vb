Imports ADODB
Imports ADOX
Imports EltaTix

Namespace EPIPHINY
Partial Module modGroup

    ''' <summary>
    ''' Opens an OleDb connection to the Access file at strGivenDBPath, then works according to the
    ''' two flags. With the first flag it fills objReturnStat with counts, the date range and the
    ''' field list. With the second it rebuilds the shared aValidValueList_CurrentUI_Query from the
    ''' distinct values of five columns. ReadAllDatasetStatistics calls it for statistics only, and
    ''' ReadAllUIRealatedFieldVVLs calls it for pick lists only; each then saves objReturnStat
    ''' through SaveDatasetStatistics. Column names come from astrReservedFieldTranslated_tData by
    ''' fixed index, so that array must hold the translated names before this runs.
    ''' </summary>
    Function CollectDatasetStatisticsAndFieldVVLs_Access(ByVal strGivenDBPath As String, ByVal blnGivenStatResultCheckingRequired As Boolean, ByVal blnGivenFieldsVVLCheckingRequired As Boolean, ByRef objReturnStat As clsResultStatistics) As Boolean


        ' When the table is missing, the function returns False before any statistic is reset or
        ' any pick list is cleared.
        If TableExistsInAccess(strGivenDBPath, gTDATA) = False Then
            ' This return comes before the Try, so no connection has been created yet and nothing
            ' needs closing.
            Return False
        End If

        Dim oleAdapter As OleDb.OleDbDataAdapter
        ' One command object serves every scalar query below; only its CommandText changes between
        ' them.
        Dim oleCommand As New OleDb.OleDbCommand
        Dim oleConn As OleDb.OleDbConnection
        ' ds is shared by all five pick-list queries and is emptied before each Fill.
        Dim ds As DataSet
        Dim dsVariables As New DataSet
        Dim tblSample As DataTable
        ' Counter is reused as the row index in every pick-list loop.
        Dim Counter As Integer

        '---------------------------------------------------
        g_objConnString.ConnectionFilePath = strGivenDBPath
        ' The path is assigned before ConnectionString is read, so the string taken here is read
        ' after that change.
        Dim strConnection As String = g_objConnString.ConnectionString
        '---------------------------------------------------

        oleConn = New OleDb.OleDbConnection
        oleConn.ConnectionString = strConnection

        ' A single adapter is reused; its SelectCommand is replaced before each Fill.
        oleAdapter = New OleDb.OleDbDataAdapter
        ds = New DataSet

        Try

            With oleConn


                Dim strSQL As String
                Dim alFieldsInTable As ArrayList
                Dim prev As String
                Dim strErrorMessage As String
                Dim S_Parameter As clsValidValueList
                Dim S_Modifier As clsValidValueList
                Dim S_Qualifier As clsValidValueList
                Dim S_Source As clsValidValueList
                Dim S_CustomFlag As clsValidValueList

                ' If Open throws, for example on a missing or locked file, the outer Catch shows
                ' the error and returns False, and the Finally finds the connection still closed.
                .Open()
                ' The command is bound once here, after Open, and every scalar query below relies
                ' on this binding.
                oleCommand.Connection = oleConn

                ' When both flags are True, statistics are gathered first and pick lists second,
                ' both over the same open connection.
                If blnGivenStatResultCheckingRequired = True Then

                    ' The statistics are reset only when they are requested. With the flag off,
                    ' objReturnStat is returned exactly as passed in.
                    objReturnStat.InitializeAll()

                    ' On an empty table, or when every date is null, Min returns DBNull. The jump
                    ' below then leaves StartDate at the value InitializeAll gave it. The same
                    ' holds for Max and EndData.
                    oleCommand.CommandText = "SELECT Min([" & astrReservedFieldTranslated_tData(1) & "]) AS StartOfSampleDate FROM [" & gTDATA & "]"
                    If oleCommand.ExecuteScalar Is DBNull.Value Then
                        GoTo skip1
                    End If

                    ' The query runs a second time here to fetch the value. Any change to the
                    ' query above must keep both runs the same.
                    objReturnStat.StartDate = oleCommand.ExecuteScalar
skip1:

                    ' Same DBNull guard as the Min query; Max over the same date column gives the
                    ' last sample date.
                    oleCommand.CommandText = "SELECT Max([" & astrReservedFieldTranslated_tData(1) & "]) AS EndOfSampleDate FROM [" & gTDATA & "]"
                    If oleCommand.ExecuteScalar Is DBNull.Value Then
                        GoTo skip2
                    End If

                    objReturnStat.EndData = oleCommand.ExecuteScalar
skip2:

                    '---------------------------------------------------------
                    oleCommand.CommandText = "SELECT Count([" & astrReservedFieldTranslated_tData(0) & "]) AS CountOfID FROM [" & gTDATA & "]"
                    ' Count of a named column counts only non-null values, so with 10 rows of
                    ' which 2 have a null in that column, the total is 8.
                    objReturnStat.TotalRecordsNumber = oleCommand.ExecuteScalar
                    '---------------------------------------------------

                    '--------------------------------------------------------------
                    oleCommand.CommandText = "SELECT Count([Parameter]) AS Expr1  FROM (select distinct [" & astrReservedFieldTranslated_tData(3) & "] AS Parameter FROM [" & gTDATA & "])"
                    ' The distinct subquery stands in for COUNT(DISTINCT), which the SQL Server
                    ' version uses directly. Counting the named column drops the null group:
                    ' distinct values A, B and null give three subquery rows but a count of 2.
                    objReturnStat.ParameterNumbers = oleCommand.ExecuteScalar
                    '-------------------------------------------------------------

                    '--------------------------------------------------------------
                    oleCommand.CommandText = "SELECT Count([Location]) AS Expr1  FROM (select distinct [" & astrReservedFieldTranslated_tData(2) & "] AS Location FROM [" & gTDATA & "])"
                    ' Same distinct-then-count pattern, applied to the column at index 2.
                    objReturnStat.SiteNumbers = oleCommand.ExecuteScalar
                    '-------------------------------------------------------------

                    '--------------------------------------------------------------
                    oleCommand.CommandText = "SELECT Count([distictDateTime]) AS Expr1  FROM (select distinct format([" & astrReservedFieldTranslated_tData(1) & "] , 'short date')  AS distictDateTime FROM [" & gTDATA & "])"
                    ' Formatting each date as a short date removes the time of day before the
                    ' distinct. Readings at 08:00 and 17:00 on one day therefore add 1, not 2, to
                    ' DateNumbers.
                    objReturnStat.DateNumbers = oleCommand.ExecuteScalar
                    '-------------------------------------------------------------
                    prev = ""
                    ' A fresh list is handed to the schema reader on each call, so fields from an
                    ' earlier database are not carried over.
                    alFieldsInTable = New ArrayList
                    ' A Return inside the Try still passes through Finally, so the connection is
                    ' closed on this exit too.
                    If InitializeFieldsArrayListGeneralByReadingSchemaTable(0, .ConnectionString, gTDATA, alFieldsInTable, True) = False Then
                        Return False
                    End If
                    strErrorMessage = ""
                    ' The literal "FieldNameOfTDATA" must match the FieldName that
                    ' ReadAllDatasetStatistics, ResetSetFieldHiddenInResultStatistics and
                    ' SetHiddenFieldInResultStatistics compare against. A different string would
                    ' leave saved field rows unrecognised on reload.
                    If MakeFieldNameArrayListAsVvlFromTdf(alFieldsInTable, objReturnStat.FieldsArrayList, "FieldNameOfTDATA", strErrorMessage) = False Then
                        MessageBox.Show(strErrorMessage)
                        Return False
                    End If

                    ' The Boolean results of these two calls are not checked, so the statistics
                    ' path goes on to return True whatever they report.
                    FieldExistsInTableWithActionGeneralSimple(0, .ConnectionString, gTDATA, "systemFlag", alFieldsInTable, "")
                    FieldExistsInTableWithActionGeneralSimple(0, .ConnectionString, gTDATA, "QaFlag", alFieldsInTable, "")

                End If

                ' This block does not depend on the statistics block. With both flags False, the
                ' function only opens and closes the connection and returns True.
                If blnGivenFieldsVVLCheckingRequired = True Then

                    ' The pick lists are rebuilt from scratch on each call, so values from a
                    ' previously opened database do not stay on the query screen.
                    aValidValueList_CurrentUI_Query.Clear()

                    ' Each field has its own Try. A failing query, for example on an absent
                    ' column, leaves only that field without values while the other fields are
                    ' still collected.
                    Try
                        ' The null filter keeps DBNull out of the list; ToString would otherwise
                        ' add it as an empty entry. ORDER BY gives the pick list its sorted order.
                        strSQL = "SELECT distinct [" & astrReservedFieldTranslated_tData(5) & "]  FROM [" & gTDATA & "] WHERE ((Not ([" & astrReservedFieldTranslated_tData(5) & "]) Is Null)) ORDER BY [" & astrReservedFieldTranslated_tData(5) & "]"
                        ' Each field gets a new command on the same connection. Because the
                        ' connection is already open, Fill leaves it open after each query.
                        oleAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleConn)
                        ' Each field is filled into its own named table and read back by that
                        ' name. Rows from one field are never read as another field's values.
                        ds.Clear()
                        ' Fill creates the named table on first use and adds rows to it; the Clear
                        ' just before ensures that only this query's rows are read back.
                        oleAdapter.Fill(ds, "tMedium")
                        tblSample = ds.Tables("tMedium")
                        If tblSample.Rows.Count > 0 Then
                            For Counter = 0 To tblSample.Rows.Count - 1
                                ' A new entry object is made per value, so each list item is a
                                ' separate instance.
                                S_Parameter = New clsValidValueList
                                S_Parameter.FieldTableName = gTDATA
                                ' FieldName holds the same translated column name used in the
                                ' query, so users of the global list can pick out this field's
                                ' values by it.
                                S_Parameter.FieldName = astrReservedFieldTranslated_tData(5)
                                ' Every value is stored as text through ToString, whatever the
                                ' column's type.
                                S_Parameter.FieldValidValue = tblSample.Rows(Counter).Item(0).ToString
                                ' Entries are appended in query order: the index-5 values first,
                                ' then those of indexes 14, 8, 15 and 16, each group sorted by its
                                ' ORDER BY.
                                aValidValueList_CurrentUI_Query.Add(S_Parameter)
                            Next
                        End If
                    Catch ex As Exception
                    End Try


                    ' Same pattern as the previous block, for the column at index 14. A failure
                    ' here does not remove the values already added.
                    Try
                        strSQL = "SELECT distinct [" & astrReservedFieldTranslated_tData(14) & "]  FROM [" & gTDATA & "] WHERE ((Not ([" & astrReservedFieldTranslated_tData(14) & "]) Is Null)) ORDER BY [" & astrReservedFieldTranslated_tData(14) & "]"
                        oleAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleConn)
                        ds.Clear()
                        oleAdapter.Fill(ds, "tModifier")
                        tblSample = ds.Tables("tModifier")
                        If tblSample.Rows.Count > 0 Then
                            For Counter = 0 To tblSample.Rows.Count - 1
                                S_Modifier = New clsValidValueList
                                S_Modifier.FieldTableName = gTDATA
                                S_Modifier.FieldName = astrReservedFieldTranslated_tData(14)
                                S_Modifier.FieldValidValue = tblSample.Rows(Counter).Item(0).ToString
                                aValidValueList_CurrentUI_Query.Add(S_Modifier)
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    ' Column at index 8, same pattern and its own Try.
                    Try
                        strSQL = "SELECT distinct [" & astrReservedFieldTranslated_tData(8) & "]  FROM [" & gTDATA & "] WHERE ((Not ([" & astrReservedFieldTranslated_tData(8) & "]) Is Null)) ORDER BY [" & astrReservedFieldTranslated_tData(8) & "]"
                        oleAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleConn)
                        ds.Clear()
                        oleAdapter.Fill(ds, "tQualifier")
                        tblSample = ds.Tables("tQualifier")
                        If tblSample.Rows.Count > 0 Then
                            For Counter = 0 To tblSample.Rows.Count - 1
                                S_Qualifier = New clsValidValueList
                                S_Qualifier.FieldTableName = gTDATA
                                S_Qualifier.FieldName = astrReservedFieldTranslated_tData(8)
                                S_Qualifier.FieldValidValue = tblSample.Rows(Counter).Item(0).ToString
                                aValidValueList_CurrentUI_Query.Add(S_Qualifier)
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    ' Column at index 15. The table name tSource keeps its rows apart from the
                    ' earlier tables held in ds.
                    Try
                        strSQL = "SELECT distinct [" & astrReservedFieldTranslated_tData(15) & "]  FROM [" & gTDATA & "] WHERE ((Not ([" & astrReservedFieldTranslated_tData(15) & "]) Is Null)) ORDER BY [" & astrReservedFieldTranslated_tData(15) & "]"
                        oleAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleConn)
                        ds.Clear()
                        oleAdapter.Fill(ds, "tSource")
                        tblSample = ds.Tables("tSource")
                        If tblSample.Rows.Count > 0 Then
                            For Counter = 0 To tblSample.Rows.Count - 1
                                S_Source = New clsValidValueList
                                S_Source.FieldTableName = gTDATA
                                S_Source.FieldName = astrReservedFieldTranslated_tData(15)
                                S_Source.FieldValidValue = tblSample.Rows(Counter).Item(0).ToString
                                aValidValueList_CurrentUI_Query.Add(S_Source)
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    ' Last of the five pick-list fields, the column at index 16. After it, the
                    ' global list holds the entries of every field whose query succeeded.
                    Try
                        strSQL = "SELECT distinct [" & astrReservedFieldTranslated_tData(16) & "]  FROM [" & gTDATA & "] WHERE ((Not ([" & astrReservedFieldTranslated_tData(16) & "]) Is Null)) ORDER BY [" & astrReservedFieldTranslated_tData(16) & "]"
                        oleAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleConn)
                        ds.Clear()
                        oleAdapter.Fill(ds, "tCustomFlag")
                        tblSample = ds.Tables("tCustomFlag")
                        If tblSample.Rows.Count > 0 Then
                            For Counter = 0 To tblSample.Rows.Count - 1
                                S_CustomFlag = New clsValidValueList
                                S_CustomFlag.FieldTableName = gTDATA
                                S_CustomFlag.FieldName = astrReservedFieldTranslated_tData(16)
                                S_CustomFlag.FieldValidValue = tblSample.Rows(Counter).Item(0).ToString
                                aValidValueList_CurrentUI_Query.Add(S_CustomFlag)
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                End If

                dsVariables.Dispose()

            End With

            ' True is returned even when some pick-list queries failed silently, so a True result
            ' does not mean every field has values.
            Return True

        Catch ex As Exception
            ' Inside a VB Catch, the Err object reflects the caught exception, so Err.Description
            ' and Err.Number describe ex.
            MessageBox.Show("Error @ [FUNCTION_CollectDatasetStatisticsAndFieldVVLs] " & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The connection is closed on every exit path, including the early Returns and the
            ' error path. A connection that never opened is left alone.
            If oleConn Is Nothing Then
            ElseIf oleConn.State <> ConnectionState.Closed Then
                Call oleConn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' SQL Server counterpart of the Access function. It uses the same OleDb classes with the
    ''' connection string from objGivenSqlDataset, so that string must be one an OLE DB provider
    ''' accepts. It differs in three ways: counts use COUNT(DISTINCT) and CONVERT, the field list is
    ''' kept in objReturnStat.FieldsArrayListAsTfd, and the pick lists cover four columns, leaving
    ''' out the index-5 column that the Access version collects first.
    ''' </summary>
    Function CollectDatasetStatisticsAndFieldVVLs_SQL(ByVal objGivenSqlDataset As clsConnectionSQL, ByVal blnGivenStatResultCheckingRequired As Boolean, ByVal blnGivenFieldsVVLCheckingRequired As Boolean, ByRef objReturnStat As clsResultStatistics) As Boolean


        ' When the table is missing, the function returns False before any statistic is reset or
        ' any pick list is cleared.
        If TableExistsGeneral(objGivenSqlDataset.ConnectionString, gTDATA, 0) = False Then
            ' As in the Access version, this return comes before the Try, so no connection is ever
            ' opened.
            Return False
        End If

        Dim oleAdapter As OleDb.OleDbDataAdapter
        Dim oleCommand As New OleDb.OleDbCommand
        Dim oleConn As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim dsVariables As New DataSet
        Dim tblSample As DataTable
        Dim Counter As Integer


        '---------------------------------------------------
        '---------------------------------------------------

        oleConn = New OleDb.OleDbConnection
        ' Unlike the Access version, no shared connection object is assigned here; the given
        ' string is used as it is.
        oleConn.ConnectionString = objGivenSqlDataset.ConnectionString

        oleAdapter = New OleDb.OleDbDataAdapter
        ds = New DataSet

        Try

            With oleConn


                Dim strSQL As String
                Dim prev As String
                Dim strErrorMessage As String
                Dim S_Modifier As clsValidValueList
                Dim S_Qualifier As clsValidValueList
                Dim S_Source As clsValidValueList
                Dim S_CustomFlag As clsValidValueList

                ' An unreachable server or a bad connection string throws here, and the outer
                ' Catch then returns False.
                .Open()
                oleCommand.Connection = oleConn

                If blnGivenStatResultCheckingRequired = True Then

                    ' The statistics are reset only when they are requested. With the flag off,
                    ' objReturnStat is returned exactly as passed in.
                    objReturnStat.InitializeAll()

                    oleCommand.CommandText = "SELECT Min([" & astrReservedFieldTranslated_tData(1) & "]) AS StartOfSampleDate FROM [" & gTDATA & "]"
                    If oleCommand.ExecuteScalar Is DBNull.Value Then
                        GoTo skip1
                    End If

                    ' The query runs a second time to fetch the value. It is reached only when the
                    ' Min is not DBNull, so StartDate keeps its reset value on an empty table.
                    objReturnStat.StartDate = oleCommand.ExecuteScalar
skip1:

                    oleCommand.CommandText = "SELECT Max([" & astrReservedFieldTranslated_tData(1) & "]) AS EndOfSampleDate FROM [" & gTDATA & "]"
                    If oleCommand.ExecuteScalar Is DBNull.Value Then
                        GoTo skip2
                    End If

                    objReturnStat.EndData = oleCommand.ExecuteScalar
skip2:

                    '---------------------------------------------------------
                    oleCommand.CommandText = "SELECT Count([" & astrReservedFieldTranslated_tData(0) & "]) AS CountOfID FROM [" & gTDATA & "]"
                    ' Counting a named column skips the nulls in it, so this is the number of rows
                    ' with a value in the index-0 column.
                    objReturnStat.TotalRecordsNumber = oleCommand.ExecuteScalar
                    '---------------------------------------------------

                    '--------------------------------------------------------------
                    oleCommand.CommandText = "SELECT Count(DISTINCT [" & astrReservedFieldTranslated_tData(3) & "]) AS Expr1  FROM [" & gTDATA & "]"
                    ' COUNT(DISTINCT) ignores nulls, so values A, A, B and null give 2, the same
                    ' result the Access subquery form gives.
                    objReturnStat.ParameterNumbers = oleCommand.ExecuteScalar
                    '-------------------------------------------------------------

                    '--------------------------------------------------------------
                    oleCommand.CommandText = "SELECT Count(DISTINCT [" & astrReservedFieldTranslated_tData(2) & "]) AS Expr1  FROM [" & gTDATA & "]"
                    ' Same distinct count, for the column at index 2.
                    objReturnStat.SiteNumbers = oleCommand.ExecuteScalar
                    '-------------------------------------------------------------
                    '(7)-Date
                    oleCommand.CommandText = "SELECT Count(DISTINCT convert(varchar, [" & astrReservedFieldTranslated_tData(1) & "], 112))  FROM [" & gTDATA & "]"
                    ' Style 112 renders a date as yyyymmdd text and drops the time, so two
                    ' readings on one day count once. A null date converts to null and is not
                    ' counted.
                    objReturnStat.DateNumbers = oleCommand.ExecuteScalar

                    prev = ""

                    ' Here the field list is written straight into
                    ' objReturnStat.FieldsArrayListAsTfd. The Access version keeps it in a local
                    ' list instead.
                    If InitializeFieldsArrayListGeneralByReadingSchemaTable(1, .ConnectionString, gTDATA, objReturnStat.FieldsArrayListAsTfd, True) = False Then
                        ' This schema read must succeed before MakeFieldNameArrayListAsVvlFromTdf,
                        ' which takes the list filled here as its input.
                        Return False
                    End If

                    strErrorMessage = ""
                    ' The same literal key as in the Access version must be kept here, or reloaded
                    ' field rows are not recognised.
                    If MakeFieldNameArrayListAsVvlFromTdf(objReturnStat.FieldsArrayListAsTfd, objReturnStat.FieldsArrayList, "FieldNameOfTDATA", strErrorMessage) = False Then
                        MessageBox.Show(strErrorMessage)
                        Return False
                    End If

                    ' As in the Access version, the results of these two calls are discarded.
                    FieldExistsInTableWithActionGeneralSimple(1, .ConnectionString, gTDATA, "systemFlag", objReturnStat.FieldsArrayListAsTfd, "")
                    FieldExistsInTableWithActionGeneralSimple(1, .ConnectionString, gTDATA, "QaFlag", objReturnStat.FieldsArrayListAsTfd, "")

                End If


                ' Only four pick-list fields are collected here. The index-5 column that opens the
                ' Access list is absent, so a SQL Server source gives no values for it.
                If blnGivenFieldsVVLCheckingRequired = True Then

                    ' The pick lists are rebuilt from scratch on each call, so values from a
                    ' previously opened database do not stay on the query screen.
                    aValidValueList_CurrentUI_Query.Clear()

                    ' Each field has its own Try. A failing query leaves only that field without
                    ' values while the rest are still collected.
                    Try
                        ' T-SQL reads Not (x) Is Null as NOT (x IS NULL), so nulls are filtered
                        ' just as in the Access query.
                        strSQL = "SELECT distinct [" & astrReservedFieldTranslated_tData(14) & "]  FROM [" & gTDATA & "] WHERE ((Not ([" & astrReservedFieldTranslated_tData(14) & "]) Is Null)) ORDER BY [" & astrReservedFieldTranslated_tData(14) & "]"
                        oleAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleConn)
                        ds.Clear()
                        ' Fill leaves the already open connection open, so all four queries share
                        ' it.
                        oleAdapter.Fill(ds, "tModifier")
                        tblSample = ds.Tables("tModifier")
                        If tblSample.Rows.Count > 0 Then
                            For Counter = 0 To tblSample.Rows.Count - 1
                                S_Modifier = New clsValidValueList
                                S_Modifier.FieldTableName = gTDATA
                                S_Modifier.FieldName = astrReservedFieldTranslated_tData(14)
                                S_Modifier.FieldValidValue = tblSample.Rows(Counter).Item(0).ToString
                                aValidValueList_CurrentUI_Query.Add(S_Modifier)
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    ' Column at index 8, same pattern and its own Try.
                    Try
                        strSQL = "SELECT distinct [" & astrReservedFieldTranslated_tData(8) & "]  FROM [" & gTDATA & "] WHERE ((Not ([" & astrReservedFieldTranslated_tData(8) & "]) Is Null)) ORDER BY [" & astrReservedFieldTranslated_tData(8) & "]"
                        oleAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleConn)
                        ds.Clear()
                        oleAdapter.Fill(ds, "tQualifier")
                        tblSample = ds.Tables("tQualifier")
                        If tblSample.Rows.Count > 0 Then
                            For Counter = 0 To tblSample.Rows.Count - 1
                                S_Qualifier = New clsValidValueList
                                S_Qualifier.FieldTableName = gTDATA
                                S_Qualifier.FieldName = astrReservedFieldTranslated_tData(8)
                                S_Qualifier.FieldValidValue = tblSample.Rows(Counter).Item(0).ToString
                                aValidValueList_CurrentUI_Query.Add(S_Qualifier)
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    ' Column at index 15, same pattern; its entries follow the index-8 values in
                    ' the global list.
                    Try
                        strSQL = "SELECT distinct [" & astrReservedFieldTranslated_tData(15) & "]  FROM [" & gTDATA & "] WHERE ((Not ([" & astrReservedFieldTranslated_tData(15) & "]) Is Null)) ORDER BY [" & astrReservedFieldTranslated_tData(15) & "]"
                        oleAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleConn)
                        ds.Clear()
                        oleAdapter.Fill(ds, "tSource")
                        tblSample = ds.Tables("tSource")
                        If tblSample.Rows.Count > 0 Then
                            For Counter = 0 To tblSample.Rows.Count - 1
                                S_Source = New clsValidValueList
                                S_Source.FieldTableName = gTDATA
                                S_Source.FieldName = astrReservedFieldTranslated_tData(15)
                                S_Source.FieldValidValue = tblSample.Rows(Counter).Item(0).ToString
                                aValidValueList_CurrentUI_Query.Add(S_Source)
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    ' Column at index 16, the last of the four.
                    Try
                        strSQL = "SELECT distinct [" & astrReservedFieldTranslated_tData(16) & "]  FROM [" & gTDATA & "] WHERE ((Not ([" & astrReservedFieldTranslated_tData(16) & "]) Is Null)) ORDER BY [" & astrReservedFieldTranslated_tData(16) & "]"
                        oleAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleConn)
                        ds.Clear()
                        oleAdapter.Fill(ds, "tCustomFlag")
                        tblSample = ds.Tables("tCustomFlag")
                        If tblSample.Rows.Count > 0 Then
                            For Counter = 0 To tblSample.Rows.Count - 1
                                S_CustomFlag = New clsValidValueList
                                S_CustomFlag.FieldTableName = gTDATA
                                S_CustomFlag.FieldName = astrReservedFieldTranslated_tData(16)
                                S_CustomFlag.FieldValidValue = tblSample.Rows(Counter).Item(0).ToString
                                aValidValueList_CurrentUI_Query.Add(S_CustomFlag)
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                End If

                dsVariables.Dispose()

            End With

            ' As in the Access version, True does not mean every pick-list query succeeded.
            Return True

        Catch ex As Exception
            ' The error box carries its own function tag, which tells this failure apart from the
            ' Access version's in messages.
            MessageBox.Show("Error @ [FUNCTION_CollectSqlDatasetStatisticsAndFieldVVLs] " & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The connection is closed on every exit path, including the early Returns and the
            ' error path.
            If oleConn Is Nothing Then
            ElseIf oleConn.State <> ConnectionState.Closed Then
                Call oleConn.Close()
            End If
        End Try

    End Function

End Module
End Namespace

' Builds the preview grids for a crosstab from the table named by strGivenTableName. It loads the
' distinct column-header and row-header records through the form's shared connection and adapter.
' It then fills dtbAllDataAsShow with pivot values and dtbAllDataCountShow with per-cell record
' counts, and also dtbAllMutipleFieldsData and dtbAllConditionData when TotalOtherPivot or
' ApplyConditionalFormatting ask for them. Output columns hold the column fields first, then one
' column per row-header record, and the first output rows are the row-header labels turned
' sideways. Above 255 output columns, cells are matched record by record; otherwise pre-shaped
' pivot rows are copied by position. Option Compare Text makes string = comparisons
' case-insensitive.
Option Compare Text

Partial Public Class frmPreView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once both grids are bound. Returns False when the user declines the long run,
    ''' when the single-sheet width check fails, or when any exception is caught. It writes the
    ''' form-level counters, summary strings, MultipleExcelWorksheets and the dtb* tables, which
    ''' other code in the form reads afterwards.
    ''' </summary>
    Private Function PreviewData(ByVal strGivenTableName As String) As Boolean
        ' Every table filled below is added to this local DataSet. Because it is new, the Clear
        ' call further down has nothing to remove.
        Dim dtsDataHolder As New DataSet
        ' Value is scratch text. It becomes "N/A" for a null field inside a matching key and ""
        ' for a null field in a displayed cell.
        Dim Value As String

        ' The wait cursor is put back in both the Catch and the Finally, so it is restored on
        ' every exit through the Try blocks.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' The connection is opened before the outer Try, so a failure to open goes straight to the
        ' caller without reaching the Finally. Keeping it open lets every Fill below reuse it
        ' instead of opening and closing it each time.
        cnnCurrentDb.Open()

        ' The outer Finally closes the connection and restores the cursor on every Return inside,
        ' including the three Return False paths.
        Try
            Try
                'Get the column data and row data header from datasets
                dtsDataHolder.Clear()
                ' Each record returned here becomes one output data row. Its fields are the column
                ' fields, so their count sets how many leading output columns hold column labels.
                adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_ColumnDataHeaders, cnnCurrentDb)
                ' Tables.Add(name) creates an empty table in dtsDataHolder. The next line fetches
                ' it back by the same name, so the name must stay unique within this DataSet.
                dtsDataHolder.Tables.Add("ColumnHeader")
                dtbColumnData = dtsDataHolder.Tables("ColumnHeader")
                adpCurrentDb.Fill(dtbColumnData)
                ' intColumnData_ColumnsTotal is used everywhere below as the offset where the
                ' row-header part of an output row begins.
                intColumnData_ColumnsTotal = dtbColumnData.Columns.Count
                intColumnData_RowsTotal = dtbColumnData.Rows.Count
                ' Summary text, e.g. two column fields and 40 records give "ColumnData Area:
                ' Column: 2 Row: 40".
                strColumnData = "ColumnData Area: Column: " & intColumnData_ColumnsTotal & " Row: " & intColumnData_RowsTotal

                ' Each record returned here becomes one output column, and each of its fields
                ' becomes one header row. The row-header table is therefore laid out sideways in
                ' the output.
                adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_RowDataHeaders, cnnCurrentDb)
                dtsDataHolder.Tables.Add("RowHeader")
                dtbRowData = dtsDataHolder.Tables("RowHeader")
                adpCurrentDb.Fill(dtbRowData)
                ' The two names swap meaning here. intRowData_RowsTotal counts row-header records
                ' and so sets the number of label columns; intRowData_ColumnsTotal counts row
                ' fields and so sets the number of header rows.
                intRowData_RowsTotal = dtbRowData.Rows.Count
                intRowData_ColumnsTotal = dtbRowData.Columns.Count
                strRowData = "RowData Area: Column: " & intRowData_ColumnsTotal & " Row: " & intRowData_RowsTotal

                ' DataSet.Tables.Add throws ArgumentException if the table already belongs to
                ' another DataSet, so these two form-level tables must be free of any DataSet when
                ' the method starts. The Catch reports the error if they are not.
                dtsDataHolder.Tables.Add(dtbAllDataAsShow)
                dtsDataHolder.Tables.Add(dtbAllMutipleFieldsData)

                'Initialize pivot table
                LeftSideOffsetValue = 0
                ' Both offsets are zero here, so they add nothing to the column totals that
                ' follow.
                RightSideOffsetValue = 0

                ' Example: 2 column fields and 100 row-header records give 102 output columns.
                Dim intTotalExcelColumns As Integer = intRowData_RowsTotal + intColumnData_ColumnsTotal + LeftSideOffsetValue + RightSideOffsetValue
                ' With other pivots, each row-header record takes TotalOtherPivot + 1 columns.
                ' Example: 100 records, TotalOtherPivot = 2 and 2 column fields give 100 * 3 + 2 =
                ' 302.
                If TotalOtherPivot > 0 Then
                    intTotalExcelColumns = (intRowData_RowsTotal * (TotalOtherPivot + 1)) + intColumnData_ColumnsTotal + LeftSideOffsetValue + RightSideOffsetValue
                End If
                ' A total above 255 selects the record-by-record matching branch. A total of 255
                ' or less selects the positional copy in the Else branch.
                If intTotalExcelColumns > 255 Then          'if columns exceed 256, need to display it in multiple worksheets
                    Dim dblEstimateTime As Double
                    Dim strEstimateTime As String
                    If ApplyConditionalFormatting = True Then          'if condition is not applied, no condtition datasheets are needed
                        ' Example: 300 row-header records and 302 columns give 300 * 302 / 36000 /
                        ' 50 ≈ 0.0503, rounded to 0.05 for display.
                        dblEstimateTime = Math.Round(intRowData_RowsTotal * intTotalExcelColumns / 36000 / 50, 2)    'one condition set saves 50 other pivot save
                        strEstimateTime = dblEstimateTime.ToString
                    Else
                        ' The same figures divided by 100 instead of 50 give about 0.0252, which
                        ' rounds to 0.03.
                        dblEstimateTime = Math.Round(intRowData_RowsTotal * intTotalExcelColumns / 36000 / 100, 2)
                        strEstimateTime = dblEstimateTime.ToString
                    End If
                    ' Answering No returns False before any output table gets columns or rows. The
                    ' Finally still closes the connection.
                    Dim replyResult As DialogResult = MessageBox.Show("The total  number of excel columns (" & intTotalExcelColumns & ") exceedes the maximum columns a crossTab query can handle (256) in Access." & vbCrLf & _
                                    "It also exceeds the maximum columns (256) Excel can display in one single worksheet, the final result will be saved in multiple wroksheets." & vbCrLf & vbCrLf & _
                                    "The whole process is going to take quite a while to finish, please be patient." & vbCrLf & vbCrLf & _
                                    "Estimated processing time: " & strEstimateTime & " " & "(hours)" & vbCrLf & vbCrLf & "Do you want to continue?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If replyResult = DialogResult.No Then
                        Return False
                    End If

                    ' MultipleExcelWorksheets is form-level state that records which branch built
                    ' the tables.
                    MultipleExcelWorksheets = True
                    Dim intTotalPivotCount As Integer = CInt(intTotalExcelColumns - 0.00390625) + 1
                    ' Query columns come out as the column fields, then the row fields, then
                    ' strPivotData_Field last. Because the GROUP BY includes the pivot field, one
                    ' header/row combination can produce several records with different pivot
                    ' values. The ORDER BY sorts column fields before row fields, the same order
                    ' in which the loops below visit cells.
                    SQL_PivotDataDefination = "SELECT " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & strPivotData_Field & _
                                   " FROM [" & strGivenTableName & "] " & _
                                   " GROUP BY " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & strPivotData_Field & _
                                  " ORDER BY " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & strPivotData_Field
                    ' The query text is also kept in the form-level field SQL_PivotDataDefination,
                    ' not only used here.
                    adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_PivotDataDefination, cnnCurrentDb)
                    dtsDataHolder.Tables.Add("PivotData")
                    dtbPivotData = dtsDataHolder.Tables("PivotData")
                    adpCurrentDb.Fill(dtbPivotData)
                    intPivotData_RowsTotal = dtbPivotData.Rows.Count
                    intPivotData_ColumnsTotal = dtbPivotData.Columns.Count
                    ' intPivotData_ColumnsTotal - 1 is the index of the pivot value used by the
                    ' matching below; for this query it equals the column count of the column
                    ' fields plus the row fields.
                    strPivot = "PivotData Area: Column: " & dtbPivotData.Columns.Count & " Row: " & dtbPivotData.Rows.Count
                    'colomn field "ignored" to get the total count
                    SQL_PivotDataCountQuery = "SELECT " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & strPivotData_Field & _
                                   " FROM [" & strGivenTableName & "] " & _
                                  " ORDER BY " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & strPivotData_Field
                    ' This query has no GROUP BY, so it returns one record per source row in the
                    ' same sort order. That lets the count pass below tally how many source rows
                    ' fall in each cell.
                    adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_PivotDataCountQuery, cnnCurrentDb)
                    dtsDataHolder.Tables.Add("PivotDataCount")
                    dtbPivotDataCount = dtsDataHolder.Tables("PivotDataCount")
                    adpCurrentDb.Fill(dtbPivotDataCount)
                    ' Columns are named "0", "1", and so on. Adding a name that already exists
                    ' throws DuplicateNameException, so both tables must start with none of these
                    ' columns.
                    For i = 0 To intColumnData_ColumnsTotal + intRowData_RowsTotal - 1
                        dtbAllDataAsShow.Columns.Add(i.ToString)
                        dtbAllDataCountShow.Columns.Add(i.ToString)
                    Next
                    Dim NewDataRow As DataRow
                    Dim NewDataCountRow As DataRow
                    ' Header rows: one row per row field. Example: with row fields Region and Site
                    ' and records (East, A) and (West, B), row 0 ends with "East", "West" and row
                    ' 1 ends with "A", "B".
                    For Row = 0 To intRowData_ColumnsTotal - 1
                        NewDataRow = dtbAllDataAsShow.NewRow
                        NewDataCountRow = dtbAllDataCountShow.NewRow
                        ' The column-field part of a header row is blank text, not DBNull.
                        For Col = 0 To intColumnData_ColumnsTotal - 1
                            NewDataRow(Col) = ""
                            NewDataCountRow(Col) = ""
                        Next
                        For Col = 0 To intRowData_RowsTotal - 1
                            ' dtbRowData is indexed as (record, field): Col picks the record,
                            ' which becomes the output column, and Row picks the field, which
                            ' becomes the output row.
                            If dtbRowData.Rows(Col)(Row) Is DBNull.Value Then
                                NewDataRow(Col + intColumnData_ColumnsTotal) = ""
                                NewDataCountRow(Col + intColumnData_ColumnsTotal) = ""
                            Else
                                NewDataRow(Col + intColumnData_ColumnsTotal) = dtbRowData.Rows(Col)(Row)
                                NewDataCountRow(Col + intColumnData_ColumnsTotal) = dtbRowData.Rows(Col)(Row)
                            End If
                        Next
                        dtbAllDataAsShow.Rows.Add(NewDataRow)
                        dtbAllDataCountShow.Rows.Add(NewDataCountRow)
                    Next

                    ' The other-pivot query keeps the same column and row fields but groups and
                    ' orders on g_strInstantFieldName(8) in place of the pivot field. Its value
                    ' therefore sits at the same index as the pivot value in dtbPivotData.
                    If TotalOtherPivot > 0 Then
                        'get combined data for listing together with avg value sheet
                        SQL_OtherPivotDataDefination = "SELECT " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & g_strInstantFieldName(8) & _
                                          " FROM [" & strGivenTableName & "] " & _
                                          " GROUP BY " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & g_strInstantFieldName(8) & _
                                         " ORDER BY " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & g_strInstantFieldName(8)
                        adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_OtherPivotDataDefination, cnnCurrentDb)
                        dtsDataHolder.Tables.Add("OtherPivotData")
                        dtbOtherPivotData = dtsDataHolder.Tables("OtherPivotData")
                        adpCurrentDb.Fill(dtbOtherPivotData)
                        ' This row total bounds the scan in the other-pivot matching pass further
                        ' down.
                        intOtherPivotData_RowsTotal = dtsDataHolder.Tables("OtherPivotData").Rows.Count
                        'create multiple fields table to hold value
                        For i = 0 To intColumnData_ColumnsTotal + intRowData_RowsTotal - 1
                            dtbAllMutipleFieldsData.Columns.Add(i.ToString)
                        Next
                        Dim NewMultipelRows As DataRow
                        For Row = 0 To intRowData_ColumnsTotal - 1
                            NewMultipelRows = dtbAllMutipleFieldsData.NewRow
                            For Col = 0 To intColumnData_ColumnsTotal - 1
                                NewMultipelRows(Col) = ""
                            Next
                            For Col = 0 To intRowData_RowsTotal - 1
                                If dtbRowData.Rows(Col)(Row) Is DBNull.Value Then
                                    NewMultipelRows(Col + intColumnData_ColumnsTotal) = ""
                                Else
                                    NewMultipelRows(Col + intColumnData_ColumnsTotal) = dtbRowData.Rows(Col)(Row)
                                End If
                            Next
                            dtbAllMutipleFieldsData.Rows.Add(NewMultipelRows)
                        Next
                    End If

                    ' The condition query adds strPivotConditoin after the pivot field. Its value
                    ' therefore sits at index intPivotData_ColumnsTotal, one past the pivot value.
                    If ApplyConditionalFormatting = True Then
                        'get condtition series
                        SQL_PivotConditionHeaders = "SELECT " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & strPivotData_Field & ", " & strPivotConditoin & _
                                        " FROM [" & strGivenTableName & "] " & _
                                        " GROUP BY " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & strPivotData_Field & ", " & strPivotConditoin & _
                                        " ORDER BY " & strColumnData_AllFields & ", " & strRowData_AllFields & ", " & strPivotData_Field & ", " & strPivotConditoin
                        adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_PivotConditionHeaders, cnnCurrentDb)
                        dtsDataHolder.Tables.Add("PivotConditionData")
                        dtbPivotConditionData = dtsDataHolder.Tables("PivotConditionData")
                        adpCurrentDb.Fill(dtbPivotConditionData)
                        'create condition fields table to hold value
                        For i = 0 To intColumnData_ColumnsTotal + intRowData_RowsTotal - 1
                            dtbAllConditionData.Columns.Add(i.ToString)
                        Next
                        Dim NewConditionRows As DataRow
                        For Row = 0 To intRowData_ColumnsTotal - 1
                            NewConditionRows = dtbAllConditionData.NewRow
                            For Col = 0 To intColumnData_ColumnsTotal - 1
                                NewConditionRows(Col) = ""
                            Next
                            For Col = 0 To intRowData_RowsTotal - 1
                                If dtbRowData.Rows(Col)(Row) Is DBNull.Value Then
                                    NewConditionRows(Col + intColumnData_ColumnsTotal) = ""
                                Else
                                    NewConditionRows(Col + intColumnData_ColumnsTotal) = dtbRowData.Rows(Col)(Row)
                                End If
                            Next
                            dtbAllConditionData.Rows.Add(NewConditionRows)
                        Next
                    End If

                    ' intInterPivotDataIndex is the scan start for dtbPivotData. It is shared by
                    ' every cell of every output row and is not reset inside this pass, so the
                    ' pivot records must arrive in the order the cells are visited.
                    Dim intPivotDataIndex As Integer = 0
                    Dim intInterPivotDataIndex As Integer = 0
                    Dim strTempValue As String = ""
                    Dim NewRow As DataRow
                    Dim NewCountRow As DataRow
                    ' One output data row is built for each column-header record, and it is placed
                    ' after the header rows.
                    For Row = 0 To intColumnData_RowsTotal - 1

                        NewRow = dtbAllDataAsShow.NewRow           'create a new row
                        NewCountRow = dtbAllDataCountShow.NewRow
                        ' The key is built by joining the field values with a leading space.
                        ' Example: "East" followed by a null gives " East N/A".
                        Dim strCurrentColumnHeader As String = ""
                        For Col = 0 To intColumnData_ColumnsTotal - 1
                            Value = "N/A"
                            ' The GoTo skips the CStr so that a null field keeps "N/A" in the key.
                            If dtbColumnData.Rows(Row)(Col) Is DBNull.Value Then
                                GoTo SKIP_COLUMN_DATA_VALUE1
                            End If
                            Value = CStr(dtbColumnData.Rows(Row)(Col))

SKIP_COLUMN_DATA_VALUE1:
                            strCurrentColumnHeader = strCurrentColumnHeader & " " & Value

                        Next

                        ' Cells up to index intColumnData_ColumnsTotal - 1 repeat the column-field
                        ' values. Every later cell is one row-header record whose value must be
                        ' looked up in dtbPivotData.
                        For ColPlusRow = 0 To dtbAllDataAsShow.Columns.Count - 1
                            NewRow(ColPlusRow) = ""
                            NewCountRow(ColPlusRow) = ""
                            ' Displayed column labels use "" for null, unlike the "N/A" used in
                            ' keys.
                            If ColPlusRow <= (intColumnData_ColumnsTotal - 1) Then  'column data
                                If dtbColumnData.Rows(Row)(ColPlusRow) Is DBNull.Value Then     'data found is an empty space
                                    Value = ""
                                Else
                                    Value = CStr(dtbColumnData.Rows(Row)(ColPlusRow))
                                End If
                                NewRow(ColPlusRow) = Value
                                NewCountRow(ColPlusRow) = Value
                            Else                                                       'start with row data
                                ' ColPlusRow - intColumnData_ColumnsTotal turns the output column
                                ' index back into the index of the row-header record it stands
                                ' for.
                                Dim strCurrentRowHeader As String = ""
                                For Col = 0 To intRowData_ColumnsTotal - 1
                                    Value = "N/A"
                                    If dtbRowData.Rows(ColPlusRow - intColumnData_ColumnsTotal)(Col) Is DBNull.Value Then
                                        GoTo SKIP_ROW_DATA_VALUE1
                                    End If
                                    Value = CStr(dtbRowData.Rows(ColPlusRow - intColumnData_ColumnsTotal)(Col))

SKIP_ROW_DATA_VALUE1:
                                    strCurrentRowHeader = strCurrentRowHeader & " " & Value
                                Next

                                ' counter is 0 while no record matches this cell. It becomes 1 on
                                ' a match, and the count pass below then adds to it.
                                Dim counter As Integer = 0
                                ' The search starts at intInterPivotDataIndex, not at zero.
                                ' Records before that point are never looked at again for later
                                ' cells.
                                For intPivotDataIndex = intInterPivotDataIndex To intPivotData_RowsTotal - 1
                                    Dim strCurrentPivot_ColumnPart As String = ""
                                    ' This key covers the first intColumnData_ColumnsTotal fields
                                    ' of the pivot record, built in the same format as
                                    ' strCurrentColumnHeader so the two strings can be compared
                                    ' directly.
                                    For Col = 0 To intColumnData_ColumnsTotal - 1
                                        Value = "N/A"
                                        If dtbPivotData.Rows(intPivotDataIndex)(Col) Is DBNull.Value Then
                                            GoTo SKIP_COLUMN_PIVOT1
                                        End If
                                        Value = CStr(dtbPivotData.Rows(intPivotDataIndex)(Col))

SKIP_COLUMN_PIVOT1:
                                        strCurrentPivot_ColumnPart = strCurrentPivot_ColumnPart & " " & Value
                                    Next

                                    Dim strCurrentPivot_RowPart As String = ""
                                    ' The row part covers fields intColumnData_ColumnsTotal
                                    ' through intColumnData_ColumnsTotal + intRowData_ColumnsTotal
                                    ' - 1, the positions the pivot query gives the row fields.
                                    For Col = intColumnData_ColumnsTotal To intColumnData_ColumnsTotal + intRowData_ColumnsTotal - 1
                                        Value = "N/A"
                                        If dtbPivotData.Rows(intPivotDataIndex)(Col) Is DBNull.Value Then
                                            GoTo SKIP_ROW_PIVOT1
                                        End If
                                        Value = CStr(dtbPivotData.Rows(intPivotDataIndex)(Col))

SKIP_ROW_PIVOT1:
                                        strCurrentPivot_RowPart = strCurrentPivot_RowPart & " " & Value
                                    Next
                                    strTempValue = ""

                                    ' Both keys use the same format, so a null field on both sides
                                    ' matches as "N/A". A real "N/A" value also matches a null.
                                    If strCurrentPivot_ColumnPart.ToUpper = strCurrentColumnHeader.ToUpper And _
                                        strCurrentPivot_RowPart.ToUpper = strCurrentRowHeader.ToUpper Then
                                        ' When a record matches but its value is null, the GoTo
                                        ' lands on the label inside the If. The loop then moves on
                                        ' to later records without advancing
                                        ' intInterPivotDataIndex.
                                        If dtbPivotData.Rows(intPivotDataIndex)(intPivotData_ColumnsTotal - 1) Is DBNull.Value Then
                                            GoTo SKIP_PIVOT_CELL_VALUE
                                        End If
                                        ' The cell shows the value of the first matching record
                                        ' only. Other grouped records for the same cell are not
                                        ' combined here.
                                        strTempValue = CStr(dtbPivotData.Rows(intPivotDataIndex)(intPivotData_ColumnsTotal - 1))
                                        ' The start moves forward by one for each match; it does
                                        ' not jump to the matched position.
                                        intInterPivotDataIndex += 1         'when match is found need to record the following match under the same cell so that it can be used by both the count array and the pivot array
                                        counter += 1                        'if the next pivot is found, add up the value
                                        Exit For
SKIP_PIVOT_CELL_VALUE:
                                    End If
                                Next
                                ' When nothing matched, the last pass through the loop reset
                                ' strTempValue to "", so the cell stays empty.
                                NewRow(ColPlusRow) = strTempValue       'record the total data
                                ' The count scan over the ungrouped records begins one before the
                                ' updated scan start.
                                Dim intStartPoint As Integer = intInterPivotDataIndex - 1
                                ' The count pass runs only when the lookup above found a matching
                                ' record with a non-null value.
                                If counter = 1 Then          'if only one row found
                                    ' The scan covers ungrouped records from intStartPoint to the
                                    ' end of dtbPivotDataCount. It may stop early at the Exit For
                                    ' below.
                                    For Pos = intStartPoint To dtbPivotDataCount.Rows.Count - 1     'start with intStartPoint
                                        Dim strPivotCount_ColumnPart As String = ""
                                        For Col = 0 To intColumnData_ColumnsTotal - 1
                                            Value = "N/A"
                                            If dtbPivotDataCount.Rows(Pos)(Col) Is DBNull.Value Then
                                                GoTo SKIP_COLUMN_PIVOT_Count1
                                            End If
                                            Value = CStr(dtbPivotDataCount.Rows(Pos)(Col))
SKIP_COLUMN_PIVOT_Count1:
                                            strPivotCount_ColumnPart = strPivotCount_ColumnPart & " " & Value
                                        Next

                                        Dim strPivotCount_RowPart As String = ""
                                        For Col = intColumnData_ColumnsTotal To intColumnData_ColumnsTotal + intRowData_ColumnsTotal - 1
                                            Value = "N/A"
                                            If dtbPivotDataCount.Rows(Pos)(Col) Is DBNull.Value Then
                                                GoTo SKIP_ROW_PIVOT_Count1
                                            End If
                                            Value = CStr(dtbPivotDataCount.Rows(Pos)(Col))
SKIP_ROW_PIVOT_Count1:
                                            strPivotCount_RowPart = strPivotCount_RowPart & " " & Value
                                        Next
                                        strTempValue = ""
                                        ' A matching record with a non-null value adds one to
                                        ' counter. Records that do not match are skipped until at
                                        ' least one has been counted; after that, the first record
                                        ' that does not match ends the scan.
                                        If strPivotCount_ColumnPart.ToUpper = strCurrentColumnHeader.ToUpper And strPivotCount_RowPart.ToUpper = strCurrentRowHeader.ToUpper Then
                                            ' A matching record with a null value is neither
                                            ' counted nor allowed to end the scan.
                                            If dtbPivotDataCount.Rows(Pos)(intPivotData_ColumnsTotal - 1) Is DBNull.Value Then
                                                GoTo SKIP_PIVOT_CELL_VALUE_Count1
                                            End If
                                            counter += 1
                                        Else
                                            If counter >= 2 Then Exit For
                                        End If
SKIP_PIVOT_CELL_VALUE_Count1:
                                    Next
                                    ' This removes the 1 set by the match above. Example: three
                                    ' matching source rows take counter from 1 to 4, then back to
                                    ' 3. If none were counted it stays 1.
                                    If counter >= 2 Then
                                        counter -= 1
                                    End If
                                End If
                                ' A cell with no match keeps the "" set at the start of the column
                                ' loop, so no count appears there.
                                If counter >= 1 Then
                                    NewCountRow(ColPlusRow) = CStr(counter)
                                End If

                            End If
                        Next
                        ' The value row and the count row are added together, which keeps the two
                        ' grids aligned row for row.
                        dtbAllDataAsShow.Rows.Add(NewRow)
                        dtbAllDataCountShow.Rows.Add(NewCountRow)
                    Next
                    ' This pass repeats the cell matching against dtbOtherPivotData with its own
                    ' scan start reset to zero. It fills values only and keeps no counts.
                    If TotalOtherPivot > 0 Then           'list other page data together
                        intPivotDataIndex = 0
                        intInterPivotDataIndex = 0
                        For Row = 0 To intColumnData_RowsTotal - 1

                            Dim NewMultipleFieldsRow As DataRow
                            'create a new row
                            NewMultipleFieldsRow = dtbAllMutipleFieldsData.NewRow
                            Dim strCurrentColumnHeader As String = ""
                            For Col = 0 To intColumnData_ColumnsTotal - 1
                                Value = "N/A"
                                If dtbColumnData.Rows(Row)(Col) Is DBNull.Value Then
                                    GoTo SKIP_COLUMN_DATA_VALUE3
                                End If
                                Value = CStr(dtbColumnData.Rows(Row)(Col))

SKIP_COLUMN_DATA_VALUE3:
                                strCurrentColumnHeader = strCurrentColumnHeader & " " & Value
                            Next
                            For ColPlusRow = 0 To dtbAllMutipleFieldsData.Columns.Count - 1
                                NewMultipleFieldsRow(ColPlusRow) = ""
                                If ColPlusRow <= (intColumnData_ColumnsTotal - 1) Then  'column data
                                    If dtbColumnData.Rows(Row)(ColPlusRow) Is DBNull.Value Then     'data found is an empty space
                                        Value = ""
                                    Else
                                        Value = CStr(dtbColumnData.Rows(Row)(ColPlusRow))
                                    End If
                                    NewMultipleFieldsRow(ColPlusRow) = Value
                                Else                                                       'start with row data
                                    Dim strCurrentRowHeader As String = ""
                                    For Col = 0 To intRowData_ColumnsTotal - 1
                                        Value = "N/A"
                                        If dtbRowData.Rows(ColPlusRow - intColumnData_ColumnsTotal)(Col) Is DBNull.Value Then
                                            GoTo SKIP_ROW_DATA_VALUE3
                                        End If
                                        Value = CStr(dtbRowData.Rows(ColPlusRow - intColumnData_ColumnsTotal)(Col))

SKIP_ROW_DATA_VALUE3:
                                        strCurrentRowHeader = strCurrentRowHeader & " " & Value
                                    Next
                                    For intPivotDataIndex = intInterPivotDataIndex To intOtherPivotData_RowsTotal - 1
                                        Dim strCurrentPivot_ColumnPart As String = ""
                                        For Col = 0 To intColumnData_ColumnsTotal - 1
                                            Value = "N/A"
                                            If dtbOtherPivotData.Rows(intPivotDataIndex)(Col) Is DBNull.Value Then
                                                GoTo SKIP_COLUMN_PIVOT3
                                            End If
                                            Value = CStr(dtbOtherPivotData.Rows(intPivotDataIndex)(Col))

SKIP_COLUMN_PIVOT3:
                                            strCurrentPivot_ColumnPart = strCurrentPivot_ColumnPart & " " & Value
                                        Next

                                        Dim strCurrentPivot_RowPart As String = ""
                                        For Col = intColumnData_ColumnsTotal To intColumnData_ColumnsTotal + intRowData_ColumnsTotal - 1
                                            Value = "N/A"
                                            If dtbOtherPivotData.Rows(intPivotDataIndex)(Col) Is DBNull.Value Then
                                                GoTo SKIP_ROW_PIVOT3
                                            End If
                                            Value = CStr(dtbOtherPivotData.Rows(intPivotDataIndex)(Col))

SKIP_ROW_PIVOT3:
                                            strCurrentPivot_RowPart = strCurrentPivot_RowPart & " " & Value
                                        Next
                                        strTempValue = ""

                                        If strCurrentPivot_ColumnPart.ToUpper = strCurrentColumnHeader.ToUpper And strCurrentPivot_RowPart.ToUpper = strCurrentRowHeader.ToUpper Then
                                            ' intPivotData_ColumnsTotal - 1 comes from
                                            ' dtbPivotData. It points to the
                                            ' g_strInstantFieldName(8) value because that query
                                            ' has the same column and row fields in front of it.
                                            If dtbOtherPivotData.Rows(intPivotDataIndex)(intPivotData_ColumnsTotal - 1) Is DBNull.Value Then
                                                GoTo SKIP_PIVOT_CELL_VALUE3
                                            End If
                                            strTempValue = CStr(dtbOtherPivotData.Rows(intPivotDataIndex)(intPivotData_ColumnsTotal - 1))
                                            ' As in the main pass, the scan start advances by one
                                            ' per match, and a matched null value leaves it
                                            ' unchanged.
                                            intInterPivotDataIndex += 1
                                            Exit For
SKIP_PIVOT_CELL_VALUE3:
                                        End If
                                    Next
                                    ' A cell with no match gets the "" left by the last reset
                                    ' inside the search loop.
                                    NewMultipleFieldsRow(ColPlusRow) = strTempValue       'record the total data

                                End If
                            Next
                            ' One multiple-fields row is added for each column-header record, in
                            ' the same order as the display rows.
                            dtbAllMutipleFieldsData.Rows.Add(NewMultipleFieldsRow)
                        Next
                    End If
                    ' This pass performs the same matching against dtbPivotConditionData, again
                    ' with the scan start reset to zero.
                    If ApplyConditionalFormatting = True Then           'get condition series
                        intPivotDataIndex = 0
                        intInterPivotDataIndex = 0
                        For Row = 0 To intColumnData_RowsTotal - 1

                            Dim NewConditionRow As DataRow
                            NewConditionRow = dtbAllConditionData.NewRow
                            Dim strCurrentColumnHeader As String = ""
                            For Col = 0 To intColumnData_ColumnsTotal - 1
                                Value = "N/A"
                                If dtbColumnData.Rows(Row)(Col) Is DBNull.Value Then
                                    GoTo SKIP_COLUMN_DATA_VALUE4
                                End If
                                Value = CStr(dtbColumnData.Rows(Row)(Col))

SKIP_COLUMN_DATA_VALUE4:
                                strCurrentColumnHeader = strCurrentColumnHeader & " " & Value
                            Next
                            For ColPlusRow = 0 To dtbAllConditionData.Columns.Count - 1
                                NewConditionRow(ColPlusRow) = ""
                                If ColPlusRow <= (intColumnData_ColumnsTotal - 1) Then  'column data
                                    If dtbColumnData.Rows(Row)(ColPlusRow) Is DBNull.Value Then     'data found is an empty space
                                        Value = ""
                                    Else
                                        Value = CStr(dtbColumnData.Rows(Row)(ColPlusRow))
                                    End If
                                    NewConditionRow(ColPlusRow) = Value
                                Else                                                       'start with row data
                                    Dim strCurrentRowHeader As String = ""
                                    For Col = 0 To intRowData_ColumnsTotal - 1
                                        Value = "N/A"
                                        If dtbRowData.Rows(ColPlusRow - intColumnData_ColumnsTotal)(Col) Is DBNull.Value Then
                                            GoTo SKIP_ROW_DATA_VALUE4
                                        End If
                                        Value = CStr(dtbRowData.Rows(ColPlusRow - intColumnData_ColumnsTotal)(Col))

SKIP_ROW_DATA_VALUE4:
                                        strCurrentRowHeader = strCurrentRowHeader & " " & Value
                                    Next

                                    For intPivotDataIndex = intInterPivotDataIndex To dtbPivotConditionData.Rows.Count - 1
                                        Dim strCurrentPivot_ColumnPart As String = ""
                                        For Col = 0 To intColumnData_ColumnsTotal - 1
                                            Value = "N/A"
                                            If dtbPivotConditionData.Rows(intPivotDataIndex)(Col) Is DBNull.Value Then
                                                GoTo SKIP_COLUMN_PIVOT4
                                            End If
                                            Value = CStr(dtbPivotConditionData.Rows(intPivotDataIndex)(Col))

SKIP_COLUMN_PIVOT4:
                                            strCurrentPivot_ColumnPart = strCurrentPivot_ColumnPart & " " & Value
                                        Next

                                        Dim strCurrentPivot_RowPart As String = ""
                                        For Col = intColumnData_ColumnsTotal To intColumnData_ColumnsTotal + intRowData_ColumnsTotal - 1
                                            Value = "N/A"
                                            If dtbPivotConditionData.Rows(intPivotDataIndex)(Col) Is DBNull.Value Then
                                                GoTo SKIP_ROW_PIVOT4
                                            End If
                                            Value = CStr(dtbPivotConditionData.Rows(intPivotDataIndex)(Col))

SKIP_ROW_PIVOT4:
                                            strCurrentPivot_RowPart = strCurrentPivot_RowPart & " " & Value
                                        Next
                                        strTempValue = ""
                                        If strCurrentPivot_ColumnPart.ToUpper = strCurrentColumnHeader.ToUpper And strCurrentPivot_RowPart.ToUpper = strCurrentRowHeader.ToUpper Then
                                            ' The condition value is read at
                                            ' intPivotData_ColumnsTotal, the column after the
                                            ' pivot value, where strPivotConditoin sits in the
                                            ' condition query.
                                            If dtbPivotConditionData.Rows(intPivotDataIndex)(intPivotData_ColumnsTotal) Is DBNull.Value Then
                                                GoTo SKIP_PIVOT_CELL_VALUE4
                                            End If
                                            strTempValue = CStr(dtbPivotConditionData.Rows(intPivotDataIndex)(intPivotData_ColumnsTotal))
                                            intInterPivotDataIndex += 1
                                            Exit For
SKIP_PIVOT_CELL_VALUE4:
                                        End If
                                    Next
                                    ' A cell whose condition was not found stays "".
                                    NewConditionRow(ColPlusRow) = strTempValue       'record the total data

                                End If
                            Next
                            ' One condition row is added for each column-header record, so
                            ' condition rows line up with display rows.
                            dtbAllConditionData.Rows.Add(NewConditionRow)
                        Next
                    End If
                Else        'if columns are within the maximum of one excel worksheet
                    ' This branch runs the query texts already held in SQL_PivotDataDefination,
                    ' SQL_PivotDataCountQuery, SQL_OtherPivotDataDefination and
                    ' SQL_PivotConditionHeaders on entry. Only the branch above assigns them in
                    ' this method.
                    MultipleExcelWorksheets = False
                    adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_PivotDataDefination, cnnCurrentDb)
                    dtsDataHolder.Tables.Add("PivotData")
                    dtbPivotData = dtsDataHolder.Tables("PivotData")
                    adpCurrentDb.Fill(dtbPivotData)
                    'colomn field "ignored" to get the total count
                    adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_PivotDataCountQuery, cnnCurrentDb)
                    dtsDataHolder.Tables.Add("PivotDataCount")
                    dtbPivotDataCount = dtsDataHolder.Tables("PivotDataCount")
                    adpCurrentDb.Fill(dtbPivotDataCount)

                    ' Here the pivot rows are copied as they stand, so their width must match the
                    ' output table, as checked below.
                    intPivotData_RowsTotal = dtbPivotData.Rows.Count
                    intPivotData_ColumnsTotal = dtbPivotData.Columns.Count
                    strPivot = "PivotData Area: Column: " & dtbPivotData.Columns.Count & " Row: " & dtbPivotData.Rows.Count
                    'update column headers with newly added fields
                    For i = 0 To intColumnData_ColumnsTotal + intRowData_RowsTotal - 1
                        dtbAllDataAsShow.Columns.Add(i.ToString)
                        dtbAllDataCountShow.Columns.Add(i.ToString)
                    Next

                    ' Rows are copied into the output by position, so the pivot query must return
                    ' exactly one column per output column. On a mismatch the user is warned and
                    ' False is returned before any data row is added.
                    If intPivotData_ColumnsTotal = dtbAllDataAsShow.Columns.Count Then
                    Else
                        MessageBox.Show("Your data may have some QA/QC issues." & vbCrLf & vbCrLf & _
                                        "Please double check if there are any hidden empty spaces within the selected fields." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If

                    If TotalOtherPivot > 0 Then
                        ' The multiple-fields table is set up only when other pivots are
                        ' requested. Its columns are named like the display table's.
                        adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_OtherPivotDataDefination, cnnCurrentDb)
                        dtsDataHolder.Tables.Add("OtherPivotData")
                        dtbOtherPivotData = dtsDataHolder.Tables("OtherPivotData")
                        adpCurrentDb.Fill(dtbOtherPivotData)
                        intOtherPivotData_RowsTotal = dtsDataHolder.Tables("OtherPivotData").Rows.Count
                        'create multiple fields table to hold value
                        For i = 0 To intColumnData_ColumnsTotal + intRowData_RowsTotal - 1
                            dtbAllMutipleFieldsData.Columns.Add(i.ToString)
                        Next
                    End If
                    If ApplyConditionalFormatting = True Then           'get condition series
                        ' The condition table is set up only when conditional formatting is on. It
                        ' is shaped like the display table.
                        adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(SQL_PivotConditionHeaders, cnnCurrentDb)
                        dtsDataHolder.Tables.Add("PivotConditionData")
                        dtbPivotConditionData = dtsDataHolder.Tables("PivotConditionData")
                        adpCurrentDb.Fill(dtbPivotConditionData)
                        'create condition fields table to hold value
                        For i = 0 To intColumnData_ColumnsTotal + intRowData_RowsTotal - 1
                            dtbAllConditionData.Columns.Add(i.ToString)
                        Next
                    End If
                    Dim NewRow As DataRow
                    Dim NewCountRow As DataRow
                    ' Unlike the matching branch, this loop writes only the row-header labels. The
                    ' column-field cells of each header row stay DBNull until the clearing loops
                    ' below.
                    For Row = 0 To intRowData_ColumnsTotal - 1                                           'create row for Pivot data
                        NewRow = dtbAllDataAsShow.NewRow           'create a new row
                        NewCountRow = dtbAllDataCountShow.NewRow
                        For Col = 0 To intRowData_RowsTotal - 1    'label it
                            If dtbRowData.Rows(Col)(Row) Is DBNull.Value Then   'if any empty space found
                                NewRow(Col + intColumnData_ColumnsTotal) = ""       'ignore it
                                NewCountRow(Col + intColumnData_ColumnsTotal) = ""
                            Else                                    'or use the data
                                NewRow(Col + intColumnData_ColumnsTotal) = dtbRowData.Rows(Col)(Row)
                                NewCountRow(Col + intColumnData_ColumnsTotal) = dtbRowData.Rows(Col)(Row)
                            End If
                        Next
                        dtbAllDataAsShow.Rows.Add(NewRow)                   'add in new row
                        dtbAllDataCountShow.Rows.Add(NewCountRow)           'add in new row
                    Next
                    If TotalOtherPivot > 0 Then           'list other page data together
                        For Row = 0 To intRowData_ColumnsTotal - 1                                           'create row for Pivot data
                            Dim NewMultipleFieldsRow As DataRow     'create a new row
                            NewMultipleFieldsRow = dtbAllMutipleFieldsData.NewRow
                            For Col = 0 To intRowData_RowsTotal - 1    'label it
                                If dtbRowData.Rows(Col)(Row) Is DBNull.Value Then   'if any empty space found
                                    NewMultipleFieldsRow(Col + intColumnData_ColumnsTotal) = ""       'ignore it
                                Else                                    'or use the data
                                    NewMultipleFieldsRow(Col + intColumnData_ColumnsTotal) = dtbRowData.Rows(Col)(Row)
                                End If
                            Next
                            dtbAllMutipleFieldsData.Rows.Add(NewMultipleFieldsRow)                   'add in new row
                        Next
                    End If

                    If ApplyConditionalFormatting = True Then
                        For Row = 0 To intRowData_ColumnsTotal - 1                                           'create row for Pivot data
                            Dim NewConditionRows As DataRow     'create a new row
                            NewConditionRows = dtbAllConditionData.NewRow
                            For Col = 0 To intRowData_RowsTotal - 1    'label it
                                If dtbRowData.Rows(Col)(Row) Is DBNull.Value Then   'if any empty space found
                                    NewConditionRows(Col + intColumnData_ColumnsTotal) = ""       'ignore it
                                Else                                    'or use the data
                                    NewConditionRows(Col + intColumnData_ColumnsTotal) = dtbRowData.Rows(Col)(Row)
                                End If
                            Next
                            dtbAllConditionData.Rows.Add(NewConditionRows)                   'add in new row
                        Next
                    End If
                    'below aditional step is only there to plug in empty spaces and so that the row numbers in dtbAllData match the row numbers in dtbPivotData
                    'this is for the purpose of debugging because we are not filling the (lefing side) offsets , the numbers between the two arrays don't match
                    '     initialize pivot data to ""
                    For rownum As Integer = 0 To intRowData_ColumnsTotal - 1
                        For colnum As Integer = 0 To intColumnData_ColumnsTotal - 1
                            dtbAllDataAsShow.Rows(rownum)(colnum) = ""          'setting blank cells to ""
                            dtbAllDataCountShow.Rows(rownum)(colnum) = ""
                        Next
                    Next
                    ' The multiple-fields header rows get the same clearing, which is needed only
                    ' when that table was built.
                    If TotalOtherPivot > 0 Then
                        For rownum As Integer = 0 To intRowData_ColumnsTotal - 1
                            For colnum As Integer = 0 To intColumnData_ColumnsTotal - 1
                                dtbAllMutipleFieldsData.Rows(rownum)(colnum) = ""          'setting blank cells to ""
                            Next
                        Next
                    End If
                    ' The condition header rows get the same clearing, which is needed only when
                    ' conditional formatting is on.
                    If ApplyConditionalFormatting = True Then
                        For rownum As Integer = 0 To intRowData_ColumnsTotal - 1
                            For colnum As Integer = 0 To intColumnData_ColumnsTotal - 1
                                dtbAllConditionData.Rows(rownum)(colnum) = ""          'setting blank cells to ""
                            Next
                        Next
                    End If
                    ' Each pivot record becomes one output row, copied cell by cell.
                    ' dtbPivotDataCount is read with the same row and column indexes, so it needs
                    ' at least as many rows and columns. Otherwise the exception is reported by
                    ' the Catch.
                    For Row = 0 To intPivotData_RowsTotal - 1                                           'create row for Pivot data
                        Dim NewPivotRow As DataRow           'create a new row
                        Dim NewPivotCountRow As DataRow
                        NewPivotRow = dtbAllDataAsShow.NewRow
                        NewPivotCountRow = dtbAllDataCountShow.NewRow
                        For Col = 0 To intPivotData_ColumnsTotal - 1    'label it
                            If dtbPivotData.Rows(Row)(Col) Is DBNull.Value Then   'if any empty space found
                                NewPivotRow(Col) = ""
                            Else
                                NewPivotRow(Col) = dtbPivotData.Rows(Row)(Col)     'or use the data
                            End If
                            ' The count row is copied straight from the count query, with no
                            ' tallying. Any counting is left to that query's own shape.
                            If dtbPivotDataCount.Rows(Row)(Col) Is DBNull.Value Then
                                NewPivotCountRow(Col) = ""
                            Else
                                NewPivotCountRow(Col) = dtbPivotDataCount.Rows(Row)(Col)     'or use the data
                            End If
                        Next
                        dtbAllDataAsShow.Rows.Add(NewPivotRow)                   'add in new row
                        dtbAllDataCountShow.Rows.Add(NewPivotCountRow)           'add in new row
                    Next

                    If TotalOtherPivot > 0 Then
                        ' Other-pivot rows are copied using the width of dtbPivotData, so
                        ' dtbOtherPivotData needs at least intPivotData_ColumnsTotal columns.
                        For Row = 0 To intOtherPivotData_RowsTotal - 1                                           'create row for Pivot data
                            Dim NewOtherPivotRow As DataRow           'create a new row
                            NewOtherPivotRow = dtbAllMutipleFieldsData.NewRow
                            For Col = 0 To intPivotData_ColumnsTotal - 1    'label it
                                If dtbOtherPivotData.Rows(Row)(Col) Is DBNull.Value Then   'if any empty space found
                                    NewOtherPivotRow(Col) = ""
                                Else
                                    NewOtherPivotRow(Col) = dtbOtherPivotData.Rows(Row)(Col)     'or use the data
                                End If
                            Next
                            dtbAllMutipleFieldsData.Rows.Add(NewOtherPivotRow)                   'add in new row
                        Next
                    End If

                    'fill pivot condition when no string or date filed selected under column or row filed
                    If ApplyConditionalFormatting = True Then
                        ' Condition rows are read with the row count and width of dtbPivotData, so
                        ' dtbPivotConditionData must have at least that many rows and columns.
                        For Row = 0 To intPivotData_RowsTotal - 1                                           'create row for Pivot data
                            Dim NewConditionRow As DataRow           'create a new row
                            NewConditionRow = dtbAllConditionData.NewRow
                            For Col = 0 To intPivotData_ColumnsTotal - 1    'label it
                                If dtbPivotConditionData.Rows(Row)(Col) Is DBNull.Value Then   'if any empty space found
                                    NewConditionRow(Col) = ""
                                Else
                                    NewConditionRow(Col) = dtbPivotConditionData.Rows(Row)(Col)     'or use the data
                                End If
                            Next
                            dtbAllConditionData.Rows.Add(NewConditionRow)                   'add in new row
                        Next
                    End If
                End If
                ' Only the value and count tables are bound to grids. The multiple-fields and
                ' condition tables stay in the form's fields for other code to use.
                Dim dvwCurrentDbDataView As DataView
                Dim dvwCurrentDbCountView As DataView
                dvwCurrentDbDataView = dtbAllDataAsShow.DefaultView
                DataGridShowAll.DataSource = dvwCurrentDbDataView
                dvwCurrentDbCountView = dtbAllDataCountShow.DefaultView
                DataGridCount.DataSource = dvwCurrentDbCountView
                ' The Finally still runs after this Return, so the connection is closed and the
                ' cursor restored.
                Return True
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ' In a VB Catch block the Err object holds the caught exception, so
                ' Err.Description shows its message.
                MessageBox.Show(Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
        Finally
            Me.Cursor = Cursors.Default
            ' The connection is closed here whether the method returns True, returns False, or
            ' leaves through the Catch.
            cnnCurrentDb.Close()
        End Try

    End Function

End Class

Option Compare Text
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Xml
Imports VB = Microsoft.VisualBasic
Partial Public Class frmPreView
    Inherits System.Windows.Forms.Form

#Region "Declaration of Module Variables"
#End Region

#Region "Properties and Fields"
#End Region

    ''' <summary>
    ''' Writes dtbAllDataAsShow into one workbook, wrapping columns beyond the per-sheet width onto
    ''' further sheets, then saves it at strGivenExcelPath. Returns False after showing its own
    ''' error message.
    ''' </summary>
    Private Function ExportToMultipleWorkSheetsWithSinglePivotFieldAndFormatting(ByVal intGivenTotalSheets As Integer, ByVal strGivenExcelPath As String) As Boolean
        'ExportToMultipleWorkSheetsWithSinglePivotFieldAndFormatting: 2010-5-20 the old name of this function is ExportRecordsetDataAsExcelFile, I wrote this function mainly for large service request data sets. Such a data set has around 80k + records, excel cannot handle this amount of records in one worksheet, so this funciton will help us generate a report in an excel book with multiple worksheets and other than origanal functions of the module, the new feature but the most important one for this function is, I'l keep all the conditional formatting retainend in all the worksheets generated in that excel book.
        Dim rowData, rowCondition As DataRow
        Dim intRowIndex, intColumnIndex, intRowIndexOnEachSheet, intColumnIndexOnEachSheet, intColumnDataMultipliedByRowDataFields, intColumnDataPlusRowData, intOriginalColumnIndex, intColumnIndexOnEachSheet_repeated, intTheMthOutputSheet_repeated, intTheMthOutputSheet_non_repeated As Integer
        Dim objExcelApp As Microsoft.Office.Interop.Excel.Application
        Dim objExcelBook As Microsoft.Office.Interop.Excel.Workbook
        Dim objExcelSheets() As Microsoft.Office.Interop.Excel.Worksheet

        Dim strCellValue, strCellNumberFormat, strCurrentExcelCellPosition As String
        Try
            objExcelApp = New Microsoft.Office.Interop.Excel.Application
            objExcelBook = objExcelApp.Workbooks.Add
            ' Slots 1 to intGivenTotalSheets + 3 are filled below and slot 0 stays Nothing, so
            ' slot numbers match sheet numbers.
            ReDim objExcelSheets(intGivenTotalSheets + 3)

            intColumnDataMultipliedByRowDataFields = intRowData_RowsTotal + intColumnData_ColumnsTotal '2010-5-20 here's a map for intColumnDataMultipliedByRowDataFields and intRowData_RowsTotal: intRowData_RowsTotal doesn't consider intRowData_ColumnsTotal (row data fields), if row data field used a column-based H axis, then intRowData_RowsTotal will multiply intColumnDataMultipliedByRowDataFields times to get the total of all the rows of the whole pivot table. 
            'But If row data be row based H axis, intRowData_RowsTotal = intColumnDataMultipliedByRowDataFields, if H axis for row data be col based, intColumnDataMultipliedByRowDataFields would get times into a much bigger number,
            'so if user choosed more than one field to be row data field, for a record-set, intRowData_RowsTotal > intRowData_ColumnsTotal and intColumnDataMultipliedByRowDataFields > intRowData_ColumnsTotal, intColumnDataMultipliedByRowDataFields < intRowData_RowsTotal and intColumnDataMultipliedByRowDataFields > intColumnData_ColumnsTotal
            intColumnDataPlusRowData = 256 - LeftSideOffsetValue - RightSideOffsetValue

            For intRowIndex = 1 To intGivenTotalSheets
                ' Each new sheet is inserted after Worksheets(i + 2), so the first pass reads
                ' Worksheets(3). This relies on the new workbook already having three sheets,
                ' which brings the total to intGivenTotalSheets + 3.
                objExcelBook.Worksheets.Add(, objExcelBook.Worksheets(intRowIndex + 2))
            Next

            ' Worksheets(i) returns Object, so each sheet is cast once here and every later write
            ' goes through the typed array.
            For intRowIndex = 1 To intGivenTotalSheets + 3
                objExcelSheets(intRowIndex) = CType(objExcelBook.Worksheets(intRowIndex), Microsoft.Office.Interop.Excel.Worksheet)
            Next

            'the first+1 stands for the page whch is repeated in all sheets, displaying row data and column data 
            ' and the last +1  stands for the later part of the whole pivot table expand toward column-based-H-axis-row-data fields, showing pivot date.
            ' Print each row of data in dtbAllDataAsShow to objExcelSheets(1) ~ objExcelSheets(intGivenTotalSheets)
            For intRowIndex = 0 To dtbAllDataAsShow.Rows.Count - 1
                rowData = dtbAllDataAsShow.Rows(intRowIndex)
                ' dtbAllConditionData is read by the same row and column index as the data table,
                ' so it needs at least as many rows and columns. A shortfall throws and lands in
                ' the Catch.
                rowCondition = dtbAllConditionData.Rows(intRowIndex)

                If chkRepeat.Checked Then '2010-5-20 I figured out a way to make everything into multiple work sheets with repeating contents and context style: we have the whole pivot table range like A:ZZ and sheet1:sheet(?) where ? stands for whether user choose to export a copy of data which accumulates toward a row-based-H-axis row data and displayed as a huge pivot table or repeate row data and column data until it's facing the whole pivot table content
                    For intColumnIndex = 0 To dtbAllDataAsShow.Columns.Count - 1
                        If intColumnIndex < intColumnDataPlusRowData Then '2010-5-21 if the return data belongs to repeating context, will covered the first +1 statement for the first page using strCurrentExcelCellPosition as the theMth = 1.
                            ' The zero-based DataTable row becomes a 1-based Excel row, and
                            ' LeftSideOffsetValue shifts every column right. The result is the
                            ' address passed to Range.
                            strCurrentExcelCellPosition = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                            If rowData(intColumnIndex) Is DBNull.Value Then
                                objExcelSheets(1).Range(strCurrentExcelCellPosition).Value = ""
                            Else
                                strCellValue = rowData(intColumnIndex).ToString
                                objExcelSheets(1).Range(strCurrentExcelCellPosition).Value = strCellValue
                            End If

                            ' Only the data body gets a number format. Rows before
                            ' intRowData_ColumnsTotal and columns before
                            ' intColumnData_ColumnsTotal are never formatted.
                            If ApplyConditionalFormatting AndAlso intRowIndex >= intRowData_ColumnsTotal AndAlso intColumnIndex >= intColumnData_ColumnsTotal Then '2010-5-24 the first one has to be backked up solid
                                ' A DBNull condition leaves the cell's format untouched.
                                If rowCondition(intColumnIndex) Is DBNull.Value Then '2010-5-24 the first one has to be backked up solid
                                Else
                                    strCellNumberFormat = rowCondition(intColumnIndex).ToString
                                    SetExcelCellFormat(objExcelSheets(1).Range(strCurrentExcelCellPosition), strCellNumberFormat)
                                End If
                            End If

                            ' Columns up to and including index intColumnData_ColumnsTotal are
                            ' copied, value only, to the same address on sheets 2 to
                            ' intGivenTotalSheets. This way each continuation sheet shows them
                            ' beside its overflow data. With fewer than two sheets the inner loop
                            ' does not run.
                            If intColumnIndex <= intColumnData_ColumnsTotal Then '2010-5-20 I also use this as a condition to decide whether to create all column data fields series
                                For intTheMthOutputSheet_repeated = 2 To intGivenTotalSheets
                                    If rowData(intColumnIndex) Is DBNull.Value Then
                                        objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = ""
                                    Else
                                        strCellValue = rowData(intColumnIndex).ToString
                                        objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = strCellValue
                                    End If
                                Next
                            End If
                        Else 'intColumnIndex >=(intColumnDataPlusRowData) - the rest part
                            ' Each continuation sheet can hold the first sheet's width minus the
                            ' label columns that are repeated on it.
                            intColumnIndexOnEachSheet = intColumnDataPlusRowData - intColumnData_ColumnsTotal
                            intRowIndexOnEachSheet = intColumnDataMultipliedByRowDataFields - intColumnDataPlusRowData

                            intOriginalColumnIndex = intColumnIndex - intColumnDataPlusRowData
                            ' This is the offset of a column that overflows the first sheet,
                            ' wrapped at the width left after the repeated label columns. If
                            ' intColumnData_ColumnsTotal equals the usable width, this Mod divides
                            ' by zero and the export ends in the Catch.
                            intColumnIndexOnEachSheet_repeated = (intOriginalColumnIndex Mod intColumnIndexOnEachSheet) '2010-5-21 statement 1
                            ' The remainder is subtracted before dividing, so the / division (done
                            ' in Double) is exact and the implicit conversion to Integer has
                            ' nothing to round. Example: a width of 250 and 2 label columns leave
                            ' 248 data columns per continuation sheet, so column 250 maps to sheet
                            ' 2 and column 498 to sheet 3.
                            intTheMthOutputSheet_repeated = ((intOriginalColumnIndex - intColumnIndexOnEachSheet_repeated) / intColumnIndexOnEachSheet) + 2  '2010-5-21 statement 2
                            ' Data starts right after the repeated label columns, shifted by the
                            ' left offset. With the numbers above and no left offset, column 251
                            ' lands at index 3 on sheet 2.
                            strCurrentExcelCellPosition = aExcelAbsolutePosition(intColumnIndexOnEachSheet_repeated + intColumnData_ColumnsTotal + LeftSideOffsetValue) & CStr(intRowIndex + 1)

                            If rowData(intColumnIndex) Is DBNull.Value Then
                                ' The computed slot must not exceed intGivenTotalSheets + 3, the
                                ' upper bound of objExcelSheets, or an IndexOutOfRangeException
                                ' ends the export in the Catch.
                                objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = ""
                            Else
                                strCellValue = rowData(intColumnIndex).ToString
                                objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = strCellValue
                            End If
                            If intRowIndex >= intRowData_ColumnsTotal AndAlso intColumnIndex >= intColumnData_ColumnsTotal Then
                                If rowCondition(intColumnIndex) Is DBNull.Value Then
                                    Continue For
                                Else
                                    strCellNumberFormat = rowCondition(intColumnIndex).ToString
                                    SetExcelCellFormat(objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition), strCellNumberFormat)
                                End If
                            End If
                        End If
                    Next
                Else
                    'by far I haven't found a way to make it completely work, so I'll stick on to this because this at least can display things well
                    For intColumnIndex = 0 To dtbAllDataAsShow.Columns.Count - 1
                        If intColumnIndex < intColumnDataPlusRowData Then '2010-5-21 if the return data belongs to repeating context, will covered the first +1 statement for the first page using strCurrentExcelCellPosition as the theMth = 1.
                            strCurrentExcelCellPosition = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                            If rowData(intColumnIndex) Is DBNull.Value Then
                                objExcelSheets(1).Range(strCurrentExcelCellPosition).Value = ""
                            Else
                                strCellValue = rowData(intColumnIndex).ToString
                                objExcelSheets(1).Range(strCurrentExcelCellPosition).Value = strCellValue
                            End If

                            If ApplyConditionalFormatting AndAlso intRowIndex >= intRowData_ColumnsTotal AndAlso intColumnIndex >= intColumnData_ColumnsTotal Then '2010-5-24 the first one has to be backked up solid
                                If rowCondition(intColumnIndex) Is DBNull.Value Then '2010-5-24 the first one has to be backked up solid
                                    ' Continue For only skips the format step here, because the
                                    ' value has already been written.
                                    Continue For
                                Else
                                    strCellNumberFormat = rowCondition(intColumnIndex).ToString
                                    SetExcelCellFormat(objExcelSheets(1).Range(strCurrentExcelCellPosition), strCellNumberFormat)
                                End If
                            End If
                        Else 'intColumnIndex >= (intColumnDataPlusRowData) - the rest part
                            intRowIndexOnEachSheet = intColumnDataMultipliedByRowDataFields - intColumnDataPlusRowData

                            intOriginalColumnIndex = intColumnIndex - intColumnDataPlusRowData
                            ' Without repetition the overflow wraps at the full width, so
                            ' continuation sheets hold only data. With a width of 250, column 250
                            ' goes to index 0 of sheet 2 and column 500 to index 0 of sheet 3.
                            intColumnIndexOnEachSheet_repeated = (intOriginalColumnIndex Mod intColumnDataPlusRowData) '2010-5-21 statement 1
                            ' The same exact-division rule applies here. The quotient counts whole
                            ' sheets past the first, and adding 2 turns it into the slot after
                            ' sheet 1.
                            intTheMthOutputSheet_repeated = ((intOriginalColumnIndex - intColumnIndexOnEachSheet_repeated) / intColumnDataPlusRowData) + 2  '2010-5-21 statement 2
                            strCurrentExcelCellPosition = aExcelAbsolutePosition(intColumnIndexOnEachSheet_repeated + LeftSideOffsetValue) & CStr(intRowIndex + 1)

                            If rowData(intColumnIndex) Is DBNull.Value Then
                                objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = ""
                            Else
                                strCellValue = rowData(intColumnIndex).ToString
                                objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = strCellValue
                            End If
                            If ApplyConditionalFormatting AndAlso intRowIndex >= intRowData_ColumnsTotal AndAlso intColumnIndex >= intColumnData_ColumnsTotal Then
                                If rowCondition(intColumnIndex) Is DBNull.Value Then
                                    Continue For
                                Else
                                    strCellNumberFormat = rowCondition(intColumnIndex).ToString
                                    SetExcelCellFormat(objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition), strCellNumberFormat)
                                End If
                            End If
                        End If
                    Next
                End If
            Next

            ' SaveAs runs before Excel is shown or closed, so the file exists in both cases.
            objExcelBook.SaveAs(strGivenExcelPath)
            ' When checked, Excel stays open and visible for the user. Otherwise the workbook
            ' reference is dropped and Excel is asked to quit, and since the workbook was just
            ' saved there are no unsaved changes to ask about.
            If chkOpenExcelAtTheEnd.Checked Then
                objExcelApp.Visible = True
            Else
                objExcelBook = Nothing
                objExcelApp.Quit()
                objExcelApp = Nothing
            End If

            Return True
        Catch ex As Exception
            ' The user has already been told here, so callers only need to act on the False
            ' result.
            MessageBox.Show("System Error: " & VB.vbCrLf & VB.vbCrLf & Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
            If objExcelApp IsNot Nothing Then
                objExcelApp.DisplayAlerts = False
                objExcelApp.Quit()
                objExcelApp = Nothing
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same layout as the single-field export but reads dtbAllMutipleFieldsData and
    ''' turns the soft-return marker into line breaks inside cells. It saves the workbook to the
    ''' chosen file and leaves it open.
    ''' </summary>
    Private Function ExportToMultipleWorkSheetsWithMutiplePivotFields_SoftRows(ByVal intGivenTotalSheets As Integer) As Boolean
        'ExportToMultipleWorkSheetsWithMutiplePivotFields_SoftRows: 2010-6-21 this function, will export data that have more than one pivot fields and more than 2 data fields for so these data field values would be placed on the same row and separated with soft return with soft return flag as carrige returns inside the cell.
        '2010-5-20 the old name of this function is ExportRecordsetDataAsExcelFile, I wrote this function mainly for large service request data sets. Such a data set has around 80k + records, excel cannot handle this amount of records in one worksheet, so this funciton will help us generate a report in an excel book with multiple worksheets and other than origanal functions of the module, the new feature but the most important one for this function is, I'l keep all the conditional formatting retainend in all the worksheets generated in that excel book.
        Dim rowData, rowCondition As DataRow
        Dim intRowIndex, intColumnIndex, intRowIndexOnEachSheet, intColumnIndexOnEachSheet, intColumnDataMultipliedByRowDataFields, intColumnDataPlusRowData, intOriginalColumnIndex, intColumnIndexOnEachSheet_repeated, intTheMthOutputSheet_repeated, intTheMthOutputSheet_non_repeated As Integer
        Dim objExcelApp As Microsoft.Office.Interop.Excel.Application
        Dim objExcelBook As Microsoft.Office.Interop.Excel.Workbook
        Dim objExcelSheets() As Microsoft.Office.Interop.Excel.Worksheet

        Dim strCellValue, strCellNumberFormat, strCurrentExcelCellPosition As String
        Try
            objExcelApp = New Microsoft.Office.Interop.Excel.Application
            objExcelBook = objExcelApp.Workbooks.Add
            ReDim objExcelSheets(intGivenTotalSheets + 3)

            intColumnDataMultipliedByRowDataFields = intRowData_RowsTotal + intColumnData_ColumnsTotal '2010-5-20 here's a map for intColumnDataMultipliedByRowDataFields and intRowData_RowsTotal: intRowData_RowsTotal doesn't consider intRowData_ColumnsTotal (row data fields), if row data field uses a column-based H axis, then intRowData_RowsTotal will multiply intColumnDataMultipliedByRowDataFields times to get the total of all the rows of the whole pivot table. 
            'But If row data be row based H axis, intRowData_RowsTotal = intColumnDataMultipliedByRowDataFields, if H axis for row data be col based, intColumnDataMultipliedByRowDataFields would get times into a much bigger number,
            'so if user choosed more than one field to be row data field, for a record set, intRowData_RowsTotal > intRowData_ColumnsTotal and intColumnDataMultipliedByRowDataFields > intRowData_ColumnsTotal, intColumnDataMultipliedByRowDataFields < intRowData_RowsTotal and intColumnDataMultipliedByRowDataFields > intColumnData_ColumnsTotal
            intColumnDataPlusRowData = 256 - LeftSideOffsetValue - RightSideOffsetValue

            For intRowIndex = 1 To intGivenTotalSheets
                objExcelBook.Worksheets.Add(, objExcelBook.Worksheets(intRowIndex + 2))
            Next

            For intRowIndex = 1 To intGivenTotalSheets + 3
                objExcelSheets(intRowIndex) = CType(objExcelBook.Worksheets(intRowIndex), Microsoft.Office.Interop.Excel.Worksheet)
            Next

            'the first+1 stands for the page which is repeated in all sheets, displaying row data and column data 
            ' and the last +1  stands for the later part of the whole pivot table expand toward column-based-H-axis-row-data fields, showing pivot date.
            ' Print each row of data in dtbAllMultipleFieldsData to objExcelSheets(1) ~ objExcelSheets(intGivenTotalSheets)
            For intRowIndex = 0 To dtbAllMutipleFieldsData.Rows.Count - 1
                rowData = dtbAllMutipleFieldsData.Rows(intRowIndex)
                ' Condition rows are matched to this table by index, as in the single-field
                ' export; without conditions that table is empty.
                If ApplyConditionalFormatting Then rowCondition = dtbAllConditionData.Rows(intRowIndex)
                If chkRepeat.Checked Then '2010-5-20 I figured out a way to make everything into multiple work sheets with repeating contents and context style: we have the whole pivot table range like A:ZZ and sheet1:sheet(?) where ? stands for whether user choose to export a copy of data which accumulates toward a row-based-H-axis row data and displayed as a huge pivot table or repeate row data and column data until it's facing the whole pivot table content
                    For intColumnIndex = 0 To dtbAllMutipleFieldsData.Columns.Count - 1
                        If intColumnIndex < intColumnDataPlusRowData Then '2010-5-21 if the return data belongs to repeating context, will covered the first +1 statement for the first page using strCurrentExcelCellPosition as the theMth = 1.
                            strCurrentExcelCellPosition = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                            If rowData(intColumnIndex) Is DBNull.Value Then
                                objExcelSheets(1).Range(strCurrentExcelCellPosition).Value = ""
                            Else
                                strCellValue = rowData(intColumnIndex).ToString
                                ' strSoftReturnReserved marks where one cell holds several values,
                                ' and replacing it with vbCrLf puts each value on its own line in
                                ' the cell. String.Replace throws on a Nothing or empty marker, so
                                ' it has to be set before export.
                                strCellValue = strCellValue.Replace(strSoftReturnReserved, vbCrLf)
                                objExcelSheets(1).Range(strCurrentExcelCellPosition).Value = strCellValue
                            End If

                            If ApplyConditionalFormatting AndAlso intRowIndex >= intRowData_ColumnsTotal AndAlso intColumnIndex >= intColumnData_ColumnsTotal Then '2010-5-24 the first one has to be backked up solid
                                If rowCondition(intColumnIndex) Is DBNull.Value Then '2010-5-24 the first one has to be backked up solid
                                Else
                                    strCellNumberFormat = rowCondition(intColumnIndex).ToString
                                    SetExcelCellFormat(objExcelSheets(1).Range(strCurrentExcelCellPosition), strCellNumberFormat)
                                End If
                            End If

                            If intColumnIndex <= intColumnData_ColumnsTotal Then '2010-5-20 I also use this as a condition to decide whether to create all column data fields series
                                For intTheMthOutputSheet_repeated = 2 To intGivenTotalSheets
                                    If rowData(intColumnIndex) Is DBNull.Value Then
                                        objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = ""
                                    Else
                                        strCellValue = rowData(intColumnIndex).ToString
                                        strCellValue = strCellValue.Replace(strSoftReturnReserved, vbCrLf)
                                        objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = strCellValue
                                    End If
                                Next
                            End If
                        Else 'intColumnIndex >=(intColumnDataPlusRowData) - the rest part
                            intColumnIndexOnEachSheet = intColumnDataPlusRowData - intColumnData_ColumnsTotal
                            intRowIndexOnEachSheet = intColumnDataMultipliedByRowDataFields - intColumnDataPlusRowData

                            intOriginalColumnIndex = intColumnIndex - intColumnDataPlusRowData
                            intColumnIndexOnEachSheet_repeated = (intOriginalColumnIndex Mod intColumnIndexOnEachSheet) '2010-5-21 statement 1
                            intTheMthOutputSheet_repeated = ((intOriginalColumnIndex - intColumnIndexOnEachSheet_repeated) / intColumnIndexOnEachSheet) + 2  '2010-5-21 statement 2
                            strCurrentExcelCellPosition = aExcelAbsolutePosition(intColumnIndexOnEachSheet_repeated + intColumnData_ColumnsTotal + LeftSideOffsetValue) & CStr(intRowIndex + 1)

                            If rowData(intColumnIndex) Is DBNull.Value Then
                                objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = ""
                            Else
                                strCellValue = rowData(intColumnIndex).ToString
                                strCellValue = strCellValue.Replace(strSoftReturnReserved, vbCrLf)
                                objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = strCellValue
                            End If

                            If ApplyConditionalFormatting AndAlso intRowIndex >= intRowData_ColumnsTotal AndAlso intColumnIndex >= intColumnData_ColumnsTotal Then
                                If rowCondition(intColumnIndex) Is DBNull.Value Then
                                    Continue For
                                Else
                                    strCellNumberFormat = rowCondition(intColumnIndex).ToString
                                    SetExcelCellFormat(objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition), strCellNumberFormat)
                                End If
                            End If
                        End If
                    Next
                Else
                    'by far I haven't found a way to make it completely work, so I'll stick on to this because this at least can display things well
                    For intColumnIndex = 0 To dtbAllMutipleFieldsData.Columns.Count - 1
                        If intColumnIndex < intColumnDataPlusRowData Then '2010-5-21 if the return data belongs to repeating context, will covered the first +1 statement for the first page using strCurrentExcelCellPosition as the theMth = 1.
                            strCurrentExcelCellPosition = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                            If rowData(intColumnIndex) Is DBNull.Value Then
                                objExcelSheets(1).Range(strCurrentExcelCellPosition).Value = ""
                            Else
                                strCellValue = rowData(intColumnIndex).ToString
                                strCellValue = strCellValue.Replace(strSoftReturnReserved, vbCrLf)
                                objExcelSheets(1).Range(strCurrentExcelCellPosition).Value = strCellValue
                            End If

                            If ApplyConditionalFormatting AndAlso intRowIndex >= intRowData_ColumnsTotal AndAlso intColumnIndex >= intColumnData_ColumnsTotal Then '2010-5-24 the first one has to be backked up solid
                                If rowCondition(intColumnIndex) Is DBNull.Value Then '2010-5-24 the first one has to be backked up solid
                                    Continue For
                                Else
                                    strCellNumberFormat = rowCondition(intColumnIndex).ToString
                                    SetExcelCellFormat(objExcelSheets(1).Range(strCurrentExcelCellPosition), strCellNumberFormat)
                                End If
                            End If
                        Else 'intColumnIndex >=(intColumnDataPlusRowData) - the rest part
                            intRowIndexOnEachSheet = intColumnDataMultipliedByRowDataFields - intColumnDataPlusRowData

                            intOriginalColumnIndex = intColumnIndex - intColumnDataPlusRowData
                            intColumnIndexOnEachSheet_repeated = (intOriginalColumnIndex Mod intColumnDataPlusRowData) '2010-5-21 statement 1
                            intTheMthOutputSheet_repeated = ((intOriginalColumnIndex - intColumnIndexOnEachSheet_repeated) / intColumnDataPlusRowData) + 2  '2010-5-21 statement 2
                            strCurrentExcelCellPosition = aExcelAbsolutePosition(intColumnIndexOnEachSheet_repeated + LeftSideOffsetValue) & CStr(intRowIndex + 1)

                            If rowData(intColumnIndex) Is DBNull.Value Then
                                objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = ""
                            Else
                                strCellValue = rowData(intColumnIndex).ToString
                                strCellValue = strCellValue.Replace(strSoftReturnReserved, vbCrLf)
                                objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition).Value = strCellValue
                            End If

                            If ApplyConditionalFormatting AndAlso intRowIndex >= intRowData_ColumnsTotal AndAlso intColumnIndex >= intColumnData_ColumnsTotal Then
                                If rowCondition(intColumnIndex) Is DBNull.Value Then
                                    Continue For
                                Else
                                    strCellNumberFormat = rowCondition(intColumnIndex).ToString
                                    SetExcelCellFormat(objExcelSheets(intTheMthOutputSheet_repeated).Range(strCurrentExcelCellPosition), strCellNumberFormat)
                                End If
                            End If
                        End If
                    Next
                End If
            Next

            ' The workbook is saved to the chosen file, then left open in a visible Excel window.
            objExcelBook.SaveAs(m_strTargetExcelPath)
            objExcelApp.Visible = True
            Return True
        Catch ex As Exception
            MessageBox.Show("System Error: " & VB.vbCrLf & VB.vbCrLf & Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
            If objExcelApp IsNot Nothing Then
                objExcelApp.DisplayAlerts = False
                objExcelApp.Quit()
                objExcelApp = Nothing
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the template as the chosen .rat file, plus a same-name subfolder holding a copy of it
    ''' and the step files.
    ''' </summary>
    Private Sub btnSaveAutoPilot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAutoPilot.Click
        Dim strGivenPath, strGivenName, strGivenFolderName As String
        Try
            'code logic: 1, get full path and filename to try to copy AutoPilot.xml or any xml different from AutoPilot.xml user selects as the AutoPilot xml
            ' 2, if succeed then put it in a same name sub-folder under the selected folder
            With SaveFileDialog1
                ' Cleared so the dialog does not offer the previous file name.
                .FileName = ""
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the current RapidReport Autopilot Template As"
                .Filter = "RapidReport Autopilot Template File (*.rat)|*.rat"
                .FilterIndex = 1
            End With

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then 'true: there's a selected file
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                strGivenPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                strGivenName = System.IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
                ' For example, choosing Sales.rat in a folder gives a subfolder named Sales beside
                ' it.
                strGivenFolderName = System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName) & "\" & strGivenName

                'don't save xml here for keeping it from saving twice, save the data here and copy the rat file to the other folder
                If Directory.Exists(strGivenFolderName) Then
                    ' Answering No stops before any file is written. Answering Yes keeps the
                    ' folder: files are overwritten one by one and nothing in it is deleted.
                    If MessageBox.Show("AutoPilot will create a same name sub-folder under the directory you selected to save the AutoPilot template files, but that sub-folder is already there, do you want to replace all the AutoPilot template files under that sub-folder?" & vbCrLf _
                           & vbCrLf & strGivenFolderName & vbCrLf _
                           & vbCrLf & "Click on 'Yes' to continue, click on 'No' to cancel.", _
                           EPI_ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                Else
                    Directory.CreateDirectory(strGivenFolderName)
                End If

                ' The subfolder already exists at this point, so stopping here leaves it in place.
                If MakeCopyFromLatestTemplate_ValiValueList(strGivenPath) = False Then Exit Sub


                If WriteBackAutopilotAsXML(strGivenPath, strGivenFolderName, strGivenName) Then
                    MessageBox.Show("Current RapidReport Autopilot Template was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    StatusBarPanel2.Text = "RapidReport Autopilot Template was saved as " & strGivenPath

                    ' The copy is made only after the XML write succeeds, so the subfolder copy
                    ' holds the new content. An existing copy is overwritten.
                    File.Copy(strGivenPath, strGivenFolderName & "\" & strGivenName & ".rat", True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the .rat file at strGivenPath from the value-list template, with one row for the
    ''' data source and one for each of Step0 to Step4. It also copies each existing step file into
    ''' strGivenFolderName. Returns False after showing its own message.
    ''' </summary>
    Private Function WriteBackAutopilotAsXML(ByVal strGivenPath As String, ByVal strGivenFolderName As String, ByVal strGivenName As String) As Boolean
        Dim drowNewRecord As DataRow
        Dim dtbAutoPilotData As New DataTable
        Dim dsAutoPilot As New DataSet
        Dim strAutoPilotInNewFolder As String

        ' This runs outside the Try, so a failed copy is not reported here and reaches the
        ' caller's handler. Any file already at strGivenPath is replaced.
        File.Copy(g_strValidValueTemplatePath, strGivenPath, True) 'first, we make a copy of the template to the given path, then we use this file to store our customerized AutoPilot data
        Dim objReader As XmlTextReader = Nothing
        Try
            objReader = New XmlTextReader(strGivenPath)
            ' With no resolver, the reader does not fetch external resources the file refers to.
            objReader.XmlResolver = Nothing

            dsAutoPilot.Clear()
            dsAutoPilot.ReadXml(objReader)
            ' If the template has no FieldsValidValueList table this is Nothing, and the
            ' Rows.Clear below throws into the second Catch, which returns False.
            dtbAutoPilotData = dsAutoPilot.Tables("FieldsValidValueList")
            objReader.Close()
        Catch ex As Exception
            If objReader IsNot Nothing Then objReader.Close()
            MessageBox.Show("XML file handler failed." & VB.vbCrLf & Err.Description, "System Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        Try
            ' The template's own rows are dropped, so the table ends up with exactly the six rows
            ' added below. Other tables in the DataSet are written back as read.
            dtbAutoPilotData.Rows.Clear()

            ' Each step file keeps its file name but goes into the subfolder. If two steps share a
            ' file name, they share one target and the later copy wins.
            strAutoPilotInNewFolder = strGivenFolderName & "\" & Path.GetFileName(g_Step0AutoPilot.AutoPilotPath)
            drowNewRecord = dtbAutoPilotData.NewRow
            ' Every row carries the same table name and strGivenName, and FieldDataFormat is what
            ' tells the rows apart.
            drowNewRecord.Item("FieldTableName") = "AutopilotSystemSetup"
            drowNewRecord.Item("FieldName") = strGivenName
            drowNewRecord.Item("FieldDataFormat") = "SelectedDataTable"
            drowNewRecord.Item("FieldValidValue") = g_strOriginalDbPath
            drowNewRecord.Item("FieldCategory") = ""
            drowNewRecord.Item("FieldDescription") = g_strDbTableNameOriginal
            drowNewRecord.Item("FieldFlag") = False
            dtbAutoPilotData.Rows.Add(drowNewRecord)

            ' The Step0 row records the subfolder path even when the source file is absent and
            ' nothing was copied; the same holds for every step.
            If File.Exists(g_Step0AutoPilot.AutoPilotPath) Then
                File.Copy(g_Step0AutoPilot.AutoPilotPath, strAutoPilotInNewFolder, True)
            End If

            drowNewRecord = dtbAutoPilotData.NewRow
            drowNewRecord.Item("FieldTableName") = "AutopilotSystemSetup"
            drowNewRecord.Item("FieldName") = strGivenName
            drowNewRecord.Item("FieldDataFormat") = "Step0"
            drowNewRecord.Item("FieldValidValue") = strAutoPilotInNewFolder
            drowNewRecord.Item("FieldCategory") = ""
            drowNewRecord.Item("FieldDescription") = g_Step0AutoPilot.AutoPilotName
            drowNewRecord.Item("FieldFlag") = g_Step0AutoPilot.Enabled
            dtbAutoPilotData.Rows.Add(drowNewRecord)

            'copy the file of step1 autopilot data to new folder
            strAutoPilotInNewFolder = strGivenFolderName & "\" & Path.GetFileName(g_Step1AutoPilot.AutoPilotPath)
            If File.Exists(g_Step1AutoPilot.AutoPilotPath) Then
                File.Copy(g_Step1AutoPilot.AutoPilotPath, strAutoPilotInNewFolder, True)
            End If

            drowNewRecord = dtbAutoPilotData.NewRow
            drowNewRecord.Item("FieldTableName") = "AutopilotSystemSetup"
            drowNewRecord.Item("FieldName") = strGivenName
            drowNewRecord.Item("FieldDataFormat") = "Step1"
            drowNewRecord.Item("FieldValidValue") = strAutoPilotInNewFolder
            drowNewRecord.Item("FieldCategory") = ""
            drowNewRecord.Item("FieldDescription") = g_Step1AutoPilot.AutoPilotName
            drowNewRecord.Item("FieldFlag") = g_Step1AutoPilot.Enabled
            dtbAutoPilotData.Rows.Add(drowNewRecord)

            'copy the file of step2 autopilot data to new folder
            strAutoPilotInNewFolder = strGivenFolderName & "\" & Path.GetFileName(g_Step2AutoPilot.AutoPilotPath)
            If File.Exists(g_Step2AutoPilot.AutoPilotPath) Then
                File.Copy(g_Step2AutoPilot.AutoPilotPath, strAutoPilotInNewFolder, True)
            End If

            drowNewRecord = dtbAutoPilotData.NewRow
            drowNewRecord.Item("FieldTableName") = "AutopilotSystemSetup"
            drowNewRecord.Item("FieldName") = strGivenName
            drowNewRecord.Item("FieldDataFormat") = "Step2"
            drowNewRecord.Item("FieldValidValue") = strAutoPilotInNewFolder
            drowNewRecord.Item("FieldCategory") = ""
            drowNewRecord.Item("FieldDescription") = g_Step2AutoPilot.AutoPilotName
            drowNewRecord.Item("FieldFlag") = g_Step2AutoPilot.Enabled
            dtbAutoPilotData.Rows.Add(drowNewRecord)

            'copy the file of step3 autopilot data to new folder
            strAutoPilotInNewFolder = strGivenFolderName & "\" & Path.GetFileName(g_Step3AutoPilot.AutoPilotPath)
            If File.Exists(g_Step3AutoPilot.AutoPilotPath) Then
                File.Copy(g_Step3AutoPilot.AutoPilotPath, strAutoPilotInNewFolder, True)
            End If

            drowNewRecord = dtbAutoPilotData.NewRow
            drowNewRecord.Item("FieldTableName") = "AutopilotSystemSetup"
            drowNewRecord.Item("FieldName") = strGivenName
            drowNewRecord.Item("FieldDataFormat") = "Step3"
            drowNewRecord.Item("FieldValidValue") = strAutoPilotInNewFolder
            drowNewRecord.Item("FieldCategory") = ""
            drowNewRecord.Item("FieldDescription") = g_Step3AutoPilot.AutoPilotName
            drowNewRecord.Item("FieldFlag") = g_Step3AutoPilot.Enabled
            dtbAutoPilotData.Rows.Add(drowNewRecord)

            'copy the file of step4 autopilot data to new folder
            strAutoPilotInNewFolder = strGivenFolderName & "\" & Path.GetFileName(g_Step4AutoPilot.AutoPilotPath)
            If File.Exists(g_Step4AutoPilot.AutoPilotPath) Then
                File.Copy(g_Step4AutoPilot.AutoPilotPath, strAutoPilotInNewFolder, True)
            End If

            drowNewRecord = dtbAutoPilotData.NewRow
            drowNewRecord.Item("FieldTableName") = "AutopilotSystemSetup"
            drowNewRecord.Item("FieldName") = strGivenName
            drowNewRecord.Item("FieldDataFormat") = "Step4"
            drowNewRecord.Item("FieldValidValue") = strAutoPilotInNewFolder
            drowNewRecord.Item("FieldCategory") = ""
            drowNewRecord.Item("FieldDescription") = g_Step4AutoPilot.AutoPilotName
            drowNewRecord.Item("FieldFlag") = g_Step4AutoPilot.Enabled
            dtbAutoPilotData.Rows.Add(drowNewRecord)

            ' WriteXml with a path writes the data without an inline schema. AcceptChanges
            ' afterwards does not change what was written.
            dsAutoPilot.WriteXml(strGivenPath)
            dtbAutoPilotData.AcceptChanges()
            dsAutoPilot.AcceptChanges()
            dsAutoPilot.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "System Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' DrawItem is raised only for owner-drawn panels. Laying the progress bar over
    ''' StatusBarPanel2's bounds on each draw keeps it aligned when the status bar resizes.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is StatusBarPanel2 Then
            Dim rect As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = rect
        End If
    End Sub

    ''' <summary>
    ''' This is raised for a click on any panel, but the summary always goes to StatusBarPanel2.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        StatusBarPanel2.Text = "                           " & strPivot & _
                                            "     -     " & strRowData & _
                                            "     -     " & strColumnData
    End Sub


End Class

' Writes a pivot preview held in the form's DataTables into a new Excel workbook through COM
' interop, either on one worksheet or split across several. Every export function follows the same
' order: start Excel, add a workbook, write each DataTable cell as text to an A1-style address
' built by aExcelAbsolutePosition, optionally apply conditional formatting, save, then show or
' quit Excel. The single-sheet exports call SetExcelCellFormat for each flagged cell, and it reads
' the six lblCondition labels and their change flags held on the form. Row r and column c of a
' table always land in Excel row r + 1 and column c + LeftSideOffsetValue, so the data and
' condition tables must share the same shape. Option Compare Text makes the string comparisons
' here case-insensitive.
Option Compare Text

Imports System.Reflection

Partial Public Class frmPreView
    Inherits System.Windows.Forms.Form

#Region "Member Variables or Properties"


    'to store the change flags for controlling the font type, size, and special font style etc.

#End Region

#Region "Subs and Functions"

#Region "Supporting Export Functions"


    ''' <summary>
    ''' Maps a preview column and row to a worksheet number and a cell address when the value
    ''' columns are spread over several sheets without repeating column headers; the address goes
    ''' back through strReturnRangeValue and the sheet number is the return value. intGivenInnerStep
    ''' selects one of TotalOtherPivot + 1 sub-columns that each value column expands into, and
    ''' intGivenTotalMaxColumns is the width allowed per sheet.
    ''' </summary>
    Private Function GetTheWorksheetIndexAndCellRangeWithoutRepeatColumnHeaders( _
        ByVal intGivenColumnIndex As Integer, ByVal intGivenRowIndex As Integer, _
        ByVal intGivenTotalMaxColumns As Integer, ByVal intGivenInnerStep As Integer, ByRef strReturnRangeValue As String) As Integer

        Dim intWishWorksheetIndex As Integer

        Try
            ' Columns left of intColumnData_ColumnsTotal are row header columns, so they stay on
            ' the first sheet at their plain offset position.
            If intGivenColumnIndex < intColumnData_ColumnsTotal Then
                'for row header case, only need to consider the offset; leave the column header the least attention
                strReturnRangeValue = aExcelAbsolutePosition(LeftSideOffsetValue + intGivenColumnIndex) & CStr(intGivenRowIndex + 1)
                intWishWorksheetIndex = 1
            Else
                ' Measure the value columns from the end of the row headers, and the space each
                ' sheet has for them once the headers are taken out.
                Dim intSubColumnIndex As Integer = intGivenColumnIndex - intColumnData_ColumnsTotal
                Dim intSubMaxColumns As Integer = intGivenTotalMaxColumns - intColumnData_ColumnsTotal

                Dim intWishWorksheetColumnIndex As Integer
                ' Each value column occupies TotalOtherPivot + 1 slots, so the slot number divided
                ' by the per-sheet width picks the sheet; for example, with 1 header column,
                ' TotalOtherPivot 2, a width of 10 and column 5 at step 1: sub-column 4, slot 4 *
                ' 3 + 1 = 13, and 13 \ 9 + 1 gives sheet 2.
                intWishWorksheetIndex = ((intSubColumnIndex * (TotalOtherPivot + 1)) + intGivenInnerStep) \ intSubMaxColumns + 1

                'notice: if I have changed all real range to index base "1", then the first column of each worksheet it the row header.
                intWishWorksheetColumnIndex = LeftSideOffsetValue + intGivenColumnIndex + (intGivenColumnIndex - intColumnData_ColumnsTotal) * TotalOtherPivot + intGivenInnerStep
                ' Positions past the sheet width are pulled back by one sheet's worth of value
                ' columns for every earlier sheet; in the same example the raw index 0 + 5 + 4 * 2
                ' + 1 = 14 reaches 10, so it becomes 14 - 1 * 9 = 5.
                If intWishWorksheetColumnIndex >= intGivenTotalMaxColumns Then
                    intWishWorksheetColumnIndex = intWishWorksheetColumnIndex - (intWishWorksheetIndex - 1) * (intGivenTotalMaxColumns - intColumnData_ColumnsTotal)
                End If

                ' Excel rows start at 1, so the zero-based row index is shifted by one.
                strReturnRangeValue = aExcelAbsolutePosition(intWishWorksheetColumnIndex) & CStr(intGivenRowIndex + 1)
            End If

            Return intWishWorksheetIndex
        Catch ex As Exception
            ' On any error the caller gets the column index back as the sheet number, and
            ' strReturnRangeValue keeps whatever it held before.
            Return intGivenColumnIndex
        End Try
    End Function
    ''' <summary>
    ''' Applies the look of up to six conditions to one Excel range; character n of
    ''' strGivenFormattingString being "1" means condition n matched that cell. The conditions are
    ''' applied in order 1 to 6 over the same range, so when several match, a later condition
    ''' overwrites any font or colour property that an earlier one also set.
    ''' </summary>
    Private Sub SetExcelCellFormat(ByRef objExcelCellRange As Microsoft.Office.Interop.Excel.Range, ByVal strGivenFormattingString As String)
        ' Any exception is swallowed here, so a failing property leaves the cell with whatever
        ' formatting was applied before it.
        Try
            'for each condition format string, need change 6 format codes

            If Mid(strGivenFormattingString, 1, 1) = "1" Then
                'Change font-name, font-size, font-bold, font-italic, font-underline, font-strikethrough
                If blnChangeFontColor1(0) Then
                    ' Element 0 of each blnChangeFontColor array switches the whole font group on
                    ' or off; elements 1 to 6 then pick name, size, bold, italic, underline and
                    ' strikethrough separately from the label's font.
                    If blnChangeFontColor1(1) Then
                        objExcelCellRange.Font.Name = lblCondition1.Font.Name
                    End If
                    If blnChangeFontColor1(2) Then
                        objExcelCellRange.Font.Size = lblCondition1.Font.Size
                    End If
                    If blnChangeFontColor1(3) Then
                        objExcelCellRange.Font.Bold = lblCondition1.Font.Bold
                    End If
                    If blnChangeFontColor1(4) Then
                        objExcelCellRange.Font.Italic = lblCondition1.Font.Italic
                    End If
                    If blnChangeFontColor1(5) Then
                        objExcelCellRange.Font.Underline = lblCondition1.Font.Underline
                    End If
                    If blnChangeFontColor1(6) Then
                        objExcelCellRange.Font.Strikethrough = lblCondition1.Font.Strikeout
                    End If
                End If
                'Change forecolor
                If blnChangeForeColor1 Then
                    ' RGB packs red into the low byte and blue into the high byte, which is the
                    ' same ordering Excel uses for a Color value, so the label colour carries over
                    ' unchanged.
                    objExcelCellRange.Font.Color = RGB(lblCondition1.ForeColor.R, lblCondition1.ForeColor.G, lblCondition1.ForeColor.B)
                End If
                'Change background color
                If blnChangeBackColor1 Then
                    objExcelCellRange.Interior.Color = RGB(lblCondition1.BackColor.R, lblCondition1.BackColor.G, lblCondition1.BackColor.B)
                End If
            End If

            ' Condition 2 runs after condition 1, so on a cell flagged "11" its chosen properties
            ' replace those from condition 1.
            If Mid(strGivenFormattingString, 2, 1) = "1" Then
                'Change font-name, font-size, font-bold, font-italic, font-underline, font-strikethrough
                If blnChangeFontColor2(0) Then
                    If blnChangeFontColor2(1) Then
                        objExcelCellRange.Font.Name = lblCondition2.Font.Name
                    End If
                    If blnChangeFontColor2(2) Then
                        objExcelCellRange.Font.Size = lblCondition2.Font.Size
                    End If
                    If blnChangeFontColor2(3) Then
                        objExcelCellRange.Font.Bold = lblCondition2.Font.Bold
                    End If
                    If blnChangeFontColor2(4) Then
                        objExcelCellRange.Font.Italic = lblCondition2.Font.Italic
                    End If
                    If blnChangeFontColor2(5) Then
                        objExcelCellRange.Font.Underline = lblCondition2.Font.Underline
                    End If
                    If blnChangeFontColor2(6) Then
                        objExcelCellRange.Font.Strikethrough = lblCondition2.Font.Strikeout
                    End If
                End If
                'Change forecolor
                If blnChangeForeColor2 Then
                    objExcelCellRange.Font.Color = RGB(lblCondition2.ForeColor.R, lblCondition2.ForeColor.G, lblCondition2.ForeColor.B)
                End If
                'Change background color
                If blnChangeBackColor2 Then
                    objExcelCellRange.Interior.Color = RGB(lblCondition2.BackColor.R, lblCondition2.BackColor.G, lblCondition2.BackColor.B)
                End If
            End If

            ' Mid returns an empty string when the start is past the end, so a flag string shorter
            ' than three characters just leaves the later conditions unapplied.
            If Mid(strGivenFormattingString, 3, 1) = "1" Then
                'Change font-name, font-size, font-bold, font-italic, font-underline, font-strikethrough
                If blnChangeFontColor3(0) Then
                    If blnChangeFontColor3(1) Then
                        objExcelCellRange.Font.Name = lblCondition3.Font.Name
                    End If
                    If blnChangeFontColor3(2) Then
                        objExcelCellRange.Font.Size = lblCondition3.Font.Size
                    End If
                    If blnChangeFontColor3(3) Then
                        objExcelCellRange.Font.Bold = lblCondition3.Font.Bold
                    End If
                    If blnChangeFontColor3(4) Then
                        objExcelCellRange.Font.Italic = lblCondition3.Font.Italic
                    End If
                    If blnChangeFontColor3(5) Then
                        objExcelCellRange.Font.Underline = lblCondition3.Font.Underline
                    End If
                    If blnChangeFontColor3(6) Then
                        objExcelCellRange.Font.Strikethrough = lblCondition3.Font.Strikeout
                    End If
                End If

                'Change forecolor
                If blnChangeForeColor3 Then
                    objExcelCellRange.Font.Color = RGB(lblCondition3.ForeColor.R, lblCondition3.ForeColor.G, lblCondition3.ForeColor.B)
                End If
                'Change background color
                If blnChangeBackColor3 Then
                    objExcelCellRange.Interior.Color = RGB(lblCondition3.BackColor.R, lblCondition3.BackColor.G, lblCondition3.BackColor.B)
                End If
            End If

            ' Conditions 4 to 6 are applied only when the flag string is long enough to carry
            ' their positions.
            If Len(strGivenFormattingString) >= 4 Then
                If Mid(strGivenFormattingString, 4, 1) = "1" Then
                    'Change font-name, font-size, font-bold, font-italic, font-underline, font-strikethrough
                    If blnChangeFontColor4(0) Then
                        If blnChangeFontColor4(1) Then
                            objExcelCellRange.Font.Name = lblCondition4.Font.Name
                        End If
                        If blnChangeFontColor4(2) Then
                            objExcelCellRange.Font.Size = lblCondition4.Font.Size
                        End If
                        If blnChangeFontColor4(3) Then
                            objExcelCellRange.Font.Bold = lblCondition4.Font.Bold
                        End If
                        If blnChangeFontColor4(4) Then
                            objExcelCellRange.Font.Italic = lblCondition4.Font.Italic
                        End If
                        If blnChangeFontColor4(5) Then
                            objExcelCellRange.Font.Underline = lblCondition4.Font.Underline
                        End If
                        If blnChangeFontColor4(6) Then
                            objExcelCellRange.Font.Strikethrough = lblCondition4.Font.Strikeout
                        End If
                    End If

                    'Change forecolor
                    If blnChangeForeColor4 Then
                        objExcelCellRange.Font.Color = RGB(lblCondition4.ForeColor.R, lblCondition4.ForeColor.G, lblCondition4.ForeColor.B)
                    End If
                    'Change background color
                    If blnChangeBackColor4 Then
                        objExcelCellRange.Interior.Color = RGB(lblCondition4.BackColor.R, lblCondition4.BackColor.G, lblCondition4.BackColor.B)
                    End If
                End If
            End If


            If Len(strGivenFormattingString) >= 5 Then
                If Mid(strGivenFormattingString, 5, 1) = "1" Then
                    'Change font-name, font-size, font-bold, font-italic, font-underline, font-strikethrough
                    If blnChangeFontColor5(0) Then
                        If blnChangeFontColor5(1) Then
                            objExcelCellRange.Font.Name = lblCondition5.Font.Name
                        End If
                        If blnChangeFontColor5(2) Then
                            objExcelCellRange.Font.Size = lblCondition5.Font.Size
                        End If
                        If blnChangeFontColor5(3) Then
                            objExcelCellRange.Font.Bold = lblCondition5.Font.Bold
                        End If
                        If blnChangeFontColor5(4) Then
                            objExcelCellRange.Font.Italic = lblCondition5.Font.Italic
                        End If
                        If blnChangeFontColor5(5) Then
                            objExcelCellRange.Font.Underline = lblCondition5.Font.Underline
                        End If
                        If blnChangeFontColor5(6) Then
                            objExcelCellRange.Font.Strikethrough = lblCondition5.Font.Strikeout
                        End If
                    End If

                    'Change forecolor
                    If blnChangeForeColor5 Then
                        objExcelCellRange.Font.Color = RGB(lblCondition5.ForeColor.R, lblCondition5.ForeColor.G, lblCondition5.ForeColor.B)
                    End If
                    'Change background color
                    If blnChangeBackColor5 Then
                        objExcelCellRange.Interior.Color = RGB(lblCondition5.BackColor.R, lblCondition5.BackColor.G, lblCondition5.BackColor.B)
                    End If
                End If
            End If

            ' Condition 6 is applied last, so its properties take priority over every other
            ' matching condition.
            If Len(strGivenFormattingString) >= 6 Then
                If Mid(strGivenFormattingString, 6, 1) = "1" Then
                    'Change font-name, font-size, font-bold, font-italic, font-underline, font-strikethrough
                    If blnChangeFontColor6(0) Then
                        If blnChangeFontColor6(1) Then
                            objExcelCellRange.Font.Name = lblCondition6.Font.Name
                        End If
                        If blnChangeFontColor6(2) Then
                            objExcelCellRange.Font.Size = lblCondition6.Font.Size
                        End If
                        If blnChangeFontColor6(3) Then
                            objExcelCellRange.Font.Bold = lblCondition6.Font.Bold
                        End If
                        If blnChangeFontColor6(4) Then
                            objExcelCellRange.Font.Italic = lblCondition6.Font.Italic
                        End If
                        If blnChangeFontColor6(5) Then
                            objExcelCellRange.Font.Underline = lblCondition6.Font.Underline
                        End If
                        If blnChangeFontColor6(6) Then
                            objExcelCellRange.Font.Strikethrough = lblCondition6.Font.Strikeout
                        End If
                    End If

                    'Change forecolor
                    If blnChangeForeColor6 Then
                        objExcelCellRange.Font.Color = RGB(lblCondition6.ForeColor.R, lblCondition6.ForeColor.G, lblCondition6.ForeColor.B)
                    End If
                    'Change background color
                    If blnChangeBackColor6 Then
                        objExcelCellRange.Interior.Color = RGB(lblCondition6.BackColor.R, lblCondition6.BackColor.G, lblCondition6.BackColor.B)
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Export Functions"

    ''' <summary>
    ''' Exports dtbAllDataAsShow onto the first worksheet of a new workbook and saves it to
    ''' strGivenExcelPath, returning True on success and False after showing the error. Cells are
    ''' written one by one through Range, so every value arrives in Excel as text.
    ''' </summary>
    Private Function ExportToSingleWorkSheetWithSinglePivotField(ByVal strGivenExcelPath As String) As Boolean
        Dim intColumnIndex As Integer
        Dim intRowIndex As Integer

        Dim drCurrentDataRow As DataRow
        Dim drCurrentConditionFormatRow As DataRow

        Dim TheAppExcel As Microsoft.Office.Interop.Excel.Application
        Dim TheWorkBookExcel As Microsoft.Office.Interop.Excel.Workbook
        Dim TheWorkSheetExcel As Microsoft.Office.Interop.Excel.Worksheet

        Dim strCellRangeValue As String
        Dim strConditionFormat As String
        Try

            'Start an instance from MS Excel and add a workbook
            TheAppExcel = New Microsoft.Office.Interop.Excel.Application
            ' A new workbook opens with at least one worksheet, and only the first is used.
            TheWorkBookExcel = TheAppExcel.Workbooks.Add
            TheWorkSheetExcel = DirectCast(TheWorkBookExcel.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)

            For intRowIndex = 0 To dtbAllDataAsShow.Rows.Count - 1
                drCurrentDataRow = dtbAllDataAsShow.Rows(intRowIndex)
                For intColumnIndex = 0 To dtbAllDataAsShow.Columns.Count - 1
                    ' Column index plus LeftSideOffsetValue picks the letter and the row is made
                    ' one-based; with an offset of 1, row 0 column 0 becomes the second column of
                    ' row 1.
                    strCellRangeValue = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                    ' Null database values become empty cells instead of failing on ToString.
                    If drCurrentDataRow(intColumnIndex) Is DBNull.Value Then
                        TheWorkSheetExcel.Range(strCellRangeValue, Missing.Value).Value = ""
                    Else
                        TheWorkSheetExcel.Range(strCellRangeValue, Missing.Value).Value = drCurrentDataRow(intColumnIndex).ToString
                    End If

                Next
            Next

            ' The formatting pass walks dtbAllConditionData with the same address mapping as the
            ' data, so each condition cell formats the matching data cell.
            If ApplyConditionalFormatting Then
                ' Starting at intRowData_ColumnsTotal and intColumnData_ColumnsTotal skips the
                ' header rows and row header columns, which never get conditional formatting.
                For intRowIndex = intRowData_ColumnsTotal To dtbAllConditionData.Rows.Count - 1
                    drCurrentConditionFormatRow = dtbAllConditionData.Rows(intRowIndex)
                    For intColumnIndex = intColumnData_ColumnsTotal To dtbAllConditionData.Columns.Count - 1
                        strCellRangeValue = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)

                        ' A null condition entry means no condition matched, so the cell keeps the
                        ' default look.
                        If drCurrentConditionFormatRow(intColumnIndex) Is DBNull.Value Then
                            Continue For
                        Else
                            strConditionFormat = drCurrentConditionFormatRow(intColumnIndex).ToString()
                            SetExcelCellFormat(TheWorkSheetExcel.Range(strCellRangeValue, Missing.Value), strConditionFormat)
                        End If

                    Next
                Next
            End If


            ' Saves in the workbook's default format with the access mode left unchanged; a
            ' failure here falls into the catch, which closes Excel.
            TheWorkBookExcel.SaveAs(strGivenExcelPath, _
                                    Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, _
                                    Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            ' When the user asked to open the result, Excel is left running and visible and the
            ' user takes over closing it; otherwise the hidden instance is quit.
            If chkOpenExcelAtTheEnd.Checked Then
                TheAppExcel.Visible = True
            Else
                TheWorkBookExcel = Nothing
                TheAppExcel.Quit()
                TheAppExcel = Nothing
            End If

            Return True

        Catch ex As Exception
            ' Err carries the same failure as ex, so its number and description are shown.
            MessageBox.Show("System Error: " & vbCrLf & vbCrLf & Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
            If TheAppExcel IsNot Nothing Then
                ' Turning off alerts lets Quit close the unsaved workbook without a save prompt
                ' that nobody could see.
                TheAppExcel.DisplayAlerts = False
                TheAppExcel.Quit()
                TheAppExcel = Nothing
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow as the single-field export, but reads dtbAllMutipleFieldsData, where a data cell
    ''' can hold several pivot field values joined by the strSoftReturnReserved marker.
    ''' </summary>
    Private Function ExportToSingleWorkSheetWithMutiplePivotFields_SoftRows(ByVal strGivenExcelPath As String) As Boolean
        Dim intColumnIndex As Integer
        Dim intRowIndex As Integer

        Dim drCurrentDataRow As DataRow
        Dim drCurrentConditionFormatRow As DataRow

        Dim TheAppExcel As Microsoft.Office.Interop.Excel.Application
        Dim TheWorkBookExcel As Microsoft.Office.Interop.Excel.Workbook
        Dim TheWorkSheetExcel As Microsoft.Office.Interop.Excel.Worksheet

        Dim strCellRangeValue As String
        Dim strCellValue As String
        Dim strConditionFormat As String
        Try
            'Start an instance from MS Excel and add a workbook
            TheAppExcel = New Microsoft.Office.Interop.Excel.Application
            TheWorkBookExcel = TheAppExcel.Workbooks.Add
            TheWorkSheetExcel = DirectCast(TheWorkBookExcel.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)

            For intRowIndex = 0 To dtbAllMutipleFieldsData.Rows.Count - 1
                drCurrentDataRow = dtbAllMutipleFieldsData.Rows(intRowIndex)
                For intColumnIndex = 0 To dtbAllMutipleFieldsData.Columns.Count - 1
                    strCellRangeValue = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                    If drCurrentDataRow(intColumnIndex) Is DBNull.Value Then
                        TheWorkSheetExcel.Range(strCellRangeValue, Missing.Value).Value = ""
                    Else
                        strCellValue = drCurrentDataRow(intColumnIndex).ToString
                        ' Only cells in the data area, below the header rows and right of the row
                        ' header columns, have the marker turned into a line break, so several
                        ' field values stack inside one Excel cell; header text is written as it
                        ' stands.
                        If intRowIndex >= intRowData_ColumnsTotal And intColumnIndex >= intColumnData_ColumnsTotal Then
                            strCellValue = strCellValue.Replace(strSoftReturnReserved, vbCrLf)
                        End If
                        TheWorkSheetExcel.Range(strCellRangeValue, Missing.Value).Value = strCellValue
                    End If

                Next
            Next

            ' The condition table is indexed exactly like the data table, so it must have the same
            ' rows and columns as dtbAllMutipleFieldsData.
            If ApplyConditionalFormatting Then
                For intRowIndex = intRowData_ColumnsTotal To dtbAllConditionData.Rows.Count - 1
                    drCurrentConditionFormatRow = dtbAllConditionData.Rows(intRowIndex)
                    For intColumnIndex = intColumnData_ColumnsTotal To dtbAllConditionData.Columns.Count - 1
                        strCellRangeValue = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)

                        If drCurrentConditionFormatRow(intColumnIndex) Is DBNull.Value Then
                            Continue For
                        Else
                            strConditionFormat = drCurrentConditionFormatRow(intColumnIndex).ToString()
                            SetExcelCellFormat(TheWorkSheetExcel.Range(strCellRangeValue, Missing.Value), strConditionFormat)
                        End If

                    Next
                Next
            End If


            TheWorkBookExcel.SaveAs(strGivenExcelPath, _
                                    Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, _
                                    Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            If chkOpenExcelAtTheEnd.Checked Then
                TheAppExcel.Visible = True
            Else
                TheWorkBookExcel = Nothing
                TheAppExcel.Quit()
                TheAppExcel = Nothing
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show("System Error: " & vbCrLf & vbCrLf & Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
            If TheAppExcel IsNot Nothing Then
                TheAppExcel.DisplayAlerts = False
                TheAppExcel.Quit()
                TheAppExcel = Nothing
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Splits a wide dtbAllDataAsShow over several worksheets without conditional formatting:
    ''' columns that fit go to sheet 1, and each further block of columns goes to the next sheet on
    ''' the same rows. With chkRepeat checked the row header columns are copied to every
    ''' continuation sheet and the overflow blocks are narrowed to leave room for them.
    ''' intGivenTotalSheets must cover every overflow block, otherwise the sheet lookup fails and
    ''' the catch reports the error.
    ''' </summary>
    Private Function ExportToMultipleWorkSheetsWithSinglePivotFieldWithoutFormatting(ByVal intGivenTotalSheets As Integer, ByVal strGivenExcelPath As String) As Boolean
        '''''''step 1 : to define the common variables
        Dim intColumnIndex As Integer
        Dim intRowIndex As Integer
        Dim intGroupColumnIndex As Integer
        Dim intImportantColumnIndex As Integer
        Dim intImportantDivided As Integer
        Dim intImportantRemainder As Integer

        Dim intTotalRowBeginIndex As Integer
        Dim intTotalRemainColumnOnNewLineCount As Integer
        Dim intMaxColumnOneLine As Integer
        Dim intTotalNewLineRowCount As Integer

        Dim drCurrentDataRow As DataRow

        'First declare an instance of the Excel application
        Dim TheAppExcel As Microsoft.Office.Interop.Excel.Application
        'Declare an Instance of a workbook.
        Dim TheWorkBookExcel As Microsoft.Office.Interop.Excel.Workbook
        'Declare an instance of the worksheet
        Dim TheWorkSheetExcel() As Microsoft.Office.Interop.Excel.Worksheet

        '''''step 2: to fill value for other worksheets which are pivot copied from the first
        Dim strCellRangeValue As String

        Try
            'Start an instance from MS Excel and add a workbook
            TheAppExcel = New Microsoft.Office.Interop.Excel.Application
            TheWorkBookExcel = TheAppExcel.Workbooks.Add

            ' The array is used from index 1 to match Excel's one-based Worksheets collection,
            ' leaving element 0 empty.
            ReDim TheWorkSheetExcel(intGivenTotalSheets + 3)
            intTotalNewLineRowCount = intRowData_RowsTotal + intColumnData_ColumnsTotal

            ' Keeps each sheet within 256 columns once the left and right offsets are reserved.
            intMaxColumnOneLine = 256 - LeftSideOffsetValue - RightSideOffsetValue

            For intGroupColumnIndex = 1 To intGivenTotalSheets
                ' Each new sheet is added after the sheet at index i + 2, which appends it at the
                ' end when the new workbook starts with three sheets; the array below depends on
                ' that count.
                TheWorkBookExcel.Worksheets.Add(Missing.Value, TheWorkBookExcel.Worksheets(intGroupColumnIndex + 2), Missing.Value, Missing.Value)
            Next

            For intGroupColumnIndex = 1 To intGivenTotalSheets + 3
                ' The array holds every sheet in workbook order so later code can reach them by
                ' number.
                TheWorkSheetExcel(intGroupColumnIndex) = TheWorkBookExcel.Worksheets(intGroupColumnIndex)
            Next

            For intRowIndex = 0 To dtbAllDataAsShow.Rows.Count - 1
                drCurrentDataRow = dtbAllDataAsShow.Rows(intRowIndex)
                ' With repeat on, row header columns are copied to the other sheets and overflow
                ' starts after them.
                If chkRepeat.Checked Then
                    For intColumnIndex = 0 To dtbAllDataAsShow.Columns.Count - 1
                        If intColumnIndex < intMaxColumnOneLine Then
                            strCellRangeValue = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                            If drCurrentDataRow(intColumnIndex) Is DBNull.Value Then
                                TheWorkSheetExcel(1).Range(strCellRangeValue, Missing.Value).Value = ""
                            Else
                                TheWorkSheetExcel(1).Range(strCellRangeValue, Missing.Value).Value = drCurrentDataRow(intColumnIndex).ToString
                            End If

                            ' Columns up to and including index intColumnData_ColumnsTotal are
                            ' written to the same address on sheets 2 to intGivenTotalSheets as
                            ' well, so each continuation sheet has the headers on the left.
                            If intColumnIndex <= intColumnData_ColumnsTotal Then
                                For intGroupColumnIndex = 2 To intGivenTotalSheets
                                    If drCurrentDataRow(intColumnIndex) Is DBNull.Value Then
                                        TheWorkSheetExcel(intGroupColumnIndex).Range(strCellRangeValue, Missing.Value).Value = ""
                                    Else
                                        TheWorkSheetExcel(intGroupColumnIndex).Range(strCellRangeValue, Missing.Value).Value = drCurrentDataRow(intColumnIndex).ToString
                                    End If
                                Next
                            End If

                        Else 'need to start from the second line columns of the first worksheet
                            ' Each continuation sheet holds only the columns left over after the
                            ' repeated row headers.
                            intTotalRemainColumnOnNewLineCount = intMaxColumnOneLine - intColumnData_ColumnsTotal
                            intTotalRowBeginIndex = intTotalNewLineRowCount - intMaxColumnOneLine
                            intImportantColumnIndex = intColumnIndex - intMaxColumnOneLine
                            ' The remainder gives the position within a block and the quotient the
                            ' block number; for example, with a width of 256, 2 header columns and
                            ' no offsets, column 510 gives 254 past the first sheet, remainder 0
                            ' in blocks of 254, quotient 1, so it goes to sheet 3.
                            intImportantRemainder = intImportantColumnIndex Mod intTotalRemainColumnOnNewLineCount
                            intImportantDivided = (intImportantColumnIndex - intImportantRemainder) / intTotalRemainColumnOnNewLineCount
                            ' Block 0 of the overflow is sheet 2, because sheet 1 holds the
                            ' columns that fit on the first line.
                            intGroupColumnIndex = intImportantDivided + 2

                            ' The position in the block is moved right past the header columns, so
                            ' in the example above column 510 lands in column index 2 of sheet 3.
                            strCellRangeValue = aExcelAbsolutePosition(intImportantRemainder + intColumnData_ColumnsTotal + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                            If drCurrentDataRow(intColumnIndex) Is DBNull.Value Then
                                TheWorkSheetExcel(intGroupColumnIndex).Range(strCellRangeValue, Missing.Value).Value = ""
                            Else
                                TheWorkSheetExcel(intGroupColumnIndex).Range(strCellRangeValue, Missing.Value).Value = drCurrentDataRow(intColumnIndex).ToString
                            End If
                        End If
                    Next
                Else
                    For intColumnIndex = 0 To dtbAllDataAsShow.Columns.Count - 1
                        If intColumnIndex < intMaxColumnOneLine Then
                            strCellRangeValue = aExcelAbsolutePosition(intColumnIndex + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                            If drCurrentDataRow(intColumnIndex) Is DBNull.Value Then
                                TheWorkSheetExcel(1).Range(strCellRangeValue, Missing.Value).Value = ""
                            Else
                                TheWorkSheetExcel(1).Range(strCellRangeValue, Missing.Value).Value = drCurrentDataRow(intColumnIndex).ToString
                            End If
                        Else 'need to start from the second line of the first worksheet
                            ' Without repeat the continuation sheets have no header columns, so
                            ' each overflow block is a full sheet width.
                            intTotalRowBeginIndex = intTotalNewLineRowCount - intMaxColumnOneLine
                            intImportantColumnIndex = intColumnIndex - intMaxColumnOneLine
                            ' For example, with a width of 256 and no offsets, column 300 is 44
                            ' past the first sheet, remainder 44 and quotient 0, so it goes to
                            ' column index 44 of sheet 2.
                            intImportantRemainder = intImportantColumnIndex Mod intMaxColumnOneLine
                            intGroupColumnIndex = CInt((intImportantColumnIndex - intImportantRemainder) / intMaxColumnOneLine) + 2

                            strCellRangeValue = aExcelAbsolutePosition(intImportantRemainder + LeftSideOffsetValue) & CStr(intRowIndex + 1)
                            If drCurrentDataRow(intColumnIndex) Is DBNull.Value Then
                                TheWorkSheetExcel(intGroupColumnIndex).Range(strCellRangeValue, Missing.Value).Value = ""
                            Else
                                TheWorkSheetExcel(intGroupColumnIndex).Range(strCellRangeValue, Missing.Value).Value = drCurrentDataRow(intColumnIndex).ToString
                            End If
                        End If
                    Next
                End If

            Next

            ' All sheets, including any extra ones left empty, are saved in one workbook at
            ' strGivenExcelPath.
            TheWorkBookExcel.SaveAs(strGivenExcelPath, _
                                 Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, _
                                 Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            If chkOpenExcelAtTheEnd.Checked Then
                TheAppExcel.Visible = True
            Else
                TheWorkBookExcel = Nothing
                TheAppExcel.Quit()
                TheAppExcel = Nothing
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show("System Error: " & vbCrLf & vbCrLf & Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
            If TheAppExcel IsNot Nothing Then
                TheAppExcel.DisplayAlerts = False
                TheAppExcel.Quit()
                TheAppExcel = Nothing
            End If
            Return False
        End Try
    End Function
#End Region

#End Region

End Class

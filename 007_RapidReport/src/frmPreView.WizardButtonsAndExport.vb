' Final page of the report wizard: Cancel and Back record the user's next step in UserNextAction
' and close the form, while Finish validates the side offsets, decides whether the report fits on
' one worksheet, and runs LastStep. LastStep asks for a target .xls path, shows a progress form on
' a second thread and calls ExportToExcel, which picks a writer from TotalOtherPivot,
' chkMutipleColumns, MultipleExcelWorksheets and ApplyConditionalFormatting. The multiple-columns
' writers copy dtbAllMutipleFieldsData cell by cell into a new Excel workbook through COM interop,
' shifting every column right by LeftSideOffsetValue. Each data column is spread over
' TotalOtherPivot + 1 Excel columns, with its text cut at strSoftReturnReserved, and
' GetTheWorksheetIndexAndCellRangeWithRepeatColumnHeaders maps each piece to a sheet and a cell.
' The two multi-sheet multiple-columns writers take only a sheet count, so the caller must store
' the save path in m_strTargetExcelPath before calling them.
Option Compare Text
Option Strict On
Option Explicit On

#Region "Imports"
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.IO

Imports System.Data.SqlTypes
Imports System.Data.OleDb
#End Region

Partial Public Class frmPreView
    Inherits System.Windows.Forms.Form

#Region " Form Level Variables used by Form & Sub Routines "
    ''' <summary>
    ''' Save path read by the multi-sheet writers, which take no path argument; the two
    ''' ExportToExcel_ dispatchers set it just before calling them, and otherwise it stays the empty
    ''' string.
    ''' </summary>
    Private m_strTargetExcelPath As String = ""

#End Region

#Region "Controls Event"
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Records the chosen exit in UserNextAction before closing; CloseAll and Back are the
        ' values this form sets.
        UserNextAction = "CloseAll"
        Me.Close()

    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        UserNextAction = "Back"
        Me.Close()
    End Sub

    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinish.Click

        ' Both boxes must pass IsNumeric before anything changes, and Or evaluates both sides.
        ' IsNumeric also accepts text such as 1.5, which CInt below rounds, or a value too large
        ' for Integer, which CInt rejects; that failure lands in the Catch and shows the same
        ' message.
        If Not IsNumeric(txtLeftOffsetValue.Text) Or Not IsNumeric(txtRightOffsetValue.Text) Then
            MessageBox.Show("invalid Offset value", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return

        End If
        Try

            LeftSideOffsetValue = CInt(txtLeftOffsetValue.Text)
            RightSideOffsetValue = CInt(txtRightOffsetValue.Text)
            ' The sum is treated as the column width the report needs and compared with 255. For
            ' example, 200 + 3 + 2 + 2 = 207 stays on one sheet, while 250 + 3 + 2 + 2 = 257 needs
            ' several.
            If intRowData_RowsTotal + intColumnData_ColumnsTotal + LeftSideOffsetValue + RightSideOffsetValue > 255 Then
                MultipleExcelWorksheets = True
            Else
                MultipleExcelWorksheets = False

            End If
            ' In multiple-columns mode each row item takes TotalOtherPivot + 1 columns, so the
            ' width is checked again with that factor. With 200 items, TotalOtherPivot = 1, 3
            ' leading columns and offsets 2 + 2, the width is 400 + 3 + 4 = 407, which is over
            ' 255, so several sheets are used.
            If Not MultipleExcelWorksheets AndAlso chkMutipleColumns.Checked AndAlso TotalOtherPivot > 0 Then
                If intRowData_RowsTotal * (TotalOtherPivot + 1) + intColumnData_ColumnsTotal + LeftSideOffsetValue + RightSideOffsetValue > 255 Then
                    MultipleExcelWorksheets = True

                End If
            End If
            ' LastStep catches its own errors, so FinalClean runs after it whether the export
            ' succeeded, failed or was cancelled.
            Call LastStep()
            Call FinalClean()


        Catch ex As Exception
            MessageBox.Show("invalid Offset value", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ' Re-enables Finish in case LastStep had disabled it, so the user can correct the
            ' input and try again.
            Me.btnFinish.Enabled = True
        Finally
            GC.Collect()

        End Try

    End Sub
#End Region

    Private Sub LastStep()

        ' The dialog is reset on each call so a name from an earlier attempt is not offered again;
        ' only .xls is allowed as the file type.
        With SaveFileDialog1
            .FileName = ""
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the export report as Excel file"
            .Filter = "Excel file (*.xls)|*.xls"
            .FilterIndex = 1           'to reset as start

        End With

        ' The progress thread is created here but only started once a path has been chosen, so
        ' cancelling the dialog leaves it unstarted.
        Dim p_objProgressBar As New Thread(AddressOf OpenTheProgressBar)

        Try
            ' Cancelling leaves the form open; the Finally block still restores the cursor.
            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            ' Finish stays disabled while the export runs and is re-enabled only on the failure
            ' branch below.
            btnFinish.Enabled = False

            Call InitilizeExcelPosition()

            Dim strTargetExcelPath As String
            strTargetExcelPath = Path.GetFullPath(SaveFileDialog1.FileName)

            System.Threading.Thread.Sleep(1000)
            ' Refresh repaints this form where the dialog was, before the UI thread is tied up by
            ' the export.
            Me.Refresh()
            Me.Cursor = Cursors.WaitCursor
            p_objProgressBar.Start()

            System.Threading.Thread.Sleep(1000)        'let the threat run though....

            ' On success the progress form is closed on its own thread through Invoke, the thread
            ' gets up to five seconds to end, and this form closes with CloseAll. On failure the
            ' same teardown runs, but the form stays open with Finish re-enabled for another try.
            If ExportToExcel(strTargetExcelPath) Then
                System.Threading.Thread.Sleep(1000)    'back to main thread and let threat end while
                ' The progress dialog is closed on its own thread first and its ShowDialog left to
                ' return: under Mono an aborted ShowDialog leaves its modal state behind and this
                ' form could never close, nor the next message box.
                If frmMyprogress.Visible Then frmMyprogress.Invoke(New MethodInvoker(AddressOf frmMyprogress.Close))
                ' Join waits at most 5000 ms; Abort then ends the thread if it is still running.
                p_objProgressBar.Join(5000)
                p_objProgressBar.Abort()
                Me.Cursor = Cursors.Default
                UserNextAction = "CloseAll"
                Me.Close()

            Else
                System.Threading.Thread.Sleep(1000)   'back to main thread and let threat end while
                If frmMyprogress.Visible Then frmMyprogress.Invoke(New MethodInvoker(AddressOf frmMyprogress.Close))
                p_objProgressBar.Join(5000)
                p_objProgressBar.Abort()
                btnFinish.Enabled = True
                Me.Cursor = Cursors.Default

            End If


        Catch ex As Exception
            ' An unexpected error tears down the progress thread the same way, shows the VB Err
            ' details and closes the whole wizard.
            Me.Cursor = Cursors.Default
            If frmMyprogress.Visible Then frmMyprogress.Invoke(New MethodInvoker(AddressOf frmMyprogress.Close))
            If p_objProgressBar.IsAlive Then p_objProgressBar.Join(5000)
            p_objProgressBar.Abort()
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            UserNextAction = "CloseAll"
            Me.Close()

        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub

#Region "Export the report into Excel with different situation"
    Private Function ExportToExcel(ByVal strGivenPath As String) As Boolean
        ' The multiple-columns layout is used only when there are extra pivot fields and the user
        ' ticked the option; every other case goes through the soft-rows dispatcher.
        If TotalOtherPivot > 0 AndAlso chkMutipleColumns.Checked Then
            Return ExportToExcel_MultipleColumnsInExcelCell(strGivenPath)

        Else
            Return ExportToExcel_EasyMultipleSoftRowsInExcelCell(strGivenPath)

        End If
    End Function

    Private Function ExportToExcel_MultipleColumnsInExcelCell(ByVal strGivenPath As String) As Boolean

        Try
            ' Columns left for report data are the 256 columns of an .xls sheet minus both
            ' offsets, for example 256 - 2 - 2 = 252.
            Dim intMaxColumnsPerSheet As Integer = 256 - LeftSideOffsetValue - RightSideOffsetValue

            If MultipleExcelWorksheets Then
                Dim intMaxRenderingRowsPerSheet_withColumns As Integer
                Dim intMaxTotalRows As Integer
                ' Total width in this mode: each row item takes TotalOtherPivot + 1 columns, plus
                ' the leading columns.
                intMaxTotalRows = intRowData_RowsTotal * (TotalOtherPivot + 1) + intColumnData_ColumnsTotal
                ' The per-sheet width is cut down to the leading columns plus whole groups, so a
                ' group never straddles two sheets.
                intMaxRenderingRowsPerSheet_withColumns = (intMaxColumnsPerSheet - intColumnData_ColumnsTotal) \ (TotalOtherPivot + 1)
                intMaxColumnsPerSheet = intColumnData_ColumnsTotal + intMaxRenderingRowsPerSheet_withColumns * (TotalOtherPivot + 1)

                Dim intNumberOfSheets As Integer

                ' Example with 200 items, TotalOtherPivot = 1, 3 leading columns and 252 free:
                ' total 403, groups (252 - 3) \ 2 = 124, width 3 + 248 = 251, sheets 403 \ 251 + 1
                ' = 2.
                intNumberOfSheets = CInt(intMaxTotalRows \ intMaxColumnsPerSheet) + 1

                ' The multi-sheet writers read the path from this field rather than from an
                ' argument.
                m_strTargetExcelPath = strGivenPath
                If ApplyConditionalFormatting Then
                    Return ExportToMultipleWorkSheetsWithMutiplePivotFieldsInMutipleColumnsAndFromatting(intNumberOfSheets)

                Else
                    Return ExportToMultipleWorkSheetsWithMutiplePivotFieldsInMutipleColumnsWithoutFromatting(intNumberOfSheets)

                End If

            Else
                Return ExportToSingleWorkSheetWithMutiplePivotFieldsInMutipleColumns(strGivenPath)

            End If

        Catch ex As Exception
            ' Errors in the sizing above are shown here; returning False makes LastStep keep the
            ' form open with Finish re-enabled.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function
    Private Function ExportToExcel_EasyMultipleSoftRowsInExcelCell(ByVal strGivenPath As String) As Boolean
        Try
            ' intNumberOfSheets is only computed when several sheets are needed; the single-sheet
            ' branches below never read it.
            Dim intMaxColumnsPerSheet As Integer = 256 - LeftSideOffsetValue - RightSideOffsetValue
            Dim intNumberOfSheets As Integer
            If MultipleExcelWorksheets Then
                Dim intMaxRenderingRowsPerSheet_withColumns As Integer
                Dim intMaxTotalRows As Integer
                ' In soft-rows mode each row item takes exactly one column.
                intMaxTotalRows = intRowData_RowsTotal + intColumnData_ColumnsTotal

                ' With chkRepeat checked, the first sheet is counted as holding a full
                ' intMaxColumnsPerSheet columns and each further sheet only intMaxColumnsPerSheet
                ' - intColumnData_ColumnsTotal new ones; a leftover part adds one more sheet.
                If chkRepeat.Checked Then
                    intMaxRenderingRowsPerSheet_withColumns = (intMaxTotalRows - intMaxColumnsPerSheet) Mod (intMaxColumnsPerSheet - intColumnData_ColumnsTotal)
                    ' Example with 252 free and 3 leading columns: a total of 501 gives 249 Mod
                    ' 249 = 0, so 249 / 249 + 1 = 2 sheets; a total of 500 leaves 248, so 0 / 249
                    ' + 2 = 2 sheets.
                    If intMaxRenderingRowsPerSheet_withColumns = 0 Then
                        ' The remainder is subtracted first, so the floating-point division is
                        ' exact and CInt receives a whole number.
                        intNumberOfSheets = CInt((intMaxTotalRows - intMaxColumnsPerSheet - intMaxRenderingRowsPerSheet_withColumns) / (intMaxColumnsPerSheet - intColumnData_ColumnsTotal)) + 1

                    Else
                        intNumberOfSheets = CInt((intMaxTotalRows - intMaxColumnsPerSheet - intMaxRenderingRowsPerSheet_withColumns) / (intMaxColumnsPerSheet - intColumnData_ColumnsTotal)) + 2

                    End If


                Else
                    ' Without repeating, the count is the total divided by the per-sheet width,
                    ' rounded up: 500 columns over 252 leaves 248, so 252 / 252 + 1 = 2.
                    intMaxRenderingRowsPerSheet_withColumns = (intMaxTotalRows Mod intMaxColumnsPerSheet)


                    If intMaxRenderingRowsPerSheet_withColumns = 0 Then
                        intNumberOfSheets = CInt((intMaxTotalRows - intMaxRenderingRowsPerSheet_withColumns) / (intMaxColumnsPerSheet))

                    Else
                        intNumberOfSheets = CInt((intMaxTotalRows - intMaxRenderingRowsPerSheet_withColumns) / (intMaxColumnsPerSheet)) + 1

                    End If

                End If

            End If

            ' Only the extra-pivot multi-sheet writer reads the path from m_strTargetExcelPath;
            ' the single-pivot writers are given it directly.
            If MultipleExcelWorksheets Then
                If TotalOtherPivot > 0 Then
                    m_strTargetExcelPath = strGivenPath
                    Return ExportToMultipleWorkSheetsWithMutiplePivotFields_SoftRows(intNumberOfSheets)

                Else
                    If ApplyConditionalFormatting Then
                        Return ExportToMultipleWorkSheetsWithSinglePivotFieldAndFormatting(intNumberOfSheets, strGivenPath)

                    Else
                        Return ExportToMultipleWorkSheetsWithSinglePivotFieldWithoutFormatting(intNumberOfSheets, strGivenPath)

                    End If
                End If

            Else
                If TotalOtherPivot > 0 Then
                    Return ExportToSingleWorkSheetWithMutiplePivotFields_SoftRows(strGivenPath)

                Else
                    Return ExportToSingleWorkSheetWithSinglePivotField(strGivenPath)

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Writes the whole table onto one sheet: table row i goes to Excel row i + 1 and column j to
    ''' the column that aExcelAbsolutePosition gives for j + LeftSideOffsetValue, except that each
    ''' data column is widened to TotalOtherPivot + 1 Excel columns.
    ''' </summary>
    Private Function ExportToSingleWorkSheetWithMutiplePivotFieldsInMutipleColumns(ByVal strGivenExcelPath As String) As Boolean
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet

        Dim strExportCellData As String
        Dim strExportCellData_FirstHalf As String
        Dim strExportCellData_SecondHalf As String

        Dim strExcelCell As String
        Dim strExcelCell_FirstHalf As String
        Dim strExcelCell_SecondHalf As String

        Dim i, j As Integer
        Dim objDataRow, objDataRow_condition As DataRow

        Dim strExportConditionCellData As String
        Try

            Dim intFirstColumn As Integer
            Dim intSecondColumn As Integer


            xlApp = New Microsoft.Office.Interop.Excel.Application

            xlBook = xlApp.Workbooks.Add()

            strExportCellData = ""
            strExportCellData_SecondHalf = ""
            strExportCellData_FirstHalf = ""

            strExcelCell = ""
            strExcelCell_FirstHalf = ""
            strExcelCell_SecondHalf = ""

            ' Only the first worksheet of the new workbook is used.
            xlSheet = CType(xlBook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)

            For i = 0 To dtbAllMutipleFieldsData.Rows.Count - 1
                objDataRow = dtbAllMutipleFieldsData.Rows(i)

                For j = 0 To dtbAllMutipleFieldsData.Columns.Count - 1

                    strExcelCell = aExcelAbsolutePosition(j + LeftSideOffsetValue) & CStr(i + 1)

                    ' DBNull is written as empty text.
                    If objDataRow(j) Is DBNull.Value Then
                        strExportCellData = ""

                    Else
                        strExportCellData = objDataRow(j).ToString

                    End If

                    ' Columns before intColumnData_ColumnsTotal are leading columns, written as
                    ' they are; later ones are data columns, each owning a group of
                    ' TotalOtherPivot + 1 Excel columns.
                    If j >= intColumnData_ColumnsTotal Then

                        ' Rows from intRowData_ColumnsTotal onward are data rows; the rows above
                        ' them are header rows, whose value is merged across the group.
                        If i >= intRowData_ColumnsTotal Then
                            strExportCellData_SecondHalf = strExportCellData

                            For intSecondColumn = 0 To TotalOtherPivot
                                ' The group for data column j starts at LeftSideOffsetValue +
                                ' intColumnData_ColumnsTotal + (j - intColumnData_ColumnsTotal) *
                                ' (TotalOtherPivot + 1). For example, offset 2, 3 leading columns
                                ' and TotalOtherPivot = 1 put column 5 at indexes 9 and 10.
                                strExcelCell_SecondHalf = aExcelAbsolutePosition(LeftSideOffsetValue + intColumnData_ColumnsTotal + (j - intColumnData_ColumnsTotal) * (TotalOtherPivot + 1) + intSecondColumn) & CStr(i + 1)

                                ' Each pass writes the text before the next strSoftReturnReserved
                                ' marker (matched case-insensitively) and keeps the rest for the
                                ' next column; once no marker remains, the remaining text is what
                                ' gets written.
                                If InStr(strExportCellData_SecondHalf, strSoftReturnReserved, CompareMethod.Text) > 0 Then
                                    strExportCellData_FirstHalf = Mid(strExportCellData_SecondHalf, 1, InStr(strExportCellData_SecondHalf, strSoftReturnReserved, CompareMethod.Text) - 1)
                                    strExportCellData_SecondHalf = Mid(strExportCellData_SecondHalf, InStr(strExportCellData_SecondHalf, strSoftReturnReserved, CompareMethod.Text) + Len(strSoftReturnReserved))

                                    xlSheet.Range(strExcelCell_SecondHalf).Value = strExportCellData_FirstHalf

                                Else
                                    xlSheet.Range(strExcelCell_SecondHalf).Value = strExportCellData_SecondHalf

                                End If

                            Next

                        Else
                            ' Header values go into the group's first column, which is then merged
                            ' through its last column, so one label spans the group.
                            intFirstColumn = LeftSideOffsetValue + intColumnData_ColumnsTotal + (j - intColumnData_ColumnsTotal) * (TotalOtherPivot + 1)

                            strExcelCell_FirstHalf = aExcelAbsolutePosition(intFirstColumn) & CStr(i + 1)
                            strExcelCell_SecondHalf = aExcelAbsolutePosition(intFirstColumn + TotalOtherPivot) & CStr(i + 1)


                            xlSheet.Range(strExcelCell_FirstHalf).Value = strExportCellData
                            xlSheet.Range(strExcelCell_FirstHalf, strExcelCell_SecondHalf).Merge()


                        End If


                    Else
                        xlSheet.Range(strExcelCell).Value = strExportCellData

                    End If
            Next
            Next

            ' Formatting reads dtbAllConditionData at the same row and column positions as the
            ' data table, skips header rows, leading columns and DBNull entries, and styles only
            ' the first column of each group.
            If ApplyConditionalFormatting Then


                For i = intRowData_ColumnsTotal To dtbAllConditionData.Rows.Count - 1
                    objDataRow_condition = dtbAllConditionData.Rows(i)

                    For j = intColumnData_ColumnsTotal To dtbAllConditionData.Columns.Count - 1
                        strExcelCell = aExcelAbsolutePosition(LeftSideOffsetValue + intColumnData_ColumnsTotal + (j - intColumnData_ColumnsTotal) * (TotalOtherPivot + 1)) & CStr(i + 1)

                        If objDataRow_condition(j) Is DBNull.Value Then Continue For

                        strExportConditionCellData = objDataRow_condition(j).ToString

                        Call SetExcelCellFormat(xlSheet.Range(strExcelCell), strExportConditionCellData)

                    Next

                Next

            End If

            xlBook.SaveAs(strGivenExcelPath, , , , , , XlSaveAsAccessMode.xlNoChange)

            ' If Excel is not to be shown, the workbook reference is dropped and Excel is quit;
            ' otherwise Excel stays open and visible with the saved workbook.
            If chkOpenExcelAtTheEnd.Checked Then
                xlApp.Visible = True

            Else
                xlBook = Nothing
                xlApp.Quit()
                xlApp = Nothing

            End If

            Return True

        Catch ex As Exception
            MessageBox.Show("System Error: " & vbCrLf & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' DisplayAlerts is turned off so that Quit does not stop on a prompt to save the
            ' unsaved workbook.
            If xlApp IsNot Nothing Then
                xlApp.DisplayAlerts = False
                xlApp.Quit()
                xlApp = Nothing
            End If
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Uses the same layout as the single-sheet writer, but columns beyond one sheet's width flow
    ''' onto further worksheets, the leading columns are copied onto each of those sheets, and
    ''' conditional formatting is applied cell by cell during the copy.
    ''' </summary>
    Private Function ExportToMultipleWorkSheetsWithMutiplePivotFieldsInMutipleColumnsAndFromatting(ByVal intGivenTotalSheets As Integer) As Boolean
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlSheets(,) As Microsoft.Office.Interop.Excel.Worksheet

        Dim objDataRow, objDataRow_condition As DataRow

        Dim strExportCellData As String
        Dim strExportCellData_FirstHalf As String
        Dim strExportCellData_SecondHalf As String

        Dim strExportConditionCellData As String


        Dim strExcelCell As String
        Dim strExcelCell_FirstHalf As String
        Dim strExcelCell_SecondHalf As String

        Dim i, j, k, intSecondColumn, intEndColumn As Integer
        Dim intTotalRowsForSingleColumns As Integer
        Dim intColumnChunk As Integer

        Try


            xlApp = New Microsoft.Office.Interop.Excel.Application
            xlBook = xlApp.Workbooks.Add()

            ' Only index 0 of the second dimension is used; rows 1 to intGivenTotalSheets + 3 hold
            ' the workbook's first sheets, and row 0 stays empty.
            ReDim xlSheets(intGivenTotalSheets + 3, Me.TotalOtherPivot)
            ' intColumnChunk is the per-sheet width in whole groups, the same figure the
            ' dispatcher used to count sheets: 252 free, 3 leading columns and TotalOtherPivot = 1
            ' give 249 \ 2 = 124 groups and a width of 3 + 248 = 251.
            intTotalRowsForSingleColumns = (256 - LeftSideOffsetValue - RightSideOffsetValue - intColumnData_ColumnsTotal) \ (TotalOtherPivot + 1)
            intColumnChunk = intColumnData_ColumnsTotal + (TotalOtherPivot + 1) * intTotalRowsForSingleColumns

            strExportCellData = ""
            strExportCellData_SecondHalf = ""
            strExportCellData_FirstHalf = ""

            strExcelCell = ""
            strExcelCell_FirstHalf = ""
            strExcelCell_SecondHalf = ""

            strExportConditionCellData = ""

            ' Each added sheet goes after the sheet at position i + 2, so the workbook must
            ' already have at least three sheets; the first intGivenTotalSheets + 3 sheets are
            ' then collected.
            For i = 1 To intGivenTotalSheets
                xlBook.Worksheets.Add(, xlBook.Worksheets(i + 2))
            Next

            For i = 1 To intGivenTotalSheets + 3
                xlSheets(i, 0) = CType(xlBook.Worksheets(i), Microsoft.Office.Interop.Excel.Worksheet)
            Next

            For i = 0 To dtbAllMutipleFieldsData.Rows.Count - 1
                objDataRow = dtbAllMutipleFieldsData.Rows(i)
                ' The condition table is read with the same row index, so it must have at least as
                ' many rows as the data table.
                objDataRow_condition = dtbAllConditionData.Rows(i)

                For j = 0 To dtbAllMutipleFieldsData.Columns.Count - 1
                    If objDataRow(j) Is DBNull.Value Then
                        strExportCellData = ""
                    Else
                        strExportCellData = objDataRow(j).ToString
                    End If
                    If j >= intColumnData_ColumnsTotal Then
                        If i >= intRowData_ColumnsTotal Then
                            strExportCellData_SecondHalf = strExportCellData

                            For intSecondColumn = 0 To TotalOtherPivot

                                ' Returns the 1-based sheet number and fills strExcelCell with the
                                ' address on that sheet for piece intSecondColumn of data column
                                ' j.
                                intEndColumn = GetTheWorksheetIndexAndCellRangeWithRepeatColumnHeaders(j, i,
                                                            intColumnChunk,
                                                            intSecondColumn, strExcelCell)


                                If InStr(strExportCellData_SecondHalf, strSoftReturnReserved, CompareMethod.Text) > 0 Then
                                    strExportCellData_FirstHalf = Mid(strExportCellData_SecondHalf, 1, InStr(strExportCellData_SecondHalf, strSoftReturnReserved, CompareMethod.Text) - 1)
                                    strExportCellData_SecondHalf = Mid(strExportCellData_SecondHalf, InStr(strExportCellData_SecondHalf, strSoftReturnReserved, CompareMethod.Text) + Len(strSoftReturnReserved))

                                    xlSheets(intEndColumn, 0).Range(strExcelCell).Value = strExportCellData_FirstHalf

                                Else
                                    xlSheets(intEndColumn, 0).Range(strExcelCell).Value = strExportCellData_SecondHalf

                                End If

                                ' Only the group's first piece is formatted; Continue For skips
                                ' just this step of the inner loop when the condition is DBNull.
                                If intSecondColumn = 0 Then
                                    If objDataRow_condition(j) Is DBNull.Value Then Continue For

                                    strExportConditionCellData = objDataRow_condition(j).ToString

                                    Call SetExcelCellFormat(xlSheets(intEndColumn, 0).Range(strExcelCell), strExportConditionCellData)

                                End If
                            Next

                        Else

                            ' For header rows the group's first and last columns are looked up
                            ' separately and the merge is done on the first one's sheet. Because
                            ' intColumnChunk holds whole groups, both ends fall on the same sheet.
                            intEndColumn = GetTheWorksheetIndexAndCellRangeWithRepeatColumnHeaders(j, i,
                                                            intColumnChunk,
                                                            0, strExcelCell_FirstHalf)

                            xlSheets(intEndColumn, 0).Range(strExcelCell_FirstHalf).Value = strExportCellData

                            GetTheWorksheetIndexAndCellRangeWithRepeatColumnHeaders(j, i,
                                                            intColumnChunk,
                                                            TotalOtherPivot, strExcelCell_SecondHalf)


                            xlSheets(intEndColumn, 0).Range(strExcelCell_FirstHalf, strExcelCell_SecondHalf).Merge()

                        End If

                    Else

                        ' Leading columns are written at the same address on sheets 1 to
                        ' intGivenTotalSheets, so each sheet repeats them.
                        strExcelCell_FirstHalf = aExcelAbsolutePosition(j + LeftSideOffsetValue) & CStr(i + 1)
                        For k = 1 To intGivenTotalSheets
                            xlSheets(k, 0).Range(strExcelCell_FirstHalf).Value = strExportCellData

                        Next

                    End If
                Next
            Next
            ' Saves to the path stored in m_strTargetExcelPath and leaves Excel running and
            ' visible.
            xlBook.SaveAs(m_strTargetExcelPath, , , , , , XlSaveAsAccessMode.xlNoChange)
            xlApp.Visible = True
            Return True

        Catch ex As Exception
            MessageBox.Show("System Error: " & vbCrLf & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If xlApp IsNot Nothing Then
                xlApp.DisplayAlerts = False
                xlApp.Quit()
                xlApp = Nothing
            End If
            Return False

        End Try


    End Function
    ''' <summary>
    ''' Same as the formatting variant above, except that it never reads dtbAllConditionData.
    ''' </summary>
    Private Function ExportToMultipleWorkSheetsWithMutiplePivotFieldsInMutipleColumnsWithoutFromatting(ByVal intGivenTotalSheets As Integer) As Boolean
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlSheets(,) As Microsoft.Office.Interop.Excel.Worksheet

        Dim objDataRow As DataRow

        Dim strExportCellData As String
        Dim strExportCellData_FirstHalf As String
        Dim strExportCellData_SecondHalf As String

        Dim strExcelCell As String
        Dim strExcelCell_FirstHalf As String
        Dim strExcelCell_SecondHalf As String

        Dim i, j, intSecondColumn, intEndColumn As Integer
        Dim intTotalRowsForSingleColumns As Integer
        Dim intColumnChunk As Integer

        Try


            xlApp = New Microsoft.Office.Interop.Excel.Application
            xlBook = xlApp.Workbooks.Add()

            ReDim xlSheets(intGivenTotalSheets + 3, Me.TotalOtherPivot)
            intTotalRowsForSingleColumns = (256 - LeftSideOffsetValue - RightSideOffsetValue - intColumnData_ColumnsTotal) \ (TotalOtherPivot + 1)
            intColumnChunk = intColumnData_ColumnsTotal + (TotalOtherPivot + 1) * intTotalRowsForSingleColumns

            strExportCellData = ""
            strExportCellData_SecondHalf = ""
            strExportCellData_FirstHalf = ""

            strExcelCell = ""
            strExcelCell_FirstHalf = ""
            strExcelCell_SecondHalf = ""

            For i = 1 To intGivenTotalSheets
                xlBook.Worksheets.Add(, xlBook.Worksheets(i + 2))
            Next

            For i = 1 To intGivenTotalSheets + 3
                xlSheets(i, 0) = CType(xlBook.Worksheets(i), Microsoft.Office.Interop.Excel.Worksheet)
            Next

            For i = 0 To dtbAllMutipleFieldsData.Rows.Count - 1
                objDataRow = dtbAllMutipleFieldsData.Rows(i)

                For j = 0 To dtbAllMutipleFieldsData.Columns.Count - 1
                    If objDataRow(j) Is DBNull.Value Then
                        strExportCellData = ""
                    Else
                        strExportCellData = objDataRow(j).ToString
                    End If

                    If j >= intColumnData_ColumnsTotal Then
                        If i >= intRowData_ColumnsTotal Then
                            strExportCellData_SecondHalf = strExportCellData

                            For intSecondColumn = 0 To TotalOtherPivot

                                intEndColumn = GetTheWorksheetIndexAndCellRangeWithRepeatColumnHeaders(j, i,
                                                            intColumnChunk,
                                                            intSecondColumn, strExcelCell)


                                If InStr(strExportCellData_SecondHalf, strSoftReturnReserved, CompareMethod.Text) > 0 Then
                                    strExportCellData_FirstHalf = Mid(strExportCellData_SecondHalf, 1, InStr(strExportCellData_SecondHalf, strSoftReturnReserved, CompareMethod.Text) - 1)
                                    strExportCellData_SecondHalf = Mid(strExportCellData_SecondHalf, InStr(strExportCellData_SecondHalf, strSoftReturnReserved, CompareMethod.Text) + Len(strSoftReturnReserved))

                                    xlSheets(intEndColumn, 0).Range(strExcelCell).Value = strExportCellData_FirstHalf

                                Else
                                    xlSheets(intEndColumn, 0).Range(strExcelCell).Value = strExportCellData_SecondHalf

                                End If

                            Next

                        Else

                            intEndColumn = GetTheWorksheetIndexAndCellRangeWithRepeatColumnHeaders(j, i,
                                                            intColumnChunk,
                                                            0, strExcelCell_FirstHalf)

                            xlSheets(intEndColumn, 0).Range(strExcelCell_FirstHalf).Value = strExportCellData

                            GetTheWorksheetIndexAndCellRangeWithRepeatColumnHeaders(j, i,
                                                            intColumnChunk,
                                                            TotalOtherPivot, strExcelCell_SecondHalf)


                            xlSheets(intEndColumn, 0).Range(strExcelCell_FirstHalf, strExcelCell_SecondHalf).Merge()

                        End If

                    Else

                        strExcelCell = aExcelAbsolutePosition(j + LeftSideOffsetValue) & CStr(i + 1)
                        ' intEndColumn is reused here as the sheet counter.
                        For intEndColumn = 1 To intGivenTotalSheets
                            xlSheets(intEndColumn, 0).Range(strExcelCell).Value = strExportCellData

                        Next

                    End If

                Next
            Next
            xlBook.SaveAs(m_strTargetExcelPath, , , , , , XlSaveAsAccessMode.xlNoChange)
            xlApp.Visible = True
            Return True

        Catch ex As Exception
            MessageBox.Show("System Error: " & vbCrLf & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If xlApp IsNot Nothing Then
                xlApp.DisplayAlerts = False
                xlApp.Quit()
                xlApp = Nothing
            End If
            Return False

        End Try


    End Function


    ''' <summary>
    ''' Maps a table column and one piece of its group to a 1-based sheet number, and through
    ''' strReturnRangeValue to the cell address on that sheet; leading columns always map to sheet 1
    ''' at their own position.
    ''' </summary>
    Private Function GetTheWorksheetIndexAndCellRangeWithRepeatColumnHeaders(ByVal intGivenColumnIndex As Integer,
                                                        ByVal intGivenRowIndex As Integer,
                                                        ByVal intGivenTotalMaxColumns As Integer,
                                                        ByVal intGivenInnerStepIndex As Integer,
                                                        ByRef strReturnRangeValue As String) As Integer

        Try
            If intGivenColumnIndex < intColumnData_ColumnsTotal Then
                strReturnRangeValue = aExcelAbsolutePosition(LeftSideOffsetValue + intGivenColumnIndex) & CStr(intGivenRowIndex + 1)
                Return 1

            End If
            Dim intGivenTotalColumns As Integer
            Dim intMaxDataColumns As Integer
            Dim intTotalRowGroups As Integer
            Dim intReturnColumnIndex As Integer
            ' Slot s = (j - intColumnData_ColumnsTotal) * (TotalOtherPivot + 1) + step counts data
            ' columns across all sheets. Each sheet holds intGivenTotalMaxColumns -
            ' intColumnData_ColumnsTotal of them, so the sheet is s \ that + 1.
            intGivenTotalColumns = intGivenColumnIndex - intColumnData_ColumnsTotal
            intMaxDataColumns = intGivenTotalMaxColumns - intColumnData_ColumnsTotal

            intTotalRowGroups = (intGivenTotalColumns * (TotalOtherPivot + 1) + intGivenInnerStepIndex) \ intMaxDataColumns + 1


            ' This simplifies to LeftSideOffsetValue + intColumnData_ColumnsTotal + s, the
            ' position on an unbounded sheet; beyond the sheet width it is pulled back by whole
            ' sheets of data columns.
            intReturnColumnIndex = LeftSideOffsetValue + intGivenColumnIndex + (intGivenColumnIndex - intColumnData_ColumnsTotal) * TotalOtherPivot + intGivenInnerStepIndex

            ' Example with offset 2, 3 leading columns, TotalOtherPivot = 1 and width 251 (248
            ' data slots): column 133 at step 1 gives s = 261, sheet 2 and index 266, and 266 -
            ' 248 = 18 is slot 13 on sheet 2.
            If (intReturnColumnIndex >= intGivenTotalMaxColumns) Then
                intReturnColumnIndex = (intReturnColumnIndex - ((intTotalRowGroups - 1) * (intGivenTotalMaxColumns - intColumnData_ColumnsTotal)))
            End If

            strReturnRangeValue = aExcelAbsolutePosition(intReturnColumnIndex) _
                    & CStr(intGivenRowIndex + 1)

            Return intTotalRowGroups
        Catch ex As Exception
            Return intGivenColumnIndex

        End Try


    End Function
#End Region
End Class

' Summarises or sorts one grid column, whose name is taken from the Tag of cmnuFieldName. The
' calculate handler copies each numeric cell of that column into a Double array. It passes the
' array, with variables for mean, max, min, next max, next min and sum, to
' CalculateStandardDeviation, and writes those variables into a text report. When two or more
' cells of the column are selected, it repeats this for the selected cells and appends a second
' block. The two sort handlers set a sort expression on the default view of dtbShowResultNew and
' rebind the grid to that view.
Imports ADODB

Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form

    Private Sub cmnuCalculate_Click(sender As Object, e As System.EventArgs) Handles cmnuCalculate.Click
        Try
            Dim MaxValue, MinValue, Average, ColumnSum As Double
            Dim NextMax, NextMin As Double
            Dim ColumnCount As Integer = DataGridView1.RowCount
            ' ColumnCount holds the grid's row count, and VB array bounds are upper indexes, so
            ' this array has ColumnCount elements.
            Dim ArrayColumn(ColumnCount - 1) As Double
            Dim CountValid, CountRow As Integer
            Dim FieldString As String
            Dim StrResult As String
            Dim FieldName As String
            Dim StrItem As String = ""
            Dim StandardDeviation As Double
            Dim FrmMsg As frmMessage

            CountValid = 0
            CountRow = 0
            StrItem = ""
            FieldName = cmnuFieldName.Tag.ToString
            ' When this loop completes, CountRow is left equal to ColumnCount, which the trim
            ' check after the loop depends on.
            For CountRow = 0 To ColumnCount - 1
                If DataGridView1.Rows(CountRow).Cells(FieldName).Value IsNot Nothing AndAlso DataGridView1.Rows(CountRow).Cells(FieldName).Value IsNot DBNull.Value Then
                    StrItem = DataGridView1.Rows(CountRow).Cells(FieldName).Value.ToString
                    If IsNumeric(StrItem) Then
                        ' The string is converted implicitly to Double. Values are packed from
                        ' index 0, so skipped blank or non-numeric rows leave no gaps, only unused
                        ' slots at the end.
                        ArrayColumn(CountValid) = StrItem
                        CountValid += 1
                    End If
                End If
            Next
            ' This drops the unused tail. For example, 10 rows with 7 numeric values leaves
            ' indexes 0 to 6. With no numeric values at all, the array becomes empty.
            If CountValid < CountRow Then
                ReDim Preserve ArrayColumn(CountValid - 1)
            End If

            ' Only the standard deviation is rounded to two decimals; sum, max, min and mean are
            ' printed as returned.
            StandardDeviation = Math.Round(CalculateStandardDeviation(ArrayColumn, Average, MaxValue, MinValue, NextMax, NextMin, ColumnSum), 2)
            ' Total Count counts every grid row, including blank and non-numeric ones, while Valid
            ' Count counts only the values that went into the statistics.
            StrResult = cmnuFieldName.Text & vbNewLine & vbNewLine & "Total Count: " & ColumnCount & vbNewLine & "Valid Count: " & CountValid & vbNewLine & vbNewLine & "SUM: " & ColumnSum & vbNewLine & "MAX: " & MaxValue & vbTab & "(NEXT: " & NextMax & ")" & vbNewLine & "MIN: " & MinValue & vbTab & "(NEXT: " & NextMin & ")" & vbNewLine & "MEAN: " & Average & vbNewLine & "Std.Dev: " & StandardDeviation & vbNewLine
            'If user makes a selection
            Dim CountSelection As Integer = 0
            ' Selected cells are counted here whatever they contain. This count sizes the
            ' selection array and is reported as Selection Count.
            For i As Integer = 0 To ColumnCount - 1
                If DataGridView1.Rows(i).Cells(FieldName).Selected Then
                    CountSelection += 1
                End If
            Next
            ' The selection block is built only for two or more selected cells, so a single
            ' clicked cell adds nothing to the report.
            If CountSelection >= 2 Then
                Dim ArrayColumnSelection(CountSelection - 1) As Double
                Dim SelectionAverage, SelectionMaxValue, SelectionMinValue, SelectionSum As Double
                Dim SelectionNextMax, SelectionNextMin As Double
                CountValid = 0
                For i As Integer = 0 To ColumnCount - 1
                    If DataGridView1.Rows(i).Cells(FieldName).Value IsNot Nothing AndAlso DataGridView1.Rows(i).Cells(FieldName).Value IsNot DBNull.Value Then
                        If DataGridView1.Rows(i).Cells(FieldName).Selected Then
                            StrItem = DataGridView1.Rows(i).Cells(FieldName).Value.ToString
                            If IsNumeric(StrItem) Then
                                ArrayColumnSelection(CountValid) = StrItem
                                CountValid += 1
                            End If
                        End If
                    End If
                Next
                ' This is the same trim as above. For example, 5 selected cells with 2 blanks
                ' become a 3-element array.
                If CountValid < CountSelection Then
                    ReDim Preserve ArrayColumnSelection(CountValid - 1)
                End If
                ' Overwriting StandardDeviation is harmless here, because the whole-column value
                ' was already concatenated into StrResult.
                StandardDeviation = Math.Round(CalculateStandardDeviation(ArrayColumnSelection, SelectionAverage, SelectionMaxValue, SelectionMinValue, SelectionNextMax, SelectionNextMin, SelectionSum), 2)

                StrResult = StrResult & vbNewLine & vbNewLine & "Selection Count: " & CountSelection & vbNewLine & "Valid Selection Count: " & CountValid & vbNewLine & vbNewLine & "SUM of Selection: " & SelectionSum & vbNewLine & "MAX of Selection: " & SelectionMaxValue & vbTab & "(NEXT: " & SelectionNextMax & ")" & vbNewLine & "MIN of Selection: " & SelectionMinValue & vbTab & "(NEXT: " & SelectionNextMin & ")" & vbNewLine & "MEAN of Selection: " & SelectionAverage & vbNewLine & "Std.Dev of Selection: " & StandardDeviation & vbNewLine
            End If

            ' The report opens in a separate window shown with Show, so the grid stays usable
            ' while it is open.
            FrmMsg = New frmMessage
            FrmMsg.UserMessage = StrResult
            FrmMsg.Show()
        Catch ex As Exception
            ' Both handlers report through the Err object, which VB fills when the Catch is
            ' entered, and also pass the description to InsertMessage.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
    Private Sub SortASCToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SortASCToolStripMenuItem.Click
        Try
            Dim dtv As DataView = dtbShowResultNew.DefaultView
            Dim FieldName As String
            Dim StrTemp As String

            FieldName = cmnuFieldName.Tag.ToString
            StrTemp = FieldName & " ASC"

            ' Setting Sort reorders the shared default view, so the order persists until another
            ' sort expression replaces it.
            dtv.Sort = StrTemp
            DataGridView1.DataSource = dtv

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub


    Private Sub SortDESCToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SortDESCToolStripMenuItem.Click
        Try
            Dim dtv As DataView = dtbShowResultNew.DefaultView
            Dim FieldName As String
            Dim StrTemp As String

            FieldName = cmnuFieldName.Tag.ToString
            StrTemp = FieldName & " DESC"

            ' This mirrors the ascending handler, differing only in the DESC suffix of the sort
            ' expression.
            dtv.Sort = StrTemp
            DataGridView1.DataSource = dtv

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
End Class
End Namespace

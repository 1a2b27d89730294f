' Restores a saved cross-tab layout onto the form and helps fill in its cell ranges. ApplySetup
' reads aAllCrosstabDataFieldList and calls the panel delete routines once for each column or row
' beyond the third. It then adds one panel entry per further field and fills each entry's name box
' and type combo, which SetComboBoxSelectIndex sets from a type name. Double-clicking txtC1 or
' txtR1 asks for a count and writes an end cell into txtC2 or txtR2, using the start cell and the
' enabled controls in the matching panel. Double-clicking txtD1 builds txtD2 from the other four
' boxes, so those ranges must be set first. Option Compare Text makes the string equality tests
' here case-insensitive.
Option Compare Text
Option Explicit On
Imports System.ComponentModel
Partial Public Class frmGenericCrossTab
    Inherits System.Windows.Forms.Form

    Private Sub ApplySetup()
        Try
            ' An empty list leaves the panels and range boxes exactly as they are, including any
            ' extra entries.
            If aAllCrosstabDataFieldList.Count = 0 Then Exit Sub
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim l As Integer
            Dim iCol As Integer = 0
            Dim iPiv As Integer = 0
            Dim iRow As Integer = 0
            Dim sSearchString As String
            Dim sSearchString2 As String
            ''adjust add tbox row/column
            If tlpColumn.ColumnCount >= 4 Then
                ' Runs ColumnCount - 3 times, so a panel with 6 columns gets three delete calls.
                ' The bound is read once at loop start, so the deletions do not shorten the loop.
                ' A panel with fewer than 4 columns is left alone.
                For i = tlpColumn.ColumnCount To 4 Step -1
                    Call DeleteColumnField(True)
                Next i
            End If
            ' Same trimming for the pivot panel, and below for the row panel by RowCount.
            If tlpPivot.ColumnCount >= 4 Then
                For i = tlpPivot.ColumnCount To 4 Step -1
                    Call DeletePivotField()
                Next i
            End If
            If tlpRow.RowCount >= 4 Then
                For i = tlpRow.RowCount To 4 Step -1
                    Call DeleteRowField(True)
                Next i
            End If
            ' Items are applied in list order: the nth item of a kind fills the nth entry of its
            ' panel. Range items overwrite the range boxes, so a later duplicate wins.
            For i = 0 To aAllCrosstabDataFieldList.Count - 1
                ''column
                If aAllCrosstabDataFieldList.Item(i).FieldDescription = "Column" Then
                    iCol += 1
                    ' The first column field reuses the entry already in the panel. Each later one
                    ' calls AddColumnField before the search by number.
                    If iCol > 1 Then
                        Call AddColumnField(True)
                    End If
                    ' Names are matched whole, so with iCol = 1 the search is for cNew_Field_Name1
                    ' and does not hit cNew_Field_Name10. If no control has the name, that field
                    ' is skipped silently.
                    sSearchString = "cNew_Field_Name" & iCol.ToString
                    sSearchString2 = "cNew_DataType" & iCol.ToString
                    For l = tlpColumn.Controls.Count - 1 To 0 Step -1
                        If tlpColumn.Controls.Item(l).Name.ToString = sSearchString Then
                            tlpColumn.Controls.Item(l).Text = aAllCrosstabDataFieldList.Item(i).FieldName
                        End If
                        If tlpColumn.Controls.Item(l).Name.ToString = sSearchString2 Then
                            ' The CType cast throws if the matched control is not a ComboBox. That
                            ' lands in the Catch below and stops the remaining items.
                            Call SetComboBoxSelectIndex(aAllCrosstabDataFieldList.Item(i).FieldDataFormat, CType(tlpColumn.Controls.Item(l), ComboBox))
                        End If
                    Next
                End If

                ''pivot
                If aAllCrosstabDataFieldList.Item(i).FieldDescription = "Pivot" Then
                    iPiv += 1
                    ' Same numbering scheme as columns, using p-prefixed names in tlpPivot.
                    If iPiv > 1 Then
                        Call AddPivotField()
                    End If
                    sSearchString = "pNew_Field_Name" & iPiv.ToString
                    sSearchString2 = "pNew_DataType" & iPiv.ToString
                    For l = tlpPivot.Controls.Count - 1 To 0 Step -1
                        If tlpPivot.Controls.Item(l).Name.ToString = sSearchString Then
                            tlpPivot.Controls.Item(l).Text = aAllCrosstabDataFieldList.Item(i).FieldName
                        End If
                        If tlpPivot.Controls.Item(l).Name.ToString = sSearchString2 Then
                            Call SetComboBoxSelectIndex(aAllCrosstabDataFieldList.Item(i).FieldDataFormat, CType(tlpPivot.Controls.Item(l), ComboBox))
                        End If
                    Next
                End If

                ''row
                If aAllCrosstabDataFieldList.Item(i).FieldDescription = "Row" Then
                    iRow += 1
                    ' Same scheme again, using r-prefixed names in tlpRow.
                    If iRow > 1 Then
                        Call AddRowField(True)
                    End If
                    sSearchString = "rNew_Field_Name" & iRow.ToString
                    sSearchString2 = "rNew_DataType" & iRow.ToString
                    For l = tlpRow.Controls.Count - 1 To 0 Step -1
                        If tlpRow.Controls.Item(l).Name.ToString = sSearchString Then
                            tlpRow.Controls.Item(l).Text = aAllCrosstabDataFieldList.Item(i).FieldName
                        End If
                        If tlpRow.Controls.Item(l).Name.ToString = sSearchString2 Then
                            Call SetComboBoxSelectIndex(aAllCrosstabDataFieldList.Item(i).FieldDataFormat, CType(tlpRow.Controls.Item(l), ComboBox))
                        End If
                    Next
                End If

                ''RowRange
                If aAllCrosstabDataFieldList.Item(i).FieldDescription = "RowRange" Then
                    ' Range items carry the start cell in FieldValidValue and the end cell in
                    ' FieldTableName.
                    txtR1.Text = aAllCrosstabDataFieldList.Item(i).FieldValidValue
                    txtR2.Text = aAllCrosstabDataFieldList.Item(i).FieldTableName
                End If

                ''ColumnRange
                If aAllCrosstabDataFieldList.Item(i).FieldDescription = "ColumnRange" Then
                    txtC1.Text = aAllCrosstabDataFieldList.Item(i).FieldValidValue
                    txtC2.Text = aAllCrosstabDataFieldList.Item(i).FieldTableName
                End If

                ''PivotRange
                If aAllCrosstabDataFieldList.Item(i).FieldDescription = "PivotRange" Then
                    txtD1.Text = aAllCrosstabDataFieldList.Item(i).FieldValidValue
                    txtD2.Text = aAllCrosstabDataFieldList.Item(i).FieldTableName
                End If
            Next i

        Catch ex As Exception
            ' Any failure ends the whole load; items before it stay applied.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Maps a type name to a combo position: text types to 0, numeric types to 1, date types to 2,
    ''' anything else to 0. With upper-casing and Option Compare Text, "Double" and "double" both
    ''' give 1. A Nothing value, or an index the combo lacks, raises an exception that is swallowed,
    ''' leaving the selection as it was.
    ''' </summary>
    Private Sub SetComboBoxSelectIndex(ByVal strGivenValue As String, ByRef objGivenComboBox As ComboBox)
        Try
            Select Case strGivenValue.ToUpper
                Case "TEXT", "STRING"
                    objGivenComboBox.SelectedIndex = 0
                Case "DOUBLE", "SINGLE", "INTEGER"
                    objGivenComboBox.SelectedIndex = 1
                Case "DATE", "DATETIME"
                    objGivenComboBox.SelectedIndex = 2
                Case Else
                    objGivenComboBox.SelectedIndex = 0
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtC1_DoubleClick(sender As Object, e As System.EventArgs) Handles txtC1.DoubleClick
        Try
            Dim sMessage As String = "Please enter how many rows you have for the pivot data: "
            Dim sTitle As String = "Set Range"
            Dim sResponse As String = ""
            sResponse = InputBox(sMessage, sTitle)
            ' Cancelling the InputBox returns an empty string, so this exits with no change.
            If Len(sResponse) = 0 Then Exit Sub
            If Not IsNumeric(sResponse) Then
                MessageBox.Show("Please enter a valid numeric value.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' CInt rounds a fractional entry to even, so 2.5 becomes 2. A value too large for
            ' Integer raises an error that the Catch shows.
            Call AutoFillWithColumnData(CInt(sResponse))
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the end of the column range from the start cell in txtC1 and the number of rows
    ''' entered. The column offset comes from the enabled controls in tlpColumn.
    ''' </summary>
    Private Sub AutoFillWithColumnData(ByVal intGivenRows As Integer)
        Try
            Dim strTBoxValue As String = txtC1.Text
            Dim strSheetName As String = ""
            Dim sngRow As Integer = 0
            Dim sngColumn As Integer = 0
            Dim i As Integer = 0
            Dim j As Integer = 0

            ''Step1- determine how many columns there are
            For i = 0 To tlpColumn.Controls.Count - 1
                If tlpColumn.Controls(i).Enabled Then
                    sngColumn = sngColumn + 1
                End If
            Next i
            ' The enabled count is halved and reduced by one: 6 enabled controls give 2. An odd
            ' count such as 5 gives 1.5, which CInt rounds to 2, and 3 gives 0.5, which rounds to
            ' 0.
            sngColumn = CInt((sngColumn / 2) - 1)

            ''Step2- get the last column
            If InterpretExcelRange(strTBoxValue, strSheetName, sngRow) Then
                ' The end row is the start row plus the number typed, less one.
                ' With a returned column of "D", a start row of 2 and 10 entered, txtC2 becomes "D11".
                txtC2.Text = GetExcelPositionByOffset(strSheetName, sngColumn) & (sngRow + intGivenRows - 1)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same prompt, validation and rounding as the txtC1 handler, but the count feeds the row-range
    ''' fill.
    ''' </summary>
    Private Sub txtR1_DoubleClick(sender As Object, e As System.EventArgs) Handles txtR1.DoubleClick
        Try
            Dim sMessage As String = "Please enter how many columns you have for the pivot data: "
            Dim sTitle As String = "Set Range"
            Dim sResponse As String = ""
            sResponse = InputBox(sMessage, sTitle)
            If Len(sResponse) = 0 Then Exit Sub
            If Not IsNumeric(sResponse) Then
                MessageBox.Show("Please enter a valid numeric value.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Call AutoFillWithRowData(CInt(sResponse))
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the end of the row range from txtR1. The entered count goes straight to
    ''' GetExcelPositionByOffset as the offset. The end row is the start row plus a value derived
    ''' from the enabled controls in tlpRow.
    ''' </summary>
    Private Sub AutoFillWithRowData(ByVal intGivenColumns As Integer)
        Try
            Dim strSheetName As String = ""
            Dim strTBoxValue As String = txtR1.Text
            Dim sngRow As Integer = 0
            Dim sngColumn As Integer = 0
            Dim i As Integer = 0
            Dim j As Integer = 0

            ''Step1- determine how many rows there are
            For i = 0 To tlpRow.Controls.Count - 1
                If tlpRow.Controls(i).Enabled Then
                    sngColumn = sngColumn + 1
                End If
            Next i
            ' Example: 4 enabled controls give 4/2 - 1 = 1, so a start row of 3 yields end row 4.
            sngColumn = CInt((sngColumn / 2) - 1)

            ''Step3- get the last row
            If InterpretExcelRange(strTBoxValue, strSheetName, sngRow) Then
                txtR2.Text = GetExcelPositionByOffset(strSheetName, intGivenColumns) & (sngRow + sngColumn)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills txtD2 from ranges already set in the other boxes.
    ''' </summary>
    Private Sub txtD1_DoubleClick(sender As Object, e As System.EventArgs) Handles txtD1.DoubleClick
        Try
            ' The result joins the text parsed from txtR2 with the row number parsed from txtC2.
            ' For example, "F" and 11 make txtD2 "F11".
            Dim strR1 As String = txtR1.Text
            Dim strR2 As String = txtR2.Text
            Dim strC1 As String = txtC1.Text
            Dim strC2 As String = txtC2.Text
            Dim strSheetR1 As String = ""
            Dim strSheetR2 As String = ""
            Dim strSheetC1 As String = ""
            Dim strSheetC2 As String = ""
            Dim sngR1 As Integer = 0
            Dim sngR2 As Integer = 0
            Dim sngC1 As Integer = 0
            Dim sngC2 As Integer = 0
            Dim strD1 As String = txtD1.Text
            Dim strSheetD1 As String = ""
            Dim sngD1 As Integer = 0



            ''Verify and check if all are available
            If InterpretExcelRange(strC1, strSheetC1, sngC1) AndAlso InterpretExcelRange(strC2, strSheetC2, sngC2) AndAlso InterpretExcelRange(strR1, strSheetR1, sngR1) AndAlso InterpretExcelRange(strR2, strSheetR2, sngR2) AndAlso InterpretExcelRange(strD1, strSheetD1, sngD1) Then
                'good
            Else
                ' Reached when any of the five boxes fails to parse; AndAlso stops testing at the
                ' first failure. txtD1 must parse too, although only the txtR2 and txtC2 results
                ' are used.
                MessageBox.Show("Please set up the row/column data range properly first." & vbCrLf & "Some data range are empty or invalid.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ''Finally- get the column and row letter and pass it
            txtD2.Text = strSheetR2 & sngC2
        Catch ex As Exception
            ' Errors raised inside the parsing calls are shown here and leave txtD2 unchanged.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

Option Compare Text

''' <summary>
''' frmShowTableQC over the rows its caller names by SQL_StatementSelectPhase and
''' SQL_StatementWherePhase. Opened as a quick fix it sets the results of every row from its
''' TextResult at once: level 1 NumericResult and GraphicResult, level 2 also the Qualifier.
''' A non-detected TextResult ("&lt;5", or one holding DefaultNonDectedSymbolUsedInTextResult) gets
''' its number (or the detection limit) as NumericResult and DefaultGraphicResultValue as
''' GraphicResult. Changed rows are marked vtSysPostE in QAFlag; the base form saves on closing.
''' </summary>
Public Class frmShowTableQC_3
    Inherits frmShowTableQC

    Public Property SQL_StatementWherePhase() As String = ""
    Public Property OpenAsQuickFix() As Boolean
    Public Property QuickFixLevelIndex() As Integer = 1
    Public Property DefaultNonDectedSymbolUsedInQualifier() As String = ""
    Public Property DefaultNonDectedSymbolUsedInTextResult() As String = ""

    Private Sub frmShowTableQC_3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CurrentSQL_Statement = SQL_StatementSelectPhase & SQL_StatementWherePhase
            FillOutDatagrid()
            If OpenAsQuickFix Then RunQuickFix()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the number of rows changed.
    ''' </summary>
    Public Function RunQuickFix() As Integer
        Dim intChanged As Integer = 0
        If Not dstShowResult.Tables.Contains("CurrentTable") Then Return 0
        Dim dtTable As DataTable = dstShowResult.Tables("CurrentTable")
        Dim strText As String = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)
        Dim strQualifier As String = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)
        Dim strGraphic As String = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)
        Dim strNumeric As String = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)
        If Not dtTable.Columns.Contains(strText) Then Return 0

        For Each dr As DataRow In dtTable.Rows
            If IsDBNull(dr(strText)) OrElse Len(Trim(dr(strText).ToString)) = 0 Then Continue For
            Dim strGiven As String = Trim(dr(strText).ToString)
            Dim strNumber As String = "", strRest As String = ""
            If Not ExtractNumericalValueFromTextString(strGiven, strNumber, strRest) Then Continue For

            Dim blnND As Boolean = strGiven.StartsWith("<") OrElse _
                (Len(DefaultNonDectedSymbolUsedInTextResult) > 0 AndAlso InStr(strGiven, DefaultNonDectedSymbolUsedInTextResult, CompareMethod.Text) > 0)
            Dim strNumericValue As String
            Dim strGraphicValue As String
            If blnND Then
                strNumericValue = strNumber
                If Len(strNumericValue) = 0 AndAlso Len(DefaultDetectionLimit) > 0 AndAlso dtTable.Columns.Contains(DefaultDetectionLimit) AndAlso Not IsDBNull(dr(DefaultDetectionLimit)) Then
                    strNumericValue = dr(DefaultDetectionLimit).ToString
                End If
                strGraphicValue = DefaultGraphicResultValue
            ElseIf Len(strNumber) > 0 AndAlso Len(Trim(strRest)) = 0 Then
                strNumericValue = strNumber
                strGraphicValue = strNumber
            Else
                Continue For ' text that is neither a number nor a non-detect stays for manual work
            End If

            If dtTable.Columns.Contains(strNumeric) AndAlso IsNumeric(strNumericValue) Then dr(strNumeric) = strNumericValue
            If dtTable.Columns.Contains(strGraphic) AndAlso IsNumeric(strGraphicValue) Then dr(strGraphic) = strGraphicValue
            If QuickFixLevelIndex >= 2 AndAlso blnND AndAlso dtTable.Columns.Contains(strQualifier) AndAlso Len(DefaultNonDectedSymbolUsedInQualifier) > 0 Then
                dr(strQualifier) = DefaultNonDectedSymbolUsedInQualifier
            End If
            If dtTable.Columns.Contains("QAFlag") Then dr("QAFlag") = "vtSysPostE"
            intChanged += 1
        Next
        If intChanged > 0 Then blnChanged = True
        Return intChanged
    End Function

End Class

' Appends a cross-tab grid from a spreadsheet to the tData table of a database file, writing one
' new tData row for each data cell. The cell values come from the form-level table dtbPivotData.
' dtbColumnHeader supplies values per data row and dtbRowHeader supplies values per data column,
' and astrColumnHeaders and astrRowHeaders map each of those to a tData field name. After the grid
' values, the form's numbered text boxes supply constant values that overwrite whatever the grid
' set. Those tables, arrays and their count fields must be filled before AppendCrossTabExcelFile
' is called, and nothing reaches the database until the single Update after both loops. Option
' Compare Text makes every string = comparison case-insensitive, and Option Strict Off lets Object
' cell values convert implicitly into String, Date and Double.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmActionCrossTabRange
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once every built row has been inserted into tData at
    ''' strGivenFinalAccessResultFilePath. If any step throws, it shows a warning and returns False;
    ''' that covers opening the file, a missing field name, or an index outside the header tables.
    ''' strFilePath is used only as the Source value when the Source box holds the placeholder.
    ''' </summary>
    Private Function AppendCrossTabExcelFile(ByVal strGivenFinalAccessResultFilePath As String, ByVal strFilePath As String) As Boolean

        g_objDbConnString.ConnectionFilePath = strGivenFinalAccessResultFilePath

        Dim da As OleDb.OleDbDataAdapter
        Dim cb As OleDb.OleDbCommandBuilder
        Dim dc As OleDb.OleDbConnection
        Dim dt As DataTable
        Dim ds As DataSet
        Dim drow As DataRow

        Dim strDbConnectionString As String = g_objDbConnString.ConnectionString
        dc = New OleDb.OleDbConnection(strDbConnectionString)
        da = New OleDb.OleDbDataAdapter
        cb = New OleDb.OleDbCommandBuilder()
        ds = New DataSet
        Dim strSQLText = "Select * From tData"

        Try
            da.SelectCommand = New OleDb.OleDbCommand(strSQLText, dc)
            ' Built from the adapter after SelectCommand is set, so it can derive the INSERT
            ' command that da.Update uses later for the added rows.
            cb = New OleDb.OleDbCommandBuilder(da)

            dc.Open()
            dt = New DataTable()
            dt.TableName = "DataFromAccess"

            ' Fill loads all existing rows as well as the column schema, so NewRow produces rows
            ' with tData's columns. The loaded rows stay Unchanged, so Update does not rewrite
            ' them.
            da.Fill(dt)

            Dim strFieldLabelResultValue As String

            Dim strNumericResultValue As String
            Dim datSampleDate As Date

            Dim intIndexF As Integer
            Dim intIndexY As Integer
            Dim intIndexR As Integer
            Dim j As Integer

            ' One candidate row per grid cell. For example, 3 pivot rows by 4 pivot columns give
            ' 12 appended rows, or 6 rows when chkDoubleColumns is checked.
            For intIndexY = 0 To intPivotDataRowsTotal - 1
                For intIndexF = 0 To intPivotDataColumnsTotal - 1

                    drow = dt.NewRow

                    ' "N/A" is kept as the text result when the cell is DBNull or has zero length.
                    strFieldLabelResultValue = "N/A"
                    If dtbPivotData.Rows(intIndexY).Item(intIndexF) Is DBNull.Value Then
                    Else
                        If Len(dtbPivotData.Rows(intIndexY).Item(intIndexF)) = 0 Then
                        Else
                            strFieldLabelResultValue = dtbPivotData.Rows(intIndexY).Item(intIndexF)
                        End If
                    End If


                    ' In double-column mode, the grid columns come in pairs: a value column at an
                    ' even index followed by its qualifier column.
                    If chkDoubleColumns.Checked = True Then

                        ' Odd columns are qualifiers already used by the previous even column.
                        ' Jumping to NextColumnIndex skips the Add, so they produce no row of
                        ' their own.
                        If intIndexF Mod 2 = 1 Then
                            GoTo NextColumnIndex
                        End If
                        ' The qualifier comes from the neighbouring column. For example, a value
                        ' of "5.2" and a qualifier of "U" give a TextResult of "5.2 U" and a
                        ' Qualifier of "U". An empty qualifier leaves the text unchanged.
                        If dtbPivotData.Rows(intIndexY).Item(intIndexF + 1) Is DBNull.Value Then
                        Else
                            If Len(dtbPivotData.Rows(intIndexY).Item(intIndexF + 1)) = 0 Then
                            Else
                                strFieldLabelResultValue = strFieldLabelResultValue & " " & dtbPivotData.Rows(intIndexY).Item(intIndexF + 1)
                                drow("Qualifier") = dtbPivotData.Rows(intIndexY).Item(intIndexF + 1)
                            End If
                        End If
                    End If

                    ' Column header values are looked up by the pivot row index intIndexY, so
                    ' dtbColumnHeader needs at least as many rows as the pivot data. Each of its
                    ' columns j feeds the field astrColumnHeaders(j).FieldName.
                    For j = 0 To intColumnHeadersColumnTotal - 1
                        If dtbColumnHeader.Rows(intIndexY).Item(j) Is DBNull.Value Then

                        Else
                            If Len(dtbColumnHeader.Rows(intIndexY).Item(j)) = 0 Then
                            Else
                                ' If a field name is not a tData column, this throws. The outer
                                ' Catch then reports the failure, and no row from the whole call
                                ' is saved.
                                drow(astrColumnHeaders(j).FieldName) = dtbColumnHeader.Rows(intIndexY).Item(j)
                            End If
                        End If

                    Next j


                    ' Row header values are looked up by the pivot column index intIndexF, so
                    ' dtbRowHeader needs at least as many columns as the pivot data, one row per
                    ' header field.
                    For intIndexR = 0 To intRowHeadersRowTotal - 1
                        If dtbRowHeader.Rows(intIndexR).Item(intIndexF) Is DBNull.Value Then

                        Else
                            If Len(dtbRowHeader.Rows(intIndexR).Item(intIndexF)) = 0 Then
                            Else
                                ' SampleDate is the only header field given date parsing; every
                                ' other header value is copied into its field as it is.
                                If astrRowHeaders(intIndexR).FieldName.ToUpper = "SAMPLEDATE" Then
                                    Try
                                        ' The implicit conversion handles cells that already hold
                                        ' a Date, or text that parses as a date.
                                        datSampleDate = dtbRowHeader.Rows(intIndexR).Item(intIndexF)

                                    Catch ex As Exception
                                        Try
                                            ' A numeric cell is treated as a spreadsheet serial
                                            ' day number and converted with FromOADate.
                                            datSampleDate = Date.FromOADate(dtbRowHeader.Rows(intIndexR).Item(intIndexF))
                                        Catch ex2 As Exception
                                            ' If both conversions fail, SampleDate falls back to
                                            ' the midnight literal instead of leaving the field
                                            ' empty.
                                            datSampleDate = #12:00:00 AM#
                                        End Try
                                    Finally
                                        ' The Finally assigns whichever value was produced, so a
                                        ' non-empty SampleDate header cell always sets the field.
                                        drow(astrRowHeaders(intIndexR).FieldName) = datSampleDate
                                    End Try
                                Else
                                    drow(astrRowHeaders(intIndexR).FieldName) = dtbRowHeader.Rows(intIndexR).Item(intIndexF)
                                End If
                            End If
                        End If

                    Next intIndexR

                    drow("TextResult") = strFieldLabelResultValue
                    ' Every text box below follows the same rule: it is applied only when it is
                    ' non-empty and not "null" in any case. When it is applied, it overwrites any
                    ' value the grid or headers put in that field. When it is skipped, the grid
                    ' value, or DBNull, stays.
                    If Not Len(txt01SampleLocation.Text) = 0 And Not txt01SampleLocation.Text.ToLower = "null" Then
                        drow("SampleLocation") = txt01SampleLocation.Text
                    End If

                    If Not Len(txt02SampleDate.Text) = 0 And Not txt02SampleDate.Text.ToLower = "null" Then
                        Try
                            ' Date boxes are guarded by IsDate and numeric boxes by IsNumeric.
                            ' Text that fails the guard is skipped silently, and the field keeps
                            ' its earlier value.
                            If IsDate(txt02SampleDate.Text) Then
                                drow("SampleDate") = CDate(txt02SampleDate.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt03SampledBy.Text) = 0 And Not txt03SampledBy.Text.ToLower = "null" Then
                        drow("SampledBy") = txt03SampledBy.Text
                    End If
                    If Not Len(txt04FieldSampleID.Text) = 0 And Not txt04FieldSampleID.Text.ToLower = "null" Then
                        drow("FieldSampleID") = txt04FieldSampleID.Text
                    End If
                    If Not Len(txt05SampBegDepth.Text) = 0 And Not txt05SampBegDepth.Text.ToLower = "null" Then
                        Try
                            If IsNumeric(txt05SampBegDepth.Text) Then
                                drow("SampBegDepth") = CDbl(txt05SampBegDepth.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt06SampEndDepth.Text) = 0 And Not txt06SampEndDepth.Text.ToLower = "null" Then
                        Try
                            If IsNumeric(txt06SampEndDepth.Text) Then
                                drow("SampEndDepth") = CDbl(txt06SampEndDepth.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt07Parameter.Text) = 0 And Not txt07Parameter.Text.ToLower = "null" Then
                        drow("Parameter") = txt07Parameter.Text
                    End If
                    If Not Len(txt08CAS.Text) = 0 And Not txt08CAS.Text.ToLower = "null" Then
                        drow("CAS") = txt08CAS.Text
                    End If
                    If Not Len(txt09Medium.Text) = 0 And Not txt09Medium.Text.ToLower = "null" Then
                        drow("Medium") = txt09Medium.Text
                    End If
                    If Not Len(txt10Units.Text) = 0 And Not txt10Units.Text.ToLower = "null" Then
                        drow("Units") = txt10Units.Text
                    End If
                    If Not Len(txt11TextResult.Text) = 0 And Not txt11TextResult.Text.ToLower = "null" Then
                        ' This overwrites only the stored field. strFieldLabelResultValue still
                        ' holds the cell text, and the Numeric(TextResult) options below read that
                        ' variable.
                        drow("TextResult") = txt11TextResult.Text
                    End If

                    If Not Len(txt12NumericResult.Text) = 0 And Not txt12NumericResult.Text.ToLower = "null" Then
                        Try

                            ' The keyword Numeric(TextResult), in any case, means the number is
                            ' taken from this cell's text, including the appended qualifier in
                            ' double-column mode, rather than from the box.
                            If txt12NumericResult.Text.ToUpper = "Numeric(TextResult)".ToUpper Then
                                strNumericResultValue = ""
                                ' The value is read from strNumericResultValue only when the call
                                ' returns True. If that value then fails CDbl, the Catch leaves
                                ' NumericResult unset for this row.
                                If ExtractNumericalValueFromTextString(strFieldLabelResultValue, strNumericResultValue) Then
                                    'This can also be a string of the columnHeader, Row Header or free format Text
                                    drow("NumericResult") = CDbl(strNumericResultValue)
                                End If
                            Else
                                ' Any other box content is treated as a literal number that is
                                ' repeated on every row.
                                If IsNumeric(txt12NumericResult.Text) Then
                                    drow("NumericResult") = CDbl(txt12NumericResult.Text)
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    If Not Len(txt13GraphicResult.Text) = 0 And Not txt13GraphicResult.Text.ToLower = "null" Then
                        Try

                            ' Same rule as NumericResult: either a number extracted from the cell
                            ' text, or a constant number.
                            If txt13GraphicResult.Text.ToUpper = "Numeric(TextResult)".ToUpper Then
                                strNumericResultValue = ""
                                If ExtractNumericalValueFromTextString(strFieldLabelResultValue, strNumericResultValue) Then
                                    'This can also be a string of the columnHeader, Row Header or free format Text
                                    drow("GraphicResult") = CDbl(strNumericResultValue)
                                End If
                            Else
                                If IsNumeric(txt13GraphicResult.Text) Then
                                    drow("GraphicResult") = CDbl(txt13GraphicResult.Text)
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    If Not Len(txt14Qualifier.Text) = 0 And Not txt14Qualifier.Text.ToLower = "null" Then
                        ' A non-empty box overwrites the qualifier taken from the neighbouring
                        ' column in double-column mode.
                        drow("Qualifier") = txt14Qualifier.Text
                    End If
                    If Not Len(txt15Modifier.Text) = 0 And Not txt15Modifier.Text.ToLower = "null" Then
                        drow("Modifier") = txt15Modifier.Text
                    End If
                    If Not Len(txt16DetectionLimit.Text) = 0 And Not txt16DetectionLimit.Text.ToLower = "null" Then
                        Try
                            If IsNumeric(txt16DetectionLimit.Text) Then
                                drow("DetectionLimit") = CDbl(txt16DetectionLimit.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt17PQL.Text) = 0 And Not txt17PQL.Text.ToLower = "null" Then
                        Try
                            If IsNumeric(txt17PQL.Text) Then
                                drow("PQL") = CDbl(txt17PQL.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt18RDL.Text) = 0 And Not txt18RDL.Text.ToLower = "null" Then
                        Try
                            If IsNumeric(txt18RDL.Text) Then
                                drow("RDL") = CDbl(txt18RDL.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt19Laboratory.Text) = 0 And Not txt19Laboratory.Text.ToLower = "null" Then
                        drow("Laboratory") = txt19Laboratory.Text
                    End If
                    If Not Len(txt20LabSampID.Text) = 0 And Not txt20LabSampID.Text.ToLower = "null" Then
                        drow("LabSampID") = txt20LabSampID.Text
                    End If
                    If Not Len(txt21ReceivedDate.Text) = 0 And Not txt21ReceivedDate.Text.ToLower = "null" Then
                        Try
                            If IsDate(txt21ReceivedDate.Text) Then
                                drow("ReceivedDate") = CDate(txt21ReceivedDate.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt22PercentageMoisture.Text) = 0 And Not txt22PercentageMoisture.Text.ToLower = "null" Then
                        Try
                            If IsNumeric(txt22PercentageMoisture.Text) Then
                                drow("PercentageMoisture") = CDbl(txt22PercentageMoisture.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt23PrepType.Text) = 0 And Not txt23PrepType.Text.ToLower = "null" Then
                        drow("PrepType") = txt23PrepType.Text
                    End If
                    If Not Len(txt24ExtractedDate.Text) = 0 And Not txt24ExtractedDate.Text.ToLower = "null" Then
                        Try
                            If IsDate(txt24ExtractedDate.Text) Then
                                drow("ExtractedDate") = CDate(txt24ExtractedDate.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt25AnalysisDate.Text) = 0 And Not txt25AnalysisDate.Text.ToLower = "null" Then
                        Try
                            If IsDate(txt25AnalysisDate.Text) Then
                                drow("AnalysisDate") = CDate(txt25AnalysisDate.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt26SDG.Text) = 0 And Not txt26SDG.Text.ToLower = "null" Then
                        drow("SDG") = txt26SDG.Text
                    End If
                    If Not Len(txt27LotID.Text) = 0 And Not txt27LotID.Text.ToLower = "null" Then
                        drow("LotID") = txt27LotID.Text
                    End If
                    If Not Len(txt28BatchID.Text) = 0 And Not txt28BatchID.Text.ToLower = "null" Then
                        drow("BatchID") = txt28BatchID.Text
                    End If
                    If Not Len(txt29AnalysisType.Text) = 0 And Not txt29AnalysisType.Text.ToLower = "null" Then
                        drow("AnalysisType") = txt29AnalysisType.Text
                    End If
                    If Not Len(txt30Method.Text) = 0 And Not txt30Method.Text.ToLower = "null" Then
                        drow("Method") = txt30Method.Text
                    End If
                    If Not Len(txt31DilFactor.Text) = 0 And Not txt31DilFactor.Text.ToLower = "null" Then
                        Try
                            If IsNumeric(txt31DilFactor.Text) Then
                                drow("DilFactor") = CDbl(txt31DilFactor.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt32Instrument.Text) = 0 And Not txt32Instrument.Text.ToLower = "null" Then
                        drow("Instrument") = txt32Instrument.Text
                    End If
                    If Not Len(txt33ReportableResult.Text) = 0 And Not txt33ReportableResult.Text.ToLower = "null" Then
                        drow("ReportableResult") = txt33ReportableResult.Text
                    End If
                    If Not Len(txt34ResultError.Text) = 0 And Not txt34ResultError.Text.ToLower = "null" Then
                        drow("ResultError") = txt34ResultError.Text
                    End If
                    If Not Len(txt35QCSpikeAdded.Text) = 0 And Not txt35QCSpikeAdded.Text.ToLower = "null" Then
                        drow("QCSpikeAdded") = txt35QCSpikeAdded.Text
                    End If
                    If Not Len(txt36QCSpikeRemoved.Text) = 0 And Not txt36QCSpikeRemoved.Text.ToLower = "null" Then
                        drow("QCSpikeRemoved") = txt36QCSpikeRemoved.Text
                    End If
                    If Not Len(txt37QCSpikeRecovered.Text) = 0 And Not txt37QCSpikeRecovered.Text.ToLower = "null" Then
                        drow("QCSpikeRecovered") = txt37QCSpikeRecovered.Text
                    End If
                    If Not Len(txt38TotalOrDissolved.Text) = 0 And Not txt38TotalOrDissolved.Text.ToLower = "null" Then
                        Try
                            ' CBool accepts text such as True or False, or numeric text. Anything
                            ' else throws, and the field is left unset.
                            drow("TotalOrDissolved") = CBool(txt38TotalOrDissolved.Text)
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt39OriginalUnits.Text) = 0 And Not txt39OriginalUnits.Text.ToLower = "null" Then
                        drow("OriginalUnits") = txt39OriginalUnits.Text
                    End If
                    If Not Len(txt40ValidationDate.Text) = 0 And Not txt40ValidationDate.Text.ToLower = "null" Then
                        Try
                            If IsDate(txt40ValidationDate.Text) Then
                                drow("ValidationDate") = CDate(txt40ValidationDate.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt41ValidatedBy.Text) = 0 And Not txt41ValidatedBy.Text.ToLower = "null" Then
                        drow("ValidatedBy") = txt41ValidatedBy.Text
                    End If
                    If Not Len(txt42PreValidationFlag.Text) = 0 And Not txt42PreValidationFlag.Text.ToLower = "null" Then
                        drow("PreValidationFlag") = txt42PreValidationFlag.Text
                    End If
                    If Not Len(txt43PreValidationResult.Text) = 0 And Not txt43PreValidationResult.Text.ToLower = "null" Then
                        drow("PreValidationResult") = txt43PreValidationResult.Text
                    End If
                    If Not Len(txt44Comment.Text) = 0 And Not txt44Comment.Text.ToLower = "null" Then
                        drow("Comment") = txt44Comment.Text
                    End If
                    If Not Len(txt45Source.Text) = 0 And Not txt45Source.Text.ToLower = "null" Then

                        ' The placeholder $SourceFileName is replaced by strFilePath, so each row
                        ' records the spreadsheet it came from. Any other text is stored as typed.
                        If txt45Source.Text = "" Or txt45Source.Text = "$SourceFileName" Then


                            drow("Source") = strFilePath
                        Else
                            drow("Source") = txt45Source.Text
                        End If
                    End If
                    If Not Len(txt46CustomDate.Text) = 0 And Not txt46CustomDate.Text.ToLower = "null" Then
                        Try
                            If IsDate(txt46CustomDate.Text) Then
                                drow("CustomDate") = CDate(txt46CustomDate.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt47CustomText1.Text) = 0 And Not txt47CustomText1.Text.ToLower = "null" Then
                        drow("CustomText1") = txt47CustomText1.Text
                    End If
                    ' The second custom text field has its own box, checked the same way as
                    ' CustomText1.
                    If Not Len(txt47CustomText2.Text) = 0 And Not txt47CustomText2.Text.ToLower = "null" Then
                        drow("CustomText2") = txt47CustomText2.Text
                    End If
                    If Not Len(txt48CustomNumber1.Text) = 0 And Not txt48CustomNumber1.Text.ToLower = "null" Then
                        Try
                            If IsNumeric(txt48CustomNumber1.Text) Then
                                drow("CustomNumber1") = CDbl(txt48CustomNumber1.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt48CustomNumber2.Text) = 0 And Not txt48CustomNumber2.Text.ToLower = "null" Then
                        Try
                            If IsNumeric(txt48CustomNumber2.Text) Then
                                drow("CustomNumber2") = CDbl(txt48CustomNumber2.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If Not Len(txt49CustomFlag.Text) = 0 And Not txt49CustomFlag.Text.ToLower = "null" Then
                        drow("CustomFlag") = txt49CustomFlag.Text
                    End If
                    ' LogDateTime is the one date box with a fallback: if the conversion throws,
                    ' the current time is stored instead.
                    If Not Len(txt50LogDateTime.Text) = 0 And Not txt50LogDateTime.Text.ToLower = "null" Then
                        Try
                            If IsDate(txt50LogDateTime.Text) Then
                                drow("LogDateTime") = CDate(txt50LogDateTime.Text)
                            End If
                        Catch ex As Exception
                            ' This runs only when an exception occurs. A value that merely fails
                            ' IsDate leaves the field unset.
                            drow("LogDateTime") = Now()
                        End Try
                    End If
                    If Not Len(txt51ReportDate.Text) = 0 And Not txt51ReportDate.Text.ToLower = "null" Then
                        Try
                            If IsDate(txt51ReportDate.Text) Then
                                drow("ReportDate") = CDate(txt51ReportDate.Text)
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    ' Only rows that reach this line are marked Added and are therefore inserted
                    ' by da.Update.
                    dt.Rows.Add(drow)

' The target of the double-column skip. It sits after the Add so that a skipped qualifier column
' contributes no row.
NextColumnIndex:
                Next

            Next
            ' All rows from every cell are inserted in one call, using the command builder's
            ' INSERT. If an exception is thrown earlier in the loops, this line is never reached
            ' and no rows are written.
            da.Update(dt)

            dc.Close()

            ' True is set only after the Update and Close succeed.
            AppendCrossTabExcelFile = True

        Catch ex As Exception
            ' The text always says the file could not be opened, even when the failure came from a
            ' missing field, a header index or the Update. Err.Description carries the actual
            ' exception message.
            MessageBox.Show("Unable to open the database file." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Closing an OleDbConnection that never opened, or is already closed, does not throw,
            ' so this is also reached when dc.Open failed.
            dc.Close()
            ' Callers see False with no rows saved from this call, unless the failure came from
            ' da.Update itself.
            AppendCrossTabExcelFile = False
        End Try

    End Function

End Class

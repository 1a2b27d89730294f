' Checks whether the cross-tab setup now shown on the form still matches a setup saved earlier as
' XML, and marks each control that differs with the form's ErrorProvider. The saved file is read
' into a DataSet and its FieldsValidValueList table is walked row by row. Each row's FieldName
' picks the kind of check: Row and Column entries are matched by position against lstRow and
' lstColumn, PivotData against chkDoubleColumns, and OtherOptions entries against one text box
' chosen by FieldValidValue. Two flags gather the outcome for each group, and after the loop each
' flag raises a summary marker on a tab label. Because of Option Compare Text, every string = and
' <> in this file ignores case, and any exception stops the check quietly while keeping the
' markers already set.
Option Compare Text

Imports System.Xml

Partial Public Class frmActionCrossTabRange
    Inherits System.Windows.Forms.Form

#Region " Methods "
#Region " CompareToLastSetup "
    ''' <summary>
    ''' Expects the lists, the check box and the text boxes to hold the current setup already, and
    ''' strGivenPath to name a saved setup file. It only sets ErrorProvider messages and returns
    ''' nothing, so a caller cannot tell from a result whether a difference was found.
    ''' </summary>
    Private Sub CompareToLastSetup(ByVal strGivenPath As String)
        ' The outer Try wraps the whole body. A missing file, malformed XML, a missing table or
        ' column, or a failed value conversion all end in the empty Catch below, which leaves
        ' earlier markers in place and later rows unchecked.
        Try
            ' to compare with last setup
            ' create a temporary data set to save configure file
            Dim tmpDataSet As Data.DataSet
            ' Holds the current row of FieldsValidValueList while its columns are copied into the
            ' value-list object.
            Dim tmpDataRow As Data.DataRow
            Dim tmpDataTable As Data.DataTable
            tmpDataSet = New Data.DataSet
            tmpDataTable = New Data.DataTable
            Dim tmpXMLTextReader As XmlTextReader
            ' The reader is passed to ReadXml below instead of being read here, and it is closed
            ' in the Finally block whether or not reading succeeds.
            tmpXMLTextReader = New XmlTextReader(strGivenPath)
            ' With no resolver, external references in the file, such as a DTD or external
            ' entities, are not fetched while reading.
            tmpXMLTextReader.XmlResolver = Nothing
            tmpDataSet.Clear()
            ' read definition xml into dataset
            Try
                ' The DataSet has no schema, so ReadXml infers one from the file. Each repeated
                ' element becomes a table named after it, and its child elements become columns
                ' holding their text.
                tmpDataSet.ReadXml(tmpXMLTextReader)
                ' select table FieldsValidValueList into datatable
                tmpDataTable = tmpDataSet.Tables("FieldsValidValueList")
            Finally
                ' Closing in Finally frees the file even when ReadXml throws; the exception still
                ' goes on to the outer Catch.
                tmpXMLTextReader.Close()
            End Try
            ' First check the data table has any rows
            If tmpDataTable.Rows.Count = 0 Then
                ' An empty table means nothing was saved, so nothing is marked. If the file had no
                ' FieldsValidValueList element at all, the table lookup yields Nothing and the
                ' Count check above throws, which the outer Catch turns into the same silent
                ' return.
                Exit Sub
            End If
            ' Set field errors 
            Dim bolDifferent As Boolean = False
            ' There are separate flags because the summaries go to two tabs: bolDifferent covers
            ' Row, Column and PivotData, and bolAutoPilotDifferent covers the OtherOptions text
            ' boxes.
            Dim bolAutoPilotDifferent As Boolean = False
            ' Positional cursors into lstRow and lstColumn: the n-th Row entry in the file is
            ' compared with item n of lstRow. After the first mismatch a cursor is parked at 999,
            ' and the increment turns that into 1000, so every later entry of that kind also
            ' counts as a mismatch.
            Dim lngExistRow As Integer = 0
            Dim lngExistColumn As Integer = 0
            ' start to get each row
            Dim lngRow As Integer
            Dim tmpValidValueList As EltaTix.clsValidValueList
            ' Rows are taken in file order. That order matters for Row and Column entries, which
            ' are paired with list items by position; the PivotData and OtherOptions checks do not
            ' depend on order.
            For lngRow = 0 To tmpDataTable.Rows.Count - 1
                tmpDataRow = tmpDataTable.Rows(lngRow)
                ' A fresh object is built for each row, so no value from the previous row carries
                ' over; the assignments below then overwrite the properties they name.
                tmpValidValueList = New EltaTix.clsValidValueList("CrossTabHeader", "", "", "Position", "FieldName", False)
                ' Indexing a DataRow by a column name the inferred table lacks throws, so a saved
                ' file without any one of these six columns ends the comparison through the outer
                ' Catch.
                tmpValidValueList.FieldTableName = tmpDataRow("FieldTableName")
                tmpValidValueList.FieldName = tmpDataRow("FieldName")
                tmpValidValueList.FieldDataFormat = tmpDataRow("FieldDataFormat")
                tmpValidValueList.FieldValidValue = tmpDataRow("FieldValidValue")
                tmpValidValueList.FieldDescription = tmpDataRow("FieldDescription")
                ' FieldFlag is read only by the PivotData check. FieldValidValue and
                ' FieldDescription drive the OtherOptions checks, and FieldDescription also
                ' carries the item text for Row and Column entries.
                tmpValidValueList.FieldFlag = tmpDataRow("FieldFlag")
                ' start to compare value
                If tmpValidValueList.FieldName = "Row" Then
                  ' The bounds test must come before Items(lngExistRow). That way a file with more
                  ' Row entries than the list has items is treated as a difference instead of
                  ' raising an out-of-range error. List items past the last saved Row entry are
                  ' counted as a difference after the loop.
                  If lngExistRow > 999 OrElse lngExistRow >= lstRow.Items.Count OrElse lstRow.Items(lngExistRow).ToString.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                    ' The item is not in list
                    lngExistRow = 999
                    ' SetError replaces any message already on lstRow, so several mismatches still
                    ' show one marker with this text.
                    Me.ErrorProvider1.SetError(Me.lstRow, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                    ' bolDifferent only ever goes from False to True, so a later matching entry
                    ' cannot undo an earlier mismatch.
                    bolDifferent = True
                  End If
                  ' Worked example with lstRow holding A, B, C. Saved entries A, B leave the
                  ' cursor at 2, and the check after the loop finds 2 < 3, meaning an item was
                  ' added since. Saved entries A, X, C hit X at index 1, park the cursor at 999
                  ' and step it to 1000; C then fails the > 999 test, so both a changed entry and
                  ' an extra entry set bolDifferent.
                  lngExistRow = lngExistRow + 1
                End If
                ' Column entries use their own cursor, so Row and Column entries may be
                ' interleaved in the file without shifting each other's positions.
                If tmpValidValueList.FieldName = "Column" Then
                  ' This is the same three-part test as for Row, in the same order, so the bounds
                  ' checks run before lstColumn.Items is indexed.
                  If lngExistColumn > 999 OrElse lngExistColumn >= lstColumn.Items.Count OrElse lstColumn.Items(lngExistColumn).ToString.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                    ' The item is not in list
                    lngExistColumn = 999
                    Me.ErrorProvider1.SetError(Me.lstColumn, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                    bolDifferent = True
                  End If
                  ' After a mismatch this moves 999 to 1000, which keeps the cursor past the > 999
                  ' limit for the rest of the loop and keeps the end-of-list test below from
                  ' firing again for a list of under 1000 items.
                  lngExistColumn = lngExistColumn + 1
                End If

                If tmpValidValueList.FieldName = "PivotData" Then
                  ' Every PivotData row is checked against the single check box, so if the file
                  ' holds several, any one that disagrees is enough to flag it.
                  If Me.chkDoubleColumns.Checked <> tmpValidValueList.FieldFlag Then
                    ' This marker counts toward the first tab's summary, not toward the text-box
                    ' group.
                    Me.ErrorProvider1.SetError(Me.chkDoubleColumns, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                    bolDifferent = True
                  End If
                End If

                ' For OtherOptions rows, FieldValidValue names the setting and FieldDescription
                ' holds its saved text. The key tests below are independent Ifs with distinct
                ' keys, so at most one box is compared per row. A key that matches none is skipped
                ' without a marker, and a box whose key is absent from the file is never checked.
                If tmpValidValueList.FieldName = "OtherOptions" Then
                  ' run for the other value lists
                  If tmpValidValueList.FieldValidValue = "SampleLocation" Then
                    ' Both sides are upper-cased, which under Option Compare Text changes nothing
                    ' but keeps the test case-blind by itself. An empty saved value matches only
                    ' an empty box.
                    If Me.txt01SampleLocation.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt01SampleLocation, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  ' The key test is also case-blind under Option Compare Text, so a file that
                  ' writes sampledate still reaches this box.
                  If tmpValidValueList.FieldValidValue = "SampleDate" Then
                    ' Dates are compared as text, not parsed, so the same date written two
                    ' different ways counts as a change.
                    If Me.txt02SampleDate.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt02SampleDate, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "SampledBy" Then
                    If Me.txt03SampledBy.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt03SampledBy, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "FieldSampleID" Then
                    If Me.txt04FieldSampleID.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt04FieldSampleID, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "SampBegDepth" Then
                    ' Numbers are compared as text too: a saved 5 against a box showing 5.0 is
                    ' flagged.
                    If Me.txt05SampBegDepth.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt05SampBegDepth, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "SampEndDepth" Then
                    If Me.txt06SampEndDepth.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt06SampEndDepth, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Parameter" Then
                    If Me.txt07Parameter.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt07Parameter, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "CAS" Then
                    If Me.txt08CAS.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt08CAS, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Medium" Then
                    If Me.txt09Medium.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt09Medium, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Units" Then
                    If Me.txt10Units.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt10Units, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "TextResult" Then
                    If Me.txt11TextResult.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt11TextResult, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "NumericResult" Then
                    If Me.txt12NumericResult.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt12NumericResult, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "GraphicResult" Then
                    If Me.txt13GraphicResult.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt13GraphicResult, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Qualifier" Then
                    If Me.txt14Qualifier.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt14Qualifier, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Modifier" Then
                    If Me.txt15Modifier.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt15Modifier, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "DetectionLimit" Then
                    If Me.txt16DetectionLimit.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt16DetectionLimit, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "PQL" Then
                    If Me.txt17PQL.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt17PQL, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "RDL" Then
                    If Me.txt18RDL.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt18RDL, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Laboratory" Then
                    If Me.txt19Laboratory.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt19Laboratory, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "LabSampID" Then
                    If Me.txt20LabSampID.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt20LabSampID, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "ReceivedDate" Then
                    If Me.txt21ReceivedDate.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt21ReceivedDate, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "PercentageMoisture" Then
                    If Me.txt22PercentageMoisture.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt22PercentageMoisture, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "PrepType" Then
                    If Me.txt23PrepType.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt23PrepType, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "ExtractedDate" Then
                    If Me.txt24ExtractedDate.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt24ExtractedDate, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "AnalysisDate" Then
                    If Me.txt25AnalysisDate.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt25AnalysisDate, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "SDG" Then
                    If Me.txt26SDG.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt26SDG, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "LotID" Then
                    If Me.txt27LotID.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt27LotID, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "BatchID" Then
                    If Me.txt28BatchID.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt28BatchID, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "AnalysisType" Then
                    If Me.txt29AnalysisType.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt29AnalysisType, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Method" Then
                    If Me.txt30Method.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt30Method, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "DilFactor" Then
                    If Me.txt31DilFactor.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt31DilFactor, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Instrument" Then
                    If Me.txt32Instrument.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt32Instrument, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "ReportableResult" Then
                    If Me.txt33ReportableResult.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt33ReportableResult, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "ResultError" Then
                    If Me.txt34ResultError.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt34ResultError, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "QCSpikeAdded" Then
                    If Me.txt35QCSpikeAdded.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt35QCSpikeAdded, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "QCSpikeRemoved" Then
                    If Me.txt36QCSpikeRemoved.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt36QCSpikeRemoved, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "QCSpikeRecovered" Then
                    If Me.txt37QCSpikeRecovered.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt37QCSpikeRecovered, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "TotalOrDissolved" Then
                    If Me.txt38TotalOrDissolved.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt38TotalOrDissolved, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "OriginalUnits" Then
                    If Me.txt39OriginalUnits.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt39OriginalUnits, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "ValidationDate" Then
                    If Me.txt40ValidationDate.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt40ValidationDate, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "ValidatedBy" Then
                    If Me.txt41ValidatedBy.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt41ValidatedBy, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "PreValidationFlag" Then
                    If Me.txt42PreValidationFlag.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt42PreValidationFlag, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "PreValidationResult" Then
                    If Me.txt43PreValidationResult.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt43PreValidationResult, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Comment" Then
                    If Me.txt44Comment.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt44Comment, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "Source" Then
                    If Me.txt45Source.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt45Source, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "CustomDate" Then
                    If Me.txt46CustomDate.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt46CustomDate, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "CustomText1" Then
                    ' CustomText1 and CustomText2 are checked against two different boxes that
                    ' share the 47 in their names. The key must match in full, so one never stands
                    ' in for the other.
                    If Me.txt47CustomText1.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt47CustomText1, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "CustomText2" Then
                    If Me.txt47CustomText2.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt47CustomText2, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "CustomNumber1" Then
                    ' The same holds for CustomNumber1 and CustomNumber2, which map to the two
                    ' boxes numbered 48.
                    If Me.txt48CustomNumber1.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt48CustomNumber1, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "CustomNumber2" Then
                    If Me.txt48CustomNumber2.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt48CustomNumber2, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "CustomFlag" Then
                    If Me.txt49CustomFlag.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt49CustomFlag, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "LogDateTime" Then
                    If Me.txt50LogDateTime.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt50LogDateTime, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                  If tmpValidValueList.FieldValidValue = "ReportDate" Then
                    If Me.txt51ReportDate.Text.ToUpper <> tmpValidValueList.FieldDescription.ToUpper Then
                      Me.ErrorProvider1.SetError(Me.txt51ReportDate, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
                      bolAutoPilotDifferent = True
                    End If
                  End If
                End If
            Next            ' end of compare all lines of definition
            ' Catches list items the file never reached. The cursor equals the number of Row
            ' entries matched in order, so a value below lstRow.Items.Count means the list has
            ' grown since the setup was saved. Once the cursor is parked at 1000, the test stays
            ' false for any shorter list, which does no harm because bolDifferent is already set.
            If lngExistRow < lstRow.Items.Count Then
              Me.ErrorProvider1.SetError(Me.lstRow, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
              bolDifferent = True
            End If
            ' The same end-of-list test for lstColumn, using its own cursor.
            If lngExistColumn < lstColumn.Items.Count Then
              Me.ErrorProvider1.SetError(Me.lstColumn, "The setup is changed when you used Autopilot last time, you may need to modify it this time too")
              bolDifferent = True
            End If
            ' A single summary marker goes on lblErrorTab1 when any Row, Column or PivotData check
            ' failed; it is set once, however many controls differ.
            If bolDifferent = True Then
              Me.ErrorProvider1.SetError(Me.lblErrorTab1, "You may want to change some of the setups here.")
            End If
            ' Likewise, lblErrorTab2 is marked for the text-box group. The two summaries are
            ' independent, so either label, both or neither may be marked.
            If bolAutoPilotDifferent = True Then
              Me.ErrorProvider1.SetError(Me.lblErrorTab2, "You may want to change some of the setups here.")
            End If
        Catch ex As Exception
            ' do nothing as it is not important
        End Try
    End Sub
#End Region
#End Region

End Class

Option Compare Text

Imports EltaTix

Partial Public Class frmActionCrossTabRange
    Inherits System.Windows.Forms.Form

    Private Const MS_K_STR_BACKSLASH As String = "\"

    ''' <summary>
    ''' Puts a header setup read into aValidValueList back on the form; the reverse of ScanSetup:
    ''' "Row", "Column" and "RestFields" entries fill their lists in position order, "PivotData"
    ''' sets the double-column check box and each "OtherOptions" entry its preset text box.
    ''' </summary>
    Private Sub ApplySetup()
        Try
            ' The three lists are emptied so that a second call does not append to earlier items.
            ' The check box and text boxes are not reset, so any field with no entry in
            ' aValidValueList keeps whatever it showed before.
            lstRow.Items.Clear()
            lstColumn.Items.Clear()
            lstFieldsAll.Items.Clear()
            ' Items are added in the order of aValidValueList. CompareToLastSetup matches the n-th
            ' saved Row or Column entry with the n-th list item, so this order decides whether a
            ' later comparison matches. A repeated Row entry is added twice. A repeated
            ' OtherOptions entry overwrites its box, so the last one wins.
            For Each objItem As clsValidValueList In aValidValueList
                ' Option Compare Text makes these Select Case tests ignore case, so "row" also
                ' fills lstRow. A FieldName that matches no case is skipped without any message.
                Select Case objItem.FieldName
                    Case "Row" : lstRow.Items.Add(objItem.FieldDescription)
                    Case "Column" : lstColumn.Items.Add(objItem.FieldDescription)
                    Case "RestFields" : lstFieldsAll.Items.Add(objItem.FieldDescription)
                    ' The FieldFlag value is assigned straight to Checked, so it must convert to
                    ' Boolean. If it does not, the exception goes to the Catch and the remaining
                    ' entries are not applied.
                    Case "PivotData" : chkDoubleColumns.Checked = objItem.FieldFlag
                    Case "OtherOptions"
                        ' FieldValidValue names the target text box and FieldDescription supplies
                        ' its text. A name that matches none of these cases leaves every box
                        ' unchanged.
                        Select Case objItem.FieldValidValue
                            Case "SampleLocation" : txt01SampleLocation.Text = objItem.FieldDescription
                            Case "SampleDate" : txt02SampleDate.Text = objItem.FieldDescription
                            Case "SampledBy" : txt03SampledBy.Text = objItem.FieldDescription
                            Case "FieldSampleID" : txt04FieldSampleID.Text = objItem.FieldDescription
                            Case "SampBegDepth" : txt05SampBegDepth.Text = objItem.FieldDescription
                            Case "SampEndDepth" : txt06SampEndDepth.Text = objItem.FieldDescription
                            Case "Parameter" : txt07Parameter.Text = objItem.FieldDescription
                            Case "CAS" : txt08CAS.Text = objItem.FieldDescription
                            Case "Medium" : txt09Medium.Text = objItem.FieldDescription
                            Case "Units" : txt10Units.Text = objItem.FieldDescription
                            Case "TextResult" : txt11TextResult.Text = objItem.FieldDescription
                            Case "NumericResult" : txt12NumericResult.Text = objItem.FieldDescription
                            Case "GraphicResult" : txt13GraphicResult.Text = objItem.FieldDescription
                            Case "Qualifier" : txt14Qualifier.Text = objItem.FieldDescription
                            Case "Modifier" : txt15Modifier.Text = objItem.FieldDescription
                            Case "DetectionLimit" : txt16DetectionLimit.Text = objItem.FieldDescription
                            Case "PQL" : txt17PQL.Text = objItem.FieldDescription
                            Case "RDL" : txt18RDL.Text = objItem.FieldDescription
                            Case "Laboratory" : txt19Laboratory.Text = objItem.FieldDescription
                            Case "LabSampID" : txt20LabSampID.Text = objItem.FieldDescription
                            Case "ReceivedDate" : txt21ReceivedDate.Text = objItem.FieldDescription
                            Case "PercentageMoisture" : txt22PercentageMoisture.Text = objItem.FieldDescription
                            Case "PrepType" : txt23PrepType.Text = objItem.FieldDescription
                            Case "ExtractedDate" : txt24ExtractedDate.Text = objItem.FieldDescription
                            Case "AnalysisDate" : txt25AnalysisDate.Text = objItem.FieldDescription
                            Case "SDG" : txt26SDG.Text = objItem.FieldDescription
                            Case "LotID" : txt27LotID.Text = objItem.FieldDescription
                            Case "BatchID" : txt28BatchID.Text = objItem.FieldDescription
                            Case "AnalysisType" : txt29AnalysisType.Text = objItem.FieldDescription
                            Case "Method" : txt30Method.Text = objItem.FieldDescription
                            Case "DilFactor" : txt31DilFactor.Text = objItem.FieldDescription
                            Case "Instrument" : txt32Instrument.Text = objItem.FieldDescription
                            Case "ReportableResult" : txt33ReportableResult.Text = objItem.FieldDescription
                            Case "ResultError" : txt34ResultError.Text = objItem.FieldDescription
                            Case "QCSpikeAdded" : txt35QCSpikeAdded.Text = objItem.FieldDescription
                            Case "QCSpikeRemoved" : txt36QCSpikeRemoved.Text = objItem.FieldDescription
                            Case "QCSpikeRecovered" : txt37QCSpikeRecovered.Text = objItem.FieldDescription
                            Case "TotalOrDissolved" : txt38TotalOrDissolved.Text = objItem.FieldDescription
                            Case "OriginalUnits" : txt39OriginalUnits.Text = objItem.FieldDescription
                            Case "ValidationDate" : txt40ValidationDate.Text = objItem.FieldDescription
                            Case "ValidatedBy" : txt41ValidatedBy.Text = objItem.FieldDescription
                            Case "PreValidationFlag" : txt42PreValidationFlag.Text = objItem.FieldDescription
                            Case "PreValidationResult" : txt43PreValidationResult.Text = objItem.FieldDescription
                            Case "Comment" : txt44Comment.Text = objItem.FieldDescription
                            Case "Source" : txt45Source.Text = objItem.FieldDescription
                            Case "CustomDate" : txt46CustomDate.Text = objItem.FieldDescription
                            Case "CustomText1" : txt47CustomText1.Text = objItem.FieldDescription
                            ' CustomText1 and CustomText2 fill two separate boxes that both use
                            ' the 47 prefix. The CustomNumber pair does the same with 48, so the
                            ' numeric prefixes are not unique per field.
                            Case "CustomText2" : txt47CustomText2.Text = objItem.FieldDescription
                            Case "CustomNumber1" : txt48CustomNumber1.Text = objItem.FieldDescription
                            Case "CustomNumber2" : txt48CustomNumber2.Text = objItem.FieldDescription
                            Case "CustomFlag" : txt49CustomFlag.Text = objItem.FieldDescription
                            Case "LogDateTime" : txt50LogDateTime.Text = objItem.FieldDescription
                            Case "ReportDate" : txt51ReportDate.Text = objItem.FieldDescription
                        End Select
                End Select
            Next
        Catch ex As Exception
            ' A failure part way through the loop leaves earlier entries already applied, so the
            ' form can show a partial setup. The message box reads the number and description from
            ' the Visual Basic Err object, which is filled in when the exception is caught.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

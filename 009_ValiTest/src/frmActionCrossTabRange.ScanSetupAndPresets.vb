' Turns the cross-tab form's current state into records and keeps the form's visual cues up to
' date. ScanSetup rebuilds the shared aValidValueList from the row, column and remaining-field
' lists, the double-column check box and the preset text boxes, and WriteBackLogAsXML saves four
' colon-joined range pairs through SaveValidValueListCollection. Double-click handlers on preset
' labels and text boxes fill in fixed tokens or the current time. Changing tab recolours the field
' text boxes to show which fields are in the row or column lists. TextChanged and
' SelectedIndexChanged handlers clear any error icon on the control being edited. Option Compare
' Text makes every string "=" comparison here case-insensitive.
Option Compare Text

Imports EltaTix

Imports System.Collections
Imports System.Windows.Forms
Imports Microsoft

Partial Public Class frmActionCrossTabRange
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds aValidValueList so that it matches the form exactly. Records go in a fixed order:
    ''' row fields, column fields, remaining fields, one PivotData record, then 53 OtherOptions
    ''' presets. Each record shares the "CrossTabHeader" first argument, and its second argument
    ''' names the section it belongs to. Code that reads the list back can rely on this order and on
    ''' the section strings. Renaming a section string or a preset key here breaks that match.
    ''' </summary>
    Private Sub ScanSetup()
        ' Clearing first keeps repeated scans from adding the same fields twice. Without it, each
        ' call would append a second full copy of the setup.
        aValidValueList.Clear()

        Dim intIndex As Integer
        Dim apvValidValueList As clsValidValueList
        ' A field's position is its zero-based index in lstRow, stored as text. For example, with
        ' lstRow holding "Parameter" and "Units", the loop writes two Row records: "0"/"Parameter"
        ' and "1"/"Units". An empty list writes no Row records.
        For intIndex = 0 To lstRow.Items.Count - 1
            apvValidValueList = New clsValidValueList("CrossTabHeader", "Row", "", "Position", "FieldName", False)
            apvValidValueList.FieldValidValue = CStr(intIndex)
            apvValidValueList.FieldDescription = CStr(lstRow.Items(intIndex))
            aValidValueList.Add(apvValidValueList)
        Next
        ' Column records follow the same index-as-text rule, counted from 0 again rather than
        ' going on from the row count. A field's position is only meaningful inside its own
        ' section.
        For intIndex = 0 To lstColumn.Items.Count - 1
            apvValidValueList = New clsValidValueList("CrossTabHeader", "Column", "", "Position", "FieldName", False)
            apvValidValueList.FieldValidValue = CStr(intIndex)
            apvValidValueList.FieldDescription = CStr(lstColumn.Items(intIndex))
            aValidValueList.Add(apvValidValueList)
        Next
        ' Fields placed in neither the row nor the column list are recorded as RestFields, again
        ' with positions from 0 in lstFieldsAll order.
        For intIndex = 0 To lstFieldsAll.Items.Count - 1
            apvValidValueList = New clsValidValueList("CrossTabHeader", "RestFields", "", "Position", "FieldName", False)
            apvValidValueList.FieldValidValue = CStr(intIndex)
            apvValidValueList.FieldDescription = CStr(lstFieldsAll.Items(intIndex))
            aValidValueList.Add(apvValidValueList)
        Next
        ' Only the check box state goes into this record, through FieldFlag. No value or
        ' description is set, so the double-column choice is held as a single boolean.
        apvValidValueList = New clsValidValueList("CrossTabHeader", "PivotData", "", "", "DoubleColumn", False)
        apvValidValueList.FieldFlag = chkDoubleColumns.Checked
        aValidValueList.Add(apvValidValueList)

        ' Each preset record uses a fixed key in FieldValidValue and the text box contents, as
        ' typed, in FieldDescription. Empty text boxes still produce a record, so the preset count
        ' is the same on every scan.
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "SampleLocation"
        apvValidValueList.FieldDescription = txt01SampleLocation.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "SampleDate"
        apvValidValueList.FieldDescription = txt02SampleDate.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "SampledBy"
        apvValidValueList.FieldDescription = txt03SampledBy.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "FieldSampleID"
        apvValidValueList.FieldDescription = txt04FieldSampleID.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "SampBegDepth"
        apvValidValueList.FieldDescription = txt05SampBegDepth.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "SampEndDepth"
        apvValidValueList.FieldDescription = txt06SampEndDepth.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "Parameter"
        apvValidValueList.FieldDescription = txt07Parameter.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "CAS"
        apvValidValueList.FieldDescription = txt08CAS.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "Medium"
        apvValidValueList.FieldDescription = txt09Medium.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "Units"
        apvValidValueList.FieldDescription = txt10Units.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "TextResult"
        apvValidValueList.FieldDescription = txt11TextResult.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "NumericResult"
        apvValidValueList.FieldDescription = txt12NumericResult.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "GraphicResult"
        apvValidValueList.FieldDescription = txt13GraphicResult.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "Qualifier"
        apvValidValueList.FieldDescription = txt14Qualifier.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "Modifier"
        apvValidValueList.FieldDescription = txt15Modifier.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "DetectionLimit"
        apvValidValueList.FieldDescription = txt16DetectionLimit.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "PQL"
        apvValidValueList.FieldDescription = txt17PQL.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "RDL"
        apvValidValueList.FieldDescription = txt18RDL.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "Laboratory"
        apvValidValueList.FieldDescription = txt19Laboratory.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "LabSampID"
        apvValidValueList.FieldDescription = txt20LabSampID.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "ReceivedDate"
        apvValidValueList.FieldDescription = txt21ReceivedDate.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "PercentageMoisture"
        apvValidValueList.FieldDescription = txt22PercentageMoisture.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "PrepType"
        apvValidValueList.FieldDescription = txt23PrepType.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "ExtractedDate"
        apvValidValueList.FieldDescription = txt24ExtractedDate.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "AnalysisDate"
        apvValidValueList.FieldDescription = txt25AnalysisDate.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "SDG"
        apvValidValueList.FieldDescription = txt26SDG.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "LotID"
        apvValidValueList.FieldDescription = txt27LotID.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "BatchID"
        apvValidValueList.FieldDescription = txt28BatchID.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "AnalysisType"
        apvValidValueList.FieldDescription = txt29AnalysisType.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "Method"
        apvValidValueList.FieldDescription = txt30Method.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "DilFactor"
        apvValidValueList.FieldDescription = txt31DilFactor.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "Instrument"
        apvValidValueList.FieldDescription = txt32Instrument.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "ReportableResult"
        apvValidValueList.FieldDescription = txt33ReportableResult.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "ResultError"
        apvValidValueList.FieldDescription = txt34ResultError.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "QCSpikeAdded"
        apvValidValueList.FieldDescription = txt35QCSpikeAdded.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "QCSpikeRemoved"
        apvValidValueList.FieldDescription = txt36QCSpikeRemoved.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "QCSpikeRecovered"
        apvValidValueList.FieldDescription = txt37QCSpikeRecovered.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "TotalOrDissolved"
        apvValidValueList.FieldDescription = txt38TotalOrDissolved.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "OriginalUnits"
        apvValidValueList.FieldDescription = txt39OriginalUnits.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "ValidationDate"
        apvValidValueList.FieldDescription = txt40ValidationDate.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "ValidatedBy"
        apvValidValueList.FieldDescription = txt41ValidatedBy.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "PreValidationFlag"
        apvValidValueList.FieldDescription = txt42PreValidationFlag.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "PreValidationResult"
        apvValidValueList.FieldDescription = txt43PreValidationResult.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "Comment"
        apvValidValueList.FieldDescription = txt44Comment.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        ' Source is one of only two presets that also carry a flag. Here FieldFlag comes from
        ' blnAutoSource, which is kept on the form separately from the text.
        apvValidValueList.FieldValidValue = "Source"
        apvValidValueList.FieldDescription = txt45Source.Text
        apvValidValueList.FieldFlag = blnAutoSource
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "CustomDate"
        apvValidValueList.FieldDescription = txt46CustomDate.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "CustomText1"
        apvValidValueList.FieldDescription = txt47CustomText1.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "CustomText2"
        ' The second custom-text preset keeps its own key, "CustomText2", even though its text box
        ' shares the 47 prefix with CustomText1.
        apvValidValueList.FieldDescription = txt47CustomText2.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "CustomNumber1"
        apvValidValueList.FieldDescription = txt48CustomNumber1.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "CustomNumber2"
        ' Likewise, "CustomNumber2" reads from the second text box with the 48 prefix. Each key
        ' stays distinct, so a lookup by key finds one record.
        apvValidValueList.FieldDescription = txt48CustomNumber2.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        apvValidValueList.FieldValidValue = "CustomFlag"
        apvValidValueList.FieldDescription = txt49CustomFlag.Text
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        ' LogDateTime is the other flagged preset. blnAutoLogDateTime travels with the text, so a
        ' reader can tell the automatic setting apart from the literal text.
        apvValidValueList.FieldValidValue = "LogDateTime"
        apvValidValueList.FieldDescription = txt50LogDateTime.Text
        apvValidValueList.FieldFlag = blnAutoLogDateTime
        aValidValueList.Add(apvValidValueList)
        apvValidValueList = New clsValidValueList("CrossTabHeader", "OtherOptions", "", "PresetValue", "PresetFieldName", False)
        ' ReportDate is the last record. Adding a new preset here keeps every earlier record at
        ' the same place in the list.
        apvValidValueList.FieldValidValue = "ReportDate"
        apvValidValueList.FieldDescription = txt51ReportDate.Text
        aValidValueList.Add(apvValidValueList)

    End Sub

    ''' <summary>
    ''' Saves four range definitions for table "tData_CrossTabTable" to strGivenPath. Each pair of
    ''' text boxes is packed into one description as "first:second". It returns whatever
    ''' SaveValidValueListCollection returns, or False if building or saving throws.
    ''' </summary>
    Private Function WriteBackLogAsXML(ByVal strGivenPath As String) As Boolean
        ' A fresh local list, so the four records never mix with the shared aValidValueList that
        ' ScanSetup fills.
        Dim apvValidList As New ArrayList

        apvValidList.Clear()
        Try
            Dim uni As clsValidValueList
            uni = New clsValidValueList
            uni.FieldTableName = "tData_CrossTabTable"
            uni.FieldName = "Parameter"
            uni.FieldDataFormat = "Text"
            uni.FieldValidValue = ""
            ' Worked example: txtP1 "Lead" and txtP2 "Zinc" give the description "Lead:Zinc". An
            ' empty box still leaves the colon, for example ":Zinc", so the two halves can always
            ' be split on the first colon unless a box itself contains one.
            uni.FieldDescription = txtP1.Text & ":" & txtP2.Text
            apvValidList.Add(uni)
            uni = New clsValidValueList
            uni.FieldTableName = "tData_CrossTabTable"
            uni.FieldName = "Location"
            uni.FieldDataFormat = "Text"
            uni.FieldValidValue = ""
            ' Location uses txtL1 and txtL2 in the same "first:second" form.
            uni.FieldDescription = txtL1.Text & ":" & txtL2.Text
            apvValidList.Add(uni)
            uni = New clsValidValueList
            uni.FieldTableName = "tData_CrossTabTable"
            uni.FieldName = "SampleDate"
            uni.FieldDataFormat = "Text"
            uni.FieldValidValue = ""
            ' The SampleDate range is stored as text like the others, because FieldDataFormat is
            ' "Text" and no date parsing happens here.
            uni.FieldDescription = txtT1.Text & ":" & txtT2.Text
            apvValidList.Add(uni)
            uni = New clsValidValueList
            uni.FieldTableName = "tData_CrossTabTable"
            uni.FieldName = "TextResult"
            uni.FieldDataFormat = "Text"
            uni.FieldValidValue = ""
            ' The TextResult range is the last of the four records. The FieldName values
            ' Parameter, Location, SampleDate and TextResult are the keys the saved file carries.
            uni.FieldDescription = txtD1.Text & ":" & txtD2.Text
            apvValidList.Add(uni)

            ' The True argument and the path are passed on to SaveValidValueListCollection
            ' unchanged. The Boolean result comes straight from that call.
            WriteBackLogAsXML = SaveValidValueListCollection(apvValidList, True, strGivenPath)

        Catch exp As Exception
            ' The message box reads the VB Err object, which a caught .NET exception also fills
            ' in. The user sees the description, with the error number in the title, and then the
            ' function returns False.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            WriteBackLogAsXML = False

        End Try
    End Function

    ''' <summary>
    ''' Double-clicking the Source box, or its label below, puts in the literal placeholder text
    ''' "$SourceFileName". This handler does not turn it into a file name.
    ''' </summary>
    Private Sub txt45Source_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt45Source.DoubleClick
        txt45Source.Text = "$SourceFileName"
    End Sub
    Private Sub lblSource_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSource.DoubleClick
        txt45Source.Text = "$SourceFileName"
    End Sub
    ''' <summary>
    ''' Unlike the validation date, this writes the actual current date and time, formatted by the
    ''' current culture, when the double-click happens.
    ''' </summary>
    Private Sub txt50LogDateTime_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt50LogDateTime.DoubleClick
        txt50LogDateTime.Text = Now.ToString()
    End Sub
    Private Sub lblLogDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLogDate.DoubleClick
        txt50LogDateTime.Text = Now.ToString()
    End Sub
    ''' <summary>
    ''' Builds the text from "ValiTest_" and the global g_strSystemUserName. If that global is
    ''' empty, the result is just "ValiTest_".
    ''' </summary>
    Private Sub txt41ValidatedBy_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt41ValidatedBy.DoubleClick
        txt41ValidatedBy.Text = "ValiTest_" & g_strSystemUserName
    End Sub
    Private Sub lblValidatedBy_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblValidatedBy.DoubleClick
        txt41ValidatedBy.Text = "ValiTest_" & g_strSystemUserName
    End Sub
    ''' <summary>
    ''' The text "Now()" is written literally, not evaluated. The preset is kept as an expression
    ''' string, while the log time above is filled in at the moment of the click.
    ''' </summary>
    Private Sub txt40ValidationDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt40ValidationDate.DoubleClick
        txt40ValidationDate.Text = "Now()"
    End Sub
    Private Sub lblValidationDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblValidationDate.DoubleClick
        txt40ValidationDate.Text = "Now()"
    End Sub
    ''' <summary>
    ''' Both the label and the text box fill in the same expression text, "Numeric(TextResult)".
    ''' </summary>
    Private Sub lblNumericResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNumericResult.DoubleClick
        txt12NumericResult.Text = "Numeric(TextResult)"
    End Sub
    Private Sub txt12NumericResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt12NumericResult.DoubleClick
        txt12NumericResult.Text = "Numeric(TextResult)"
    End Sub
    ''' <summary>
    ''' The GraphicResult preset gets the same "Numeric(TextResult)" expression text as
    ''' NumericResult.
    ''' </summary>
    Private Sub lblGraphicResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGraphicResult.DoubleClick
        txt13GraphicResult.Text = "Numeric(TextResult)"
    End Sub
    Private Sub txt13GraphicResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt13GraphicResult.DoubleClick
        txt13GraphicResult.Text = "Numeric(TextResult)"
    End Sub

    ''' <summary>
    ''' Tabs are matched by Name, not by index, so reordering the tabs keeps this working. Opening
    ''' the second tab recolours fields before its error mark is cleared. Opening the setup tab only
    ''' clears that tab's mark.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Name = tabMore.Name Then
            RefreshColor()
            ' Calling SetError with an empty string removes the ErrorProvider icon beside
            ' lblErrorTab2.
            ErrorProvider1.SetError(lblErrorTab2, "")
        End If
        If TabControl1.SelectedTab.Name = tabSetup.Name Then
            ErrorProvider1.SetError(lblErrorTab1, "")
        End If
    End Sub
    ''' <summary>
    ''' Colours each control in the two text box groups. A control turns blue when its Tag matches a
    ''' field in lstColumn or lstRow, and stays black otherwise. The Tag is compared as a string
    ''' through a late-bound ToUpper call, so each grouped control needs a string Tag.
    ''' </summary>
    Private Sub RefreshColor()
        Dim intRowIndex As Integer
        Dim intColIndex As Integer
        Dim intArrIndex As Integer
        ' Everything is reset to black before matching, so a field moved out of the row or column
        ' lists loses its blue colour. Without this reset, stale highlights would stay.
        For intRowIndex = 0 To grpTextBoxColumn1.Controls.Count - 1
            grpTextBoxColumn1.Controls(intRowIndex).ForeColor = System.Drawing.Color.Black
        Next
        For intRowIndex = 0 To grpTextBoxColumn2.Controls.Count - 1
            grpTextBoxColumn2.Controls(intRowIndex).ForeColor = System.Drawing.Color.Black
        Next

        ' For each control in group 1, both lists are searched in full. There is no early exit,
        ' which does not matter because a match can only set blue.
        For intRowIndex = 0 To grpTextBoxColumn1.Controls.Count - 1
            For intColIndex = 0 To lstColumn.Items.Count - 1
                ' Example: a text box tagged "units" and a lstColumn item "Units" both become
                ' "UNITS" and match, so the box turns blue. A field only in lstFieldsAll never
                ' matches and stays black.
                If grpTextBoxColumn1.Controls(intRowIndex).Tag.ToUpper = lstColumn.Items(intColIndex).ToString.ToUpper Then
                    grpTextBoxColumn1.Controls(intRowIndex).ForeColor = System.Drawing.Color.Blue
                End If
            Next
            ' The row list gives the same blue as the column list. The colour shows that a field
            ' is in use, not which axis it is on.
            For intArrIndex = 0 To lstRow.Items.Count - 1
                If grpTextBoxColumn1.Controls(intRowIndex).Tag.ToUpper = lstRow.Items(intArrIndex).ToString.ToUpper Then
                    grpTextBoxColumn1.Controls(intRowIndex).ForeColor = System.Drawing.Color.Blue
                End If
            Next
        Next
        ' Group 2 gets the same column-then-row matching as group 1, so fields in either group
        ' show the same colours.
        For intRowIndex = 0 To grpTextBoxColumn2.Controls.Count - 1
            For intColIndex = 0 To lstColumn.Items.Count - 1
                If grpTextBoxColumn2.Controls(intRowIndex).Tag.ToUpper = lstColumn.Items(intColIndex).ToString.ToUpper Then
                    grpTextBoxColumn2.Controls(intRowIndex).ForeColor = System.Drawing.Color.Blue
                End If
            Next
            For intArrIndex = 0 To lstRow.Items.Count - 1
                If grpTextBoxColumn2.Controls(intRowIndex).Tag.ToUpper = lstRow.Items(intArrIndex).ToString.ToUpper Then
                    grpTextBoxColumn2.Controls(intRowIndex).ForeColor = System.Drawing.Color.Blue
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Picking an item clears any error icon on that list, so a warning goes away as soon as the
    ''' user acts on it.
    ''' </summary>
    Private Sub lstColumn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstColumn.SelectedIndexChanged
        ErrorProvider1.SetError(lstColumn, "")
    End Sub
    ''' <summary>
    ''' The row list clears its own error icon the same way when the selection changes.
    ''' </summary>
    Private Sub lstRow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRow.SelectedIndexChanged
        ErrorProvider1.SetError(lstRow, "")
    End Sub
    ''' <summary>
    ''' Each TextChanged handler from here on clears only the error icon on its own text box.
    ''' Editing one field leaves the error marks on other fields in place until those fields change
    ''' or are checked again.
    ''' </summary>
    Private Sub txt51ReportDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt51ReportDate.TextChanged
        ErrorProvider1.SetError(txt51ReportDate, "")
    End Sub
    Private Sub txt50LogDateTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt50LogDateTime.TextChanged
        ErrorProvider1.SetError(txt50LogDateTime, "")
    End Sub
    Private Sub txt49CustomFlag_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt49CustomFlag.TextChanged
        ErrorProvider1.SetError(txt49CustomFlag, "")
    End Sub
    Private Sub txt48CustomNumber1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt48CustomNumber1.TextChanged
        ErrorProvider1.SetError(txt48CustomNumber1, "")
    End Sub
    Private Sub txt48CustomNumber2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt48CustomNumber2.TextChanged
        ErrorProvider1.SetError(txt48CustomNumber2, "")
    End Sub
    Private Sub txt47CustomText1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt47CustomText1.TextChanged
        ErrorProvider1.SetError(txt47CustomText1, "")
    End Sub
    Private Sub txt47CustomText2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt47CustomText2.TextChanged
        ErrorProvider1.SetError(txt47CustomText2, "")
    End Sub
    Private Sub txt46CustomDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt46CustomDate.TextChanged
        ErrorProvider1.SetError(txt46CustomDate, "")
    End Sub
    Private Sub txt45Source_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt45Source.TextChanged
        ErrorProvider1.SetError(txt45Source, "")
    End Sub
    Private Sub txt44Comment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt44Comment.TextChanged
        ErrorProvider1.SetError(txt44Comment, "")
    End Sub
    Private Sub txt43PreValidationResult_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt43PreValidationResult.TextChanged
        ErrorProvider1.SetError(txt43PreValidationResult, "")
    End Sub
    Private Sub txt42PreValidationFlag_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt42PreValidationFlag.TextChanged
        ErrorProvider1.SetError(txt42PreValidationFlag, "")
    End Sub
    Private Sub txt41ValidatedBy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt41ValidatedBy.TextChanged
        ErrorProvider1.SetError(txt41ValidatedBy, "")
    End Sub
    ''' <summary>
    ''' Changing the validation date text, including the double-click that writes "Now()", clears
    ''' its error icon too, because TextChanged fires for text set in code as well as for typing.
    ''' </summary>
    Private Sub txt40ValidationDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt40ValidationDate.TextChanged
        ErrorProvider1.SetError(txt40ValidationDate, "")
    End Sub
    Private Sub txt39OriginalUnits_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt39OriginalUnits.TextChanged
        ErrorProvider1.SetError(txt39OriginalUnits, "")
    End Sub
    Private Sub txt38TotalOrDissolved_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt38TotalOrDissolved.TextChanged
        ErrorProvider1.SetError(txt38TotalOrDissolved, "")
    End Sub
    Private Sub txt37QCSpikeRecovered_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt37QCSpikeRecovered.TextChanged
        ErrorProvider1.SetError(txt37QCSpikeRecovered, "")
    End Sub
    Private Sub txt36QCSpikeRemoved_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt36QCSpikeRemoved.TextChanged
        ErrorProvider1.SetError(txt36QCSpikeRemoved, "")
    End Sub
    Private Sub txt35QCSpikeAdded_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt35QCSpikeAdded.TextChanged
        ErrorProvider1.SetError(txt35QCSpikeAdded, "")
    End Sub
    Private Sub txt34ResultError_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt34ResultError.TextChanged
        ErrorProvider1.SetError(txt34ResultError, "")
    End Sub
    Private Sub txt33ReportableResult_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt33ReportableResult.TextChanged
        ErrorProvider1.SetError(txt33ReportableResult, "")
    End Sub
    Private Sub txt32Instrument_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt32Instrument.TextChanged
        ErrorProvider1.SetError(txt32Instrument, "")
    End Sub
    Private Sub txt31DilFactor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt31DilFactor.TextChanged
        ErrorProvider1.SetError(txt31DilFactor, "")
    End Sub
    Private Sub txt30Method_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt30Method.TextChanged
        ErrorProvider1.SetError(txt30Method, "")
    End Sub
    Private Sub txt29AnalysisType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt29AnalysisType.TextChanged
        ErrorProvider1.SetError(txt29AnalysisType, "")
    End Sub
    Private Sub txt28BatchID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt28BatchID.TextChanged
        ErrorProvider1.SetError(txt28BatchID, "")
    End Sub
    Private Sub txt27LotID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt27LotID.TextChanged
        ErrorProvider1.SetError(txt27LotID, "")
    End Sub
    Private Sub txt26SDG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt26SDG.TextChanged
        ErrorProvider1.SetError(txt26SDG, "")
    End Sub
    Private Sub txt25AnalysisDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt25AnalysisDate.TextChanged
        ErrorProvider1.SetError(txt25AnalysisDate, "")
    End Sub
    Private Sub txt24ExtractedDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt24ExtractedDate.TextChanged
        ErrorProvider1.SetError(txt24ExtractedDate, "")
    End Sub
    Private Sub txt23PrepType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt23PrepType.TextChanged
        ErrorProvider1.SetError(txt23PrepType, "")
    End Sub
    ''' <summary>
    ''' The last handler follows the same pattern. A text box without such a handler keeps its error
    ''' icon until the error is cleared from elsewhere.
    ''' </summary>
    Private Sub txt22PercentageMoisture_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt22PercentageMoisture.TextChanged
        ErrorProvider1.SetError(txt22PercentageMoisture, "")
    End Sub


End Class

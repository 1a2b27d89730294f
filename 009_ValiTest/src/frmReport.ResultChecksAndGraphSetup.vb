' Runs two quality checks over the rows of the input data table and sets up the histogram graphs
' on the report form. CheckTextResult loads every row ordered by ID. It compares the text result,
' the qualifier and a detection-limit value, and writes vtSysError codes into QAFlag.
' CheckNumericGraphicResult loads only rows whose flag is empty or outside the 1.x and 2.x
' families, compares text, numeric and graphic results, and writes 3.x or 0.1 codes. Both save
' only QAFlag through an ID-keyed UPDATE and drive ProgressBar1 between GetProgressBarReady and
' TurnOffProgressbar. Option Compare Text makes the string =, Select Case and InStr tests here
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Math
Imports EltaTix.modEpiphinyLibrary
Imports EltaTix.clsEpiphinyDataset
Imports EltaTix.modEpiphinyMathLib
Imports EltaTix.frmEpiphinyMessageViewer

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "QA/QC "
    ''' <summary>
    ''' Returns True once the flags are saved. Returns False when no valid default detection limit
    ''' is chosen, or when any exception is caught, after showing a message box.
    ''' </summary>
    Private Function CheckTextResult() As Boolean
        Dim CurrentCommand As New OleDbCommand
        Dim CurrentRow As DataRow
        Dim CurrentDataAdapter As New OleDbDataAdapter
        Dim CurrentDBConnection As OleDbConnection = New OleDbConnection(SelectedDataset.ConnectionString)
        Dim CurrentCB As New OleDbCommandBuilder
        Dim CurrentDataSet As New DataSet

        Dim NumDBRows As Integer
        Dim DBRowIndex As Integer
        Dim SQLString As String
        Dim IntCounter As Integer

        Dim strOldQAFlag As String
        Dim strTemp As String
        Dim strQACheckedTextResult As String
        Dim strQACheckedQualifier As String
        Dim strResultAtDefaultDL As String

        Dim strEnquiredDL As String

        Dim ParKeys As OleDbParameter

        Dim CheckSucceed As Boolean = False

        Dim tempResult As String = ""

        strResultAtDefaultDL = ""
        ' Maps the combo index to the name of the column that holds the default limit: 0 is
        ' DetectionLimit, 1 is RDL and 2 is PQL. Any other index, including -1 when nothing is
        ' selected, warns and returns before the database is opened.
        Select Case Me.cboDefaultDL.SelectedIndex
            Case 0
                strResultAtDefaultDL = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.DetectionLimit) 'result at detection limit
            Case 1
                strResultAtDefaultDL = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.RDL) 'result at reporting detection limit
            Case 2
                strResultAtDefaultDL = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.PQL) 'result at practical quantitation limit
            Case Else
                MessageBox.Show("Default Detection Limit is invalid", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
        End Select

        ' Copies the preset qualifier entries into a list. Each entry is later read late-bound for
        ' FieldDescription, so every item must expose that member.
        Dim aReservedList As New ArrayList

        If lstPresetQDL.Items.Count > 0 Then
            For IntCounter = 0 To lstPresetQDL.Items.Count - 1
                aReservedList.Add(lstPresetQDL.Items(IntCounter))
            Next
        End If


        Try
            ' Table and field names are joined straight into the SQL. ReservedFields must include
            ' QAFlag and the TextResult, Qualifier, DetectionLimit, RDL, PQL and ID columns,
            ' because the loop indexes each of them by name. A missing column throws and ends the
            ' run in the Catch without saving anything.
            SQLString = "SELECT " & ReservedFields & " FROM [" & InputDataTableName & "] ORDER BY [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID) & "]"
            CurrentDBConnection.Open()

            CurrentDataAdapter.SelectCommand = New OleDbCommand(SQLString, CurrentDBConnection)
            CurrentCB = New OleDbCommandBuilder(CurrentDataAdapter)

            CurrentDataSet.Clear()
            CurrentDataAdapter.Fill(CurrentDataSet, "CurrentTable1")

            NumDBRows = CurrentDataSet.Tables("CurrentTable1").Rows.Count
            GetProgressBarReady(NumDBRows, 100, 1)

            For DBRowIndex = 0 To NumDBRows - 1
                'Populate variables with data fields from the current dataset
                CurrentRow = CurrentDataSet.Tables("CurrentTable1").Rows(DBRowIndex)
                strQACheckedTextResult = CurrentRow(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult)).ToString
                strQACheckedQualifier = CurrentRow(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier)).ToString

                strOldQAFlag = CurrentRow("QAFlag").ToString 'QA Flag
                ' strTemp starts as the row's value in the default-limit column. The Select Case
                ' below overwrites it when the looked-up limit name matches one of its cases.
                strTemp = CurrentRow(strResultAtDefaultDL).ToString

                'Progress bar for the first round of QA/QC
                ProgressBar1.Value = DBRowIndex + 2
                ProgressBar1.PerformStep()

                ' IntCounter is passed to InReservedArrayList and is then used as the index into
                ' aReservedList. A True return therefore has to leave a valid index in it.
                IntCounter = -1

                'To see whether the Prametername is in the list of reserved fields
                'If not, enquire the default detection limit, result at the detection limit
                'Otherwise, enquire parameter-specific detection limit
                'Modify the warning result accordingly as well
                If aReservedList.Count > 0 AndAlso Len(strQACheckedQualifier) > 0 AndAlso InReservedArrayList(strQACheckedQualifier, aReservedList, IntCounter) Then
                    strEnquiredDL = CStr(aReservedList.Item(IntCounter).FieldDescription)
                Else
                    strEnquiredDL = strResultAtDefaultDL
                End If

                ' Accepts either the translated column name or a plain alias, compared
                ' case-insensitively. For example, a preset whose FieldDescription is "rdl" makes
                ' strTemp read the RDL column. A description that matches no case leaves strTemp
                ' at the default-limit value.
                Select Case strEnquiredDL
                    Case astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.DetectionLimit), "MDL", "DetectionLimit"
                        strTemp = CurrentRow(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.DetectionLimit)).ToString
                    Case astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.RDL), "RDL"
                        strTemp = CurrentRow(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.RDL)).ToString
                    Case astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.PQL), "PQL"
                        strTemp = CurrentRow(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.PQL)).ToString
                End Select

                ' strOldQAFlag was read before this clear. With flush on, each branch below writes
                ' one bare code, and rows that pass every check end with an empty flag. With flush
                ' off, passing rows keep their old flag.
                If Me.chkFlushAll.Checked Then
                    CurrentRow("QAFlag") = ""
                End If

                ' The branches test, in order, whether the text result (T), qualifier (Q) and
                ' limit value (D) are empty. With T empty: 1.1 means Q and D are empty, 1.2 means
                ' only D is set, 1.3 means only Q is set, and 1.4 means both are set. The later
                ' ElseIf tests are reached only with T non-empty: 2.1 when Q and D are empty, a
                ' numeric test when only D is set, 2.3 when only Q is set, and another numeric
                ' test when both are set.
                If Len(strQACheckedTextResult) = 0 And Len(strQACheckedQualifier) = 0 And Len(strTemp) = 0 Then
                    If Me.chkFlushAll.Checked Then
                        CurrentRow("QAFlag") = "vtSysError1.1"
                    Else
                        ' This merge rule repeats in every branch. The code is written alone when
                        ' the old flag is empty or equal to it. Otherwise it is prepended with a
                        ' space and cut to 50 characters to fit the VarChar(50) parameter. InStr
                        ' returns 0 when the code is absent, which equals Nothing for an Integer,
                        ' so an old flag that already contains the code is left as is. Example:
                        ' old "vtSysError0.1" becomes "vtSysError1.1 vtSysError0.1", which is 27
                        ' characters.
                        If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError1.1" Then
                            CurrentRow("QAFlag") = "vtSysError1.1"
                        Else
                            If InStr(strOldQAFlag, "vtSysError1.1") = Nothing Then
                                CurrentRow("QAFlag") = Mid("vtSysError1.1 " & strOldQAFlag, 1, 50)
                            End If
                        End If
                    End If

                ElseIf Len(strQACheckedTextResult) = 0 And Len(strQACheckedQualifier) = 0 And Len(strTemp) <> 0 Then
                    If Me.chkFlushAll.Checked Then
                        CurrentRow("QAFlag") = "vtSysError1.2"
                    Else
                        If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError1.2" Then
                            CurrentRow("QAFlag") = "vtSysError1.2"
                        Else
                            If InStr(strOldQAFlag, "vtSysError1.2") = Nothing Then
                                CurrentRow("QAFlag") = Mid("vtSysError1.2 " & strOldQAFlag, 1, 50)
                            End If
                        End If
                    End If
                ElseIf Len(strQACheckedTextResult) = 0 And Len(strQACheckedQualifier) <> 0 And Len(strTemp) = 0 Then
                    If Me.chkFlushAll.Checked Then
                        CurrentRow("QAFlag") = "vtSysError1.3"
                    Else
                        If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError1.3" Then
                            CurrentRow("QAFlag") = "vtSysError1.3"
                        Else
                            If InStr(strOldQAFlag, "vtSysError1.3") = Nothing Then
                                CurrentRow("QAFlag") = Mid("vtSysError1.3 " & strOldQAFlag, 1, 50)
                            End If
                        End If
                    End If
                ElseIf Len(strQACheckedTextResult) = 0 And Len(strQACheckedQualifier) <> 0 And Len(strTemp) <> 0 Then
                    If Me.chkFlushAll.Checked Then
                        CurrentRow("QAFlag") = "vtSysError1.4"
                    Else
                        If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError1.4" Then
                            CurrentRow("QAFlag") = "vtSysError1.4"
                        Else
                            If InStr(strOldQAFlag, "vtSysError1.4") = Nothing Then
                                CurrentRow("QAFlag") = Mid("vtSysError1.4 " & strOldQAFlag, 1, 50)
                            End If
                        End If
                    End If
                ElseIf Len(strQACheckedQualifier) = 0 And Len(strTemp) = 0 Then
                    If Me.chkFlushAll.Checked Then
                        CurrentRow("QAFlag") = "vtSysError2.1"
                    Else
                        If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError2.1" Then
                            CurrentRow("QAFlag") = "vtSysError2.1"
                        Else
                            If InStr(strOldQAFlag, "vtSysError2.1") = Nothing Then
                                CurrentRow("QAFlag") = Mid("vtSysError2.1 " & strOldQAFlag, 1, 50)
                            End If
                        End If
                    End If
                ElseIf Len(strQACheckedQualifier) = 0 And Len(strTemp) <> 0 Then
                    ' ExtractPureNumerical's return value and its CheckSucceed output both choose
                    ' the outcome. A False return gives 0.1. True with CheckSucceed set flags 2.2
                    ' only when the number is at or below the limit: 0.5 against 1 is flagged, 3
                    ' against 1 is not. True with CheckSucceed clear flags 2.2 unconditionally. A
                    ' non-numeric limit makes CDbl throw, which ends the whole pass in the Catch
                    ' with nothing saved.
                    If ExtractPureNumerical(strQACheckedTextResult, tempResult, CheckSucceed) Then
                        If CheckSucceed Then
                            If CDbl(tempResult) <= CDbl(strTemp) Then
                                If Me.chkFlushAll.Checked Then
                                    CurrentRow("QAFlag") = "vtSysError2.2"
                                Else
                                    If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError2.2" Then
                                        CurrentRow("QAFlag") = "vtSysError2.2"
                                    Else
                                        If InStr(strOldQAFlag, "vtSysError2.2") = Nothing Then
                                            CurrentRow("QAFlag") = Mid("vtSysError2.2 " & strOldQAFlag, 1, 50)
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If Me.chkFlushAll.Checked Then
                                CurrentRow("QAFlag") = "vtSysError2.2"
                            Else
                                If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError2.2" Then
                                    CurrentRow("QAFlag") = "vtSysError2.2"
                                Else
                                    If InStr(strOldQAFlag, "vtSysError2.2") = Nothing Then
                                        CurrentRow("QAFlag") = Mid("vtSysError2.2 " & strOldQAFlag, 1, 50)
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If Me.chkFlushAll.Checked Then
                            CurrentRow("QAFlag") = "vtSysError0.1"
                        Else
                            If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError0.1" Then
                                CurrentRow("QAFlag") = "vtSysError0.1"
                            Else
                                If InStr(strOldQAFlag, "vtSysError0.1") = Nothing Then
                                    CurrentRow("QAFlag") = Mid("vtSysError0.1 " & strOldQAFlag, 1, 50)
                                End If
                            End If
                        End If
                    End If
                ElseIf Len(strQACheckedQualifier) <> 0 And Len(strTemp) = 0 Then
                    If Me.chkFlushAll.Checked Then
                        CurrentRow("QAFlag") = "vtSysError2.3"
                    Else
                        If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError2.3" Then
                            CurrentRow("QAFlag") = "vtSysError2.3"
                        Else
                            If InStr(strOldQAFlag, "vtSysError2.3") = Nothing Then
                                CurrentRow("QAFlag") = Mid("vtSysError2.3 " & strOldQAFlag, 1, 50)
                            End If
                        End If
                    End If
                ElseIf Len(strQACheckedQualifier) <> 0 And Len(strTemp) <> 0 Then
                    ' With both qualifier and limit present, CheckSucceed set always gives 2.4.
                    ' With CheckSucceed clear, 2.4 is given only when the extracted text is empty
                    ' or its value differs from the limit, so "0.05" against "0.050" passes.
                    ' OrElse keeps CDbl from seeing an empty string.
                    If ExtractPureNumerical(strQACheckedTextResult, tempResult, CheckSucceed) Then
                        If CheckSucceed Then
                            If Me.chkFlushAll.Checked Then
                                CurrentRow("QAFlag") = "vtSysError2.4"
                            Else
                                If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError2.4" Then
                                    CurrentRow("QAFlag") = "vtSysError2.4"
                                Else
                                    If InStr(strOldQAFlag, "vtSysError2.4") = Nothing Then
                                        CurrentRow("QAFlag") = Mid("vtSysError2.4 " & strOldQAFlag, 1, 50)
                                    End If
                                End If
                            End If
                        Else
                            'Qualifying the Detection Limit
                            If Len(tempResult) = 0 OrElse CDbl(tempResult) <> CDbl(strTemp) Then
                                If Me.chkFlushAll.Checked Then
                                    CurrentRow("QAFlag") = "vtSysError2.4"
                                Else
                                    If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError2.4" Then
                                        CurrentRow("QAFlag") = "vtSysError2.4"
                                    Else
                                        If InStr(strOldQAFlag, "vtSysError2.4") = Nothing Then
                                            CurrentRow("QAFlag") = Mid("vtSysError2.4 " & strOldQAFlag, 1, 50)
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    Else
                        ' ExtractPureNumerical returned False, so the text could not be read as a
                        ' number.
                        If Me.chkFlushAll.Checked Then
                            CurrentRow("QAFlag") = "vtSysError0.1"
                        Else
                            If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError0.1" Then
                                CurrentRow("QAFlag") = "vtSysError0.1"
                            Else
                                If InStr(strOldQAFlag, "vtSysError0.1") = Nothing Then
                                    CurrentRow("QAFlag") = Mid("vtSysError0.1 " & strOldQAFlag, 1, 50)
                                End If
                            End If
                        End If
                    End If
                End If
            Next DBRowIndex
            'Progress bar for the first round of QA/QC
            ProgressBar1.Value = DBRowIndex + 10
            ProgressBar1.PerformStep()

            ' Only QAFlag is written back. OleDb binds parameters by position, so @N1 must be
            ' added before @ID to match their order in the SQL. The size of 50 matches the Mid
            ' truncation above.
            CurrentDataAdapter.UpdateCommand = New OleDbCommand("Update [" & InputDataTableName & "] SET [QAFlag] = @N1 WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID) & "] = @ID", CurrentDBConnection)
            CurrentDataAdapter.UpdateCommand.Parameters.Add("@N1", OleDbType.VarChar, 50, "QAFlag")
            ParKeys = CurrentDataAdapter.UpdateCommand.Parameters.Add("@ID", OleDbType.UnsignedInt, 0, astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID))
            ' Binds the key to the ID as it was loaded, so the WHERE clause matches the stored
            ' row.
            ParKeys.SourceVersion = DataRowVersion.Original


            'Progress bar for the first round of QA/QC
            ProgressBar1.Value = DBRowIndex + 20
            ProgressBar1.PerformStep()
            ' Sends each row whose RowState is Modified through the UpdateCommand above.
            CurrentDataAdapter.Update(CurrentDataSet.Tables("CurrentTable1"))

            ProgressBar1.Value = DBRowIndex + 90
            ProgressBar1.PerformStep()
            Return True

        Catch myException As Exception
            ' The VB Err object reflects the caught exception here. Finally closes the connection
            ' and turns the progress bar off on every path, including after Return True.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            CurrentDBConnection.Close()
            TurnOffProgressbar()
        End Try
    End Function

    ''' <summary>
    ''' Returns True once the flags are saved, and False after showing a message for a caught
    ''' exception.
    ''' </summary>
    Private Function CheckNumericGraphicResult() As Boolean
        Dim CurrentCommand As New OleDbCommand
        Dim CurrentRow As DataRow
        Dim CurrentDataAdapter As New OleDbDataAdapter
        Dim CurrentDBConnection As OleDbConnection = New OleDbConnection(SelectedDataset.ConnectionString)
        Dim CurrentCB As New OleDbCommandBuilder
        Dim CurrentDataSet As New DataSet

        Dim NumDBRows As Integer
        Dim DBRowIndex As Integer
        Dim SQLString As String
        Dim strOldQAFlag As String
        Dim strGraphicResult As String
        Dim strTempResult As String = ""
        Dim tempResult As String = ""

        Dim strResultEnquiredFinal As String
        Dim strDefaultDL As String
        Dim DefaultGraphicResult As Double

        Dim ParKeys As OleDbParameter

        ' Parsed before the Try block. Empty or non-numeric text makes CDbl throw to the caller
        ' before any connection is opened.
        DefaultGraphicResult = CDbl(Me.txtDefaultGraphicResultValue.Text)
        Try
            ' Skips rows that already carry a 1.x or 2.x code. The Is Null test is needed because
            ' a Not Like test on a Null flag does not evaluate true in SQL, so Null rows would
            ' otherwise be dropped.
            SQLString = "SELECT " & ReservedFields & " FROM [" & InputDataTableName & "] WHERE (([QAFlag] Not Like 'vtSysError1.%') And ([QAFlag] Not Like 'vtSysError2.%')) OR ([QAFlag] Is Null) ORDER BY [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID) & "]"
            CurrentDBConnection.Open()

            CurrentDataAdapter.SelectCommand = New OleDbCommand(SQLString, CurrentDBConnection)
            CurrentCB = New OleDbCommandBuilder(CurrentDataAdapter)

            CurrentDataSet.Clear()
            CurrentDataAdapter.Fill(CurrentDataSet, "CurrentTableTNG")

            NumDBRows = CurrentDataSet.Tables("CurrentTableTNG").Rows.Count
            GetProgressBarReady(NumDBRows, 100, 1)

            For DBRowIndex = 0 To NumDBRows - 1

                CurrentRow = CurrentDataSet.Tables("CurrentTableTNG").Rows(DBRowIndex)
                strGraphicResult = CurrentRow(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult)).ToString
                ' The numeric result, and the graphic result column held in strDefaultDL, both
                ' become "0" when empty or non-numeric. This lets the CDbl calls below use them
                ' without throwing.
                strResultEnquiredFinal = CurrentRow(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.NumericResult)).ToString
                ProgressBar1.Value = DBRowIndex + 2
                ProgressBar1.PerformStep()
                If Len(strResultEnquiredFinal) = 0 OrElse Not IsNumeric(strResultEnquiredFinal) Then
                    strResultEnquiredFinal = "0"
                End If

                strDefaultDL = CurrentRow(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.GraphicResult)).ToString
                If Len(strDefaultDL) = 0 OrElse Not IsNumeric(strDefaultDL) Then
                    strDefaultDL = "0"
                End If

                ' tempResult holds the qualifier in this method.
                tempResult = CurrentRow(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier)).ToString
                strOldQAFlag = CurrentRow("QAFlag").ToString

                ' The branches below merge against strOldQAFlag, which was read before this clear,
                ' rather than writing a bare code as CheckTextResult does.
                If Me.chkFlushAll.Checked Then
                    CurrentRow("QAFlag") = ""
                End If

                ' With no qualifier, an empty text result is not flagged, and non-numeric text
                ' skips the row through Continue For. Numeric text gets 3.1 when it differs from
                ' either the numeric result or the graphic result column. Example: text "5",
                ' numeric "5", and a blank graphic column read as "0" gives 3.1.
                If Len(tempResult) = 0 Then
                    If Len(strGraphicResult) <> 0 Then
                        If Not IsNumeric(strGraphicResult) Then
                            Continue For
                        Else
                            If CDbl(strGraphicResult) <> CDbl(strResultEnquiredFinal) OrElse CDbl(strGraphicResult) <> CDbl(strDefaultDL) Then
                                If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError3.1" Then
                                    CurrentRow("QAFlag") = "vtSysError3.1"
                                Else
                                    If InStr(strOldQAFlag, "vtSysError3.1") = Nothing Then
                                        CurrentRow("QAFlag") = Mid("vtSysError3.1 " & strOldQAFlag, 1, 50)
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf CDbl(strDefaultDL) <> DefaultGraphicResult Then
                    If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError3.2.1" Then
                        CurrentRow("QAFlag") = "vtSysError3.2.1"
                    Else
                        If InStr(strOldQAFlag, "vtSysError3.2.1") = Nothing Then
                            CurrentRow("QAFlag") = Mid("vtSysError3.2.1 " & strOldQAFlag, 1, 50)
                        End If
                    End If
                Else
                    ' Otherwise a number is pulled out of the text result. 3.2.2 is set when it
                    ' differs from the numeric result, and 0.1 when no number can be extracted.
                    If ExtractNumericalValueFromTextString(strGraphicResult, strTempResult) Then
                        If CDbl(strTempResult) <> CDbl(strResultEnquiredFinal) Then
                            If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError3.2.2" Then
                                CurrentRow("QAFlag") = "vtSysError3.2.2"
                            Else
                                If InStr(strOldQAFlag, "vtSysError3.2.2") = Nothing Then
                                    CurrentRow("QAFlag") = Mid("vtSysError3.2.2 " & strOldQAFlag, 1, 50)
                                End If
                            End If
                        End If
                    Else
                        If Len(strOldQAFlag) = 0 Or strOldQAFlag = "vtSysError0.1" Then
                            CurrentRow("QAFlag") = "vtSysError0.1"
                        Else
                            If InStr(strOldQAFlag, "vtSysError0.1") = Nothing Then
                                CurrentRow("QAFlag") = Mid("vtSysError0.1 " & strOldQAFlag, 1, 50)
                            End If
                        End If
                    End If
                End If
            Next DBRowIndex

            ProgressBar1.Value = DBRowIndex + 10
            ProgressBar1.PerformStep()

            ' Same key-bound, positional QAFlag update as in CheckTextResult.
            CurrentDataAdapter.UpdateCommand = New OleDbCommand("Update [" & InputDataTableName & "] SET [QAFlag] = @N1 WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID) & "] = @ID", CurrentDBConnection)
            CurrentDataAdapter.UpdateCommand.Parameters.Add("@N1", OleDbType.VarChar, 50, "QAFlag")
            ParKeys = CurrentDataAdapter.UpdateCommand.Parameters.Add("@ID", OleDbType.UnsignedInt, 0, astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID))
            ParKeys.SourceVersion = DataRowVersion.Original

            ProgressBar1.Value = DBRowIndex + 20
            ProgressBar1.PerformStep()

            CurrentDataAdapter.Update(CurrentDataSet, "CurrentTableTNG")

            ProgressBar1.Value = DBRowIndex + 90
            ProgressBar1.PerformStep()

            Return True

        Catch myException As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            CurrentDBConnection.Close()
            TurnOffProgressbar()
        End Try
    End Function
#End Region

#Region "Draw Graph"
    ''' <summary>
    ''' When no sample dates are loaded, all three graph groups are hidden and nothing is drawn.
    ''' Otherwise the general histogram is drawn first, then the parameter and location combos are
    ''' filled. Setting their SelectedIndex raises the change handlers, which draw the per-parameter
    ''' and per-location histograms.
    ''' </summary>
    Private Sub SetupGraph()
        Dim myException As Exception
        Dim IntCounter As Integer
        Try
            If lstSampleDateFromDB.Items.Count = 0 Then
                HideGraphHistrogram()
                HideGraphP()
                HideGraphL()
                Exit Sub
            End If
            UnhideGraphHistrogram()
            DrawGeneralHistogram(blnShowAllDateTime, True)

            'Once the histogram is drawn, we can start plotting the line graphs
            ' 1. Parameter line graph if the inTable contains multiple parameters
            cboGraphParameter.Items.Clear()
            cboGraphLocation.Items.Clear()

            If aParameterListFromDB.Count > 0 Then
                UnHideGraphP()
                For IntCounter = 0 To aParameterListFromDB.Count - 1
                    cboGraphParameter.Items.Add(aParameterListFromDB.Item(IntCounter).ToString)
                Next
                ' Prefers the first entry unless its text is empty and a second entry exists. For
                ' example, ["", "pH"] selects index 1.
                If Len(aParameterListFromDB.Item(0).ToString) > 0 Then
                    cboGraphParameter.SelectedIndex = 0
                ElseIf cboGraphParameter.Items.Count > 1 Then
                    cboGraphParameter.SelectedIndex = 1
                Else
                    cboGraphParameter.SelectedIndex = 0
                End If
            End If

            If aLocationListFromDB.Count > 0 Then
                UnHideGraphL()
                For IntCounter = 0 To aLocationListFromDB.Count - 1
                    cboGraphLocation.Items.Add(aLocationListFromDB.Item(IntCounter).ToString)
                Next
                ' Same choice as for parameters, read from the combo items rather than the source
                ' list.
                If Len(cboGraphLocation.Items(0).ToString) > 0 Then
                    cboGraphLocation.SelectedIndex = 0
                ElseIf cboGraphLocation.Items.Count > 1 Then
                    cboGraphLocation.SelectedIndex = 1
                Else
                    cboGraphLocation.SelectedIndex = 0
                End If
            End If

        Catch myException
            ' Shows the error and returns. Finally still forces a garbage collection on every
            ' exit, including the early Exit Sub.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Each Hide/UnHide pair toggles one group; this one covers only the general histogram control.
    ''' </summary>
    Private Sub HideGraphHistrogram()
        Me.PegoHistogram.Visible = False
    End Sub

    ''' <summary>
    ''' Hides the parameter group: its label, combo and graph control.
    ''' </summary>
    Private Sub HideGraphP()
        Me.lblParameter.Visible = False
        Me.cboGraphParameter.Visible = False
        Me.PegoParameter.Visible = False
    End Sub

    Private Sub HideGraphL()
        Me.lblSampleLocation.Visible = False
        Me.cboGraphLocation.Visible = False
        Me.PegoLocation.Visible = False
    End Sub

    Private Sub UnhideGraphHistrogram()
        Me.PegoHistogram.Visible = True
    End Sub

    ''' <summary>
    ''' Shows the same three parameter-group controls that HideGraphP hides.
    ''' </summary>
    Private Sub UnHideGraphP()
        Me.lblParameter.Visible = True
        Me.cboGraphParameter.Visible = True
        Me.PegoParameter.Visible = True
    End Sub

    Private Sub UnHideGraphL()
        Me.lblSampleLocation.Visible = True
        Me.cboGraphLocation.Visible = True
        Me.PegoLocation.Visible = True
    End Sub

    ''' <summary>
    ''' Redraws the location histogram for the chosen location. An index of -1, such as after
    ''' Items.Clear, is ignored.
    ''' </summary>
    Private Sub cboGraphLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGraphLocation.SelectedIndexChanged
        If Me.cboGraphLocation.SelectedIndex <> -1 Then
            DrawHistogramByLocation(CStr(cboGraphLocation.SelectedItem), blnShowAllDateTime, True)
        End If
    End Sub

    ''' <summary>
    ''' Redraws the parameter histogram for the chosen parameter, ignoring an index of -1.
    ''' </summary>
    Private Sub cboGraphParameter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGraphParameter.SelectedIndexChanged
        If Me.cboGraphParameter.SelectedIndex <> -1 Then
            DrawHistogramByParameter(CStr(cboGraphParameter.SelectedItem), blnShowAllDateTime, True)
        End If
    End Sub

    ''' <summary>
    ''' Redraws all three histograms with the current blnShowAllDateTime setting. The last argument
    ''' is True only for the histogram whose tab is currently selected. The location and parameter
    ''' graphs are redrawn only when their combo has a selection, and errors are shown without being
    ''' rethrown.
    ''' </summary>
    Private Sub RefreshThreeHistograms()
        Try
            Dim ShowDebug As Boolean = False

            If Me.TabControl2_Histrogram.SelectedTab Is Me.tabGeneral Then
                ShowDebug = True
            End If
            DrawGeneralHistogram(blnShowAllDateTime, ShowDebug)

            ShowDebug = Me.TabControl2_Histrogram.SelectedTab Is Me.tabHistroL
            If Me.cboGraphLocation.SelectedIndex <> -1 Then
                DrawHistogramByLocation(CStr(cboGraphLocation.SelectedItem), blnShowAllDateTime, ShowDebug)
            End If

            ShowDebug = Me.TabControl2_Histrogram.SelectedTab Is Me.tabHistroP
            If Me.cboGraphParameter.SelectedIndex <> -1 Then
                DrawHistogramByParameter(CStr(cboGraphParameter.SelectedItem), blnShowAllDateTime, ShowDebug)
            End If
        Catch myException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
End Class

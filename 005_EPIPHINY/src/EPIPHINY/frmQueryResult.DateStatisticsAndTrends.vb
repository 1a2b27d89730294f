' Computes date statistics for one column of the query-result grid and opens follow-up windows
' from the same result. CalculateDateTimeValue turns the parseable dates in a column into OLE
' Automation day numbers and passes them to modGeneralDatabase.CalculateStandardDeviation. That
' call returns the standard deviation and fills mean, max, min and next values through its ByRef
' arguments. The values are turned back into dates and shown in a frmMessage. The trends handler
' copies the current query into a table named by the form's Tag and passes it to
' frmTrendsAnalysis, while the two link handlers open frmGenericDataCheckerWithGroup filtered by
' every item in chklstLocation or chklstParameter.
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs cmnuFieldName.Tag to hold the grid column name and cmnuFieldName.Text to hold the
    ''' heading. Statistics are worked out on day numbers, so a mean of 45000 and 45002 is 45001,
    ''' the day between them. The standard deviation is printed as a plain number rounded to 2
    ''' decimals, not converted back to a date.
    ''' </summary>
    Private Sub CalculateDateTimeValue()
        Try
            Dim dblMaxValue As Double
            Dim dblNextMaxValue As Double
            Dim dblMeanValue As Double
            Dim dblMinValue As Double
            Dim dblNextMinValue As Double
            Dim dblStdDev As Double
            Dim dblAuxValue As Double
            Dim dblMaxValueInSelection As Double
            Dim dblNextMaxValueInSelection As Double
            Dim dblMeanValueInSelection As Double
            Dim dblMinValueInSelection As Double
            Dim dblNextMinValueInSelection As Double
            Dim dblStdDevInSelection As Double
            Dim dblAuxValueInSelection As Double

            With Me

                ' Step 1: Read data from selected column.
                Dim intTotalDataCount As Integer
                ' Holds Doubles despite the prefix; it is sized for every row first and trimmed
                ' once the valid count is known.
                Dim strArrayValues() As Double
                intTotalDataCount = .DataGridView1.RowCount
                ReDim strArrayValues(intTotalDataCount - 1)
                Dim i As Integer = 0
                Dim intValidDataCounter As Integer = 0
                Dim strValueHolder As String = ""
                ' If Tag is Nothing, ToString throws, and the Catch block reports the error
                ' instead of computing anything.
                Dim strFieldAlias As String = .cmnuFieldName.Tag.ToString

                For i = 0 To intTotalDataCount - 1
                    ' A cell whose Value is Nothing throws here; a DBNull value becomes an empty
                    ' string, which IsDate rejects.
                    strValueHolder = .DataGridView1.Rows(i).Cells(strFieldAlias).Value.ToString

                    ' IsDate and CDate parse with the current culture; valid values are packed at
                    ' the front of the array in row order.
                    If IsDate(strValueHolder) Then
                        ' ToOADate gives whole days plus a fraction for the time of day, so plain
                        ' arithmetic on the doubles works for dates with times.
                        strArrayValues(intValidDataCounter) = CDate(strValueHolder).ToOADate
                        intValidDataCounter += 1
                    End If
                Next

                ' After the For loop, i is one past the last index, so it equals the row count.
                ' For example, 10 rows with 7 dates trims the array from 10 to 7 slots. Otherwise
                ' the three unused zeros would enter the statistics as real values.
                If intValidDataCounter < i Then
                    ReDim Preserve strArrayValues(intValidDataCounter - 1)
                End If

                ' Step 2: Calculate stat. figures on whole column.
                dblStdDev = Math.Round(modGeneralDatabase.CalculateStandardDeviation(strArrayValues, dblMeanValue, dblMaxValue, dblMinValue, dblNextMaxValue, dblNextMinValue, dblAuxValue), 2)

                ' Step 3: Build result holder.
                Dim strResult As String
                ' The counts come first, then each statistic except the standard deviation goes
                ' back through Date.FromOADate for display.
                strResult = .cmnuFieldName.Text & _
                    vbNewLine & vbNewLine & _
                    "Total Count: " & intTotalDataCount & _
                    vbNewLine & "Valid Count: " & intValidDataCounter & _
                    vbNewLine & vbNewLine & _
                    "MAX: " & Date.FromOADate(dblMaxValue) & vbTab & "(NEXT: " & Date.FromOADate(dblNextMaxValue) & ")" & _
                    vbNewLine & "MIN: " & Date.FromOADate(dblMinValue) & vbTab & "(NEXT: " & Date.FromOADate(dblNextMinValue) & ")" & _
                    vbNewLine & "MEAN: " & Date.FromOADate(dblMeanValue) & vbNewLine & _
                    "Std.Dev: " & dblStdDev & vbNewLine

                ' Step 4: Check for any selected data.
                Dim intSelectedData As Integer = 0
                ' Only selected cells in the analysed column count; selections in other columns
                ' are ignored.
                For i = 0 To intTotalDataCount - 1
                    If .DataGridView1.Rows(i).Cells(strFieldAlias).Selected Then
                        intSelectedData += 1
                    End If
                Next

                ' The selection section is added only when at least three cells in the column are
                ' selected; one or two selected cells leave the report with whole-column figures
                ' only.
                If intSelectedData > 2 Then
                    ' Step 5: Continue if more than 2 data has been selected.
                    ReDim strArrayValues(intSelectedData - 1)
                    ' The counter is reused so the selection's valid values are packed from index
                    ' 0, just as in the first pass.
                    intValidDataCounter = 0

                    For i = 0 To intTotalDataCount - 1
                        If .DataGridView1.Rows(i).Cells(strFieldAlias).Selected Then
                            strValueHolder = .DataGridView1.Rows(i).Cells(strFieldAlias).Value.ToString

                            If IsDate(strValueHolder) Then
                                strArrayValues(intValidDataCounter) = CDate(strValueHolder).ToOADate
                                intValidDataCounter += 1
                            End If
                        End If
                    Next

                    ' Trims the array in the same way as the whole-column pass, comparing against
                    ' the number of selected cells.
                    If intValidDataCounter < intSelectedData Then
                        ReDim Preserve strArrayValues(intValidDataCounter - 1)
                    End If

                    ' Step 6: Calculate statistics.
                    dblStdDevInSelection = Math.Round(modGeneralDatabase.CalculateStandardDeviation(strArrayValues, dblMeanValueInSelection, dblMaxValueInSelection, dblMinValueInSelection, dblNextMaxValueInSelection, dblNextMinValueInSelection, dblAuxValueInSelection), 2)

                    ' Step 7: Build result holder.
                    strResult = strResult & _
                        vbNewLine & vbNewLine & _
                        "Selection Count: " & intSelectedData & _
                        vbNewLine & "Valid Selection Count: " & intValidDataCounter & _
                        vbNewLine & vbNewLine & _
                            "MAX of Selection: " & Date.FromOADate(dblMaxValueInSelection) & vbTab & "(NEXT: " & Date.FromOADate(dblNextMaxValueInSelection) & ")" & _
                            vbNewLine & "MIN of Selection: " & Date.FromOADate(dblMinValueInSelection) & vbTab & "(NEXT: " & Date.FromOADate(dblNextMinValueInSelection) & ")" & _
                            vbNewLine & "MEAN of Selection: " & Date.FromOADate(dblMeanValueInSelection) & _
                            vbNewLine & "Std.Dev of Selection: " & dblStdDevInSelection & vbNewLine
                End If

                ' Show result to user.
                Dim objFrmMessage As New frmMessage
                ' The message form is shown modeless, so several reports can stay open beside the
                ' grid.
                With objFrmMessage
                    .UserMessage = strResult
                    .Show()
                End With

            End With
        Catch ex As Exception
            ' Err mirrors the caught exception, so its description and number are shown and then
            ' logged through InsertMessage.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' Performs a Mann-Kendall Test.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Works with the selected locations and the current query result.</remarks>
    Private Sub cmnuTrendsAnalysis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuTrendsAnalysis.Click

        Try
            Dim intLocationIndex As Integer
            Dim arrayLocation_temp As ArrayList
            Dim strTableNameOutput As String
            Dim strSQL As String

            ' Step 1 Prepare user input
            ' ---------------------------------------
            ' Check if sampledate tab has been filled out
            ' before doing the checking.
            FillOutSampleDateTab()
            ' FillOutSampleDateTab has just filled chklstSampleDate, so its item count is the
            ' number of sample dates. With fewer than six, the menu item is disabled here and
            ' nothing is built.
            If chklstSampleDate.Items.Count < 6 Then
                MessageBox.Show("The Mann-Kendall Test requires at least 6 samples, please refine your query and try again.", _
                                modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                cmnuTrendsAnalysis.Enabled = False
                Exit Sub
            End If

            ' Check if location tab has been filled out
            ' before doing the checking.
            FillOutLocationTab()

            ' Build the location selection collection object.
            arrayLocation_temp = New ArrayList
            ' Every item in chklstLocation, checked or not, becomes a clsLocation with only its
            ' name set.
            For intLocationIndex = 0 To chklstLocation.Items.Count - 1
                Dim objLocation As New clsLocation
                objLocation.LocationName = chklstLocation.Items.Item(intLocationIndex).ToString
                arrayLocation_temp.Add(objLocation)
            Next

            ' Step 2: Change cursor state to wait.
            ' ------------------------------------------
            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            ' Step 3: Find out whether the necessary table has existed in the working on database.
            ' ------------------------------------------
            strTableNameOutput = Me.Tag.ToString

            ' The form's Tag names the output table. The copy is made only when that table is
            ' missing, so later clicks reuse the first snapshot instead of re-running the query.
            If Not TableExistsGeneral(strConnection_localPublic, strTableNameOutput, 0) Then

                ' Step 4: Generate the tblQueryResult_Trend table.
                ' 1. Copy the current result into a non-regenerate table.
                ' 2. Copy the SQL statement too.
                ' ------------------------------------------------------
                strSQL = "SELECT * INTO [" & strTableNameOutput & "] FROM (" & QueryCurrent.SQL_Statement & ")"

                ' On a failed copy the handler returns quietly; the Finally block still restores
                ' the cursor.
                If Not RunQueryInAccess(strSQL, SelectedDataset.EpiDatasetPath) Then
                    Exit Sub
                End If
            End If

            ' Step 7: Open frmTrendsAnalysis and do the trend calculation. 
            ' -------------------------------------------------------------
            Dim objFrmTrendsAnalysis As New frmTrendsAnalysis

            ' The trend calculation happens inside frmTrendsAnalysis. This handler only passes in
            ' the locations, the table name, the connection string and the dataset folder, then
            ' shows the form modeless.
            With objFrmTrendsAnalysis
                ' Feed in the necessary information.
                .UserLocationCollection = arrayLocation_temp
                .UserTrendsDataTableName = strTableNameOutput
                .strConnection_localPublic = strConnection_localPublic

                ' To avoid trouble for trends analysis which are calculated before
                ' working on database alter. Although in new design concept, users
                ' have to specify the working on database before run any query,
                ' there are still unexpected cases could happen unless this change
                ' is made.
                .strDbFolder_localPublic = SelectedDataset.EpiDatasetFolder
                .Show()
            End With

        Catch ex As Exception
            ' Exit Sub here and the earlier returns still run the Finally block, so the wait
            ' cursor never stays on.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
              MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        Finally
            ' Step 8: Reset cursor state to default.
            ' ------------------------------------------
            Me.Cursor = Windows.Forms.Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Opens a grouped data checker on a location table the user picks, with one group entry per
    ''' item in chklstLocation.
    ''' </summary>
    Private Sub lnkOpenLocationInTable_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpenLocationInTable.LinkClicked

        Try
            Dim strDbToUse_local As String
            Dim dlgAnswer As DialogResult
            Dim arrayParam_local As ArrayList
            Dim objFrmGenericDataCheckerWithGroup As frmGenericDataCheckerWithGroup
            Dim i As Integer
            Dim objFrmAskForUserOptions As frmAskForUserOptions_ComboBox
            Dim strTableName_local As String

            ' Step 1: Preparation
            ' --------------------
            strDbToUse_local = SelectedDataset.EpiDatasetPath

            ' If the dataset file is missing, the user can switch to the project's current
            ' database. Answering No ends the handler without opening anything.
            If Not System.IO.File.Exists(strDbToUse_local) Then
                dlgAnswer = MessageBox.Show("The original database is not available, do you want to open current working on database instead?" & vbNewLine & _
                                                               "Original database: " & strDbToUse_local & vbNewLine & _
                                                               "Current working on database: " & modSystem.MyProject.ProjectCurrentSelectedDB, _
                                                                modSystem.g_objPublic.EPI_PRODUCTNAME, _
                                                                MessageBoxButtons.YesNo, _
                                                                MessageBoxIcon.Question)

                If dlgAnswer = DialogResult.No Then Exit Sub
                strDbToUse_local = modSystem.MyProject.ProjectCurrentSelectedDB.ToString
            End If

            ' Step 1.5 Check which table to open in
            ' ---------------------------------------
            arrayParam_local = New ArrayList
            ' Two choices come from the module constants gTLOCATION and gTLAYER, and two are
            ' literal table names. Index 0 is preselected.
            arrayParam_local.Add(gTLOCATION)
            arrayParam_local.Add("tWell")
            arrayParam_local.Add(gTLAYER)
            arrayParam_local.Add("tBoringLog")

            objFrmAskForUserOptions = New frmAskForUserOptions_ComboBox
            With objFrmAskForUserOptions
                .UserOptionsAsArraylist = arrayParam_local
                .UserOptionIndex = 0
                .UserMessage = "Choose location related table"
                ' The dialog is modal, so UserCanceled and UserOptionIndex are final when it
                ' closes.
                .ShowDialog()

                ' Check if user has canceled the operation.
                If .UserCanceled Then Exit Sub

                ' Save what user has selected into memory variables.
                strTableName_local = .UserOptionsAsArraylist.Item(.UserOptionIndex).ToString
            End With

            ' Step 2: Open frmGenericDataCheckerWithGroup
            ' --------------------------------------------
            ' Step 2.1 Build grouping criteria as arraylist
            arrayParam_local = New ArrayList
            ' Each location becomes a clsValidValueList of the chosen table, the translated
            ' reserved field at index 1 of the location list and the location name.
            For i = 0 To chklstLocation.Items.Count - 1
                Dim objValidValue As _
                    New clsValidValueList(strTableName_local, _
                                                 modTableStructure.astrReservedFieldTranslated_tblLocation(1), _
                                                 chklstLocation.Items.Item(i).ToString)
                arrayParam_local.Add(objValidValue)
            Next

            ' Step 2.2 Open a new frmGenericDataCheckerWithGroup
            objFrmGenericDataCheckerWithGroup = New frmGenericDataCheckerWithGroup
            With objFrmGenericDataCheckerWithGroup
                ' For connection type 0 only the file path is passed, which may be the fallback
                ' chosen above. For any other type the whole dataset object is passed and
                ' strDbToUse_local goes unused.
                If SelectedDataset.ConnectionTypeIndex = 0 Then
                    .CurrentWorkingOnDatabasePath = strDbToUse_local
                Else
                    .SelectedDataset = SelectedDataset
                End If
                .InputDataTableName = strTableName_local
                ' The key field is the same index 1 field used for grouping above.
                .FieldAsPrimaryKey = modTableStructure.astrReservedFieldTranslated_tblLocation(1)
                .MemoToSave = ""
                .UserGroupSelectionAsVVL = arrayParam_local
                .Show()
            End With

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Opens the grouped data checker on the limits table with one group entry per item in
    ''' chklstParameter. Despite its name it handles lnkSearchParameterInLimits.
    ''' </summary>
    Private Sub lnkOpenParameterInTables_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSearchParameterInLimits.LinkClicked

        Try
            Dim strDbToUse_local As String
            Dim dlgAnswer As DialogResult
            Dim arrayParam_local As ArrayList
            Dim objFrmGenericDataCheckerWithGroup As frmGenericDataCheckerWithGroup
            Dim i As Integer

            ' Step 1: Preparation
            ' --------------------
            strDbToUse_local = SelectedDataset.EpiDatasetPath

            ' Uses the same missing-file fallback as the location link handler.
            If Not System.IO.File.Exists(strDbToUse_local) Then
                dlgAnswer = MessageBox.Show("The original database is not available, do you want to open current working on database instead?" & vbNewLine & _
                                                               "Original database: " & strDbToUse_local & vbNewLine & _
                                                               "Current working on database: " & modSystem.MyProject.ProjectCurrentSelectedDB, _
                                                                modSystem.g_objPublic.EPI_PRODUCTNAME, _
                                                                MessageBoxButtons.YesNo, _
                                                                MessageBoxIcon.Question)

                If dlgAnswer = DialogResult.No Then Exit Sub
                strDbToUse_local = modSystem.MyProject.ProjectCurrentSelectedDB.ToString
            End If

            ' Step 2: Open frmGenericDataCheckerWithGroup
            ' --------------------------------------------
            ' Step 2.1 Build grouping criteria as arraylist
            arrayParam_local = New ArrayList
            ' Grouping entries use index 1 of the translated limits field list, paired with each
            ' parameter name.
            For i = 0 To chklstParameter.Items.Count - 1
                Dim objValidValue As _
                    New clsValidValueList(modGroup.gTLIMITS, _
                                                 modTableStructure.astrReservedFieldTranslated_tblLimits(1), _
                                                 chklstParameter.Items.Item(i).ToString)
                arrayParam_local.Add(objValidValue)
            Next

            ' Step 2.2 Open a new frmGenericDataCheckerWithGroup
            objFrmGenericDataCheckerWithGroup = New frmGenericDataCheckerWithGroup
            With objFrmGenericDataCheckerWithGroup
                ' Same split as in the location handler: a file path for connection type 0,
                ' otherwise the whole dataset.
                If SelectedDataset.ConnectionTypeIndex = 0 Then
                    .CurrentWorkingOnDatabasePath = strDbToUse_local
                Else
                    .SelectedDataset = SelectedDataset
                End If
                .InputDataTableName = modGroup.gTLIMITS
                ' The key field here comes from index 2 of the limits field list, not the index 1
                ' used for grouping.
                .FieldAsPrimaryKey = modTableStructure.astrReservedFieldTranslated_tblLimits(2)
                .MemoToSave = ""
                .UserGroupSelectionAsVVL = arrayParam_local
                .Show()
            End With

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

End Class
End Namespace

' Draws two charts on the report form from the input table over OleDb. The first is a bar
' histogram counting records per sample date for one parameter. The second is a points-plus-line
' graph of a chosen result field for one location and parameter pair. SetupGraphResult fills the
' field, parameter and location combo boxes; each selection change and the graph button go through
' RefreshResultGraph, which draws only when CheckConditions passes. Both drawing methods build SQL
' from field names, pass it to TableAndFieldNameHandler, bind the chosen values as positional
' parameters, and turn the filled DataSet rows into chart points. Rows without a sample date are
' left out and reported through InsertMessage and a warning window.
Option Compare Text
Imports EltaTix
Imports Microsoft.VisualBasic.ControlChars
Partial Public Class frmReport
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' An empty strGivenParameter matches rows whose parameter is blank or null. A False
    ''' blnGivenShowAll caps the grouped rows at cint_BigNumberForDate. blnGivenShowErr only
    ''' controls the message boxes; InsertMessage is written either way.
    ''' </summary>
    Private Sub DrawHistogramByParameter(ByVal strGivenParameter As String, ByVal blnGivenShowAll As Boolean, Optional ByVal blnGivenShowErr As Boolean = True)
        Try
            Dim myConnection As New System.Data.OleDb.OleDbConnection(SelectedDataset.ConnectionString)
            Dim myOleDbDataAdapter As New System.Data.OleDb.OleDbDataAdapter
            Dim myOleDbDataSet As New System.Data.DataSet
            Dim strSQLString As String = ""
            Dim strWhereCondition As String = ""
            Dim strSelectString As String = ""
            Dim strGroupByString As String = ""
            Dim strOrderByString As String = ""

            Dim strSelectAllRowsWhereBlank As String

            Dim intNumberOfRecord As Integer
            Dim i As Integer
            Dim lngBlankRecordForTheSelectedGroup As Long
            Dim lngD As Integer

            ' Runs before strLogicField_Parameter and strLogicField_SampleDate are read to build
            ' the query text.
            Call ResetLogicField()
            ' The ? placeholder is positional under OleDb and is bound further down, but only when
            ' a parameter value is given. Rows with a null sample date never reach the grouping.
            strWhereCondition = " WHERE ( [" & strLogicField_Parameter & "] = ? ) AND (Not ([" & strLogicField_SampleDate & "] Is Null)) "

            ' Blank and NULL are different values in SQL, so both are tested. This condition has
            ' no placeholder, which is why no parameter is added in that case.
            If strGivenParameter = "" Then
                strWhereCondition = " WHERE (( [" & strLogicField_Parameter & "] ='') OR ( [" & strLogicField_Parameter & "] Is Null )) AND (Not ([" & strLogicField_SampleDate & "] Is Null)) "
            End If

            ' Date-only mode cuts the time off the sample date in the dialect of each connection
            ' type, so records on the same day at different times fall into one bar. Types 1 and 2
            ' produce CONVERT style 101 text (mm/dd/yyyy). Type 3 uses TRUNC. Any other type uses
            ' Format with yyyy/mm/dd, which also sorts in date order as text.
            If optShowDateOnly.Checked = True Then
                If SelectedDataset.ConnectionTypeIndex = 1 Then
                    strSelectString = "SELECT CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                    strGroupByString = " GROUP BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                    strOrderByString = " ORDER BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "

                ElseIf SelectedDataset.ConnectionTypeIndex = 2 Then
                    strSelectString = "SELECT CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                    strGroupByString = " GROUP BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                    strOrderByString = " ORDER BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "

                ElseIf SelectedDataset.ConnectionTypeIndex = 3 Then
                    ' TRUNC drops the time of an Oracle date, grouping rows by calendar day.
                    strSelectString = "SELECT TRUNC([" & strLogicField_SampleDate & "]) AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                    strGroupByString = " GROUP BY TRUNC([" & strLogicField_SampleDate & "]) "
                    strOrderByString = " ORDER BY TRUNC([" & strLogicField_SampleDate & "]) "
                Else
                    strSelectString = "SELECT Format([" & strLogicField_SampleDate & "], 'yyyy/mm/dd') AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                    strGroupByString = " GROUP BY Format([" & strLogicField_SampleDate & "], 'yyyy/mm/dd') "
                    strOrderByString = " ORDER BY Format([" & strLogicField_SampleDate & "], 'yyyy/mm/dd') "
                End If

            Else
                ' Without date-only mode the full stored date value is the group key, so records
                ' at 08:00 and 14:00 on the same day become two separate bars.
                strSelectString = "SELECT [" & strLogicField_SampleDate & "], Count([" & InputDataTableName & "].[" & strLogicField_SampleDate & "]) AS CountOfSampleDate "

                strGroupByString = " GROUP BY [" & strLogicField_SampleDate & "] "

                strOrderByString = " ORDER BY [" & strLogicField_SampleDate & "] "
            End If

            ' Assembled in order: SELECT, FROM [table], WHERE, GROUP BY, ORDER BY. Each part above
            ' starts and ends with a space, so the parts join without extra separators.
            strSQLString = strSelectString & " FROM [" & InputDataTableName & "] " & strWhereCondition & strGroupByString & strOrderByString

            ' Called on the finished SQL text with the connection type, before the command is
            ' built from that text.
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQLString)

            myOleDbDataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQLString, myConnection)
            If strGivenParameter <> "" Then
                myOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@Parameter", strGivenParameter)
            End If

            myOleDbDataSet.Clear()
            ' The Fill overload with a start of 0 and a maximum record count keeps at most
            ' cint_BigNumberForDate grouped rows, starting from the earliest group.
            If blnGivenShowAll = True Then
                myOleDbDataAdapter.Fill(myOleDbDataSet, "GroupedSampleDateByParameter")
            Else
                myOleDbDataAdapter.Fill(myOleDbDataSet, 0, cint_BigNumberForDate, "GroupedSampleDateByParameter")
            End If


            ' Each returned row is one date group, and the row count becomes the number of chart
            ' points.
            intNumberOfRecord = myOleDbDataSet.Tables("GroupedSampleDateByParameter").Rows.Count

            '//no record returned, done.
            If intNumberOfRecord < 1 Then
                ' With no groups the chart is hidden and the method leaves at once. The Refresh
                ' after the Try is skipped, and the connection, which Fill opens and closes
                ' itself, is left as it was.
                If blnGivenShowErr = True Then
                    MessageBox.Show("Histogram Error: No records returned for selected parameter: " & strGivenParameter, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                InsertMessage("Histogram Error: No records returned for selected parameter: " & strGivenParameter, True)
                PegoParameter.Visible = False
                Exit Sub
            End If

            PegoParameter.Visible = True

            '//Now statistically graph the result.
            PegoParameter.PeData.Points = intNumberOfRecord
            PegoParameter.PeData.Precision = Gigasoft.ProEssentials.Enums.DataPrecision.NoDecimals

            PegoParameter.PePlot.Method = Gigasoft.ProEssentials.Enums.GraphPlottingMethod.Bar

            PegoParameter.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Medium

            PegoParameter.PeString.MainTitle = ""
            PegoParameter.PeString.SubTitle = ""
            PegoParameter.PeString.YAxisLabel = "Count of records"
            PegoParameter.PeString.XAxisLabel = "Histogram of " & strGivenParameter

            PegoParameter.PeUserInterface.Allow.Customization = True
            PegoParameter.PeUserInterface.Allow.FocalRect = False

            PegoParameter.PeUserInterface.Allow.ZoomStyle = Gigasoft.ProEssentials.Enums.ZoomStyle.FilledRect
            PegoParameter.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.Horizontal

            PegoParameter.PeConfigure.PrepareImages = True
            ' Subset 0 is the only series; every X(0, i) and Y(0, i) below writes into it.
            PegoParameter.PeColor.SubsetColors(0) = System.Drawing.Color.Black

            PegoParameter.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None

            PegoParameter.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.None

            PegoParameter.PeFont.Fixed = True

            PegoParameter.PeColor.BitmapGradientMode = True
            PegoParameter.PePlot.Option.GradientBars = 8
            PegoParameter.PePlot.Option.LineShadows = True
            PegoParameter.PeConfigure.TextShadows = Gigasoft.ProEssentials.Enums.TextShadows.Shadows

            PegoParameter.PeUserInterface.Scrollbar.ScrollingScaleControl = True


            For i = 0 To intNumberOfRecord - 1
                ' A group with a blank date key triggers a second query that counts this
                ' parameter's rows with a null sample date. No X, Y or label is written for that
                ' point.
                If Len(myOleDbDataSet.Tables("GroupedSampleDateByParameter").Rows(i).Item(0).ToString) = 0 Then
                    '//This is to find out if there is any record without sample date and ParameterName = strGivenParameter
                    strSelectAllRowsWhereBlank = "SELECT [" & InputDataTableName & "].[" & strLogicField_SampleDate & "] " & _
                                                 "FROM [" & InputDataTableName & "] " & _
                                                 " WHERE ((([" & InputDataTableName & "].[" & strLogicField_SampleDate & "]) Is Null) " & _
                                                 " AND (([" & InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) & "]) = ?))"

                    ' The adapter's select command is swapped out on the same connection, and the
                    ' rows land in a separate table of the same DataSet, so the grouped table
                    ' stays intact for the rest of the loop.
                    myOleDbDataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSelectAllRowsWhereBlank, myConnection)
                    ' Substitutes an empty string when the argument is Nothing, so the placeholder
                    ' always receives a value.
                    myOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@Parameter", If(strGivenParameter, ""))
                    myOleDbDataAdapter.Fill(myOleDbDataSet, "InvalidGroupedSampleDateByParameter")


                    lngBlankRecordForTheSelectedGroup = myOleDbDataSet.Tables("InvalidGroupedSampleDateByParameter").Rows.Count
                    If lngBlankRecordForTheSelectedGroup > 0 Then
                        If blnGivenShowErr = True Then
                            MessageBox.Show("Histogram: " & lngBlankRecordForTheSelectedGroup & " record(s) returned without sample date, which is not showed for SampleLocation " & strGivenParameter, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        InsertMessage("Histogram: " & lngBlankRecordForTheSelectedGroup & " record(s) returned without sample date, which is not showed for SampleLocation " & strGivenParameter, False)
                    End If

                Else
                    ' The date text is parsed with CDate and plotted as its OLE Automation day
                    ' number. For example, 2021-01-02 becomes 44198. Single keeps the whole day
                    ' but only roughly five-minute steps of the time of day.
                    PegoParameter.PeData.X(0, i) = CSng(CDate(myOleDbDataSet.Tables("GroupedSampleDateByParameter").Rows(i).Item(0).ToString).ToOADate)
                    ' The label keeps the raw group text, so date-only mode shows the database's
                    ' own day format.
                    PegoParameter.PeString.PointLabels(i) = myOleDbDataSet.Tables("GroupedSampleDateByParameter").Rows(i).Item(0).ToString

                    ' Column 1 is the count for the group, parsed as an integer and plotted as the
                    ' bar height.
                    lngD = CInt(myOleDbDataSet.Tables("GroupedSampleDateByParameter").Rows(i).Item(1).ToString)
                    PegoParameter.PeData.Y(0, i) = CSng(CLng(lngD))
                End If


            Next

            myConnection.Close()

        Catch Excep As Exception
            ' Inside a Catch, Err holds the caught exception, so Err.Description carries its
            ' message. Drawing continues to the Refresh below.
            MessageBox.Show("Could not draw histogram based on this parameter." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        PegoParameter.Refresh()

    End Sub

    Private Function CheckFieldEmpty(ByVal strGivenField As String) As Boolean
        Dim blnEmpty As Boolean = False '//assume not empty

        CheckFieldEmpty = blnEmpty
    End Function


    ''' <summary>
    ''' Adding items and setting SelectedIndex raise the combos' SelectedIndexChanged handlers,
    ''' which call RefreshResultGraph. CheckConditions returns False while btnGraphNow is visible,
    ''' so filling the lists does not draw the graph before the button is clicked.
    ''' </summary>
    Private Sub SetupGraphResult()
        Try
            Dim blnEmpty As Boolean
            Dim i As Integer

            cboSelectField.Items.Clear()

            blnEmpty = CheckFieldEmpty(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.NumericResult))
            If blnEmpty = False Then
                '//Result
                cboSelectField.Items.Add(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.NumericResult))
            End If

            blnEmpty = CheckFieldEmpty(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.GraphicResult))
            If blnEmpty = False Then
                'errValue
                cboSelectField.Items.Add(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.GraphicResult))

            End If


            ' Selecting the first field raises cboSelectField_SelectedIndexChanged.
            If cboSelectField.Items.Count > 0 Then
                cboSelectField.SelectedIndex = 0
            End If


            ' The list is cleared and refilled only when the source has entries; otherwise the
            ' earlier items stay.
            If aParameterListFromDB.Count > 0 Then
                cboGraphParameterAll.Items.Clear()

                For i = 0 To aParameterListFromDB.Count - 1
                    cboGraphParameterAll.Items.Add(aParameterListFromDB.Item(i).ToString)
                Next

                ' A blank first entry is skipped when a second exists. For example, {"", "pH"}
                ' selects index 1, while {""} selects index 0, which CheckConditions then rejects
                ' because its length is 0.
                If Len(cboGraphParameterAll.Items(0).ToString) > 0 Then
                    cboGraphParameterAll.SelectedIndex = 0
                Else
                    If cboGraphParameterAll.Items.Count > 1 Then
                        cboGraphParameterAll.SelectedIndex = 1
                    Else
                        cboGraphParameterAll.SelectedIndex = 0 'this is blank
                    End If
                End If
            End If

            ' Same selection rule as the parameter list, applied to locations.
            If aLocationListFromDB.Count > 0 Then
                cboGraphLocationAll.Items.Clear()

                For i = 0 To aLocationListFromDB.Count - 1
                    cboGraphLocationAll.Items.Add(aLocationListFromDB.Item(i).ToString)
                Next

                If Len(cboGraphLocationAll.Items(0).ToString) > 0 Then
                    cboGraphLocationAll.SelectedIndex = 0
                Else
                    If cboGraphLocationAll.Items.Count > 1 Then
                        cboGraphLocationAll.SelectedIndex = 1
                    Else
                        cboGraphLocationAll.SelectedIndex = 0 'this is blank
                    End If
                End If
            End If

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether or not an exception was caught.
            GC.Collect()
        End Try


    End Sub

    ''' <summary>
    ''' Draws when CheckConditions passes. Otherwise an error box appears only after
    ''' blnGraphResultInitilized is set and btnGraphNow is hidden, so the initial fill and the
    ''' waiting-for-button state stay silent.
    ''' </summary>
    Private Sub RefreshResultGraph()
        Try
            If CheckConditions() = True Then
                DrawResultGraph()
            Else
                If blnGraphResultInitilized = True Then
                    '//if it has been initilized, then stop
                    '//Else if it has not been initilized, do not show the user input error.

                    If btnGraphNow.Visible = True Then
                        '//Don not Show msg.
                    Else
                        MessageBox.Show("Invalid input to draw the graph.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' All three combo handlers and the button lead to the same refresh, so any selection change
    ''' redraws once drawing is enabled.
    ''' </summary>
    Private Sub cboSelectField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelectField.SelectedIndexChanged
        Call RefreshResultGraph()
    End Sub

    Private Sub cboGraphLocationAll_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGraphLocationAll.SelectedIndexChanged
        Call RefreshResultGraph()

    End Sub

    Private Sub cboGraphParameterAll_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGraphParameterAll.SelectedIndexChanged

        Call RefreshResultGraph()
    End Sub

    ''' <summary>
    ''' The button is hidden before the refresh because CheckConditions returns False while it is
    ''' visible; in the reverse order nothing would ever draw. Errors are caught inside
    ''' RefreshResultGraph, so the cursor is always restored.
    ''' </summary>
    Private Sub btnGraphNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraphNow.Click
        Me.Cursor = Cursors.WaitCursor

        btnGraphNow.Visible = False


        Call RefreshResultGraph()

        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Fails when any combo has no selection or a zero-length item; Len of a missing item gives 0.
    ''' For example, a location list holding only "" fails. With all three combos filled, it still
    ''' returns False until btnGraphNow has been hidden.
    ''' </summary>
    Private Function CheckConditions() As Boolean
        Dim blnValid As Boolean
        Try
            If cboSelectField.SelectedIndex = -1 OrElse Len(cboSelectField.SelectedItem) = 0 OrElse _
              cboGraphLocationAll.SelectedIndex = -1 OrElse Len(cboGraphLocationAll.SelectedItem) = 0 OrElse _
              cboGraphParameterAll.SelectedIndex = -1 OrElse Len(cboGraphParameterAll.SelectedItem) = 0 Then

                blnValid = False
            Else
                If btnGraphNow.Visible = True Then
                    '//The graph Now button is available
                    blnValid = False '//user should click the button.
                Else
                    blnValid = True
                End If

            End If

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            blnValid = False
        End Try

        CheckConditions = blnValid
    End Function

    ''' <summary>
    ''' Plots the selected result field against sample date for the chosen location and parameter,
    ''' counting rows that have no date or a non-numeric result.
    ''' </summary>
    Private Sub DrawResultGraph()
        Dim strUserInput_Parameter As String
        Dim strUserInput_Location As String

        Dim strUserInput_SelectField As String

        Try

            Dim myConnection As New System.Data.OleDb.OleDbConnection(SelectedDataset.ConnectionString)
            Dim myOleDbDataAdapter As New System.Data.OleDb.OleDbDataAdapter
            Dim myOleDbDataSet As New System.Data.DataSet

            Dim strSQLString As String = ""
            Dim strSelectField As String = ""
            Dim strSelectFieldWhere As String = ""
            Dim strParamFieldWhere As String = ""

            Dim intNumberOfRecord As Integer
            Dim i As Integer

            Dim dblResult As Double
            Dim lngNumberOfSampleDateMissing As Integer
            Dim lngNumberOfResultMissing As Integer

            Dim blnHasSampleDateIsNull As Boolean
            Dim blnHasInValidResultValue As Boolean

            Dim strWarningMessage As String = ""
            Dim strInfor As String

            Dim frmWarning As frmMessageWithTiming

            strUserInput_SelectField = cboSelectField.SelectedItem
            strUserInput_Location = cboGraphLocationAll.SelectedItem
            strUserInput_Parameter = cboGraphParameterAll.SelectedItem

            ' Column order matters: Item(0) is the sample date and Item(1) is the chosen result
            ' field. The location and parameter columns are selected but not read in the loop.
            strSelectField = "SELECT [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) & "], [" & strUserInput_SelectField & "], " & _
                            "[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & "], " & _
                            "[" & strLogicField_Parameter & "] "
            strSelectFieldWhere = " [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & "] = ?"

            strParamFieldWhere = " [" & strLogicField_Parameter & "] = ?"

            ' The parameter placeholder comes before the location placeholder in the WHERE clause.
            ' OleDb binds by position, so the AddWithValue calls must stay in that same order.
            strSQLString = strSelectField & " FROM [" & InputDataTableName & "] " & " WHERE " & strParamFieldWhere & " AND " & strSelectFieldWhere & " ORDER BY [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) & "]"

            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQLString)

            myOleDbDataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQLString, myConnection)
            myOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@Parameter", If(strUserInput_Parameter, ""))
            myOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@Location", If(strUserInput_Location, ""))
            myOleDbDataSet.Clear()
            myOleDbDataAdapter.Fill(myOleDbDataSet, "SelectedResult")


            intNumberOfRecord = myOleDbDataSet.Tables("SelectedResult").Rows.Count
            ' With no rows the chart is reset and refreshed here. The Finally block still turns
            ' off the progress bar, but the Refresh after the Try is not reached.
            If intNumberOfRecord < 1 Then
                '//No result, do nothing.
                InsertMessage("No records returned.", False)
                PegoAll.PeString.SubTitle = "No records returned."
                PegoAll.PeFunction.Reset()
                PegoAll.Refresh()

                Exit Sub
            Else
                InsertMessage("Showing " & intNumberOfRecord & " record(s) of " & strUserInput_Location & " | " & strUserInput_Parameter, False)
            End If

            '//buildup control for progress bar
            Call GetProgressBarReady(intNumberOfRecord, 50, 1)


            ' Every row takes an index, including rows without a sample date; no X, Y or label is
            ' written for those indexes in the loop.
            PegoAll.PeData.Points = intNumberOfRecord

            PegoAll.PeData.Precision = Gigasoft.ProEssentials.Enums.DataPrecision.TwoDecimals

            PegoAll.PePlot.Method = Gigasoft.ProEssentials.Enums.GraphPlottingMethod.PointsPlusLine

            PegoAll.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Medium

            PegoAll.PeString.MainTitle = ""
            PegoAll.PeString.SubTitle = ""
            PegoAll.PeString.YAxisLabel = "Result Value"
            PegoAll.PeString.XAxisLabel = "Result of " & strUserInput_Parameter & " at " & strUserInput_Location
            PegoAll.PeUserInterface.Allow.FocalRect = False

            PegoAll.PeUserInterface.Allow.ZoomStyle = Gigasoft.ProEssentials.Enums.ZoomStyle.FilledRect
            PegoAll.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.Horizontal

            PegoAll.PeConfigure.PrepareImages = True
            PegoAll.PeColor.SubsetColors(0) = System.Drawing.Color.Black

            PegoAll.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None

            PegoAll.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.None

            PegoAll.PeFont.Fixed = True
            PegoAll.PeColor.BitmapGradientMode = True

            PegoAll.PePlot.Option.GradientBars = 8
            PegoAll.PePlot.Option.LineShadows = True
            PegoAll.PeConfigure.TextShadows = Gigasoft.ProEssentials.Enums.TextShadows.Shadows
            PegoAll.PeUserInterface.Scrollbar.ScrollingScaleControl = True

            lngNumberOfSampleDateMissing = 0
            lngNumberOfResultMissing = 0

            blnHasSampleDateIsNull = False
            blnHasInValidResultValue = False

            For i = 0 To intNumberOfRecord - 1
                Me.ProgressBar1.Value = i + 10
                Me.ProgressBar1.PerformStep()

                If Len(myOleDbDataSet.Tables("SelectedResult").Rows(i).Item(0).ToString) = 0 Then
                    '//If sample date is null, then don't show
                    lngNumberOfSampleDateMissing = lngNumberOfSampleDateMissing + 1
                    blnHasSampleDateIsNull = True
                Else
                    PegoAll.PeData.X(0, i) = CSng(CDate(myOleDbDataSet.Tables("SelectedResult").Rows(i).Item(0).ToString).ToOADate)
                    PegoAll.PeString.PointLabels(i) = myOleDbDataSet.Tables("SelectedResult").Rows(i).Item(0).ToString
                    ' A DBNull or non-numeric result is plotted at -1 and counted; a numeric one
                    ' is plotted as a Single. For example, "12.5" plots 12.5 while "<0.1" fails
                    ' IsNumeric and plots -1.
                    If myOleDbDataSet.Tables("SelectedResult").Rows(i).Item(1) Is DBNull.Value Then
                        lngNumberOfResultMissing = lngNumberOfResultMissing + 1
                        blnHasInValidResultValue = True
                        PegoAll.PeData.Y(0, i) = -1
                    ElseIf IsNumeric(myOleDbDataSet.Tables("SelectedResult").Rows(i).Item(1)) Then
                        dblResult = CDbl(myOleDbDataSet.Tables("SelectedResult").Rows(i).Item(1))
                        PegoAll.PeData.Y(0, i) = CSng(dblResult)
                    Else
                        PegoAll.PeData.Y(0, i) = -1
                        lngNumberOfResultMissing = lngNumberOfResultMissing + 1
                        blnHasInValidResultValue = True
                    End If

                End If

            Next

            '//finish progress bar
            Me.ProgressBar1.Value = i + 40
            ' After the loop, i equals the row count, because a For counter ends one past its
            ' upper bound; the progress value here is therefore count + 40.
            Me.ProgressBar1.PerformStep()

            strWarningMessage = ""
            ' Example: with 25 rows, 3 without date and 2 invalid, the message is the total line,
            ' then the 3-record line, then the 2-record line, separated by CR LF.
            strInfor = "Total Recods: " & intNumberOfRecord & Chr(13) & Chr(10)
            If blnHasSampleDateIsNull = True Or blnHasInValidResultValue = True Then
                '//if sampledate is null, not showing
                If blnHasSampleDateIsNull = True Then
                    strWarningMessage = strInfor & lngNumberOfSampleDateMissing & " records returned without sample date not showing in the graph."
                End If

                '//If invalid result found, set to -1
                If blnHasInValidResultValue = True Then
                    If Len(strWarningMessage) <> 0 Then
                        strWarningMessage = strWarningMessage & Chr(13) & Chr(10) & lngNumberOfResultMissing & " records returned invalid numeric values showing as -1 in the graph."
                    Else
                        ' Reached only when every row had a date, so strWarningMessage is still
                        ' empty and the total line is followed directly by the invalid-value line.
                        strWarningMessage = strInfor & strWarningMessage & Chr(13) & Chr(10) & lngNumberOfResultMissing & " records returned invalid numeric values showing as -1 in the graph"
                    End If

                End If

                InsertMessage("Warning: " & strWarningMessage, False)

                ' Show is modeless, so the warning window stays open while the method goes on to
                ' close the connection and refresh the chart.
                frmWarning = New frmMessageWithTiming
                frmWarning.UserAssignedTitle = "Warning"
                frmWarning.UserAssignedMessage = strWarningMessage
                frmWarning.UserAssignedLastTimeInSeconds = 20
                frmWarning.UserAssignedMessageInDetails = "Given location: " & strUserInput_Location & Chr(13) & Chr(10) & "Given parameter: " & strUserInput_Parameter & Chr(13) & Chr(10) & "Selected numeric field: " & strUserInput_SelectField
                frmWarning.Show()
            End If


            ' Fill opens and closes the connection itself when it starts closed, so this Close
            ' leaves it closed.
            myConnection.Close()
        Catch Excep As Exception
            MessageBox.Show("Unable to read required fields from the database file." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            ' Runs on every exit from the Try, including the early Exit Sub and any caught
            ' exception.
            Call TurnOffProgressbar()
        End Try

        ' Sits after the Try, so the chart is redrawn after a caught exception as well as after a
        ' normal draw.
        PegoAll.Refresh()



    End Sub

End Class

' Draws two bar-chart histograms of record counts per sample date: one over the whole input table
' and one filtered to a single location. Each method builds a grouped COUNT query in the SQL
' dialect chosen by SelectedDataset.ConnectionTypeIndex, passes it through
' g_objDbConnString.TableAndFieldNameHandler, fills a local DataSet and copies each group into a
' chart as an X position, a label and a Y count. A group whose key comes back empty is not
' plotted; a second query counts the rows without a sample date and reports them. Option Compare
' Text makes the string comparisons here, such as those on strGivenLocation, case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the all-records histogram on PegoHistogram. blnGivenShowAll True fills every group;
    ''' False asks Fill for at most cint_BigNumberForDate rows starting at row 0. blnGivenShowErr
    ''' only suppresses the message boxes; InsertMessage is still called either way, so the message
    ''' log gets every warning.
    ''' </summary>
    Private Sub DrawGeneralHistogram(ByVal blnGivenShowAll As Boolean, Optional ByVal blnGivenShowErr As Boolean = True)
        Try

            Dim objOleDbDataAdapter As OleDbDataAdapter
            Dim objOleDbConnection As OleDbConnection
            Dim objDataSet As DataSet
            ' Holds the number of rows found with no sample date; it is only used for the warning
            ' text.
            Dim int_blank_record_sql As Long
            Dim i As Integer
            Dim int_result As Integer
            Dim str_sql As String
            'Literal fields
            Dim str_Fields_SQL As String
            'Group by statement
            Dim str_GB_SQL As String
            'Order by statement
            Dim str_OB_SQL As String
            ' Receives the count column of each group before it is written to the chart's Y value.
            Dim int_field_type As Integer

            ' The connection is only handed to the commands and is never opened here; Fill opens
            ' and closes it around each query.
            objOleDbConnection = New OleDbConnection(SelectedDataset.ConnectionString)

            'Creating a data adapter for the connection to remove the need 
            '   to open connection to read the original data
            objOleDbDataAdapter = New OleDbDataAdapter

            'Creating a dataset to hold the information returned from the original table
            objDataSet = New DataSet

            str_sql = ""
            str_Fields_SQL = ""
            str_GB_SQL = ""
            str_OB_SQL = ""

            ' Runs before any SQL is built, because every statement below reads
            ' strLogicField_SampleDate.
            ResetLogicField()
            ' In date-only mode the group key is a per-day expression in the dialect's own syntax,
            ' so records with different times on the same day merge into one bar. The later CDate
            ' call must be able to parse the text each branch produces.
            If optShowDateOnly.Checked = True Then
                Select Case SelectedDataset.ConnectionTypeIndex
                    Case 1
                        str_Fields_SQL = "SELECT CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                        str_GB_SQL = " GROUP BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                        str_OB_SQL = " ORDER BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                    Case 2
                        str_Fields_SQL = "SELECT CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                        str_GB_SQL = " GROUP BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                        str_OB_SQL = " ORDER BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                    Case 3
                        'Oracle
                        str_Fields_SQL = "SELECT TRUNC([" & strLogicField_SampleDate & "]) AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                        str_GB_SQL = " GROUP BY TRUNC([" & strLogicField_SampleDate & "]) "
                        str_OB_SQL = " ORDER BY TRUNC([" & strLogicField_SampleDate & "]) "
                    Case 0
                        'Access
                        str_Fields_SQL = "SELECT Format([" & strLogicField_SampleDate & "], 'yyyy/mm/dd') AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                        str_GB_SQL = " GROUP BY Format([" & strLogicField_SampleDate & "], 'yyyy/mm/dd') "
                        str_OB_SQL = " ORDER BY Format([" & strLogicField_SampleDate & "], 'yyyy/mm/dd') "
                End Select
            Else
                ' Without date-only mode the raw stored value is the group key, so every distinct
                ' timestamp becomes its own bar.
                str_Fields_SQL = "SELECT [" & strLogicField_SampleDate & "], Count([" & InputDataTableName & "].[" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                str_GB_SQL = " GROUP BY [" & strLogicField_SampleDate & "] "
                str_OB_SQL = " ORDER BY [" & strLogicField_SampleDate & "] "
            End If

            ' Gives SELECT ... FROM [table] GROUP BY ... ORDER BY ..., with no WHERE, so rows with
            ' a null sample date form their own group.
            str_sql = str_Fields_SQL & " FROM [" & InputDataTableName & "] " & str_GB_SQL & str_OB_SQL

            'Replace database special field names, etc..
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, str_sql)

            objOleDbDataAdapter.SelectCommand = _
                New OleDbCommand(str_sql, objOleDbConnection)

            'Clearing the dataset
            objDataSet.Clear()

            'Filling the dataset with distinct records given criteria above
            If blnGivenShowAll = True Then
                objOleDbDataAdapter.Fill(objDataSet, _
                    "GroupedSampleDateGeneral")
            Else
                ' The overload with a start record and maximum record count stops after that many
                ' groups, so the chart only shows the leading part of the ordered result.
                objOleDbDataAdapter.Fill(objDataSet, 0, cint_BigNumberForDate, "GroupedSampleDateGeneral")
            End If


            ' One row per group, so this count is also the number of bars.
            int_result = objDataSet.Tables("GroupedSampleDateGeneral").Rows.Count

            ' With no groups, the chart is hidden and the error is logged with the True flag
            ' before any chart setting is touched, so the chart keeps whatever it held before.
            If int_result < 1 Then
                If blnGivenShowErr Then MessageBox.Show("General Histogram Error: No records returned.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                InsertMessage("General Histogram Error: No records returned.", True)
                PegoHistogram.Visible = False
                Exit Sub
            Else
                PegoHistogram.Visible = True
            End If

            ' Points must be set before the loop indexes X, Y and PointLabels from 0 to int_result
            ' - 1.
            PegoHistogram.PeData.Points = int_result
            PegoHistogram.PeData.Precision = Gigasoft.ProEssentials.Enums.DataPrecision.NoDecimals
            PegoHistogram.PePlot.Method = Gigasoft.ProEssentials.Enums.GraphPlottingMethod.Bar
            PegoHistogram.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Medium

            PegoHistogram.PeString.MainTitle = ""
            PegoHistogram.PeString.SubTitle = ""
            PegoHistogram.PeString.YAxisLabel = "Count of records"
            PegoHistogram.PeString.XAxisLabel = "Histogram of all sample points"

            PegoHistogram.PeUserInterface.Allow.Customization = False
            PegoHistogram.PeUserInterface.Allow.FocalRect = False
            PegoHistogram.PeUserInterface.Allow.ZoomStyle = Gigasoft.ProEssentials.Enums.ZoomStyle.FramedRect
            PegoHistogram.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.Horizontal

            PegoHistogram.PeConfigure.PrepareImages = True
            PegoHistogram.PeColor.SubsetColors(0) = Color.Black
            PegoHistogram.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
            PegoHistogram.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.None
            PegoHistogram.PeFont.Fixed = True

            PegoHistogram.PeColor.BitmapGradientMode = True
            PegoHistogram.PePlot.Option.GradientBars = 8
            PegoHistogram.PePlot.Option.LineShadows = True
            PegoHistogram.PeConfigure.TextShadows = Gigasoft.ProEssentials.Enums.TextShadows.Shadows
            PegoHistogram.PeUserInterface.Scrollbar.ScrollingScaleControl = True

            ' Each row i maps to point i. Skipped rows leave their point with whatever values it
            ' already held, because Points still counts them.
            For i = 0 To int_result - 1

                'Validity check
                If Len(objDataSet.Tables("GroupedSampleDateGeneral").Rows(i).Item(0).ToString) = 0 Then

                    'Building str_sql based on users' inputs and selection box data inputs
                    str_sql = "SELECT [" & InputDataTableName & "].[" & strLogicField_SampleDate & "] " & _
                    "FROM [" & InputDataTableName & "]  " & _
                    "WHERE (([" & InputDataTableName & "].[" & strLogicField_SampleDate & "]) Is Null) "

                    'Replace database special field names, etc..
                    g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, str_sql)

                    objOleDbDataAdapter.SelectCommand = _
                        New OleDbCommand(str_sql, objOleDbConnection)

                    ' Goes into its own table in the same DataSet, so the grouped table being
                    ' looped over is left untouched.
                    objOleDbDataAdapter.Fill(objDataSet, _
                            "InvalidGroupedSampleDateGeneral")
                    int_blank_record_sql = objDataSet.Tables("InvalidGroupedSampleDateGeneral").Rows.Count

                    If int_blank_record_sql > 0 Then
                        If blnGivenShowErr Then MessageBox.Show("General Histogram: " & int_blank_record_sql & " record(s) returned without sample date.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        InsertMessage("General Histogram: " & int_blank_record_sql & " record(s) returned without sample date.", False)
                    End If

                    Continue For
                Else
                    ' The X value is the OLE Automation number of the parsed key, which keeps bars
                    ' in date order on a numeric axis. A key CDate cannot parse throws and ends
                    ' the whole drawing in the Catch below.
                    PegoHistogram.PeData.X(0, i) = CDate(objDataSet.Tables("GroupedSampleDateGeneral").Rows(i).Item(0).ToString).ToOADate
                    PegoHistogram.PeString.PointLabels(i) = objDataSet.Tables("GroupedSampleDateGeneral").Rows(i).Item(0).ToString
                    ' Implicit String to Integer conversion; a count beyond the Integer range
                    ' would throw into the Catch.
                    int_field_type = objDataSet.Tables("GroupedSampleDateGeneral").Rows(i).Item(1).ToString
                    PegoHistogram.PeData.Y(0, i) = int_field_type
                End If

            Next

            'Close current open database connection
            objOleDbConnection.Close()

            ' Redraws only after every point is set, so the chart never shows a half-filled
            ' series.
            PegoHistogram.Refresh()

            Exit Sub
        Catch ex As Exception
            ' Every failure, whether in SQL, parsing or the chart, ends here with just a message
            ' box. The chart keeps the settings applied before the failure.
            MessageBox.Show(Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub


    ''' <summary>
    ''' Same flow as DrawGeneralHistogram, but rows are limited to strGivenLocation and the result
    ''' is drawn on PegoLocation. An empty location selects rows whose location is empty or null.
    ''' </summary>
    Private Sub DrawHistogramByLocation(ByVal strGivenLocation As String, ByVal blnGivenShowAll As Boolean, Optional ByVal blnGivenShowErr As Boolean = True)


        ' Any exception below is caught at the end and reported together with the location
        ' message.
        Try
            Dim objOleDbDataAdapter As OleDbDataAdapter
            Dim objOleDbConnection As OleDbConnection
            Dim objDataSet As DataSet
            Dim int_blank_record_sql As Long
            Dim i As Integer
            Dim int_result As Integer
            Dim str_sql As String

            'WHERE statement
            Dim str_WHERE_SQL As String
            'Literal fields
            Dim str_Fields_SQL As String
            'Group by statement
            Dim str_GB_SQL As String
            'Order by statement
            Dim str_OB_SQL As String
            Dim int_field_type As Integer

            objOleDbConnection = New OleDbConnection(SelectedDataset.ConnectionString)

            'Creating a data adapter for the connection to remove the need 
            '   to open connection to read the original data
            objOleDbDataAdapter = New OleDbDataAdapter

            'Creating a dataset to hold the information returned from the original table
            objDataSet = New DataSet

            str_sql = ""
            str_WHERE_SQL = ""
            str_Fields_SQL = ""
            str_GB_SQL = ""
            str_OB_SQL = ""

            ResetLogicField()

            ' The ? is an OLE DB positional placeholder, bound to strGivenLocation further down.
            ' Null sample dates are excluded here, unlike in the general histogram.
            str_WHERE_SQL = " WHERE ( [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) _
                & "] = ? ) AND (Not ([" & strLogicField_SampleDate & "] Is Null)) "

            ' For an empty location the clause has no placeholder, matching '' or NULL, so no
            ' parameter may be bound. The binding below checks the same condition.
            If strGivenLocation = "" Then
                str_WHERE_SQL = " WHERE (( [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & "] ='') OR ( [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & "] Is Null )) AND (Not ([" & strLogicField_SampleDate & "] Is Null)) "
            End If

            ' Same per-dialect day grouping as the general histogram. Here Case Else, rather than
            ' only index 0, takes the Format branch.
            If optShowDateOnly.Checked = True Then
                Select Case SelectedDataset.ConnectionTypeIndex
                    Case 1
                        str_Fields_SQL = "SELECT CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                        str_GB_SQL = " GROUP BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                        str_OB_SQL = " ORDER BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                    Case 2
                        str_Fields_SQL = "SELECT CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "

                        str_GB_SQL = " GROUP BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                        str_OB_SQL = " ORDER BY CONVERT(varchar, [" & strLogicField_SampleDate & "], 101) "
                    Case 3
                        'Oracle
                        str_Fields_SQL = "SELECT TRUNC([" & strLogicField_SampleDate & "]) AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                        str_GB_SQL = " GROUP BY TRUNC([" & strLogicField_SampleDate & "]) "
                        str_OB_SQL = " ORDER BY TRUNC([" & strLogicField_SampleDate & "]) "
                    Case Else
                        'Access
                        str_Fields_SQL = "SELECT Format([" & strLogicField_SampleDate & "], 'yyyy/mm/dd') AS Expr1, Count([" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                        str_GB_SQL = " GROUP BY Format([" & strLogicField_SampleDate & "], 'yyyy/mm/dd') "
                        str_OB_SQL = " ORDER BY Format([" & strLogicField_SampleDate & "], 'yyyy/mm/dd') "
                End Select
            Else
                str_Fields_SQL = "SELECT [" & strLogicField_SampleDate & "], Count([" & InputDataTableName & "].[" & strLogicField_SampleDate & "]) AS CountOfSampleDate "
                str_GB_SQL = " GROUP BY [" & strLogicField_SampleDate & "] "
                str_OB_SQL = " ORDER BY [" & strLogicField_SampleDate & "] "
            End If

            ' WHERE goes between FROM and GROUP BY, so the filter applies before grouping.
            str_sql = str_Fields_SQL & " FROM [" & InputDataTableName & "] " & str_WHERE_SQL & str_GB_SQL & str_OB_SQL

            'Replace database special field names, etc..
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, str_sql)

            objOleDbDataAdapter.SelectCommand = _
                New OleDbCommand(str_sql, objOleDbConnection)
            ' OLE DB binds parameters by position, so the name "?" is not matched against the SQL.
            ' Adding a parameter when the SQL has no placeholder would make the command's
            ' parameter count disagree with the text.
            If strGivenLocation <> "" Then
                objOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", strGivenLocation)
            End If

            'Clearing the dataset
            objDataSet.Clear()

            'Filling the dataset with distinct records given criteria above
            If blnGivenShowAll = True Then
                objOleDbDataAdapter.Fill(objDataSet, _
                "GroupedSampleDateByLocation")
            Else
                ' As in the general histogram, this caps the number of groups read to
                ' cint_BigNumberForDate.
                objOleDbDataAdapter.Fill(objDataSet, 0, cint_BigNumberForDate, "GroupedSampleDateByLocation")
            End If

            int_result = objDataSet.Tables("GroupedSampleDateByLocation").Rows.Count

            ' The location text is appended to the message, so an empty location shows as a
            ' message ending after the colon.
            If int_result < 1 Then
                If blnGivenShowErr Then MessageBox.Show("Histogram Error: No records returned for selected location: " & strGivenLocation, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                InsertMessage("Histogram Error: No records returned for selected location: " & strGivenLocation, True)
                PegoLocation.Visible = False
                Exit Sub
            Else
                PegoLocation.Visible = True
            End If

            PegoLocation.PeData.Points = int_result
            PegoLocation.PeData.Precision = Gigasoft.ProEssentials.Enums.DataPrecision.NoDecimals
            PegoLocation.PePlot.Method = Gigasoft.ProEssentials.Enums.GraphPlottingMethod.Bar
            PegoLocation.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Medium

            PegoLocation.PeString.MainTitle = ""
            PegoLocation.PeString.SubTitle = ""
            PegoLocation.PeString.YAxisLabel = "Count of records"
            ' With an empty location the label reads just "Histogram of ".
            PegoLocation.PeString.XAxisLabel = "Histogram of " & strGivenLocation

            PegoLocation.PeUserInterface.Allow.Customization = False
            PegoLocation.PeUserInterface.Allow.FocalRect = False
            PegoLocation.PeUserInterface.Allow.ZoomStyle = Gigasoft.ProEssentials.Enums.ZoomStyle.FramedRect
            PegoLocation.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.Horizontal

            PegoLocation.PeConfigure.PrepareImages = True
            PegoLocation.PeColor.SubsetColors(0) = Color.Black
            PegoLocation.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
            PegoLocation.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.None
            PegoLocation.PeFont.Fixed = True

            PegoLocation.PeColor.BitmapGradientMode = True
            PegoLocation.PePlot.Option.GradientBars = 8
            PegoLocation.PePlot.Option.LineShadows = True
            PegoLocation.PeConfigure.TextShadows = Gigasoft.ProEssentials.Enums.TextShadows.Shadows
            PegoLocation.PeUserInterface.Scrollbar.ScrollingScaleControl = True

            For i = 0 To int_result - 1

                'Validity check
                If Len(objDataSet.Tables("GroupedSampleDateByLocation").Rows(i).Item(0).ToString) = 0 Then

                    'Building str_sql based on users' inputs and selection box data inputs
                    str_sql = "SELECT [" & InputDataTableName & "].[" & strLogicField_SampleDate & "] " & _
                    "FROM [" & InputDataTableName & "] " & _
                    " WHERE ((([" & InputDataTableName & "].[" & strLogicField_SampleDate & "]) Is Null) AND (([" & InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & "])=?))"

                    'Replace database special field names, etc..
                    g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, str_sql)

                    objOleDbDataAdapter.SelectCommand = New OleDbCommand(str_sql, objOleDbConnection)
                    ' If() replaces Nothing with an empty string so the parameter always has a
                    ' value.
                    objOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strGivenLocation, String.Empty))

                    ' Kept in a separate table so the grouped table being looped over is not
                    ' changed.
                    objOleDbDataAdapter.Fill(objDataSet, "InvalidGroupedSampleDateByLocation")
                    int_blank_record_sql = objDataSet.Tables("InvalidGroupedSampleDateByLocation").Rows.Count

                    If int_blank_record_sql > 0 Then
                        If blnGivenShowErr Then MessageBox.Show("Histogram: " & int_blank_record_sql & " record(s) returned without sample date, which is not showed for SampleLocation " & strGivenLocation, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        InsertMessage("Histogram: " & int_blank_record_sql & " record(s) returned without sample date, which is not showed for SampleLocation " & strGivenLocation, False)
                    End If

                    Continue For
                Else
                    ' X is the OLE Automation number of the parsed key, as in the general
                    ' histogram, and a parse failure ends in the Catch.
                    PegoLocation.PeData.X(0, i) = CDate(objDataSet.Tables("GroupedSampleDateByLocation").Rows(i).Item(0).ToString).ToOADate
                    PegoLocation.PeString.PointLabels(i) = objDataSet.Tables("GroupedSampleDateByLocation").Rows(i).Item(0).ToString
                    ' The count goes through the same implicit String to Integer conversion as in
                    ' the general histogram.
                    int_field_type = objDataSet.Tables("GroupedSampleDateByLocation").Rows(i).Item(1).ToString
                    PegoLocation.PeData.Y(0, i) = int_field_type
                End If

            Next

            'Close current open database connection
            objOleDbConnection.Close()

            ' Redraws once all points for the location are set.
            PegoLocation.Refresh()

            Exit Sub
        Catch ex As Exception
            ' Prefixes the error text with the location message; no partial chart cleanup happens
            ' here.
            MessageBox.Show("Unable to draw histogram based on this location." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

End Class

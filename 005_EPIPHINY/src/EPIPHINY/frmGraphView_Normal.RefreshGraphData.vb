' Queries the database once for each subset setup and loads the X/Y results into the ProEssentials
' chart Pesgo1, then rebuilds the chart's axis labels and repaints it.
' BasedOnCurrentSetupRefreshTheGraph drives the work: it prepares the subcharts with
' ResetSubChart, calls RunSubQueryAndPopulateSubsetData, and then applies per-subset styles and X
' and Y axis labels. RunSubQueryAndPopulateSubsetData builds one SQL statement per subset and
' calls PreLoadData, which fills that subset's X and Y arrays by reference and appends any
' warnings to a shared message string. The shared DataSet dstCurrentDataSet is cleared and reused
' for every query, so the subsets must be loaded one after another.
Imports System.Data.OleDb
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums


Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form


#Region "MAIN FUNCTIONS"


    ''' <summary>
    ''' Returns True when the graph was redrawn, including when there are no subcharts. Returns
    ''' False when ResetSubChart fails or an exception occurs. The data load must finish before the
    ''' style loop runs, because SubsetColors, SubsetLineTypes and Methods are indexed by the same
    ''' subset number i that the load uses.
    ''' </summary>
    Private Function BasedOnCurrentSetupRefreshTheGraph() As Boolean

        Try
            Dim i As Integer
            Dim intRealSubsetSize As Integer

            ' The subchart count is one less than the value FindTheFirstEmptyList returns. Zero
            ' means there is nothing to plot.
            Dim intSubcharts As Integer = FindTheFirstEmptyList() - 1

            intRealSubsetSize = aCurrentSetups.Count

            Dim blnShouldBeUsed As Boolean = True

            Dim astrUnitNameShared As String = ""
            Dim astrParamNameShared As String = ""

            Dim astrUnitNameCurrent As String = ""
            Dim astrParamNameCurrent As String = ""


            Call SetupMajorTextFeatuesWithCurrentConfigs()
            Call InsertMessage("--", False)
            Call InsertMessage("Current DB: " & Global.My.MySettings.Default.ProjectCurrentSelectedDB, False)

            ' Display 0 subchart
            If intSubcharts = 0 Then
                ' With no subcharts the chart is only repainted and no query runs, yet the method
                ' still reports success.
                Pesgo1.Refresh()
                BasedOnCurrentSetupRefreshTheGraph = True
                Exit Function
            End If


            Dim i_Axis As Integer
            ' VB sizes this array with intSubcharts as its upper bound, so it holds intSubcharts +
            ' 1 entries. The label code below reads it at i_Axis + 1, so slot 0 is never consulted
            ' here.
            Dim aSubChartAxix(intSubcharts) As Integer

            ' Define which axis should use subset's own axies
            If Not ResetSubChart(intSubcharts, intRealSubsetSize, aSubChartAxix) Then
                BasedOnCurrentSetupRefreshTheGraph = False
                Exit Function
            End If


            Call RunSubQueryAndPopulateSubsetData()

            ' Carry over individual subset settings
            If chkStyleSticky.Checked Then
                For i = 0 To aCurrentSetups.Count - 1

                    ' Only non-empty stored values override the chart's current style. The colour
                    ' is held as text of an ARGB integer and is converted with CInt.
                    If (Len(aCurrentSetups(i).SubsetColors) > 0) Then
                        Pesgo1.PePlot.SubsetColors(i) = Color.FromArgb(CInt(aCurrentSetups(i).SubsetColors))
                    End If

                    If (Len(aCurrentSetups(i).SubsetLineTypes) > 0) Then
                        Pesgo1.PePlot.SubsetLineTypes(i) = aCurrentSetups(i).SubsetLineTypes
                    End If

                    If (Len(aCurrentSetups(i).SubsetPointTypes) > 0) Then
                        Pesgo1.PePlot.SubsetPointTypes(i) = aCurrentSetups(i).SubsetPointTypes
                    End If

                    ' The plot method is copied for every subset, unlike the three optional styles
                    ' above.
                    Pesgo1.PePlot.Methods(i) = aCurrentSetups(i).SubsetPlotMethodIndex
                Next
            End If


            ' Set X axis lable
            If cboXAxisOptions.SelectedIndex = 1 Then
                ' For example, a range of 1 Jan to 31 Mar gives "1/1 ~ 3/31" in short-date form.
                ' When the graph is not a time series, the X field name is appended after two
                ' spaces.
                Pesgo1.PeString.XAxisLabel = SelectedSampleDateStart.ToShortDateString & " ~ " & SelectedSampleDateEnd.ToShortDateString
                If Not GraphingTimeSeries Then
                    Pesgo1.PeString.XAxisLabel = Pesgo1.PeString.XAxisLabel & "  " & GraphingFieldNameX
                End If
            Else
                Pesgo1.PeString.XAxisLabel = objCurrentTextSetups.XLabel
            End If


            ' Each pass selects one axis through WorkingAxis, so the PeData and PeString settings
            ' that follow apply to that subchart only.
            For i_Axis = 0 To intSubcharts - 1
                Pesgo1.PeGrid.WorkingAxis = i_Axis
                Pesgo1.PeData.ScaleForYData = 0
                ' Add multiple text in case the source is not NUMBER
                If cboYAxisOptions.SelectedIndex = 1 Then
                    astrUnitNameShared = ""
                    astrParamNameShared = ""
                    blnShouldBeUsed = True

                    ' Build text Y axis label (SHOWN or DISAPPEARING)
                    For i = 0 To aCurrentSetups.Count - 1
                        ' Only subsets assigned to the current subchart contribute to its label.
                        If aCurrentSetups(i).SubChartIndex = i_Axis Then
                            astrUnitNameCurrent = aCurrentSetups(i).UnitName
                            astrParamNameCurrent = aCurrentSetups(i).ParameterName

                            ' Units are collected without duplicates, using a case-insensitive
                            ' substring test. A unit is skipped if its text already appears
                            ' anywhere in the shared string, so "mg" is not added after "mg/L".
                            If Len(astrUnitNameShared) = 0 Then
                                astrUnitNameShared = astrUnitNameCurrent
                            ElseIf InStr(astrUnitNameShared, astrUnitNameCurrent, vbTextCompare) <= 0 Then
                                astrUnitNameShared = astrUnitNameShared & ", " & astrUnitNameCurrent
                            End If

                            ' A second, different parameter name switches the label to units only.
                            If Len(astrParamNameShared) = 0 Then
                                astrParamNameShared = astrParamNameCurrent
                            ElseIf InStr(astrParamNameShared, astrParamNameCurrent, vbTextCompare) <= 0 Then
                                blnShouldBeUsed = False
                            End If
                        End If
                    Next

                    ' For example, two subsets for "Lead" in "mg/L" and "ug/L" give "Lead   (mg/L,
                    ' ug/L)". Two subsets for "Lead" and "Zinc", both in "mg/L", give just "mg/L".
                    ' A single "pH" with no unit gives "pH".
                    If blnShouldBeUsed Then
                        If Len(astrUnitNameShared) = 0 Then
                            ' A value of 1 for this subchart sends the label to the right-hand Y
                            ' axis. Any other value uses the left axis.
                            If aSubChartAxix(i_Axis + 1) = 1 Then
                                Pesgo1.PeString.RYAxisLabel = astrParamNameShared
                            Else
                                Pesgo1.PeString.YAxisLabel = astrParamNameShared
                            End If
                        Else
                            If aSubChartAxix(i_Axis + 1) = 1 Then
                                Pesgo1.PeString.RYAxisLabel = astrParamNameShared & "   (" & astrUnitNameShared & ")"
                            Else
                                Pesgo1.PeString.YAxisLabel = astrParamNameShared & "   (" & astrUnitNameShared & ")"
                            End If

                        End If
                    Else
                        If aSubChartAxix(i_Axis + 1) = 1 Then
                            Pesgo1.PeString.RYAxisLabel = astrUnitNameShared
                        Else
                            Pesgo1.PeString.YAxisLabel = astrUnitNameShared
                        End If
                    End If
                Else
                    If aSubChartAxix(i_Axis + 1) = 1 Then
                        Pesgo1.PeString.RYAxisLabel = objCurrentTextSetups.YLabel
                    Else
                        Pesgo1.PeString.YAxisLabel = objCurrentTextSetups.YLabel
                    End If

                End If
                ' Restoring axis 0 keeps later chart calls from landing on the last subchart
                ' touched in this loop.
                Pesgo1.PeGrid.WorkingAxis = 0

            Next


            ' The image is rebuilt from the new data and labels before the control is repainted.
            Pesgo1.PeFunction.ReinitializeResetImage()
            Pesgo1.Refresh()

            BasedOnCurrentSetupRefreshTheGraph = True

        Catch ex As Exception
            ' Any failure is reported through the VB Err object and turns into a False result for
            ' the caller.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            BasedOnCurrentSetupRefreshTheGraph = False
        End Try
    End Function


    ''' <summary>
    ''' Loads every subset into the chart. Each subset occupies its own fixed block of intMaxPoints
    ''' slots in the chart's X and Y data. Warnings from all subsets are gathered into one message
    ''' that is shown once at the end.
    ''' </summary>
    Private Sub RunSubQueryAndPopulateSubsetData()

        Dim aActualPoints As Integer = 0

        Call InsertMessage(" -------------- " & Now.ToString, False)

        Try

            ' Points is the per-subset capacity. Clearing Xii and Yii drops old data, so every
            ' subset, including ones already loaded, must be written back below.
            Pesgo1.PeData.Points = intMaxPoints
            Pesgo1.PeData.SubsetByPoint = True
            Pesgo1.PeData.Xii.Clear()
            Pesgo1.PeData.Yii.Clear()

            Dim astrLocationName As String
            Dim astrParamName As String
            Dim astrFullName As String
            Dim astrUnitName As String
            Dim strSqlText As String

            Dim i As Integer
            Dim astrReturnMessage As String = ""
            Dim blnHasOverLimitData As Boolean = False

            For i = 0 To aCurrentSetups.Count - 1
                astrFullName = aCurrentSetups(i).SubsetLabelWithUnit

                ' A subset whose DataHasBeenPopulated is True skips the query and reuses the X and
                ' Y arrays it already holds.
                If aCurrentSetups(i).DataHasBeenPopulated = False Then

                    ' Single quotes are doubled so each name can sit inside a quoted SQL literal.
                    astrParamName = Replace(aCurrentSetups(i).ParameterName, "'", "''")
                    astrLocationName = Replace(aCurrentSetups(i).LocationName, "'", "''")
                    astrUnitName = Replace(aCurrentSetups(i).UnitName, "'", "''")

                    ' If the current query has no WHERE text, the subset filter opens a new WHERE
                    ' clause. Otherwise it is appended with AND.
                    If Len(QueryCurrent.SQL_Where) = 0 Then
                        ' An empty unit name matches rows whose field at index 6 of
                        ' astrReservedFieldTranslated_tData IS NULL. A non-empty unit must match
                        ' that field exactly.
                        If Len(astrUnitName) = 0 Then
                            strSqlText = "SELECT [" & GraphingFieldNameX & "], [" & GraphingFieldNameY & "] " &
                                          QueryCurrent.SQL_From &
                                          " WHERE [" & modTableStructure.astrReservedFieldTranslated_tData(3) & "] = '" & astrParamName & "'  " &
                                          "AND [" & GraphingLocationName & "] = '" & astrLocationName & "'  " &
                                          "AND [" & modTableStructure.astrReservedFieldTranslated_tData(6) & "] IS NULL  " &
                                          "ORDER BY [" & GraphingFieldNameX & "]"
                        Else
                            strSqlText = "SELECT [" & GraphingFieldNameX & "], [" & GraphingFieldNameY & "] " &
                                          QueryCurrent.SQL_From &
                                          " WHERE [" & modTableStructure.astrReservedFieldTranslated_tData(3) & "] = '" & astrParamName & "'  " &
                                          "AND [" & GraphingLocationName & "] = '" & astrLocationName & "'  " &
                                          "AND [" & modTableStructure.astrReservedFieldTranslated_tData(6) & "] = '" & astrUnitName & "'  " &
                                          "ORDER BY [" & GraphingFieldNameX & "]"
                        End If
                    Else
                        If Len(astrUnitName) = 0 Then
                            strSqlText = "SELECT [" & GraphingFieldNameX & "], [" & GraphingFieldNameY & "] " &
                                          QueryCurrent.SQL_From & QueryCurrent.SQL_Where &
                                          " AND [" & modTableStructure.astrReservedFieldTranslated_tData(3) & "] = '" & astrParamName & "'  " &
                                          "AND [" & GraphingLocationName & "] = '" & astrLocationName & "'  " &
                                          "AND [" & modTableStructure.astrReservedFieldTranslated_tData(6) & "] IS NULL  " &
                                          "ORDER BY [" & GraphingFieldNameX & "]"
                        Else
                            strSqlText = "SELECT [" & GraphingFieldNameX & "], [" & GraphingFieldNameY & "] " &
                                          QueryCurrent.SQL_From & QueryCurrent.SQL_Where &
                                          " AND [" & modTableStructure.astrReservedFieldTranslated_tData(3) & "] = '" & astrParamName & "'  " &
                                          "AND [" & GraphingLocationName & "] = '" & astrLocationName & "'  " &
                                          "AND [" & modTableStructure.astrReservedFieldTranslated_tData(6) & "] = '" & astrUnitName & "'  " &
                                          "ORDER BY [" & GraphingFieldNameX & "]"
                        End If

                    End If

                    ' The stored arrays are reset before PreLoadData re-dimensions them by
                    ' reference.
                    aCurrentSetups(i).ResetSubSetXY()
                    aActualPoints = 0
                    Call PreLoadData(i, astrFullName, strSqlText, aCurrentSetups(i).SubSetX, aCurrentSetups(i).SubSetY, astrReturnMessage, aActualPoints)
                    ' A subset that returned more rows than one block can hold is passed to
                    ' MutipleYValuesHandler with its arrays and the shared message.
                    If aActualPoints > intMaxPoints Then
                        Call MutipleYValuesHandler(astrFullName, i, aCurrentSetups(i).SubSetX, aCurrentSetups(i).SubSetY, astrReturnMessage)
                        blnHasOverLimitData = True
                    End If
                End If

                ' Each subset's data starts at intMaxPoints * i. For example, with intMaxPoints of
                ' 500, subset 2 starts at slot 1000. The first call passes SubSetX and the second
                ' passes SubSetY, each with SubsetDataDimension values.
                Call Api.PEvsetEx(Pesgo1.PeSpecial.HObject, 3013, intMaxPoints * i, aCurrentSetups(i).SubsetDataDimension, aCurrentSetups(i).SubSetX, 0L)
                Call Api.PEvsetEx(Pesgo1.PeSpecial.HObject, 3014, intMaxPoints * i, aCurrentSetups(i).SubsetDataDimension, aCurrentSetups(i).SubSetY, 0L)
            Next

            ' The combined warnings are also copied to the clipboard so the user can paste them
            ' elsewhere.
            If Len(astrReturnMessage) > 0 Then
                MessageBox.Show(astrReturnMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call Clipboard.SetDataObject(astrReturnMessage)
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Runs one SQL query and turns its first column into X values and its second column into Y
    ''' values, sizing both arrays to the number of rows returned. On no rows or on an error, both
    ''' arrays are set to Nothing. On an error the count is also set to 0. Warning text is appended
    ''' to strReturnText and is never overwritten.
    ''' </summary>
    Private Sub PreLoadData(ByVal intGivenStep As Integer, ByVal strGivenSubsetName As String, ByVal strGivenSQL As String, _
                            ByRef adblX() As Double, ByRef adblY() As Double, ByRef strReturnText As String, ByRef intReturnRealPointsNumber As Integer)

        Dim objAdapter As New OleDbDataAdapter

        Dim blnHasNonNumericalValue As Boolean = False
        Dim blnHasNonTimeValue As Boolean = False
        Dim objConn As OleDbConnection
        Dim fValue As Double
        Dim intRowsNumber As Integer
        Dim ret1 As Integer
        Dim ret2 As Integer
        Dim strRecordsReturn As String
        Dim strConnString As String

        Dim strReturnTextInside As String = ""
        strConnString = ""

        ' A type index of 0 builds an Access connection string from the file path. A type index of
        ' 1 or higher uses the SQL connection string as it stands.
        If QR_DB_TypeIndex = 0 Then g_objConnString.ConnectionFilePath = QR_DB_AccessPath : strConnString = g_objConnString.ConnectionString

        If QR_DB_TypeIndex >= 1 Then strConnString = QR_DB_SQL.ConnectionString

        objConn = New OleDbConnection(strConnString)

        Try
            ' Translate tableName and fieldNames
            Call g_objConnString.TableAndFieldNameHandler(QR_DB_SQL.ConnectionTypeIndex, strGivenSQL)

            objAdapter.SelectCommand = New OleDbCommand(strGivenSQL, objConn)
            ' Clearing the shared DataSet removes the previous subset's rows before this subset's
            ' rows are filled in.
            dstCurrentDataSet.Clear()
            ' Fill opens the connection itself when it is closed and closes it again afterwards.
            objAdapter.Fill(dstCurrentDataSet, "CurrentSubSetData")
            intReturnRealPointsNumber = dstCurrentDataSet.Tables("CurrentSubSetData").Rows.Count

            ' A query with no rows is only logged and adds nothing to the returned warning text.
            If intReturnRealPointsNumber < 1 Then
                InsertMessage("No records returned for subset No." & intGivenStep, True)
                adblX = Nothing : adblY = Nothing
                Exit Sub
            End If

            InsertMessage("Subset No." & intGivenStep & " (" & strGivenSubsetName & ") has " & intReturnRealPointsNumber & " records. ", False)

            ' ReDim fills the new arrays with zeros, so any row that is skipped below keeps X = 0
            ' and Y = 0.
            ReDim adblX(0 To intReturnRealPointsNumber - 1)
            ReDim adblY(0 To intReturnRealPointsNumber - 1)

            ret1 = 0 : ret2 = 0 : blnHasNonNumericalValue = False : blnHasNonTimeValue = False

            If GraphingTimeSeries Then
                For intRowsNumber = 0 To intReturnRealPointsNumber - 1
                    ' A row with an empty first column is counted in ret1, and its slot keeps its
                    ' zero values.
                    If Len(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(0).ToString) = 0 Then
                        ret1 = ret1 + 1 : blnHasNonTimeValue = True
                    Else
                        ' Dates are converted to OLE Automation date numbers so the chart can plot
                        ' time as a Double.
                        adblX(intRowsNumber) = CDate(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(0).ToString).ToOADate()

                        ' A null or non-numeric Y value is plotted as -1 and counted in ret2.
                        If dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(1) Is DBNull.Value Then
                            ret2 = ret2 + 1 : blnHasNonNumericalValue = True : adblY(intRowsNumber) = -1
                        ElseIf IsNumeric(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(1)) Then
                            fValue = dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(1) : adblY(intRowsNumber) = fValue
                        Else
                            adblY(intRowsNumber) = -1
                            ret2 = ret2 + 1 : blnHasNonNumericalValue = True
                        End If
                    End If
                Next
            Else
                For intRowsNumber = 0 To intReturnRealPointsNumber - 1
                    If Len(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(0).ToString) = 0 Then
                        ret1 = ret1 + 1 : blnHasNonTimeValue = True
                    Else
                        ' CDbl throws on non-numeric X text, which sends control to the Catch
                        ' block and abandons the whole subset.
                        adblX(intRowsNumber) = CDbl(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(0).ToString)

                        If dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(1) Is DBNull.Value Then
                            ret2 = ret2 + 1 : blnHasNonNumericalValue = True : adblY(intRowsNumber) = -1
                        ElseIf IsNumeric(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(1)) Then
                            fValue = dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intRowsNumber).Item(1) : adblY(intRowsNumber) = fValue
                        Else
                            adblY(intRowsNumber) = -1
                            ret2 = ret2 + 1 : blnHasNonNumericalValue = True
                        End If
                    End If
                Next
            End If


            strRecordsReturn = intReturnRealPointsNumber & " recods returned for subset No." & intGivenStep & " " & strGivenSubsetName & vbNewLine

            ' For example, 40 rows with 2 missing X values and 3 bad Y values give the header
            ' line, then a line "2 records ... not showing", then a line "3 records ... showing as
            ' -1".
            If blnHasNonTimeValue = True Or blnHasNonNumericalValue = True Then
                If blnHasNonTimeValue = True Then
                    strReturnTextInside = strRecordsReturn & "  " & ret1 & " records returned without sample date not showing in the graph."
                End If
                If blnHasNonNumericalValue = True Then
                    If Len(strReturnTextInside) <> 0 Then
                        strReturnTextInside = strReturnTextInside & vbNewLine & "  " & ret2 & " records returned invalid numeric values showing as -1 in the graph."
                    Else
                        strReturnTextInside = strRecordsReturn & "  " & ret2 & " records returned invalid numeric values showing as -1 in the graph."
                    End If
                End If
                ' Messages from separate subsets are joined with a blank line between them.
                If Len(strReturnText) = 0 Then
                    strReturnText = strReturnTextInside
                Else
                    strReturnText = strReturnText & vbNewLine & vbNewLine & strReturnTextInside
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Clearing the outputs means the caller has no stale arrays after a failed query.
            adblX = Nothing : adblY = Nothing : intReturnRealPointsNumber = 0
        End Try

    End Sub


#End Region


End Class
End Namespace

' Builds a multi-axis layout on the ProEssentials chart Pesgo1 from up to six subset list boxes,
' where each list becomes one sub-chart and its item count sets how many consecutive subsets share
' that axis. ResetSubChart sizes the axes first, then asks FinalAxisLeftOrRightGroupOrExtraCheck
' for a side flag and group number per sub-chart. From those it derives how many axes overlap in
' each panel, splits the height evenly, and copies legend labels and plot methods from the list
' items into one flat subset index. The form field intLastTotalSubcharts remembers the panel count
' last used for proportions, and the reset button zeroes it so the next layout recomputes them.
' The text box handler only warns about sub-chart counts outside 1 to 6.
Imports Gigasoft.ProEssentials.Enums
Imports Gigasoft.ProEssentials

Imports EltaTix
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing.Printing

Imports EPIPHINY.CsvReader


Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the chart was reconfigured. Returns False when the side/group check
    ''' rejects the setup, when more than six sub-charts are requested, or when any step throws,
    ''' after showing a message box. intGivenMoreThanOneSubCharts is the number of lists used,
    ''' starting from lstSubset1. Labels and methods are written at flat indices up to the total
    ''' item count of those lists minus one, so intGivenMoreThanOneSubSets needs to cover that
    ''' total.
    ''' </summary>
    Private Function ResetSubChart(ByVal intGivenMoreThanOneSubCharts As Integer, _
                                   ByVal intGivenMoreThanOneSubSets As Integer, _
                                   ByRef intReturnAxisOnRightSide() As Integer) As Boolean

        Try

            Dim i As Integer
            Dim intLabel1 As Integer
            Dim intLabel2 As Integer
            Dim intLabel3 As Integer
            Dim intLabel4 As Integer
            Dim intLabel5 As Integer
            Dim intLabel6 As Integer
            Dim intLoopingTimes As Integer
            Dim intReturnSubsetMax() As Integer
            Dim bolAsGroup As Boolean = False

            Pesgo1.PeData.Subsets = intGivenMoreThanOneSubSets
            ' Clearing first drops axis counts left from an earlier layout with more sub-charts.
            ' Entry k holds the subset count of axis k, e.g. lists of 2 and 3 items give axis 0
            ' subsets 0-1 and axis 1 subsets 2-4. A count outside 1 to 6 sets no entry at all.
            Pesgo1.PeGrid.MultiAxesSubsets.Clear()
            Select Case intGivenMoreThanOneSubCharts
                Case 1
                    Pesgo1.PeGrid.MultiAxesSubsets(0) = lstSubset1.Items.Count
                Case 2
                    Pesgo1.PeGrid.MultiAxesSubsets(0) = lstSubset1.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(1) = lstSubset2.Items.Count
                Case 3
                    Pesgo1.PeGrid.MultiAxesSubsets(0) = lstSubset1.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(1) = lstSubset2.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(2) = lstSubset3.Items.Count
                Case 4
                    Pesgo1.PeGrid.MultiAxesSubsets(0) = lstSubset1.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(1) = lstSubset2.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(2) = lstSubset3.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(3) = lstSubset4.Items.Count
                Case 5
                    Pesgo1.PeGrid.MultiAxesSubsets(0) = lstSubset1.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(1) = lstSubset2.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(2) = lstSubset3.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(3) = lstSubset4.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(4) = lstSubset5.Items.Count
                Case 6
                    Pesgo1.PeGrid.MultiAxesSubsets(0) = lstSubset1.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(1) = lstSubset2.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(2) = lstSubset3.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(3) = lstSubset4.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(4) = lstSubset5.Items.Count
                    Pesgo1.PeGrid.MultiAxesSubsets(5) = lstSubset6.Items.Count
            End Select

            ReDim intReturnSubsetMax(6)
            ' Slots 1 to N are used by the side check and the loops below, so slot 0 stays unused.
            ReDim intReturnSubsetMax(intGivenMoreThanOneSubCharts)
            ' Because the parameter is ByRef, this hands the caller a new array of N+1 elements
            ' rather than filling the one passed in.
            ReDim intReturnAxisOnRightSide(intGivenMoreThanOneSubCharts)

            'figure out how many axes combobox want
            intLoopingTimes = intGivenMoreThanOneSubCharts

            ' The check fills intReturnAxisOnRightSide(j) with a side flag and
            ' intReturnSubsetMax(j) with a group number for each sub-chart j, and sets bolAsGroup,
            ' which switches on the grouping below. A False return stops before overlap,
            ' proportion or plot settings are touched.
            If Not FinalAxisLeftOrRightGroupOrExtraCheck(intGivenMoreThanOneSubCharts, intReturnAxisOnRightSide, intReturnSubsetMax, bolAsGroup) Then
                ResetSubChart = False
                Exit Function
            End If


            ' Cleared even when bolAsGroup is False, so an ungrouped layout carries no overlap
            ' counts from an earlier grouped one.
            Pesgo1.PeGrid.OverlapMultiAxes.Clear()
            Dim intRightSideCount As Integer = 0
            Dim intLeftSideCount As Integer = 0
            Dim j As Integer
            ' k starts at 1, so the grouped panel count is at least 1 even when every group number
            ' is 0 or less.
            Dim k As Integer = 1
            Dim extra As Integer = 1

            'This tries to calculate how many SubAxis it has for each subset. Such as for subset 1, there is 2 Axis, 1 on the right, 1 on the left.
            If bolAsGroup Then
                'Find out how many for first axis, i.e. subset 1
                For j = 1 To intGivenMoreThanOneSubCharts
                    If k < intReturnSubsetMax(j) Then
                        k = intReturnSubsetMax(j)
                    End If
                Next j
                ' In grouped mode the number of panels is the highest group number, not the number
                ' of sub-charts; e.g. group numbers 1, 1, 2 give two panels.
                intLoopingTimes = k

                ' Each block below fills one OverlapMultiAxes slot: slot g-1 gets how many
                ' sub-charts have group number g and a side flag of 0 or 1. With group numbers 1,
                ' 1, 2 and side flags 0, 1, 0, slot 0 counts sub-charts 1 and 2 and gets 2, and
                ' slot 1 counts sub-chart 3 and gets 1. The first panel then overlays two axes and
                ' the second holds one.
                If intLoopingTimes >= 1 Then
                    intRightSideCount = 0
                    intLeftSideCount = 0
                    extra = 1
                    For j = 1 To intGivenMoreThanOneSubCharts
                        ' A sub-chart whose side flag is neither 0 nor 1 matches neither test and
                        ' adds nothing to its panel's overlap count.
                        If intReturnAxisOnRightSide(j) = 0 And intReturnSubsetMax(j) = 1 Then
                            intRightSideCount = intRightSideCount + 1
                        End If
                        If intReturnAxisOnRightSide(j) = 1 And intReturnSubsetMax(j) = 1 Then
                            intLeftSideCount = intLeftSideCount + 1
                        End If
                    Next j
                    Pesgo1.PeGrid.OverlapMultiAxes(0) = intRightSideCount + intLeftSideCount
                End If

                If intLoopingTimes >= 2 Then
                    'Find out how many for second axis, i.e. subset 2
                    intRightSideCount = 0
                    intLeftSideCount = 0
                    For j = 1 To intGivenMoreThanOneSubCharts
                        If intReturnAxisOnRightSide(j) = 0 And intReturnSubsetMax(j) = 2 Then
                            intRightSideCount = intRightSideCount + 1
                        End If
                        If intReturnAxisOnRightSide(j) = 1 And intReturnSubsetMax(j) = 2 Then
                            intLeftSideCount = intLeftSideCount + 1
                        End If
                    Next j
                    Pesgo1.PeGrid.OverlapMultiAxes(1) = intRightSideCount + intLeftSideCount
                End If

                If intLoopingTimes >= 3 Then
                    intRightSideCount = 0
                    intLeftSideCount = 0
                    For j = 1 To intGivenMoreThanOneSubCharts
                        If intReturnAxisOnRightSide(j) = 0 And intReturnSubsetMax(j) = 3 Then
                            intRightSideCount = intRightSideCount + 1
                        End If
                        If intReturnAxisOnRightSide(j) = 1 And intReturnSubsetMax(j) = 3 Then
                            intLeftSideCount = intLeftSideCount + 1
                        End If
                    Next j
                    Pesgo1.PeGrid.OverlapMultiAxes(2) = intRightSideCount + intLeftSideCount
                End If

                If intLoopingTimes >= 4 Then
                    intRightSideCount = 0
                    intLeftSideCount = 0
                    For j = 1 To intGivenMoreThanOneSubCharts
                        If intReturnAxisOnRightSide(j) = 0 And intReturnSubsetMax(j) = 4 Then
                            intRightSideCount = intRightSideCount + 1
                        End If
                        If intReturnAxisOnRightSide(j) = 1 And intReturnSubsetMax(j) = 4 Then
                            intLeftSideCount = intLeftSideCount + 1
                        End If
                    Next j
                    Pesgo1.PeGrid.OverlapMultiAxes(3) = intRightSideCount + intLeftSideCount
                End If

                If intLoopingTimes >= 5 Then
                    intRightSideCount = 0
                    intLeftSideCount = 0
                    For j = 1 To intGivenMoreThanOneSubCharts
                        If intReturnAxisOnRightSide(j) = 0 And intReturnSubsetMax(j) = 5 Then
                            intRightSideCount = intRightSideCount + 1
                        End If
                        If intReturnAxisOnRightSide(j) = 1 And intReturnSubsetMax(j) = 5 Then
                            intLeftSideCount = intLeftSideCount + 1
                        End If
                    Next j
                    Pesgo1.PeGrid.OverlapMultiAxes(4) = intRightSideCount + intLeftSideCount
                End If

                ' This block tests equality, so it runs only when the highest group number is
                ' exactly 6.
                If intLoopingTimes = 6 Then
                    intRightSideCount = 0
                    intLeftSideCount = 0
                    For j = 1 To intGivenMoreThanOneSubCharts
                        If intReturnAxisOnRightSide(j) = 0 And intReturnSubsetMax(j) = 6 Then
                            intRightSideCount = intRightSideCount + 1
                        End If
                        If intReturnAxisOnRightSide(j) = 1 And intReturnSubsetMax(j) = 6 Then
                            intLeftSideCount = intLeftSideCount + 1
                        End If
                    Next j
                    Pesgo1.PeGrid.OverlapMultiAxes(5) = intRightSideCount + intLeftSideCount
                End If
            End If
            ' Proportions are rebuilt only when the panel count differs from the last call, so a
            ' refresh with the same count leaves the current proportions untouched. btnReset_Click
            ' zeroes intLastTotalSubcharts to force a rebuild.
            If intLastTotalSubcharts <> intLoopingTimes Then
                Pesgo1.PeGrid.MultiAxesProportions.Clear()
                ' Each case splits the height evenly with fractions that add up to 1, e.g. 0.33 +
                ' 0.33 + 0.34 for three panels, and five times 0.166 plus 0.17 for six. A count
                ' above 6 matches no case and leaves the list empty after Clear.
                Select Case intLoopingTimes
                    Case 1
                        Pesgo1.PeGrid.MultiAxesProportions(0) = 1
                    Case 2
                        Pesgo1.PeGrid.MultiAxesProportions(0) = 0.5
                        Pesgo1.PeGrid.MultiAxesProportions(1) = 0.5
                    Case 3
                        Pesgo1.PeGrid.MultiAxesProportions(0) = 0.33
                        Pesgo1.PeGrid.MultiAxesProportions(1) = 0.33
                        Pesgo1.PeGrid.MultiAxesProportions(2) = 0.34
                    Case 4
                        Pesgo1.PeGrid.MultiAxesProportions(0) = 0.25
                        Pesgo1.PeGrid.MultiAxesProportions(1) = 0.25
                        Pesgo1.PeGrid.MultiAxesProportions(2) = 0.25
                        Pesgo1.PeGrid.MultiAxesProportions(3) = 0.25
                    Case 5
                        Pesgo1.PeGrid.MultiAxesProportions(0) = 0.2
                        Pesgo1.PeGrid.MultiAxesProportions(1) = 0.2
                        Pesgo1.PeGrid.MultiAxesProportions(2) = 0.2
                        Pesgo1.PeGrid.MultiAxesProportions(3) = 0.2
                        Pesgo1.PeGrid.MultiAxesProportions(4) = 0.2
                    Case 6
                        Pesgo1.PeGrid.MultiAxesProportions(0) = 0.166
                        Pesgo1.PeGrid.MultiAxesProportions(1) = 0.166
                        Pesgo1.PeGrid.MultiAxesProportions(2) = 0.166
                        Pesgo1.PeGrid.MultiAxesProportions(3) = 0.166
                        Pesgo1.PeGrid.MultiAxesProportions(4) = 0.166
                        Pesgo1.PeGrid.MultiAxesProportions(5) = 0.17
                End Select
                ' Recorded even when no case matched, so repeating the same count skips the Clear
                ' next time.
                intLastTotalSubcharts = intLoopingTimes
            End If

            'This sets the overlap value on the left and right side of the graph
            'WARNING: This does not change anything is draft mode
            If intLoopingTimes <= 3 Then
                ' Up to three panels share one grouped axis area without separator lines, while
                ' four or more are drawn as separate axes divided by thick separators.
                Me.Pesgo1.PeGrid.Option.MultiAxesSeparators = Gigasoft.ProEssentials.Enums.MultiAxesSeparators.None
                Me.Pesgo1.PeGrid.Option.MultiAxisStyle = Gigasoft.ProEssentials.Enums.MultiAxisStyle.GroupAllAxes
            Else
                Me.Pesgo1.PeGrid.Option.MultiAxesSeparators = Gigasoft.ProEssentials.Enums.MultiAxesSeparators.Thick
                Me.Pesgo1.PeGrid.Option.MultiAxisStyle = Gigasoft.ProEssentials.Enums.MultiAxisStyle.SeparateAxes
            End If

            Dim m As Integer
            ' Cleared so that subsets whose item gets no method below have no entry, rather than
            ' one kept from an earlier layout.
            Pesgo1.PePlot.Methods.Clear()
            ' Lists are walked in order 1 to N, so when list i runs, intLabel1 to intLabel(i-1)
            ' already hold the sizes of the earlier lists. Their sum is each item's flat subset
            ' index offset; e.g. with 2 items in list 1 and 3 in list 2, list 2's item 0 becomes
            ' subset 2 and its item 2 becomes subset 4.
            For i = 1 To intGivenMoreThanOneSubCharts
                Select Case i
                    Case 1
                        'load List 1
                        intLabel1 = lstSubset1.Items.Count

                        For m = 0 To intLabel1 - 1
                            Pesgo1.PeString.SubsetLabels(m) = lstSubset1.Items(m).SubsetLegendDisplayLable.ToString
                            ' A method is written when the item has a simple plot method selected
                            ' (index other than -1) or when the list's Tag reads 1. Tag is parsed
                            ' with CInt on its text, so a missing or non-numeric Tag throws and
                            ' ends in the Catch below.
                            If lstSubset1.Items(m).SubsetPlotMethodSimpleIndex <> -1 OrElse CInt(lstSubset1.Tag.ToString) = 1 Then
                                If CInt(lstSubset1.Tag.ToString) = 0 Then
                                    ' With Tag 0 the item's plot method index is used as is; any
                                    ' other Tag value adds 1000 to it.
                                    Pesgo1.PePlot.Methods(m) = lstSubset1.Items(m).SubsetPlotMethodIndex
                                Else
                                    Pesgo1.PePlot.Methods(m) = lstSubset1.Items(m).SubsetPlotMethodIndex + 1000
                                End If
                            End If

                        Next m
                    Case 2
                        'Load List 2
                        intLabel2 = lstSubset2.Items.Count

                        For m = 0 To intLabel2 - 1
                            ' Same steps as list 1, shifted by intLabel1 so list 2's subsets
                            ' follow directly after list 1's.
                            Pesgo1.PeString.SubsetLabels(m + intLabel1) = lstSubset2.Items(m).SubsetLegendDisplayLable.ToString
                            If lstSubset2.Items(m).SubsetPlotMethodSimpleIndex <> -1 OrElse CInt(lstSubset2.Tag.ToString) = 1 Then
                                If CInt(lstSubset2.Tag.ToString) = 0 Then
                                    Pesgo1.PePlot.Methods(m + intLabel1) = lstSubset2.Items(m).SubsetPlotMethodIndex
                                Else
                                    Pesgo1.PePlot.Methods(m + intLabel1) = lstSubset2.Items(m).SubsetPlotMethodIndex + 1000
                                End If
                            End If

                        Next m
                    Case 3
                        'Load List 3
                        intLabel3 = lstSubset3.Items.Count

                        For m = 0 To intLabel3 - 1
                            ' The offset is the combined size of lists 1 and 2, both already
                            ' counted in earlier passes of the loop.
                            Pesgo1.PeString.SubsetLabels(m + intLabel1 + intLabel2) = lstSubset3.Items(m).SubsetLegendDisplayLable.ToString
                            If lstSubset3.Items(m).SubsetPlotMethodSimpleIndex <> -1 OrElse CInt(lstSubset3.Tag.ToString) = 1 Then
                                If CInt(lstSubset3.Tag.ToString) = 0 Then
                                    Pesgo1.PePlot.Methods(m + intLabel1 + intLabel2) = lstSubset3.Items(m).SubsetPlotMethodIndex
                                Else
                                    Pesgo1.PePlot.Methods(m + intLabel1 + intLabel2) = lstSubset3.Items(m).SubsetPlotMethodIndex + 1000
                                End If
                            End If

                        Next m
                    Case 4
                        'Load List 4
                        intLabel4 = lstSubset4.Items.Count

                        For m = 0 To intLabel4 - 1
                            ' The offset is the combined size of lists 1 to 3.
                            Pesgo1.PeString.SubsetLabels(m + intLabel1 + intLabel2 + intLabel3) = lstSubset4.Items(m).SubsetLegendDisplayLable.ToString
                            If lstSubset4.Items(m).SubsetPlotMethodSimpleIndex <> -1 OrElse CInt(lstSubset4.Tag.ToString) = 1 Then
                                If CInt(lstSubset4.Tag.ToString) = 0 Then
                                    Pesgo1.PePlot.Methods(m + intLabel1 + intLabel2 + intLabel3) = lstSubset4.Items(m).SubsetPlotMethodIndex
                                Else
                                    Pesgo1.PePlot.Methods(m + intLabel1 + intLabel2 + intLabel3) = lstSubset4.Items(m).SubsetPlotMethodIndex + 1000
                                End If
                            End If

                        Next m
                    Case 5
                        'Load List 5
                        intLabel5 = lstSubset5.Items.Count

                        For m = 0 To intLabel5 - 1
                            ' The offset is the combined size of lists 1 to 4.
                            Pesgo1.PeString.SubsetLabels(m + intLabel1 + intLabel2 + intLabel3 + intLabel4) = lstSubset5.Items(m).SubsetLegendDisplayLable.ToString
                            If lstSubset5.Items(m).SubsetPlotMethodSimpleIndex <> -1 OrElse CInt(lstSubset5.Tag.ToString) = 1 Then
                                If CInt(lstSubset5.Tag.ToString) = 0 Then
                                    Pesgo1.PePlot.Methods(m + intLabel1 + intLabel2 + intLabel3 + intLabel4) = lstSubset5.Items(m).SubsetPlotMethodIndex
                                Else
                                    Pesgo1.PePlot.Methods(m + intLabel1 + intLabel2 + intLabel3 + intLabel4) = lstSubset5.Items(m).SubsetPlotMethodIndex + 1000
                                End If
                            End If

                        Next m
                    Case 6
                        'Load List 6
                        intLabel6 = lstSubset6.Items.Count

                        For m = 0 To intLabel6 - 1
                            ' The offset is the combined size of lists 1 to 5, so list 6 fills the
                            ' last subset indices.
                            Pesgo1.PeString.SubsetLabels(m + intLabel1 + intLabel2 + intLabel3 + intLabel4 + intLabel5) = lstSubset6.Items(m).SubsetLegendDisplayLable.ToString
                            If lstSubset6.Items(m).SubsetPlotMethodSimpleIndex <> -1 OrElse CInt(lstSubset6.Tag.ToString) = 1 Then
                                If CInt(lstSubset6.Tag.ToString) = 0 Then
                                    Pesgo1.PePlot.Methods(m + intLabel1 + intLabel2 + intLabel3 + intLabel4 + intLabel5) = lstSubset6.Items(m).SubsetPlotMethodIndex
                                Else
                                    Pesgo1.PePlot.Methods(m + intLabel1 + intLabel2 + intLabel3 + intLabel4 + intLabel5) = lstSubset6.Items(m).SubsetPlotMethodIndex + 1000
                                End If
                            End If

                        Next m
                    ' More than six sub-charts returns False here, after the labels and methods
                    ' for lists 1 to 6 have already been written.
                    Case Else
                        ResetSubChart = False
                        Exit Function
                End Select
            Next i
            ResetSubChart = True

        Catch ex As Exception
            ' Err reflects the caught exception, so the box shows its message with the numeric
            ' error code in the title.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            ResetSubChart = False
        End Try

    End Function


    ''' <summary>
    ''' Runs on every change to the text, so intermediate text also triggers the invalid-input
    ''' message, such as an empty box after deleting the last digit. The handler only warns; it
    ''' neither corrects the text nor stores the value.
    ''' </summary>
    Private Sub txtMaxSubcharts_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxSubcharts.TextChanged
        Try
            ' CInt accepts numeric text and rounds fractions with banker's rounding, so "2.5"
            ' becomes 2 without reaching the Catch, and "6.6" becomes 7, which triggers the
            ' upper-limit warning.
            Dim a As Integer = CInt(txtMaxSubcharts.Text)
            If a > 6 Then
                MessageBox.Show("The default maximum sub-charts number is 6, greater than 6 will make the graph extremely crowded.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' Both checks are independent ifs, but a single value can fail at most one of them.
            If a < 1 Then
                MessageBox.Show("The default minimum sub-chart number is 1.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("TInvalid input for maximum sub-charts.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ClearAllSubListBox()
        InitializeAxisCombox()
        SortAndFillSubsetListAll(False, SubsetSortedByParameter, False)
        OverAllReset(False)
        ' Zero differs from any panel count of 1 or more, so the next ResetSubChart rebuilds the
        ' axis proportions for the refilled lists.
        intLastTotalSubcharts = 0
    End Sub


End Class
End Namespace

' Builds one tab per location from a trends data table. Each tab holds a crosstab grid of results
' by sample date and parameter, plus a bar chart of one parameter column. Load creates the
' controls and fills the grids, Shown draws the first parameter of each location, and a column
' header click redraws that location's chart for the clicked column. A tab's link splits the
' sample dates into two groups, appends N2 and N1 rank-sum rows and passes the figures to a lookup
' form; the options menu can remove those rows or edit the grouping. Several lists move in step by
' location position, which each tab and control keeps as text in its Tag.
Imports EltaTix

Namespace EPIPHINY
Public Class frmTrendsAnalysis
    ''' <summary>
    ''' Location names to show. Each entry becomes one tab, and its position is the index used by
    ''' every per-location list in this form. Set it before the form loads, because Load closes the
    ''' form when it is Nothing or empty.
    ''' </summary>
    Private aLocationCollection As New ArrayList
    Public Property UserLocationCollection() As ArrayList
        Get
            Return aLocationCollection
        End Get
        Set(ByVal value As ArrayList)
            aLocationCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Name of the table the crosstab query reads from; it is placed into the SQL text as is.
    ''' </summary>
    Private m_strTrendsTableName As String = ""
    Public Property UserTrendsDataTableName() As String
        Get
            Return m_strTrendsTableName
        End Get
        Set(ByVal value As String)
            m_strTrendsTableName = value
        End Set
    End Property
    ''' <summary>
    ''' Closes the form; any error while closing is ignored.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Receives one DataTable per location, named after that location. Each grid is bound to its
    ''' own table, so rows appended to the table later show up in the grid.
    ''' </summary>
    Private dstShowResult As New DataSet
    Private adpCurrentQueryResult As New OleDb.OleDbDataAdapter
    Private cmdbCurrentDb As New OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' OleDb connection string that Load opens; it must be set before the form loads.
    ''' </summary>
    Public strConnection_localPublic As String
    ''' <summary>
    ''' Path whose containing folder the status-bar menu opens.
    ''' </summary>
    Public strDbFolder_localPublic As String
    ''' <summary>
    ''' Opens one connection for all locations and builds the tabs in list order, so location i gets
    ''' tab Tag i and sits at index i of the chart, grid and link lists. The connection is disposed
    ''' in Finally, and the filled tables stay usable in the DataSet without it. An error shows a
    ''' message box and keeps whatever tabs were already built.
    ''' </summary>
    Private Sub frmTrendsAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'SETTINGS
        Dim cnnDb As OleDb.OleDbConnection = Nothing
        Try
            ' Nothing to show, so the form closes at once.
            If Me.UserLocationCollection Is Nothing OrElse Me.UserLocationCollection.Count < 1 Then
                Me.Close()
                Exit Sub
            End If

            Dim i As Integer
            Dim strSqlString As String = ""
            Dim strCurrentLocationName As String = ""
            cnnDb = New System.Data.OleDb.OleDbConnection(Me.strConnection_localPublic)
            cnnDb.Open()
            Me.TabControl1.SuspendLayout()
            dstShowResult.Clear()
            ' One flag per location, all False, meaning no rank-sum rows are appended yet.
            ' GrawProfileChart, the link handler and the options menu all read these flags.
            ReDim Me.blnLinkHasBeenClicked(Me.UserLocationCollection.Count - 1)
            For i = 0 To Me.UserLocationCollection.Count - 1
                Me.blnLinkHasBeenClicked(i) = False
                strCurrentLocationName = Me.UserLocationCollection(i).ToString

                Dim NewTabPage As New TabPage()
                NewTabPage.Name = strCurrentLocationName
                NewTabPage.Text = strCurrentLocationName
                ' The tab's Tag is the location index as text, which the options handlers read
                ' from the selected tab.
                NewTabPage.Tag = i.ToString
                NewTabPage.BackColor = Me.BackColor


                Dim NewTableLayoutPanel As New TableLayoutPanel
                Dim NewDataGridView As New DataGridView
                Dim NewLinkLabel As New LinkLabel
                Dim NewLabel As New Label
                Dim NewPego As New Gigasoft.ProEssentials.Pego

                With NewDataGridView
                    .AllowUserToAddRows = False
                    .AllowUserToDeleteRows = False
                    .ReadOnly = True
                    .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                    .Dock = DockStyle.Fill
                    .Location = New System.Drawing.Point(3, 31)
                    .Name = "DataGridView_" & strCurrentLocationName
                    ' The grid's Tag is the location index, which the header-click handler uses to
                    ' find this location's chart.
                    .Tag = i.ToString
                    .Size = New System.Drawing.Size(581, 138)
                    AddHandler .ColumnHeaderMouseClick, AddressOf DataGridView_ColumnHeaderMouseClick
                End With

                NewTableLayoutPanel.SuspendLayout()
                NewTabPage.Controls.Add(NewTableLayoutPanel)

                ' Four stacked rows in one column: the link (28 px), the grid (50%), a caption (28
                ' px) and the chart (50%).
                With NewTableLayoutPanel
                    .ColumnCount = 1
                    .ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
                    .ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
                    .Controls.Add(NewDataGridView, 0, 1)
                    .Controls.Add(NewLinkLabel, 0, 0)
                    .Controls.Add(NewLabel, 0, 2)
                    .Controls.Add(NewPego, 0, 3)
                    .Dock = System.Windows.Forms.DockStyle.Fill
                    .Location = New System.Drawing.Point(3, 3)
                    .Name = "TableLayoutPanel_" & strCurrentLocationName
                    .RowCount = 4
                    .RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
                    .RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
                    .RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
                    .RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
                    .Size = New System.Drawing.Size(587, 344)
                End With

                With NewLinkLabel
                    .Anchor = System.Windows.Forms.AnchorStyles.Left
                    .AutoSize = True
                    .Location = New System.Drawing.Point(3, 7)
                    .Name = "lnk_" & strCurrentLocationName
                    .Size = New System.Drawing.Size(59, 13)
                    .Text = "Trends Analysis Data of " & strCurrentLocationName
                    ' The link's Tag chooses which location's grid, sample-date list and flag the
                    ' click handler works on.
                    .Tag = i.ToString
                    AddHandler .LinkClicked, AddressOf LinkLabel_LinkClicked

                    ' Kept so that Reset can clear LinkVisited for this location.
                    Me.aLinkLabelsCollection.Add(NewLinkLabel)

                End With
                With NewLabel
                    .Anchor = System.Windows.Forms.AnchorStyles.Left
                    .AutoSize = True
                    .Location = New System.Drawing.Point(3, 179)
                    .Name = "lbl2_" & strCurrentLocationName
                    .Size = New System.Drawing.Size(39, 13)
                    .Text = "Trends Profile of " & strCurrentLocationName
                End With

                NewPego.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
                NewPego.Location = New System.Drawing.Point(3, 203)
                NewPego.Name = "PegoAll_" & strCurrentLocationName
                NewPego.Size = New System.Drawing.Size(581, 138)
                ' The chart's Tag holds the grid column currently plotted; 1 matches the column
                ' drawn when the form is shown.
                NewPego.Tag = 1

                ' The chart lands at index i, in step with the grid and link added for the same
                ' location.
                Me.aChartCollection.Add(NewPego)


                ' Crosstab with one row per sample date-time, converted to text so it lands in
                ' column 0. There is one column per parameter, holding the first text result.
                ' Quotes in the location name are doubled for the string literal. Row position j
                ' is what the sample date lists index by, so the ORDER BY decides group
                ' membership.
                strSqlString = "TRANSFORM First([" & _
                modTableStructure.astrReservedFieldTranslated_tData(tData.fld_Text_Result) & _
                "]) AS FirstOfTextResult " & _
                " SELECT cStr([" & modTableStructure.astrReservedFieldTranslated_tData(tData.fld_Sample_DateTime) & "]) AS " & _
                modTableStructure.astrReservedFieldTranslated_tData(tData.fld_Sample_DateTime) & _
                " FROM " & Me.UserTrendsDataTableName & _
                " WHERE [" & modTableStructure.astrReservedFieldTranslated_tData(tData.fld_Location) & "] = '" & Replace(strCurrentLocationName, "'", "''") & "' " & _
                "GROUP BY [" & modTableStructure.astrReservedFieldTranslated_tData(tData.fld_Sample_DateTime) & "] " & _
                " ORDER BY [" & modTableStructure.astrReservedFieldTranslated_tData(tData.fld_Sample_DateTime) & "], [" & _
                modTableStructure.astrReservedFieldTranslated_tData(tData.Parameter) & "] " & _
                " PIVOT [" & modTableStructure.astrReservedFieldTranslated_tData(tData.Parameter) & "]"


                ' Each location gets a new select command on the shared adapter and the shared
                ' open connection.
                Me.adpCurrentQueryResult.SelectCommand = New OleDb.OleDbCommand(strSqlString, cnnDb)
                Me.cmdbCurrentDb = New OleDb.OleDbCommandBuilder(Me.adpCurrentQueryResult)
                ' Fill creates a table named after the location in dstShowResult, or adds rows to
                ' one already there with that name.
                Me.adpCurrentQueryResult.Fill(dstShowResult, strCurrentLocationName)

                Dim dtbl As DataTable = dstShowResult.Tables(strCurrentLocationName)
                NewDataGridView.SuspendLayout()
                NewDataGridView.DataSource = dtbl
                NewDataGridView.ResumeLayout()
                Me.aDatagridViewCollection.Add(NewDataGridView)

                NewTableLayoutPanel.ResumeLayout(False)
                NewTableLayoutPanel.PerformLayout()
                ' New tabs are appended after any pages already in the control.
                Me.TabControl1.TabPages.Add(NewTabPage)
            Next i

            Me.TabControl1.ResumeLayout()
            ' Selects page 1. Page 0 is the page for which the options button is turned off.
            Me.TabControl1.SelectedIndex = 1


            ' Runs after every grid is bound, because the sample-date lists copy each grid's
            ' column 0 row by row.
            Me.InitializeSampleDateArrayList()
        Catch ex As Exception
            ' Err.Description and Err.Number reflect the exception just caught.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnnDb IsNot Nothing Then
                cnnDb.Dispose()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' The grids have their columns only once the form is shown (under Mono they appear after
    ''' Load), so each location's chart is drawn here.
    ''' </summary>
    Private Sub frmTrendsAnalysis_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim i As Integer
        For i = 0 To Me.aDatagridViewCollection.Count - 1
            ' Column 1 is the first parameter column, which matches the chart Tag of 1 set in
            ' Load.
            Me.GrawProfileChart(Me.aChartCollection(i), Me.UserLocationCollection(i).ToString, Me.aDatagridViewCollection(i), 1)

            ' Sorting is turned off so that grid row j keeps lining up with entry j of the
            ' sample-date lists and with the rank-sum rows at the bottom. A header click switches
            ' the plotted column instead of sorting.
            Dim col As DataGridViewColumn
            For Each col In Me.aDatagridViewCollection(i).Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Next i
    End Sub

    ''' <summary>
    ''' Plots one grid column as overlapped bars against sample date. ByRef lets the caller pass a
    ''' chart taken from aChartCollection and store it back. When the grid carries the two rank-sum
    ''' rows, the extra-rows flag leaves them out, so a grid of 12 rows plots 10 points.
    ''' </summary>
    Private Sub GrawProfileChart(ByRef pegoGivenChart As Gigasoft.ProEssentials.Pego, ByVal strGivenLocationName As String, ByVal dgvGivenDataGRidView As DataGridView, ByVal intGivenColumnIndex As Integer, Optional ByVal blnDataGridViewHasExtraRows As Boolean = False)
        Try
            Dim j As Integer

            Dim intGivenRows As Integer
            If blnDataGridViewHasExtraRows = True Then
                intGivenRows = dgvGivenDataGRidView.Rows.Count - 2
            Else
                intGivenRows = dgvGivenDataGRidView.Rows.Count
            End If


            Dim intGivenColumns As Integer = dgvGivenDataGRidView.Columns.Count

            ' The column name feeds the X-axis label and the status message. A column index out of
            ' range throws and is reported by the Catch.
            Dim strGivenColumnName As String = dgvGivenDataGRidView.Columns(intGivenColumnIndex).Name.ToString

            'Specify number of data points per curve
            With pegoGivenChart
                ' One point per plotted row, all in subset 0.
                .PeData.Points = intGivenRows

                .PeData.Precision = Gigasoft.ProEssentials.Enums.DataPrecision.TwoDecimals
                .PePlot.Method = Gigasoft.ProEssentials.Enums.GraphPlottingMethod.OverlappedBar
                .PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Small
                .PeString.MainTitle = "Trends Analysis"
                .PeString.SubTitle = strGivenLocationName
                .PeString.YAxisLabel = "Result Value"
                .PeString.XAxisLabel = "Result of " & strGivenColumnName
                .PeUserInterface.Allow.FocalRect = False
                .PeUserInterface.Allow.ZoomStyle = Gigasoft.ProEssentials.Enums.ZoomStyle.FramedRect
                .PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.Horizontal
                .PeConfigure.PrepareImages = True
                .PeColor.SubsetColors(0) = Color.Black
                .PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
                .PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.None
                .PeFont.Fixed = True
                .PeColor.BitmapGradientMode = True
                .PePlot.Option.GradientBars = 8
                .PePlot.Option.LineShadows = True
                .PeConfigure.TextShadows = Gigasoft.ProEssentials.Enums.TextShadows.BoldText


                ' Clearing the old data means a redraw for another column leaves no stale points
                ' behind.
                .PeData.X.Clear()
                .PeData.Y.Clear()
                .PeUserInterface.Scrollbar.ScrollingScaleControl = True
                ' Records the message in the status-bar message ring.
                Me.InsertMessage("Showing " & intGivenRows & " record(s) of " & strGivenLocationName & " | " & strGivenColumnName, False)

                'Loop for each point
                Dim X As Double = 0.00001
                For j = 0 To intGivenRows - 1
                    ' Column 0 holds the sample date-time as text, produced by cStr in the query.
                    ' It is parsed back to a date and stored as an OLE Automation date number for
                    ' X, and the same text labels the point. Text that does not parse as a date
                    ' throws and ends the plot in the Catch.
                    .PeData.X(0, j) = CDate(dgvGivenDataGRidView.Rows(j).Cells(0).Value.ToString).ToOADate
                    .PeString.PointLabels(j) = dgvGivenDataGRidView.Rows(j).Cells(0).Value.ToString
                    If Len(dgvGivenDataGRidView.Rows(j).Cells(intGivenColumnIndex).Value.ToString) > 0 Then
                        If IsNumeric(dgvGivenDataGRidView.Rows(j).Cells(intGivenColumnIndex).Value.ToString) Then
                            .PeData.Y(0, j) = CDbl(dgvGivenDataGRidView.Rows(j).Cells(intGivenColumnIndex).Value.ToString)
                        Else
                            .PeData.Y(0, j) = X
                        End If
                    Else
                        .PeData.Y(0, j) = X
                    End If
                Next j
                ' Rebuilds the chart image from the new data before the repaint.
                .PeFunction.ReinitializeResetImage()
                pegoGivenChart.Refresh()

            End With
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Column 0 is the date column and is never plotted. The grid's Tag gives the location index,
    ''' which also indexes the chart. The chart's Tag holds the column already shown, so clicking
    ''' that same header does nothing. The sender is late bound (sender.tag, sender.name), which
    ''' needs Option Strict Off.
    ''' </summary>
    Private Sub DataGridView_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Try
            If e.ColumnIndex >= 1 Then
                Dim intDgvIndex As Integer, intChartIndex As Integer
                intDgvIndex = CInt(CStr(sender.tag.ToString))
                intChartIndex = CInt(CStr(Me.aChartCollection(intDgvIndex).tag.ToString))
                ' Strips the "DataGridView_" prefix set in Load to recover the location name; for
                ' example, "DataGridView_Well 3" gives "Well 3".
                Dim strGivenDgvName As String = Mid(CStr(sender.name.ToString), Len("DataGridView_") + 1)
                If e.ColumnIndex <> intChartIndex Then
                    Me.InsertMessage("draw profile of " & strGivenDgvName & " ~ location(" & CStr(intDgvIndex) & ")/Parameter(" & CStr(intChartIndex) & ")", False)
                    ' The new column is stored before drawing, so the next click compares against
                    ' it.
                    Me.aChartCollection(intDgvIndex).tag = CStr(e.ColumnIndex)
                    Dim pegoObject As Gigasoft.ProEssentials.Pego = Me.aChartCollection.Item(intDgvIndex)
                    ' Passing the link flag drops the two rank-sum rows from the plot once they
                    ' have been appended.
                    Me.GrawProfileChart(pegoObject, strGivenDgvName, Me.aDatagridViewCollection(intDgvIndex), e.ColumnIndex, Me.blnLinkHasBeenClicked(intDgvIndex))
                    Me.aChartCollection.Item(intDgvIndex) = pegoObject
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Charts, grids and link labels, one per location, each at that location's index.
    ''' </summary>
    Private aChartCollection As New ArrayList
    Private aDatagridViewCollection As New ArrayList
    Private aLinkLabelsCollection As New ArrayList
    ''' <summary>
    ''' Set True only after the group dialog is confirmed. While it is False, the link and the menu
    ''' re-run the check of whether all locations share the same sample dates.
    ''' </summary>
    Private blnAllSampleDateHasBeenTested As Boolean = False
    ''' <summary>
    ''' Starts True, and only ExamSampleDateSet sets it, always to False. While True, every location
    ''' uses the list at aSampleDateAll(0).
    ''' </summary>
    Private blnAllSampleDateAreSame As Boolean = True
    ''' <summary>
    ''' Per location, True while the two rank-sum rows are appended to its table.
    ''' </summary>
    Private blnLinkHasBeenClicked() As Boolean
    ''' <summary>
    ''' Runs the two-group rank sum for one location. It picks the sample-date list, groups and
    ''' colors rows, ranks each parameter column, appends the N2 and N1 rows and feeds the lookup
    ''' form. A visited link means the rows are already present, so a second click returns at once
    ''' until Reset clears LinkVisited.
    ''' </summary>
    Private Sub LinkLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Try
            If sender.LinkVisited = True Then
                Exit Sub
            End If


            Dim intTabIndex As Integer = CInt(CStr(sender.tag.ToString))
            ' Compares the locations' date lists unless a confirmed grouping already exists.
            If Me.blnAllSampleDateHasBeenTested = False Then
                Me.ExamSampleDateSet()
            End If
            Dim ThisSampleDate As New System.Collections.ArrayList
            ' When dates agree across locations, the shared list is used, so a grouping set on one
            ' tab applies to all tabs.
            If Me.blnAllSampleDateAreSame = True Then
                ThisSampleDate = Me.aSampleDateAll(0)
            Else
                ThisSampleDate = Me.aSampleDateAll(intTabIndex)
            End If

            Dim i As Integer, j As Integer
            Dim blnFoundAFirstHalf As Boolean = False
            ' Any flagged entry means a grouping already exists, either from the dialog or from an
            ' earlier default split.
            For i = 0 To ThisSampleDate.Count - 1
                If ThisSampleDate(i).fieldflag = True Then
                    blnFoundAFirstHalf = True
                    Exit For
                End If
            Next i

            Dim dgvThisDgv As DataGridView = Me.aDatagridViewCollection(intTabIndex)
            Dim dtblDgv As DataTable = dgvThisDgv.DataSource

            If blnFoundAFirstHalf = False Then
                With Me
                    Dim intYesOrNo As DialogResult = MessageBox.Show("Do you want to use the default sample date group settings (half v.s. half)?" & ControlChars.NewLine & ControlChars.NewLine & "Click YES to continue, click NO to cancel. ", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If intYesOrNo = DialogResult.No Then
                        Exit Sub
                    End If
                    ' Default split: the first half goes to group "1" and the rest to group "2".
                    ' With 7 dates, Int(7 / 2) = 3, so rows 0–2 are "1" and rows 3–6 are "2". The
                    ' entries of the stored list are changed, so later clicks reuse this grouping.
                    Dim intHalfCount As Integer = Int(ThisSampleDate.Count / 2)
                    For j = 0 To intHalfCount - 1
                        ThisSampleDate(j).FieldFlag = True
                        ThisSampleDate(j).FieldCategory = "1"
                    Next j
                    For j = intHalfCount To ThisSampleDate.Count - 1
                        ThisSampleDate(j).FieldFlag = True
                        ThisSampleDate(j).FieldCategory = "2"
                    Next j

                End With
            End If


            'set selection of the dgv
            For j = 0 To ThisSampleDate.Count - 1
                If ThisSampleDate(j).FieldFlag = True Then
                    dgvThisDgv.Rows(j).Selected = True
                    If ThisSampleDate(j).FieldCategory = "1" Then
                        dgvThisDgv.Rows(j).DefaultCellStyle.SelectionBackColor = Color.Gray
                    ElseIf ThisSampleDate(j).FieldCategory = "2" Then
                        dgvThisDgv.Rows(j).DefaultCellStyle.SelectionBackColor = Color.LightGray
                    End If
                Else
                    dgvThisDgv.Rows(j).Selected = False
                End If
            Next j

            Dim aLoca As New System.Collections.ArrayList
            Dim intCall1 As Integer
            ' Two new rows built from the bound table's schema and filled column by column; column
            ' 0 gets its label after the loop.
            Dim _nrow1 As DataRow = dtblDgv.newrow
            Dim _nrow2 As DataRow = dtblDgv.newrow

            Dim u_Test As Double = 0
            Dim strU As String = ""
            Dim strN2 As String = ""
            Dim strN1 As String = ""

            Dim dbl1 As Double, dbl2 As Double, i1 As Integer, i2 As Integer
            ' Column 0 is the date, so each parameter column from 1 upward is ranked on its own.
            For intCall1 = 1 To dtblDgv.Columns.Count - 1
                Dim objLocaFirst As New EPIPHINY.clsTrendsAnalysisItemGroup
                Dim objLocaSecond As New EPIPHINY.clsTrendsAnalysisItemGroup

                ' objLocaFirst gets every row, with group 0 for unflagged rows. objLocaSecond gets
                ' only flagged rows, with their FieldCategory as group. The same item object goes
                ' into both. The table's row count must equal the list length, or an index error
                ' ends in the Catch.
                For j = 0 To dtblDgv.Rows.Count - 1
                    Dim GivenTrendsItem As New EPIPHINY.clsTrendsAnalysisSingleItem
                    GivenTrendsItem.TrendsItemTextValue = dgvThisDgv.Rows(j).Cells(intCall1).Value.ToString
                    If ThisSampleDate(j).FieldFlag = True Then
                        GivenTrendsItem.TrendsItemGroupIndex = ThisSampleDate(j).FieldCategory
                        objLocaSecond.AddNewTrendsItem(GivenTrendsItem, False)
                    Else
                        GivenTrendsItem.TrendsItemGroupIndex = 0
                    End If
                    objLocaFirst.AddNewTrendsItem(GivenTrendsItem, False)

                Next j
                Dim strGroupViewForEach As String = ""


                objLocaFirst.TrendsItemSort()
                objLocaSecond.TrendsItemSort()

                ' Lists the value, rank and group of each item after sorting, first for all rows
                ' and then for grouped rows. This text appears in one message box per parameter
                ' column.
                For j = 0 To objLocaFirst.TrendsGroup.Count - 1
                    strGroupViewForEach = strGroupViewForEach & _
                    ControlChars.NewLine & _
                    j & ": " & _
                   objLocaFirst.TrendsGroup(j).TrendsItemTextValue & _
                   " RANK as " & _
                   objLocaFirst.TrendsGroup(j).TrendsItemRank & _
                   " GROUP in " & _
                   objLocaFirst.TrendsGroup(j).TrendsItemGroupIndex
                Next

                strGroupViewForEach = strGroupViewForEach & ControlChars.NewLine & ControlChars.NewLine
                For j = 0 To objLocaSecond.TrendsGroup.Count - 1
                    strGroupViewForEach = strGroupViewForEach & _
                    ControlChars.NewLine & _
                    j & ": " & _
                   objLocaSecond.TrendsGroup(j).TrendsItemTextValue & _
                   " RANK as " & _
                   objLocaSecond.TrendsGroup(j).TrendsItemRank & _
                   " GROUP in " & _
                   objLocaSecond.TrendsGroup(j).TrendsItemGroupIndex
                    ' Group-1 items go to strN1 and every other grouped item to strN2. Both
                    ' strings build up across all columns and are passed to the lookup form.
                    If objLocaSecond.TrendsGroup(j).TrendsItemGroupIndex = 1 Then
                        strN1 = strN1 & ControlChars.NewLine & _
                        objLocaSecond.TrendsGroup(j).TrendsItemTextValue & _
                        " RANK as " & _
                        objLocaSecond.TrendsGroup(j).TrendsItemRank & _
                        " GROUP in " & _
                        objLocaSecond.TrendsGroup(j).TrendsItemGroupIndex
                    Else
                        strN2 = strN2 & ControlChars.NewLine & _
                        objLocaSecond.TrendsGroup(j).TrendsItemTextValue & _
                        " RANK as " & _
                        objLocaSecond.TrendsGroup(j).TrendsItemRank & _
                        " GROUP in " & _
                        objLocaSecond.TrendsGroup(j).TrendsItemGroupIndex
                    End If
                Next

                MsgBox(strGroupViewForEach)

                ' On True, dbl1 and dbl2 become this column's N1 and N2 rank sums; otherwise both
                ' cells read "Error".
                If objLocaSecond.TrendsRankSum(dbl1, dbl2, i1, i2) = True Then
                    _nrow2(intCall1) = dbl2.ToString
                    _nrow1(intCall1) = dbl1.ToString
                Else
                    _nrow2(intCall1) = "Error"
                    _nrow1(intCall1) = "Error"

                End If

                aLoca.Add(objLocaFirst)

            Next

            ' The labels take i1 and i2 from the last column that was ranked.
            _nrow2(0) = "RANK SUM of N2 (" & CStr(i2) & ")"
            _nrow1(0) = "RANK SUM of N1 (" & CStr(i1) & ")"

            ' N2 is added before N1, so N1 ends up as the last row. Reset removes the last two
            ' rows, which are exactly these two.
            dtblDgv.Rows.Add(_nrow2)
            dtblDgv.Rows.Add(_nrow1)

            dgvThisDgv.Refresh()
            ' Marks the location done. This blocks a second run and makes GrawProfileChart and the
            ' options menu treat the table as having two extra rows.
            sender.LinkVisited = True

            Me.blnLinkHasBeenClicked(CInt(CStr(sender.tag.ToString))) = True


            ' One lookup form serves this whole form. It is shown non-modally, given i2 to choose
            ' its tab, then given both counts, the N2 rank sum rounded by CInt, a score and the
            ' two group texts.
            Me.frmShowInfo.Show()

            Me.frmShowInfo.SetSelectedTabFromOutside(i2)

            Dim u_Score As Double = 0

            Me.frmShowInfo.SetMessageAndTableFromOutside(i2, i1, CInt(dbl2), u_Score, strN1, strN2)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Maps a value to a trend word: 3 or less gives DECREASING, 13 or more gives INCREASING, and
    ''' anything between gives No Trend, so 8 gives No Trend.
    ''' </summary>
    Private Function GetTrendsAnalysisResultText(ByVal dblGivenUValue As Double) As String
        Try
            If dblGivenUValue <= 3 Then
                Return "DECREASING"
            ElseIf dblGivenUValue >= 13 Then
                Return "INCREASING"
            Else
                Return "No Trend"
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return "Error"
        End Try
    End Function


    ''' <summary>
    ''' The options button is off on page 0 and on for every other page; its menu reads the selected
    ''' tab's Tag as a location index.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedIndex = 0 Then
                btnOptions.Enabled = False
            Else
                btnOptions.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Allows one action per location: setting groups before the rank-sum rows exist, and resetting
    ''' only after they do.
    ''' </summary>
    Private Sub cmsOptions_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsOptions.Opening
        Try
            Dim i As Integer = CInt(Me.TabControl1.SelectedTab.Tag.ToString)


            If Me.blnLinkHasBeenClicked(i) = True Then
                Me.SetTrendsAnalysisGroupToolStripMenuItem.Enabled = False
                Me.ResetTrendsAnalysisResultToolStripMenuItem.Enabled = True
            Else
                Me.SetTrendsAnalysisGroupToolStripMenuItem.Enabled = True
                Me.ResetTrendsAnalysisResultToolStripMenuItem.Enabled = False

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Undoes a link click by removing the two appended rows from the end of the table and clearing
    ''' LinkVisited so the link can run again. The grouping in aSampleDateAll is kept, and errors
    ''' are ignored.
    ''' </summary>
    Private Sub ResetTrendsAnalysisResultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetTrendsAnalysisResultToolStripMenuItem.Click
        Try
            Dim i As Integer = CInt(Me.TabControl1.SelectedTab.Tag.ToString)
            If Me.blnLinkHasBeenClicked(i) = True Then
                Dim dgv As DataGridView = aDatagridViewCollection(i)
                Dim dtbl As DataTable = dgv.DataSource
                dtbl.Rows.RemoveAt(dtbl.Rows.Count - 1)
                dtbl.Rows.RemoveAt(dtbl.Rows.Count - 1)
                dgv.Refresh()
                Me.aLinkLabelsCollection(i).LinkVisited = False
                Me.blnLinkHasBeenClicked(i) = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' One ArrayList of clsValidValueList per location, where entry j matches grid row j;
    ''' InitializeSampleDateArrayList builds it.
    ''' </summary>
    Private aSampleDateAll As New System.Collections.ArrayList
    ''' <summary>
    ''' A single lookup form instance, reused by every link click.
    ''' </summary>
    Private frmShowInfo As New frmTrendsAnalysisLookupTable
    ''' <summary>
    ''' Opens the group dialog on the selected tab's list, or on the shared list when dates agree.
    ''' If the dialog is not canceled, the result is stored back and dates are marked tested, so
    ''' later link clicks skip ExamSampleDateSet.
    ''' </summary>
    Private Sub SetTrendsAnalysisGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTrendsAnalysisGroupToolStripMenuItem.Click
        Try
            If Me.blnAllSampleDateHasBeenTested = False Then
                Me.ExamSampleDateSet()
            End If
            Dim frmThis As New frmTrendsAnalysisSetDateGroup
            Dim i As Integer = CInt(Me.TabControl1.SelectedTab.Tag.ToString)
            If Me.blnAllSampleDateAreSame = True Then
                frmThis.UserPredefinedValidValueListCollection = Me.aSampleDateAll(0)
            Else
                frmThis.UserPredefinedValidValueListCollection = Me.aSampleDateAll(i)
            End If

            frmThis.ShowDialog()

            If frmThis.UserCanceled = True Then
                Exit Sub
            End If

            Me.blnAllSampleDateHasBeenTested = True

            If Me.blnAllSampleDateAreSame = True Then
                Me.aSampleDateAll(0) = frmThis.UserPredefinedValidValueListCollection
            Else
                Me.aSampleDateAll(i) = frmThis.UserPredefinedValidValueListCollection
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one list per grid with one entry per row: FieldValidValue is the column 0 text and
    ''' FieldDataFormat is the row index as text. Clearing first means a second call rebuilds the
    ''' lists rather than appending to them.
    ''' </summary>
    Private Sub InitializeSampleDateArrayList()
        Try

            Me.aSampleDateAll.Clear()
            Dim i As Integer, j As Integer
            For i = 0 To Me.aDatagridViewCollection.Count - 1
                Dim ThisSampleDate As New System.Collections.ArrayList
                For j = 0 To Me.aDatagridViewCollection(i).Rows.count - 1
                    Dim clsValidValueListTemp As New clsValidValueList
                    clsValidValueListTemp.FieldValidValue = Me.aDatagridViewCollection(i).Rows(j).Cells(0).Value.ToString
                    clsValidValueListTemp.FieldDataFormat = j.ToString
                    ThisSampleDate.Add(clsValidValueListTemp)
                Next j
                Me.aSampleDateAll.Add(ThisSampleDate)
            Next i

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Compares every location's list with location 0. A different length, or different date text
    ''' at the same position, sets the shared flag False; for example, 10 dates against 9 gives
    ''' per-location grouping. The Exit For on the text test only leaves the inner loop. The warning
    ''' appears every time this runs while the flag is False.
    ''' </summary>
    Private Sub ExamSampleDateSet()
        Try
            Dim i As Integer, j As Integer

            For i = 1 To Me.aSampleDateAll.Count - 1
                If Me.aSampleDateAll(0).count <> Me.aSampleDateAll(i).count Then
                    Me.blnAllSampleDateAreSame = False
                    Exit For
                End If
                For j = 0 To Me.aSampleDateAll(0).count - 1
                    If Me.aSampleDateAll(0)(j).FieldValidValue.ToString <> _
                    Me.aSampleDateAll(i)(j).FieldValidValue.ToString Then
                        Me.blnAllSampleDateAreSame = False
                        Exit For
                    End If
                Next j
            Next i
            If Me.blnAllSampleDateAreSame = False Then
                MessageBox.Show("The sample dates are different among the locations, please set the split line one by one.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Back and next step through the message ring, the end and front panels open the status menu
    ''' at the click point, and a right click on the message panel copies its text.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is Me.stpBack Then
                'showlastmessage
                Call Me.ShowLastMessage()
            ElseIf e.StatusBarPanel Is Me.stpNext Then
                'shownextmessage
                Call Me.ShowNextMessage()
            ElseIf e.StatusBarPanel Is Me.stpEnd Then
                'show drop down menu
                Me.ctxStatusBar.Show(Me.StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is Me.stpMessage Then
                If e.Button = MouseButtons.Right Then
                    Clipboard.SetDataObject(Me.stpMessage.Text)
                End If
            ElseIf e.StatusBarPanel Is Me.stpFront Then
                Me.ctxStatusBar.Show(Me.StatusBar1, New Point(e.X, e.Y))
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A ring of 50 messages (slots 0 to 49). intAllMsgCount is the next slot to write, intMsgIndex
    ''' is the slot on display, and intErrMsgCount numbers the error messages.
    ''' </summary>
    Dim strAllMsgs(49) As String
    Dim intErrMsgCount As Integer, intAllMsgCount As Integer, intMsgIndex As Integer
    Private Sub cmnuOpenTempFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenTempFolder.Click
        Try
            If Len(Me.strDbFolder_localPublic) > 0 Then
                ' GetDirectoryName takes the parent of the path, so "C:\data\site.mdb" gives
                ' "C:\data". Process.Start on a folder opens it in the shell.
                Dim strFolder As String = System.IO.Path.GetDirectoryName(Me.strDbFolder_localPublic)
                If System.IO.Directory.Exists(strFolder) = True Then
                    System.Diagnostics.Process.Start(strFolder)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the non-empty slots in slot order, which differs from write order once the ring has
    ''' wrapped. Each message is preceded by a new line.
    ''' </summary>
    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Try
            Dim i As Integer, strYourWant As String = ""
            For i = 0 To UBound(Me.strAllMsgs)
                If Len(Me.strAllMsgs(i)) > 0 Then
                    strYourWant = strYourWant & ControlChars.NewLine & Me.strAllMsgs(i)
                End If
            Next
            Clipboard.SetDataObject(strYourWant)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes to the next slot and displays it. Wrap: after slot 49 the count is 50, and 50 Mod 49
    ''' = 1, minus 1 = 0, so writing resumes at slot 0 and overwrites the oldest message.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            If Me.intAllMsgCount > UBound(Me.strAllMsgs) Then
                Me.intAllMsgCount = (Me.intAllMsgCount Mod UBound(Me.strAllMsgs)) - 1
            End If
            If blnIsItAError Then
                Me.intErrMsgCount = Me.intErrMsgCount + 1
                Me.strAllMsgs(Me.intAllMsgCount) = "Error (" & Me.intErrMsgCount & "): " & strGivenMessage
            Else
                Me.strAllMsgs(Me.intAllMsgCount) = strGivenMessage
            End If
            Me.stpMessage.Style = StatusBarPanelStyle.Text
            Me.stpMessage.Text = Me.strAllMsgs(Me.intAllMsgCount)
            Me.intMsgIndex = Me.intAllMsgCount
            Me.intAllMsgCount = Me.intAllMsgCount + 1
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Steps back one slot, with 0 wrapping to 49. An empty slot leaves the current message on
    ''' display.
    ''' </summary>
    Private Sub ShowLastMessage()
        Try
            Dim iIndex As Integer = Me.intMsgIndex
            If iIndex = 0 Then
                iIndex = UBound(Me.strAllMsgs)
            Else
                iIndex = iIndex - 1
            End If
            If Not Me.strAllMsgs(iIndex) Is Nothing Then
                If Len(Me.strAllMsgs(iIndex)) <> 0 Then
                    Me.stpMessage.Text = Me.strAllMsgs(iIndex)
                    Me.intMsgIndex = iIndex
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Steps forward one slot, with 49 wrapping to 0. An empty slot leaves the current message on
    ''' display.
    ''' </summary>
    Private Sub ShowNextMessage()
        Try
            Dim iIndex As Integer = Me.intMsgIndex
            If iIndex = UBound(Me.strAllMsgs) Then
                iIndex = 0
            Else
                iIndex = iIndex + 1
            End If
            If Not Me.strAllMsgs(iIndex) Is Nothing Then
                If Len(Me.strAllMsgs(iIndex)) <> 0 Then
                    Me.stpMessage.Text = Me.strAllMsgs(iIndex)
                    Me.intMsgIndex = iIndex
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens a fixed web page in the default browser and marks the link visited.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Dim strURL As String = "http://dnr.wi.gov/org/aw/rr/archives/pub_index.html#TECHNICAL-PE"
            System.Diagnostics.Process.Start(strURL)
            Me.LinkLabel1.LinkVisited = True
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace

' Shows a tabbed trends view for a list of locations. On load, each location gets its own tab
' holding a crosstab grid read through OLE DB, a link label and a ProEssentials Pego chart, which
' plots one result column against the sample dates in column 0. Clicking a column header replots
' that column. Clicking the link splits the sample-date rows into two groups, either a default
' half split or one set through the group dialog, and appends two rank-sum rows to the grid; the
' Reset menu removes them again. Per-location controls, flags and sample-date lists sit in
' parallel collections indexed by the location's position, which each control carries in its Tag,
' and a 50-slot circular message log feeds the status bar.
Imports EltaTix
Imports System.Data.OleDb
Imports System.IO

Namespace EPIPHINY
''' <summary>
''' Callers set UserLocationCollection, UserTrendsDataTableName and strConnection_localPublic before
''' the form loads.
''' </summary>
Public Class frmTrendsAnalysis_Temp
    ' reconstructed with individual result DataGridView for each location. 
    Private aLocationCollection As New ArrayList
    ''' <summary>
    ''' Placed unquoted after FROM in the crosstab SQL built in Load.
    ''' </summary>
    Private m_strTrendsTableName As String = ""
    ''' <summary>
    ''' Holds one DataTable per location, named after the location; the grids bind to these tables,
    ''' so rank-sum rows added later go straight into them.
    ''' </summary>
    Private dstShowResult As New DataSet
    ''' <summary>
    ''' One adapter reused for every location; its SelectCommand is replaced on each pass of the
    ''' load loop.
    ''' </summary>
    Private adpCurrentQueryResult As New OleDb.OleDbDataAdapter
    Private cmdbCurrentDb As New OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' Opened in Load, so it must be set before the form loads.
    ''' </summary>
    Public strConnection_localPublic As String
    Public strDbFolder_localPublic As String
    ''' <summary>
    ''' Circular message log with 50 slots (indexes 0 to 49), written by InsertMessage and browsed
    ''' by the Back and Next panels.
    ''' </summary>
    Dim strAllMsgs(49) As String
    ''' <summary>
    ''' Counts error messages so each one gets a running number in its prefix.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Slot that InsertMessage writes next; it wraps to 0 after slot 49.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot currently shown in stpMessage and the starting point for ShowLastMessage and
    ''' ShowNextMessage.
    ''' </summary>
    Private intMsgIndex As Integer
    ''' <summary>
    ''' The chart, grid and link collections are filled in the same order as UserLocationCollection,
    ''' so index i in each refers to the same location; each chart's Tag holds the grid column it
    ''' currently plots.
    ''' </summary>
    Private aChartCollection As New ArrayList
    Private aDatagridViewCollection As New ArrayList
    Private aLinkLabelsCollection As New ArrayList
    ''' <summary>
    ''' Set True only when the group dialog returns OK; until then ExamSampleDateSet runs again
    ''' before each rank-sum or group request.
    ''' </summary>
    Private blnAllSampleDateHasBeenTested As Boolean = False
    ''' <summary>
    ''' Starts True and is only ever cleared, by ExamSampleDateSet; while True, every location uses
    ''' the sample-date list at aSampleDateAll index 0.
    ''' </summary>
    Private blnAllSampleDateAreSame As Boolean = True
    ''' <summary>
    ''' One flag per location, sized in Load; True while that grid carries the two rank-sum rows,
    ''' which changes how many rows the chart plots and which menu items are enabled.
    ''' </summary>
    Private blnLinkHasBeenClicked() As Boolean
    ''' <summary>
    ''' One ArrayList per location, each holding one clsValidValueList per grid row in row order, so
    ''' row r of a grid pairs with item r of its list.
    ''' </summary>
    Private aSampleDateAll As New ArrayList ' store the clsValidValueList
    ''' <summary>
    ''' A single lookup form instance reused by every link click.
    ''' </summary>
    Private frmShowInfo As New frmTrendsAnalysisLookupTable

    ''' <summary>
    ''' Nothing or an empty list makes Load close the form at once.
    ''' </summary>
    Public Property UserLocationCollection() As ArrayList
        Get
            Return aLocationCollection
        End Get
        Set(ByVal value As ArrayList)
            aLocationCollection = value
        End Set
    End Property
    Public Property UserTrendsDataTableName() As String
        Get
            Return m_strTrendsTableName
        End Get
        Set(ByVal value As String)
            m_strTrendsTableName = value
        End Set
    End Property

    ''' <summary>
    ''' Closing the form is the only action; any exception is swallowed.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds one tab per location in order: it creates the grid, link, label and chart, fills the
    ''' grid from a crosstab query, plots column 1, and builds the sample-date lists once all grids
    ''' exist. The connection is needed only while filling, because the grids bind to disconnected
    ''' DataTables; Finally disposes it whether or not the loop fails.
    ''' </summary>
    Private Sub frmTrendsAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cntDbLocalPublic As OleDbConnection = Nothing
        Try
            If UserLocationCollection Is Nothing OrElse UserLocationCollection.Count < 1 Then
                Me.Close()
                Exit Sub
            End If
            Dim strMySqlQueryCommand As String = ""
            Dim strCurrentLocation As String = ""
            cntDbLocalPublic = New OleDbConnection(strConnection_localPublic)
            cntDbLocalPublic.Open()
            TabControl1.SuspendLayout()
            dstShowResult.Clear()
            ' Resized to the location count so that index i lines up with the Tag values set
            ' below.
            ReDim blnLinkHasBeenClicked(UserLocationCollection.Count - 1)
            ' draw each location 
            For i As Integer = 0 To UserLocationCollection.Count - 1 Step 1
                blnLinkHasBeenClicked(i) = False
                strCurrentLocation = UserLocationCollection(i).ToString
                Dim tabNewPage As New TabPage
                tabNewPage.Name = strCurrentLocation ' it is easy to find the control by its name 
                tabNewPage.Text = strCurrentLocation
                tabNewPage.Tag = i.ToString ' it is easy to find the control by its name 
                tabNewPage.BackColor = Me.BackColor
                Dim tablelayoutpanelNewTable As New TableLayoutPanel
                Dim dgvNewDataGridView As New DataGridView ' always create new one 
                Dim linklabelNewLink As New LinkLabel
                Dim lblNewlabel As New Label
                Dim pegoNew As New Gigasoft.ProEssentials.Pego

                ' set the control properties 
                dgvNewDataGridView.AllowUserToAddRows = False
                dgvNewDataGridView.AllowUserToDeleteRows = False
                dgvNewDataGridView.ReadOnly = True
                dgvNewDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                dgvNewDataGridView.Dock = DockStyle.Fill
                dgvNewDataGridView.Location = New System.Drawing.Point(3, 31)
                dgvNewDataGridView.Name = "DataGridView_" & strCurrentLocation ' very important because it is the key "location" to find the corresponding gridview 
                dgvNewDataGridView.Tag = i.ToString ' very important because for the column header events, we can find the corresponding chart
                dgvNewDataGridView.Size = New System.Drawing.Size(581, 138)
                ' Header clicks replot the chart; the handler finds the location from this grid's
                ' Tag and Name.
                AddHandler dgvNewDataGridView.ColumnHeaderMouseClick, AddressOf DataGridView_ColumnHeaderMouseClick
                ' add controls to the parent conntrol 
                tablelayoutpanelNewTable.SuspendLayout()
                tabNewPage.Controls.Add(tablelayoutpanelNewTable)
                tablelayoutpanelNewTable.ColumnCount = 1
                tablelayoutpanelNewTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
                tablelayoutpanelNewTable.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20.0!))
                tablelayoutpanelNewTable.Controls.Add(dgvNewDataGridView, 0, 1)
                tablelayoutpanelNewTable.Controls.Add(linklabelNewLink, 0, 0)
                tablelayoutpanelNewTable.Controls.Add(lblNewlabel, 0, 2)
                tablelayoutpanelNewTable.Controls.Add(pegoNew, 0, 3)
                tablelayoutpanelNewTable.Dock = DockStyle.Fill
                tablelayoutpanelNewTable.Location = New System.Drawing.Point(3, 3)
                tablelayoutpanelNewTable.Name = "TableLayoutPanel_" & strCurrentLocation
                tablelayoutpanelNewTable.RowCount = 4
                ' Rows are a 28-pixel link row, the grid taking half of the rest, a 28-pixel label
                ' row, and the chart taking the other half.
                tablelayoutpanelNewTable.RowStyles.Add(New RowStyle(SizeType.Absolute, 28.0!))
                tablelayoutpanelNewTable.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0!))
                tablelayoutpanelNewTable.RowStyles.Add(New RowStyle(SizeType.Absolute, 28.0!))
                tablelayoutpanelNewTable.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0!))
                tablelayoutpanelNewTable.Size = New System.Drawing.Size(587, 344)

                ' link label 
                ' 
                linklabelNewLink.Anchor = System.Windows.Forms.AnchorStyles.Left
                linklabelNewLink.AutoSize = True
                linklabelNewLink.Location = New System.Drawing.Point(3, 7)
                linklabelNewLink.Name = "lnk_" & strCurrentLocation
                linklabelNewLink.Size = New System.Drawing.Size(59, 13)
                linklabelNewLink.Text = "Trends Analysis Data of " & strCurrentLocation
                ' Carries the location index for LinkLabel_LinkClicked.
                linklabelNewLink.Tag = i.ToString
                AddHandler linklabelNewLink.LinkClicked, AddressOf LinkLabel_LinkClicked
                aLinkLabelsCollection.Add(linklabelNewLink)

                ' label 2
                ' 
                lblNewlabel.Anchor = System.Windows.Forms.AnchorStyles.Left
                lblNewlabel.AutoSize = True
                lblNewlabel.Location = New System.Drawing.Point(3, 179)
                lblNewlabel.Name = "lbl2_" & strCurrentLocation
                lblNewlabel.Size = New System.Drawing.Size(39, 13)
                lblNewlabel.Text = "Trends Profile of " & strCurrentLocation

                ' pego
                ' 
                pegoNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
                pegoNew.Location = New System.Drawing.Point(3, 203)
                pegoNew.Name = "PegoAll_" & strCurrentLocation
                pegoNew.Size = New System.Drawing.Size(581, 138)
                ' Tag also records the grid column currently plotted; it starts at 1 to match the
                ' first GrawProfileChart call below, and the header-click handler compares against
                ' it and updates it.
                pegoNew.Tag = 1 ' because the each page has 1 chart only 
                aChartCollection.Add(pegoNew)

                ' fill the data 
                strMySqlQueryCommand = "TRANSFORM First([" & astrReservedFieldTranslated_tData(4) & "]) AS FirstOfTextResult " & _
                    " SELECT cStr([" & astrReservedFieldTranslated_tData(1) & "]) AS " & astrReservedFieldTranslated_tData(1) & _
                    " FROM " & UserTrendsDataTableName & _
                    " WHERE [" & astrReservedFieldTranslated_tData(2) & "] = '" & Replace(strCurrentLocation, "'", "''") & _
                    "' GROUP BY [" & astrReservedFieldTranslated_tData(1) & "] " & _
                    " ORDER BY [" & astrReservedFieldTranslated_tData(1) & "], [" & astrReservedFieldTranslated_tData(3) & "] " & _
                    " PIVOT [" & astrReservedFieldTranslated_tData(3) & "]"
                adpCurrentQueryResult.SelectCommand = New OleDb.OleDbCommand(strMySqlQueryCommand, cntDbLocalPublic)
                cmdbCurrentDb = New OleDb.OleDbCommandBuilder(adpCurrentQueryResult)
                ' Fill creates a table named after the location; a repeated location name would
                ' fill that same table again instead of creating a new one.
                adpCurrentQueryResult.Fill(dstShowResult, strCurrentLocation)
                Dim tableCurrentTable As DataTable = dstShowResult.Tables(strCurrentLocation)
                ' remember that the strCurrentLocation is "Table name" in the dataset. here strCurrentLocation stands for location name, which is also the table name. 

                dgvNewDataGridView.SuspendLayout()
                dgvNewDataGridView.DataSource = tableCurrentTable
                dgvNewDataGridView.ResumeLayout()
                aDatagridViewCollection.Add(dgvNewDataGridView)
                tablelayoutpanelNewTable.ResumeLayout(False)
                tablelayoutpanelNewTable.PerformLayout()

                ' add the table to the tabcontrol. 
                TabControl1.TabPages.Add(tabNewPage)
                ' draw the chart 
                GrawProfileChart(pegoNew, strCurrentLocation, dgvNewDataGridView, 1)

                ' disable the header click to sort 
                For Each tmpColumn As DataGridViewColumn In dgvNewDataGridView.Columns
                    tmpColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            Next
            TabControl1.ResumeLayout()
            ' Selects the tab at index 1; the SelectedIndexChanged handler enables btnOptions for
            ' any index other than 0.
            TabControl1.SelectedIndex = 1
            ' Runs after every grid is filled and before any rank-sum rows exist, so each list
            ' holds exactly one entry per data row.
            InitializeSampleDateArrayList()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If cntDbLocalPublic IsNot Nothing Then
                cntDbLocalPublic.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Redraws a chart from one grid column: X is column 0 parsed as a date and stored as an OLE
    ''' Automation date, the point label is column 0's text, and Y is the chosen column. With
    ''' blnDataGridViewHasExtraRows True, the last two grid rows, which are the rank-sum rows, are
    ''' left out of the plot.
    ''' </summary>
    Private Sub GrawProfileChart(ByRef pegoGivenChart As Gigasoft.ProEssentials.Pego, ByVal strGivenLocationName As String, ByVal dgvGivenDataGRidView As DataGridView, ByVal intGivenColumnIndex As Integer, Optional ByVal blnDataGridViewHasExtraRows As Boolean = False)
        Try
            Dim intDataGridViewRecordCount, intLoopIndex As Integer
            Dim intDataGridViewColumnCount As Integer
            Dim dblDataValue As Double
            Dim strParameterName As String
            If blnDataGridViewHasExtraRows Then
                ' Example: 12 grid rows that include the two appended rank-sum rows give 10
                ' points.
                intDataGridViewRecordCount = dgvGivenDataGRidView.Rows.Count - 2
            Else
                intDataGridViewRecordCount = dgvGivenDataGRidView.Rows.Count
            End If
            intDataGridViewColumnCount = dgvGivenDataGRidView.Columns.Count
            ' The column's name, which is the pivoted value, becomes the X-axis caption and
            ' appears in the log message.
            strParameterName = dgvGivenDataGRidView.Columns(intGivenColumnIndex).Name.ToString
            With pegoGivenChart
                ' chart 1 
                With .PeData ' PeData ==> data 
                    ' The point count is set before the data loop so that indexes 0 to Points-1
                    ' are valid.
                    .Points = intDataGridViewRecordCount ' PeData.Points
                    .Precision = Gigasoft.ProEssentials.Enums.DataPrecision.TwoDecimals
                End With
                .PePlot.Method = Gigasoft.ProEssentials.Enums.GraphPlottingMethod.PointsPlusLine
                .PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Small
                .PeString.MainTitle = "Trends Analysis"
                .PeString.SubTitle = strGivenLocationName
                .PeString.YAxisLabel = "Result Value"
                .PeString.XAxisLabel = "Result of " & strParameterName
                .PeUserInterface.Allow.FocalRect = False
                .PeUserInterface.Allow.ZoomStyle = Gigasoft.ProEssentials.Enums.ZoomStyle.FilledRect
                .PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.Horizontal
                .PeConfigure.PrepareImages = True

                .PeColor.SubsetColors(0) = Color.Black ' avoiding color probme when "create equal subset" 
                .PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
                .PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.None

                .PeFont.Fixed = True
                .PeColor.BitmapGradientMode = True
                .PePlot.Option.GradientBars = 8
                .PePlot.Option.LineShadows = True
                .PeConfigure.TextShadows = Gigasoft.ProEssentials.Enums.TextShadows.Shadows


                ' data 
                .PeData.X.Clear()
                .PeData.Y.Clear()
                .PeUserInterface.Scrollbar.ScrollingScaleControl = True ' enable to show the incomplete date scrolling baor when go to 100%, otherwise we cannot reach the start and the end of the dataset 
                InsertMessage("Showing " & intDataGridViewRecordCount & " record(s) of " & strGivenLocationName & " | " & strParameterName, False)
                ' assign individual x,y data and a label for each point
                dblDataValue = 0.00001
                ' For each row, a cell of "3.5" plots 3.5, while an empty cell (a DBNull gives an
                ' empty string) or non-numeric text such as "n/a" plots the placeholder value.
                For intLoopIndex = 0 To intDataGridViewRecordCount - 1 Step 1
                    ' "28.1.1880" is a valide string in VB6 but not VB.net, we change it to use the default culture.  change vb 6 'CDate("31.12.1999")' to vb.net string.tooadate
                    .PeData.X(0, intLoopIndex) = CDate(dgvGivenDataGRidView.Rows(intLoopIndex).Cells(0).Value.ToString).ToOADate
                    .PeString.PointLabels(intLoopIndex) = dgvGivenDataGRidView.Rows(intLoopIndex).Cells(0).Value.ToString
                    ' Y values have no extra requirements, so you can assign any range ( -Infinity to +Infinity )
                    If (Len(dgvGivenDataGRidView.Rows(intLoopIndex).Cells(intGivenColumnIndex).Value.ToString) > 0) AndAlso (IsNumeric(dgvGivenDataGRidView.Rows(intLoopIndex).Cells(intGivenColumnIndex).Value.ToString)) Then
                        ' data exist. 
                        .PeData.Y(0, intLoopIndex) = CDbl(dgvGivenDataGRidView.Rows(intLoopIndex).Cells(intGivenColumnIndex).Value.ToString)
                    Else
                        ' data doesn't exist, use a very small value (0.00001), cannot use 0. 
                        .PeData.Y(0, intLoopIndex) = CSng(dblDataValue)
                    End If
                Next intLoopIndex
                ' Rebuilds the chart image from the new data before Refresh repaints it.
                .PeFunction.ReinitializeResetImage()
                pegoGivenChart.Refresh()
            End With
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replots the grid's chart for the clicked column. Column 0 holds dates and is skipped, and a
    ''' click on the column already plotted does nothing. The location name is the grid's Name after
    ''' the 13-character "DataGridView_" prefix, so "DataGridView_North" gives "North".
    ''' blnLinkHasBeenClicked tells the chart to drop the two rank-sum rows while they are present.
    ''' </summary>
    Private Sub DataGridView_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Try
            If e.ColumnIndex >= 1 Then
                Dim intLocationIndex As Integer = CInt(sender.tag.ToString)
                Dim intWhichPargeIsActive As Integer = CInt(aChartCollection(intLocationIndex).tag.ToString)
                Dim strLocationName As String = Mid(sender.name.ToString, Len("DataGridView_") + 1)

                If e.ColumnIndex <> intWhichPargeIsActive Then
                    ' The logged Parameter index is the column plotted before this click, because
                    ' the chart's Tag is updated on the next line.
                    InsertMessage("draw profile of " & strLocationName & " ~ location(" & intLocationIndex & ")/Parameter(" & intWhichPargeIsActive & ")", False)
                    ' Updating Tag here means a repeated click on the same header is ignored.
                    aChartCollection(intLocationIndex).tag = e.ColumnIndex
                    GrawProfileChart(aChartCollection(intLocationIndex), strLocationName, aDatagridViewCollection(intLocationIndex), e.ColumnIndex, blnLinkHasBeenClicked(intLocationIndex))
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Computes rank sums for every result column of one location and appends them as two rows to
    ''' that location's table. Groups come from the shared or per-location sample-date list, and if
    ''' no date is flagged yet, the user may accept a default half split or cancel. Each cell is
    ''' tagged with its date's group, ranked by clsTrendsAnalysisItemGroup, and summed by group.
    ''' Marking the link visited blocks a second run until Reset.
    ''' </summary>
    Private Sub LinkLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            ' A visited link means the rank-sum rows are already present.
            If sender.LinkVisited = True Then
                Exit Sub
            End If

            Dim intLocationIndex As Integer = CInt(sender.tag.ToString)
            ' test if the sample date has been set 
            If blnAllSampleDateHasBeenTested = False Then
                ' do the commom set
                ExamSampleDateSet()
            End If
            Dim aCurrentUniqueSampleDateList As New ArrayList
            ' The chosen list is the object stored in aSampleDateAll, so the flag writes below go
            ' into that stored list; with a shared list, they affect every location.
            If blnAllSampleDateAreSame = True Then
                aCurrentUniqueSampleDateList = aSampleDateAll.Item(0)
            Else
                aCurrentUniqueSampleDateList = aSampleDateAll.Item(intLocationIndex)
            End If
            Dim blnAlreadySet As Boolean = False
            For i As Integer = 0 To aCurrentUniqueSampleDateList.Count - 1 Step 1
                If aCurrentUniqueSampleDateList(i).FieldFlag Then
                    blnAlreadySet = True
                    Exit For
                End If
            Next
            If blnAlreadySet = False Then
                Dim intReturn = MessageBox.Show("Do you want to use the default sample date group settings (half v.s. half)?" & ControlChars.NewLine & ControlChars.NewLine & _
                                                "Click YES to continue, click NO to cancel. ", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If intReturn = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                ' Int truncates: 7 dates give a middle index of 3, so rows 0-2 become group "1"
                ' and rows 3-6 become group "2", while 6 dates split 3 and 3. Every date ends up
                ' flagged.
                Dim intMiddleIndex As Integer = Int(aCurrentUniqueSampleDateList.Count / 2)
                For i As Integer = 0 To intMiddleIndex - 1 Step 1
                    aCurrentUniqueSampleDateList(i).FieldFlag = True
                    aCurrentUniqueSampleDateList(i).FieldCategory = "1"
                Next
                For i As Integer = intMiddleIndex To aCurrentUniqueSampleDateList.Count - 1 Step 1
                    aCurrentUniqueSampleDateList(i).FieldFlag = True
                    aCurrentUniqueSampleDateList(i).FieldCategory = "2"
                Next
            End If


            Dim dgvCurrentDataGridView As DataGridView = aDatagridViewCollection(intLocationIndex)
            Dim dtCurrentDataTable As DataTable = dgvCurrentDataGridView.DataSource
            Dim aCurrentRankSumList As New ArrayList
            Dim drRankSumGroup1 As DataRow
            Dim drRankSumGroup2 As DataRow
            ' Both rows come from the table's own schema, so they carry the same columns as the
            ' data rows.
            drRankSumGroup1 = dtCurrentDataTable.NewRow
            drRankSumGroup2 = dtCurrentDataTable.NewRow

            ' loop to each column, and assign rank to each cell, and sum the rank of locations both groups 
            Dim sumN1 As Integer
            Dim sumN2 As Integer
            Dim intN1 As Integer
            Dim intN2 As Integer
            ' Column 0 holds the date text, so ranking starts at column 1.
            For col As Integer = 1 To dtCurrentDataTable.Columns.Count - 1 Step 1
                ' Step 1: convert the raw data into clsTrendsAnalysisItemGroup 
                Dim clsCurrentTrendsAnalysisItemGroup As New clsTrendsAnalysisItemGroup
                For row As Integer = 0 To dtCurrentDataTable.Rows.Count - 1 Step 1
                    Dim newItem As New clsTrendsAnalysisSingleItem
                    ' Grid row and sample-date item are paired by position; the grid is unsorted,
                    ' and the list was built from these same rows.
                    newItem.TrendsItemTextValue = dgvCurrentDataGridView.Rows(row).Cells(col).Value.ToString
                    If aCurrentUniqueSampleDateList(row).FieldFlag Then
                        newItem.TrendsItemGroupIndex = aCurrentUniqueSampleDateList(row).FieldCategory
                    Else
                        ' Dates left unflagged go into group 0.
                        newItem.TrendsItemGroupIndex = 0
                    End If
                    clsCurrentTrendsAnalysisItemGroup.AddNewTrendsItem(newItem, False)
                Next
                Dim RankResultStringTEST As String = ""

                ' Sorting assigns the ranks; the loop after it only writes each item's value, rank
                ' and group to the debug output.
                clsCurrentTrendsAnalysisItemGroup.TrendsItemSort()
                ' debugoonly  
                For row As Integer = 0 To dtCurrentDataTable.Rows.Count - 1 Step 1 ' loop to each row 
                    RankResultStringTEST = RankResultStringTEST & vbNewLine & row & ": " & clsCurrentTrendsAnalysisItemGroup.TrendsGroup(row).TrendsItemTextValue & " RANK as " & clsCurrentTrendsAnalysisItemGroup.TrendsGroup(row).TrendsItemRank & " GROUP in " & clsCurrentTrendsAnalysisItemGroup.TrendsGroup(row).TrendsItemGroupIndex
                Next
                System.Diagnostics.Debug.WriteLine(RankResultStringTEST)

                ' Step 2: sum the rank for each group for each of the location 

                If clsCurrentTrendsAnalysisItemGroup.TrendsRankSum(sumN1, sumN2, intN1, intN2) Then
                    drRankSumGroup1(col) = sumN1.ToString
                    drRankSumGroup2(col) = sumN2.ToString
                Else
                    drRankSumGroup1(col) = "Error"
                    drRankSumGroup2(col) = "Error"
                End If
                aCurrentRankSumList.Add(clsCurrentTrendsAnalysisItemGroup)
            Next col

            ' fill up the first column of the two rank sum rows 
            drRankSumGroup1(0) = "RANK SUM of N1 (" & intN1 & ")"
            drRankSumGroup2(0) = "RANK SUM of N2 (" & intN2 & ")"
            ' Appending at the end is what lets Reset remove exactly these two rows and lets the
            ' chart skip the last two rows.
            dtCurrentDataTable.Rows.Add(drRankSumGroup1)
            dtCurrentDataTable.Rows.Add(drRankSumGroup2)
            dgvCurrentDataGridView.Refresh()
            ' sender is typed Object, so LinkVisited and tag resolve by late binding; the tag
            ' string converts to the flag index.
            sender.LinkVisited = True
            blnLinkHasBeenClicked(sender.tag.ToString) = True
            frmShowInfo.Show()
            ' Passes the count labelled N2 on the second sum row to the lookup form.
            frmShowInfo.SetSelectedTabFromOutside(intN2)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Options are off while the tab at index 0 is selected and on for every other tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedIndex = 0 Then
                btnOptions.Enabled = False
            Else
                btnOptions.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enables only the action that fits the active location: grouping while no rank sums exist,
    ''' and reset once they do. The tab's Tag holds the location index set in Load.
    ''' </summary>
    Private Sub cmsOptions_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsOptions.Opening
        Try
            ' find which tabpage is the active one 

            Dim intTabIndex As Integer = CInt(TabControl1.SelectedTab.Tag.ToString)
            If blnLinkHasBeenClicked(intTabIndex) Then
                SetTrendsAnalysisGroupToolStripMenuItem.Enabled = False
                ResetTrendsAnalysisResultToolStripMenuItem.Enabled = True
            Else
                SetTrendsAnalysisGroupToolStripMenuItem.Enabled = True
                ResetTrendsAnalysisResultToolStripMenuItem.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Undoes a rank-sum run for the active location: it drops the two appended rows, clears the
    ''' visited state so the link can compute again, and clears the flag so the next replot uses
    ''' every row. The chart is not redrawn here, and any exception is swallowed.
    ''' </summary>
    Private Sub ResetTrendsAnalysisResultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetTrendsAnalysisResultToolStripMenuItem.Click
        Try
            Dim intTabIndex As Integer = CInt(TabControl1.SelectedTab.Tag.ToString)
            If blnLinkHasBeenClicked(intTabIndex) Then
                Dim dgv As DataGridView = aDatagridViewCollection(intTabIndex)
                Dim dt As DataTable = dgv.DataSource
                dt.Rows.RemoveAt(dt.Rows.Count - 1) ' remove the last row twice - it should be the rank sum of the each group 
                dt.Rows.RemoveAt(dt.Rows.Count - 1) 'second time - remove again. 
                dgv.Refresh()
                aLinkLabelsCollection(intTabIndex).LinkVisited = False
                blnLinkHasBeenClicked(intTabIndex) = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the date-group dialog on the shared or per-location list. Cancel leaves everything
    ''' unchanged; OK marks the check as done, so ExamSampleDateSet is skipped afterwards, and
    ''' stores the dialog's list back into the slot it came from.
    ''' </summary>
    Private Sub SetTrendsAnalysisGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTrendsAnalysisGroupToolStripMenuItem.Click
        Try
            If blnAllSampleDateHasBeenTested = False Then
                ' do the commom set
                ExamSampleDateSet()
            End If
            Dim frmSetTrendsGroup As New frmTrendsAnalysisSetDateGroup
            Dim intTabIndex As Integer = CInt(TabControl1.SelectedTab.Tag.ToString)
            If blnAllSampleDateAreSame = True Then
                frmSetTrendsGroup.UserPredefinedValidValueListCollection = aSampleDateAll.Item(0)
            Else
                frmSetTrendsGroup.UserPredefinedValidValueListCollection = aSampleDateAll.Item(intTabIndex)
            End If
            frmSetTrendsGroup.ShowDialog()
            If frmSetTrendsGroup.UserCanceled Then
                Exit Sub
            End If
            ' the user clicked OK 
            blnAllSampleDateHasBeenTested = True
            If blnAllSampleDateAreSame Then
                aSampleDateAll.Item(0) = frmSetTrendsGroup.UserPredefinedValidValueListCollection
            Else
                aSampleDateAll.Item(intTabIndex) = frmSetTrendsGroup.UserPredefinedValidValueListCollection
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ' initialize the array list 
    ' arraylist(arraylist(clsValidValueList))
    Private Sub InitializeSampleDateArrayList()
        ' Builds each grid's list from its column 0 text, with FieldDataFormat holding the row
        ' index as text; list position equals location index. Clearing first makes a rerun rebuild
        ' the lists instead of appending to them.
        Dim aCurrentUniqueSampleDateList As ArrayList
        Dim clsNewValidValue As clsValidValueList
        Try
            aSampleDateAll.Clear()
            For intGridNumberIndex As Integer = 0 To aDatagridViewCollection.Count - 1 Step 1
                aCurrentUniqueSampleDateList = New ArrayList ' create a new one 
                For intRowIndex As Integer = 0 To aDatagridViewCollection(intGridNumberIndex).Rows.count - 1 Step 1
                    clsNewValidValue = New clsValidValueList
                    clsNewValidValue.FieldValidValue = aDatagridViewCollection(intGridNumberIndex).Rows(intRowIndex).Cells(0).Value.ToString
                    clsNewValidValue.FieldDataFormat = intRowIndex.ToString
                    aCurrentUniqueSampleDateList.Add(clsNewValidValue)
                Next
                aSampleDateAll.Add(aCurrentUniqueSampleDateList)
            Next intGridNumberIndex

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Compares every location's date list against the first, by count and then value by value in
    ''' order. A different count, a different value, or the same dates in another order clears
    ''' blnAllSampleDateAreSame. With one location nothing is compared and the flag stays True;
    ''' lists of 5 and 6 dates differ on count alone.
    ''' </summary>
    Private Sub ExamSampleDateSet()
        Try

            ' check the are all same 
            For intQuestionsFieldIndex As Integer = 1 To aSampleDateAll.Count - 1 Step 1
                If aSampleDateAll(0).count <> aSampleDateAll(intQuestionsFieldIndex).count Then
                    blnAllSampleDateAreSame = False
                    Exit For
                Else
                    For i As Integer = 0 To aSampleDateAll(0).count - 1 Step 1
                        If aSampleDateAll(0)(i).FieldValidValue.ToString <> aSampleDateAll(intQuestionsFieldIndex)(i).FieldValidValue.ToString Then
                            blnAllSampleDateAreSame = False
                            Exit For
                        End If
                    Next
                End If
            Next intQuestionsFieldIndex

            ' The flag is never set back to True, so this warning repeats on each run until the
            ' group dialog returns OK.
            If blnAllSampleDateAreSame = False Then
                MessageBox.Show("The sample dates are different among the locations, please set the split line one by one.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

#Region "status bar "

    ''' <summary>
    ''' Back and Next step through the log, End and Front open the status-bar context menu at the
    ''' click point, and a right-click on the message panel copies its text.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Clipboard.SetDataObject(stpMessage.Text)
                End If
            ElseIf e.StatusBarPanel Is stpFront Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Path.GetDirectoryName gives the folder part of strDbFolder_localPublic: a value ending in a
    ''' separator yields that folder, otherwise its parent. The folder is handed to the shell only
    ''' if it exists, and an empty setting does nothing.
    ''' </summary>
    Private Sub cmnuOpenTempFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenTempFolder.Click

        Try
            Dim strFileName As String
            If Len(strDbFolder_localPublic) > 0 Then
                strFileName = Path.GetDirectoryName(strDbFolder_localPublic)
                If Directory.Exists(strFileName) Then
                    System.Diagnostics.Process.Start(strFileName)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Joins the non-empty slots in slot order rather than arrival order, each preceded by a line
    ''' break; after the log has wrapped, the newest messages in the low slots come before older
    ''' ones.
    ''' </summary>
    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Try
            Dim i As Integer
            Dim strAllStatusMessage As String = ""
            For i = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(i)) > 0 Then
                    strAllStatusMessage = strAllStatusMessage & vbNewLine & strAllMsgs(i) ' all message always starts at the first line
                End If
            Next

            Clipboard.SetDataObject(strAllStatusMessage)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Writes a message into the next slot, shows it, and points the browse index at it. The wrap
    ''' test fires when the count reaches 50: (50 Mod 49) - 1 = 0, so writing resumes at slot 0 and
    ''' overwrites the oldest entry. Error messages get an "Error (n): " prefix from their own
    ''' counter.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
            If blnIsItAError Then
                intErrMsgCount = intErrMsgCount + 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If

            ' fill the message 
            stpMessage.Style = StatusBarPanelStyle.Text
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            intMsgIndex = intAllMsgCount
            intAllMsgCount = intAllMsgCount + 1
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Steps one slot back, wrapping from 0 to 49. An empty or unset slot leaves the shown message
    ''' and index unchanged, so before the log first wraps, Back stops at slot 0.
    ''' </summary>
    Private Sub ShowLastMessage()
        Try
            Dim intTempMsgIndex As Integer
            intTempMsgIndex = intMsgIndex
            If intTempMsgIndex = 0 Then
                intTempMsgIndex = UBound(strAllMsgs)
            Else
                intTempMsgIndex = intTempMsgIndex - 1
            End If
            If Not strAllMsgs(intTempMsgIndex) Is Nothing Then
                If Len(strAllMsgs(intTempMsgIndex)) = 0 Then
                    'NOTHING
                Else
                    stpMessage.Text = strAllMsgs(intTempMsgIndex)
                    intMsgIndex = intTempMsgIndex
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Steps one slot forward, wrapping from 49 to 0. Empty or unset slots stop the move, so Next
    ''' halts at the newest message until the log has wrapped.
    ''' </summary>
    Private Sub ShowNextMessage()
        Try
            Dim intTempMsgIndex As Integer
            intTempMsgIndex = intMsgIndex
            If intTempMsgIndex = UBound(strAllMsgs) Then
                intTempMsgIndex = 0
            Else
                intTempMsgIndex = intTempMsgIndex + 1
            End If
            If Not strAllMsgs(intTempMsgIndex) Is Nothing Then
                If Len(strAllMsgs(intTempMsgIndex)) = 0 Then
                    'NOTHING
                Else
                    stpMessage.Text = strAllMsgs(intTempMsgIndex)
                    intMsgIndex = intTempMsgIndex
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class
End Namespace

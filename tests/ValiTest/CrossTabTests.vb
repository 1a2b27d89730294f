Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ''' <summary>
    ''' Cross-tab by headers (frmMain_ValiTest's branch for a cross-tab sheet without ranges): the
    ''' two key columns are location and date, the header row holds the parameters; each result
    ''' cell becomes a row of tData in a copy of the template database, which the report opens.
    ''' </summary>
    <Fact>
    Public Sub CrossTabHeadersTurnEachResultCellIntoARow()
        Dim strCsv As String = Path.ChangeExtension(NewDataset("Cross"), ".csv")
        File.WriteAllText(strCsv, "Location,Date,Benzene,Toluene" & vbCrLf & "MW-1,2020-01-02,12.5,ND" & vbCrLf & "MW-2,2020-02-03,<1,3" & vbCrLf)
        StartWatch()
        Dim frmMain As New ValiTest.frmMain_ValiTest
        Find(Of ListBox)(frmMain, "lstFiles").Items.Add(strCsv)
        Assert.True(CBool(CallPrivate(frmMain, "ConvertToExcel")), String.Join(" | ", lstMessages))
        frmMain.Dispose()
        Dim strInput As String = Path.ChangeExtension(strCsv, ".xls")
        SetUpImport(strInput)

        Dim frmPre As New ValiTest.frmPreOpen
        frmPre.SelectedFilePath = strInput
        frmPre.SelectedFileType = Path.GetExtension(strInput)
        frmPre.Show()
        Application.DoEvents()
        Find(Of CheckBox)(frmPre, "chkCrossTab").Checked = True
        Find(Of Button)(frmPre, "btnOK").PerformClick()
        Assert.True(frmPre.OpenSuccessful AndAlso frmPre.OpenAsCrossTabData AndAlso Not frmPre.OpenWithRange, String.Join(" | ", lstMessages))

        Dim strReportDB As String = Nothing
        actOnForm = Function(f As Form)
                        ' A message box the report raises is closed (and kept) first.
                        If Not TypeOf f Is ValiTest.frmReport OrElse Not f.Visible OrElse Application.OpenForms.Cast(Of Form).Any(Function(o) o.GetType().Name.Contains("MessageBox")) Then Return False
                        strReportDB = CType(f, ValiTest.frmReport).CurrentWorkingOnDatabasePath
                        f.Close()
                        Return True
                    End Function
        Dim frm As New ValiTest.frmActionCrossTab
        frm.SelectedExampleFilePath = frmPre.SelectedFilePath
        frm.SelectedDataName = frmPre.SelectedDataName
        frm.SelectedFileType = Path.GetExtension(frmPre.SelectedFilePath)
        frm.SelectedRange = frmPre.SelectedRange
        frm.Show()
        Application.DoEvents()
        Find(Of ComboBox)(frm, "cboColumnHearder1").SelectedItem = "SampleLocation"
        Find(Of ComboBox)(frm, "cboColumnHearder2").SelectedItem = "SampleDate"
        Find(Of TextBox)(frm, "txt09Units").Text = "ug/L"
        Find(Of Button)(frm, "btnOK").PerformClick()
        actOnForm = Nothing

        Assert.True(frm.OpenSuccessful)
        Assert.Equal("SampleParameter", frm.SelectionThird)
        Assert.Equal(4L, Scalar(strReportDB, "SELECT COUNT(*) FROM tData WHERE Units = 'ug/L'"))
        Assert.Equal("ND", Scalar(strReportDB, "SELECT TextResult FROM tData WHERE SampleLocation = 'MW-1' AND Parameter = 'Toluene'"))
        Assert.Equal("<1", Scalar(strReportDB, "SELECT TextResult FROM tData WHERE SampleLocation = 'MW-2' AND Parameter = 'Benzene' AND SampleDate LIKE '2020-02-03%'"))
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>
    ''' Cross-tab with ranges: the window reads the row keys (A2:B4), the parameter header row
    ''' (C1:E1) and the results (C2:E4) of the converted workbook's sheet, each range on its own.
    ''' </summary>
    <Fact>
    Public Sub CrossTabRangesReadEachBlockOfTheSheet()
        Dim strCsv As String = Path.ChangeExtension(NewDataset("Ranges"), ".csv")
        File.WriteAllText(strCsv, "Location,Date,Benzene,Toluene,Xylene" & vbCrLf & "MW-1,2020-01-02,12.5,ND,1" & vbCrLf & "MW-2,2020-02-03,<1,3,2" & vbCrLf & "MW-3,2020-03-04,4,5,6" & vbCrLf)
        StartWatch()
        Dim frmMain As New ValiTest.frmMain_ValiTest
        Find(Of ListBox)(frmMain, "lstFiles").Items.Add(strCsv)
        Assert.True(CBool(CallPrivate(frmMain, "ConvertToExcel")), String.Join(" | ", lstMessages))
        frmMain.Dispose()
        SetUpImport(Path.ChangeExtension(strCsv, ".xls"))

        Dim frm As New ValiTest.frmActionCrossTabRange
        frm.SelectedExampleFilePath = Path.ChangeExtension(strCsv, ".xls")
        frm.SelectedDataName = "FromCSV"
        frm.SelectedFileType = ".xls"
        frm.SelectedRangeColumn = "A2:B4"
        frm.SelectedRangeRow = "C1:E1"
        frm.SelectedRangeData = "C2:E4"
        frm.Show()
        Application.DoEvents()
        Assert.Empty(lstMessages)
        Assert.Equal(New String() {"12.5", "ND", "1"}, CType(Find(Of DataGrid)(frm, "DataGridValue").DataSource, DataView)(0).Row.ItemArray.Select(Function(o) o.ToString).ToArray())
        Assert.Equal("Toluene", CType(Find(Of DataGrid)(frm, "DataGridRow").DataSource, DataView)(0)(1).ToString)
        Assert.Equal("MW-3", CType(Find(Of DataGrid)(frm, "DataGridColumn").DataSource, DataView)(2)(0).ToString)
        Assert.Equal("2", Find(Of Label)(frm, "lblTotalColumn").Text)
        frm.Dispose()
    End Sub

End Class

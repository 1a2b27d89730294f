Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ''' <summary>
    ''' Generic cross-tab: a count of data rows typed for the column range (txtC1's double-click)
    ''' ends the range that many rows below its start cell.
    ''' </summary>
    <Fact>
    Public Sub GenericCrossTabEndsTheColumnRangeAfterTheRowsTyped()
        StartWatch()
        Dim frm As New ValiTest.frmGenericCrossTab With {.SelectedRangeColumn = "C3:C9", .SelectedRangeRow = "D1:E1", .SelectedRangeData = "D3:E9"}
        frm.Show()
        Application.DoEvents()
        CallPrivate(frm, "AutoFillWithColumnData", 4)
        Assert.Equal("C6", Find(Of TextBox)(frm, "txtC2").Text)
        frm.Dispose()
    End Sub

    ' The CSV saved as a workbook (as frmMain_ValiTest offers) and opened by frmPreOpen as a
    ' cross-tab, with the ranges given as pairs of box name and cell.
    Private Shared Function PreOpenCrossTab(ByVal strName As String, ByVal strText As String, ByVal ParamArray astrRanges() As String) As ValiTest.frmPreOpen
        Dim strCsv As String = Path.ChangeExtension(NewDataset(strName), ".csv")
        File.WriteAllText(strCsv, strText)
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
        For i As Integer = 0 To astrRanges.Length - 1 Step 2
            Find(Of TextBox)(frmPre, astrRanges(i)).Text = astrRanges(i + 1)
        Next
        Find(Of Button)(frmPre, "btnOK").PerformClick()
        Assert.True(frmPre.OpenSuccessful AndAlso frmPre.OpenAsCrossTabData AndAlso frmPre.OpenWithRange = (astrRanges.Length > 0), String.Join(" | ", lstMessages))
        Return frmPre
    End Function

    ''' <summary>
    ''' Cross-tab by headers (frmMain_ValiTest's branch for a cross-tab sheet without ranges): the
    ''' two key columns are location and date, the header row holds the parameters; each result
    ''' cell becomes a row of tData in a copy of the template database, which the report opens.
    ''' </summary>
    <Fact>
    Public Sub CrossTabHeadersTurnEachResultCellIntoARow()
        Dim frmPre As ValiTest.frmPreOpen = PreOpenCrossTab("Cross", "Location,Date,Benzene,Toluene" & vbCrLf & "MW-1,2020-01-02,12.5,ND" & vbCrLf & "MW-2,2020-02-03,<1,3" & vbCrLf)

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
    ''' (C1:E1) and the results (C2:E4) of the converted workbook's sheet, each range on its own;
    ''' each result cell becomes a row of tData, which the report opens.
    ''' </summary>
    <Fact>
    Public Sub CrossTabRangesImportEachBlockOfTheSheetToTheReport()
        Dim frmPre As ValiTest.frmPreOpen = PreOpenCrossTab("Ranges", "Location,Date,Benzene,Toluene,Xylene" & vbCrLf & "MW-1,2020-01-02,12.5,ND,1" & vbCrLf & "MW-2,2020-02-03,<1,3,2" & vbCrLf & "MW-3,2020-03-04,4,5,6" & vbCrLf, _
            "txtC1", "A2", "txtC2", "B4", "txtR1", "C1", "txtR2", "E1", "txtD1", "C2", "txtD2", "E4")
        Dim frm As New ValiTest.frmActionCrossTabRange
        frm.SelectedExampleFilePath = frmPre.SelectedFilePath
        frm.SelectedDataName = frmPre.SelectedDataName
        frm.SelectedFileType = Path.GetExtension(frmPre.SelectedFilePath)
        frm.SelectedRange = frmPre.SelectedRange
        frm.SelectedRangeRow = frmPre.SelectedRangeRow
        frm.SelectedRangeColumn = frmPre.SelectedRangeColumn
        frm.SelectedRangeData = frmPre.SelectedRangeData
        frm.Show()
        Application.DoEvents()
        Assert.Empty(lstMessages)
        Assert.Equal(New String() {"12.5", "ND", "1"}, CType(Find(Of DataGrid)(frm, "DataGridValue").DataSource, DataView)(0).Row.ItemArray.Select(Function(o) o.ToString).ToArray())
        Assert.Equal("Toluene", CType(Find(Of DataGrid)(frm, "DataGridRow").DataSource, DataView)(0)(1).ToString)
        Assert.Equal("MW-3", CType(Find(Of DataGrid)(frm, "DataGridColumn").DataSource, DataView)(2)(0).ToString)
        Assert.Equal("2", Find(Of Label)(frm, "lblTotalColumn").Text)

        Find(Of TabControl)(frm, "TabControl1").SelectedTab = Find(Of TabPage)(frm, "tabSetup")
        Dim lstFields As ListBox = Find(Of ListBox)(frm, "lstFieldsAll")
        For Each strField As String In {"SampleLocation", "SampleDate", "Parameter"}
            lstFields.SelectedItem = strField
            Find(Of Button)(frm, If(strField = "Parameter", "btnAddR", "btnAddC")).PerformClick()
        Next
        Dim strReportDB As String = Nothing
        Dim astrParameters() As String = Nothing
        actOnForm = Function(f As Form)
                        If Not TypeOf f Is ValiTest.frmReport OrElse Not f.Visible OrElse Application.OpenForms.Cast(Of Form).Any(Function(o) o.GetType().Name.Contains("MessageBox")) Then Return False
                        strReportDB = CType(f, ValiTest.frmReport).CurrentWorkingOnDatabasePath
                        astrParameters = Find(Of ListBox)(f, "lstParameterFromDB").Items.Cast(Of Object).Select(Function(o) CStr(o.ParameterName)).ToArray()
                        f.Close()
                        Return True
                    End Function
        Find(Of Button)(frm, "btnOK").PerformClick()
        actOnForm = Nothing

        Assert.Empty(lstMessages)
        Assert.True(frm.OpenSuccessful)
        Assert.Equal(9L, Scalar(strReportDB, "SELECT COUNT(*) FROM tData"))
        Assert.Equal(New String() {"Benzene", "Toluene", "Xylene"}, astrParameters)
    End Sub

    ''' <summary>
    ''' Generic cross-tab (frmPreOpen's way on): the window lists the fields of the shipped data
    ''' template, whose dates and numbers have no format.
    ''' </summary>
    <Fact>
    Public Sub GenericCrossTabListsTheFieldsOfTheDataTemplate()
        StartWatch()
        Dim frm As New ValiTest.frmGenericCrossTab With {.SelectedRangeColumn = "A2:B4", .SelectedRangeRow = "C1:E1", .SelectedRangeData = "C2:E4", _
            .AttributeTemplatePath = Path.Combine(Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath), "Templates", "OBVIRO", "OBVIRO_DATA.xml")}
        frm.Show()
        Application.DoEvents()
        Assert.Empty(lstMessages)
        Assert.Equal(19, Find(Of ListBox)(frm, "lstAllFields").Items.Count)
        frm.Dispose()
    End Sub

End Class

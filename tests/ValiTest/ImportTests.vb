Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports Xunit

Partial Public Class ValiTestTests

    ' What frmMain_ValiTest does behind its licence check: the host's settings, the system ini,
    ' then the list of input files that RunValiTest hands to frmPreOpen.
    Private Shared Sub SetUpImport(ByVal strInputPath As String)
        Dim strFolder As String = Path.GetDirectoryName(strInputPath)
        SetUpAsEpiphiny(strInputPath)
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        Directory.CreateDirectory(Path.Combine(strFolder, "OBVIRO", "System"))
        Dim tModule As Type = GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modSystem_ValiTest")
        tModule.GetMethod("ReadAndFillSystemINI").Invoke(Nothing, New Object() {Path.Combine(strFolder, "OBVIRO", "System", "ValiTest.ini"), False, "", True})
        Dim objInput As New ValiTest.clsValiTestInput With {.InputFilePath = strInputPath}
        Assert.True(objInput.PopulateAllItemInfo(), String.Join(" | ", lstMessages))
        CType(GetGlobal("g_aAllFiles"), ArrayList).Clear()
        CType(GetGlobal("g_aAllFiles"), ArrayList).Add(objInput)
    End Sub

    ' A CSV lab file made for the test.
    Private Shared Function NewCsv() As String
        Dim strInput As String = Path.ChangeExtension(NewDataset("Lab"), ".csv")
        File.WriteAllText(strInput, "Location,SampleDate,Chemical,TextResult,Medium,Unit" & vbCrLf & _
            "MW-1,2020-01-02,Benzene,12.5,Water,ug/L" & vbCrLf & "MW-2,2020-01-02,Benzene,<1,Water,ug/L" & vbCrLf & _
            "MW-2,2020-02-03,Toluene,ND,Water,ug/L" & vbCrLf)
        Return strInput
    End Function

    ' The lab rows of NewCsv as an XML data file (as DataTable.WriteXml writes it) or a dBase III
    ' file of character fields.
    Private Shared Function NewXmlOrDbf(ByVal strType As String) As String
        Dim strInput As String = NewCsv()
        Dim astrLines() As String = File.ReadAllLines(strInput)
        Dim astrNames() As String = astrLines(0).Split(","c)
        strInput = Path.ChangeExtension(strInput, strType)
        Dim i As Integer
        If strType = ".xml" Then
            Dim dtbLab As New DataTable("Lab")
            For Each strName As String In astrNames : dtbLab.Columns.Add(strName) : Next
            For i = 1 To astrLines.Length - 1 : dtbLab.Rows.Add(astrLines(i).Split(","c)) : Next
            dtbLab.WriteXml(strInput)
            Return strInput
        End If
        Using bw As New BinaryWriter(File.Create(strInput))
            ' Version, date, record count, header and record length, then one descriptor per field.
            bw.Write(New Byte() {3, 120, 1, 1}) : bw.Write(astrLines.Length - 1)
            bw.Write(CShort(33 + 32 * astrNames.Length)) : bw.Write(CShort(1 + 12 * astrNames.Length)) : bw.Write(New Byte(19) {})
            For Each strName As String In astrNames
                Dim abField(31) As Byte
                Text.Encoding.ASCII.GetBytes(strName, 0, strName.Length, abField, 0)
                abField(11) = AscW("C"c) : abField(16) = 12
                bw.Write(abField)
            Next
            bw.Write(CByte(&HD))
            For i = 1 To astrLines.Length - 1
                bw.Write(CByte(32))
                For Each strValue As String In astrLines(i).Split(","c) : bw.Write(Text.Encoding.ASCII.GetBytes(strValue.PadRight(12))) : Next
            Next
            bw.Write(CByte(&H1A))
        End Using
        Return strInput
    End Function

    ' RunValiTest's chain: frmPreOpen picks the first table, frmFieldMatching (filled by AutoFill
    ' unless an autopilot fills it) runs the import; actOnReport sees the report it opens.
    Private Shared Function RunImport(ByVal strInput As String, ByVal blnAutoFill As Boolean, ByVal actOnReport As Action(Of ValiTest.frmReport), Optional ByVal blnRun As Boolean = True) As ValiTest.frmFieldMatching
        Dim frmPre As New ValiTest.frmPreOpen
        frmPre.SelectedFilePath = strInput
        frmPre.SelectedFileType = Path.GetExtension(strInput)
        frmPre.Show()
        Application.DoEvents()
        Find(Of Button)(frmPre, "btnOK").PerformClick()
        Assert.True(frmPre.OpenSuccessful, String.Join(" | ", lstMessages))

        actOnForm = Function(f As Form)
                        If Not TypeOf f Is ValiTest.frmReport OrElse Not f.Visible Then Return False
                        actOnReport(CType(f, ValiTest.frmReport))
                        f.Close()
                        Return True
                    End Function
        Dim frmMatch As New ValiTest.frmFieldMatching
        frmMatch.SelectedExampleFilePath = frmPre.SelectedFilePath
        frmMatch.SelectedExampleDataName = frmPre.SelectedDataName
        frmMatch.SelectedFileType = Path.GetExtension(frmPre.SelectedFilePath)
        frmMatch.SelectedRange = frmPre.SelectedRange
        frmMatch.ExtConnectionProperty = frmPre.ExtConnectionProperty
        frmMatch.AttributeTemplatePath = frmPre.AttributeTemplatePath
        frmMatch.OutputTableType = frmPre.OutputTableType
        frmMatch.Show()
        Application.DoEvents()
        If blnAutoFill Then Find(Of Button)(frmMatch, "btnAutoFill").PerformClick()
        If blnRun Then Find(Of Button)(frmMatch, "btnRun").PerformClick()
        Return frmMatch
    End Function

    ''' <summary>
    ''' Import of a CSV file (also after frmMain_ValiTest converts it to a workbook, as it must
    ''' a dBase or XML file), and of an Access file: the output table is built in a copy of
    ''' Templates\template.mdb and the report opens on it.
    ''' </summary>
    <Theory>
    <InlineData(".csv")>
    <InlineData(".xls")>
    <InlineData(".dbf")>
    <InlineData(".xml")>
    <InlineData(".mdb")>
    Public Sub ImportBuildsTheOutputTableAndOpensTheReport(ByVal strType As String)
        Dim strInput As String = If(strType = ".mdb", NewDataset("Lab"), If(strType = ".dbf" OrElse strType = ".xml", NewXmlOrDbf(strType), NewCsv()))
        If strType <> ".csv" AndAlso strType <> ".mdb" Then
            StartWatch()
            Dim frmMain As New ValiTest.frmMain_ValiTest
            Find(Of ListBox)(frmMain, "lstFiles").Items.Add(strInput)
            Assert.True(CBool(CallPrivate(frmMain, "ConvertToExcel")), String.Join(" | ", lstMessages))
            Assert.Equal(Path.ChangeExtension(strInput, ".xls"), Find(Of ListBox)(frmMain, "lstFiles").Items(1))
            strInput = Path.ChangeExtension(strInput, ".xls")
            frmMain.Dispose()
        End If
        SetUpImport(strInput)
        Dim frmHost As New Form
        frmHost.Show()

        Dim strReportDB As String = Nothing, strReportTable As String = Nothing
        Dim frmMatch As ValiTest.frmFieldMatching = RunImport(strInput, True, Sub(f)
                                                                                  strReportDB = f.CurrentWorkingOnDatabasePath
                                                                                  strReportTable = f.InputDataTableName
                                                                              End Sub)
        Assert.True(frmMatch.OpenSuccessful, String.Join(" | ", lstMessages))
        Assert.Equal("tblData_User", strReportTable)
        Assert.Equal(3L, Scalar(strReportDB, "SELECT COUNT(*) FROM tblData_User"))
        Assert.Equal("<1", Scalar(strReportDB, "SELECT TextResult FROM tblData_User WHERE SampleLocation = 'MW-2' AND Parameter = 'Benzene'"))
        Assert.Equal("ug/L", Scalar(strReportDB, "SELECT Units FROM tblData_User WHERE Parameter = 'Toluene'"))
        ' Only the warning that optional fields were left empty.
        Assert.Equal(1, lstMessages.Count)
        Assert.Contains("Field entry is empty", lstMessages(0))
        ' The progress window shown while the report loaded is gone and the windows answer again.
        Application.DoEvents()
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is ValiTest.frmProcessing)
        Assert.True(frmHost.Enabled)
        frmHost.Close()
    End Sub

    ' A workbook whose sheet name holds a dollar sign is listed and imported under that very name.
    <Fact>
    Public Sub ImportReadsASheetWhoseNameHoldsADollarSign()
        Dim strInput As String = Path.ChangeExtension(NewCsv(), ".xls")
        Scalar(strInput, "CREATE TABLE ""Lab$Data"" (Location, SampleDate, Chemical, TextResult, Medium, Unit); INSERT INTO ""Lab$Data"" VALUES ('MW-1', '2020-01-02', 'Benzene', '12.5', 'Water', 'ug/L'), ('MW-2', '2020-02-03', 'Toluene', 'ND', 'Water', 'ug/L')")
        SetUpImport(strInput)
        Assert.Equal("Lab$Data", CType(GetGlobal("g_aAllFiles"), ArrayList)(0).InputItems(0).ItemName)
        Dim strReportDB As String = Nothing
        Assert.True(RunImport(strInput, True, Sub(f) strReportDB = f.CurrentWorkingOnDatabasePath).OpenSuccessful, String.Join(" | ", lstMessages))
        Assert.Equal(2L, Scalar(strReportDB, "SELECT COUNT(*) FROM tblData_User"))
    End Sub

    ' The table picker's preview starts at the table's first row.
    <Fact>
    Public Sub OpenDBSelectTablePreviewsFromTheFirstRow()
        Dim strDB As String = NewDataset("Pick")
        SetUpAsEpiphiny(strDB)
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        Dim frm As New ValiTest.frmOpenDBSelectTable With {.extDatabasePath = strDB, .SelectedTableName = "tData"}
        frm.Show()
        Application.DoEvents()
        Dim dv As DataView = CType(Find(Of DataGrid)(frm, "DataGrid1").DataSource, DataView)
        Assert.Equal(3, dv.Count)
        Assert.Equal("MW-1", dv(0)("SampleLocation"))
        frm.Dispose()
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>
    ''' Field matching's right-click Pre-Check marks a field that names a column the input lacks;
    ''' editing the field clears the mark, and Pre-Check All then warns of the empty required field
    ''' alone, also while the window stays open afterwards.
    ''' </summary>
    <Fact>
    Public Sub PreCheckMarksAnUnknownColumnAndWarnsOfAnEmptyRequiredField()
        Dim strInput As String = NewCsv()
        SetUpImport(strInput)
        Dim frmMatch As ValiTest.frmFieldMatching = RunImport(strInput, True, Nothing, False)
        Dim pnlText As Panel = Find(Of Panel)(frmMatch, "pnlText")
        Dim txt As Control = pnlText.Controls.Cast(Of Control).First(Function(c) CStr(c.Tag) = "Parameter")
        Dim lbl As Control = Find(Of Panel)(frmMatch, "pnlLabel").Controls(pnlText.Controls.IndexOf(txt))
        CallPrivate(frmMatch, "First20LableIndividual_MouseDown", lbl, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Dim objErrors As ErrorProvider = CType(frmMatch.GetType().GetField("_ErrorProvider1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmMatch), ErrorProvider)
        txt.Text = "[Nope]"
        CallPrivate(frmMatch, "cmnuPreCheck_Click", Nothing, EventArgs.Empty)
        Assert.Equal("Not in the input file: [Nope]", objErrors.GetError(txt))
        txt.Text = ""
        Assert.Equal("", objErrors.GetError(txt))
        CallPrivate(frmMatch, "cmnuPreCheckAll_Click", Nothing, EventArgs.Empty)
        Dim datUntil As Date = Now.AddSeconds(1)
        Do While Now < datUntil
            Application.DoEvents()
        Loop
        Assert.Contains("Field entry is empty: Parameter", Assert.Single(lstMessages))
        frmMatch.Close()
    End Sub

    ''' <summary>
    ''' Autopilot: the report saves the setup as a .vat (with the field matching beside it); 005
    ''' hands that path to a new frmMain_ValiTest as PreSelectedVATPath, which applies it, and the
    ''' next import fills its fields from it without AutoFill.
    ''' </summary>
    <Fact>
    Public Sub AutopilotTemplateRepeatsTheImport()
        Dim strInput As String = NewCsv()
        Dim strVat As String = Path.Combine(Path.GetDirectoryName(strInput), "Lab.vat")
        SetUpImport(strInput)
        Dim tAutoPilot As Type = GetGlobal("g_FieldAutoPilot").GetType()
        SetGlobal("g_FieldAutoPilot", Activator.CreateInstance(tAutoPilot))
        SetGlobal("g_RunAutoPilot", Activator.CreateInstance(tAutoPilot))
        RunImport(strInput, True, Sub(f) Assert.True(CBool(CallPrivate(f, "WriteBackAutopilotAsXML", strVat, "Lab"))))
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(strInput), "Lab_Fields.xml")))

        SetGlobal("g_FieldAutoPilot", Activator.CreateInstance(tAutoPilot))
        Dim frmMain As New ValiTest.frmMain_ValiTest(New Form)
        frmMain.PreSelectedVATPath = strVat
        CallPrivate(frmMain, "ApplyAutopilot", frmMain.PreSelectedVATPath)
        Assert.True(CBool(tAutoPilot.GetField("Enabled").GetValue(GetGlobal("g_RunAutoPilot"))))
        frmMain.Dispose()

        Dim strReportDB As String = Nothing
        Assert.True(RunImport(strInput, False, Sub(f) strReportDB = f.CurrentWorkingOnDatabasePath).OpenSuccessful, String.Join(" | ", lstMessages))
        Assert.Equal(3L, Scalar(strReportDB, "SELECT COUNT(*) FROM tblData_User WHERE Parameter IN ('Benzene', 'Toluene')"))
        SetGlobal("g_RunAutoPilot", Activator.CreateInstance(tAutoPilot))
    End Sub

    ''' <summary>Field matching: Refresh puts the column of a one-column input back in the list once it was matched.</summary>
    <Fact>
    Public Sub RefreshReturnsTheOnlyColumnToTheList()
        Dim strInput As String = Path.ChangeExtension(NewDataset("One"), ".csv")
        File.WriteAllText(strInput, "Parameter" & vbCrLf & "Benzene" & vbCrLf)
        SetUpImport(strInput)
        Dim frmMatch As ValiTest.frmFieldMatching = RunImport(strInput, False, Nothing, False)
        Dim lst As ListBox = Find(Of ListBox)(frmMatch, "lstFieldsFromInput")
        lst.SelectedIndex = 0
        CallPrivate(frmMatch, "lstFieldsFromInput_DoubleClick", lst, EventArgs.Empty)
        Assert.Empty(lst.Items)
        Find(Of Button)(frmMatch, "btnRefresh").PerformClick()
        Assert.Equal("Parameter", Assert.Single(lst.Items.Cast(Of Object)).FieldName)
        Assert.Empty(lstMessages)
        frmMatch.Close()
    End Sub

    ''' <summary>Date/time checking: a date entry set to "No checking" shows that option when selected, so Set keeps it.</summary>
    <Fact>
    Public Sub TimeCheckingKeepsNoCheckingOfASelectedDate()
        StartWatch()
        Dim objYear As New EltaTix.clsValidValueList With {.FieldName = "Date", .FieldValidValue = "SampleDate", .FieldDataFormat = "DateAction1", .FieldDescription = "2020"}
        Dim objAsIs As New EltaTix.clsValidValueList With {.FieldName = "Date", .FieldValidValue = "AnalysisDate", .FieldDataFormat = "DateAction5", .FieldDescription = New Date(2020, 3, 4, 5, 6, 0).ToString}
        Dim frm As New ValiTest.frmTimeChecking With {.DateTimeAction = New ArrayList From {objYear, objAsIs}, .SelectedDateTimeItem = objYear}
        frm.Show()
        Application.DoEvents()
        Find(Of ListBox)(frm, "lstDate").SelectedIndex = 1
        CallPrivate(frm, "btnSetDate_Click", Nothing, EventArgs.Empty)

        Assert.Equal("DateAction5", objAsIs.FieldDataFormat)
        Assert.Equal("DateAction1", objYear.FieldDataFormat)
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

End Class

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
        Assert.True(objInput.PopulateAllItemInfo())
        CType(GetGlobal("g_aAllFiles"), ArrayList).Clear()
        CType(GetGlobal("g_aAllFiles"), ArrayList).Add(objInput)
    End Sub

    ''' <summary>
    ''' Import: frmPreOpen picks the first table, frmFieldMatching fills the output fields from the
    ''' input's headers and runs the import into a copy of Templates\template.mdb, then opens the
    ''' report on the table it built.
    ''' </summary>
    <Theory>
    <InlineData(".csv")>
    <InlineData(".mdb")>
    Public Sub ImportBuildsTheOutputTableAndOpensTheReport(ByVal strType As String)
        Dim strInput As String = NewDataset("Lab")
        If strType = ".csv" Then
            strInput = Path.ChangeExtension(strInput, ".csv")
            File.WriteAllText(strInput, "Location,SampleDate,Chemical,TextResult,Medium,Unit" & vbCrLf & _
                "MW-1,2020-01-02,Benzene,12.5,Water,ug/L" & vbCrLf & "MW-2,2020-01-02,Benzene,<1,Water,ug/L" & vbCrLf & _
                "MW-2,2020-02-03,Toluene,ND,Water,ug/L" & vbCrLf)
        End If
        SetUpImport(strInput)

        Dim frmPre As New ValiTest.frmPreOpen
        frmPre.SelectedFilePath = strInput
        frmPre.SelectedFileType = strType
        frmPre.Show()
        Application.DoEvents()
        Find(Of Button)(frmPre, "btnOK").PerformClick()
        Assert.True(frmPre.OpenSuccessful, String.Join(" | ", lstMessages))

        Dim strReportDB As String = Nothing, strReportTable As String = Nothing
        actOnForm = Function(f As Form)
                        If Not TypeOf f Is ValiTest.frmReport OrElse Not f.Visible Then Return False
                        strReportDB = CType(f, ValiTest.frmReport).CurrentWorkingOnDatabasePath
                        strReportTable = CType(f, ValiTest.frmReport).InputDataTableName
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
        Find(Of Button)(frmMatch, "btnAutoFill").PerformClick()
        Find(Of Button)(frmMatch, "btnRun").PerformClick()

        Assert.True(frmMatch.OpenSuccessful, String.Join(" | ", lstMessages))
        Assert.Equal("tblData_User", strReportTable)
        Assert.Equal(3L, Scalar(strReportDB, "SELECT COUNT(*) FROM tblData_User"))
        Assert.Equal("<1", Scalar(strReportDB, "SELECT TextResult FROM tblData_User WHERE SampleLocation = 'MW-2' AND Parameter = 'Benzene'"))
        Assert.Equal("ug/L", Scalar(strReportDB, "SELECT Units FROM tblData_User WHERE Parameter = 'Toluene'"))
        ' Only the warning that optional fields were left empty.
        Assert.Equal(1, lstMessages.Count)
        Assert.Contains("Field entry is empty", lstMessages(0))
    End Sub

End Class

Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ''' <summary>Finalize: save the log as a file, and save the result as a copy of the database.</summary>
    <Fact>
    Public Sub ReportSavesTheLogAndACopyOfTheResult()
        ' A working database as an import leaves it: the output table beside GEMS's tData and tSystem.
        Dim strDB As String = NewDataset("Saved")
        ' The seeded tData becomes tblData_User, the table the report works on. A new tData with
        ' the same columns starts empty, since WHERE 0 copies no rows, and tSystem is created
        ' empty beside it, so any rows the result copy holds later can only have come from the
        ' save.
        Scalar(strDB, "ALTER TABLE tData RENAME TO tblData_User; CREATE TABLE tData AS SELECT * FROM tblData_User WHERE 0; CREATE TABLE tSystem (Category TEXT, Qualifier TEXT, Data TEXT, Modifier1 TEXT, Modifier2 TEXT, Modifier3 TEXT)")
        SetUpAsEpiphiny(strDB)
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tblData_User")
        Dim strLog As String = Path.Combine(Path.GetDirectoryName(strDB), "Report.log")
        ' While actOnForm is set, each watch tick offers it the open forms. Only a visible form
        ' that ChooseFile accepts with strLog counts as answered; the rest fall to the watch's own
        ' handling.
        actOnForm = Function(f As Form) f.Visible AndAlso ChooseFile(f, strLog)
        ' The click handler is private, so it is invoked by reflection with a null sender, and the
        ' tick answers the save dialog it opens.
        CallPrivate(frm, "btnSaveLog_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        Assert.Contains("QA/QC of table [tblData_User]", File.ReadAllText(strLog))
        Assert.Equal(strLog, Find(Of Label)(frm, "lblLogPath").Text)

        Dim strCopy As String = Path.Combine(Path.GetDirectoryName(strDB), "Copy.mdb")
        ' AndAlso binds tighter than OrElse, so a visible form is answered either by ChooseFile
        ' with strCopy or, when it is a visible frmAskForClick, by the inline function, which is
        ' called at once to close the form and give True.
        actOnForm = Function(f As Form) f.Visible AndAlso ChooseFile(f, strCopy) OrElse (TypeOf f Is EltaTix.frmAskForClick AndAlso f.Visible AndAlso CBool(Function()
                                                                                                                                                  f.Close()
                                                                                                                                                  Return True
                                                                                                                                              End Function()))
        CallPrivate(frm, "btnResult_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        ' SQLite returns COUNT as a Long, hence 3L; all three seeded rows reached the copy's
        ' tData, although the working tData was empty.
        Assert.Equal(3L, Scalar(strCopy, "SELECT COUNT(*) FROM tData"))
        ' The seed holds two parameters (Benzene, Toluene) and two locations (MW-1, MW-2), and
        ' each group category of the copy's tSystem holds two rows.
        Assert.Equal(2L, Scalar(strCopy, "SELECT COUNT(*) FROM tSystem WHERE Category = 'ParameterGroups'"))
        Assert.Equal(2L, Scalar(strCopy, "SELECT COUNT(*) FROM tSystem WHERE Category = 'LocationGroups'"))
        ' One closed message box per save, one for the log and one for the copy, each with the
        ' success text.
        Assert.Equal(2, lstMessages.Count)
        Assert.All(lstMessages, Sub(m) Assert.Contains("saved successfully", m))
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Finalize → Save Autopilot from a QA/QC (no field matching beside the database): a new
    ''' import window loads the .vat and turns autopilot on, with the field autopilot left off.
    ''' </summary>
    <Fact>
    Public Sub AutopilotSavedFromAQaQcLoadsAgain()
        Dim strDB As String = NewDataset("QaPilot")
        SetUpAsEpiphiny(strDB)
        ' The autopilot template is read from Templates beside ValiTest.dll.
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        ' The autopilot type is taken from the global's current value because the test cannot name
        ' it; fresh instances from Activator.CreateInstance carry default field values.
        Dim tAutoPilot As Type = GetGlobal("g_FieldAutoPilot").GetType()
        SetGlobal("g_FieldAutoPilot", Activator.CreateInstance(tAutoPilot))
        SetGlobal("g_RunAutoPilot", Activator.CreateInstance(tAutoPilot))
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        Dim strVat As String = Path.Combine(Path.GetDirectoryName(strDB), "Monthly.vat")
        actOnForm = Function(f As Form) f.Visible AndAlso ChooseFile(f, strVat)
        CallPrivate(frm, "btnSaveAutoPilot_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        frm.Dispose()
        Assert.Contains("saved successfully", Assert.Single(lstMessages))

        ' Cleared so the assertion after ApplyAutopilot sees only what loading the .vat reports.
        lstMessages.Clear()
        Dim frmMain As New ValiTest.frmMain_ValiTest(New Form)
        CallPrivate(frmMain, "ApplyAutopilot", strVat)
        frmMain.Dispose()
        Assert.Empty(lstMessages)
        Assert.True(CBool(tAutoPilot.GetField("Enabled").GetValue(GetGlobal("g_RunAutoPilot"))))
        Assert.False(CBool(tAutoPilot.GetField("Enabled").GetValue(GetGlobal("g_FieldAutoPilot"))))
        ' Both globals go back to default instances, because the module's shared state outlives
        ' this test.
        SetGlobal("g_RunAutoPilot", Activator.CreateInstance(tAutoPilot))
        SetGlobal("g_FieldAutoPilot", Activator.CreateInstance(tAutoPilot))
    End Sub

End Class

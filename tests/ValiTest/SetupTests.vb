Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ''' <summary>
    ''' System setup (frmMain_ValiTest's Setup button): it shows the paths of the ini that
    ''' frmMain_ValiTest reads and writes a change back there; it empties the temp bin; Pack It Up
    ''' copies the autopilot and the template it names into a folder of its own.
    ''' </summary>
    <Fact>
    Public Sub SystemSetupKeepsTheIniEmptiesTheTempBinAndPacksTheAutopilot()
        ' NewDataset makes a folder of its own, and only that folder is kept: the setup, the temp
        ' bin, the ini and the package all live inside it.
        Dim strFolder As String = Path.GetDirectoryName(NewDataset("Setup"))
        SetUpAsEpiphiny(Path.Combine(strFolder, "Setup.mdb"))
        Dim strTemp As String = Path.Combine(strFolder, "Temp")
        Directory.CreateDirectory(strTemp)
        ' A stale file for the dump to remove.
        File.WriteAllText(Path.Combine(strTemp, "old.tmp"), "x")
        Dim objPV As New ValiTest.clsPublicVariables With {.SystemTempFolder = strTemp, .AiFolder = New EltaTix.clsAiFolder With {.SelectIndex = 2, .FixedFolder = strFolder}}
        Dim tModule As Type = GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modSystem_ValiTest")
        Directory.CreateDirectory(Path.Combine(strFolder, "OBVIRO", "System"))
        Dim strIni As String = Path.Combine(strFolder, "OBVIRO", "System", "ValiTest.ini")
        ' Reading the ini fills the g_strINIOriginals array. Slot 3 is then replaced with the
        ' dictionary path and written back, and the setup form must show that path in
        ' lblDictionary.
        tModule.GetMethod("ReadAndFillSystemINI").Invoke(Nothing, New Object() {strIni, False, "", True})
        Dim strDic As String = Path.Combine(strFolder, "Mine.dic")
        File.WriteAllText(strDic, "<x/>")
        CType(GetGlobal("g_strINIOriginals"), String())(3) = strDic
        tModule.GetMethod("WriteBackSystemINI").Invoke(Nothing, New Object() {strIni})

        ' An autopilot that names a field-matching template.
        Dim strFields As String = Path.Combine(strFolder, "Lab_Fields.xml")
        File.WriteAllText(strFields, "<x/>")
        Dim dtbVat As New DataTable("FieldsValidValueList")
        For Each strColumn As String In New String() {"FieldTableName", "FieldName", "FieldDataFormat", "FieldValidValue", "FieldDescription", "FieldFlag"}
            dtbVat.Columns.Add(strColumn)
        Next
        ' One flagged row names the field-matching template by its full path, so Pack It Up must
        ' copy that file and repoint the row.
        dtbVat.Rows.Add("Autopilot", "Lab", "Field", strFields, "Lab_Fields", "True")
        Dim dsVat As New DataSet("Autopilot")
        dsVat.Tables.Add(dtbVat)
        Dim strVat As String = Path.Combine(strFolder, "Lab.vat")
        dsVat.WriteXml(strVat)
        Dim tAutoPilot As Type = GetGlobal("g_RunAutoPilot").GetType()
        Dim objRun As ValueType = CType(Activator.CreateInstance(tAutoPilot), ValueType)     ' not Object: VB would copy it on each pass
        tAutoPilot.GetField("Enabled").SetValue(objRun, True)
        tAutoPilot.GetField("AutoPilotPath").SetValue(objRun, strVat)
        ' The run autopilot is enabled and points at Lab.vat, the file Pack It Up packages. The
        ' field autopilot is reset so that no template left there by another test is packed.
        SetGlobal("g_RunAutoPilot", objRun)
        SetGlobal("g_FieldAutoPilot", Activator.CreateInstance(tAutoPilot))

        Dim frm As New ValiTest.frmSystemSetup_VT With {.PreferredFolder = strFolder}
        frm.Show()
        ' DoEvents lets the form's Load run before its labels are read.
        Application.DoEvents()
        Assert.Equal(strDic, Find(Of Label)(frm, "lblDictionary").Text)

        Find(Of Button)(frm, "btnDump").PerformClick()
        Assert.False(File.Exists(Path.Combine(strTemp, "old.tmp")))
        ' After emptying the bin, the dump button turns itself off.
        Assert.False(Find(Of Button)(frm, "btnDump").Enabled)

        ' The folder dialog starts in the preferred folder; the user takes it.
        actOnForm = Function(f As Form)
                        ' Only the visible folder dialog is answered: its type name contains
                        ' DialogForm and a TreeView sits somewhere inside it. Any other form
                        ' returns False and goes to the watch.
                        If Not f.Visible OrElse Not f.GetType().FullName.Contains("DialogForm") Then Return False
                        Dim lstControls As New List(Of Control)
                        ' The controls are gathered depth-first with a stack, because the TreeView
                        ' and the OK button can sit inside nested containers.
                        Dim stkOpen As New Stack(Of Control)(New Control() {f})
                        While stkOpen.Count > 0
                            For Each c As Control In stkOpen.Pop().Controls
                                lstControls.Add(c) : stkOpen.Push(c)
                            Next
                        End While
                        If Not lstControls.OfType(Of TreeView).Any() Then Return False
                        ' The mnemonic ampersand is dropped before the text is compared; First
                        ' throws when no OK button is found, failing the test.
                        lstControls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                        Return True
                    End Function
        CallPrivate(frm, "btnPack_Click", Nothing, EventArgs.Empty)     ' on a tab not shown
        actOnForm = Nothing
        ' The package is a folder named after the autopilot's own file (Lab), inside the folder
        ' chosen, holding the .vat and the template it names.
        Dim strPacked As String = Path.Combine(strFolder, "Lab", "Lab.vat")
        ' The closed message boxes become the failure text, so a failed pack shows why.
        Assert.True(File.Exists(strPacked), String.Join(" | ", lstMessages))
        Assert.True(File.Exists(Path.Combine(strFolder, "Lab", "Lab_Fields.xml")))
        Dim dsPacked As New DataSet
        dsPacked.ReadXml(strPacked)
        ' Backslashes are turned to slashes before GetFullPath, so the packed row must resolve to
        ' the template's copy in the package folder, not to the original.
        Assert.Equal(Path.Combine(strFolder, "Lab", "Lab_Fields.xml"), Path.GetFullPath(dsPacked.Tables("FieldsValidValueList").Rows(0)("FieldValidValue").ToString.Replace("\", "/")))

        Find(Of TextBox)(frm, "txtBinSize").Text = "42"
        Find(Of Button)(frm, "btnOK").PerformClick()
        ' Slot 4 is cleared before the ini is read again, so the 42 expected afterwards can only
        ' come from what OK wrote to the file.
        CType(GetGlobal("g_strINIOriginals"), String())(4) = ""
        tModule.GetMethod("ReadAndFillSystemINI").Invoke(Nothing, New Object() {strIni, False, "", True})
        Assert.Equal("42", CType(GetGlobal("g_strINIOriginals"), String())(4))
        Assert.Equal(strFolder, frm.PreferredFolder)
        ' The enabled run autopilot is reset so it does not reach other tests.
        SetGlobal("g_RunAutoPilot", Activator.CreateInstance(tAutoPilot))
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>
    ''' Pack It Up copies a sub-template only for a row whose flag is on: a Field row turned off
    ''' keeps its own path, and the field template an earlier autopilot left in the global is not
    ''' copied into the package.
    ''' </summary>
    <Fact>
    Public Sub PackItUpLeavesARowWhoseFlagIsOff()
        Dim strFolder As String = Path.GetDirectoryName(NewDataset("Pack"))
        SetUpAsEpiphiny(Path.Combine(strFolder, "Pack.mdb"))
        Dim strEarlier As String = Path.Combine(strFolder, "Earlier_Fields.xml")
        File.WriteAllText(strEarlier, "<x/>")
        Dim tAutoPilot As Type = GetGlobal("g_FieldAutoPilot").GetType()
        Dim objField As ValueType = CType(Activator.CreateInstance(tAutoPilot), ValueType)
        tAutoPilot.GetField("AutoPilotPath").SetValue(objField, strEarlier)
        ' A field autopilot left by earlier work, pointing at a real file, which the package must
        ' not take.
        SetGlobal("g_FieldAutoPilot", objField)

        Dim dtbVat As New DataTable("FieldsValidValueList")
        For Each strColumn As String In New String() {"FieldTableName", "FieldName", "FieldDataFormat", "FieldValidValue", "FieldDescription", "FieldFlag"}
            dtbVat.Columns.Add(strColumn)
        Next
        ' Flag "False" and a bare file name: this row must come through exactly as written.
        dtbVat.Rows.Add("Autopilot", "Lab", "Field", "Lab_Fields.xml", "Lab_Fields", "False")
        Dim dsVat As New DataSet("Autopilot")
        dsVat.Tables.Add(dtbVat)
        Dim strVat As String = Path.Combine(strFolder, "Lab.vat")
        dsVat.WriteXml(strVat)
        Dim strOut As String = Path.Combine(strFolder, "Lab")
        Directory.CreateDirectory(strOut)

        Dim frm As New ValiTest.frmSystemSetup_VT
        ' WrapAutopilot is called directly with the source .vat, the package folder and the packed
        ' .vat's path, and it reports success as True.
        Assert.True(CBool(CallPrivate(frm, "WrapAutopilot", strVat, strOut, Path.Combine(strOut, "Lab.vat"))))
        ' Reset before the asserts, since a failing assert would otherwise leave the global set
        ' for other tests.
        SetGlobal("g_FieldAutoPilot", Activator.CreateInstance(tAutoPilot))
        frm.Dispose()
        Assert.False(File.Exists(Path.Combine(strOut, "Earlier_Fields.xml")))
        Dim dsPacked As New DataSet
        dsPacked.ReadXml(Path.Combine(strOut, "Lab.vat"))
        Assert.Equal("Lab_Fields.xml", dsPacked.Tables("FieldsValidValueList").Rows(0)("FieldValidValue").ToString)
        Assert.Empty(lstMessages)
    End Sub

End Class

Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ' The report on a dataset with a parameter library holding the given parameters (written by
    ' ValiTest's own library writer from the templates beside the program).
    Private Shared Function NewReportWithLibrary(ByVal strDB As String, ByRef strLibrary As String, ByVal ParamArray aobjParameters() As EltaTix.clsParameter) As ValiTest.frmReport
        SetUpAsEpiphiny(strDB)
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        strLibrary = Path.Combine(Path.GetDirectoryName(strDB), "Parameters.xml")
        ' modLibrary is found by its full name through reflection. If that name changes, GetType
        ' returns Nothing and the next line throws a NullReferenceException before any report is
        ' opened.
        Dim tLibrary As Type = GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modLibrary")
        ' The arguments go in the order of SaveParameterGroupSingle's parameters: the parameters
        ' to save, True, and the target file. The Boolean result is asserted, so a failed write
        ' stops the test before the form is built.
        Assert.True(CBool(tLibrary.GetMethod("SaveParameterGroupSingle").Invoke(Nothing, New Object() {New ArrayList(aobjParameters), True, strLibrary})))
        ' Set after the file exists and before ShowReport, so the library path is already in place
        ' when the report opens.
        objPV.LibraryParameterTemplatePath = strLibrary
        Return ShowReport(strDB, "tData")
    End Function

    ' Answers Yes to the message box of that title.
    Private Shared Sub AnswerYes(ByVal strTitle As String)
        ' Replaces any earlier handler. It returns False for any form that is not a message box
        ' with exactly this title, so other forms are left alone. The handler stays active until a
        ' test sets actOnForm back to Nothing.
        actOnForm = Function(f As Form)
                        If Not f.GetType().Name.Contains("MessageBox") OrElse f.Text <> strTitle Then Return False
                        ' Setting DialogResult on a modal form closes it, so the waiting
                        ' ShowDialog call returns Yes.
                        f.DialogResult = DialogResult.Yes
                        Return True
                    End Function
    End Sub

    Private Shared Sub SelectOnly(ByVal lst As ListBox, ByVal strItem As String)
        ' Clearing first matters when the list allows several selections, so that only the one
        ' item named is left selected.
        lst.ClearSelected()
        ' Matches on the item's ToString, exactly and case-sensitively. If no item matches,
        ' FindIndex gives -1, and setting SelectedIndex to -1 leaves nothing selected instead of
        ' throwing.
        lst.SelectedIndex = lst.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = strItem)
    End Sub

    Private Shared Function LibraryRow(ByVal strLibrary As String, ByVal strName As String) As DataRow
        Dim ds As New DataSet
        ' A fresh DataSet reads the file on every call, so it shows what the form last wrote to
        ' disk, not any copy held in memory.
        ds.ReadXml(strLibrary)
        ' FirstOrDefault gives Nothing when no row has that name, and the NotNull assertions rely
        ' on this.
        Return ds.Tables("Parameter").Select("ParameterName = '" & strName & "'").FirstOrDefault()
    End Function

    ''' <summary>
    ''' Parameter tab against the library: batch rename to the library name found by CAS number,
    ''' add a parameter to the library, add a parameter as alias of a library one.
    ''' </summary>
    <Fact>
    Public Sub ReportRenamesAndAddsParametersToTheLibrary()
        Dim strDB As String = NewDataset("Library")
        Scalar(strDB, "INSERT INTO tData (Parameter) VALUES ('Benzol')")
        Dim strLibrary As String = Nothing
        ' The library's only entry is named differently from every parameter in the data, so the
        ' rename can reach it only through the CAS number.
        Dim frm As ValiTest.frmReport = NewReportWithLibrary(strDB, strLibrary, New EltaTix.clsParameter("Methylbenzene", "108-88-3"))
        Dim lstDB As ListBox = Find(Of ListBox)(frm, "lstParameterFromDB")

        SelectOnly(lstDB, "Toluene")
        AnswerYes("Rename")
        CallPrivate(frm, "cmnuBatchRenameP_Click", Nothing, EventArgs.Empty)
        ' Both counts together show that the single Toluene row was renamed, not deleted.
        Assert.Equal(0L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE Parameter = 'Toluene'"))
        Assert.Equal(1L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE Parameter = 'Methylbenzene'"))

        SelectOnly(lstDB, "Benzene")
        AnswerYes("Add To Library")
        CallPrivate(frm, "cmnuAddToLibraryP_Click", Nothing, EventArgs.Empty)
        ' Benzene is checked to be in the library file, and Methylbenzene to still be there, so
        ' adding rewrote the file without losing the existing entry.
        Assert.NotNull(LibraryRow(strLibrary, "Benzene"))
        Assert.NotNull(LibraryRow(strLibrary, "Methylbenzene"))

        SelectOnly(lstDB, "Benzol")
        SelectOnly(Find(Of ListBox)(frm, "lstParameterFromLib"), "Benzene")
        AnswerYes("Add Alias")
        CallPrivate(frm, "cmnuAddAliasP_Click", Nothing, EventArgs.Empty)
        ' Cleared before the assertions, so no later form is answered by this hook.
        actOnForm = Nothing
        Assert.Contains("Benzol", LibraryRow(strLibrary, "Benzene")("AltNames").ToString)
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>Parameter tab: the library parameter selected stays selected when the lists are matched again.</summary>
    <Fact>
    Public Sub ReportKeepsTheSelectedLibraryParameterOnRematch()
        Dim strDB As String = NewDataset("Rematch")
        Dim strLibrary As String = Nothing
        ' Two library entries, so keeping the selection is not just a side effect of the list
        ' holding a single item.
        Dim frm As ValiTest.frmReport = NewReportWithLibrary(strDB, strLibrary, New EltaTix.clsParameter("Benzene", "71-43-2"), New EltaTix.clsParameter("Toluene", "108-88-3"))
        Dim lstLib As ListBox = Find(Of ListBox)(frm, "lstParameterFromLib")
        SelectOnly(lstLib, "Toluene")
        CallPrivate(frm, "lnkReMatchParameter_LinkClicked", Nothing, Nothing)
        ' Convert.ToString turns a missing selection into "", so a lost selection shows up as a
        ' failed comparison, not an exception.
        Assert.Equal("Toluene", Convert.ToString(lstLib.SelectedItem))
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>Location library editor: an alias renamed in its tree is kept when another location is chosen.</summary>
    <Fact>
    Public Sub LocationLibraryEditorSavesARenamedAlias()
        Dim strDB As String = NewDataset("Locations")
        SetUpAsEpiphiny(strDB)
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        Dim strLibrary As String = Path.Combine(Path.GetDirectoryName(strDB), "Locations.xml")
        ' MW-1 carries one alias, "Well 1", which becomes node 0 of the alias tree. MW-2 has none
        ' and serves only as a second item to move to.
        Assert.True(CBool(GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modLibrary").GetMethod("SaveLocationGroupSingle").Invoke(Nothing, New Object() {New ArrayList From {New EltaTix.clsLocation("MW-1", New String() {"Well 1"}), New EltaTix.clsLocation("MW-2")}, True, strLibrary})))
        ' WorkingOnGroupPath is set before Show, so the form loads this file when it opens.
        Dim frm As New ValiTest.frmLibraryLocation With {.WorkingOnGroupPath = strLibrary}
        frm.Show()
        ' Lets the load and layout events queued by Show run before the controls are looked up.
        Application.DoEvents()
        Dim lst As ListBox = Find(Of ListBox)(frm, "lstWorkingOn")
        lst.SetSelected(0, True)
        CallPrivate(frm, "cmnuEdit_Click", Nothing, EventArgs.Empty)
        Dim tre As TreeView = Find(Of TreeView)(frm, "treItemAlias")
        ' Changing Text in code does not raise AfterLabelEdit, so the handler is called by hand
        ' with the new label.
        tre.Nodes(0).Text = "Well One"
        CallPrivate(frm, "treItemAlias_AfterLabelEdit", tre, New NodeLabelEditEventArgs(tre.Nodes(0), "Well One"))
        ' Selecting the second location is what keeps the edit. The assertion then reads the first
        ' location object from the list itself.
        lst.SetSelected(1, True)
        Assert.Equal("Well One", CType(lst.Items(0), EltaTix.clsLocation).AltNames(0))
        Assert.True(frm.WorkingOnGroupHasBeenChanged)
        Assert.Empty(lstMessages)
        frm.WorkingOnGroupHasBeenChanged = False        ' saving takes EltaTix's template beside the test host
        frm.Dispose()
    End Sub

    ''' <summary>Parameter tab: once every parameter is deleted from the data, no library parameter stays matched.</summary>
    <Fact>
    Public Sub ReportUnmatchesTheLibraryWhenTheDataHasNoParameterLeft()
        Dim strDB As String = NewDataset("Unmatch")
        Dim strLibrary As String = Nothing
        Dim frm As ValiTest.frmReport = NewReportWithLibrary(strDB, strLibrary, New EltaTix.clsParameter("Toluene", "108-88-3"))
        ' With confirmation turned off, the deletes run with no prompt, so no actOnForm handler is
        ' needed.
        Find(Of CheckBox)(frm, "chkAsk").Checked = False
        For Each strName As String In {"Benzene", "Toluene"}
            SelectOnly(Find(Of ListBox)(frm, "lstParameterFromDB"), strName)
            CallPrivate(frm, "cmnuDeleteParameterFromDB_Click", Nothing, EventArgs.Empty)
        Next
        Assert.Equal(0L, Scalar(strDB, "SELECT COUNT(*) FROM tData"))
        ' The radio button's caption is a leading space, the label, and the count in parentheses.
        Assert.Equal(" Matched (0)", Find(Of RadioButton)(frm, "optShowMP_Lib").Text)
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>Library editor: the parameters shown, with their aliases, are exported to an Access library.</summary>
    <Fact>
    Public Sub LibraryEditorExportsToAnAccessLibrary()
        Dim strDB As String = NewDataset("Export")
        SetUpAsEpiphiny(strDB)
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        Dim strLibrary As String = Path.Combine(Path.GetDirectoryName(strDB), "Parameters.xml")
        Dim objBenzene As New EltaTix.clsParameter("Benzene", "71-43-2", New String() {"Benzol"}, New String() {"71432"})
        GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modLibrary").GetMethod("SaveParameterGroupSingle").Invoke(Nothing, New Object() {New ArrayList From {objBenzene, New EltaTix.clsParameter("Toluene", "108-88-3")}, True, strLibrary})
        Dim frm As New ValiTest.frmLibraryParameter With {.WorkingOnGroupPath = strLibrary}
        frm.Show()
        Application.DoEvents()
        Dim strAccess As String = Path.Combine(Path.GetDirectoryName(strDB), "Library.mdb")
        ' Any visible form that ChooseFile accepts, such as the save dialog, is given the Access
        ' path.
        actOnForm = Function(f As Form) f.Visible AndAlso ChooseFile(f, strAccess)
        CallPrivate(frm, "cmnuExportToAccess_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing

        ' The inner ORDER BY fixes the order in which group_concat joins the names.
        Assert.Equal("Benzene,Toluene", Scalar(strAccess, "SELECT group_concat(ParameterName) FROM (SELECT ParameterName FROM tblParameter ORDER BY ParameterName)"))
        ' The expected order relies on the name alias's AliasType sorting above the CAS alias's.
        Assert.Equal("Benzol,71432", Scalar(strAccess, "SELECT group_concat(OtherName) FROM (SELECT OtherName FROM tblAlias ORDER BY AliasType DESC)"))
        ' The single collected message must be the success notice, so no error was recorded
        ' alongside it.
        Assert.Equal(1, lstMessages.Count)
        Assert.Contains("saved successfully", lstMessages(0))
        frm.Dispose()
    End Sub

    ''' <summary>Location library editor: deleting every location empties the list and its counts.</summary>
    <Fact>
    Public Sub LocationLibraryEditorEmptiesTheListWhenEveryLocationIsDeleted()
        Dim strDB As String = NewDataset("Locations")
        SetUpAsEpiphiny(strDB)
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        Dim strLibrary As String = Path.Combine(Path.GetDirectoryName(strDB), "Locations.xml")
        ' A single location, so one delete empties the list.
        Assert.True(CBool(GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modLibrary").GetMethod("SaveLocationGroupSingle").Invoke(Nothing, New Object() {New ArrayList From {New EltaTix.clsLocation("MW-1")}, True, strLibrary})))
        Dim frm As New ValiTest.frmLibraryLocation With {.WorkingOnGroupPath = strLibrary}
        frm.Show()
        Application.DoEvents()
        Dim lst As ListBox = Find(Of ListBox)(frm, "lstWorkingOn")
        lst.SetSelected(0, True)
        ' The delete prompt is titled with the product name held in the global EPI_ProductName_VT.
        AnswerYes(CStr(GetGlobal("EPI_ProductName_VT")))
        CallPrivate(frm, "cmnuDelete_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        Assert.Empty(lst.Items)
        ' The same caption format as the report's: " All (0)" once the list is empty.
        Assert.Equal(" All (0)", Find(Of RadioButton)(frm, "optShowAllL_DB").Text)
        Assert.Empty(lstMessages)
        frm.WorkingOnGroupHasBeenChanged = False
        frm.Dispose()
    End Sub

End Class

Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ' The general report on a new tData (ID 2 changed, ID 4 new) whose target database holds the
    ' original three rows; the field matching of the import lists the fields it converted.
    Private Shared Function NewGeneralReport(ByRef strTarget As String, Optional ByVal strDescription As String = "Converted Field") As ValiTest.frmReport_General
        ' strNew holds the new rows, with ID 2 changed to Xylene and ID 4 added as Ethylbenzene;
        ' strTarget keeps the original three rows.
        Dim strNew As String = NewDataset("NewRows")
        strTarget = NewDataset("Target")
        Scalar(strNew, "UPDATE tData SET Parameter = 'Xylene' WHERE ID = 2; INSERT INTO tData (ID, Parameter) VALUES (4, 'Ethylbenzene')")
        SetUpAsEpiphiny(strNew)
        ' Initialisation runs on a new clsValiTestActions instance that is not kept afterwards.
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        CType(GetGlobal("g_strINIOriginals"), String())(5) = strTarget
        ' Columns.Add with a name alone makes a String column, so every field of this matching
        ' table is text.
        Dim dtbFields As New DataTable("FieldsValidValueList")
        For Each strColumn As String In New String() {"FieldTableName", "FieldName", "FieldDataFormat", "FieldValidValue", "FieldDescription", "FieldFlag"}
            dtbFields.Columns.Add(strColumn)
        Next
        ' Both mappings carry strDescription. The default Converted Field marks them as converted;
        ' passing Original Field leaves no field converted.
        dtbFields.Rows.Add("tData", "ID", "System.Int32", "ID", strDescription, "False")
        dtbFields.Rows.Add("tData", "Parameter", "System.String", "Chemical", strDescription, "False")
        ' The matching is written beside the new database with an .xml extension, and the form
        ' reads it through SystemSavedFieldMatchingTemplatePath.
        Dim strFields As String = Path.ChangeExtension(strNew, ".xml")
        Dim ds As New DataSet("Fields")
        ds.Tables.Add(dtbFields)
        ds.WriteXml(strFields)

        Dim frm As New ValiTest.frmReport_General
        frm.ReportTypeIndex = 3
        frm.CurrentWorkingOnDatabasePath = strNew
        frm.InputDataTableName = "tData"
        frm.FieldAsPrimaryKey = "ID"
        frm.SystemSavedFieldMatchingTemplatePath = strFields
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ' Merges into the target with the option strOption, answering its warnings with OK.
    Private Shared Sub MergeInto(ByVal frm As ValiTest.frmReport_General, ByVal strOption As String)
        ' The checked radio button chooses the merge mode that Append uses.
        Find(Of RadioButton)(frm, strOption).Checked = True
        actOnForm = Function(f As Form)
                        ' Only message boxes captioned Warning are answered, with OK; any other
                        ' form returns False.
                        If Not f.GetType().Name.Contains("MessageBox") OrElse f.Text <> "Warning" Then Return False
                        f.DialogResult = DialogResult.OK
                        Return True
                    End Function
        CallPrivate(frm, "btnAppend_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
    End Sub

    ''' <summary>Append new records only, replace by rows, update by columns into the target.</summary>
    <Theory>
    <InlineData("optAppendNewRecordsOnly", "Benzene")>
    <InlineData("optReplaceByRows", "Xylene")>
    <InlineData("optUpdateByColumns", "Xylene")>
    Public Sub GeneralReportMergesTheNewRecordsIntoTheTarget(ByVal strOption As String, ByVal strID2 As String)
        Dim strTarget As String = Nothing
        Dim frm As ValiTest.frmReport_General = NewGeneralReport(strTarget)
        MergeInto(frm, strOption)

        ' Every mode ends with four rows: the three original rows plus ID 4.
        Assert.True(4L = CLng(Scalar(strTarget, "SELECT COUNT(*) FROM tData")), String.Join(" | ", lstMessages))
        ' Appending only new records keeps Benzene at ID 2, while replacing rows or updating
        ' columns gives Xylene.
        Assert.Equal(strID2, Scalar(strTarget, "SELECT Parameter FROM tData WHERE ID = 2"))
        Assert.Equal("Ethylbenzene", Scalar(strTarget, "SELECT Parameter FROM tData WHERE ID = 4"))
        ' No table whose name starts with tblShouldRemove may be left in the target.
        Assert.Equal(0L, Scalar(strTarget, "SELECT COUNT(*) FROM sqlite_master WHERE name LIKE 'tblShouldRemove%'"))
        Assert.Equal(1, lstMessages.Count)
        Assert.Contains("Records appended successfully", lstMessages(0))
        frm.Dispose()
    End Sub

    ''' <summary>A field matching without converted fields stops replace by rows before any target row is deleted.</summary>
    <Fact>
    Public Sub GeneralReportKeepsTheTargetWhenNoFieldWasConverted()
        Dim strTarget As String = Nothing
        ' Because Original Field is the description, no field counts as converted.
        Dim frm As ValiTest.frmReport_General = NewGeneralReport(strTarget, "Original Field")
        MergeInto(frm, "optReplaceByRows")

        ' Three rows, with Benzene still at ID 2, show that nothing was deleted or replaced.
        Assert.Equal(3L, Scalar(strTarget, "SELECT COUNT(*) FROM tData"))
        Assert.Equal("Benzene", Scalar(strTarget, "SELECT Parameter FROM tData WHERE ID = 2"))
        Assert.Equal(0L, Scalar(strTarget, "SELECT COUNT(*) FROM sqlite_master WHERE name LIKE 'tblShouldRemove%'"))
        Assert.Equal(1, lstMessages.Count)
        Assert.Contains("template is invalid", lstMessages(0))
        frm.Dispose()
    End Sub

    ''' <summary>Truncate strips the spaces of a text field whose listed values include one made only of spaces.</summary>
    <Fact>
    Public Sub GeneralReportTruncatesAValueOfSpacesOnly()
        Dim strDB As String = NewDataset("Spaces")
        ' Row 1 becomes two spaces only, and row 2 gets a trailing space.
        Scalar(strDB, "UPDATE tData SET Parameter = '  ' WHERE ID = 1; UPDATE tData SET Parameter = 'Benzene ' WHERE ID = 2")
        SetUpAsEpiphiny(strDB)
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        Dim frm As New ValiTest.frmReport_General With {.ReportTypeIndex = 3, .CurrentWorkingOnDatabasePath = strDB, .InputDataTableName = "tData", .FieldAsPrimaryKey = "ID"}
        frm.Show()
        Application.DoEvents()
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, "cboSelectedFieldFromDB")
        ' Items expose FieldValidValue, read late-bound here, and the Parameter entry is selected.
        cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) CStr(o.FieldValidValue) = "Parameter")
        CallPrivate(frm, "cmnuTruncate_Field_Click", Nothing, EventArgs.Empty)

        Assert.Equal("Benzene", Scalar(strDB, "SELECT Parameter FROM tData WHERE ID = 2"))
        ' The spaces-only value becomes an empty string rather than staying as spaces.
        Assert.Equal("", Scalar(strDB, "SELECT Parameter FROM tData WHERE ID = 1"))
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>Primary-key check lists the keys held by more than one row; remove duplicates deletes their rows.</summary>
    <Fact>
    Public Sub GeneralReportChecksAndRemovesDuplicatedKeys()
        Dim strDB As String = NewDataset("Keys")
        Scalar(strDB, "ALTER TABLE tData ADD COLUMN systemFlag TEXT")
        SetUpAsEpiphiny(strDB)
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        ' SampleLocation is the key field, and in this dataset MW-2 is the value held by more than
        ' one row.
        Dim frm As New ValiTest.frmReport_General With {.ReportTypeIndex = 3, .CurrentWorkingOnDatabasePath = strDB, .InputDataTableName = "tData", .FieldAsPrimaryKey = "SampleLocation"}
        frm.Show()
        Application.DoEvents()
        Dim astrKeys() As Object = Nothing
        ' The handler reads the keys listed in the visible frmReport_PrimaryKey window, then
        ' closes it with Cancel.
        actOnForm = Function(f As Form)
                        If Not TypeOf f Is ValiTest.frmReport_PrimaryKey OrElse Not f.Visible Then Return False
                        astrKeys = Find(Of ListBox)(f, "lstPKs").Items.Cast(Of Object).Select(Function(o) CObj(o.FieldValidValue)).ToArray()
                        Find(Of Button)(f, "btnCancel").PerformClick()
                        Return True
                    End Function
        CallPrivate(frm, "PrimaryKeyCheckingToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        Assert.Equal(New Object() {"MW-2"}, astrKeys)
        ' tblTempCheckDups holds the two rows that share MW-2.
        Assert.Equal(2L, Scalar(strDB, "SELECT COUNT(*) FROM tblTempCheckDups"))

        CallPrivate(frm, "RemoveAllDuplicatedRecordsToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        ' Both MW-2 rows are deleted and MW-1 stays; group_concat joins whatever rows are left.
        Assert.Equal("MW-1", Scalar(strDB, "SELECT group_concat(SampleLocation) FROM tData"))
        ' The grid must show one data row, with its new-row placeholder not counted.
        Assert.Equal(1, Find(Of DataGridView)(frm, "DataGridView1").Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

End Class

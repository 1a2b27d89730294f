Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ''' <summary>The unit editor on a template, in a new folder, of these conversions (name, formula).</summary>
    Private Shared Function ShowUnitEditor(ByRef strFolder As String, ByVal ParamArray aastrUnits As String()()) As ValiTest.frmUnitConversionManagement
        ' The folder of a fresh dataset named Units becomes the test folder and is handed back
        ' through the ByRef strFolder. This lets a caller find files written beside the template;
        ' a caller passing a literal Nothing simply discards it.
        strFolder = Path.GetDirectoryName(NewDataset("Units"))
        SetUpAsEpiphiny(Path.Combine(strFolder, "Units.mdb"))
        ' ApplicationPath is set to the folder of the assembly that holds frmReport. CodeBase is
        ' passed through Uri first, so a file: URL becomes an ordinary local path.
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        Dim strUnits As String = Path.Combine(strFolder, "Units.xml")
        Dim aUnits As New ArrayList
        For Each astrUnit As String() In aastrUnits
            ' Each pair becomes one entry of table Unit and field Unit, with the name in
            ' FieldValidValue and the formula in FieldDescription. For example, {"ug/L to mg/L",
            ' "[X] / 1000"} gives the name ug/L to mg/L with the formula [X] / 1000.
            aUnits.Add(New EltaTix.clsValidValueList With {.FieldTableName = "Unit", .FieldName = "Unit", .FieldDataFormat = "System.String", .FieldValidValue = astrUnit(0), .FieldDescription = astrUnit(1)})
        Next
        ' SaveValidValueListCollection is reached by reflection on modLibrary in the frmReport
        ' assembly and writes the list to Units.xml. The test stops here unless the call returns
        ' True, so the editor always opens a template that was written.
        Assert.True(CBool(GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modLibrary").GetMethod("SaveValidValueListCollection").Invoke(Nothing, New Object() {aUnits, True, strUnits})))

        ' SelectedTemplatePath is set before Show so the editor opens this file, and DoEvents
        ' handles pending window messages before the caller touches the controls.
        Dim frm As New ValiTest.frmUnitConversionManagement With {.SelectedTemplatePath = strUnits}
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Unit editor: a conversion inserted before the selected one is saved, in the order shown, as a new template.</summary>
    <Fact>
    Public Sub UnitEditorSavesAnInsertedConversion()
        Dim strFolder As String = Nothing
        ' With a single conversion, the formula box is expected to show its formula as soon as the
        ' editor opens.
        Dim frm As ValiTest.frmUnitConversionManagement = ShowUnitEditor(strFolder, {"ug/L to mg/L", "[X] / 1000"})
        Dim tLibrary As Type = GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modLibrary")
        Assert.Equal("[X] / 1000", Find(Of TextBox)(frm, "txtUnitUserFormula").Text)
        ' Only the boxes are changed; Insert then adds the typed name and formula as a new entry,
        ' with the handler called directly with no sender.
        Find(Of TextBox)(frm, "txtName").Text = "mg/L to ug/L"
        Find(Of TextBox)(frm, "txtUnitUserFormula").Text = "[X] * 1000"
        CallPrivate(frm, "btnInsert_Click", Nothing, EventArgs.Empty)
        ' Insert by itself marks the group as changed; the save below must clear this flag again.
        Assert.True(frm.WorkingOnGroupHasBeenChanged)

        ' Units2.xml does not exist yet, so the save writes a new template and Units.xml keeps its
        ' single entry.
        Dim strSaved As String = Path.Combine(strFolder, "Units2.xml")
        ' While Save runs, a visible form is given to ChooseFile with the new path; a hidden form
        ' yields False.
        actOnForm = Function(f As Form) f.Visible AndAlso ChooseFile(f, strSaved)
        CallPrivate(frm, "btnSaveUnit_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        Dim aSaved As New ArrayList
        ' The file is read back into a fresh list, so the assertion checks what was written to
        ' disk rather than the form's own list.
        Assert.True(CBool(tLibrary.GetMethod("OpenValidValueListTemplate").Invoke(Nothing, New Object() {strSaved, aSaved, False})))
        ' Each entry is flattened to name=formula: the inserted mg/L to ug/L comes first, ahead of
        ' the entry that was selected when Insert was clicked.
        Assert.Equal(New String() {"mg/L to ug/L=[X] * 1000", "ug/L to mg/L=[X] / 1000"}, aSaved.Cast(Of EltaTix.clsValidValueList).Select(Function(v) v.FieldValidValue & "=" & v.FieldDescription).ToArray())
        ' Saving resets the changed flag that Insert set.
        Assert.False(frm.WorkingOnGroupHasBeenChanged)
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>Unit editor: removing the entry being edited leaves the entry after it as it was.</summary>
    <Fact>
    Public Sub UnitEditorRemovesTheEntryBeingEdited()
        ' This test uses two conversions, and Edit is clicked with the editor exactly as it
        ' opened.
        Dim frm As ValiTest.frmUnitConversionManagement = ShowUnitEditor(Nothing, {"ug/L to mg/L", "[X] / 1000"}, {"mg/L to ug/L", "[X] * 1000"})
        CallPrivate(frm, "btnEdit_Click", Nothing, EventArgs.Empty)
        ' The boxes are altered but never applied, so Remove has to act on the entry being edited,
        ' not on the typed values.
        Find(Of TextBox)(frm, "txtName").Text = "ug/L to g/L"
        Find(Of TextBox)(frm, "txtUnitUserFormula").Text = "[X] / 1000000"
        ' The removal question is answered Yes by its caption, Unit Conversion.
        AnswerYes("Unit Conversion")
        CallPrivate(frm, "btnRemove_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing

        ' Only the second conversion is left in lstAll, and its formula was not replaced by the
        ' typed [X] / 1000000.
        Assert.Equal(New String() {"mg/L to ug/L=[X] * 1000"}, Find(Of ListBox)(frm, "lstAll").Items.Cast(Of EltaTix.clsValidValueList).Select(Function(v) v.FieldValidValue & "=" & v.FieldDescription).ToArray())
        ' The formula box now shows the remaining entry, so the text typed for the removed entry
        ' does not carry over.
        Assert.Equal("[X] * 1000", Find(Of TextBox)(frm, "txtUnitUserFormula").Text)
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Dictionary editor: a user name added to a field's matching names is saved in the dictionary,
    ''' and stays after going to another table and back; Cancel's roll-back restores the file as opened.
    ''' </summary>
    <Fact>
    Public Sub DictionaryEditorSavesAnAddedMatchingName()
        Dim strFolder As String = Path.GetDirectoryName(NewDataset("Dictionary"))
        SetUpAsEpiphiny(Path.Combine(strFolder, "Dictionary.mdb"))
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        Dim tLibrary As Type = GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modLibrary")
        Dim strDic As String = Path.Combine(strFolder, "ValiTest.dic")
        Dim aEntries As New ArrayList
        ' Each triple is table, field and user name. Parameter of tData starts with the one user
        ' name Chemical; every entry has the description Matching Fields Dictionary.
        For Each astrEntry As String() In New String()() {New String() {"tData", "SampleLocation", "Location"}, New String() {"tData", "Parameter", "Chemical"}, New String() {"tLocation", "SiteID", "Site"}}
            aEntries.Add(New EltaTix.clsValidValueList With {.FieldTableName = astrEntry(0), .FieldName = astrEntry(1), .FieldDataFormat = "System.String", .FieldValidValue = astrEntry(2), .FieldDescription = "Matching Fields Dictionary"})
        Next
        ' The dictionary ValiTest.dic is written with the same library call as the unit template
        ' and must succeed.
        Assert.True(CBool(tLibrary.GetMethod("SaveValidValueListCollection").Invoke(Nothing, New Object() {aEntries, True, strDic})))

        Dim frm As New ValiTest.frmDictionaryEditor With {.DictionaryPath = strDic}
        frm.Show()
        Application.DoEvents()
        ' Selecting Parameter in lstGEMS fills lstUser with that field's user names, expected to
        ' be only Chemical.
        SelectOnly(Find(Of ListBox)(frm, "lstGEMS"), "Parameter")
        Assert.Equal(New Object() {"Chemical"}, Find(Of ListBox)(frm, "lstUser").Items.Cast(Of Object).ToArray())
        Find(Of TextBox)(frm, "txtInput").Text = "Analyte"
        CallPrivate(frm, "btnInsert_Click", Nothing, EventArgs.Empty)
        CallPrivate(frm, "btnSave_Click", Nothing, EventArgs.Empty)
        ' Switching to tLocation and back to tData reloads the field lists; the second save below
        ' must still keep Analyte.
        Find(Of ComboBox)(frm, "cboTableName").SelectedItem = "tLocation"
        Find(Of ComboBox)(frm, "cboTableName").SelectedItem = "tData"
        CallPrivate(frm, "btnSave_Click", Nothing, EventArgs.Empty)

        ' SavedNames reads the file anew on each call. Sorting on FieldValidValue orders
        ' Parameter's names alphabetically, so Analyte comes before Chemical.
        Dim SavedNames = Function() As String()
                             Dim dsSaved As New DataSet
                             dsSaved.ReadXml(strDic)
                             Return dsSaved.Tables("FieldsValidValueList").Select("FieldName = 'Parameter'", "FieldValidValue").Select(Function(r) r("FieldValidValue").ToString).ToArray()
                         End Function
        Assert.Equal(New String() {"Analyte", "Chemical"}, SavedNames())
        ' Two messages are expected, one per save, and the first must say the dictionary is saved.
        Assert.Equal(2, lstMessages.Count)
        Assert.Contains("is saved", lstMessages(0))

        ' A further unsaved name, then Cancel answered No: the file is as it was when opened.
        SelectOnly(Find(Of ListBox)(frm, "lstGEMS"), "Parameter")
        ' Compound is inserted but not saved before Cancel.
        Find(Of TextBox)(frm, "txtInput").Text = "Compound"
        CallPrivate(frm, "btnInsert_Click", Nothing, EventArgs.Empty)
        ' Only a message box is answered, and the answer is No.
        actOnForm = Function(f As Form)
                        If Not f.GetType().Name.Contains("MessageBox") Then Return False
                        f.DialogResult = DialogResult.No
                        Return True
                    End Function
        CallPrivate(frm, "btnCancel_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        ' Cancel rolls the file back past both saves, to the single name Chemical it held when
        ' opened.
        Assert.Equal(New String() {"Chemical"}, SavedNames())
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Field editor: a field renamed in its text box alone is written back when another field is
    ''' selected, and saved; an edit made after the save is still asked about on closing.
    ''' </summary>
    <Fact>
    Public Sub FieldEditorSavesARenamedFieldAndAsksAboutLaterEdits()
        Dim strFolder As String = Path.GetDirectoryName(NewDataset("Fields"))
        SetUpAsEpiphiny(Path.Combine(strFolder, "Fields.mdb"))
        ' strData is OBVIRO_DATA.xml from the Templates\OBVIRO folder beside the application
        ' assembly.
        Dim strData As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath), "Templates", "OBVIRO", "OBVIRO_DATA.xml")
        Dim strTemplate As String = Path.Combine(strFolder, "Fields.xml")
        ' The same template is copied twice: once as Templates\TableField.xml in the test folder,
        ' and once as Fields.xml, the working template that gets edited and saved.
        Directory.CreateDirectory(Path.Combine(strFolder, "Templates"))
        File.Copy(strData, Path.Combine(strFolder, "Templates", "TableField.xml"))
        File.Copy(strData, strTemplate)

        Dim frm As New ValiTest.frmFieldEditor With {.WorkingTemplatePath = strTemplate, .EditingTableType = "tData"}
        ' EditingTableType is tData, and the initialisation is called with an empty string before
        ' Show.
        frm.OutSideCallToInitializeAll("")
        frm.Show()
        Application.DoEvents()
        ' Only the text box is changed; the rename is written to the field when the selection
        ' moves to index 1.
        Find(Of TextBox)(frm, "txtFieldName").Text = "SampleDay"
        Find(Of ListBox)(frm, "lstAllValues").SelectedIndex = 1
        ' The Save question is answered Yes, after which UpdatedChanges must be True.
        AnswerYes("Save")
        CallPrivate(frm, "btnSave_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        Assert.True(frm.UpdatedChanges)
        Dim dsSaved As New DataSet
        dsSaved.ReadXml(strTemplate)
        ' Row 0 of FieldsDefinationAndSelection in the saved file holds the new name, SampleDay.
        Assert.Equal("SampleDay", dsSaved.Tables("FieldsDefinationAndSelection").Rows(0)("FieldName"))
        Assert.Empty(lstMessages)

        ' The display name is edited after the save, so closing must raise exactly one message
        ' asking to save the changes.
        Find(Of ListBox)(frm, "lstAllValues").SelectedIndex = 1
        Find(Of TextBox)(frm, "txtDisplayName").Text = "Sample location"
        frm.Close()
        Assert.Contains("save the chages", Assert.Single(lstMessages))
        frm.Dispose()
    End Sub

End Class

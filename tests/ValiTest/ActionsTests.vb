Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ''' <summary>The data checker's last operation, set to strSQL, is saved through frmSaveTemplate as a template of its own at strPath, in group Cleanup; True when that dialog was answered.</summary>
    Private Shared Function SaveLastOperation(ByVal frm As ValiTest.frmReport, ByVal strSQL As String, ByVal strDescription As String, ByVal strPath As String, ByVal strAction As String) As Boolean
        ' The operation sits in a private instance field, so it is fetched by reflection. If the
        ' field is missing, GetField returns Nothing and GetValue then throws, so the test fails
        ' here.
        Dim objOperation As EltaTix.clsValidValueList = CType(frm.GetType().GetField("objOperationAsVVL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), EltaTix.clsValidValueList)
        ' Writing the SQL and description into that object stands in for running the operation
        ' first. The handler called below therefore saves these values.
        objOperation.FieldValidValue = strSQL
        objOperation.FieldDescription = strDescription
        Dim blnAsked As Boolean
        ' The hook answers Yes to message boxes titled with the product name and fills the save
        ' dialog. It returns False for any other form it is offered.
        actOnForm = Function(f As Form)
                        If f.GetType().Name.Contains("MessageBox") AndAlso f.Text = CStr(GetGlobal("EPI_ProductName_VT")) Then
                            f.DialogResult = DialogResult.Yes
                        ElseIf TypeOf f Is ValiTest.frmSaveTemplate AndAlso f.Visible AndAlso Not blnAsked Then
                            blnAsked = True
                            Find(Of TextBox)(f, "txtSaveAsPath").Text = strPath
                            Find(Of TextBox)(f, "txtGroupName").Text = "Cleanup"
                            Find(Of TextBox)(f, "txtActionName").Text = strAction
                            Find(Of Button)(f, "btnOK").PerformClick()
                        Else
                            Return False
                        End If
                        Return True
                    End Function
        ' The private click handler runs with Nothing as sender and args. The hook must be set
        ' before this call because the dialogs appear inside it.
        CallPrivate(frm, "lnkSaveOperation_LinkClicked", Nothing, Nothing)
        ' The hook is cleared so it cannot answer dialogs raised by the caller's later steps.
        actOnForm = Nothing
        ' False means no visible save dialog was offered to the hook during the save.
        Return blnAsked
    End Function

    ''' <summary>
    ''' Saved actions: the actions editor shows a group template (.act) and saves it as another;
    ''' the report's data checker opens that template and runs the action it picks on its table.
    ''' </summary>
    <Fact>
    Public Sub SavedActionTemplateIsEditedSavedAndRunByTheReport()
        Dim strDB As String = NewDataset("Actions")
        Dim strFolder As String = Path.GetDirectoryName(strDB)
        SetUpAsEpiphiny(strDB)
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        ' The module is looked up by its full name. If it is absent, GetType returns Nothing and
        ' the GetMethod calls below throw.
        Dim tLibrary As Type = GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modLibrary")
        ' What frmSaveTemplate writes: the action in a file of its own, and its entry in the group template.
        Dim strSQL As String = "UPDATE tData SET Medium = 'GW' WHERE Medium = 'Water'"
        Dim strSingle As String = Path.Combine(strFolder, "Medium.xml")
        Dim strAct As String = Path.Combine(strFolder, "Group.act")
        ' Invoke returns Object, so CBool turns the save's result into the Boolean that
        ' Assert.True needs. This first file holds one action keyed by table tData and field
        ' Medium.
        Assert.True(CBool(tLibrary.GetMethod("SaveValidValueListCollection").Invoke(Nothing, New Object() {New ArrayList From {New EltaTix.clsValidValueList With {.FieldTableName = "tData", .FieldName = "Medium", .FieldDataFormat = "SavedAction", .FieldValidValue = strSQL, .FieldDescription = "Water to GW"}}, True, strSingle})))
        ' In the group template, FieldTableName carries the group, FieldName the action and
        ' FieldCategory the single-action file. The asserts on cboGroups, lstItems and
        ' txtSingleItemFilePath below read them back that way.
        Assert.True(CBool(tLibrary.GetMethod("SaveValidValueListCollection").Invoke(Nothing, New Object() {New ArrayList From {New EltaTix.clsValidValueList With {.FieldTableName = "Cleanup", .FieldName = "Medium to GW", .FieldCategory = strSingle, .FieldDataFormat = "SavedAction", .FieldValidValue = strSQL, .FieldDescription = "Water to GW"}}, True, strAct})))

        Dim frmEditor As New ValiTest.frmActionsEditor With {.UserSetMetaFilePath = strAct}
        frmEditor.Show()
        ' DoEvents processes queued messages before the asserts read the editor's controls.
        Application.DoEvents()
        Assert.Equal(New Object() {"Cleanup"}, Find(Of ComboBox)(frmEditor, "cboGroups").Items.Cast(Of Object).ToArray())
        Assert.Equal("Medium to GW", Find(Of ListBox)(frmEditor, "lstItems").SelectedItem.ToString)
        ' The description box shows the action's SQL (FieldValidValue), not the "Water to GW"
        ' text.
        Assert.Equal(strSQL, Find(Of TextBox)(frmEditor, "txtFieldDescription").Text)
        Assert.Equal(strSingle, Find(Of TextBox)(frmEditor, "txtSingleItemFilePath").Text)
        Dim strSaved As String = Path.Combine(strFolder, "Saved.act")
        ' AndAlso short-circuits, so ChooseFile is tried only on visible forms.
        actOnForm = Function(f As Form) f.Visible AndAlso ChooseFile(f, strSaved)
        CallPrivate(frmEditor, "btnSave_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        ' After a save, the path box follows the file written, not the one opened.
        Assert.Equal(strSaved, Find(Of TextBox)(frmEditor, "txtActionFilePath").Text)
        ' Another template opened is the one the editor then saves to.
        actOnForm = Function(f As Form) f.Visible AndAlso ChooseFile(f, strAct)
        ' Opening Group.act moves the path box back, so it names the file the editor would save to
        ' next.
        CallPrivate(frmEditor, "btnOpen_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        Assert.Equal(strAct, Find(Of TextBox)(frmEditor, "txtActionFilePath").Text)
        frmEditor.Dispose()

        ' This entry is set before the report is shown. The data checker then lists the groups of
        ' strSaved, the copy the editor wrote.
        CType(GetGlobal("g_strINIOriginals"), String())(6) = strSaved
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        Find(Of TabControl)(frm, "TabControl1").SelectedTab = Find(Of TabPage)(frm, "tabDataChecker")
        Find(Of TabControl)(frm, "TabControl_dataChecker_savedActions").SelectedIndex = 1
        ' Index 0 in both combos picks the only group, Cleanup, and its only action, Medium to GW.
        Find(Of ComboBox)(frm, "cboActionGroup").SelectedIndex = 0
        Find(Of ComboBox)(frm, "cboActionSingle").SelectedIndex = 0
        ' AnswerYes sets up the Yes answer for the run's confirmation. actOnForm is cleared right
        ' after the run.
        AnswerYes(CStr(GetGlobal("EPI_ProductName_VT")))
        CallPrivate(frm, "btnRunSavedAction_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        ' The expected value is 3L because Scalar returns COUNT(*) as a Long, and Assert.Equal
        ' compares type as well as value.
        Assert.Equal(3L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE Medium = 'GW'"))
        ' Any message recorded during the run fails the test.
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Data QA/QC (005 opens the report, no ValiTest.ini is read): the last data checker
    ''' operation is saved as a template of its own and listed in the project's actions file.
    ''' </summary>
    <Fact>
    Public Sub SavingAnOperationFromQaQcUsesTheProjectActionsFile()
        Dim strDB As String = NewDataset("QAQC")
        Dim strFolder As String = Path.GetDirectoryName(strDB)
        ' The System folder is created up front because the save writes the project's Test.act
        ' there.
        Directory.CreateDirectory(Path.Combine(strFolder, "OBVIRO", "System"))
        SetUpAsEpiphiny(strDB)
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        ' Clearing this entry leaves the report with no template path set.
        CType(GetGlobal("g_strINIOriginals"), String())(6) = Nothing
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        Dim blnAsked As Boolean = SaveLastOperation(frm, "UPDATE tData SET Medium = 'GW' WHERE Medium = 'Water'", "Water to GW", Path.Combine(strFolder, "Medium.xml"), "Medium to GW")
        Assert.Empty(lstMessages)
        Assert.True(blnAsked)
        ' This checks only that the action name occurs somewhere in the file's text, not the
        ' file's structure.
        Assert.Contains("Medium to GW", File.ReadAllText(Path.Combine(strFolder, "OBVIRO", "System", "Test.act")))
        ' The saved-action tab lists only that group: nothing comes from the template the file was made from.
        Find(Of TabControl)(frm, "TabControl1").SelectedTab = Find(Of TabPage)(frm, "tabDataChecker")
        Find(Of TabControl)(frm, "TabControl_dataChecker_savedActions").SelectedIndex = 1
        ' Cleanup is the group the save dialog was given, and it is the only item listed.
        Assert.Equal(New Object() {"Cleanup"}, Find(Of ComboBox)(frm, "cboActionGroup").Items.Cast(Of Object).ToArray())
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Data checker: a single-action template (.xml) the user opened is listed again after the last
    ''' operation is saved.
    ''' </summary>
    <Fact>
    Public Sub OpenedSingleActionTemplateIsListedAgainAfterASave()
        Dim strDB As String = NewDataset("Single")
        Dim strFolder As String = Path.GetDirectoryName(strDB)
        ' As in the QA/QC test, the System folder must exist before the save runs.
        Directory.CreateDirectory(Path.Combine(strFolder, "OBVIRO", "System"))
        SetUpAsEpiphiny(strDB)
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        ' With no template path set, the only saved action the report lists at first is the one
        ' opened below.
        CType(GetGlobal("g_strINIOriginals"), String())(6) = Nothing
        Dim strSingle As String = Path.Combine(strFolder, "Medium.xml")
        Assert.True(CBool(GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modLibrary").GetMethod("SaveValidValueListCollection").Invoke(Nothing, New Object() {New ArrayList From {New EltaTix.clsValidValueList With {.FieldTableName = "tData", .FieldName = "Medium", .FieldDataFormat = "SavedAction", .FieldValidValue = "UPDATE tData SET Medium = 'GW' WHERE Medium = 'Water'", .FieldDescription = "Water to GW"}}, True, strSingle})))
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        Find(Of TabControl)(frm, "TabControl1").SelectedTab = Find(Of TabPage)(frm, "tabDataChecker")
        actOnForm = Function(f As Form) f.Visible AndAlso ChooseFile(f, strSingle)
        CallPrivate(frm, "btnOpenSavedActionTemplate_Click", Nothing, EventArgs.Empty)
        ' A single-action .xml carries no group, so the combo's only entry is the placeholder
        ' "Unknown group name".
        Assert.Equal(New Object() {"Unknown group name"}, Find(Of ComboBox)(frm, "cboActionGroup").Items.Cast(Of Object).ToArray())

        ' A different operation and a new file, Units.xml, are used, so the save adds a second
        ' template rather than overwriting Medium.xml.
        Dim blnAsked As Boolean = SaveLastOperation(frm, "UPDATE tData SET Units = 'mg/L' WHERE Units = 'ug/L'", "ug/L to mg/L", Path.Combine(strFolder, "Units.xml"), "Units to mg/L")
        Assert.True(blnAsked)
        Find(Of TabControl)(frm, "TabControl_dataChecker_savedActions").SelectedIndex = 1
        Assert.Empty(lstMessages)
        ' After the save, the combo still holds just the placeholder group of the opened template.
        Assert.Equal(New Object() {"Unknown group name"}, Find(Of ComboBox)(frm, "cboActionGroup").Items.Cast(Of Object).ToArray())
        frm.Dispose()
    End Sub

End Class

Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ' Five Benzene results at MW-1, a day apart, beside the rows of NewDataset.
    Private Shared Function NewSeries() As String
        Dim strDB As String = NewDataset("Series")
        ' Dates are stored as text 'yyyy-MM-dd HH:mm:ss', a day apart. Together with the one MW-1
        ' Benzene row of NewDataset, the pair has five results and the table seven rows.
        Scalar(strDB, "INSERT INTO tData (SampleDate, SampleLocation, Parameter, TextResult) VALUES " & _
            "('2021-01-01 00:00:00', 'MW-1', 'Benzene', '1'), ('2021-01-02 00:00:00', 'MW-1', 'Benzene', '2'), ('2021-01-03 00:00:00', 'MW-1', 'Benzene', '3'), ('2021-01-04 00:00:00', 'MW-1', 'Benzene', '4')")
        SetUpAsEpiphiny(strDB)
        ' Runs on a fresh clsValiTestActions instance that is then discarded, after the dataset is
        ' set up.
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        Return strDB
    End Function

    Private Shared Function AccessDataset(ByVal strDB As String) As EltaTix.clsEpiphinyDataset
        ' Each call builds a new dataset object, so a form and FieldsOf never share one.
        Dim objDataset As New EltaTix.clsEpiphinyDataset
        objDataset.ConnectionTypeIndex = 0
        objDataset.EpiAccessDatabase.ConnectionFilePath = strDB
        Return objDataset
    End Function

    ' The field list the report reads from the table and hands to the forms it opens.
    Private Shared Function FieldsOf(ByVal strDB As String) As ArrayList
        Dim aFields As New ArrayList
        ' The ArrayList is passed in and filled by the invoked method; its return value is
        ' ignored.
        GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modAction").GetMethod("GetFieldsNameFromDatabaseAndMakeVVLArray").Invoke(Nothing, New Object() {AccessDataset(strDB), "tData", aFields, True})
        Return aFields
    End Function

    ''' <summary>Quick resampling keeps every 2nd result of the pair chosen, by date, and deletes the rest.</summary>
    <Fact>
    Public Sub QuickResamplingKeepsEveryNthResultOfThePair()
        Dim strDB As String = NewSeries()
        Dim frm As New ValiTest.frmShowTableQuickResampling
        frm.SelectedDataset = AccessDataset(strDB)
        frm.CurrentDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.aFiledNamesListFromDB = FieldsOf(strDB)
        ' The form sees only this location and parameter, so only the five MW-1 Benzene rows are
        ' thinned.
        frm.LocationList = New ArrayList From {New EltaTix.clsLocation("MW-1")}
        frm.ParameterList = New ArrayList From {New EltaTix.clsParameter("Benzene")}
        frm.Show()
        Application.DoEvents()
        Find(Of TextBox)(frm, "txtCount").Text = "2"
        ' The first OK click only describes the change in UpdatesDescription. The second click,
        ' answered Yes, applies it.
        CallPrivate(frm, "btnOK_Click", Nothing, EventArgs.Empty)
        ' Worked count: the five pair rows in date order are kept at 1st, 3rd and 5th, which gives
        ' 3 kept and 2 to delete. The other 2 of the 7 rows belong to other pairs.
        Assert.Contains(" 3 of 7 records will be kept and 2 of 7 ", frm.UpdatesDescription)
        AnswerYes(CStr(GetGlobal("EPI_ProductName_VT")))
        CallPrivate(frm, "btnOK_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing

        Assert.False(frm.UserCanceled)
        ' The earliest pair row, 12.5 from NewDataset, is kept along with 2 and 4, while 1 and 3
        ' are gone.
        Assert.Equal("12.5,2,4", Scalar(strDB, "SELECT group_concat(TextResult) FROM (SELECT TextResult FROM tData WHERE SampleLocation = 'MW-1' AND Parameter = 'Benzene' ORDER BY SampleDate)"))
        ' Seven rows minus the two deleted leaves five.
        Assert.Equal(5L, Scalar(strDB, "SELECT COUNT(*) FROM tData"))
        ' No table named like tblShouldRemove may remain in the file after the change is applied.
        Assert.Equal(0L, Scalar(strDB, "SELECT COUNT(*) FROM sqlite_master WHERE name LIKE 'tblShouldRemove%'"))
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>Quick resampling: No at the save prompt of Close keeps every row, and the close does not ask again.</summary>
    <Fact>
    Public Sub QuickResamplingDeclinedAtCloseKeepsEveryRow()
        Dim strDB As String = NewSeries()
        Dim frm As New ValiTest.frmShowTableQuickResampling With {.SelectedDataset = AccessDataset(strDB), .CurrentDatabasePath = strDB, .InputDataTableName = "tData", .aFiledNamesListFromDB = FieldsOf(strDB)}
        frm.LocationList = New ArrayList From {New EltaTix.clsLocation("MW-1")}
        frm.ParameterList = New ArrayList From {New EltaTix.clsParameter("Benzene")}
        frm.Show()
        Application.DoEvents()
        Find(Of TextBox)(frm, "txtCount").Text = "2"
        ' The first click prepares the change; the second click below reaches the save question.
        CallPrivate(frm, "btnOK_Click", Nothing, EventArgs.Empty)
        Dim intAsked As Integer = 0
        actOnForm = Function(f As Form)
                        If Not f.GetType().Name.Contains("MessageBox") OrElse f.Text <> CStr(GetGlobal("EPI_ProductName_VT")) Then Return False
                        intAsked += 1
                        f.DialogResult = If(intAsked = 1, DialogResult.No, DialogResult.Yes)   ' a second question would be answered Yes
                        Return True
                    End Function
        CallPrivate(frm, "btnOK_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing

        ' Exactly one question shows that declining did not lead to a second prompt.
        Assert.Equal(1, intAsked)
        Assert.True(frm.UserCanceled)
        ' All seven rows remain after the No.
        Assert.Equal(7L, Scalar(strDB, "SELECT COUNT(*) FROM tData"))
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>Resampling one location and parameter by count keeps every 2nd row and saves on
    ''' close; the dates are kept as text 'yyyy-MM-dd' (as imports store them).</summary>
    <Fact>
    Public Sub ResamplingByCountSavesTheKeptRows()
        Dim strDB As String = NewSeries()
        ' substr keeps the first 10 characters, turning '2021-01-01 00:00:00' into '2021-01-01'.
        Scalar(strDB, "UPDATE tData SET SampleDate = substr(SampleDate, 1, 10)")
        Dim frm As New ValiTest.frmShowTableResample
        frm.SelectedDataset = AccessDataset(strDB)
        frm.CurrentDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.aFiledNamesListFromDB = FieldsOf(strDB)
        frm.SelectedParameter = "Benzene"
        frm.SelectedLocation = "MW-1"
        frm.Show()
        Application.DoEvents()
        ' Checks that the form did not close itself while loading, and puts any collected messages
        ' in the failure text.
        Assert.True(Not frm.IsDisposed, String.Join(" | ", lstMessages))
        Find(Of RadioButton)(frm, "optCount").Checked = True
        Find(Of TextBox)(frm, "txtCount").Text = "2"
        CallPrivate(frm, "btnRUN_Click", Nothing, EventArgs.Empty)
        AnswerYes(CStr(GetGlobal("EPI_ProductName_VT")))
        ' Closing raises the save question, which AnswerYes answers with Yes.
        frm.Close()
        actOnForm = Nothing

        Assert.True(frm.UpdatedChanges)
        ' Every 2nd of the five pair rows by count keeps the 1st, 3rd and 5th, so 3 remain.
        Assert.Equal(3L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE SampleLocation = 'MW-1' AND Parameter = 'Benzene'"))
        Assert.Empty(lstMessages)
    End Sub

    ' The window shown, the other Access file chosen in its file dialog (btnFind) and the table in
    ' its table pick, whose list the user clicks; then its 2nd field joined on and its 3rd to calculate with.
    Private Shared Sub PickOtherTable(ByVal frm As Form, ByVal strOther As String, ByVal strTable As String)
        frm.Show()
        Application.DoEvents()
        ' One handler serves both the file dialog and the table pick. Any other form, or one not
        ' yet visible, is declined.
        actOnForm = Function(f As Form)
                        If Not f.Visible Then Return False
                        If ChooseFile(f, strOther) Then Return True
                        If Not TypeOf f Is ValiTest.frmOpenTableSelectFields Then Return False
                        Dim lst As ListBox = Find(Of ListBox)(f, "lstLinkTables")
                        Try                                         ' the list clicked: the focus leaves the grid it had at open
                            lst.Select()
                        Catch ex As Exception                       ' kept, as the watch stops on a throw
                            lstMessages.Add(ex.ToString)
                        End Try
                        ' Setting SelectedItem to the string selects the list item equal to it.
                        lst.SelectedItem = strTable
                        Find(Of Button)(f, "btnOK").PerformClick()
                        Return True
                    End Function
        ' The forms opened while btnFind's click runs are handled by the hook above.
        Find(Of Button)(frm, "btnFind").PerformClick()
        actOnForm = Nothing
        ' The label must show the chosen table. Collected messages become the failure text.
        Assert.True(Find(Of Label)(frm, "lblJoinTableName").Text = strTable, String.Join(" | ", lstMessages))
        Dim lstOther As ListBox = Find(Of ListBox)(frm, "lstAllFieldsFromOtherTable")
        ' For tKind (ID, Location, Kind), index 1 is Location, the join field, and index 2 is
        ' Kind, the value to calculate with.
        lstOther.SelectedIndex = 1
        Find(Of Button)(frm, "btnJoin").PerformClick()
        lstOther.SelectedIndex = 2
        Find(Of Button)(frm, "btnAddCal").PerformClick()
    End Sub

    ''' <summary>Join calculation in append mode (its default): the rows joined by location to a
    ''' table of another Access file are appended to the table with the value set from it.</summary>
    <Fact>
    Public Sub JoinCalculationAppendsTheJoinedRowsWithTheNewValues()
        Dim strDB As String = NewSeries()
        Dim strOther As String = NewDataset("Kinds")
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        ' Scalar runs both statements. MW-1 maps to Well and MW-2 to Spring.
        Scalar(strOther, "CREATE TABLE tKind (ID INTEGER PRIMARY KEY, Location TEXT, Kind TEXT); INSERT INTO tKind (Location, Kind) VALUES ('MW-1', 'Well'), ('MW-2', 'Spring')")
        Dim frm As New ValiTest.frmJoinUpdate
        frm.CurrentDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.aFiledNamesListFromDB = FieldsOf(strDB)
        PickOtherTable(frm, strOther, "tKind")                      ' joined on Location, Kind to calculate with
        ' The local SampleLocation is paired with tKind's Location to form the join.
        SelectOnly(Find(Of ListBox)(frm, "lstAllFieldsFromLocalTable"), "SampleLocation")
        Find(Of Button)(frm, "btnJoinSource").PerformClick()
        Find(Of TabControl)(frm, "TabControl1_overall").SelectedTab = Find(Of TabPage)(frm, "tabUpdates")
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, "cboAllFieldsForUpdateSet")
        cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = "Medium")
        ' The formula refers to the joined field by name in square brackets.
        Find(Of TextBox)(frm, "txtFormular").Text = "[Kind]"
        Find(Of Button)(frm, "btnAddSetup").PerformClick()
        Find(Of Button)(frm, "btnCreate").PerformClick()
        ' The save question raised by Close is answered Yes, so the new rows are written.
        AnswerYes(CStr(GetGlobal("EPI_ProductName_VT")))
        frm.Close()
        actOnForm = Nothing

        Assert.Empty(lstMessages)
        Assert.False(frm.UserCanceled)
        ' All seven rows find a match, so seven joined rows are appended to the original seven.
        Assert.Equal(14L, Scalar(strDB, "SELECT COUNT(*) FROM tData"))
        ' The appended rows take IDs above 7. The five MW-1 rows give Well and the two MW-2 rows
        ' give Spring.
        Assert.Equal("Spring,Spring,Well,Well,Well,Well,Well", Scalar(strDB, "SELECT group_concat(Medium) FROM (SELECT Medium FROM tData WHERE ID > 7 ORDER BY Medium)"))
    End Sub

    ''' <summary>Join calculation with the joined table's field typed in another case, and a target field used in its own formula.</summary>
    <Fact>
    Public Sub JoinCalculationTakesAFieldTypedInAnotherCase()
        Dim strDB As String = NewSeries()
        Dim strOther As String = NewDataset("Kinds")
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        ' Only MW-1 has a match in this table.
        Scalar(strOther, "CREATE TABLE tKind (ID INTEGER PRIMARY KEY, Location TEXT, Kind TEXT); INSERT INTO tKind (Location, Kind) VALUES ('MW-1', 'Well')")
        Dim frm As New ValiTest.frmJoinUpdate With {.CurrentDatabasePath = strDB, .InputDataTableName = "tData", .aFiledNamesListFromDB = FieldsOf(strDB)}
        PickOtherTable(frm, strOther, "tKind")
        SelectOnly(Find(Of ListBox)(frm, "lstAllFieldsFromLocalTable"), "SampleLocation")
        Find(Of Button)(frm, "btnJoinSource").PerformClick()
        Find(Of TabControl)(frm, "TabControl1_overall").SelectedTab = Find(Of TabPage)(frm, "tabUpdates")
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, "cboAllFieldsForUpdateSet")
        cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = "Medium")
        ' Lowercase "kind" must still resolve to tKind's Kind field.
        Find(Of TextBox)(frm, "txtFormular").Text = "[kind]"
        Find(Of Button)(frm, "btnAddSetup").PerformClick()
        cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = "DetectionLimit")
        Find(Of TextBox)(frm, "txtFormular").Text = "[DetectionLimit] * 2"                 ' the target's own value in its formula
        ' A second setup on the same target list, so both values are set in one run.
        Find(Of Button)(frm, "btnAddSetup").PerformClick()
        Find(Of Button)(frm, "btnCreate").PerformClick()
        AnswerYes(CStr(GetGlobal("EPI_ProductName_VT")))
        frm.Close()
        actOnForm = Nothing

        Assert.Empty(lstMessages)
        ' Only the five MW-1 rows match tKind, so five rows get Well.
        Assert.Equal(5L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE Medium = 'Well'"))
        ' Doubling gives 2 only where the joined row held 1, and exactly one appended row does.
        Assert.Equal(1L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE ID > 7 AND DetectionLimit = 2"))
    End Sub

    ''' <summary>Potential overlaps: the records of the table whose location, parameter, date and result are also in another database.</summary>
    <Fact>
    Public Sub PotentialOverlapsShowTheRecordsInBothDatabases()
        Dim strNew As String = NewSeries()
        Dim strOld As String = NewDataset("Compared")
        ' Both files begin with NewDataset's three rows. Removing ID 3 from the old file leaves
        ' two rows shared, while the four series rows exist only in the new file.
        Scalar(strOld, "DELETE FROM tData WHERE ID = 3")
        Dim frm As New ValiTest.frmExtraDupchecking
        frm.UserSelectedFiledNamesListFromDB = FieldsOf(strNew)
        frm.InputDataTableName = "tData"
        frm.UserSourceDataset = AccessDataset(strNew)
        frm.UserTargetDataset = AccessDataset(strOld)
        frm.UserSelectedTableName_Target = "tData"
        frm.Show()
        Application.DoEvents()
        Dim aintRows() As Integer = Nothing
        actOnForm = Function(f As Form)
                        ' The click prompt is closed without an answer, and the results window is
                        ' read and then closed.
                        If TypeOf f Is EltaTix.frmAskForClick AndAlso f.Visible Then
                            f.Close()
                        ElseIf TypeOf f Is ValiTest.frmExtraShowTables AndAlso f.Visible Then
                            ' Counts the rows of each grid, leaving out the grid's blank row for
                            ' new entries.
                            aintRows = {Find(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow), Find(Of DataGridView)(f, "DataGridView2").Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)}
                            f.Close()
                        Else
                            Return False
                        End If
                        Return True
                    End Function
        CallPrivate(frm, "btnShowDups_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        Assert.True(aintRows IsNot Nothing, String.Join(" | ", lstMessages))
        ' Each side shows the two shared rows.
        Assert.Equal(New Integer() {2, 2}, aintRows)
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

End Class

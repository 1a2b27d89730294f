Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' ValiTest's jobs as EPIPHINY starts them: behind frmMain_ValiTest's licence check, the caller
''' sets clsPublicVariables and opens the forms on an Access-file dataset (a SQLite file at the
''' .mdb path, which the OleDb stand-in reads).
''' </summary>
Partial Public Class ValiTestTests
    Implements IDisposable

    ' Tests that take the build output (bin/) as ValiTest's folder leave there the Log folder its ini
    ' reader makes, the dictionary editor's backup and the default trial licence file that EltaTix
    ' writes beside itself when the watch takes the trial: removed after each test.
    Private Shared ReadOnly s_astrInBin As String() = Array.ConvertAll({"Log", "ValiTest.bak", "Obviro.elf"}, Function(s) Path.Combine(Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath), s))
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this records, before each test, which of the
    ''' bin items already existed; Dispose removes only those the test itself left.
    ''' </summary>
    Private ReadOnly m_astrHad As String() = s_astrInBin.Where(Function(s) File.Exists(s) OrElse Directory.Exists(s)).ToArray()

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each s As String In s_astrInBin.Except(m_astrHad)
            ' A folder is deleted with its contents; anything else goes through File.Delete, which
            ' does not throw when the file is absent.
            If Directory.Exists(s) Then Directory.Delete(s, True) Else File.Delete(s)
        Next
    End Sub

    ''' <summary>
    ''' Shared by every test of the process: the licence initialisation runs once, on the first
    ''' StartWatch.
    ''' </summary>
    Private Shared blnLicenceAnswered As Boolean
    ''' <summary>
    ''' Each entry is the title and text of a message box the watch closed. StartWatch clears the
    ''' list, and most tests end by asserting it is empty, so any unexpected box fails the test.
    ''' </summary>
    Private Shared lstMessages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop, so it keeps firing while a modal
    ''' dialog or DoEvents runs inside a call made by a test.
    ''' </summary>
    Private Shared WithEvents tmrWatch As Timer
    ' A test may answer a window it expects (True when it did); the watch then leaves it alone.
    Private Shared actOnForm As Func(Of Form, Boolean)

    ''' <summary>
    ''' ValiTest's licence class asks for a licence file (frmOpenELF) when none is beside EltaTix;
    ''' the user takes the default trial, which EltaTix writes itself. Message boxes are closed and
    ''' kept, so a test that meets one fails instead of waiting.
    ''' </summary>
    Private Shared Sub StartWatch()
        lstMessages.Clear()
        actOnForm = Nothing
        ' Created once and reused, ticking every 200 ms; later calls only restart it.
        If tmrWatch Is Nothing Then tmrWatch = New Timer With {.Interval = 200}
        tmrWatch.Start()
        If Not blnLicenceAnswered Then
            ' The first initialisation asks for a licence file. The tick answers that dialog with
            ' the default trial, so this is done once for the whole run.
            Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
            blnLicenceAnswered = True
        End If
    End Sub

    Private Shared Sub tmrWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWatch.Tick
        ' Each tick acts on at most one form and leaves the loop at once, because answering or
        ' closing a form changes Application.OpenForms while it is being enumerated.
        For Each frmOpen As Form In Application.OpenForms
            WaitForFolderList(frmOpen)
            ' The test's handler comes first; when it returns True, no other form is looked at in
            ' this tick.
            If actOnForm IsNot Nothing AndAlso actOnForm(frmOpen) Then
                Exit For
            ElseIf TypeOf frmOpen Is EltaTix.frmOpenELF Then
                ' Controls.Find also searches nested containers; index 0 throws if the control is
                ' missing.
                CType(frmOpen.Controls.Find("optUseDefault", True)(0), RadioButton).Checked = True
                CType(frmOpen.Controls.Find("btnOK", True)(0), Button).PerformClick()
                Exit For
            ElseIf frmOpen.GetType().Name.Contains("MessageBox") Then
                ' Mono's message box draws its text; it keeps it in a private string field.
                lstMessages.Add(frmOpen.Text & ": " & String.Join(" ", frmOpen.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(frmOpen)))))
                ' Closing the box lets the blocked call return, so the test goes on, and the
                ' recorded text is what its message assertions see.
                frmOpen.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each dataset sits alone in a GUID-named temp folder, so logs, copies and packages written
    ''' beside it cannot meet those of another test. The file is SQLite under an .mdb name.
    ''' </summary>
    Private Shared Function NewDataset(ByVal strName As String) As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "vt_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        Dim strPath As String = Path.Combine(strFolder, strName & ".mdb")
        Using cn As New SqliteConnection("Data Source=" & strPath)
            cn.Open()
            Using cmd As SqliteCommand = cn.CreateCommand()
                ' The three rows the tests count on: ID 1 is MW-1 Benzene '12.5' at depth '0-5';
                ' ID 2 is MW-2 Benzene '<1' with qualifier U, detection limit 1 and depth '5 to 10
                ' ft'; ID 3 is MW-2 Toluene 'ND' with limit 2 and depth '3'. That makes two
                ' parameters, two locations and one medium.
                cmd.CommandText = "CREATE TABLE tData (ID INTEGER PRIMARY KEY, SampleDate DATETIME, SampleLocation TEXT, Parameter TEXT, TextResult TEXT, Medium TEXT, Units TEXT, CAS TEXT, Qualifier TEXT, GraphicResult DOUBLE, NumericResult DOUBLE, DetectionLimit DOUBLE, RDL DOUBLE, PQL DOUBLE, QAFlag TEXT, SampBegDepth DOUBLE, SampEndDepth DOUBLE, Depth TEXT);" & _
                    "INSERT INTO tData (SampleDate, SampleLocation, Parameter, TextResult, Medium, Units, CAS, Qualifier, DetectionLimit, Depth) VALUES " & _
                    "('2020-01-02 00:00:00', 'MW-1', 'Benzene', '12.5', 'Water', 'ug/L', '71-43-2', NULL, 1, '0-5')," & _
                    "('2020-01-02 00:00:00', 'MW-2', 'Benzene', '<1', 'Water', 'ug/L', '71-43-2', 'U', 1, '5 to 10 ft')," & _
                    "('2020-02-03 00:00:00', 'MW-2', 'Toluene', 'ND', 'Water', 'ug/L', '108-88-3', NULL, 2, '3')"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return strPath
    End Function

    ''' <summary>
    ''' Opens a new connection on each call. Tests also pass it setup scripts of several statements
    ''' and ignore the result, and SQLite COUNT comes back as a Long, hence 3L in the assertions.
    ''' </summary>
    Private Shared Function Scalar(ByVal strPath As String, ByVal strSQL As String) As Object
        Using cn As New SqliteConnection("Data Source=" & strPath)
            cn.Open()
            Using cmd As SqliteCommand = cn.CreateCommand()
                cmd.CommandText = strSQL
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ' What 005 frmDataMain does before it opens the report.
    Private Shared Sub SetUpAsEpiphiny(ByVal strDBPath As String)
        ' StartWatch comes first so the licence prompt and any message box are handled from the
        ' start.
        StartWatch()
        Dim objPV As New ValiTest.clsPublicVariables
        With objPV
            .SystemUserName = "tester"
            .UserSetProjectName = "Test"
            ' Every folder points at the dataset's folder, so logs and temporary files land beside
            ' the test database; the commit test later looks for the QAQC.log named here.
            .ApplicationPath = Path.GetDirectoryName(strDBPath)
            .MyDocumentFolder = Path.GetDirectoryName(strDBPath)
            .SystemTempFolder = Path.GetDirectoryName(strDBPath)
            .ProjectFixedWorkingPath = Path.GetDirectoryName(strDBPath)
            .OpenAsDll = True
            .OpenAsQA = True
            .SkipScanDB = False
            .OutsideCallerConfigurationTemplate = ""
            .LibraryParameterTemplatePath = ""
            .LibraryLocationTemplatePath = ""
            .WorkLogFolder = Path.GetDirectoryName(strDBPath)
            .OutsidePredefinedLogFilePath = Path.Combine(Path.GetDirectoryName(strDBPath), "QAQC.log")
        End With
    End Sub

    ' The report as 005 opens it on a table of the dataset.
    Private Shared Function ShowReport(ByVal strDBPath As String, ByVal strTable As String) As ValiTest.frmReport
        ' The report's constructor takes a form; a bare New Form serves here, where no host
        ' control is checked.
        Dim frm As New ValiTest.frmReport(New Form)
        frm.CurrentWorkingOnDatabasePath = strDBPath
        frm.InputDataTableName = strTable
        ' Initialisation comes before Show, and DoEvents lets Load finish before the caller reads
        ' any control.
        frm.OutSideCallToInitializeAll("")
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal strName As String) As T
        ' The search includes nested containers and takes the first match; a missing name throws
        ' on index 0, and a wrong T throws in the cast.
        Return CType(frm.Controls.Find(strName, True)(0), T)
    End Function

    ' The module globals of ValiTest are Friend.
    Private Shared Function GetGlobal(ByVal strName As String) As Object
        ' Module members are Shared, so the field is read with a null target.
        Return GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modSystem_ValiTest").GetField(strName).GetValue(Nothing)
    End Function
    Private Shared Sub SetGlobal(ByVal strName As String, ByVal objValue As Object)
        GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modSystem_ValiTest").GetField(strName).SetValue(Nothing, objValue)
    End Sub

    Private Shared Function CallPrivate(ByVal obj As Object, ByVal strMethod As String, ByVal ParamArray args() As Object) As Object
        ' Both public and non-public methods are searched, instance methods only. A name shared by
        ' overloads makes GetMethod throw AmbiguousMatchException, and a missing name gives
        ' Nothing.
        Return obj.GetType().GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(obj, args)
    End Function

    <Fact>
    Public Sub ReportLoadsTheDatasetAndCommitsTheQaOnClose()
        Dim strDB As String = NewDataset("Project")
        SetUpAsEpiphiny(strDB)
        Dim frmHost As New Form
        Dim txtTodo As New TextBox With {.Name = "txtDataMainTodo"}
        ' The host carries a text box named txtDataMainTodo, where the report leaves its note on
        ' commit.
        frmHost.Controls.Add(txtTodo)

        Dim frm As New ValiTest.frmReport(frmHost)
        frm.CurrentWorkingOnDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.KeeptDataExtraFields = False
        frm.OutSideCallToInitializeAll("")
        frm.Show()
        Application.DoEvents()

        ' The Parameter tab lists the parameters of the table.
        Dim lst As ListBox = Find(Of ListBox)(frm, "lstParameterFromDB")
        ' Benzene and Toluene.
        Assert.Equal(2, lst.Items.Count)

        ' Another tab loads when selected.
        Dim tab As TabControl = Find(Of TabControl)(frm, "TabControl1")
        tab.SelectedTab = Find(Of TabPage)(frm, "tabLocation")
        ' The Location tab fills on selection: MW-1 and MW-2.
        Assert.Equal(2, Find(Of ListBox)(frm, "lstLocationFromDB").Items.Count)

        ' The data checker lists the values of the field chosen.
        tab.SelectedTab = Find(Of TabPage)(frm, "tabDataChecker")
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, "cboSelectedFieldFromDB")
        cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = "Medium")
        ' All three rows hold Medium Water, so one value is listed.
        Assert.Equal(New Object() {"Water"}, Find(Of ListBox)(frm, "lstAllValuesFromDB").Items.Cast(Of Object).Select(Function(o) CObj(o.ToString)).ToArray())

        ' A change to the data makes the report commit and tells the host.
        SetGlobal("g_blnUserQAQC_RequiresRefresh", True)
        frm.Close()
        Assert.True(frm.UserFinalQaCommit)
        Assert.Contains("ValiTest QA/QC updated", txtTodo.Text)
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(strDB), "QAQC.log")))
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>Parameter tab: a parameter of the dataset is renamed in the table after the user confirms.</summary>
    <Fact>
    Public Sub ReportRenamesAParameterOfTheDataset()
        Dim strDB As String = NewDataset("Rename")
        SetUpAsEpiphiny(strDB)
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        Dim lst As ListBox = Find(Of ListBox)(frm, "lstParameterFromDB")
        ' The items are objects read late-bound through ParameterName; only ID 3 is Toluene.
        lst.SelectedIndex = lst.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ParameterName = "Toluene")
        Assert.Equal("Toluene", Find(Of Label)(frm, "lblSelectedParameterFrom").Text)
        Find(Of TextBox)(frm, "txtSelectedParameterTo").Text = "Methylbenzene"
        actOnForm = Function(f As Form)
                        If Not f.GetType().Name.Contains("MessageBox") OrElse Not f.Text.StartsWith("Confirm") Then Return False
                        ' Setting DialogResult on the modal box closes it with Yes.
                        f.DialogResult = DialogResult.Yes
                        Return True
                    End Function
        Find(Of Button)(frm, "btnRenameP").PerformClick()
        actOnForm = Nothing

        ' Only ID 3 held Toluene, so one row is renamed and none keeps the old name.
        Assert.Equal(1L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE Parameter = 'Methylbenzene'"))
        Assert.Equal(0L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE Parameter = 'Toluene'"))
        frm.Dispose()
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>Answers frmAskAboutField with the field strField, and the confirmation that follows with Yes.</summary>
    Private Shared Function PickField(ByVal strField As String) As Func(Of Form, Boolean)
        ' Captured by the closure, so the field dialog is answered once; a later tick that still
        ' sees it falls through to the other branches.
        Dim blnPicked As Boolean = False
        Return Function(f As Form)
                   If TypeOf f Is ValiTest.frmAskAboutField AndAlso f.Visible AndAlso Not blnPicked Then
                       Dim cbo As ComboBox = Find(Of ComboBox)(f, "cboFieldCollections")
                       cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = strField)
                       ' Clicked after this tick, as OK asks for confirmation in a message box.
                       f.BeginInvoke(New Action(AddressOf Find(Of Button)(f, "btnClose").PerformClick))
                       blnPicked = True
                   ElseIf f.GetType().Name.Contains("MessageBox") AndAlso f.Text = CStr(GetGlobal("EPI_ProductName_VT")) Then
                       f.DialogResult = DialogResult.Yes
                   Else
                       Return False
                   End If
                   Return True
               End Function
    End Function

    ''' <summary>Parameter tab: the CAS numbers are read from the CAS field the user picks, here one with a space in its name.</summary>
    <Fact>
    Public Sub ReportReadsTheCasFieldTheUserPicks()
        Dim strDB As String = NewDataset("Cas")
        ' The new column holds each CAS number with an X before it, so Benzene's 71-43-2 reads as
        ' X71-43-2 only when the picked field is used.
        Scalar(strDB, "ALTER TABLE tData ADD COLUMN ""CAS No"" TEXT; UPDATE tData SET ""CAS No"" = 'X' || CAS")
        SetUpAsEpiphiny(strDB)
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        actOnForm = PickField("CAS No")
        CallPrivate(frm, "cmnuResetField_CAS_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        Assert.Empty(lstMessages)
        Assert.Equal("X71-43-2", Find(Of ListBox)(frm, "lstParameterFromDB").Items.Cast(Of Object).First(Function(o) o.ParameterName = "Benzene").CasNum)
        frm.Dispose()
    End Sub

    ''' <summary>SampleDate tab, date only: deleting two dates leaves the timed record of the day before.</summary>
    <Fact>
    Public Sub ReportDeletesOnlyTheSelectedSampleDates()
        Dim strDB As String = NewDataset("Dates")
        ' Two MW-1 rows join the seed: one timed 2020-02-02 09:30 and one on 2020-03-04. Shown as
        ' dates, the list holds 2020-01-02, 2020-02-02, 2020-02-03 and 2020-03-04. Items 2 and 3
        ' remove ID 3 and the new 2020-03-04 row, and the timed record stays.
        Scalar(strDB, "INSERT INTO tData (SampleDate, SampleLocation, Parameter) VALUES ('2020-02-02 09:30:00', 'MW-1', 'Benzene'), ('2020-03-04 00:00:00', 'MW-1', 'Benzene')")
        SetUpAsEpiphiny(strDB)
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        Find(Of TabControl)(frm, "TabControl1").SelectedTab = Find(Of TabPage)(frm, "tabDate")
        ' With the ask box off, the delete runs without a confirmation.
        Find(Of CheckBox)(frm, "chkAsk").Checked = False
        Find(Of RadioButton)(frm, "optShowDateOnly").Checked = True
        Dim lst As ListBox = Find(Of ListBox)(frm, "lstSampleDateFromDB")
        Assert.Equal(4, lst.Items.Count)
        lst.SetSelected(2, True)
        lst.SetSelected(3, True)
        CallPrivate(frm, "cmnuDeleteSampleDateFromDB_Click", Nothing, EventArgs.Empty)
        ' group_concat over the rows sorted by date and location gives one string to compare.
        Assert.Equal("2020-01-02 00:00:00|MW-1,2020-01-02 00:00:00|MW-2,2020-02-02 09:30:00|MW-1", Convert.ToString(Scalar(strDB, "SELECT group_concat(SampleDate || '|' || SampleLocation) FROM (SELECT * FROM tData ORDER BY SampleDate, SampleLocation)")))
        frm.Dispose()
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>Reassigning a logic field: the dialog starts on the field that logic field reads now.</summary>
    <Fact>
    Public Sub ReportOffersTheFieldInUseWhenALogicFieldIsReassigned()
        Dim strDB As String = NewDataset("Fields")
        SetUpAsEpiphiny(strDB)
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        Dim strOffered As String = Nothing
        actOnForm = Function(f As Form)
                        ' strOffered is filled once per case; the dialog is then cancelled, so
                        ' nothing is reassigned.
                        If Not TypeOf f Is ValiTest.frmAskAboutField OrElse Not f.Visible OrElse strOffered IsNot Nothing Then Return False
                        strOffered = Convert.ToString(Find(Of ComboBox)(f, "cboFieldCollections").SelectedItem)
                        f.BeginInvoke(New Action(AddressOf Find(Of Button)(f, "btnCancel").PerformClick))
                        Return True
                    End Function
        ' Each pair is the menu's name part and the field it should offer; the Unit menu offers
        ' the Units field.
        For Each astrCase As String() In {({"SampleLocation", "SampleLocation"}), ({"Parameter", "Parameter"}), ({"CAS", "CAS"}), ({"Unit", "Units"}), ({"Medium", "Medium"})}
            strOffered = Nothing
            CallPrivate(frm, "cmnuResetField_" & astrCase(0) & "_Click", Nothing, EventArgs.Empty)
            Assert.Equal(astrCase(1), strOffered)
        Next
        actOnForm = Nothing
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>SampleDate tab: only the selected dates are cut to the day, in a date field the user picked whose name holds a space.</summary>
    <Fact>
    Public Sub ReportCutsTheSelectedDatesOfThePickedFieldToTheDay()
        Dim strDB As String = NewDataset("DateField")
        ' Adds a fourth row on 2020-03-04, then a "Sample Day" column that copies SampleDate with
        ' 09:30:00 in place of the midnight time, so every value of that field carries a time.
        Scalar(strDB, "INSERT INTO tData (SampleDate, SampleLocation, Parameter) VALUES ('2020-03-04 00:00:00', 'MW-1', 'Benzene'); ALTER TABLE tData ADD COLUMN ""Sample Day"" DATETIME; UPDATE tData SET ""Sample Day"" = replace(SampleDate, '00:00:00', '09:30:00')")
        SetUpAsEpiphiny(strDB)
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        actOnForm = PickField("Sample Day")
        CallPrivate(frm, "cmnuResetField_SampleDate_Click", Nothing, EventArgs.Empty)
        Dim lst As ListBox = Find(Of ListBox)(frm, "lstSampleDateFromDB")
        ' Three distinct days: 2020-01-02 (IDs 1 and 2), 2020-02-03 and 2020-03-04. Items 0 and 1
        ' select the first two and leave ID 4 out.
        Assert.Equal(3, lst.Items.Count)
        lst.SetSelected(0, True)
        lst.SetSelected(1, True)
        ' No: not the whole column, only the dates selected.
        actOnForm = Function(f As Form)
                        If Not f.GetType().Name.Contains("MessageBox") OrElse f.Text <> CStr(GetGlobal("EPI_ProductName_VT")) Then Return False
                        f.DialogResult = DialogResult.No
                        Return True
                    End Function
        CallPrivate(frm, "cmnuDowngrageToDate_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        Assert.Empty(lstMessages)
        ' IDs 1 to 3 come back cut to the day in slash form, while ID 4, not selected, keeps its
        ' time.
        Assert.Equal("2020/01/02,2020/01/02,2020/02/03,2020-03-04 09:30:00", Convert.ToString(Scalar(strDB, "SELECT group_concat(""Sample Day"") FROM (SELECT * FROM tData ORDER BY ID)")))
        frm.Dispose()
    End Sub

    ''' <summary>The check that every library file under the folder can be read.</summary>
    <Fact>
    Public Sub TempLibraryFilesCheckPassesWhenEveryFileReads()
        StartWatch()
        Dim strRoot As String = Path.Combine(Path.GetTempPath(), "vt_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(strRoot, "lib"))
        File.WriteAllText(Path.Combine(strRoot, "a.jar"), "a")
        ' One file at the root and one in a subfolder; both are listed, so the search goes into
        ' subfolders.
        File.WriteAllText(Path.Combine(strRoot, "lib", "b.jar"), "b")
        Dim frm As New ValiTest.frmTempLibraryFilesChecking
        frm.UserDefinedRootFolder = strRoot
        frm.UserDefinedFileType = "*.jar"
        frm.Show()
        Application.DoEvents()
        Assert.Equal(2, Find(Of ListBox)(frm, "lstAllFiles").Items.Count)
        CallPrivate(frm, "lnkTest_LinkClicked", Nothing, Nothing)
        Assert.True(frm.UserPassChecking)
        Assert.Equal("PASS", Find(Of Label)(frm, "lblResult").Text)
        frm.Dispose()
        Assert.Empty(lstMessages)
    End Sub

    <Fact>
    Public Sub QuickFixSetsResultsFromTextResult()
        Dim strDB As String = NewDataset("QuickFix")
        SetUpAsEpiphiny(strDB)
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        Dim frm As New ValiTest.frmShowTableQC_3
        frm.CurrentDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.SQL_StatementSelectPhase = "SELECT * FROM [tData] "
        ' Every seeded row has a TextResult, so all three are selected.
        frm.SQL_StatementWherePhase = "WHERE Not([tData].[TextResult] is Null) "
        frm.QuickFixLevelIndex = 2
        frm.DefaultGraphicResultValue = "0.001"
        frm.DefaultNonDectedSymbolUsedInTextResult = "ND"
        frm.DefaultNonDectedSymbolUsedInQualifier = "U"
        frm.DefaultDetectionLimit = "DetectionLimit"
        frm.Show()
        Application.DoEvents()

        ' RunQuickFix returns 3 for the three selected rows.
        Assert.Equal(3, frm.RunQuickFix())
        Dim dt As DataTable = CType(Find(Of DataGridView)(frm, "DataGridView1").DataSource, DataView).Table
        ' '12.5' becomes both results as read.
        Assert.Equal(12.5, CDbl(dt.Rows(0)("NumericResult")))
        Assert.Equal(12.5, CDbl(dt.Rows(0)("GraphicResult")))
        Assert.Equal(1.0, CDbl(dt.Rows(1)("NumericResult")))       ' "<1"
        ' The graphic result of the '<1' row is DefaultGraphicResultValue, not the number parsed
        ' from the text.
        Assert.Equal(0.001, CDbl(dt.Rows(1)("GraphicResult")))
        Assert.Equal(2.0, CDbl(dt.Rows(2)("NumericResult")))       ' "ND": the detection limit
        ' The 'ND' row takes its qualifier from DefaultNonDectedSymbolUsedInQualifier.
        Assert.Equal("U", dt.Rows(2)("Qualifier").ToString)
        frm.Dispose()
        Assert.Empty(lstMessages)
    End Sub

    <Fact>
    Public Sub DepthIsReadFromTheSelectedField()
        Dim strDB As String = NewDataset("Depth")
        SetUpAsEpiphiny(strDB)
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        Dim objDataset As New EltaTix.clsEpiphinyDataset
        ' Index 0 is the one these tests use for a dataset held in an Access file.
        objDataset.ConnectionTypeIndex = 0
        objDataset.EpiAccessDatabase.ConnectionFilePath = strDB
        Dim frm As New ValiTest.frmShowTableDepth
        frm.SelectedDataset = objDataset
        frm.CurrentDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.SelectedField = "Depth"
        frm.Show()
        Application.DoEvents()
        CallPrivate(frm, "btnOK_Click", Nothing, EventArgs.Empty)

        Assert.True(frm.UpdatedChanges)
        ' '5 to 10 ft' splits into 5 and 10, and the single '3' of ID 3 becomes the end depth 3.
        Assert.Equal(5.0, CDbl(Scalar(strDB, "SELECT SampBegDepth FROM tData WHERE ID = 2")))
        Assert.Equal(10.0, CDbl(Scalar(strDB, "SELECT SampEndDepth FROM tData WHERE ID = 2")))
        Assert.Equal(3.0, CDbl(Scalar(strDB, "SELECT SampEndDepth FROM tData WHERE ID = 3")))
        Assert.Empty(lstMessages)
    End Sub

    <Fact>
    Public Sub GeneralReportSelectsRecordsAlreadyInTheTargetDatabase()
        Dim strNew As String = NewDataset("NewLoc")
        Dim strOld As String = NewDataset("OldLoc")
        ' The target keeps IDs 1 and 2 only, so two of the new table's three rows are already
        ' there.
        Scalar(strOld, "DELETE FROM tData WHERE ID = 3")
        SetUpAsEpiphiny(strNew)
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        ' Slot 5 of the ini originals holds the target database the report compares against.
        CType(GetGlobal("g_strINIOriginals"), String())(5) = strOld

        Dim frm As New ValiTest.frmReport_General
        frm.ReportTypeIndex = 3
        frm.CurrentWorkingOnDatabasePath = strNew
        frm.InputDataTableName = "tData"
        frm.FieldAsPrimaryKey = "ID"
        frm.Show()
        Application.DoEvents()

        Dim grdNew As DataGridView = Find(Of DataGridView)(frm, "DataGridView1")
        Assert.Equal(3, grdNew.Rows.Count)
        ' Rows matched by ID are preselected in both grids.
        Assert.Equal(2, grdNew.SelectedRows.Count)      ' IDs 1 and 2 are in both
        Assert.Equal(2, Find(Of DataGridView)(frm, "DataGridView2").SelectedRows.Count)

        ' The locations of the table make a location group.
        Assert.True(CBool(CallPrivate(frm, "RefreshDataGridLocationGroup", "SampleLocation", "", "", "", "")))
        Assert.Equal(2, Find(Of DataGridView)(frm, "DataGridView_Location").Rows.Count)
        frm.Dispose()
        Assert.Empty(lstMessages)
    End Sub

    <Fact>
    Public Sub CrossTabRangeSetupReadsBackWhatWasSaved()
        StartWatch()
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        Dim frm As New ValiTest.frmActionCrossTabRange
        Find(Of ListBox)(frm, "lstRow").Items.AddRange(New Object() {"Location", "SampleDate"})
        Find(Of ListBox)(frm, "lstColumn").Items.Add("Parameter")
        Find(Of TextBox)(frm, "txt10Units").Text = "mg/L"
        ' ScanSetup stores the list and text box contents, and ApplySetup restores them after the
        ' controls are cleared, so the round trip must give back the same values.
        CallPrivate(frm, "ScanSetup")

        Find(Of ListBox)(frm, "lstRow").Items.Clear()
        Find(Of ListBox)(frm, "lstColumn").Items.Clear()
        Find(Of TextBox)(frm, "txt10Units").Text = ""
        CallPrivate(frm, "ApplySetup")

        Assert.Equal(New Object() {"Location", "SampleDate"}, Find(Of ListBox)(frm, "lstRow").Items.Cast(Of Object).ToArray())
        Assert.Equal("Parameter", Find(Of ListBox)(frm, "lstColumn").Items(0).ToString)
        Assert.Equal("mg/L", Find(Of TextBox)(frm, "txt10Units").Text)
        frm.Dispose()
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>The unit conversion of NumericResult from ug/L to mg/L on tData of strDB, whose row 1 holds 12.5.</summary>
    Private Shared Function ShowUnitConversion(ByVal strDB As String) As ValiTest.frmShowTableUnit
        ' Row 1 gets NumericResult 12.5, the value the conversions work on.
        Scalar(strDB, "UPDATE tData SET NumericResult = 12.5 WHERE ID = 1")
        SetUpAsEpiphiny(strDB)
        Dim objDataset As New EltaTix.clsEpiphinyDataset
        objDataset.ConnectionTypeIndex = 0
        objDataset.EpiAccessDatabase.ConnectionFilePath = strDB
        Dim frm As New ValiTest.frmShowTableUnit
        frm.SelectedDataset = objDataset
        frm.CurrentDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.aFiledNamesListFromDB = New ArrayList
        ' One numeric field to convert, NumericResult, named in both FieldName and
        ' FieldValidValue.
        frm.aSelectedNumericFileds = New ArrayList From {New EltaTix.clsValidValueList With {.FieldName = "NumericResult", .FieldValidValue = "NumericResult"}}
        frm.SelectUnitFieldName = "Units"
        frm.UnitFrom = "ug/L"
        frm.UnitTo = "mg/L"
        frm.DefaultGraphicResultValue = "0.001"
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    <Fact>
    Public Sub UnitConversionAppliesTheUserFormula()
        Dim strDB As String = NewDataset("Units")
        Dim frm As ValiTest.frmShowTableUnit = ShowUnitConversion(strDB)
        ' [X] stands for the field's value: 12.5 / 1000 = 0.0125.
        Find(Of TextBox)(frm, "txtUnitUserFormula").Text = "[X] / 1000"
        CallPrivate(frm, "btnConvert_Click", Nothing, EventArgs.Empty)

        ' dstShowResult is a private field read by reflection, and its CurrentTable holds the
        ' converted rows.
        Dim ds As DataSet = CType(frm.GetType().GetField("dstShowResult", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), DataSet)
        Dim dr As DataRow = ds.Tables("CurrentTable").Select("ID = 1")(0)
        ' Compared to six decimal places.
        Assert.Equal(0.0125, CDbl(dr("NumericResult")), 6)
        Assert.Equal("mg/L", dr("Units").ToString)
        Assert.True(frm.UpdatedChanges)
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>A formula naming a column the table lacks fails its query; the grid and the query stay as they were, so the next formula converts.</summary>
    <Fact>
    Public Sub UnitConversionWithAMissingColumnKeepsTheGrid()
        Dim strDB As String = NewDataset("Units")
        Dim frm As ValiTest.frmShowTableUnit = ShowUnitConversion(strDB)
        Find(Of TextBox)(frm, "txtUnitUserFormula").Text = "[X] * [NoSuchFactor]"
        CallPrivate(frm, "btnConvert_Click", Nothing, EventArgs.Empty)
        ' NoSuchFactor is no column of tData, so the query fails and one message box is recorded.
        Assert.Single(lstMessages)                                  ' the failed query
        Find(Of TextBox)(frm, "txtUnitUserFormula").Text = "[X] / 1000"
        CallPrivate(frm, "btnConvert_Click", Nothing, EventArgs.Empty)

        Dim ds As DataSet = CType(frm.GetType().GetField("dstShowResult", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), DataSet)
        Assert.Equal(0.0125, CDbl(ds.Tables("CurrentTable").Select("ID = 1")(0)("NumericResult")), 6)
        ' The second conversion adds no message, and ID 1 converts from 12.5, so the failed
        ' formula left nothing behind.
        Assert.Single(lstMessages)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ConditionSqlIsSpelledPerDatabase()
        StartWatch()
        Dim objField As New EltaTix.clsValidValueList With {.FieldValidValue = "SampleLocation", .FieldDataFormat = "System.String"}
        Dim strSQL As String = ""
        Assert.True(New ValiTest.clsValiTestActions().ValiTest_GetSQL_InConditionPhase(objField, "O'Hare", strSQL, 0))
        ' Field names are bracketed and a single quote is doubled: O'Hare becomes 'O''Hare'.
        Assert.Equal("[SampleLocation] ='O''Hare'", strSQL)
        objField.FieldDataFormat = "System.DateTime"
        ' An empty value yields IS NULL for the DateTime field.
        Assert.True(New ValiTest.clsValiTestActions().ValiTest_GetSQL_InConditionPhase(objField, "", strSQL, 0))
        Assert.Equal("[SampleLocation] IS NULL", strSQL)
        Assert.Empty(lstMessages)
    End Sub

    ''' <summary>The depth options copy tSampleCollection from an EPIPHINY dataset into the working
    ''' database (the shipped template) and fill the imported rows from it.</summary>
    <Fact>
    Public Sub DepthOptionsFillTheImportFromTheDatasetsSampleCollection()
        Dim strSource As String = NewDataset("Site")
        Dim strDB As String = Path.Combine(Path.GetDirectoryName(strSource), "Work.mdb")
        Dim strBin As String = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)
        File.Copy(Path.Combine(strBin, "Templates", "template.mdb"), strDB)
        ' The source is overwritten with the Demo.mdb template, so it holds tSampleCollection; the
        ' working file is a copy of template.mdb.
        File.Copy(Path.Combine(strBin, "Templates", "Demo.mdb"), strSource, True)
        ' Sample S-1 at MW-9, layer 2 to 4, by JD.
        Scalar(strSource, "INSERT INTO tSampleCollection (SampleId, SiteID, LayerTop, LayerBottom, Workby, ""Date"") VALUES ('S-1', 'MW-9', 2, 4, 'JD', '2020-03-04 00:00:00')")
        Scalar(strDB, "CREATE TABLE tImport (ID INTEGER PRIMARY KEY, FieldSampleID TEXT, SampBegDepth DOUBLE, SampEndDepth DOUBLE, SampleLocation TEXT, SampledBy TEXT, SampleDate DATETIME); INSERT INTO tImport (FieldSampleID) VALUES ('S-1')")
        SetUpAsEpiphiny(strDB)
        Dim frm As New ValiTest.frmLocationMoreOptions With {.InputDataTableName = "tImport", .CurrentWorkingOnDatabasePath = strDB}
        ' A False result shows the closed messages as the failure text.
        Assert.True(CBool(CallPrivate(frm, "ReadDepthInfoFromSampleCollection", strSource, "")), String.Join(" | ", lstMessages))
        ' The tImport row with FieldSampleID S-1 is filled from that sample; SQLite writes the
        ' real depths as 2.0 and 4.0 when concatenated.
        Assert.Equal("MW-9 2.0 4.0 JD", CStr(Scalar(strDB, "SELECT SampleLocation || ' ' || SampBegDepth || ' ' || SampEndDepth || ' ' || SampledBy FROM tImport")))
    End Sub

    ''' <summary>The tData of the shipped template (as the imports make it) beside strOther, holding the rows of strOther's tData with NumericResult 12.5.</summary>
    Private Shared Function NewCalculationDatabase(ByVal strOther As String) As String
        Dim strDB As String = Path.Combine(Path.GetDirectoryName(strOther), "Calc.mdb")
        File.Copy(Path.Combine(Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath), "Templates", "template.mdb"), strDB)
        ' ATTACH opens strOther inside the same connection, so its rows copy across in one
        ' statement with their IDs kept and NumericResult set to 12.5.
        Scalar(strDB, "ATTACH '" & strOther & "' AS o; INSERT INTO tData (ID, SampleDate, SampleLocation, Parameter, TextResult, NumericResult) SELECT ID, SampleDate, SampleLocation, Parameter, TextResult, 12.5 FROM o.tData")
        Return strDB
    End Function

    ''' <summary>
    ''' Make new parameter on the tData of the shipped template (as the imports make it): the
    ''' results are joined by location to a table of another Access file and the formula is
    ''' evaluated on each row.
    ''' </summary>
    <Fact>
    Public Sub CalculateMakesANewParameterFromAJoinedTable()
        Dim strOther As String = NewDataset("Factors")
        Dim strDB As String = NewCalculationDatabase(strOther)
        ' MW-1 has factor 2 and MW-2 has factor 4. With 12.5 in every row, ID 1 at MW-1 gives 25
        ' and ID 3 at MW-2 gives 50.
        Scalar(strOther, "CREATE TABLE tFactor (ID INTEGER PRIMARY KEY, Location TEXT, Factor DOUBLE); INSERT INTO tFactor (Location, Factor) VALUES ('MW-1', 2), ('MW-2', 4)")
        SetUpAsEpiphiny(strDB)
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        Dim objDataset As New EltaTix.clsEpiphinyDataset
        objDataset.ConnectionTypeIndex = 0
        objDataset.EpiAccessDatabase.ConnectionFilePath = strDB
        Dim aFields As New ArrayList
        ' The field list comes from modAction's shared method, called through reflection, and is
        ' filled into aFields.
        GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modAction").GetMethod("GetFieldsNameFromDatabaseAndMakeVVLArray").Invoke(Nothing, New Object() {objDataset, "tData", aFields, True})

        Dim frm As New ValiTest.frmShowTableCalculate
        frm.CurrentDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.aFiledNamesListFromDB = aFields
        PickOtherTable(frm, strOther, "tFactor")                    ' joined on Location, Factor to calculate with
        Dim lstSource As ListBox = Find(Of ListBox)(frm, "lstSourceFields")
        lstSource.SelectedIndex = lstSource.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = "SampleLocation")
        ' SampleLocation is the field of tData matched in the join.
        Find(Of Button)(frm, "btnJoinSource").PerformClick()
        Find(Of TextBox)(frm, "txtNewFieldName").Text = "Benzene adjusted"
        Find(Of TextBox)(frm, "txtFormular").Text = "[X] * [Factor]"
        ' The created parameter replaces NumericResult and takes the new field name as its
        ' Parameter.
        Find(Of Button)(frm, "btnCreate").PerformClick()

        Dim ds As DataSet = CType(frm.GetType().GetField("dstShowResult", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), DataSet)
        Assert.Equal(25.0, CDbl(ds.Tables("CurrentTable").Select("ID = 1")(0)("NumericResult")))
        Assert.Equal(50.0, CDbl(ds.Tables("CurrentTable").Select("ID = 3")(0)("NumericResult")))
        Assert.Equal("Benzene adjusted", ds.Tables("CurrentTable").Select("ID = 3")(0)("Parameter").ToString)
        Assert.True(frm.UpdatedChanges)
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Make new parameter with two calculation fields, one name inside the other (Fac, Factor):
    ''' the rows of the location with no joined values are flagged, and the save on close stores
    ''' the flags with the new values.
    ''' </summary>
    <Fact>
    Public Sub CalculateSavesTheFlagsOfTheRowsItCouldNotCompute()
        Dim strOther As String = NewDataset("Factors")
        Dim strDB As String = NewCalculationDatabase(strOther)
        ' Only MW-1 has a factor row (Fac 3, Factor 2). ID 1 must give 12.5 × 2 = 25, not a value
        ' built from Fac, while IDs 2 and 3 at MW-2 have nothing to join.
        Scalar(strOther, "CREATE TABLE tFactor (ID INTEGER PRIMARY KEY, Location TEXT, Fac DOUBLE, Factor DOUBLE); INSERT INTO tFactor (Location, Fac, Factor) VALUES ('MW-1', 3, 2)")
        SetUpAsEpiphiny(strDB)
        Dim objPV As New ValiTest.clsPublicVariables With {.ApplicationPath = Path.GetDirectoryName(New Uri(GetType(ValiTest.frmReport).Assembly.CodeBase).LocalPath)}
        Call New ValiTest.clsValiTestActions().OutSideCallToInitializeAll("")
        Dim frm As New ValiTest.frmShowTableCalculate
        frm.CurrentDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.aFiledNamesListFromDB = FieldsOf(strDB)
        PickOtherTable(frm, strOther, "tFactor")                    ' joined on Location, Fac to calculate with
        ' Index 3 picks Factor, the fourth column of tFactor.
        Find(Of ListBox)(frm, "lstAllFieldsFromOtherTable").SelectedIndex = 3
        Find(Of Button)(frm, "btnAddCal").PerformClick()            ' and Factor
        Dim lstSource As ListBox = Find(Of ListBox)(frm, "lstSourceFields")
        lstSource.SelectedIndex = lstSource.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = "SampleLocation")
        Find(Of Button)(frm, "btnJoinSource").PerformClick()
        Find(Of TextBox)(frm, "txtNewFieldName").Text = "Benzene adjusted"
        Find(Of TextBox)(frm, "txtFormular").Text = "[X] * [Factor]"
        Find(Of Button)(frm, "btnCreate").PerformClick()
        AnswerYes(CStr(GetGlobal("EPI_ProductName_VT")))
        ' Closing saves the new values and flags to the database, where the queries below read
        ' them back.
        frm.Close()
        actOnForm = Nothing

        Assert.Empty(lstMessages)
        Assert.Equal(25.0, CDbl(Scalar(strDB, "SELECT NumericResult FROM tData WHERE ID = 1")))
        ' group_concat joins the QAFlag of IDs 1, 2 and 3 with '|': ID 1 has none, giving an empty
        ' first part, and then come the two flags.
        Assert.Equal("|vtSysError0|vtSysError0", Scalar(strDB, "SELECT group_concat(IFNULL(QAFlag, ''), '|') FROM (SELECT QAFlag FROM tData ORDER BY ID)"))
        frm.Dispose()
    End Sub

    ' About shows the licence and installation ID. This machine holds no registration, so the
    ' activation check fails: About says so, and Activate neither opens EltaTix's activation
    ' dialog nor activates.
    <Fact>
    Public Sub AboutKeepsActivationRefusedWithoutRegistration()
        StartWatch()
        Dim blnAsked As Boolean
        actOnForm = Function(f As Form)
                        ' Any frmOpenEAC that appears is recorded and closed, so the assertions
                        ' can show that Activate never opened it.
                        If Not TypeOf f Is EltaTix.frmOpenEAC Then Return False
                        blnAsked = True
                        f.Close()
                        Return True
                    End Function
        Dim frm As New ValiTest.frmAboutValiTest
        frm.Show()
        Application.DoEvents()
        Assert.Equal("Current status: Not activated yet with ERROR ", Find(Of Label)(frm, "lblMain").Text)
        Assert.StartsWith("Installation ID: ", Find(Of Label)(frm, "lblInstallationCode").Text)
        Find(Of Button)(frm, "btnActivate").PerformClick()

        Assert.False(blnAsked)
        Assert.False(CType(GetGlobal("g_MySimpleReg"), EltaTix.clsObviroSimpleReg).Actived)
        ' Only the licence class's own warning that the registration is missing.
        Assert.NotEmpty(lstMessages)
        Assert.All(lstMessages, Sub(m) Assert.Contains("ReadCriticalRegs", m))
        frm.Dispose()
    End Sub

    ' Closing a shown table first ends the pending edits. An edit that cannot be ended (here a
    ' required cell left empty) still counts as a change, so the caller asks whether to save.
    <Fact>
    Public Sub ClosingScanCountsAnEditThatCannotBeEnded()
        StartWatch()
        Dim dtb As New DataTable("CurrentTable")
        ' The column refuses nulls, and the accepted row is put into edit with a null cell, so
        ' ending that edit fails.
        dtb.Columns.Add("Parameter").AllowDBNull = False
        dtb.Rows.Add("Benzene")
        dtb.AcceptChanges()
        dtb.Rows(0).BeginEdit()
        dtb.Rows(0)("Parameter") = DBNull.Value
        ' The third argument comes back through the array: Invoke writes ByRef results into it,
        ' which is how the changed flag is read.
        Dim aobjArgs As Object() = {New DataGridView, dtb, False}
        Assert.True(CBool(GetType(ValiTest.frmReport).Assembly.GetType("ValiTest.modAction").GetMethod("FinalScanDatagrid").Invoke(Nothing, aobjArgs)))
        Assert.True(CBool(aobjArgs(2)))
        ' One message box, for the failure to end the edit.
        Assert.Single(lstMessages)
    End Sub

End Class

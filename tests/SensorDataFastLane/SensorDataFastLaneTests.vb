Imports System.IO
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test per job of Sensor Data Fast Lane (008), through the library's own forms as the program
''' joins them. The target GEMS database and the source dataset are "Access files" the tests make
''' (SQLite files read by the OleDb stand-in); modal windows are answered by a timer.
''' </summary>
Public Class SensorDataFastLaneTests

    ''' <summary>
    ''' Parameter name of the groundwater elevation readings; MakeGemsDatabase and AddReadings write
    ''' it, and the tData count queries filter on it.
    ''' </summary>
    Private Const GWE As String = "Groundwater Elevation"
    ''' <summary>
    ''' Parameter of the source readings in the Access-file routes; their six readings (10 up to
    ''' 11.25) come back into tData under the GWE parameter.
    ''' </summary>
    Private Const FAS As String = "Feet Above Sensor"

    ''' <summary>frmMain_TDFL as frmImportMain opens it: New, AiFolder, Show (the INI must exist first).</summary>
    Private Function OpenMainWindow(ByVal strTargetDb As String, ByVal strWork As String) As SensorDataFastLane.frmMain_TDFL
        ' The INI is written before the form is built, as the summary requires; a window built
        ' first would start from whatever INI the previous test left.
        WriteProgramIni(strTargetDb, strWork)
        Dim frm As New SensorDataFastLane.frmMain_TDFL
        ' A fresh clsAiFolder gives the window default folder state;
        ' AddFilesStartsInTheFolderEpiphinyHandsOn copies in a configured one instead.
        frm.AiFolder.CopyAllFrom(New EltaTix.clsAiFolder)
        frm.Show()
        ' DoEvents lets the handlers queued by Show run, so txtDB and lstFiles are filled before
        ' the caller reads them.
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Answers message boxes with Yes/OK, lets frmSetup go on, and runs check on frmShowTable.</summary>
    Private Function Driver(ByVal messages As List(Of String), ByVal check As Action(Of SensorDataFastLane.frmShowTable), Optional ByVal other As Action(Of Form) = Nothing) As Action(Of Form)
        ' The returned handler is handed to WithModalDriver; each branch closes or advances the
        ' window so that the code that opened it can return.
        Return Sub(f As Form)
                   If IsMessageBox(f) Then
                       messages.Add(MessageText(f))
                       ' Yes is set on every message box, so a Yes/No question always takes the
                       ' Yes branch and an OK box simply closes.
                       f.DialogResult = DialogResult.Yes
                   ElseIf TypeOf f Is SensorDataFastLane.frmSetup Then
                       ' Next is pressed without editing, so the setup grid goes on with whatever
                       ' the caller put there beforehand.
                       CallPrivate(f, "btnNext_Click", f, EventArgs.Empty)
                   ElseIf TypeOf f Is SensorDataFastLane.frmShowTable Then
                       ' check is called only when a frmShowTable comes up; callers that expect
                       ' none pass Nothing.
                       check(CType(f, SensorDataFastLane.frmShowTable))
                   ElseIf other IsNot Nothing Then
                       ' Any other window, such as a file dialog or an input form, goes to the
                       ' test's own handler, or is left alone when there is none.
                       other(f)
                   End If
               End Sub
    End Function

    <Fact>
    Public Sub SystemSetupOkWritesTheIniTheStartReads()
        Dim strWork As String = NewWorkFolder("setup")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 3, 800)
        Directory.CreateDirectory(strWork & "/temp")
        WriteProgramIni(strDb, strWork)
        Using frm As New SensorDataFastLane.frmSystemSetup_TDFL
            frm.Show()
            Application.DoEvents()
            GetControl(Of TextBox)(frm, "txtGWEInput").Text = "GWE (ft)"
            GetControl(Of Label)(frm, "lblTempFolder").Text = strWork & "/temp"
            CallPrivate(frm, "btnOK_Click", frm, EventArgs.Empty)
            Assert.True(frm.UserSavedUpdates)
        End Using
        ' The globals are blanked first, so the asserts that follow can only pass if
        ' ReadAndFillSystemINI reads the values back from the INI that btnOK_Click wrote.
        SetGlobal("g_strFieldNameGWE", "")
        SetGlobal("g_strDefaultTempFolder", "")
        CallModule("ReadAndFillSystemINI", Path.Combine(ProgramFolder(), "SensorDataFastLane.ini"), False, "")
        Assert.Equal("GWE (ft)", GetGlobal("g_strFieldNameGWE"))
        Assert.Equal(strWork & "/temp", GetGlobal("g_strDefaultTempFolder"))
        ' The database path was never typed in the setup window; it survives because btnOK_Click
        ' keeps the path that WriteProgramIni put there.
        Assert.Equal(strDb, GetGlobal("g_strDefaultDatabasePath"))
        ' The INI in the program folder is shared by every test, which is why the assembly
        ' attribute runs tests one at a time; the standard GWE field name and a fresh INI are put
        ' back for the tests that follow.
        SetGlobal("g_strFieldNameGWE", GWE)
        WriteProgramIni(strDb, strWork)
    End Sub

    <Fact>
    Public Sub SystemSetupEmptiesTheTempFolder()
        Dim strWork As String = NewWorkFolder("temp")
        File.WriteAllText(Path.Combine(strWork, "a.tmp"), "x")
        File.WriteAllText(Path.Combine(strWork, "b.tmp"), "y")
        ' CleanTempDirectory takes its folder from this global, so the form is never shown and two
        ' stray files stand in the folder to be emptied.
        SetGlobal("g_strDefaultTempFolder", strWork)
        Using frm As New SensorDataFastLane.frmSystemSetup_TDFL
            Assert.True(frm.CleanTempDirectory())
        End Using
        Assert.Empty(Directory.GetFiles(strWork))
    End Sub

    <Fact>
    Public Sub FileListTakesDroppedFilesOfOneTypeAndRemovesThem()
        Dim strWork As String = NewWorkFolder("list")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 3, 800)
        ' Two .csv files of the same type and one .txt are dropped together.
        Dim a As String = Path.Combine(strWork, "MW-1.csv"), b As String = Path.Combine(strWork, "MW-2.csv"), c As String = Path.Combine(strWork, "notes.txt")
        For Each p As String In New String() {a, b, c}
            File.WriteAllText(p, "Date,Time,Value")
        Next
        Dim messages As New List(Of String)
        Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
            Assert.Equal(strDb, GetControl(Of TextBox)(frm, "txtDB").Text)
            Dim lst As ListBox = GetControl(Of ListBox)(frm, "lstFiles")
            WithModalDriver(Driver(messages, Nothing),
                Sub()
                    ' A FileDrop DataObject carries the paths the way a drag from Explorer does.
                    Dim data As New DataObject(DataFormats.FileDrop, New String() {a, b, c})
                    CallPrivate(frm, "lstFiles_DragDrop", lst, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                End Sub)
            ' Three entries after a drop of three files, with notes.txt reported as unknown, means
            ' one entry was already in the list; the check on index 1 below only holds that way,
            ' since removing index 1 takes out a and moves b up.
            Assert.Equal(3, lst.Items.Count)
            Assert.Contains(messages, Function(m) m.Contains("Unknown file format"))
            lst.SelectedIndex = 1
            CallPrivate(frm, "cmnuRemoveFromList_Click", frm, EventArgs.Empty)
            Assert.Equal(2, lst.Items.Count)
            Assert.Equal(b, lst.Items(1).ToString())
        End Using
    End Sub

    ''' <summary>Runs route 1 (no files listed) and hands the frmShowTable it opens to body, with the graph tab shown.</summary>
    Private Sub RunOnTarget(ByVal strDb As String, ByVal strWork As String, ByVal messages As List(Of String), ByVal body As Action(Of SensorDataFastLane.frmShowTable), Optional ByVal other As Action(Of Form) = Nothing)
        Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
            WithModalDriver(Driver(messages,
                Sub(st As SensorDataFastLane.frmShowTable)
                    ' The graph tab is selected before body runs, so body reads the chart as the
                    ' user would see it.
                    GetControl(Of TabControl)(st, "TabControl1").SelectedIndex = 1
                    body(st)
                    ' Closing the table ends the modal window, which lets the btnOK_Click run
                    ' below return.
                    CallPrivate(st, "btnClose_Click", st, EventArgs.Empty)
                End Sub, other),
                Sub() CallPrivate(frm, "btnOK_Click", frm, EventArgs.Empty))
        End Using
    End Sub

    <Fact>
    Public Sub RunWithNoFilesShowsTheTargetGweOnTheChartWithItsMenu()
        Dim strWork As String = NewWorkFolder("route1")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        ' Twelve GWE readings start at 800 and rise 0.25 each (point n = 800 + 0.25n), as the
        ' expected values below work out.
        MakeGemsDatabase(strDb, GWE, "MW-1", 12, 800)
        ' Flow rate readings at the same times start at 50, also stepping 0.25, so point 5 is
        ' 51.25.
        AddReadings(strDb, "Flow Rate", "MW-1", 12, 50, 0.25, 0)
        Dim messages As New List(Of String)
        ' -1 cannot be a point count, so the later Equal(12) also proves that body ran.
        Dim intPoints As Integer = -1
        Dim strSwl As String = Nothing, strSc As String = Nothing
        RunOnTarget(strDb, strWork, messages,
            Sub(st As SensorDataFastLane.frmShowTable)
                Dim chart As Gigasoft.ProEssentials.Pesgo = GetControl(Of Gigasoft.ProEssentials.Pesgo)(st, "PegoAll")
                intPoints = chart.PeData.Points
                ' custom menu: 1 the GWE under the cursor is the static water level, 2 drawdown, 3 specific capacity
                chart.PeUserInterface.Cursor.Subset = 0
                ' Point 2 reads 800 + 2 × 0.25 = 800.5, the value menu 1 puts in
                ' txtStaticWaterLevel.
                chart.PeUserInterface.Cursor.Point = 2
                chart.RaiseCustomMenu(1)
                chart.RaiseCustomMenu(2)
                ' Point 5 reads 801.25, the pumping level used for specific capacity.
                chart.PeUserInterface.Cursor.Point = 5
                chart.RaiseCustomMenu(3)
                strSwl = GetControl(Of TextBox)(st, "txtStaticWaterLevel").Text
                strSc = GetControl(Of TextBox)(st, "txtSpecificCapacity").Text
            End Sub)
        ' Exactly one of the three menu actions answers with a message box, and that box reads Not
        ' ready yet.
        Assert.Equal(New String() {"Not ready yet"}, messages.ToArray())
        Assert.Equal(12, intPoints)
        Assert.Equal("800.5", strSwl)
        ' flow rate in effect at 13:00 is 51.25, pumping level 801.25
        Assert.Equal(CStr(51.25 / (800.5 - 801.25)), strSc)
    End Sub

    <Fact>
    Public Sub BarometricCorrectionShiftsTheGweAndMoreOptionsSavesItAsATable()
        Dim strWork As String = NewWorkFolder("bp")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 12, 800)
        ' Barometric readings at station BARO start at 30 with step 0.25 and are offset −30; point
        ' n reads 30 + 0.25n, so point 4 is 31.0 and point 11 is 32.75.
        AddReadings(strDb, "Barometric Pressure", "BARO", 12, 30, 0.25, -30)
        Dim messages As New List(Of String)
        Dim adblY() As Double = Nothing
        RunOnTarget(strDb, strWork, messages,
            Sub(st As SensorDataFastLane.frmShowTable)
                ' The BP menu runs first; the other handler answers its factor form, the same as
                ' the correction form, with 0.5.
                CallPrivate(st, "cmnuBP_Click", st, EventArgs.Empty)
                Dim chart As Gigasoft.ProEssentials.Pesgo = GetControl(Of Gigasoft.ProEssentials.Pesgo)(st, "PegoAll")
                ' correction starts at BP point 4 (11:30)
                chart.PeUserInterface.Cursor.Subset = 3
                chart.PeUserInterface.Cursor.Point = 4
                chart.RaiseCustomMenu(5)
                ' The array is cloned so the snapshot keeps the corrected values, whatever the
                ' export that follows does to adblY.
                adblY = CType(GetPrivate(st, "adblY"), Double()).Clone()
                CallPrivate(st, "cmnuExportGWEBPC_Click", st, EventArgs.Empty)
            End Sub,
            Sub(f As Form)
                If TypeOf f Is SensorDataFastLane.frmUserInputBP OrElse TypeOf f Is SensorDataFastLane.frmUserInputBPCorrection Then
                    GetControl(Of TextBox)(f, "txtFactorInput").Text = "0.5"
                    CallPrivate(f, "btnOK_Click", f, EventArgs.Empty)
                End If
            End Sub)
        ' GWE point 3 (800 + 3 × 0.25) lies before the correction start and stays as it was.
        Assert.Equal(800.75, adblY(3))
        ' 802.75 + 0.5 × (BP 32.75 − BP 31.0)
        Assert.Equal(803.625, adblY(11))
        ' The saved name shows location MW-1 with its hyphen dropped; this save box is the only
        ' message of the run.
        Assert.Equal(New String() {"GWE-BPC is saved as MW1_GWEbpc_t01"}, messages.ToArray())
        ' Eight rows are GWE points 4 through 11, the ones from the correction start on.
        Assert.Equal(8L, CountRows(strDb, "SELECT COUNT(*) FROM MW1_GWEbpc_t01"))
        ' The values are stored in TextResult as text, so SQLite must CAST them to compare them as
        ' numbers.
        Assert.Equal(803.625, CDbl(ScalarOf(strDb, "SELECT MAX(CAST(TextResult AS REAL)) FROM MW1_GWEbpc_t01")))
    End Sub

    <Fact>
    Public Sub MoreOptionsSaveGweDrawdownAndSpecificCapacity()
        Dim strWork As String = NewWorkFolder("options")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        Dim strTxt As String = Path.Combine(strWork, "sc.txt")
        MakeGemsDatabase(strDb, GWE, "MW-1", 12, 800)
        Dim messages As New List(Of String)
        Dim dlg As FileDialog = Nothing
        RunOnTarget(strDb, strWork, messages,
            Sub(st As SensorDataFastLane.frmShowTable)
                ' Drawdown is the static level minus GWE; with 805 the largest is 805 − 800 = 5.0,
                ' the MAX asserted below.
                GetControl(Of TextBox)(st, "txtStaticWaterLevel").Text = "805"
                CallPrivate(st, "cmnuExportDD_Click", st, EventArgs.Empty)
                CallPrivate(st, "cmnuExportGWE_Click", st, EventArgs.Empty)
                GetControl(Of TextBox)(st, "txtFlowRate").Text = "50"
                ' Specific capacity 50 / (120 − 100) = 2.5, the text looked for in the saved file.
                GetControl(Of TextBox)(st, "txtStaticWaterLevel").Text = "120"
                GetControl(Of TextBox)(st, "txtPumpingLevel").Text = "100"
                ' dlg is captured by the handler passed as other, and is set here before
                ' cmnuSaveSC_Click opens the dialog, so it is filled in by the time the dialog
                ' appears.
                dlg = GetControl(Of SaveFileDialog)(st, "SaveFileDialog1")
                CallPrivate(st, "cmnuSaveSC_Click", st, EventArgs.Empty)
            End Sub,
            Sub(f As Form) ChooseFile(dlg, strTxt))
        ' One message comes from each save: drawdown, the GWE export and specific capacity.
        Assert.Equal(3, messages.Count)
        Assert.Equal("DrawDown is saved as MW1_DD_t01", messages(0))
        Assert.Equal(12L, CountRows(strDb, "SELECT COUNT(*) FROM MW1_DD_t01"))
        Assert.Equal(5.0, CDbl(ScalarOf(strDb, "SELECT MAX(CAST(TextResult AS REAL)) FROM MW1_DD_t01")))
        Assert.Equal(12L, CountRows(strDb, "SELECT COUNT(*) FROM MW1_GWEexp_01"))
        ' The file is read as UTF-16, the encoding the specific capacity text is expected in.
        Assert.Contains("= 2.5", File.ReadAllText(strTxt, System.Text.Encoding.Unicode))
    End Sub

    <Fact>
    Public Sub FindDbWritesTheChosenDatabaseToTheIni()
        Dim strWork As String = NewWorkFolder("finddb")
        Dim strDb As String = Path.Combine(strWork, "target.mdb"), strOther As String = Path.Combine(strWork, "other.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 2, 800)
        ' A second database with a different location and start value lets the test see which file
        ' ended up in txtDB and the INI.
        MakeGemsDatabase(strOther, GWE, "MW-2", 2, 700)
        Dim messages As New List(Of String)
        Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
            WithModalDriver(Driver(messages, Nothing, Sub(f As Form) ChooseFile(GetControl(Of OpenFileDialog)(frm, "OpenFileDialog1"), strOther)),
                Sub() CallPrivate(frm, "btnFindGEMSDB_Click", frm, EventArgs.Empty))
            Assert.Equal(strOther, GetControl(Of TextBox)(frm, "txtDB").Text)
        End Using
        ' The global is blanked so the next assert can only pass if btnFindGEMSDB_Click wrote the
        ' chosen path into the INI.
        SetGlobal("g_strDefaultDatabasePath", "")
        CallModule("ReadAndFillSystemINI", Path.Combine(ProgramFolder(), "SensorDataFastLane.ini"), False, "")
        Assert.Equal(strOther, GetGlobal("g_strDefaultDatabasePath"))
    End Sub

    <Fact>
    Public Sub EscapeQuitsTheMainWindow()
        Dim strWork As String = NewWorkFolder("keys")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 2, 800)
        Dim messages As New List(Of String)
        Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
            ' A frmShowTable that appears is closed at once; none is expected, and the empty
            ' message list below confirms no box was raised.
            WithModalDriver(Driver(messages, Sub(st As SensorDataFastLane.frmShowTable) CallPrivate(st, "btnClose_Click", st, EventArgs.Empty)),
                Sub() CallPrivate(frm, "ProcessDialogKey", Keys.Escape))
            Assert.Empty(messages)
            ' Escape may either dispose the window or just hide it; both count as having quit.
            Assert.True(frm.IsDisposed OrElse Not frm.Visible)
        End Using
    End Sub

    ''' <summary>005 opens the window with its remembered folders: Add Files starts in the folder 005 handed on.</summary>
    <Fact>
    Public Sub AddFilesStartsInTheFolderEpiphinyHandsOn()
        Dim strWork As String = NewWorkFolder("aifolder")
        Dim strDb As String = Path.Combine(strWork, "target.mdb"), strCsv As String = Path.Combine(strWork, "MW-1.csv")
        MakeGemsDatabase(strDb, GWE, "MW-1", 2, 800)
        File.WriteAllText(strCsv, "Date,Time,Value")
        WriteProgramIni(strDb, strWork)
        Dim objGiven As New EltaTix.clsAiFolder
        ' With SelectIndex 2 and FixedFolder set to strWork, the test expects Add Files to open
        ' its dialog in strWork.
        objGiven.SelectIndex = 2
        objGiven.FixedFolder = strWork
        Dim strStart As String = Nothing
        Using frm As New SensorDataFastLane.frmMain_TDFL
            frm.AiFolder.CopyAllFrom(objGiven)
            frm.Show()
            Application.DoEvents()
            Dim dlg As OpenFileDialog = GetControl(Of OpenFileDialog)(frm, "OpenFileDialog1")
            WithModalDriver(Driver(New List(Of String), Nothing, Sub(f As Form)
                                                                    ' InitialDirectory is read while the dialog is up,
                                                                    ' before ChooseFile sets a file.
                                                                    strStart = dlg.InitialDirectory
                                                                    ChooseFile(dlg, strCsv)
                                                                End Sub),
                Sub() CallPrivate(frm, "btnAddFiles_Click", frm, EventArgs.Empty))
            ' Index 0 already holds an entry, so the added CSV is expected at index 1.
            Assert.Equal(strCsv, GetControl(Of ListBox)(frm, "lstFiles").Items(1).ToString())
        End Using
        Assert.Equal(strWork, strStart)
    End Sub

    <Fact>
    Public Sub SystemSetupDeletesDuplicateReadings()
        Dim strWork As String = NewWorkFolder("dups")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 4, 800)
        ' Two more readings with the same start, step and offset repeat the first two of the four,
        ' giving six rows of which two are duplicates.
        AddReadings(strDb, GWE, "MW-1", 2, 800, 0.25, 0)
        WriteProgramIni(strDb, strWork)
        Dim messages As New List(Of String)
        Using frm As New SensorDataFastLane.frmSystemSetup_TDFL
            frm.Show()
            WithModalDriver(Driver(messages, Nothing, Sub(f As Form)
                                                          ' The first click opens a second form; the same
                                                          ' button on it does the deletion, and Close returns
                                                          ' control.
                                                          CallPrivate(f, "btnDeleteDups_Click", f, EventArgs.Empty)
                                                          CallPrivate(f, "btnClose_Click", f, EventArgs.Empty)
                                                      End Sub),
                Sub() CallPrivate(frm, "btnDeleteDups_Click", frm, EventArgs.Empty))
        End Using
        Assert.Equal(1, messages.Count)
        ' Six rows minus the two duplicates leaves four.
        Assert.Equal(4L, CountRows(strDb, "SELECT COUNT(*) FROM tData"))
    End Sub

    <Fact>
    Public Sub SystemSetupResamplesTheGweOfALocation()
        Dim strWork As String = NewWorkFolder("resample")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 12, 800)
        WriteProgramIni(strDb, strWork)
        Dim messages As New List(Of String)
        ' Each call builds a fresh setup window, loads the locations, selects one and runs the
        ' resample form with one text box set.
        Dim resample = Sub(strLocation As String, strBox As String, strValue As String)
                           Using frm As New SensorDataFastLane.frmSystemSetup_TDFL
                               frm.Show()
                               ' The link loads the location list; cboLocation must hold the items
                               ' before SelectedItem can pick one.
                               CallPrivate(frm, "lnkLoadLocs_LinkClicked", frm, New LinkLabelLinkClickedEventArgs(Nothing))
                               GetControl(Of ComboBox)(frm, "cboLocation").SelectedItem = strLocation
                               WithModalDriver(Driver(messages, Nothing, Sub(f As Form)
                                                                             GetControl(Of TextBox)(f, strBox).Text = strValue
                                                                             CallPrivate(f, "btnRUN_Click", f, EventArgs.Empty)
                                                                             CallPrivate(f, "btnClose_Click", f, EventArgs.Empty)
                                                                         End Sub),
                                   Sub() CallPrivate(frm, "btnResample_Click", frm, EventArgs.Empty))
                           End Using
                       End Sub
        ' Keeping one reading in three takes the twelve GWE readings of MW-1 down to 12 / 3 = 4.
        resample("MW-1", "txtCount", "3")
        Assert.Equal(1, messages.Count)
        Assert.Equal(4L, CountRows(strDb, "SELECT COUNT(*) FROM tData"))
        ' by percentage change below zero: -10, -20, -30, -40 each differ by more than 5 %, so all stay
        AddReadings(strDb, GWE, "MW-2", 4, -10, -10, 0)
        resample("MW-2", "txtValue2", "5")
        Assert.Equal(4L, CountRows(strDb, "SELECT COUNT(*) FROM tData WHERE SampleLocation = 'MW-2'"))
        ' all fields shown on a tData that lacks some: the fill fails with a message and Refresh goes on
        Dim blnRefreshed As Boolean
        ' The third window checks that btnRefresh_Click returns after the fill fails, since
        ' blnRefreshed is set only by reaching the line after it.
        Using frm As New SensorDataFastLane.frmSystemSetup_TDFL
            frm.Show()
            CallPrivate(frm, "lnkLoadLocs_LinkClicked", frm, New LinkLabelLinkClickedEventArgs(Nothing))
            WithModalDriver(Driver(messages, Nothing, Sub(f As Form)
                                                          GetControl(Of CheckBox)(f, "chkShowAllFields").Checked = True
                                                          CallPrivate(f, "btnRefresh_Click", f, EventArgs.Empty)
                                                          blnRefreshed = True
                                                          CallPrivate(f, "btnClose_Click", f, EventArgs.Empty)
                                                      End Sub),
                Sub() CallPrivate(frm, "btnResample_Click", frm, EventArgs.Empty))
        End Using
        Assert.True(blnRefreshed)
    End Sub

    <Fact>
    Public Sub RunWithAnAccessFileAppendsItsReadingsToTData()
        Dim strWork As String = NewWorkFolder("route2")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        Dim strSource As String = Path.Combine(strWork, "logger.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 2, 800)
        MakeGemsDatabase(strSource, FAS, "MW-1", 6, 10)
        Dim messages As New List(Of String)
        Dim blnChart As Boolean
        Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
            Dim lst As ListBox = GetControl(Of ListBox)(frm, "lstFiles")
            ' The source file is put in the list directly, taking the route that Run follows when
            ' a file is listed.
            lst.Items.Add(strSource)
            Dim drive As Action(Of Form) = Driver(messages,
                Sub(st As SensorDataFastLane.frmShowTable)
                    GetControl(Of TabControl)(st, "TabControl1").SelectedIndex = 1
                    ' Any plotted point shows that the new readings reached the chart.
                    blnChart = GetControl(Of Gigasoft.ProEssentials.Pesgo)(st, "PegoAll").PeData.Points > 0
                    CallPrivate(st, "btnClose_Click", st, EventArgs.Empty)
                End Sub)
            ' in frmSetup the reference elevation is typed with digit grouping
            WithModalDriver(Sub(f As Form)
                                ' Column 6 of the first row receives 1020.5 formatted N1, which
                                ' carries the group separator in cultures that have one (1,020.5
                                ' in en-US), so the import must read grouped digits.
                                If TypeOf f Is SensorDataFastLane.frmSetup Then CType(GetGlobal("dtbFileWellTableInfo"), DataTable).Rows(0)(6) = (1020.5).ToString("N1")
                                drive(f)
                            End Sub,
                Sub() CallPrivate(frm, "btnOK_Click", frm, EventArgs.Empty))
        End Using
        Assert.Empty(messages)
        Assert.True(blnChart)
        ' Two target readings plus six imported ones make eight GWE rows.
        Assert.Equal(8L, CountRows(strDb, "SELECT COUNT(*) FROM tData WHERE Parameter = '" & GWE & "'"))
        ' 1020.5 - 30 + 11.25 feet above the sensor
        Assert.Equal(1001.75, CDbl(ScalarOf(strDb, "SELECT MAX(NumericResult) FROM tData")))
    End Sub

    <Fact>
    Public Sub RunWithACsvFileImportsItIntoTData()
        Dim strWork As String = NewWorkFolder("route3")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 2, 800)
        Dim strCsv As String = Path.Combine(strWork, "MW-1.csv")
        Dim lines As New List(Of String)
        lines.Add("MW-1")
        lines.Add("Date,Time,Value")
        For i As Integer = 0 To 5
            ' Six hourly rows with values 12 to 14.5 in steps of 0.5; the invariant culture gives
            ' the values a dot as decimal mark on any machine.
            lines.Add(New DateTime(2020, 6, 1).AddHours(i).ToString("MM/dd/yyyy") & "," & New DateTime(2020, 6, 1).AddHours(i).ToString("HH:mm:ss") & "," & (12 + i * 0.5).ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        File.WriteAllLines(strCsv, lines.ToArray())
        Dim messages As New List(Of String)
        ' the sheet layout of this logger: data start below the row holding "Date"; date, time and value in columns 1-3
        SetGlobal("g_intFirstDataRowPosition", 1)
        SetGlobal("g_strFirstDataRowPattern", "Date")
        SetGlobal("g_intSiteNamePosition", 0)
        SetGlobal("g_intColumnIndexTime", 2)
        SetGlobal("g_intColumnIndexValue", 3)
        Try
            Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
                GetControl(Of ListBox)(frm, "lstFiles").Items.Add(strCsv)
                Dim drive As Action(Of Form) = Driver(messages,
                    Sub(st As SensorDataFastLane.frmShowTable) CallPrivate(st, "btnClose_Click", st, EventArgs.Empty))
                ' in frmSetup the locations are filled from the file names, then Next
                WithModalDriver(Sub(f As Form)
                                    ' AutoFill names the locations from the file names (MW-1 here)
                                    ' before the driver presses Next.
                                    If TypeOf f Is SensorDataFastLane.frmSetup Then CallPrivate(f, "btnAutoFill_Click", f, EventArgs.Empty)
                                    drive(f)
                                End Sub,
                    Sub() CallPrivate(frm, "btnOK_Click", frm, EventArgs.Empty))
            End Using
        Finally
            SetGlobal("g_intFirstDataRowPosition", 2)
            SetGlobal("g_strFirstDataRowPattern", "Date and Time")
            SetGlobal("g_intSiteNamePosition", 1)
            SetGlobal("g_intColumnIndexTime", 1)
            SetGlobal("g_intColumnIndexValue", 2)
        End Try
        ' Two existing rows plus six CSV rows should give eight.
        Dim lngRows As Long = CountRows(strDb, "SELECT COUNT(*) FROM tData WHERE Parameter = '" & GWE & "'")
        ' The message text lists every box the driver closed, so a failure shows what the import
        ' reported.
        Assert.True(lngRows = 8L, "tData has " & lngRows & " GWE rows, not 8; messages closed: " & String.Join(" | ", messages))
        ' Some box naming csv is expected during the import.
        Assert.Contains(messages, Function(m) m.Contains("csv"))
    End Sub

    ''' <summary>
    ''' System Updates against a server on this machine: the missing template comes through 008's frmDownload,
    ''' then the version file, then the component the web version file says is newer (the help file).
    ''' </summary>
    <Fact>
    Public Sub SystemUpdateDownloadsTheNewerHelpFromTheUpdateSite()
        Dim strSite As String = NewWorkFolder("site")
        Directory.CreateDirectory(Path.Combine(strSite, "Templates"))
        Directory.CreateDirectory(Path.Combine(strSite, "SensorFastLane"))
        ' The template is copied from the test output folder to the site so the download has
        ' something to serve.
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(SensorDataFastLaneTests).Assembly.Location), "Templates", "ValidValueListTemplate.xml"), Path.Combine(strSite, "Templates", "ValidValueListTemplate.xml"))
        File.WriteAllText(Path.Combine(strSite, "SensorFastLane", "help.chm"), "help 1.1")
        Dim ver As Version = LibraryAssembly.GetName().Version
        Dim tbl As New DataTable("FieldsValidValueList")
        For Each c As String In New String() {"FieldTableName", "FieldName", "FieldDataFormat", "FieldValidValue", "FieldDescription", "FieldFlag"}
            tbl.Columns.Add(c)
        Next
        ' The RealFlow row carries the library's own version; of the component rows only Help is
        ' at 1.1, and the single expected message concerns the help file.
        tbl.Rows.Add("RealFlowVersion", "RealFlow", ver.Major, ver.Minor, ver.Build, False)
        tbl.Rows.Add("RealFlowVersion", "Template", 1, 0, 0, False)
        tbl.Rows.Add("RealFlowVersion", "Help", 1, 1, 0, False)
        tbl.Rows.Add("RealFlowVersion", "UpdateVersion", 1, 0, 0, False)
        Dim dts As New DataSet
        dts.Tables.Add(tbl)
        ' The table is written as XML under the name the update looks for on the site; the local
        ' version file is later expected to equal this file byte for byte.
        dts.WriteXml(Path.Combine(strSite, "RealFlow.version.xml"))
        ' the program's own folder (the test host's): Templates and Help ship with it, the start makes System and
        ' the INI the setup window reads; the template and version file are not there
        Dim strTemplate As String = Path.Combine(ProgramFolder(), "Templates", "ValidValueListTemplate.xml")
        Dim strHelp As String = Path.Combine(ProgramFolder(), "Help", "help.chm")
        Dim strVersion As String = Path.Combine(ProgramFolder(), "System", "RealFlow.version")
        For Each f As String In New String() {strTemplate, strHelp, strVersion}
            Directory.CreateDirectory(Path.GetDirectoryName(f))
        Next
        Dim strDb As String = Path.Combine(strSite, "target.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 1, 800)
        ' The three files are deleted only after the INI is written, so the update always starts
        ' with all of them absent.
        WriteProgramIni(strDb, strSite)
        For Each f As String In New String() {strTemplate, strHelp, strVersion}
            File.Delete(f)
        Next
        Dim messages As New List(Of String)
        Using objServer As New LocalWebServer(strSite)
            ' Both environment variables point at the local server, so the download and the update
            ' are served from strSite.
            Environment.SetEnvironmentVariable("SensorDataFastLane_WebDownloadUrl", objServer.BaseUrl)
            Environment.SetEnvironmentVariable("SensorDataFastLane_WebUpdateUrl", objServer.BaseUrl)
            Using frm As New SensorDataFastLane.frmSystemSetup_TDFL
                frm.Show()
                ' OK is pressed on whatever other window the update opens, letting the template
                ' download go on.
                WithModalDriver(Driver(messages, Nothing, Sub(f As Form) CallPrivate(f, "btnOK_Click", f, EventArgs.Empty)),
                    Sub() CallPrivate(frm, "btnUpdate_Click", frm, EventArgs.Empty))
            End Using
        End Using
        ' The Finally block deletes the three files even when an assert fails, so the next run
        ' starts with the program folder as it was.
        Try
            Assert.Equal(New String() {"The help file has been updated to the latest edition."}, messages.ToArray())
            Assert.Equal("help 1.1", File.ReadAllText(strHelp))
            Assert.True(File.Exists(strTemplate))
            Assert.Equal(File.ReadAllText(Path.Combine(strSite, "RealFlow.version.xml")), File.ReadAllText(strVersion))
        Finally
            For Each f As String In New String() {strTemplate, strHelp, strVersion}
                File.Delete(f)
            Next
        End Try
    End Sub

    ''' <summary>An .accdb chosen through Add Files is a GEMS database like an .mdb: Run appends its readings to tData.</summary>
    <Fact>
    Public Sub RunWithAnAccdbFromAddFilesAppendsItsReadings()
        Dim strWork As String = NewWorkFolder("accdb")
        Dim strDb As String = Path.Combine(strWork, "target.mdb"), strSource As String = Path.Combine(strWork, "logger.accdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 2, 800)
        ' The source has the same layout as the .mdb route; only the extension differs.
        MakeGemsDatabase(strSource, FAS, "MW-1", 6, 10)
        Dim messages As New List(Of String)
        Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
            WithModalDriver(Driver(messages, Sub(st As SensorDataFastLane.frmShowTable) CallPrivate(st, "btnClose_Click", st, EventArgs.Empty),
                                   Sub(f As Form) ChooseFile(GetControl(Of OpenFileDialog)(frm, "OpenFileDialog1"), strSource)),
                Sub()
                    ' Add Files (answered by the other handler with logger.accdb) and Run go in
                    ' one driver session, so the file chosen is the one Run processes.
                    CallPrivate(frm, "btnAddFiles_Click", frm, EventArgs.Empty)
                    CallPrivate(frm, "btnOK_Click", frm, EventArgs.Empty)
                End Sub)
        End Using
        ' No message at all is expected when an .accdb is handled like an .mdb.
        Assert.Empty(messages)
        Assert.Equal(8L, CountRows(strDb, "SELECT COUNT(*) FROM tData WHERE Parameter = '" & GWE & "'"))
    End Sub

    ''' <summary>A sheet of one column fails the column checks after its raw import; cancelling the setup leaves no raw TDFL_ table in the target.</summary>
    <Fact>
    Public Sub RunWithABadSheetLeavesNoRawTableInTheTarget()
        Dim strWork As String = NewWorkFolder("badsheet")
        Dim strDb As String = Path.Combine(strWork, "target.mdb"), strCsv As String = Path.Combine(strWork, "MW-1.csv")
        MakeGemsDatabase(strDb, GWE, "MW-1", 2, 800)
        ' A header, a Date line and one date give a sheet of a single column.
        File.WriteAllLines(strCsv, New String() {"MW-1", "Date", "05/01/2020"})
        Dim messages As New List(Of String)
        Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
            GetControl(Of ListBox)(frm, "lstFiles").Items.Add(strCsv)
            Dim drive As Action(Of Form) = Driver(messages, Nothing)
            ' frmSetup is closed rather than advanced, which cancels the run; every other window
            ' goes to the normal driver.
            WithModalDriver(Sub(f As Form) If TypeOf f Is SensorDataFastLane.frmSetup Then f.Close() Else drive(f),
                Sub() CallPrivate(frm, "btnOK_Click", frm, EventArgs.Empty))
        End Using
        Assert.Contains("invalid data format", messages)
        ' The target is SQLite, so its tables are listed in sqlite_master; LIKE 'TDFL%' covers
        ' every TDFL_ raw table.
        Assert.Equal(0L, CountRows(strDb, "SELECT COUNT(*) FROM sqlite_master WHERE name LIKE 'TDFL%'"))
    End Sub

    ''' <summary>Closing a shown table first ends its edits; an edit that cannot be ended (a required cell left empty) still counts as a change to save.</summary>
    <Fact>
    Public Sub ClosingScanCountsAnEditItCouldNotEnd()
        Dim dtb As New DataTable("CurrentTable")
        ' With AllowDBNull False, the empty value set below cannot be committed, so EndEdit on the
        ' row fails.
        dtb.Columns.Add("SiteID").AllowDBNull = False
        dtb.Rows.Add("MW-1")
        ' AcceptChanges clears the added state, so the only change left is the pending edit.
        dtb.AcceptChanges()
        dtb.Rows(0).BeginEdit()
        dtb.Rows(0)("SiteID") = DBNull.Value
        ' The third element is the changed flag; CallModule returns it through the array, which is
        ' read after the call.
        Dim args As Object() = {New DataGridView, dtb, False}
        Dim messages As New List(Of String)
        ' FinalScanDatagrid must return True and raise exactly one message box about the edit it
        ' could not end.
        WithModalDriver(Driver(messages, Nothing), Sub() Assert.True(CBool(CallModule("FinalScanDatagrid", args))))
        ' The flag comes back True, counting the unended edit as a change to save.
        Assert.True(CBool(args(2)))
        Assert.Single(messages)
    End Sub

End Class

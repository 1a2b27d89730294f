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

    Private Const GWE As String = "Groundwater Elevation"
    Private Const FAS As String = "Feet Above Sensor"

    ''' <summary>frmMain_TDFL as frmImportMain opens it: New, AiFolder, Show (the INI must exist first).</summary>
    Private Function OpenMainWindow(ByVal strTargetDb As String, ByVal strWork As String) As SensorDataFastLane.frmMain_TDFL
        WriteProgramIni(strTargetDb, strWork)
        Dim frm As New SensorDataFastLane.frmMain_TDFL
        frm.AiFolder.CopyAllFrom(New EltaTix.clsAiFolder)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Answers message boxes with Yes/OK, lets frmSetup go on, and runs check on frmShowTable.</summary>
    Private Function Driver(ByVal messages As List(Of String), ByVal check As Action(Of SensorDataFastLane.frmShowTable)) As Action(Of Form)
        Return Sub(f As Form)
                   If IsMessageBox(f) Then
                       messages.Add(MessageText(f) & " / " & f.Text & " / " & Environment.StackTrace)
                       f.DialogResult = DialogResult.Yes
                   ElseIf TypeOf f Is SensorDataFastLane.frmSetup Then
                       CallPrivate(f, "btnNext_Click", f, EventArgs.Empty)
                   ElseIf TypeOf f Is SensorDataFastLane.frmShowTable Then
                       Try
                       check(CType(f, SensorDataFastLane.frmShowTable))
                       Catch ex As Exception
                       messages.Add(ex.ToString())
                       End Try
                   Else
                       messages.Add("FORM " & f.GetType().FullName)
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
        SetGlobal("g_strFieldNameGWE", "")
        SetGlobal("g_strDefaultTempFolder", "")
        CallModule("ReadAndFillSystemINI", Path.Combine(ProgramFolder(), "SensorDataFastLane.ini"), False, "")
        Assert.Equal("GWE (ft)", GetGlobal("g_strFieldNameGWE"))
        Assert.Equal(strWork & "/temp", GetGlobal("g_strDefaultTempFolder"))
        Assert.Equal(strDb, GetGlobal("g_strDefaultDatabasePath"))
        SetGlobal("g_strFieldNameGWE", GWE)
        WriteProgramIni(strDb, strWork)
    End Sub

    <Fact>
    Public Sub SystemSetupEmptiesTheTempFolder()
        Dim strWork As String = NewWorkFolder("temp")
        File.WriteAllText(Path.Combine(strWork, "a.tmp"), "x")
        File.WriteAllText(Path.Combine(strWork, "b.tmp"), "y")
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
                    Dim data As New DataObject(DataFormats.FileDrop, New String() {a, b, c})
                    CallPrivate(frm, "lstFiles_DragDrop", lst, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                End Sub)
            Assert.Equal(3, lst.Items.Count)
            Assert.Contains(messages, Function(m) m.Contains("Unknown file format"))
            lst.SelectedIndex = 1
            CallPrivate(frm, "cmnuRemoveFromList_Click", frm, EventArgs.Empty)
            Assert.Equal(2, lst.Items.Count)
            Assert.Equal(b, lst.Items(1).ToString())
        End Using
    End Sub

    <Fact>
    Public Sub RunWithNoFilesShowsTheTargetGweOnTheChartWithItsMenu()
        Dim strWork As String = NewWorkFolder("route1")
        Dim strDb As String = Path.Combine(strWork, "target.mdb")
        MakeGemsDatabase(strDb, GWE, "MW-1", 12, 800)
        Dim messages As New List(Of String)
        Dim intPoints As Integer = -1
        Dim strSwl As String = Nothing
        Console.Error.WriteLine("T1")
        Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
        Console.Error.WriteLine("T2")
            WithModalDriver(Driver(messages,
                Sub(st As SensorDataFastLane.frmShowTable)
                    messages.Add("T3")
                    GetControl(Of TabControl)(st, "TabControl1").SelectedIndex = 1
                    Dim chart As Gigasoft.ProEssentials.Pesgo = GetControl(Of Gigasoft.ProEssentials.Pesgo)(st, "PegoAll")
                    intPoints = chart.PeData.Points
                    ' custom menu item 1: assign the GWE under the cursor as static water level
                    chart.PeUserInterface.Cursor.Subset = 0
                    chart.PeUserInterface.Cursor.Point = 2
                    messages.Add("T3b " & intPoints)
                    chart.RaiseCustomMenu(1)
                    messages.Add("T3c")
                    strSwl = GetControl(Of TextBox)(st, "txtStaticWaterLevel").Text
                    CallPrivate(st, "btnClose_Click", st, EventArgs.Empty)
                End Sub),
                Sub() CallPrivate(frm, "btnOK_Click", frm, EventArgs.Empty))
        Console.Error.WriteLine("T4")
        End Using
        Console.Error.WriteLine("T5 " & String.Join(" | ", messages.ToArray()))
        Assert.True(messages.Count = 0, String.Join(" | ", messages.ToArray()))
        Assert.Equal(12, intPoints)
        Assert.Equal("800.5", strSwl)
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
            lst.Items.Add(strSource)
            WithModalDriver(Driver(messages,
                Sub(st As SensorDataFastLane.frmShowTable)
                    blnChart = GetControl(Of Gigasoft.ProEssentials.Pesgo)(st, "PegoAll").PeData.Points > 0
                    CallPrivate(st, "btnClose_Click", st, EventArgs.Empty)
                End Sub),
                Sub() CallPrivate(frm, "btnOK_Click", frm, EventArgs.Empty))
        End Using
        Assert.Empty(messages)
        Assert.True(blnChart)
        Assert.Equal(8L, CountRows(strDb, "SELECT COUNT(*) FROM tData WHERE Parameter = '" & GWE & "'"))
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
            lines.Add(New DateTime(2020, 6, 1).AddHours(i).ToString("MM/dd/yyyy") & "," & New DateTime(2020, 6, 1).AddHours(i).ToString("HH:mm:ss") & "," & (12 + i * 0.5).ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        File.WriteAllLines(strCsv, lines.ToArray())
        Dim messages As New List(Of String)
        Using frm As SensorDataFastLane.frmMain_TDFL = OpenMainWindow(strDb, strWork)
            GetControl(Of ListBox)(frm, "lstFiles").Items.Add(strCsv)
            WithModalDriver(Driver(messages,
                Sub(st As SensorDataFastLane.frmShowTable) CallPrivate(st, "btnClose_Click", st, EventArgs.Empty)),
                Sub() CallPrivate(frm, "btnOK_Click", frm, EventArgs.Empty))
        End Using
        Assert.Contains(messages, Function(m) m.Contains("csv"))
        Assert.Equal(8L, CountRows(strDb, "SELECT COUNT(*) FROM tData WHERE Parameter = '" & GWE & "'"))
    End Sub

End Class

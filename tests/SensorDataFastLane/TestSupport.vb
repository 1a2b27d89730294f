Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Helpers for the SensorDataFastLane tests: reach the library's Friend module and private handlers,
''' make the Access-file dataset (a SQLite file, as the OleDb stand-in reads it) and answer modal
''' forms and message boxes from a timer so that no test blocks on ShowDialog.
''' </summary>
Public Module TestSupport

    Public ReadOnly LibraryAssembly As Assembly = GetType(SensorDataFastLane.frmMain_TDFL).Assembly

    Private Function ModuleType() As Type
        Return LibraryAssembly.GetType("SensorDataFastLane.modSystem_TDFL", True)
    End Function

    Public Function GetGlobal(ByVal strName As String) As Object
        Return ModuleType().GetField(strName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    End Function

    Public Sub SetGlobal(ByVal strName As String, ByVal value As Object)
        ModuleType().GetField(strName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, value)
    End Sub

    Public Function CallModule(ByVal strName As String, ParamArray args() As Object) As Object
        Return ModuleType().GetMethod(strName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, args)
    End Function

    ''' <summary>Calls a private method (an event handler or a helper) of a form.</summary>
    Public Function CallPrivate(ByVal obj As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = obj.GetType().GetMethod(strName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
        Return m.Invoke(obj, args)
    End Function

    Public Function GetControl(Of T)(ByVal frm As Form, ByVal strName As String) As T
        Dim f As FieldInfo = frm.GetType().GetField("_" & strName, BindingFlags.NonPublic Or BindingFlags.Instance)
        If f IsNot Nothing Then Return CType(f.GetValue(frm), T)
        Dim p As PropertyInfo = frm.GetType().GetProperty(strName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
        Return CType(p.GetValue(frm, Nothing), T)
    End Function

    Public Function NewWorkFolder(ByVal strName As String) As String
        Dim strPath As String = Path.Combine(Path.GetTempPath(), "tdfl_tests", strName & "_" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function

    ''' <summary>The folder the library takes for its INI: the running program's folder.</summary>
    Public Function ProgramFolder() As String
        Return Path.GetDirectoryName(Application.ExecutablePath)
    End Function

    ''' <summary>A GEMS dataset as an "Access file": tData and tWell with a few sensor readings.</summary>
    Public Sub MakeGemsDatabase(ByVal strPath As String, ByVal strParameter As String, ByVal strLocation As String, ByVal intRows As Integer, ByVal dblStart As Double)
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strPath)
            cnn.Open()
            Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
                cmd.CommandText = "CREATE TABLE tData (ID INTEGER PRIMARY KEY AUTOINCREMENT, SampleDate DATETIME, SampleLocation TEXT, Parameter TEXT, Units TEXT, TextResult TEXT, NumericResult DOUBLE, GraphicResult DOUBLE, Medium TEXT, Source TEXT, Qualifier TEXT, DetectionLimit DOUBLE, RDL DOUBLE, PQL DOUBLE, Modifier TEXT)"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "CREATE TABLE tWell (SiteID TEXT PRIMARY KEY, ReferenceElevation DOUBLE, SensorDepth DOUBLE)"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO tWell (SiteID, ReferenceElevation, SensorDepth) VALUES (@s, 820.5, 30.0)"
                cmd.Parameters.AddWithValue("@s", strLocation)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                For i As Integer = 0 To intRows - 1
                    cmd.CommandText = "INSERT INTO tData (SampleDate, SampleLocation, Parameter, Units, TextResult, NumericResult, GraphicResult, Medium) VALUES (@d, @l, @p, 'ft', @t, @n, @n, 'Water')"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@d", New DateTime(2020, 5, 1, 8, 0, 0).AddHours(i).ToString("yyyy-MM-dd HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@l", strLocation)
                    cmd.Parameters.AddWithValue("@p", strParameter)
                    cmd.Parameters.AddWithValue("@t", CStr(dblStart + i * 0.25))
                    cmd.Parameters.AddWithValue("@n", dblStart + i * 0.25)
                    cmd.ExecuteNonQuery()
                Next
            End Using
        End Using
    End Sub

    ''' <summary>More hourly readings (value start + i × step), the first at 2020-05-01 08:00 plus intMinutes.</summary>
    Public Sub AddReadings(ByVal strPath As String, ByVal strParameter As String, ByVal strLocation As String, ByVal intRows As Integer, ByVal dblStart As Double, ByVal dblStep As Double, ByVal intMinutes As Integer)
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strPath)
            cnn.Open()
            For i As Integer = 0 To intRows - 1
                Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
                    cmd.CommandText = "INSERT INTO tData (SampleDate, SampleLocation, Parameter, Units, TextResult, NumericResult, GraphicResult, Medium) VALUES (@d, @l, @p, 'x', @t, @n, @n, 'Water')"
                    cmd.Parameters.AddWithValue("@d", New DateTime(2020, 5, 1, 8, 0, 0).AddMinutes(intMinutes).AddHours(i).ToString("yyyy-MM-dd HH:mm:ss"))
                    cmd.Parameters.AddWithValue("@l", strLocation)
                    cmd.Parameters.AddWithValue("@p", strParameter)
                    cmd.Parameters.AddWithValue("@t", CStr(dblStart + i * dblStep))
                    cmd.Parameters.AddWithValue("@n", dblStart + i * dblStep)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Function ScalarOf(ByVal strDbPath As String, ByVal strSql As String) As Object
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strDbPath)
            cnn.Open()
            Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
                cmd.CommandText = strSql
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Function GetPrivate(ByVal obj As Object, ByVal strName As String) As Object
        Return obj.GetType().GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(obj)
    End Function

    Public Function CountRows(ByVal strDbPath As String, ByVal strSql As String) As Long
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strDbPath)
            cnn.Open()
            Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
                cmd.CommandText = strSql
                Return Convert.ToInt64(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>Writes the INI the program reads at start, through the library's own writer.</summary>
    Public Sub WriteProgramIni(ByVal strTargetDb As String, ByVal strTempFolder As String)
        SetGlobal("g_strDefaultDatabasePath", strTargetDb)
        SetGlobal("g_strDefaultTempFolder", strTempFolder)
        SetGlobal("g_strDefaultLogFolder", strTempFolder)
        SetGlobal("g_blnSaveCopyOfOriginal", False)
        SetGlobal("g_blnSaveCopyOfEachFile", False)
        CallModule("WriteBackSystemINI", Path.Combine(ProgramFolder(), "SensorDataFastLane.ini"))
    End Sub

    ''' <summary>
    ''' Runs body while a timer answers each modal window that opens: the handler gets the form
    ''' (message boxes too) and closes it or drives it. Forms open when body starts are ignored.
    ''' </summary>
    Public Sub WithModalDriver(ByVal handler As Action(Of Form), ByVal body As Action)
        Dim seen As New HashSet(Of Form)
        For Each f As Form In Application.OpenForms
            seen.Add(f)
        Next
        Dim timer As New Timer()
        timer.Interval = 200
        ' Re-entrant on purpose: a handler may open another modal window, which the next tick answers.
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                       If Not seen.Contains(f) AndAlso f.Visible Then
                                           seen.Add(f)
                                           WaitForFolderList(f)
                                           ' Run the handler from the message loop, not inside Tick, so a window it opens is answered too.
                                           Dim target As Form = f
                                           f.BeginInvoke(New MethodInvoker(Sub() handler(target)))
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Dim deadline As New Timer()
        deadline.Interval = 60000
        ' A window nobody answers would hang the run: after a minute every open modal window is cancelled.
        AddHandler deadline.Tick, Sub()
                                      For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                          If f.Modal Then f.DialogResult = DialogResult.Cancel
                                      Next
                                  End Sub
        deadline.Start()
        Try
            body()
        Finally
            timer.Stop()
            timer.Dispose()
            deadline.Stop()
            deadline.Dispose()
        End Try
    End Sub

    ''' <summary>A message box of Mono's WinForms: a form whose type is MessageBoxForm.</summary>
    Public Function IsMessageBox(ByVal f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    Public Function MessageText(ByVal f As Form) As String
        Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If fi Is Nothing Then Return f.Text
        Return CStr(fi.GetValue(f))
    End Function

End Module

Imports System.Reflection

''' <summary>
''' Reflection and dataset helpers shared by the EPIPHINY tests: the program's modules and the
''' designer fields of its forms are Friend, so they are reached by name; the "Access" datasets
''' are SQLite files.
''' </summary>
Friend Module Reach
    Friend ReadOnly s_asmApp As Assembly = GetType(EPIPHINY.frmMain).Assembly
    Friend Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Friend Function ModuleType(ByVal strName As String) As Type
        Return s_asmApp.GetType("EPIPHINY." & strName)
    End Function

    ''' <summary>Calls a module member by name (the overload with as many parameters as given);
    ''' ByRef arguments are written back into aArgs.</summary>
    Friend Function CallModule(ByVal strModule As String, ByVal strName As String, ByVal ParamArray aArgs() As Object) As Object
        For Each mi As MethodInfo In ModuleType(strModule).GetMethods(Flags)
            If mi.Name = strName AndAlso mi.GetParameters().Length = aArgs.Length Then Return mi.Invoke(Nothing, aArgs)
        Next
        Throw New MissingMethodException(strModule, strName)
    End Function

    Friend Function GetGlobal(ByVal strModule As String, ByVal strName As String) As Object
        Return ModuleType(strModule).GetField(strName, Flags).GetValue(Nothing)
    End Function

    Friend Sub SetGlobal(ByVal strModule As String, ByVal strName As String, ByVal objValue As Object)
        ModuleType(strModule).GetField(strName, Flags).SetValue(Nothing, objValue)
    End Sub

    ''' <summary>A control of a form (the designer fields are Friend).</summary>
    Friend Function Ctl(ByVal objForm As Object, ByVal strName As String) As Object
        Dim p As PropertyInfo = objForm.GetType().GetProperty(strName, Flags)
        If p IsNot Nothing Then Return p.GetValue(objForm, Nothing)
        Return objForm.GetType().GetField(strName, Flags).GetValue(objForm)
    End Function

    Friend Function CallForm(ByVal objForm As Object, ByVal strName As String, ByVal ParamArray aArgs() As Object) As Object
        For Each mi As MethodInfo In objForm.GetType().GetMethods(Flags)
            If mi.Name = strName AndAlso mi.GetParameters().Length = aArgs.Length Then Return mi.Invoke(objForm, aArgs)
        Next
        Throw New MissingMethodException(objForm.GetType().Name, strName)
    End Function

    Friend Sub Click(ByVal objForm As Object, ByVal strHandler As String)
        CallForm(objForm, strHandler, Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>Writes Sensor Data Fast Lane's INI beside the running program (the test host's
    ''' folder) through the library's own writer, as its setup window saves it: the target database
    ''' and a temp/log folder. Without it the start opens its first-run setup.</summary>
    Friend Sub WriteFastLaneIni(ByVal strTargetDb As String, ByVal strFolder As String)
        Dim t As Type = GetType(SensorDataFastLane.frmMain_TDFL).Assembly.GetType("SensorDataFastLane.modSystem_TDFL", True)
        t.GetField("g_strDefaultDatabasePath", Flags).SetValue(Nothing, strTargetDb)
        t.GetField("g_strDefaultTempFolder", Flags).SetValue(Nothing, strFolder)
        t.GetField("g_strDefaultLogFolder", Flags).SetValue(Nothing, strFolder)
        t.GetMethod("WriteBackSystemINI", Flags).Invoke(Nothing, New Object() {IO.Path.Combine(IO.Path.GetDirectoryName(Windows.Forms.Application.ExecutablePath), "SensorDataFastLane.ini")})
    End Sub

    Friend Sub Exec(ByVal strPath As String, ByVal strSQL As String, ByVal ParamArray aValues() As Object)
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strPath)
            cnn.Open()
            Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
                cmd.CommandText = strSQL
                For i As Integer = 0 To aValues.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, aValues(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Friend Function Scalar(ByVal strPath As String, ByVal strSQL As String) As Object
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strPath)
            cnn.Open()
            Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
                cmd.CommandText = strSQL
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function
End Module

''' <summary>The EPIPHINY tests share the program's modules, so they run one after another.</summary>
<Xunit.CollectionDefinition("EPIPHINY")>
Public Class EpiphinyCollection
    Implements Xunit.ICollectionFixture(Of DocumentsFolders)
End Class

''' <summary>The start's configuration object looks for &lt;Documents&gt;\EPIPHINY and its folders:
''' made once, before the first EPIPHINY test of any class.</summary>
Public Class DocumentsFolders
    Public Sub New()
        Dim strRoot As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "EPIPHINY")
        For Each strSub As String In {"System", "Projects", "WorkLog", "Temp"}
            IO.Directory.CreateDirectory(IO.Path.Combine(strRoot, strSub))
        Next
    End Sub
End Class

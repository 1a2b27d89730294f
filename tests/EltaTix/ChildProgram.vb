Imports System.Collections.Generic

''' <summary>
''' Test helper: runs a program of the suite as a user would, "mono X.exe args" under MONO_IOMAP=all,
''' from a folder of its own (the programs keep their files beside the exe).
''' </summary>
Public Module ChildProgram

    ''' <summary>Copies the named files of the build output into a new empty folder.</summary>
    Public Function NewProgramFolder(ByVal ParamArray strFileNames() As String) As String
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "suite-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        IO.Directory.CreateDirectory(strFolder)
        For Each strName As String In strFileNames
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ChildProgram).Assembly.Location), strName), IO.Path.Combine(strFolder, strName))
        Next
        Return strFolder
    End Function

    ''' <summary>Starts the program from its folder by its full path or, given strStartFolder, from
    ''' that folder by its path relative to it (as "mono bin/OBVIRO.exe" from the checkout).</summary>
    Public Function StartMono(ByVal strExePath As String, ByVal strArguments As String, ByVal dicEnvironment As Dictionary(Of String, String), Optional ByVal strStartFolder As String = Nothing) As Process
        Dim strProgram As String = If(strStartFolder Is Nothing, strExePath, Uri.UnescapeDataString(New Uri(strStartFolder & "/").MakeRelativeUri(New Uri(strExePath)).ToString))
        Dim objInfo As New ProcessStartInfo("mono", """" & strProgram & """ " & strArguments)
        objInfo.UseShellExecute = False
        objInfo.WorkingDirectory = If(strStartFolder, IO.Path.GetDirectoryName(strExePath))
        objInfo.RedirectStandardOutput = True
        objInfo.EnvironmentVariables("MONO_IOMAP") = "all"
        If dicEnvironment IsNot Nothing Then
            For Each objPair As KeyValuePair(Of String, String) In dicEnvironment
                objInfo.EnvironmentVariables(objPair.Key) = objPair.Value
            Next
        End If
        Return Process.Start(objInfo)
    End Function

    ''' <summary>Waits until the condition holds or the time is up; True when it held.</summary>
    Public Function WaitFor(ByVal fnCondition As Func(Of Boolean), ByVal intSeconds As Integer) As Boolean
        Dim datEnd As Date = Now.AddSeconds(intSeconds)
        While Now < datEnd
            If fnCondition() Then Return True
            Threading.Thread.Sleep(200)
        End While
        Return fnCondition()
    End Function

    ''' <summary>Ends a program this test started (by its id), if it still runs.</summary>
    Public Sub StopProgram(ByVal objProcess As Process)
        Try
            If Not objProcess.HasExited Then objProcess.Kill()
            objProcess.WaitForExit(5000)
        Catch ex As Exception
        End Try
    End Sub
End Module

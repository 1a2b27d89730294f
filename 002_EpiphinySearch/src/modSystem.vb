Option Strict On
Option Explicit On 

Module modSystem
    Public frmMyMainWindow As New frmMain
    Public Sub main()
        Try
            Dim strWork1 As String
            Dim strFilename As String

            Try
                Dim intCommandPos As Integer = 0
                Dim strCommandLine As String = Environment.CommandLine
                ' Mono gives the command line unquoted: quote the exe and the argument as Windows
                ' does, so the lengths below hold.
                If Not strCommandLine.StartsWith("""") Then
                    strCommandLine = """" & Application.ExecutablePath & """"
                    If Environment.GetCommandLineArgs().Length > 1 Then strCommandLine = strCommandLine & " """ & Environment.GetCommandLineArgs()(1) & """"
                End If

                'grab the last parameter, in the format of: 
                '   "C:\EP\Program\EPLITE.exe" "C:\EDC\TEST1234.EDC"
                'if we are inside a valid edc by linking from the editor, or:
                '   "C:\EP\Program\EPLITE.exe"
                'if we are in startup mode by clicking on a shortcut, or some other way.
                'if it does not exist, "CommandLine" will return the path to the EP7Lite.exe:
                '   "C:\EP\Program\EPLITE.exe"
                If Len(strCommandLine) = Len(Application.ExecutablePath) + 2 Or _
                        Len(strCommandLine) = Len(Application.ExecutablePath) + 3 Then
                    ' A command line two or three characters longer than the exe path is just the
                    ' quoted path, with or without a trailing space, so no file was passed.
                    GoTo NormalStartup
                End If

                strWork1 = Mid$(strCommandLine, Len(Application.ExecutablePath) + 3)
                ' Drops the leading space and quote and the closing quote. A remainder under three
                ' characters gives a negative length, which throws into the handler below and ends
                ' the program.
                strFilename = Mid$(strWork1, 3, Len(strWork1) - 3)
                If Len(strFilename) = 0 Then
                    GoTo NormalStartup
                End If
                If ExamEdcFileFormat(strFilename) = False Then
                    ' Returns without showing the window, so the program exits.
                    Exit Sub
                End If
                ' Set before ShowDialog so the form's Load handler sees the path.
                frmMyMainWindow.SelectedEdcPath = strFilename
            Catch RunTimeException As System.Exception
                MessageBox.Show("Error in System Setup, please contact tech-support for help." & vbCrLf & Err.Description)
                End
            End Try

NormalStartup:

            ' Blocks until the form closes; main then returns and the program ends.
            frmMyMainWindow.ShowDialog()

        Catch E As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Public Function ExamEdcFileFormat(ByVal strGivenFilePath As String) As Boolean
        Try
            Return True
        Catch E As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Module

' Keeps an in-memory list of log entries for one OBVIRO session and writes it out as XML log files
' when the session ends. InitializeEpiLog starts a session: if entries remain from an earlier
' session it finalizes them first, then resets the list to a single start entry. Callers add
' entries through InsertLogItem. FinializeEpiLogFile appends a stop entry, writes a fresh
' per-project timestamped file, and then appends the same entries to a shared OBVIRO.log. Both
' writers load the XML into a DataSet, drop rows with an empty LogEvent, append every entry and
' save the file back.
Imports System.IO
Imports EltaTix

Namespace EPIPHINY
Module modLog

    ''' <summary>
    ''' Session-wide list of clsLogItem objects, shared by every method here; items are read
    ''' late-bound (aAllLogs.Item(i).LogType), so each item must expose the seven properties the
    ''' writers copy.
    ''' </summary>
    Private aAllLogs As New ArrayList

    Public Sub InitializeEpiLog()
        Try

            ' Earlier entries are flushed only when the list is non-empty. The Clear below runs
            ' whether or not finalizing succeeded, so after this call the list holds just the
            ' start entry.
            If aAllLogs Is Nothing Then
                'do nothing
            ElseIf aAllLogs.Count > 0 Then
                Call FinializeEpiLogFile()
            End If

            aAllLogs.Clear()

            ' The start entry is added directly rather than through InsertLogItem, so its
            ' LogDateTime is not stamped with Now here.
            Dim objAdding As New clsLogItem()
            With objAdding
                .LogType = "System Start/End"
                .LogEvent = "OBVIRO Project Starts"
            End With
            aAllLogs.Add(objAdding)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error@[SUB_InitializeEpiLog]" & ControlChars.NewLine & Err.Description, Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub InsertLogItem(ByVal aGivenLogItem As clsLogItem)
        Try
            With aGivenLogItem
                ' Any LogDateTime the caller set is overwritten, so entries carry the time they
                ' were inserted.
                .LogDateTime = Now
            End With

            aAllLogs.Add(aGivenLogItem)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error@[InsertLogItem]" & ControlChars.NewLine & Err.Description, Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Function FinializeEpiLogFile() As Boolean
        Dim strTargetLogFileName As String
        Dim strForwardSlash As String

        Try
            ' The stop entry is appended before writing, so both files end with it; the list is
            ' not cleared here, which is left to InitializeEpiLog.
            Dim aStopLogItem As New clsLogItem()
            With aStopLogItem
                .LogType = "System Start/End"
                .LogEvent = "OBVIRO Project Stops"
            End With
            aAllLogs.Add(aStopLogItem)

            strForwardSlash = FormatNowAsYYYYMMDD_HHMM()

            ' Builds DirectoryOfMetaLog\<ProjectName>_<stamp>.log; for a project named Site1 this
            ' gives Site1_<stamp>.log.
            strTargetLogFileName = MyProject.DirectoryOfMetaLog & "\" & MyProject.ProjectName & "_" & strForwardSlash & ".log"

            ' Passing True forces a fresh template copy over any file of that name, so the local
            ' file holds only this session's entries. On failure the global write is skipped.
            If WriteLocalLogFile(True, strTargetLogFileName) = False Then
                Return False
            End If

            ' The global file lives in the default worklog folder and, unlike the local one, is
            ' created from the template only when missing, so sessions accumulate in it.
            strTargetLogFileName = g_objEpiphinyConfig.DefaultWorklogFolder & "\" & "OBVIRO.log"

            If WriteGlobalLogFile(strTargetLogFileName) = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error@[Function_FinializeEpiLogFile]" & ControlChars.NewLine & Err.Description, Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Public Function MakeCopyFromTemplate_LogFile(ByVal strGivenDestinationPath As String) As Boolean

        Try
            Dim strWaitingForFix As String
            ' The template is looked up under the application path; every new log file starts as a
            ' copy of it.
            strWaitingForFix = g_strApplPath & "\Templates\ObviroLog.xml"

            If System.IO.File.Exists(strWaitingForFix) = False Then
                System.Windows.Forms.MessageBox.Show("XML template for OBVIRO Project Log File is missing, " & ControlChars.NewLine & strWaitingForFix & ControlChars.NewLine & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim objDLForm As New frmDownload()
                Dim objMatchDLItem As New clsDownloadItem()
                ' The download item is given the template's local path, and the copy below
                ' proceeds only when the dialog reports success.
                objMatchDLItem.SetValuesByLocalPath(strWaitingForFix, "")
                objDLForm.UserSelectedDownloadItem = objMatchDLItem
                objDLForm.StatusMessage = "XML template for OBVIRO Project Log File is missing, please download it from our web site."
                objDLForm.UserURL = gObviroConst.WebUrl_ObviroWebSite
                objDLForm.ShowDialog()
                If objDLForm.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' Overwrite is True, so an existing destination file is replaced by the template.
            System.IO.File.Copy(strWaitingForFix, strGivenDestinationPath, True)

            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error@[Function_MakeCopyFromTemplate_LogFile]" & ControlChars.NewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Public Function WriteLocalLogFile(ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        ' Or evaluates both sides; the template copy happens when a fresh file is requested or
        ' when the file does not exist yet.
        If blnUsingEmptyTemplate Or System.IO.File.Exists(strGivenDestinationPath) = False Then
            If MakeCopyFromTemplate_LogFile(strGivenDestinationPath) = False Then Return False
        End If

        Dim dsLog As New DataSet

        Dim drLogItem As DataRow
        Dim dtWorkTable As New DataTable

        Try

            Dim xmlFile As System.Xml.XmlTextReader
            xmlFile = New System.Xml.XmlTextReader(strGivenDestinationPath)
            ' With no resolver, external DTDs or entities referenced by the XML are not fetched
            ' while reading.
            xmlFile.XmlResolver = Nothing

            dsLog.Clear()
            Try
                dsLog.ReadXml(xmlFile)
                dtWorkTable = dsLog.Tables("ObviroLog")
            Finally
                ' The reader is closed in Finally so the file is released before WriteXml writes
                ' to the same path.
                xmlFile.Close()
            End Try

            If dtWorkTable Is Nothing Then
                MessageBox.Show("Format error." & ControlChars.NewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                ' The template must carry at least one ObviroLog row. An empty table is reported
                ' as a format error, and nothing is written.
                If dtWorkTable.Rows.Count = 0 Then
                    MessageBox.Show("Format error." & ControlChars.NewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

                'Clean up empty log event
                Dim irow As Integer
                For irow = 0 To dtWorkTable.Rows.Count - 1
                    drLogItem = dtWorkTable.Rows(irow)
                    ' A missing value comes back as DBNull, whose ToString is an empty string, so
                    ' such rows are deleted too; deleted rows are left out when the DataSet is
                    ' written back.
                    If drLogItem("LogEvent") Is Nothing Or Len(drLogItem("LogEvent").ToString) = 0 Then
                        drLogItem.Delete()
                    End If
                Next

            End If

            ' A non-zero count is treated as True. With no entries the file is not rewritten, yet
            ' the function still returns True.
            If aAllLogs.Count Then
                'Insert the new log
                Dim dlIndex As Integer
                For dlIndex = 0 To aAllLogs.Count - 1

                    drLogItem = dtWorkTable.NewRow()
                    ' Each property is converted with ToString, so a property left as Nothing
                    ' raises an exception that ends in the catch block and a False result.
                    drLogItem("ProjectName") = aAllLogs.Item(dlIndex).ProjectName.ToString
                    drLogItem("ProjectTemplatePath") = aAllLogs.Item(dlIndex).ProjectTemplatePath.ToString
                    drLogItem("ProjectUserName") = aAllLogs.Item(dlIndex).ProjectUserName.ToString
                    ' Date.ToString uses the current culture, so the stored text format depends on
                    ' the machine's regional settings.
                    drLogItem("LogDateTime") = aAllLogs.Item(dlIndex).LogDateTime.ToString
                    drLogItem("LogType") = aAllLogs.Item(dlIndex).LogType.ToString
                    drLogItem("LogEvent") = aAllLogs.Item(dlIndex).LogEvent.ToString
                    drLogItem("LogLink") = aAllLogs.Item(dlIndex).LogLink.ToString

                    dtWorkTable.Rows.Add(drLogItem)
                Next

                ' The whole DataSet is written back to the same path: the surviving template or
                ' earlier rows first, then the new entries.
                dsLog.WriteXml(strGivenDestinationPath)

            End If

            dtWorkTable.Dispose()
            dsLog.Dispose()
            Return True

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error @ [WriteLocalLogFile]" & ControlChars.NewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    Public Function WriteGlobalLogFile(ByVal strGivenDestinationPath As String) As Boolean

        ' No fresh-template option here; an existing global log is always reused, so its earlier
        ' rows are kept and new ones appended.
        If System.IO.File.Exists(strGivenDestinationPath) = False Then
            If MakeCopyFromTemplate_LogFile(strGivenDestinationPath) = False Then Return False
        End If

        Dim dsLog As New DataSet

        Dim drLogItem As DataRow
        Dim dtWorkTable As New DataTable

        Try

            Dim xmlFile As System.Xml.XmlTextReader
            xmlFile = New System.Xml.XmlTextReader(strGivenDestinationPath)
            xmlFile.XmlResolver = Nothing

            dsLog.Clear()
            Try
                dsLog.ReadXml(xmlFile)
                dtWorkTable = dsLog.Tables("ObviroLog")
            Finally
                xmlFile.Close()
            End Try

            If dtWorkTable Is Nothing Then
                MessageBox.Show("Format error." & ControlChars.NewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                If dtWorkTable.Rows.Count = 0 Then
                    MessageBox.Show("Format error." & ControlChars.NewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

                'Clean up empty log event
                For irow As Integer = dtWorkTable.Rows.Count - 1 To 0 Step -1
                    ' Rows are visited from last to first, so a row removed by Delete does not
                    ' shift the indices of rows still to be checked.
                    drLogItem = dtWorkTable.Rows(irow)
                    If drLogItem("LogEvent") Is Nothing Or Len(drLogItem("LogEvent").ToString) = 0 Then
                        drLogItem.Delete()
                    End If
                Next

            End If

            ' The full list is appended on every call, so the global file gains one row per entry
            ' each time this runs.
            If aAllLogs.Count Then
                'Insert the new log
                Dim dlIndex As Integer
                For dlIndex = 0 To aAllLogs.Count - 1

                    drLogItem = dtWorkTable.NewRow()
                    drLogItem("ProjectName") = aAllLogs.Item(dlIndex).ProjectName.ToString
                    drLogItem("ProjectTemplatePath") = aAllLogs.Item(dlIndex).ProjectTemplatePath.ToString
                    drLogItem("ProjectUserName") = aAllLogs.Item(dlIndex).ProjectUserName.ToString
                    drLogItem("LogDateTime") = aAllLogs.Item(dlIndex).LogDateTime.ToString
                    drLogItem("LogType") = aAllLogs.Item(dlIndex).LogType.ToString
                    drLogItem("LogEvent") = aAllLogs.Item(dlIndex).LogEvent.ToString
                    drLogItem("LogLink") = aAllLogs.Item(dlIndex).LogLink.ToString

                    dtWorkTable.Rows.Add(drLogItem)
                Next

                dsLog.WriteXml(strGivenDestinationPath)

            End If

            dtWorkTable.Dispose()
            dsLog.Dispose()
            Return True

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error @ [WriteGlobalLogFile]" & ControlChars.NewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    Public Function MakePrintableLog(ByRef strReturnHeaderString As String, ByRef strReturnBodyString As String) As Boolean

        Try

            Dim ilogcount As Integer
            Dim strLog As String
            ' Returns False before either output parameter is assigned when there are no entries.
            If aAllLogs Is Nothing Then
                Return False
            ElseIf aAllLogs.Count = 0 Then
                Return False
            End If

            strLog = ""
            ' The header comes from the current project settings and the configured default user
            ' name, not from the logged entries.
            strLog = "Project Name: " & MyProject.ProjectName & ControlChars.NewLine
            strLog &= ControlChars.NewLine & "Project Template Path: " & MyProject.ProjectTemplatePath
            strLog &= ControlChars.NewLine & "User Name: " & g_objEpiphinyConfig.DefaultUserName
            strLog &= ControlChars.NewLine & "Project Database: " & MyProject.ProjectCurrentSelectedDB
            strLog &= ControlChars.NewLine & "Project Parameter Meta List: " & MyProject.MetaParameterTemplate
            strLog &= ControlChars.NewLine & "Project Location Meta List: " & MyProject.MetaLocationTemplate
            strLog &= ControlChars.NewLine & "Project SampleDate Meta List: " & MyProject.MetaSampleDateTemplate
            strLog &= ControlChars.NewLine & "Project Limits Meta List: " & MyProject.MetaLimitsTemplate
            strLog &= ControlChars.NewLine & "Project Query Window User Interface Template: " & MyProject.MetaUIQueryTemplate
            strLog &= ControlChars.NewLine & "Project Graph Window User Interface Template: " & MyProject.MetaUIChartTemplate
            strLog &= ControlChars.NewLine

            strReturnHeaderString = strLog

            strLog = ""

            Dim strMetaFileName As String
            Dim sppFile As StreamWriter

            Dim strForwardSlash As String

            For ilogcount = 0 To aAllLogs.Count - 1

                ' For an entry of type "System Start/End", event "OBVIRO Project Starts" and no
                ' link, this yields a newline, "System Start/End", a tab and the time, then a
                ' newline, a tab and the event text.
                strLog &= ControlChars.NewLine & aAllLogs.Item(ilogcount).LogType & ControlChars.Tab & aAllLogs.Item(ilogcount).LogDateTime.ToString
                strLog &= ControlChars.NewLine & ControlChars.Tab & aAllLogs.Item(ilogcount).LogEvent
                ' The link line is added only for a non-empty LogLink; otherwise the loop moves to
                ' the next entry.
                If aAllLogs.Item(ilogcount).LogLink Is Nothing Or Len(aAllLogs.Item(ilogcount).LogLink) = 0 Then Continue For
                strLog &= ControlChars.NewLine & ControlChars.Tab & aAllLogs.Item(ilogcount).LogLink
            Next

            strReturnBodyString = strLog

            strForwardSlash = FormatNowAsYYYYMMDD_HHMM()

            ' The _PRN suffix keeps this file apart from the .log file that FinializeEpiLogFile
            ' writes with the same stamp.
            strMetaFileName = MyProject.DirectoryOfMetaLog & "\" & MyProject.ProjectName & "_" & strForwardSlash & "_PRN.log"

            'Write to Log File on Disk
            Try
                ' CreateText overwrites an existing file, and Process.Start opens the result with
                ' the program associated with .log files.
                sppFile = File.CreateText(strMetaFileName)
                sppFile.Write(strReturnHeaderString & ControlChars.NewLine & ControlChars.NewLine & strReturnBodyString)
                sppFile.Close()
                Process.Start(strMetaFileName)
            Catch exFile As Exception

            End Try

            ' Errors while writing or opening the file are swallowed above, so True means only
            ' that both strings were built.
            Return True

        Catch ex As Exception

            ' The header output may already be set when a later step fails and False is returned.
            Return False

        End Try

    End Function

End Module
End Namespace

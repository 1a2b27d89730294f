' Shared module for the news program, holding global settings, process matching, news loading and
' configuration-file access. LoadUpWebNews reads the news XML into a DataSet and turns each row
' that has an ID into a clsEpiphinyWebNews. When the file is missing it first calls
' DownLoadWebNews, which checks connectivity with CheckInternetConnection and then calls
' DownloadFromUrl. Three start-up and news-filter flags live in globals. ReadPreSetValues fills
' them from the configuration XML and MakeAllSetupsPermenent writes them back, both through
' ReadOrWriteTalneLioConfigurationTemplateFile, which stores each flag as ON or OFF text. Many
' functions report errors in a message box and return False or an empty string instead of
' throwing.
Option Compare Text
Option Explicit On

Imports System.Xml
Imports System.Data

Module modSystemTalneLio

    REM **********************************************************
    REM GLOBAL VARIABLES
    REM data paths; constent
    REM ***********************************************************
    Public g_strAppPath As String
    Public g_strLocalWebNewsPath As String
    ''' <summary>
    ''' Fixed US English culture, used by LoadUpWebNews as the second try when a NewsTime text does
    ''' not parse under the current culture.
    ''' </summary>
    Public g_myFixedCultureAsENUS As New System.Globalization.CultureInfo("EN-US")
    ''' <summary>
    ''' Shared flags: ReadPreSetValues loads them from the configuration file and
    ''' MakeAllSetupsPermenent saves them back. They keep these defaults until a read succeeds.
    ''' </summary>
    Public gRunItWhenEpiphinyStarts As Boolean = False
    Public gRunItWhenWindowsStarts As Boolean = False
    Public gShowSystemNewsOnly As Boolean = True
    ''' <summary>
    ''' Supplies the news download address used by DownLoadWebNews and the probe address used by
    ''' CheckInternetConnection.
    ''' </summary>
    Public g_objEpiphiclassConstent As New EltaTix.clsConstent

    ''' <summary>
    ''' True when the process runs the program strName (no extension) of this program's folder.
    ''' Windows names a process after its program file, in any letter case; Mono names every other
    ''' managed program mono-sgen, so there the program file is the first argument of the process's
    ''' command line (/proc/&lt;pid&gt;/cmdline) that is no option: a full path as it stands, a
    ''' relative one (from a working folder the program moves) found among the files the process
    ''' maps (/proc/&lt;pid&gt;/maps). A process that has ended, or another user's whose maps
    ''' can't be read, is no match.
    ''' </summary>
    Public Function IsProgramProcess(ByVal p As System.Diagnostics.Process, ByVal strName As String) As Boolean
        Try
            ' This is the Windows path, comparing the process name with strName without regard to
            ' case. Mono processes fall through to the /proc checks, and where there is no /proc
            ' folder the next test returns False.
            If p.ProcessName.ToUpper = strName.ToUpper Then Return True
            Dim strProc As String = "/proc/" & p.Id.ToString & "/"
            If Not IO.File.Exists(strProc & "cmdline") Then Return False
            ' Builds the expected program path, normalized the same way as the arguments: this
            ' executable's folder plus strName and .exe, with backslashes turned to slashes, made
            ' full and upper-cased. For example, executable /opt/app/Main.exe and strName Helper
            ' give /OPT/APP/HELPER.EXE.
            Dim strProgram As String = IO.Path.GetFullPath((IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\" & strName & ".exe").Replace("\", "/")).ToUpper
            ' cmdline holds the arguments separated by NUL characters. Skip(1) drops the first
            ' one, the runtime program itself. The first remaining argument that does not start
            ' with a dash decides the result, and later ones are never looked at.
            For Each strArg As String In IO.File.ReadAllText(strProc & "cmdline").Split(ChrW(0)).Skip(1)
                If Not strArg.StartsWith("-") Then
                    Dim strFile As String = strArg.Replace("\", "/")
                    ' A rooted argument is compared with the expected path as a normalized,
                    ' upper-cased full path.
                    If IO.Path.IsPathRooted(strFile) Then Return IO.Path.GetFullPath(strFile).ToUpper = strProgram
                    ' A relative argument must have the same file name, and some maps line must
                    ' end with a space and the full expected path. That shows the process mapped
                    ' this folder's file and not a same-named file elsewhere.
                    Return IO.Path.GetFileName(strFile).ToUpper = IO.Path.GetFileName(strProgram) AndAlso _
                        IO.File.ReadAllLines(strProc & "maps").Any(Function(strLine) strLine.ToUpper.EndsWith(" " & strProgram))
                End If
            Next
        Catch exEnded As InvalidOperationException
        Catch exEnded As IO.IOException
        Catch exOtherUser As UnauthorizedAccessException
        End Try
        ' Reached when no argument is a non-option, or after one of the caught errors.
        Return False
    End Function

    REM ***************************
    REM Get Current Building Number From Source Code
    REM ***************************
    Public Function GetCurrentBuildNumber() As Integer
        Try
            ' Third field of the executing assembly's version; the fixed value 2000 is returned
            ' only if reading it throws.
            Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build
        Catch ex As Exception
            Return 2000
        End Try
    End Function
    REM ********************************************************
    REM DATA LOAD UP BY PATH
    REM PURPOSE: Load the web news from the given data file
    REM PARAM: The list that receives the news items
    REM PARAM: Path of the news data file
    REM RETURN: True when the news were loaded
    REM ********************************************************
    Public Function LoadUpWebNews(ByRef aGivenArrayList As ArrayList, ByVal strGivenPath As String) As Boolean
        Try
            REM STEP 1-2: CHECK FILE EXISTANCE
            If IO.File.Exists(strGivenPath) = False Then
                ' A missing file is downloaded first. If that fails, nothing is read and the
                ' caller's list is left as it was.
                If DownLoadWebNews(strGivenPath) = False Then
                    Return False
                End If
            End If

            REM STEP 3: GET File Values to ds as a DataSet
            Dim NewsWebSet As New DataSet
            Dim tblEpiphinyWebNews As DataTable
            Dim rowTemp As DataRow
            Dim i As Integer
            Dim objWebNews As clsEpiphinyWebNews

            REM STEP 5
            Dim XmlFileTextReader As New XmlTextReader(strGivenPath)
            Try
            ' With no resolver, the reader does not fetch any DTD or external entity the file
            ' refers to.
            XmlFileTextReader.XmlResolver = Nothing
            REM STEP 8            
            NewsWebSet.Clear()
            ' ReadXml infers tables from element names, so a file with no EpiphinyWebNews elements
            ' leaves the table lookup below returning Nothing.
            NewsWebSet.ReadXml(XmlFileTextReader)

            REM *******************************************************************
            REM EpiphinyWebNews 
            REM *******************************************************************
            tblEpiphinyWebNews = NewsWebSet.Tables("EpiphinyWebNews")
            Finally
                ' Closing in Finally releases the file even when ReadXml throws; the outer Catch
                ' then reports the error.
                XmlFileTextReader.Close()
            End Try
            REM *******************************************************************
            REM Table validation
            REM *******************************************************************
            If tblEpiphinyWebNews Is Nothing Then
                ' Both validation failures return before the list is cleared, so the caller keeps
                ' its previous items.
                Windows.Forms.MessageBox.Show( _
                 "Invalid template format: " & Chr(13) & Chr(10) & strGivenPath _
                , "ERROR" _
                , Windows.Forms.MessageBoxButtons.OK _
                , Windows.Forms.MessageBoxIcon.Error)
                Return False
            End If
            REM *******************************************************************
            REM If there are no rows, we're done
            REM *******************************************************************
            If tblEpiphinyWebNews.Rows.Count = 0 Then
                Windows.Forms.MessageBox.Show( _
                 "Empty template file: " & Chr(13) & Chr(10) & strGivenPath _
                , "ERROR" _
                , Windows.Forms.MessageBoxButtons.OK _
                , Windows.Forms.MessageBoxIcon.Error)
                Return False
            End If
            REM *******************************************************************
            aGivenArrayList.Clear()
            ' The list has just been cleared. Rows whose ID column is missing, null or empty are
            ' skipped, so the list can end up shorter than the table, or even empty, while the
            ' function still returns True.
            For i = 0 To tblEpiphinyWebNews.Rows.Count - 1
                REM Get the current row
                rowTemp = tblEpiphinyWebNews.Rows(i)
                REM *******************************************************************
                REM EpiphinyWebNewsID
                REM *******************************************************************
                If tblEpiphinyWebNews.Columns.Contains("EpiphinyWebNewsID") = True _
                    AndAlso rowTemp("EpiphinyWebNewsID") IsNot System.DBNull.Value _
                       AndAlso Len(rowTemp("EpiphinyWebNewsID").ToString) > 0 Then

                    REM *******************************************************************
                    REM LOADE OBJECT ITEM
                    REM *******************************************************************
                    objWebNews = New clsEpiphinyWebNews(rowTemp("EpiphinyWebNewsID").ToString)
                    REM *******************************************************************
                    REM CATEGORY
                    REM *******************************************************************
                    If tblEpiphinyWebNews.Columns.Contains("NewsCategory") = True AndAlso rowTemp("NewsCategory") IsNot System.DBNull.Value Then
                        ' Each optional column is copied only when it exists and is not null.
                        ' Otherwise the field keeps its constructor default: empty text, False, or
                        ' the creation time for NewsTime.
                        objWebNews.NewsCategory = rowTemp("NewsCategory").ToString
                    End If
                    REM *******************************************************************
                    REM SUBJECTNAME
                    REM *******************************************************************
                    If tblEpiphinyWebNews.Columns.Contains("NewsSubjectName") = True AndAlso rowTemp("NewsSubjectName") IsNot System.DBNull.Value Then
                        objWebNews.NewsSubjectName = rowTemp("NewsSubjectName").ToString
                    End If
                    REM *******************************************************************
                    REM NewsTime
                    REM *******************************************************************
                    If tblEpiphinyWebNews.Columns.Contains("NewsTime") = True AndAlso rowTemp("NewsTime") IsNot System.DBNull.Value Then
                        Try
                            ' CDate first parses under the current culture; if that throws, the
                            ' text is parsed again as US English. If that second parse also fails,
                            ' the exception reaches the outer handler, and rows added earlier stay
                            ' in the list.
                            objWebNews.NewsTime = CDate(rowTemp("NewsTime").ToString)
                        Catch ex As Exception
                            objWebNews.NewsTime = CDate(DateTime.Parse(rowTemp("NewsTime").ToString, g_myFixedCultureAsENUS))
                        End Try
                    End If
                    REM *******************************************************************
                    REM NewsProvider
                    REM *******************************************************************
                    If tblEpiphinyWebNews.Columns.Contains("NewsProvider") = True AndAlso rowTemp("NewsProvider") IsNot System.DBNull.Value Then
                        objWebNews.NewsProvider = rowTemp("NewsProvider").ToString
                    End If
                    REM *******************************************************************
                    REM NewsTitle
                    REM *******************************************************************
                    If tblEpiphinyWebNews.Columns.Contains("NewsTitle") = True AndAlso rowTemp("NewsTitle") IsNot System.DBNull.Value Then
                        objWebNews.NewsTitle = rowTemp("NewsTitle").ToString
                    End If
                    REM *******************************************************************
                    REM NewsHeadLine
                    REM *******************************************************************
                    If tblEpiphinyWebNews.Columns.Contains("NewsHeadLine") = True AndAlso rowTemp("NewsHeadLine") IsNot System.DBNull.Value Then
                        objWebNews.NewsHeadLine = rowTemp("NewsHeadLine").ToString
                    End If
                    REM *******************************************************************
                    REM NewsLink
                    REM *******************************************************************
                    If tblEpiphinyWebNews.Columns.Contains("NewsLink") = True AndAlso rowTemp("NewsLink") IsNot System.DBNull.Value Then
                        objWebNews.NewsLink = rowTemp("NewsLink").ToString
                    End If
                    REM *******************************************************************
                    REM NewsAsRedAlert
                    REM *******************************************************************
                    If tblEpiphinyWebNews.Columns.Contains("NewsAsRedAlert") = True AndAlso rowTemp("NewsAsRedAlert") IsNot System.DBNull.Value Then
                        ' CBool accepts True or False text, or a number where zero means False.
                        ' Any other text throws, which ends the load through the outer handler.
                        objWebNews.NewsAsRedAlert = CBool(rowTemp("NewsAsRedAlert").ToString)
                    End If
                    REM ********************************************************
                    REM ADD A NEW NEW 
                    REM ********************************************************
                    aGivenArrayList.Add(objWebNews)
                End If
            Next i
            REM STEP 5
            Return True
        Catch ex As Exception
            ' Any read or conversion error lands here; items added before the failing row remain
            ' in the list.
            Windows.Forms.MessageBox.Show( _
            "Error @[LoadUpWebNews]" & Chr(13) & Chr(10) & Err.Description _
            , "Error: " & Err.Number.ToString _
            , Windows.Forms.MessageBoxButtons.OK _
            , Windows.Forms.MessageBoxIcon.Error _
            )
            Return False
        End Try
    End Function

    REM ********************************************************
    REM Download WebNws
    REM 1. ACT ABOUT THE INTERNET
    REM ********************************************************
    Public Function DownLoadWebNews(ByVal strGivebPath As String) As Boolean
        Try
            REM ********************************************************
            REM 1. STOP Trying If System Has NOT Connection
            REM ********************************************************
            If CheckInternetConnection() = False Then
                Return False
            End If
            Dim strURL As String = g_objEpiphiclassConstent.WebUrl_WebNews
            REM ********************************************************
            REM GET NOW AND SAVE IT 
            REM ********************************************************
            DownLoadWebNews = DownloadFromUrl(strURL, strGivebPath)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show( _
            Err.Description _
            , Err.Number.ToString _
            , Windows.Forms.MessageBoxButtons.OK _
            , Windows.Forms.MessageBoxIcon.Error _
            )
            Return False
        End Try
    End Function

    REM ********************************************************
    REM returns True if internet connection is available
    REM or FALSE otherwise. 
    REM ********************************************************
    Public Function CheckInternetConnection() As Boolean
        ' Probe request to the internet-check site. Any exception counts as offline, including a
        ' timeout or an error status, because GetResponse throws for those.
        Try
            REM Try the site set as the internet check (Google unless set otherwise)
            Dim theSite As Uri = New Uri(g_objEpiphiclassConstent.WebUrl_InternetCheck)
            ' GetResponse performs the request, so only reaching the next line counts as online.
            ' The response is then closed to release the connection.
            Dim theRequest As Net.WebRequest = Net.WebRequest.Create(theSite)
            Dim theResponse As Net.WebResponse = theRequest.GetResponse
            theResponse.Close()
            theResponse = Nothing
            CheckInternetConnection = True
        Catch ex As Exception
            CheckInternetConnection = False
        End Try
    End Function

    Public Function DownloadFromUrl(ByVal strGivenURL As String, ByVal strGivenPath As String) As Boolean
        Try
            Dim client As New System.Net.WebClient
            ' DownloadFile writes the response body to strGivenPath, creating the file or
            ' overwriting an existing one.
            client.DownloadFile(strGivenURL, strGivenPath)
            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Could not download the file." & Chr(13) _
                                          & Chr(10) & strGivenURL & Chr(13) & Chr(10) _
                                      & Err.Description, "System Error: " & Err.Number _
                                      , Windows.Forms.MessageBoxButtons.OK _
                                      , Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Returns the local time as the year, a two-digit month and day, then a two-digit hour, minute
    ''' and second, with no separators. For example, month 3, day 7 at 9:05:02 gives the year
    ''' followed by 0307090502.
    ''' </summary>
    Public Function MakeStandardTime() As String
        Try
            Dim strTime As String
            Dim strHour As String
            Dim strMinute As String
            Dim strSecond As String
            REM  step 1: calculate the month + year 
            If Month(Now) < 10 Then
                strTime = Year(Now) & "0" & Month(Now)
            Else
                strTime = Year(Now) & Month(Now)
            End If
            ' This block builds the full date part, adding a leading 0 to a month or day below 10,
            ' and replaces the month-only value set just above.
            If Month(Now) < 10 Then
                If DateAndTime.Day(Now) < 10 Then
                    strTime = Year(Now) & "0" & Month(Now) & "0" & DateAndTime.Day(Now)
                Else
                    strTime = Year(Now) & "0" & Month(Now) & DateAndTime.Day(Now)
                End If
            Else
                If DateAndTime.Day(Now) < 10 Then
                    strTime = Year(Now) & Month(Now) & "0" & DateAndTime.Day(Now)

                Else
                    strTime = Year(Now) & Month(Now) & DateAndTime.Day(Now)

                End If
            End If
            REM STEP 2 CALCULATE HOUR
            strHour = Now.Hour.ToString

            REM STEP3 CALCULATE MINUTES
            strMinute = Now.Minute.ToString
            REM STEP3 CALCULATE SECONDS
            strSecond = Now.Second.ToString
            If Len(strHour) = 0 Then
                strHour = "00"
            End If
            ' Hour, minute and second get the same padding, so 9 becomes 09 and 23 stays 23.
            If Len(strHour) = 1 Then
                strHour = "0" & strHour
            End If

            If Len(strMinute) = 0 Then
                strMinute = "00"
            End If
            If Len(strMinute) = 1 Then
                strMinute = "0" & strMinute
            End If

            If Len(strSecond) = 0 Then
                strSecond = "00"
            End If
            If Len(strSecond) = 1 Then
                strSecond = "0" & strSecond
            End If

            strTime = strTime & strHour & strMinute & strSecond

            REM STEP 4: PUT BACK
            Return strTime
        Catch ex As Exception
            ' An empty string is the failure result, after the error message is shown.
            Windows.Forms.MessageBox.Show(Err.Description, Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return ""
        End Try
    End Function
    REM **************************************
    REM MAKE ALL CHANGED PERMENENT
    REM **************************************
    Public Function MakeAllSetupsPermenent() As Boolean
        Try
            ' The file is read first so the object holds every stored field. The write step writes
            ' all five fields back, so InstantVariable1 and InstantVariable2, which this function
            ' never sets, keep their stored values.
            Dim objGivenEpiConfig As New EltaTix.clsEpiphinyConfigurations
            If ReadOrWriteTalneLioConfigurationTemplateFile(objGivenEpiConfig, True) = False Then
                Return False
            End If

            REM STEP 1: 
            objGivenEpiConfig.RunTalneLioWhenWindowsStarts = gRunItWhenWindowsStarts
            objGivenEpiConfig.RunTalneLioWhenEpiphinyStarts = gRunItWhenEpiphinyStarts
            objGivenEpiConfig.SystemNewsOnly = gShowSystemNewsOnly

            REM STEP 2:
            If ReadOrWriteTalneLioConfigurationTemplateFile(objGivenEpiConfig, False) = False Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(Err.Description, Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Function ReadPreSetValues() As Boolean
        Try
            Dim objGivenEpiConfig As New EltaTix.clsEpiphinyConfigurations

            REM STEP 2:
            If ReadOrWriteTalneLioConfigurationTemplateFile(objGivenEpiConfig, True) = False Then
                Return False
            End If
            ' The globals change only after a successful read; when the read returns False they
            ' keep their previous values.
            gRunItWhenWindowsStarts = CBool(objGivenEpiConfig.RunTalneLioWhenWindowsStarts)
            gRunItWhenEpiphinyStarts = CBool(objGivenEpiConfig.RunTalneLioWhenEpiphinyStarts)
            gShowSystemNewsOnly = CBool(objGivenEpiConfig.SystemNewsOnly)

            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(Err.Description, Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    REM ********************************************************
    REM KOSHER VALUES
    REM ********************************************************
    Public Function ReadOrWriteTalneLioConfigurationTemplateFile(ByRef objGivenEpiConfig As EltaTix.clsEpiphinyConfigurations, ByVal blnUserRead As Boolean) As Boolean
        Try
            REM STEP 1-2: CHECK THE NAUGHTYS
            REM IF FILE EXISTANCE
            If IO.File.Exists(objGivenEpiConfig.DefaultConfigTemplatePath) = False Then
                Return False
            End If
            REM STEP 3: GET File Values to ds as a DataSet
            Dim ds As New DataSet
            Dim dt As New DataTable
            Dim rowTemp As DataRow
            REM STEP 5
            Dim XmlFileTextReader As XmlTextReader = Nothing
            Try
                XmlFileTextReader = New XmlTextReader(objGivenEpiConfig.DefaultConfigTemplatePath)
                XmlFileTextReader.XmlResolver = Nothing
                REM STEP 8            
                ds.Clear()
                ds.ReadXml(XmlFileTextReader)
                ' Tables returns Nothing when the file has no EpiphinyConfiguration element. That
                ' replaces the empty table created above, and the next check catches it.
                dt = ds.Tables("EpiphinyConfiguration")
                XmlFileTextReader.Close()
            Catch ex As Exception
                If XmlFileTextReader IsNot Nothing Then XmlFileTextReader.Close()
                Windows.Forms.MessageBox.Show( _
                "EPIPHINY configuration template file XML-handler failed." _
                , "System error" _
                , Windows.Forms.MessageBoxButtons.OK _
                , Windows.Forms.MessageBoxIcon.Warning)
                Return False
            End Try
            REM *******************************************************************
            REM Table validation
            REM *******************************************************************
            If dt Is Nothing Then
                Windows.Forms.MessageBox.Show( _
                 "EPIPHINY configuration template file format is invalid." _
                , "System error" _
                , Windows.Forms.MessageBoxButtons.OK _
                , Windows.Forms.MessageBoxIcon.Warning)
                Return False
            End If
            REM *******************************************************************
            REM Must have ONE ROW ONLY
            REM *******************************************************************
            If dt.Rows.Count <> 1 Then
                Windows.Forms.MessageBox.Show( _
                  "EPIPHINY configuration template file format is invalid." _
                 , "System error" _
                 , Windows.Forms.MessageBoxButtons.OK _
                 , Windows.Forms.MessageBoxIcon.Warning)
                Return False
            End If
            REM *******************************************************************
            REM Get The Only Row Inside
            REM *******************************************************************
            rowTemp = dt.Rows(0)
            If blnUserRead = True Then
                ' In read mode each stored ON or OFF text becomes a Boolean. A missing column
                ' makes the row lookup throw, and the outer handler reports it.
                objGivenEpiConfig.RunTalneLioWhenEpiphinyStarts = cSpecialOnOffToBoolean(rowTemp("RunTalneLioWhenEpiphinyStarts").ToString)
                objGivenEpiConfig.RunTalneLioWhenWindowsStarts = cSpecialOnOffToBoolean(rowTemp("RunTalneLioWhenWindowsStarts").ToString)
                objGivenEpiConfig.SystemNewsOnly = cSpecialOnOffToBoolean(rowTemp("SystemNewsOnly").ToString)
                objGivenEpiConfig.InstantVariable1 = cSpecialOnOffToBoolean(rowTemp("InstantVariable1").ToString)
                objGivenEpiConfig.InstantVariable2 = cSpecialOnOffToBoolean(rowTemp("InstantVariable2").ToString)

            Else
                ' In write mode each Boolean is stored as ON or OFF in the same row, ready for the
                ' whole DataSet to be saved below.
                rowTemp("RunTalneLioWhenEpiphinyStarts") = cSpecialBooleanToOnOff(objGivenEpiConfig.RunTalneLioWhenEpiphinyStarts)
                rowTemp("RunTalneLioWhenWindowsStarts") = cSpecialBooleanToOnOff(objGivenEpiConfig.RunTalneLioWhenWindowsStarts)
                rowTemp("SystemNewsOnly") = cSpecialBooleanToOnOff(objGivenEpiConfig.SystemNewsOnly)
                rowTemp("InstantVariable1") = cSpecialBooleanToOnOff(objGivenEpiConfig.InstantVariable1)
                rowTemp("InstantVariable2") = cSpecialBooleanToOnOff(objGivenEpiConfig.InstantVariable2)
            End If
            If blnUserRead = True Then
            Else
                ' Only write mode saves, writing the DataSet that was read from this same path,
                ' now holding the changed row.
                ds.WriteXml(objGivenEpiConfig.DefaultConfigTemplatePath)
            End If

            dt.Dispose()
            ds.Dispose()

            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function cSpecialBooleanToOnOff(ByVal blnGivenValue As Boolean) As String
        If blnGivenValue = True Then
            Return "ON"
        End If

        Return "OFF"

    End Function

    Private Function cSpecialOnOffToBoolean(ByVal strGivenValue As String) As Boolean
        ' Nothing or empty text gives False. Len of Nothing is 0, so evaluating both sides of Or
        ' does not fail.
        If strGivenValue Is Nothing Or Len(strGivenValue) = 0 Then
            Return False

        End If

        ' Under Option Compare Text this test ignores case, so on and On also give True; any other
        ' text gives False.
        If strGivenValue = "ON" Then
            Return True
        End If

        Return False


    End Function
End Module

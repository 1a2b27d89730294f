Imports System.Collections.Generic
Imports Xunit

''' <summary>
''' The four small programs, each started as a user (or the program that calls it) starts it.
''' One class, so that no two of them run at once (TalneLio refuses a second copy of itself).
''' </summary>
Public Class SmallProgramsTests

    ''' <summary>
    ''' Builds a WebNews.xml text with one EpiphinyWebNews element per ID, in the order given. The
    ''' ID is reused as the title ("News &lt;ID&gt;") and as the link's file name, so a test can
    ''' match the titles the driver prints and the links it records to the items. The IDs read as
    ''' timestamps, and the tests treat a larger one as newer news.
    ''' </summary>
    Private Shared Function NewsFile(ByVal ParamArray strIDs() As String) As String
        ' The declaration with standalone="yes" and the NewDataSet root are the form
        ' DataSet.WriteXml writes, so the text reads back as a DataSet whose table is
        ' EpiphinyWebNews. Lines end in vbLf only, so a byte-for-byte comparison with a file is
        ' exact.
        Dim sbXml As New Text.StringBuilder("<?xml version=""1.0"" standalone=""yes""?>" & vbLf & "<NewDataSet>" & vbLf)
        For Each strID As String In strIDs
            sbXml.Append("  <EpiphinyWebNews><EpiphinyWebNewsID>" & strID & "</EpiphinyWebNewsID><NewsCategory>General</NewsCategory>" &
                         "<NewsSubjectName>1</NewsSubjectName><NewsTime>2026-01-01T12:00:00</NewsTime><NewsTitle>News " & strID & "</NewsTitle>" &
                         "<NewsHeadLine>Head line</NewsHeadLine><NewsLink>http://127.0.0.1/news/" & strID & ".html</NewsLink><NewsAsRedAlert>false</NewsAsRedAlert></EpiphinyWebNews>" & vbLf)
        Next
        Return sbXml.Append("</NewDataSet>" & vbLf).ToString()
    End Function

    ''' <summary>A home folder holding EPIPHINY\System\Epiphiny.xml with the given TalneLio options.</summary>
    Private Shared Function HomeWithOptions(ByVal strRunWhenEpiphinyStarts As String) As String
        ' Each call gets a folder of its own, so tests never share settings. It is passed as HOME,
        ' and the tests then read EPIPHINY/System/Epiphiny.xml under it back, as
        ' TalneLioSetupWritesItsOptionsIntoEpiphinyXml does.
        Dim strHome As String = IO.Path.Combine(IO.Path.GetTempPath(), "home-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        IO.Directory.CreateDirectory(IO.Path.Combine(strHome, "EPIPHINY", "System"))
        ' Only RunTalneLioWhenEpiphinyStarts takes the argument. RunTalneLioWhenWindowsStarts is
        ' always OFF, so the Setup test can check that ticking the other box leaves this one as it
        ' was.
        IO.File.WriteAllText(IO.Path.Combine(strHome, "EPIPHINY", "System", "Epiphiny.xml"),
            "<NewDataSet><EpiphinyConfiguration><RunTalneLioWhenEpiphinyStarts>" & strRunWhenEpiphinyStarts &
            "</RunTalneLioWhenEpiphinyStarts><RunTalneLioWhenWindowsStarts>OFF</RunTalneLioWhenWindowsStarts>" &
            "<SystemNewsOnly>ON</SystemNewsOnly><InstantVariable1>OFF</InstantVariable1><InstantVariable2>OFF</InstantVariable2>" &
            "</EpiphinyConfiguration></NewDataSet>")
        Return strHome
    End Function

    <Fact>
    Public Sub TalneLioNewsCheckReplacesOlderNewsWithTheSitesNewerNews()
        ' The site holds two items with larger IDs than the one local item (20251201120000), so
        ' its news count as newer.
        Dim strSite As String = IO.Path.Combine(IO.Path.GetTempPath(), "site-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        IO.Directory.CreateDirectory(strSite)
        Dim strSiteNews As String = NewsFile("20260101120000", "20260201120000")
        IO.File.WriteAllText(IO.Path.Combine(strSite, "WebNews.xml"), strSiteNews)
        Dim strFolder As String = NewProgramFolder("TalneLio.exe", "EltaTix.dll")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "WebNews.xml"), NewsFile("20251201120000"))
        ' The server's Using ends only after the Finally has stopped TalneLio, so the site is
        ' served for as long as the program runs. BaseUrl goes into both EltaTix URLs, for the
        ' download and for the internet check.
        Using objSite As New LocalWebServer(strSite)
            ' "True" is the command line of a user's start, the same one the driver's TalneLioMain
            ' stands for.
            Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "TalneLio.exe"), "True", New Dictionary(Of String, String) From {
                {"HOME", HomeWithOptions("OFF")},
                {"EltaTix_WebDownloadUrl", objSite.BaseUrl},
                {"EltaTix_InternetCheckUrl", objSite.BaseUrl}})
            Try
                ' The whole text must equal the site's file, so the site's copy has to arrive
                ' unchanged rather than be rewritten. WaitFor polls because the check runs in
                ' TalneLio's own process, at a time the test can't see.
                Assert.True(WaitFor(Function() IO.File.ReadAllText(IO.Path.Combine(strFolder, "WebNews.xml")) = strSiteNews, 40),
                            "WebNews.xml was not replaced by the newer news of the site")
                ' A user's start must not end once the check is done. This is checked after the
                ' news have arrived.
                Assert.False(objRun.HasExited, "a user's start keeps TalneLio running")
            Finally
                ' In the Finally, so that a failed assert still ends TalneLio. A copy left running
                ' would make later TalneLio starts refuse to run.
                StopProgram(objRun)
            End Try
        End Using
    End Sub

    ''' <summary>Runs TalneLio's window in the driver (SMALLPROGRAMS_DRIVER TalneLio-<job>) from a
    ''' folder holding the given WebNews.xml, with the news site at strSiteUrl; returns what it wrote.</summary>
    Private Shared Function RunTalneLioWindow(ByVal strJob As String, ByVal strFolder As String, ByVal strLocalNews As String, ByVal strSiteUrl As String) As String
        ' The local news are written before the start, because the window reads them when it
        ' opens.
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "WebNews.xml"), strLocalNews)
        ' The driver copy runs job "TalneLio-<job>". Driver.Main cuts off the first 9 characters
        ' for TalneLioMain ("TalneLio-Browse" gives "Browse") or the first 13 for TalneLioEdit
        ' ("TalneLio-EditRemoveAndSave" gives "RemoveAndSave").
        Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), "True", New Dictionary(Of String, String) From {
            {"SMALLPROGRAMS_DRIVER", "TalneLio-" & strJob}, {"HOME", HomeWithOptions("OFF")},
            {"EltaTix_WebDownloadUrl", strSiteUrl}, {"EltaTix_InternetCheckUrl", strSiteUrl}})
        ' All output is read before waiting, so the child can't block on a full output pipe.
        ' ReadToEnd returns only once the child has closed its output.
        Dim strOut As String = objRun.StandardOutput.ReadToEnd()
        ' After 30 seconds the run counts as hung. StopProgram still ends the process, and the
        ' assert message carries everything it wrote.
        Dim blnEnded As Boolean = objRun.WaitForExit(30000)
        StopProgram(objRun)
        Assert.True(blnEnded, strOut)
        ' Removing vbCr lets every expectation be written with vbLf alone.
        Return strOut.Replace(vbCr, "")
    End Function

    <Fact>
    Public Sub TalneLioBrowsesTheNewsAndHidesAndShowsFromTheTray()
        ' Newest first; ◄ stops at the oldest, ► goes back; the tray menu hides and shows the window.
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "TalneLio.exe", "EltaTix.dll")
        ' The items are given oldest first, yet the window starts on 20260201120000 ("Newest
        ' first"). Trace: ◄ goes to 20260101120000, a second ◄ stays there, ► returns to
        ' 20260201120000, cmunHide (the member's name as spelled) hides the window, and cmnuShow
        ' shows it again.
        Dim strOut As String = RunTalneLioWindow("Browse", strFolder, NewsFile("20260101120000", "20260201120000"), "http://127.0.0.1:9/")
        ' Contains over one block of lines checks their order too, while still allowing other
        ' lines, such as messages, around it. " (hidden)" is what the driver adds when the form is
        ' not Visible.
        Assert.Contains("start: News 20260201120000" & vbLf & "btnOptionsBackward: News 20260101120000" & vbLf &
                        "btnOptionsBackward: News 20260101120000" & vbLf & "btnOptionsForward: News 20260201120000" & vbLf &
                        "cmunHide: News 20260201120000 (hidden)" & vbLf & "cmnuShow: News 20260201120000" & vbLf, strOut)
    End Sub

    <Fact>
    Public Sub TalneLioNewsLinkOpensOnlyWebLinks()
        ' Under Mono, Process.Start(url) runs a program at <working folder>/<url> when one is there:
        ' a recorder stands there instead of a browser, so the test sees what the link hands on.
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "TalneLio.exe", "EltaTix.dll")
        Dim strRecorder As String = IO.Path.Combine(strFolder, "http:", "127.0.0.1", "news", "20260201120000.html")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strRecorder))
        ' The script appends $0, the path it was run by, to opened.txt. Appending means a second
        ' opening would add a second line, which the exact comparison below would catch.
        IO.File.WriteAllText(strRecorder, "#!/bin/sh" & vbLf & "echo ""$0"" >> """ & strFolder & "/opened.txt""" & vbLf)
        ' The script must be executable to be run as a program. WaitForExit makes sure the mode is
        ' set before TalneLio starts.
        Process.Start("chmod", "+x """ & strRecorder & """").WaitForExit()
        ' The older item's link becomes a file: URL, and only the newer item keeps a web link. The
        ' Link job clicks the picture on the newest item, steps back, then clicks the picture on
        ' the older item.
        Dim strNews As String = NewsFile("20260101120000", "20260201120000").Replace("http://127.0.0.1/news/20260101120000.html", "file:///etc/hostname")
        Dim strOut As String = RunTalneLioWindow("Link", strFolder, strNews, "http://127.0.0.1:9/")
        ' The file appears only when the recorder runs, so it is waited for. Its exact content
        ' then shows that one web link was handed on, once, with the URL unchanged.
        Assert.True(WaitFor(Function() IO.File.Exists(IO.Path.Combine(strFolder, "opened.txt")), 10), strOut)
        Assert.Equal(strFolder & "/http://127.0.0.1/news/20260201120000.html" & vbLf, IO.File.ReadAllText(IO.Path.Combine(strFolder, "opened.txt")))
        ' The older item's file link is refused with a message.
        Assert.Contains("message: Unable to open link that was clicked.", strOut)
    End Sub

    ''' <summary>
    ''' Forward shows 20251201120000, the larger of the site's two IDs, so the window's list was
    ''' reloaded from the fetched file after W.
    ''' </summary>
    <Fact>
    Public Sub TalneLioWButtonFetchesTheSitesNewsAndReloadsThem()
        ' The site's news are older, so the start's check keeps the local file; W takes them anyway.
        Dim strSite As String = IO.Path.Combine(IO.Path.GetTempPath(), "site-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        IO.Directory.CreateDirectory(strSite)
        Dim strSiteNews As String = NewsFile("20251101120000", "20251201120000")
        IO.File.WriteAllText(IO.Path.Combine(strSite, "WebNews.xml"), strSiteNews)
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "TalneLio.exe", "EltaTix.dll")
        Using objSite As New LocalWebServer(strSite)
            Dim strOut As String = RunTalneLioWindow("W", strFolder, NewsFile("20260101120000"), objSite.BaseUrl)
            ' Checked after RunTalneLioWindow has returned, that is after the driver ended, so no
            ' wait is needed.
            Assert.Equal(strSiteNews, IO.File.ReadAllText(IO.Path.Combine(strFolder, "WebNews.xml")))
            Assert.Contains("btnOptionsForward: News 20251201120000", strOut)
        End Using
    End Sub

    ''' <summary>
    ''' Every item gets a NewsProvider element, which NewsFile doesn't write, placed just before its
    ''' NewsTitle. The editor tests use this form.
    ''' </summary>
    Private Shared Function EditorNewsFile(ByVal ParamArray strIDs() As String) As String
        Return NewsFile(strIDs).Replace("<NewsTitle>", "<NewsProvider>Vendor</NewsProvider><NewsTitle>")
    End Function

    <Fact>
    Public Sub TalneLioNewsEditorSaveAfterTheOnlyItemIsRemovedReportsTheEmptyList()
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "TalneLio.exe", "EltaTix.dll")
        Dim strNews As String = EditorNewsFile("20260101120000")
        Dim strOut As String = RunTalneLioWindow("EditRemoveAndSave", strFolder, strNews, "")
        ' The driver prints "saved" only after the Save click returns. The message line coming
        ' first means the box was shown, and answered by the driver's timer, while Save ran.
        Assert.Contains("message: Empty webNews." & vbLf & "saved" & vbLf, strOut)
        ' The file the single item came from is left byte for byte as it was.
        Assert.Equal(strNews, IO.File.ReadAllText(IO.Path.Combine(strFolder, "WebNews.xml")))
    End Sub

    <Fact>
    Public Sub TalneLioNewsEditorRefreshOfAFileWithABadRowLeavesNothingToSaveOverIt()
        ' The user steps back to the oldest of three items; the file is then changed on disk, its
        ' second item's red-alert flag no boolean, and Refresh fails on that row. Save then writes
        ' no part of the list over the file.
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "TalneLio.exe", "EltaTix.dll")
        ' The search text includes the end of the second item's link, so only that item's flag
        ' becomes "maybe". The first and third items have other IDs in their links and keep
        ' "false".
        Dim strChanged As String = EditorNewsFile("20260101120000", "20260201120000", "20260301120000").Replace(
            "20260201120000.html</NewsLink><NewsAsRedAlert>false", "20260201120000.html</NewsLink><NewsAsRedAlert>maybe")
        ' The EditRefreshAndSave job copies this file over WebNews.xml after two ◄ presses. With
        ' three items that moves the view from 20260301120000 to 20260101120000.
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "WebNewsChanged.xml"), strChanged)
        Dim strOut As String = RunTalneLioWindow("EditRefreshAndSave", strFolder, EditorNewsFile("20260101120000", "20260201120000", "20260301120000"), "")
        Assert.Contains("message: Empty webNews." & vbLf & "saved" & vbLf, strOut)
        ' WebNews.xml must still hold exactly the changed text that the job copied in, so Save
        ' wrote nothing over it.
        Assert.Equal(strChanged, IO.File.ReadAllText(IO.Path.Combine(strFolder, "WebNews.xml")))
    End Sub

    <Fact>
    Public Sub TalneLioStartedByEpiphinyQuitsWhenItsOptionIsOff()
        Dim strFolder As String = NewProgramFolder("TalneLio.exe", "EltaTix.dll")
        ' "False" is the other command line. With the option OFF in HOME, TalneLio must end by
        ' itself.
        Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "TalneLio.exe"), "False", New Dictionary(Of String, String) From {
            {"HOME", HomeWithOptions("OFF")},
            {"EltaTix_WebDownloadUrl", "http://127.0.0.1:9/"},
            {"EltaTix_InternetCheckUrl", "http://127.0.0.1:9/"}})
        Dim blnEnded As Boolean = objRun.WaitForExit(30000)
        StopProgram(objRun)
        Assert.True(blnEnded, "TalneLio kept running although 'Run TalneLio when EPIPHINY starts' is off")
        ' ExitCode is read after StopProgram. If the run ended by itself (blnEnded true), this is
        ' the code it chose: 0.
        Assert.Equal(0, objRun.ExitCode)
    End Sub

    <Fact>
    Public Sub TalneLioSetupWritesItsOptionsIntoEpiphinyXml()
        Dim strHome As String = HomeWithOptions("OFF")
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "TalneLio.exe", "EltaTix.dll")
        ' strHome is kept in a variable because the same file is read back once the run has ended.
        Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), "",
                                          New Dictionary(Of String, String) From {{"SMALLPROGRAMS_DRIVER", "TalneLio-Setup"}, {"HOME", strHome}})
        Dim blnEnded As Boolean = objRun.WaitForExit(30000)
        StopProgram(objRun)
        Assert.True(blnEnded)
        Dim dsConfig As New DataSet
        dsConfig.ReadXml(IO.Path.Combine(strHome, "EPIPHINY", "System", "Epiphiny.xml"))
        ' HomeWithOptions writes one EpiphinyConfiguration element, so row 0 is the only row.
        Dim drConfig As DataRow = dsConfig.Tables("EpiphinyConfiguration").Rows(0)
        Assert.Equal("ON", drConfig("RunTalneLioWhenEpiphinyStarts").ToString())
        Assert.Equal("OFF", drConfig("RunTalneLioWhenWindowsStarts").ToString())
    End Sub

    <Fact>
    Public Sub EpiphinySearchShowsTheEdcFileOfItsCommandLine()
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "EpiphinySearch.exe")
        Dim strEdc As String = IO.Path.Combine(strFolder, "TEST1234.EDC")
        ' The file is empty because only its path is shown, taken from the command line.
        IO.File.WriteAllText(strEdc, "")
        ' The Search job calls EpiphinySearch's main, which shows the window modally. A timer
        ' prints every status-bar panel and closes the window, so main returns.
        Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), strEdc,
                                          New Dictionary(Of String, String) From {{"SMALLPROGRAMS_DRIVER", "Search"}})
        Dim strOut As String = objRun.StandardOutput.ReadToEnd()
        Dim blnEnded As Boolean = objRun.WaitForExit(30000)
        StopProgram(objRun)
        Assert.True(blnEnded)
        Assert.Contains("Selected File: " & strEdc, strOut)
    End Sub

    <Fact>
    Public Sub UpdatesCancelDeletesTheDownloadedFiles()
        ' Before the run: installed version "1", site version "2", an old EltaTix.dll, and two
        ' downloaded .web files.
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "Updates.exe")
        IO.Directory.CreateDirectory(IO.Path.Combine(strFolder, "System"))
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "System", "OBVIRO.version"), "1")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "System", "WebObviro.version"), "2")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "EltaTix.dll"), "old")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "EltaTix.web"), "new")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "ValiTest.web"), "new")
        ' README's start: Updates.exe <program folder>\System\OBVIRO.version (quoted here, as Mono
        ' splits the arguments the way a shell does).
        Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), "'" & strFolder & "\System\OBVIRO.version'",
                                          New Dictionary(Of String, String) From {{"SMALLPROGRAMS_DRIVER", "Updates-Cancel"}})
        Dim blnEnded As Boolean = objRun.WaitForExit(30000)
        StopProgram(objRun)
        Assert.True(blnEnded)
        ' Cancel removes every download and the site's version file. It keeps the installed DLL
        ' and the installed version.
        Assert.False(IO.File.Exists(IO.Path.Combine(strFolder, "EltaTix.web")))
        Assert.False(IO.File.Exists(IO.Path.Combine(strFolder, "ValiTest.web")))
        Assert.False(IO.File.Exists(IO.Path.Combine(strFolder, "System", "WebObviro.version")))
        Assert.Equal("old", IO.File.ReadAllText(IO.Path.Combine(strFolder, "EltaTix.dll")))
        Assert.Equal("1", IO.File.ReadAllText(IO.Path.Combine(strFolder, "System", "OBVIRO.version")))
    End Sub

    <Fact>
    Public Sub TalneLioQuitsWhenACopyStartedLikeEpiphinyStartsItRunsAlready()
        ' mono <folder>/TalneLio.exe, as EPIPHINY's RunTalneLio starts it: Mono names that process
        ' mono-sgen, so only the program file of its command line tells it apart.
        Dim strFolder As String = NewProgramFolder("TalneLio.exe", "EltaTix.dll")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "WebNews.xml"), NewsFile("20260101120000"))
        Dim dicEnvironment As New Dictionary(Of String, String) From {
            {"HOME", HomeWithOptions("OFF")}, {"EltaTix_WebDownloadUrl", "http://127.0.0.1:9/"}, {"EltaTix_InternetCheckUrl", "http://127.0.0.1:9/"}}
        ' Both copies get the same HOME and URLs, so they differ only in when they start.
        Dim objFirst As Process = StartMono(IO.Path.Combine(strFolder, "TalneLio.exe"), "True", dicEnvironment)
        Try
            ' The pause gives the first copy time to be running before the second one looks for
            ' it.
            Threading.Thread.Sleep(5000)
            Dim objSecond As Process = StartMono(IO.Path.Combine(strFolder, "TalneLio.exe"), "True", dicEnvironment)
            Dim blnEnded As Boolean = objSecond.WaitForExit(30000)
            StopProgram(objSecond)
            Assert.True(blnEnded, "a second TalneLio kept running beside the first")
            ' Only the copy started second may end. The first must stay, checked while the Finally
            ' has not yet stopped it.
            Assert.False(objFirst.HasExited, "the first TalneLio keeps running")
        Finally
            StopProgram(objFirst)
        End Try
    End Sub

    <Fact>
    Public Sub EpiphinyCheckForUpdatesDownloadsTheNewerFileAndStartsUpdatesOnTheVersionFile()
        ' EPIPHINY's Check for Updates task in the driver, from a program folder of its own with the
        ' template its version file is made from and a script standing for Updates.exe that writes
        ' how it was started; the site lists a newer RapidReport.
        Dim strSite As String = IO.Path.Combine(IO.Path.GetTempPath(), "site-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        IO.Directory.CreateDirectory(strSite)
        ' The file the site offers for the newer RapidReport. The driver marks it newer by writing
        ' "99" as RapidReport's version into OBVIRO.version.xml in SMALLPROGRAMS_SITE.
        IO.File.WriteAllText(IO.Path.Combine(strSite, "RapidReport.dll"), "new")
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "SmallPrograms.Tests.exe.config", "OBVIRO.exe", "EltaTix.dll", "RapidReport.dll", "ValiTest.dll",
                                                   "SensorDataFastLane.dll", "System.Resources.Extensions.dll", "System.Memory.dll", "System.Runtime.CompilerServices.Unsafe.dll")
        IO.Directory.CreateDirectory(IO.Path.Combine(strFolder, "System"))
        IO.Directory.CreateDirectory(IO.Path.Combine(strFolder, "Templates"))
        ' The template comes from beside the test assembly, because EPIPHINY makes its version
        ' file from it under Templates.
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ChildProgram).Assembly.Location), "Templates", "ValidValueListTemplate.xml"), IO.Path.Combine(strFolder, "Templates", "ValidValueListTemplate.xml"))
        Dim strUpdates As String = IO.Path.Combine(strFolder, "Updates.exe")
        ' The script writes "$0 $1", the path it was started by and its first argument. It uses >
        ' so that only the last start is kept.
        IO.File.WriteAllText(strUpdates, "#!/bin/sh" & vbLf & "echo ""$0 $1"" > """ & strFolder & "/started.txt""" & vbLf)
        Process.Start("chmod", "+x """ & strUpdates & """").WaitForExit()
        Using objSite As New LocalWebServer(strSite)
            Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), "", New Dictionary(Of String, String) From {
                {"SMALLPROGRAMS_DRIVER", "EPIPHINY-CheckForUpdates"}, {"SMALLPROGRAMS_SITE", strSite}, {"HOME", HomeWithOptions("OFF")},
                {"EltaTix_WebDownloadUrl", objSite.BaseUrl}, {"EltaTix_InternetCheckUrl", objSite.BaseUrl}})
            Try
                ' The driver returns 0 only if SendCommendToTaskPool returned True, so a nonzero
                ' code is a failed task, not a hang.
                Assert.True(objRun.WaitForExit(60000) AndAlso objRun.ExitCode = 0, "EPIPHINY's Check for Updates did not end")
            Finally
                StopProgram(objRun)
            End Try
        End Using
        ' The download is stored beside the program under the name with .web in place of .dll.
        Assert.Equal("new", IO.File.ReadAllText(IO.Path.Combine(strFolder, "RapidReport.web")))
        ' Updates is started as the program of the folder, on the folder's version file.
        Dim strStarted As String = IO.Path.Combine(strFolder, "started.txt")
        ' Expected content: "<folder>/Updates.exe <folder>/System/OBVIRO.version" plus vbLf. A
        ' path resolved against any other folder fails the comparison.
        Assert.True(WaitFor(Function() IO.File.Exists(strStarted) AndAlso IO.File.ReadAllText(strStarted) = strUpdates & " " & IO.Path.Combine(strFolder, "System", "OBVIRO.version") & vbLf, 10),
                    If(IO.File.Exists(strStarted), IO.File.ReadAllText(strStarted), "Updates was not started"))
    End Sub

    <Fact>
    Public Sub EpiphinyRunTalneLioStartsTalneLioAsTheProgramOfItsFolder()
        ' EPIPHINY's Help > Run TalneLio in the driver, from a program folder holding EPIPHINY and
        ' TalneLio: TalneLio, started by the user, fetches the site's newer news into its folder.
        ' With the folder above for its own, it can't load EltaTix.dll beside it and fetches none.
        Dim strSite As String = IO.Path.Combine(IO.Path.GetTempPath(), "site-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        IO.Directory.CreateDirectory(strSite)
        Dim strSiteNews As String = NewsFile("20260101120000", "20260201120000")
        IO.File.WriteAllText(IO.Path.Combine(strSite, "WebNews.xml"), strSiteNews)
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "SmallPrograms.Tests.exe.config", "OBVIRO.exe", "TalneLio.exe", "EltaTix.dll",
                                                   "System.Resources.Extensions.dll", "System.Memory.dll", "System.Runtime.CompilerServices.Unsafe.dll")
        ' The local item has a smaller ID than both site items, so the site's news are newer.
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "WebNews.xml"), NewsFile("20251201120000"))
        Using objSite As New LocalWebServer(strSite)
            Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), "", New Dictionary(Of String, String) From {
                {"SMALLPROGRAMS_DRIVER", "EPIPHINY-RunTalneLio"}, {"HOME", HomeWithOptions("OFF")},
                {"EltaTix_WebDownloadUrl", objSite.BaseUrl}, {"EltaTix_InternetCheckUrl", objSite.BaseUrl}})
            Try
                ' The driver returns 0 right after the menu click. TalneLio runs on in its own
                ' process, so its fetch is awaited next.
                Assert.True(objRun.WaitForExit(30000) AndAlso objRun.ExitCode = 0, "EPIPHINY's Run TalneLio did not end")
                Assert.True(WaitFor(Function() IO.File.ReadAllText(IO.Path.Combine(strFolder, "WebNews.xml")) = strSiteNews, 40),
                            "TalneLio did not fetch the site's news into its folder")
            Finally
                StopProgram(objRun)
                ' TalneLio, started by EPIPHINY: the process whose command line names the folder.
                For Each objProcess As Process In Process.GetProcesses()
                    Try
                        ' A process can end, or be unreadable, between GetProcesses and the read.
                        ' That IOException is skipped so that the loop goes on.
                        If IO.File.ReadAllText("/proc/" & objProcess.Id & "/cmdline").Contains(strFolder) Then StopProgram(objProcess)
                    Catch ex As IO.IOException
                    End Try
                Next
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UpdatesOkEndsTalneLioAndObviroInstallsAndRestartsObviro()
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "Updates.exe", "EltaTix.dll")
        IO.Directory.CreateDirectory(IO.Path.Combine(strFolder, "System"))
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "System", "OBVIRO.version"), "1")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "System", "WebObviro.version"), "2")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "EltaTix.web"), "new")
        ' The new OBVIRO.exe is a copy of the driver, which started as OBVIRO.exe marks the folder it
        ' takes for its own.
        IO.File.Copy(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), IO.Path.Combine(strFolder, "OBVIRO.web"))
        ' The running OBVIRO and TalneLio are copies of the driver (OBVIRO's a byte longer, so that
        ' the install shows) that have opened a project in a folder of their own. OBVIRO was started
        ' as README starts it, by a path relative to the folder it was started from.
        For Each strName As String In {"OBVIRO.exe", "TalneLio.exe"}
            IO.File.Copy(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), IO.Path.Combine(strFolder, strName))
        Next
        ' One byte makes the running OBVIRO.exe differ from the driver. The byte comparison after
        ' the update then holds only if OBVIRO.web was copied over it.
        IO.File.AppendAllText(IO.Path.Combine(strFolder, "OBVIRO.exe"), "0")
        ' Called with no files, this gives an empty folder for the project, away from the program
        ' folder.
        Dim strProjects As String = NewProgramFolder()
        Dim strProject As String = IO.Path.Combine(strProjects, "Test.epi")
        IO.File.WriteAllText(strProject, "")
        ' The relative path "<folder name>/OBVIRO.exe", run from the parent folder, is how README
        ' starts OBVIRO.
        Dim objInfo As New ProcessStartInfo("mono", IO.Path.GetFileName(strFolder) & "/OBVIRO.exe " & strProject) With {.UseShellExecute = False, .WorkingDirectory = IO.Path.GetDirectoryName(strFolder)}
        objInfo.EnvironmentVariables("SMALLPROGRAMS_DRIVER") = "Opened"
        Dim objObviro As Process = Process.Start(objInfo)
        Dim objTalneLio As Process = StartMono(IO.Path.Combine(strFolder, "TalneLio.exe"), strProject, New Dictionary(Of String, String) From {{"SMALLPROGRAMS_DRIVER", "Opened"}})
        Try
            ' With the Opened job, each copy makes the project's folder its working folder and
            ' writes "<exe name>.opened" there, so both marks mean both copies have opened the
            ' project.
            Assert.True(WaitFor(Function() IO.File.Exists(IO.Path.Combine(strProjects, "OBVIRO.exe.opened")) AndAlso IO.File.Exists(IO.Path.Combine(strProjects, "TalneLio.exe.opened")), 30))
            ' As EPIPHINY's About window starts it: <program folder>/System/OBVIRO.version.
            Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), IO.Path.Combine(strFolder, "System", "OBVIRO.version"),
                                              New Dictionary(Of String, String) From {{"SMALLPROGRAMS_DRIVER", "Updates-OK"}})
            Dim blnEnded As Boolean = objRun.WaitForExit(60000)
            StopProgram(objRun)
            Assert.True(blnEnded)
            ' Both copies run until killed (Sleep Infinite), so their ending within 5 seconds can
            ' only come from Updates.
            Assert.True(objTalneLio.WaitForExit(5000), "TalneLio was not ended")
            Assert.True(objObviro.WaitForExit(5000), "Obviro was not ended")
            Assert.Equal("new", IO.File.ReadAllText(IO.Path.Combine(strFolder, "EltaTix.dll")))
            Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe")), IO.File.ReadAllBytes(IO.Path.Combine(strFolder, "OBVIRO.exe")))
            Assert.True(WaitFor(Function() IO.File.Exists(IO.Path.Combine(strFolder, "restarted")), 20), "OBVIRO was not started again as the program of its folder")
            ' The installed version becomes the site's "2" from WebObviro.version.
            Assert.Equal("2", IO.File.ReadAllText(IO.Path.Combine(strFolder, "System", "OBVIRO.version")))
            Assert.False(IO.File.Exists(IO.Path.Combine(strFolder, "OBVIRO.web")))
        Finally
            ' In the Finally, so that copies left running by a failed assert are still ended.
            StopProgram(objObviro)
            StopProgram(objTalneLio)
        End Try
    End Sub

    <Fact>
    Public Sub UpdatesOkStopsAtAFileItCannotReplace()
        ' RapidReport's download came, but RapidReport.dll is not installed: the update stops
        ' there with its error (the downloads are deleted), and does not go on to ValiTest.
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "Updates.exe", "EltaTix.dll")
        IO.Directory.CreateDirectory(IO.Path.Combine(strFolder, "System"))
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "System", "OBVIRO.version"), "1")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "System", "WebObviro.version"), "2")
        ' A RapidReport download with no RapidReport.dll to replace, followed by a ValiTest
        ' download that has a DLL.
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "RapidReport.web"), "new")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "ValiTest.web"), "new")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "ValiTest.dll"), "old")
        Dim strOut As String = RunUpdatesOkBesideObviro(strFolder)
        Assert.Contains("message: System fatal error (RapidReport.dll).", strOut)
        ' Nothing in the output names ValiTest.dll, so the update stopped before reaching it.
        Assert.DoesNotContain("ValiTest.dll", strOut)
        Assert.Equal("old", IO.File.ReadAllText(IO.Path.Combine(strFolder, "ValiTest.dll")))
        ' The installed version stays "1" because the update did not finish.
        Assert.Equal("1", IO.File.ReadAllText(IO.Path.Combine(strFolder, "System", "OBVIRO.version")))
    End Sub

    ''' <summary>
    ''' Updates.exe of strFolder, its OK pressed and its message boxes answered and written, while
    ''' OBVIRO runs from the folder (a copy of the driver that has opened a project); returns what
    ''' it wrote once it has ended.
    ''' </summary>
    Private Shared Function RunUpdatesOkBesideObviro(ByVal strFolder As String) As String
        ' Here OBVIRO.exe is an exact copy of the driver. It only has to be running from the
        ' folder with a project open.
        IO.File.Copy(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), IO.Path.Combine(strFolder, "OBVIRO.exe"))
        Dim strProjects As String = NewProgramFolder()
        Dim strProject As String = IO.Path.Combine(strProjects, "Test.epi")
        IO.File.WriteAllText(strProject, "")
        ' The Opened job writes the mark and then sleeps forever, so this copy stays until the
        ' Finally stops it.
        Dim objObviro As Process = StartMono(IO.Path.Combine(strFolder, "OBVIRO.exe"), strProject, New Dictionary(Of String, String) From {{"SMALLPROGRAMS_DRIVER", "Opened"}})
        Try
            Assert.True(WaitFor(Function() IO.File.Exists(IO.Path.Combine(strProjects, "OBVIRO.exe.opened")), 30))
            ' The Answering job starts a timer that prints and closes every message box before
            ' pressing btnClose.
            Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "SmallPrograms.Tests.exe"), IO.Path.Combine(strFolder, "System", "OBVIRO.version"),
                                              New Dictionary(Of String, String) From {{"SMALLPROGRAMS_DRIVER", "Updates-OK-Answering"}})
            Dim strOut As String = objRun.StandardOutput.ReadToEnd()
            Dim blnEnded As Boolean = objRun.WaitForExit(60000)
            StopProgram(objRun)
            Assert.True(blnEnded, strOut)
            ' The Finally still runs after this Return, so OBVIRO is ended before the caller sees
            ' the output.
            Return strOut
        Finally
            StopProgram(objObviro)
        End Try
    End Function

    <Fact>
    Public Sub WowRegCopiesTheProductIdToTheWow6432NodeKey()
        ' A registry of its own (Mono keeps it as files under MONO_REGISTRY_PATH).
        Dim strRegistry As String = IO.Path.Combine(IO.Path.GetTempPath(), "registry-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        ' Mono keeps each key as a folder with its values in values.xml. The key names here are
        ' lower-case.
        Dim strSource As String = IO.Path.Combine(strRegistry, "LocalMachine", "software", "microsoft", "windows nt", "currentversion")
        Dim strTarget As String = IO.Path.Combine(strRegistry, "LocalMachine", "software", "wow6432node", "microsoft", "windows nt", "currentversion")
        IO.Directory.CreateDirectory(strSource)
        ' The target key exists but has no values yet, so its values.xml can only come from
        ' WowReg.
        IO.Directory.CreateDirectory(strTarget)
        IO.File.WriteAllText(IO.Path.Combine(strSource, "values.xml"), "<values><value name=""ProductId"" type=""string"">00000-11111-22222</value></values>")
        Dim strFolder As String = NewProgramFolder("WowReg.exe")
        Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "WowReg.exe"), "",
                                          New Dictionary(Of String, String) From {{"MONO_REGISTRY_PATH", strRegistry}})
        Dim blnEnded As Boolean = objRun.WaitForExit(30000)
        StopProgram(objRun)
        Assert.True(blnEnded, "WowReg did not end by itself")
        ' Contains, not Equal, so only the copied value is checked and not the file's layout.
        Assert.Contains("00000-11111-22222", IO.File.ReadAllText(IO.Path.Combine(strTarget, "values.xml")))
    End Sub

    <Fact>
    Public Sub TalneLioNewsEditorOpenOfAFileWithoutNewsLeavesThatFileUnsaved()
        ' Open picks a news file holding its schema and no news: it fails to load, the list of
        ' WebNews.xml stays, and Save writes it to WebNews.xml, not over the file without news.
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "TalneLio.exe", "EltaTix.dll")
        Dim dsEmpty As New DataSet
        ' The DataSet takes its table and columns from the one-item editor text.
        dsEmpty.ReadXml(New IO.StringReader(EditorNewsFile("20260101120000")))
        dsEmpty.Tables(0).Rows.Clear()
        ' With the rows cleared and WriteSchema, the file holds a schema and no news.
        dsEmpty.WriteXml(IO.Path.Combine(strFolder, "WebNewsOther.xml"), XmlWriteMode.WriteSchema)
        ' Kept so the file can be checked afterwards as left unchanged.
        Dim strEmpty As String = IO.File.ReadAllText(IO.Path.Combine(strFolder, "WebNewsOther.xml"))
        ' The OpenAndSave job picks WebNewsOther.xml in the file dialog, then presses Save.
        Dim strOut As String = RunTalneLioWindow("EditOpenAndSave", strFolder, EditorNewsFile("20260101120000"), "")
        Assert.Contains("message: Empty template file", strOut)
        Assert.Equal(strEmpty, IO.File.ReadAllText(IO.Path.Combine(strFolder, "WebNewsOther.xml")))
    End Sub

    <Fact>
    Public Sub UpdatesOkInstallsTheSecondChartingLibraryDownloadedAlone()
        ' Only PEGRP32C's download came (Gigasoft.ProEssentials' failed): it is installed.
        Dim strFolder As String = NewProgramFolder("SmallPrograms.Tests.exe", "Updates.exe", "EltaTix.dll")
        IO.Directory.CreateDirectory(IO.Path.Combine(strFolder, "System"))
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "System", "OBVIRO.version"), "1")
        ' Only PEGRP32C has a download, and an old DLL it replaces.
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "PEGRP32C.web"), "new")
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "PEGRP32C.dll"), "old")
        ' No message line at all means the update ran through without an error box.
        Assert.DoesNotContain("message:", RunUpdatesOkBesideObviro(strFolder))
        Assert.Equal("new", IO.File.ReadAllText(IO.Path.Combine(strFolder, "PEGRP32C.dll")))
    End Sub
End Class

Imports System.Windows.Forms

''' <summary>
''' Test helper: when a test copies this assembly beside a program into a folder of its own and
''' starts it with the program's arguments, it runs that program's start in this process (so the
''' program folder and command line are the ones a user's start gives) and presses a button or
''' reads the window. SMALLPROGRAMS_DRIVER names the job.
''' </summary>
Public Module Driver
    Public Function Main() As Integer
        ' Copied as a program that Updates ends: runs until it is ended, after opening the file of
        ' its command line (SMALLPROGRAMS_DRIVER Opened).
        If Environment.GetEnvironmentVariable("SMALLPROGRAMS_DRIVER") = "Opened" Then Return Opened()
        ' Copied as the new OBVIRO.exe that Updates installs and starts again: marks its own folder.
        If Application.ExecutablePath.EndsWith("OBVIRO.exe") Then
            IO.File.WriteAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "restarted"), "")
            Return 0
        End If
        ' Each job is a function of its own, so that only the program it runs must lie beside it.
        Select Case Environment.GetEnvironmentVariable("SMALLPROGRAMS_DRIVER")
            Case "Updates-Cancel"
                Return UpdatesPress("btnCancel")
            Case "Updates-OK"
                Return UpdatesPress("btnClose")
            Case "Updates-OK-Answering"
                AnswerMessageBoxes()
                Return UpdatesPress("btnClose")
            Case "Search"
                Return Search()
            Case "TalneLio-Setup"
                Return TalneLioSetup()
            Case "TalneLio-Browse", "TalneLio-Link", "TalneLio-W"
                Return TalneLioMain(Environment.GetEnvironmentVariable("SMALLPROGRAMS_DRIVER").Substring(9))
            Case "TalneLio-EditRemoveAndSave", "TalneLio-EditRefreshAndSave", "TalneLio-EditOpenAndSave"
                Return TalneLioEdit(Environment.GetEnvironmentVariable("SMALLPROGRAMS_DRIVER").Substring(13))
            Case "EPIPHINY-RunTalneLio", "EPIPHINY-CheckForUpdates"
                Return EpiphinyMain(Environment.GetEnvironmentVariable("SMALLPROGRAMS_DRIVER").Substring(9))
        End Select
        Return 2
    End Function

    Private Function EpiphinyMain(ByVal strJob As String) As Integer
        ' EPIPHINY's main window, made behind the licence check that stops its start here, with the
        ' program folder its Sub main sets; then Help > Run TalneLio, or the Check for Updates task
        ' against a site (SMALLPROGRAMS_SITE) whose version list has a newer RapidReport.
        Const cFlags As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        Dim asmApp As Reflection.Assembly = Reflection.Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OBVIRO.exe"))
        Dim strFolder As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
        asmApp.GetType("EPIPHINY.modSystem").GetField("g_strApplPath", cFlags).SetValue(Nothing, strFolder)
        Dim frmEpiphiny As Object = Activator.CreateInstance(asmApp.GetType("EPIPHINY.frmMain"))
        If strJob = "RunTalneLio" Then
            CType(frmEpiphiny.GetType().GetProperty("cmnuRunTalneLio", cFlags).GetValue(frmEpiphiny), MenuItem).PerformClick()
            Return 0
        End If
        asmApp.GetType("EPIPHINY.modVersionOnLine").GetMethod("CreateEmptyVersionFile", cFlags).Invoke(Nothing, Nothing)
        Dim dsVersion As New Data.DataSet
        dsVersion.ReadXml(IO.Path.Combine(strFolder, "System", "OBVIRO.version"))
        dsVersion.Tables(0).Select("FieldName = 'RapidReport'")(0)("FieldDescription") = "99"
        dsVersion.WriteXml(IO.Path.Combine(Environment.GetEnvironmentVariable("SMALLPROGRAMS_SITE"), "OBVIRO.version.xml"))
        ' The user takes the default trial in EltaTix's licence-file window and closes the rest.
        Dim objTimer As New Timer With {.Interval = 200}
        AddHandler objTimer.Tick, Sub()
                                      For Each objForm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                          If TypeOf objForm Is EltaTix.frmOpenELF Then
                                              CType(objForm.Controls.Find("optUseDefault", True)(0), RadioButton).Checked = True
                                              CType(objForm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                          Else
                                              objForm.Close()
                                          End If
                                      Next
                                  End Sub
        objTimer.Start()
        Return If(frmEpiphiny.SendCommendToTaskPool("Check for Updates"), 0, 1)
    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function Opened() As Integer
        ' EltaTix, after a file dialog of the program returns the file, makes its folder the working
        ' folder; the mark is written there.
        Call New EltaTix.clsAiFolder().ResetCurrentDirectory_AfterFileReturned(Environment.GetCommandLineArgs()(1), False)
        IO.File.WriteAllText(IO.Path.GetFileName(Application.ExecutablePath) & ".opened", "")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function UpdatesPress(ByVal strButton As String) As Integer
        Dim frmUpd As New Updates.frmUpdates
        frmUpd.Show()
        Application.DoEvents()
        CType(frmUpd.Controls.Find(strButton, True)(0), Button).PerformClick()
        Return 0
    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function TalneLioSetup() As Integer
        ' The tray menu's Setup: tick "run when EPIPHINY starts" and press OK.
        Dim frmSet As New TalneLio.frmSetup
        frmSet.Show()
        Application.DoEvents()
        CType(frmSet.Controls.Find("chkRunItWhenObviroStarts", True)(0), CheckBox).Checked = True
        CType(frmSet.Controls.Find("btnOK", True)(0), Button).PerformClick()
        Return 0
    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function TalneLioMain(ByVal strJob As String) As Integer
        ' TalneLio's window as its start opens it (the command line "True" of a user's start), then
        ' the user's clicks; each step writes what the window shows.
        Dim tmrAnswer As Timer = AnswerMessageBoxes()
        Dim frmNews As New TalneLio.frmEpiLiveMain
        frmNews.Show()
        Application.DoEvents()
        Dim lblTitle As Control = frmNews.Controls.Find("lblTitle", True)(0)
        Dim fnClick As Action(Of String) =
            Sub(strName As String)
                Dim objMember As Object = frmNews.GetType().GetProperty(strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmNews)
                If TypeOf objMember Is MenuItem Then
                    CType(objMember, MenuItem).PerformClick()
                Else
                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objMember, New Object() {EventArgs.Empty})
                End If
                Application.DoEvents()
                Console.WriteLine(strName & ": " & lblTitle.Text & If(frmNews.Visible, "", " (hidden)"))
            End Sub
        Console.WriteLine("start: " & lblTitle.Text)
        Select Case strJob
            Case "Browse"
                For Each strName As String In {"btnOptionsBackward", "btnOptionsBackward", "btnOptionsForward", "cmunHide", "cmnuShow"}
                    fnClick(strName)
                Next
            Case "Link"
                For Each strName As String In {"PictureBox1", "btnOptionsBackward", "PictureBox1"}
                    fnClick(strName)
                Next
            Case "W"
                For Each strName As String In {"btnWebLive", "btnOptionsForward"}
                    fnClick(strName)
                Next
        End Select
        tmrAnswer.Stop()
        Return 0
    End Function

    ''' <summary>Answers the message boxes that come up and writes their text.</summary>
    Private Function AnswerMessageBoxes() As Timer
        Dim tmrAnswer As New Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick,
            Sub()
                For Each frmOpen As Form In Application.OpenForms
                    If frmOpen.GetType().Name.Contains("MessageBox") Then
                        Console.WriteLine("message: " & CStr(frmOpen.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmOpen)))
                        frmOpen.Close()
                        Exit For
                    End If
                Next
            End Sub
        tmrAnswer.Start()
        Return tmrAnswer
    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function TalneLioEdit(ByVal strJob As String) As Integer
        ' TalneLio's news editor (frmCreateNews) on the WebNews.xml beside the program: the user
        ' removes the item shown, or opens another file, or steps back to the first item and, after
        ' WebNewsChanged.xml has replaced the file, presses Refresh; then Save. Message boxes are
        ' answered and written.
        Dim tmrAnswer As Timer = AnswerMessageBoxes()
        Dim frmEdit As New TalneLio.frmCreateNews
        frmEdit.Show()
        Application.DoEvents()
        Dim fnPress As Action(Of String) = Sub(strName As String) CType(frmEdit.Controls.Find(strName, True)(0), Button).PerformClick()
        If strJob = "RemoveAndSave" Then
            fnPress("btnRemove")
        ElseIf strJob = "OpenAndSave" Then
            ' Open picks WebNewsOther.xml in the file dialog.
            Dim tmrChoose As New Timer With {.Interval = 200}
            AddHandler tmrChoose.Tick, Sub()
                                           For Each frmOpen As Form In Application.OpenForms
                                               If frmOpen.Visible AndAlso ChooseFile(frmOpen, IO.Path.Combine(Environment.CurrentDirectory, "WebNewsOther.xml")) Then tmrChoose.Stop() : Exit For
                                           Next
                                       End Sub
            tmrChoose.Start()
            fnPress("btnOpen")
        Else
            fnPress("btnOptionsBackward")
            fnPress("btnOptionsBackward")
            Dim strFolder As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
            IO.File.Copy(IO.Path.Combine(strFolder, "WebNewsChanged.xml"), IO.Path.Combine(strFolder, "WebNews.xml"), True)
            fnPress("btnRefresh")
        End If
        fnPress("btnSave")
        Console.WriteLine("saved")
        tmrAnswer.Stop()
        Return 0
    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function Search() As Integer
        ' EpiphinySearch's Sub main shows its window modally; read its status bar, then close it.
        Dim tmrRead As New Timer With {.Interval = 300}
        AddHandler tmrRead.Tick,
            Sub()
                For Each frmOpen As Form In Application.OpenForms
                    If TypeOf frmOpen Is EpiphinySearch.frmMain Then
                        tmrRead.Stop()
                        For Each ctlOne As Control In frmOpen.Controls
                            If TypeOf ctlOne Is StatusBar Then
                                For Each stpOne As StatusBarPanel In CType(ctlOne, StatusBar).Panels
                                    Console.WriteLine(stpOne.Text)
                                Next
                            End If
                        Next
                        frmOpen.Close()
                        Exit For
                    End If
                Next
            End Sub
        tmrRead.Start()
        GetType(EpiphinySearch.frmMain).Assembly.GetType("EpiphinySearch.modSystem").GetMethod("main").Invoke(Nothing, Nothing)
        Return 0
    End Function
End Module

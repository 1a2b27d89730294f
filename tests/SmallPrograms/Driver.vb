Imports System.Windows.Forms

''' <summary>
''' Test helper: when a test copies this assembly beside a program into a folder of its own and
''' starts it with the program's arguments, it runs that program's start in this process (so the
''' program folder and command line are the ones a user's start gives) and presses a button or
''' reads the window. SMALLPROGRAMS_DRIVER names the job.
''' </summary>
Public Module Driver
    Public Function Main() As Integer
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
            Case "Search"
                Return Search()
            Case "TalneLio-Setup"
                Return TalneLioSetup()
            Case "TalneLio-Browse", "TalneLio-Link", "TalneLio-W"
                Return TalneLioMain(Environment.GetEnvironmentVariable("SMALLPROGRAMS_DRIVER").Substring(9))
            Case "EPIPHINY-RunTalneLio"
                Return EpiphinyRunTalneLio()
        End Select
        Return 2
    End Function

    Private Function EpiphinyRunTalneLio() As Integer
        ' EPIPHINY's main window, made behind the licence check that stops its start here, with the
        ' program folder its Sub main sets; then Help > Run TalneLio.
        Const cFlags As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        Dim asmApp As Reflection.Assembly = Reflection.Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OBVIRO.exe"))
        asmApp.GetType("EPIPHINY.modSystem").GetField("g_strApplPath", cFlags).SetValue(Nothing, IO.Path.GetDirectoryName(Application.ExecutablePath))
        Dim frmEpiphiny As Object = Activator.CreateInstance(asmApp.GetType("EPIPHINY.frmMain"))
        CType(frmEpiphiny.GetType().GetProperty("cmnuRunTalneLio", cFlags).GetValue(frmEpiphiny), MenuItem).PerformClick()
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
        ' the user's clicks; each step writes what the window shows. Message boxes are answered
        ' and their text written.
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

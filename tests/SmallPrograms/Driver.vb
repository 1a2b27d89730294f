Imports System.Windows.Forms

''' <summary>
''' Test helper: when a test copies this assembly beside a program into a folder of its own and
''' starts it with the program's arguments, it runs that program's start in this process (so the
''' program folder and command line are the ones a user's start gives) and presses a button or
''' reads the window. SMALLPROGRAMS_DRIVER names the job.
''' </summary>
Public Module Driver
    Public Function Main() As Integer
        ' Each job is a function of its own, so that only the program it runs must lie beside it.
        Select Case Environment.GetEnvironmentVariable("SMALLPROGRAMS_DRIVER")
            Case "Updates-Cancel"
                Return UpdatesCancel()
            Case "Search"
                Return Search()
            Case "TalneLio-Setup"
                Return TalneLioSetup()
        End Select
        Return 2
    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function UpdatesCancel() As Integer
        Dim frmUpd As New Updates.frmUpdates
        frmUpd.Show()
        Application.DoEvents()
        CType(frmUpd.Controls.Find("btnCancel", True)(0), Button).PerformClick()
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

Imports System.IO
Imports System.Windows.Forms
Imports EPIPHINY
Imports Xunit

''' <summary>
''' EPIPHINY's start, project and main window. The start stops at the licence machinery on
''' this machine (see README), so each test begins behind it: it sets what the start would have set
''' (program folder with the shipped Templates, configuration) and works on a project made from the
''' templates.
''' </summary>
<Collection("EPIPHINY")>
Public Class StartTests
    ''' <summary>
    ''' Reads modSystem's g_objEpiphinyConfig through reflection on every call, so all tests read
    ''' and change the one configuration object the program itself uses. The Object that GetGlobal
    ''' returns is narrowed to clsEpiphinyConfigurations on return. A setting one test changes stays
    ''' for the tests after it unless that test puts it back, which is why several tests reset flags
    ''' at their end.
    ''' </summary>
    Private Shared Function Config() As EltaTix.clsEpiphinyConfigurations
        Return GetGlobal("modSystem", "g_objEpiphinyConfig")
    End Function

    ''' <summary>Answers every modal window (message boxes, dialogs) the code opens and keeps its text,
    ''' so no job blocks or ends the host.</summary>
    Private Class DialogWatcher
        Implements IDisposable
        ''' <summary>
        ''' Holds the text of each modal window the watcher has seen, in the order seen. Tests join
        ''' it into their assertion messages, so a failing check shows what the code asked or
        ''' reported. A window that a callback leaves open is recorded again on every tick it stays
        ''' open.
        ''' </summary>
        Public ReadOnly Messages As New List(Of String)
        ''' <summary>
        ''' A Windows Forms timer ticks through the message loop of the thread that made it, so it
        ''' still fires while a modal window runs its own loop on that thread. It checks every 200
        ''' ms. WithEvents lets the Tick handler below attach through its Handles clause.
        ''' </summary>
        Private WithEvents m_objTimer As New Timer With {.Interval = 200}
        ''' <summary>The button to press (e.g. "Yes"); with none the window is closed.</summary>
        Private ReadOnly m_strAnswer As String
        ''' <summary>Sees each modal window first; True when it has dealt with the window itself.</summary>
        Public OnModal As Func(Of Form, Boolean)

        ''' <summary>
        ''' The timer starts here, so the watcher must exist before the call that opens a window.
        ''' With the default empty answer, every modal window it reaches is closed instead of having
        ''' a button pressed.
        ''' </summary>
        Public Sub New(Optional ByVal strAnswer As String = "")
            m_strAnswer = strAnswer
            m_objTimer.Start()
        End Sub

        Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_objTimer.Tick
            ' OpenForms is copied into a list first because closing or clicking a window during
            ' the loop changes the collection being walked. Windows that are not modal are
            ' skipped, so MDI children and ordinary forms stay open.
            For Each objForm As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
                If Not objForm.Modal Then Continue For
                WaitForFolderList(objForm)
                ' The licence window is answered here and skipped before any text is recorded, so
                ' it never appears in Messages and never reaches OnModal.
                If TypeOf objForm Is EltaTix.frmOpenELF Then
                    ' No licence file beside EltaTix: the user takes the default trial, which EltaTix writes itself.
                    CType(objForm.Controls.Find("optUseDefault", True)(0), RadioButton).Checked = True
                    CType(objForm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                    Continue For
                End If
                ' The message starts with the caption, and every private string field of the
                ' window's own type is appended after " | ". For example, a caption "Confirm" and
                ' one field holding "Exit EPIPHINY?" give "Confirm | Exit EPIPHINY?". The tests
                ' match such parts with Contains or StartsWith. A field holding Nothing adds an
                ' empty part, since CStr(Nothing) is "".
                Dim strText As String = objForm.Text
                ' Mono's message box keeps its text in a private string field.
                For Each fi As Reflection.FieldInfo In objForm.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    If fi.FieldType Is GetType(String) Then strText &= " | " & CStr(fi.GetValue(objForm))
                Next
                ' The text is recorded before OnModal runs and before any answer, so a window that
                ' a callback handles is still listed.
                Messages.Add(strText)
                ' When the callback returns True it takes the window over, and this tick leaves
                ' the window as it is. If the callback leaves it open, the next tick records it
                ' again and asks the callback again.
                If OnModal IsNot Nothing AndAlso OnModal(objForm) Then Continue For
                ' Only buttons placed directly on the form are searched, and their "&" mnemonic
                ' markers are dropped, so an answer "Yes" matches a button captioned "&Yes". An
                ' empty answer or no matching button falls through to closing the window.
                Dim btn As Button = If(m_strAnswer.Length = 0, Nothing, objForm.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = m_strAnswer))
                ' Closing a window shown with ShowDialog ends the dialog with DialogResult.Cancel,
                ' so the code under test sees a cancel whenever no button matched.
                If btn Is Nothing Then objForm.Close() Else btn.PerformClick()
            Next
        End Sub

        ''' <summary>
        ''' Stops the timer for good. A modal window opened after the Using block ends is no longer
        ''' answered and would hold the test.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            m_objTimer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this runs before every test in the class. The
    ''' application path becomes the test host's folder with any trailing "/" or "\" removed; for
    ''' example, "/work/bin/" becomes "/work/bin". The two template paths each point into a fresh
    ''' empty folder of their own, so writing them touches no file another test wrote.
    ''' </summary>
    Public Sub New()
        SetGlobal("modSystem", "g_strApplPath", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c))
        Config().DefaultUserInterfaceTemplate = Path.Combine(NewFolder(), "MainUITemplate.xml")
        Config().DefaultConfigTemplatePath = Path.Combine(NewFolder(), "Epiphiny.xml")
    End Sub

    ''' <summary>
    ''' Each call makes a new folder under the system temp folder. Its name is "epi-a-" plus the
    ''' first 10 of the 32 hex digits a GUID gives in "N" format, for example "epi-a-3f2a9c01bd".
    ''' The folders are created and left in place; nothing here removes them.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "epi-a-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>A new project made the way the wizard makes it: folders, then the shipped project
    ''' template filled with the project's values.</summary>
    Private Shared Function NewProject(ByVal strName As String) As clsEpiphinyProject
        ' The name and root folder are set first because the call after them works from these two
        ' values. The folders are created before the shipped template is copied to
        ' ProjectTemplatePath, and the project's values are written into that copy last. Each step
        ' returns True on success, and a False fails the test at that step.
        Dim objProject As New clsEpiphinyProject
        objProject.ProjectName = strName
        objProject.DirectoryOfProjectRoot = NewFolder()
        objProject.InitilizeDefaultDirectoryAndTemplateNames()
        Assert.True(objProject.CreatDirectoryStructure())
        Assert.True(CallModule("modGroup", "MakeCopyFromLatestTemplate_Project", objProject.ProjectTemplatePath))
        Assert.True(objProject.SaveEpiphinyProjectTemplate())
        Return objProject
    End Function

    ''' <summary>A new project with the demo database the program ships, opened as the current
    ''' project the way Sub main opens a .epi given on its command line.</summary>
    Private Shared Function OpenProjectWithDatabase(ByVal strName As String) As clsEpiphinyProject
        ' The demo database is copied to the path the new project names as its selected database.
        ' The .epi is then read into a separate object, as opening a file does. ReadFromEpiFile's
        ' second argument is passed by reference (another test reads 99 back from it), so the
        ' literal 0 here discards that result. The read project becomes modSystem's MyProject, the
        ' current project the windows work on.
        Dim objNew As clsEpiphinyProject = NewProject(strName)
        Assert.True(CallModule("modGroup", "MakeCopyFromLatestTemplate_DemoMDB", objNew.ProjectCurrentSelectedDB))
        Dim objProject As New clsEpiphinyProject
        Assert.True(objProject.ReadFromEpiFile(objNew.ProjectTemplatePath, 0))
        SetGlobal("modSystem", "MyProject", objProject)
        Return objProject
    End Function

    ''' <summary>The main window shown on the current project, as after a .epi on the command line.</summary>
    Private Shared Function ShowMainWindow() As frmMain
        ' Both settings are made before Show because Show runs the window's Load. The hide flag
        ' goes back to False in Finally even if Show throws, so later tests that make a main
        ' window themselves start with it cleared. HideInstantHelp is left set.
        Config().HideInstantHelp = True
        SetGlobal("modSystem", "g_blnHideProjectInitilizeWindow", True)
        Dim frm As New frmMain
        Try
            frm.Show()
        Finally
            SetGlobal("modSystem", "g_blnHideProjectInitilizeWindow", False)
        End Try
        Return frm
    End Function

    Private Shared Sub ClickMenu(ByVal frm As frmMain, ByVal strMenu As String)
        ' PerformClick raises the menu item's Click event without the menu being opened.
        CType(Ctl(frm, strMenu), MenuItem).PerformClick()
    End Sub

    <Fact>
    Public Sub NewProjectFromTemplatesOpensAsEpiFile()
        Dim objNew As clsEpiphinyProject = NewProject("Lake")
        Dim objOpened As New clsEpiphinyProject
        ' intLevel starts at 0 and is passed by reference; the check below expects the read to set
        ' it to 99.
        Dim intLevel As Integer
        Using objWatcher As New DialogWatcher
            ' If the read fails, xUnit shows the text of every window the read opened, joined with
            ' " / ".
            Assert.True(objOpened.ReadFromEpiFile(objNew.ProjectTemplatePath, intLevel), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(99, intLevel)
        Assert.Equal("Lake", objOpened.ProjectName)
        Assert.Equal(objNew.MetaUIQueryTemplate, objOpened.MetaUIQueryTemplate)
        Assert.Equal(objNew.MetaUIReportTemplate, objOpened.MetaUIReportTemplate)
        ' Reading an .epi puts its path on the lock list that the lock-file test inspects.
        ' Removing it here keeps the list from growing with finished tests' projects.
        objOpened.RemoveEpiFromLockList(objNew.ProjectTemplatePath)
    End Sub

    <Fact>
    Public Sub MovedProjectKeepsItsServerDatabaseTypeAndReportTemplate()
        Dim objProject As clsEpiphinyProject = NewProject("Moor")
        ' A database name in server form and type index 2 are saved, then the whole project folder
        ' is moved, so the saved paths no longer point at it. The watcher answers "Yes" to
        ' whatever the read asks. The test expects the type index to be kept and the report
        ' template to be found under the moved folder.
        objProject.ProjectCurrentSelectedDB = "Samples@127.0.0.1"
        objProject.ProjectCurrentSelectedDBTypeIndex = 2
        Assert.True(objProject.SaveEpiphinyProjectTemplate())
        Dim strMoved As String = objProject.DirectoryOfProjectCurrent & "-moved"
        Directory.Move(objProject.DirectoryOfProjectCurrent, strMoved)
        ' The .epi is expected under the same file name inside the moved folder. The "Moor-moved"
        ' check relies on the moved folder's own name carrying the suffix.
        Dim strEpi As String = Path.Combine(strMoved, Path.GetFileName(objProject.ProjectTemplatePath))
        Dim objOpened As New clsEpiphinyProject
        Using objWatcher As New DialogWatcher("Yes")
            Assert.True(objOpened.ReadFromEpiFile(strEpi, 0), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(2, objOpened.ProjectCurrentSelectedDBTypeIndex)
        Assert.Contains("Moor-moved", objOpened.MetaUIReportTemplate)
        Assert.EndsWith("MetaUIReport.xml", objOpened.MetaUIReportTemplate)
        objOpened.RemoveEpiFromLockList(strEpi)
    End Sub

    <Fact>
    Public Sub SavedProjectKeepsChangedDatabase()
        Dim objProject As clsEpiphinyProject = NewProject("River")
        ' Other.mdb is never created; only its path is saved, and it must come back unchanged.
        objProject.ProjectCurrentSelectedDB = Path.Combine(objProject.DirectoryOfProjectCurrent, "Other.mdb")
        Assert.True(objProject.SaveEpiphinyProjectTemplate())
        Dim objOpened As New clsEpiphinyProject
        Using objWatcher As New DialogWatcher
            Assert.True(objOpened.ReadFromEpiFile(objProject.ProjectTemplatePath, 0), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(objProject.ProjectCurrentSelectedDB, objOpened.ProjectCurrentSelectedDB)
        objOpened.RemoveEpiFromLockList(objProject.ProjectTemplatePath)
    End Sub

    <Fact>
    Public Sub ConfigurationWrittenFromTemplateReadsBack()
        ' A fresh template path makes this test write its own configuration file. The in-memory
        ' values are changed between the write and the read, so the checks pass only if the read
        ' took them from the file. Index 1 of RecentProjectList is where the most recently added
        ' path is read back.
        Config().DefaultConfigTemplatePath = Path.Combine(NewFolder(), "Epiphiny.xml")
        Config().ResetRecentProjectList()
        Config().AddNewRecentProject("C:\P\One.epi")
        Config().AskBeforeExit = False
        Assert.True(CallModule("modGroup", "WriteEpiphinyConfigurationTemplateFile"))
        Config().ResetRecentProjectList()
        Config().AskBeforeExit = True
        Assert.True(CallModule("modGroup", "ReadEpiphinyConfigurationTemplateFile"))
        Assert.Equal("C:\P\One.epi", Config().RecentProjectList(1))
        Assert.False(Config().AskBeforeExit)
    End Sub

    <Fact>
    Public Sub RecentProjectsMenuListsTheRecentList()
        ' One is added before Two, and the menu must list Two first, so the newest entry is at the
        ' top.
        Config().ResetRecentProjectList()
        Config().AddNewRecentProject("C:\P\One.epi")
        Config().AddNewRecentProject("C:\P\Two.epi")
        Dim frm As New frmMain
        frm.RefreshRecentProjectMenu()
        Assert.Equal({"C:\P\Two.epi", "C:\P\One.epi"}, CType(Ctl(frm, "mnuPList"), MenuItem).MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text).ToArray())
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub MainButtonsTakeTheirCommandsFromTheUITemplate()
        Dim frm As New frmMain
        ' The buttons' Tags and the links come from the user interface template at
        ' DefaultUserInterfaceTemplate, which the constructor set to a path in a fresh folder.
        frm.AssignFunctionNameToLableTag()
        ' The default template shows Import, Data and Query, packed from the top button down.
        Assert.Equal("Import", CType(Ctl(frm, "btnAction0"), Button).Tag)
        Assert.Equal("Data", CType(Ctl(frm, "btnAction1"), Button).Tag)
        Assert.Equal("Query", CType(Ctl(frm, "btnAction2"), Button).Tag)
        ' With three commands, the fourth button is hidden rather than left blank.
        Assert.False(CType(Ctl(frm, "btnAction3"), Button).Visible)
        Assert.Equal("Define a Query", CType(Ctl(frm, "lnkTask2"), LinkLabel).Tag)
        Assert.True(CType(Ctl(frm, "ctxMoreShoucuts"), ContextMenu).MenuItems.Count > 0)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ExportButtonOpensExportWindowInsideMainWindow()
        ' The main window opens on a chosen project (as after a .epi on the command line); with none
        ' its Load first shows frmInitial.
        OpenProjectWithDatabase("Sea")
        ' This is the same preparation as ShowMainWindow, written out so the window belongs to the
        ' Using block and is disposed while the watcher still runs. The flag is cleared in
        ' Finally.
        Config().HideInstantHelp = True
        SetGlobal("modSystem", "g_blnHideProjectInitilizeWindow", True)
        Try
            Using objWatcher As New DialogWatcher, frm As New frmMain
                frm.Show()
                ' A main button sends the command its Tag holds.
                Dim btn As Button = CType(Ctl(frm, "btnAction6"), Button)
                ' btnAction6 is given a Tag and shown by hand, so the test does not depend on
                ' which commands the template placed on the buttons.
                btn.Tag = "Export"
                btn.Visible = True
                btn.PerformClick()
                ' The export window must open as an MDI child of this main window.
                Assert.Contains(frm.MdiChildren, Function(f) TypeOf f Is frmExportMain)
            End Using
        Finally
            SetGlobal("modSystem", "g_blnHideProjectInitilizeWindow", False)
        End Try
    End Sub

    <Fact>
    Public Sub InitialWindowOpensARecentProject()
        ' A fresh empty project becomes MyProject, so no project is open before the window opens
        ' the recent one.
        Dim objProject As clsEpiphinyProject = NewProject("Pond")
        SetGlobal("modSystem", "MyProject", New clsEpiphinyProject)
        Config().ResetRecentProjectList()
        Config().AddNewRecentProject(objProject.ProjectTemplatePath)
        Using objWatcher As New DialogWatcher, frm As New frmInitial
            frm.Show()
            CType(Ctl(frm, "optOpenExisting"), RadioButton).Checked = True
            ' Index 1 picks the one path put on the recent list; the project-name check below
            ' confirms that this project was the one opened.
            CType(Ctl(frm, "lstProject"), ListBox).SelectedIndex = 1
            CType(Ctl(frm, "ButtonOK"), Button).PerformClick()
            ' The window closes itself once the project is open.
            Assert.True(frm.IsDisposed, String.Join(" / ", objWatcher.Messages))
            ' Or evaluates both sides, so the check fails if either the new-project flag or the
            ' temporary-project flag is set.
            Assert.False(frm.CreateNewProject Or frm.StartAsEmptyTempProject)
        End Using
        Assert.Equal("Pond", CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject).ProjectName)
        CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject).RemoveEpiFromLockList(objProject.ProjectTemplatePath)
    End Sub

    <Fact>
    Public Sub InitialWindowCancelStartsTheTemporaryProject()
        ' With an empty recent list and a fresh empty project, Cancel must start the temporary
        ' project. The checks then require its .epi and its database to exist on disk.
        SetGlobal("modSystem", "MyProject", New clsEpiphinyProject)
        Config().ResetRecentProjectList()
        Using objWatcher As New DialogWatcher, frm As New frmInitial
            frm.Show()
            CType(Ctl(frm, "btnCancel"), Button).PerformClick()
            Assert.True(frm.StartAsEmptyTempProject, String.Join(" / ", objWatcher.Messages))
        End Using
        Dim objProject As clsEpiphinyProject = GetGlobal("modSystem", "MyProject")
        Assert.Equal("SysTempProject", objProject.ProjectName)
        Assert.True(File.Exists(objProject.ProjectTemplatePath))
        Assert.True(File.Exists(objProject.ProjectCurrentSelectedDB))
        ' The demo database is entered in the project's dataset list.
        Dim ds As New DataSet
        ' ReadXml builds tables from the element names in the file, so "DatasetMeta" and
        ' "DatasetPath" are the names the project code writes; row 0 is the first entry.
        ds.ReadXml(objProject.MetaDatasetTemplate)
        Assert.Equal(objProject.ProjectCurrentSelectedDB, ds.Tables("DatasetMeta").Rows(0)("DatasetPath").ToString)
    End Sub

    <Fact>
    Public Sub RecentProjectsMenuOpensAnotherProject()
        ' Both projects get a copy of the demo database. Delta is added to the recent list before
        ' Creek, so Creek is newest. After the switch, Delta must be at index 1, which means
        ' opening it from the menu moves it to the top.
        Dim objFirst As clsEpiphinyProject = OpenProjectWithDatabase("Creek")
        Dim objOther As clsEpiphinyProject = NewProject("Delta")
        Assert.True(CallModule("modGroup", "MakeCopyFromLatestTemplate_DemoMDB", objOther.ProjectCurrentSelectedDB))
        Config().ResetRecentProjectList()
        Config().AddNewRecentProject(objOther.ProjectTemplatePath)
        Config().AddNewRecentProject(objFirst.ProjectTemplatePath)
        ' "Yes" answers the question about closing the open project, and that question must name
        ' Creek.
        Using objWatcher As New DialogWatcher("Yes"), frm As New frmMain
            frm.RefreshRecentProjectMenu()
            CType(Ctl(frm, "mnuPList"), MenuItem).MenuItems.Cast(Of MenuItem).First(Function(mi) mi.Text = objOther.ProjectTemplatePath).PerformClick()
            ' The user is asked before the open project is closed.
            Assert.Contains(objWatcher.Messages, Function(m) m.Contains("Creek is still open"))
        End Using
        Dim objProject As clsEpiphinyProject = GetGlobal("modSystem", "MyProject")
        Assert.Equal("Delta", objProject.ProjectName)
        Assert.Equal(objOther.ProjectTemplatePath, Config().RecentProjectList(1))
        ' Only the newly opened project's lock entry is released here.
        objProject.RemoveEpiFromLockList(objOther.ProjectTemplatePath)
    End Sub

    <Fact>
    Public Sub PreferencesAppliedAreSavedInTheConfiguration()
        ' The Start/Exit tab is selected before the box is unchecked. Apply must write the
        ' configuration file, because the in-memory flag is set back to True afterwards and only
        ' the read from file can make it False again.
        Config().AskBeforeExit = True
        Using objWatcher As New DialogWatcher, frm As New frmPreference
            frm.Show()
            CType(Ctl(frm, "TabControl1"), TabControl).SelectedTab = CType(Ctl(frm, "tabStartExit"), TabPage)
            CType(Ctl(frm, "chkShowAsk"), CheckBox).Checked = False
            CType(Ctl(frm, "btnApplyNow"), Button).PerformClick()
        End Using
        Config().AskBeforeExit = True
        Assert.True(CallModule("modGroup", "ReadEpiphinyConfigurationTemplateFile"))
        Assert.False(Config().AskBeforeExit)
    End Sub

    <Fact>
    Public Sub PreferencesSavedOnCloseKeepTheTalneLioStartOption()
        ' MyProject and the three folders are set to fresh ones before the window opens.
        ' RunTalneLioWhenEpiphinyStarts is True in memory, the window never touches it, and it is
        ' set to False after closing. Reading the file must give True again, so saving on close
        ' keeps that option as it was.
        SetGlobal("modSystem", "MyProject", NewProject("Heath"))
        Config().DefaultWorkingOnFolder = NewFolder()
        Config().DefaultWorklogFolder = NewFolder()
        Config().DefaultTempFolder = NewFolder()
        Config().PrintLogWhenExit = False
        Config().RunTalneLioWhenEpiphinyStarts = True
        ' "Yes" answers the question asked on close, which saves the preferences.
        Using objWatcher As New DialogWatcher("Yes"), frm As New frmPreference
            frm.Show()
            CType(Ctl(frm, "chkPrintLog"), CheckBox).Checked = True
            frm.Close()
        End Using
        Config().RunTalneLioWhenEpiphinyStarts = False
        Assert.True(CallModule("modGroup", "ReadEpiphinyConfigurationTemplateFile"))
        Assert.True(Config().PrintLogWhenExit)
        Assert.True(Config().RunTalneLioWhenEpiphinyStarts)
        ' PrintLogWhenExit belongs to the shared configuration; it is put back so later tests do
        ' not print a log on exit.
        Config().PrintLogWhenExit = False
    End Sub

    <Fact>
    Public Sub LimitsEditorSavedOnCloseDropsAnAddedRowWithoutParameterName()
        ' The user edits a value, adds a grid row, leaves its parameter name empty and saves on close.
        Dim strLimits As String = Path.Combine(NewFolder(), "Drinking.xml")
        ' A one-item limits file for regulation "Drinking", with Benzene at 5, is saved first as
        ' the file the editor opens.
        Dim objItem As New EltaTix.clsLimitsItem
        objItem.RegulationName = "Drinking"
        objItem.ParameterName = "Benzene"
        objItem.LimitsValue = "5"
        Assert.True(CBool(CallModule("modGroup", "SaveLimitsGroupSingle", New ArrayList({objItem}), True, strLimits)))
        Using objWatcher As New DialogWatcher("Yes"), frm As New frmEditLimits
            frm.SelectedLimitsFile = New EltaTix.clsLimitsFile("Drinking", strLimits)
            frm.EditingItemPosition = -1
            frm.Show()
            Dim grd As DataGrid = CType(Ctl(frm, "grdLimitsItem"), DataGrid)
            ' The grid's table is reached through its DataSource DataSet and its DataMember, the
            ' same table the editor works on.
            Dim tbl As DataTable = CType(grd.DataSource, DataSet).Tables(grd.DataMember)
            tbl.Rows(0)("LimitsValue") = "7"
            ' The new row has no values at all, so its parameter name is empty.
            tbl.Rows.Add(tbl.NewRow())
            ' The window's own grid key handler is called through reflection, as a typed "7" would
            ' call it.
            CallForm(frm, "grdLimitsItem_KeyPress", grd, New KeyPressEventArgs("7"c))
            frm.Close()
            ' Exactly one window is expected: the question asked on close, answered "Yes".
            Assert.True(objWatcher.Messages.Count = 1, String.Join(" / ", objWatcher.Messages))
        End Using
        Dim ds As New DataSet
        ds.ReadXml(strLimits)
        ' The saved file must hold one row with the edited value "7", so the edit is kept and the
        ' empty added row is gone.
        Assert.Equal(1, ds.Tables("LimitsItem").Rows.Count)
        Assert.Equal("7", ds.Tables("LimitsItem").Rows(0)("LimitsValue"))
    End Sub

    <Fact>
    Public Sub DatasetMetaReadFromAGivenFileListsThatFilesDatasets()
        ' The project's own dataset meta lists another dataset than the file the caller gives.
        Dim objProject As clsEpiphinyProject = NewProject("Marsh")
        ' The project's own meta gets the dataset "Project", while the separate file gets "Wells".
        SetGlobal("modSystem", "MyProject", objProject)
        Dim strMeta As String = Path.Combine(NewFolder(), "MetaDataset.xml")
        Using objWatcher As New DialogWatcher
            Assert.True(CBool(CallModule("modGroup", "InsertAndSaveDatasetMeta", New clsDataset("Project", Path.Combine(NewFolder(), "Project.mdb")), objProject.MetaDatasetTemplate)))
            Assert.True(CBool(CallModule("modGroup", "InsertAndSaveDatasetMeta", New clsDataset("Wells", Path.Combine(NewFolder(), "Wells.mdb")), strMeta)))
            ' aArgs is an Object array passed where CallModule takes a ParamArray, so VB hands
            ' this very array to Invoke. Values the method writes to ByRef parameters land in
            ' aArgs, and aArgs(1) is read after the call.
            Dim aArgs() As Object = {strMeta, New ArrayList}
            Assert.True(CBool(CallModule("modGroup", "ReadMetaDataSetInfoAndPopulateArrayList", aArgs)), String.Join(" / ", objWatcher.Messages))
            ' Only "Wells" may appear, so the list must come from the file given and not from the
            ' current project's meta.
            Assert.Equal(New String() {"Wells"}, CType(aArgs(1), ArrayList).Cast(Of clsDataset).Select(Function(d) d.DatasetName).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ValidValueListGroupIsRecordedInTheShippedMeta()
        ' A project's valid value list meta starts as a copy of the shipped template (frmInitial's
        ' temporary project), and the valid value list panel records its groups in it.
        Dim strMeta As String = Path.Combine(NewFolder(), "MetaValidValueList.xml")
        ' The valid value list meta starts as a copy of the shipped template, placed in a fresh
        ' folder.
        Assert.True(CallModule("modGroup", "MakeCopyFromLatestTemplate_ValiValueListMeta", strMeta))
        Dim objGroup As New EltaTix.clsGeneralGroup
        objGroup.GroupListName = "Colors"
        objGroup.GroupListPath = Path.Combine(NewFolder(), "Colors.xml")
        Using objWatcher As New DialogWatcher
            ' The saved meta must afterwards contain the group's path as text. Colors.xml itself
            ' is never created.
            Assert.True(CBool(CallModule("modGroup", "InsertAndSaveSingleGroupListToMeta", "ValidValueListMeta", objGroup, strMeta)), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Contains(objGroup.GroupListPath, File.ReadAllText(strMeta))
    End Sub

    <Fact>
    Public Sub MainWindowBackgroundTurnsOffAndBackOn()
        Dim frm As New frmMain
        ' The same bitmap is both the shown background and the value of the private field
        ' imgBackGround. Assert.Same below requires that very instance back after turning the
        ' background off and on, not a copy.
        Dim img As New Drawing.Bitmap(4, 4)
        frm.BackgroundImage = img
        frm.GetType().GetField("imgBackGround", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, img)
        frm.TurnOffMainWindowBackgroundImage()
        Assert.Null(frm.BackgroundImage)
        frm.TurnOnMainWindowBackgroundImage()
        Assert.Same(img, frm.BackgroundImage)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ContactsSavedFromPersonsReadBack()
        Dim strFile As String = Path.Combine(NewFolder(), "Contact.xml")
        ' The number given to the constructor must come back as PersonID "3", and the CompanyType
        ' enum is written as its name "Lab".
        Dim objPerson As New clsPerson("Ann Lee", 3)
        objPerson.CompanyName = "Lab One"
        objPerson.CompanyType = clsPerson.CompanyStyle.Lab
        objPerson.PersonEmail = "ann@lab.example"
        Dim aList As New ArrayList From {objPerson}
        Assert.True(CallModule("modGroup", "SaveContacts", aList, True, strFile))
        Dim ds As New DataSet
        ds.ReadXml(strFile)
        Dim dr As DataRow = ds.Tables("ContactPerson").Rows(0)
        Assert.Equal("Ann Lee", dr("PersonName").ToString)
        Assert.Equal("Lab", dr("CompanyType").ToString)
        Assert.Equal("3", dr("PersonID").ToString)
    End Sub

    <Fact>
    Public Sub ProjectPropertyShowsTheEpiFileValues()
        Dim objProject As clsEpiphinyProject = NewProject("Bay")
        Dim frm As New frmProjectProperty
        ' The window reads the .epi named by ProjectEPI when it is shown. The row whose first
        ' column is "ProjectName" holds the value in its second column.
        frm.ProjectEPI = objProject.ProjectTemplatePath
        frm.Show()
        Dim item As ListViewItem = CType(Ctl(frm, "lvwProperty"), ListView).Items.Cast(Of ListViewItem).First(Function(i) i.Text = "ProjectName")
        Assert.Equal("Bay", item.SubItems(1).Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ExitAsksThenPrintsAndWritesTheLogAndReleasesTheLock()
        ' A log entry naming Cove is inserted and the worklog folder is pointed at a fresh folder,
        ' so the checks below can only find this test's text.
        Dim objProject As clsEpiphinyProject = OpenProjectWithDatabase("Cove")
        Config().DefaultWorklogFolder = NewFolder()
        Dim objItem As New clsLogItem With {.LogType = "Test", .LogEvent = "Cove was looked at"}
        CallModule("modLog", "InsertLogItem", objItem)
        ' Exit must ask first and then print the log. The flags are cleared in Finally even when a
        ' check fails, since they belong to the shared configuration.
        Config().AskBeforeExit = True
        Config().PrintLogWhenExit = True
        Try
            Using objWatcher As New DialogWatcher("Yes"), frm As frmMain = ShowMainWindow()
                ClickMenu(frm, "mnuExit")
                ' "Yes" answers "Exit EPIPHINY?". After that the window is hidden but still
                ' belongs to the Using block, which disposes it.
                Assert.Contains(objWatcher.Messages, Function(m) m.Contains("Exit EPIPHINY?"))
                Assert.False(frm.Visible)
            End Using
        Finally
            Config().AskBeforeExit = False
            Config().PrintLogWhenExit = False
        End Try
        ' Exit must leave two logs holding the entry in the project's log folder, one ending in
        ' "_PRN.log" and one without that ending. It must also write the entry to OBVIRO.log in
        ' the worklog folder.
        Dim aLogs() As String = Directory.GetFiles(objProject.DirectoryOfMetaLog)
        Assert.Contains(aLogs, Function(f) f.EndsWith("_PRN.log") AndAlso File.ReadAllText(f).Contains("Cove was looked at"))
        Assert.Contains(aLogs, Function(f) Not f.EndsWith("_PRN.log") AndAlso File.ReadAllText(f).Contains("Cove was looked at"))
        Assert.Contains("Cove was looked at", File.ReadAllText(Path.Combine(Config().DefaultWorklogFolder, "OBVIRO.log")))
        Dim strLock As String = Path.Combine(Config().DefaultUserEpiphinyDirectoryRoot, "Projects", "Epiphiny.loc")
        ' The check passes when the lock file is gone or no longer lists this project's .epi.
        Assert.False(File.Exists(strLock) AndAlso File.ReadAllText(strLock).Contains(objProject.ProjectTemplatePath))
    End Sub

    <Fact>
    Public Sub CopyAllMessagesPutsTheStatusMessagesOnTheClipboard()
        Using frm As New frmMain
            ' The second message is flagged as an error and must be copied as "Error (1): second".
            ' Each copied message ends with a CR LF pair.
            frm.InsertMessageToMainWindow("first", False)
            frm.InsertMessageToMainWindow("second", True)
            ClickMenu(frm, "cmnuCopyAllMsgToClipBoard")
        End Using
        ' The clipboard is read after the window is disposed; the text put there stays.
        Assert.Equal("first" & vbCrLf & "Error (1): second" & vbCrLf, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub OpenProjectFolderMenuHandsTheProjectFolderToTheShell()
        ' The folder goes to the shell, which has no file manager here and refuses it.
        SetGlobal("modSystem", "MyProject", NewProject("Glen"))
        Using objWatcher As New DialogWatcher, frm As New frmMain
            ' The menu is clicked without the window being shown. The shell's refusal must come
            ' back as a message box whose text contains "Cannot find the specified file".
            ClickMenu(frm, "cmnuOpenTempFolder")
            Assert.Contains(objWatcher.Messages, Function(m) m.Contains("Cannot find the specified file"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveProjectMenuSavesAProjectWithoutItsFileWhereTheUserPicks()
        Dim objProject As clsEpiphinyProject = NewProject("Fjord")
        Dim strTarget As String = objProject.ProjectTemplatePath
        ' The .epi is deleted, so saving has no file to write over and asks where to save. OnModal
        ' passes each window to ChooseFile together with the original path.
        File.Delete(strTarget)
        SetGlobal("modSystem", "MyProject", objProject)
        Using objWatcher As New DialogWatcher, frm As New frmMain
            objWatcher.OnModal = Function(f) ChooseFile(f, strTarget)
            ClickMenu(frm, "cmnuSaveProject")
            ' The status bar text confirms the save; the file is then read back from the chosen
            ' path.
            Assert.Equal("Project Fjord is saved.", CType(Ctl(frm, "stpMessage"), StatusBarPanel).Text)
        End Using
        Dim objOpened As New clsEpiphinyProject
        Assert.True(objOpened.ReadFromEpiFile(strTarget, 0))
        Assert.Equal("Fjord", objOpened.ProjectName)
        objOpened.RemoveEpiFromLockList(strTarget)
    End Sub

    <Fact>
    Public Sub ShowInstantHelpMenuShowsHelpInsideTheMainWindow()
        OpenProjectWithDatabase("Loch")
        ' The module's help window is swapped for a fresh one and the old one is put back in
        ' Finally, so the main window disposed at the end takes only the fresh one with it.
        Dim frmKept As Object = GetGlobal("modSystem", "g_frmMyInstantHelp")
        SetGlobal("modSystem", "g_frmMyInstantHelp", New frmInstantHelp)
        Try
            Using objWatcher As New DialogWatcher, frm As frmMain = ShowMainWindow()
                ClickMenu(frm, "cmnuShowInstantHelp")
                Dim frmHelp As Form = GetGlobal("modSystem", "g_frmMyInstantHelp")
                ' The help window must become an MDI child of this main window and be visible.
                Assert.Same(frm, frmHelp.MdiParent)
                Assert.True(frmHelp.Visible, String.Join(" / ", objWatcher.Messages))
            End Using
        Finally
            SetGlobal("modSystem", "g_frmMyInstantHelp", frmKept)
        End Try
    End Sub

    <Fact>
    Public Sub AboutAndActivateMenusOpenTheAboutWindowOnTheirPages()
        Dim aPages As New List(Of String)
        Using objWatcher As New DialogWatcher, frm As New frmMain
            ' Until the licence status is shown, the callback returns True, so the watcher leaves
            ' the window and asks again on the next tick. Once the status is shown, it records the
            ' tab index and the status, for example "1 Current status: Not activated", and returns
            ' False so the watcher closes the window.
            objWatcher.OnModal = Function(f)
                                     If Not TypeOf f Is frmAbout Then Return False
                                     Dim strStatus As String = CType(Ctl(f, "lblMain"), Label).Text
                                     ' Wait until its Load has shown the licence status.
                                     If Not strStatus.StartsWith("Current status") Then Return True
                                     aPages.Add(CType(Ctl(f, "TabControl1"), TabControl).SelectedIndex & " " & strStatus)
                                     Return False
                                 End Function
            ' Each click opens the About window modally, and the watcher must close it before the
            ' second click runs.
            ClickMenu(frm, "mnuAbout")
            ClickMenu(frm, "mnuSysUtAc")
        End Using
        ' Activation stays refused: this machine holds no activation.
        Assert.Equal(2, aPages.Count)
        ' Exactly one entry per window: About opens on tab 0, and activation opens on tab 1.
        Assert.StartsWith("0 Current status: Not activated", aPages(0))
        Assert.StartsWith("1 Current status: Not activated", aPages(1))
    End Sub

    <Fact>
    Public Sub OpenProjectMenuOpensTheChosenEpiFile()
        ' "Yes" answers any question about closing Moor, and OnModal gives the file window Tarn's
        ' .epi.
        SetGlobal("modSystem", "MyProject", NewProject("Moor"))
        Dim objOther As clsEpiphinyProject = NewProject("Tarn")
        Using objWatcher As New DialogWatcher("Yes"), frm As New frmMain
            objWatcher.OnModal = Function(f) ChooseFile(f, objOther.ProjectTemplatePath)
            ClickMenu(frm, "mnuOpenProject")
        End Using
        Dim objProject As clsEpiphinyProject = GetGlobal("modSystem", "MyProject")
        Assert.Equal("Tarn", objProject.ProjectName)
        objProject.RemoveEpiFromLockList(objOther.ProjectTemplatePath)
    End Sub

    <Fact>
    Public Sub ProjectOpenInAnotherCopyIsRefusedAndTheLastCopyToCloseEmptiesTheLockList()
        ' Two copies of the program folder's program, started from another folder by a relative path
        ' as the README starts them (here they stop at the licence check, on a registry of their
        ' own); this test host does what the copies do with a project.
        Dim strLock As String = Path.Combine(Config().DefaultUserEpiphinyDirectoryRoot, "Projects", "Epiphiny.loc")
        ' The lock file lives in the Projects folder under the user's EPIPHINY folder. Its last
        ' line is the entry added by the latest open.
        Dim objOther As clsEpiphinyProject = NewProject("Kettle")
        Dim objSecond As clsEpiphinyProject = NewProject("Mere")
        SetGlobal("modSystem", "MyProject", objSecond)
        ' Both copies run the program from the application folder and start in the same fresh
        ' folder. MONO_REGISTRY_PATH is the environment variable Mono reads for where its registry
        ' lives; here it points at a fresh folder that both copies share.
        Dim strProgram As String = Path.Combine(CStr(GetGlobal("modSystem", "g_strApplPath")), "OBVIRO.exe")
        Dim dicRegistry As New Dictionary(Of String, String) From {{"MONO_REGISTRY_PATH", NewFolder()}}
        Dim strStart As String = NewFolder()
        Dim aCopies() As Process = {StartMono(strProgram, "", dicRegistry, strStart), StartMono(strProgram, "", dicRegistry, strStart)}
        Try
            ' One second lets both copies start before the folder they started from is moved.
            Threading.Thread.Sleep(1000)
            ' A copy that opens a project or a file moves its working folder there; these stop at the
            ' licence check before that, so the folder they were started from is moved instead.
            Directory.Move(strStart, Path.Combine(NewFolder(), "Moved"))
            ' The first copy opens the project through Project > Open Project (the dialog gives the
            ' path of a file picked in it with "/").
            Using objWatcher As New DialogWatcher("Yes"), frm As New frmMain
                ' The path is given with "/" in place of "\", the form in which the dialog hands a
                ' picked file back.
                objWatcher.OnModal = Function(f) ChooseFile(f, objOther.ProjectTemplatePath.Replace("\", "/"))
                ClickMenu(frm, "mnuOpenProject")
            End Using
            Dim objFirst As clsEpiphinyProject = GetGlobal("modSystem", "MyProject")
            Assert.Equal("Kettle", objFirst.ProjectName)
            ' The entry just added is the file's last line. It is used exactly as written there,
            ' whatever separators it holds.
            Dim strListed As String = File.ReadAllLines(strLock).Last()
            ' The second copy is refused it.
            Using objWatcher As New DialogWatcher
                ' MyProject is now Kettle, but objSecond, acting as the other copy, must be
                ' refused the listed path and shown a message ending "is already opened.".
                Assert.False(objSecond.CheckIfProjectIsOpenedAlready(strListed))
                Assert.Contains(objWatcher.Messages, Function(m) m.Contains(strListed & vbNewLine & "is already opened."))
            End Using
            ' The first copy closes while the second runs on; then the second closes alone.
            objFirst.RemoveEpiFromLockList(objFirst.ProjectTemplatePath)
            ' After the first copy releases Kettle, its line must be gone while the file itself
            ' can remain.
            Assert.DoesNotContain(strListed, File.ReadAllLines(strLock))
            ' The second started process is stopped before the in-host second copy releases its
            ' own entry. Then the lock file must be deleted, not just left empty.
            StopProgram(aCopies(1))
            objSecond.RemoveEpiFromLockList(objSecond.ProjectTemplatePath)
            Assert.False(File.Exists(strLock))
        Finally
            ' Both processes are stopped whatever happened; aCopies(1) may already have been
            ' stopped above.
            Array.ForEach(aCopies, AddressOf StopProgram)
        End Try
    End Sub

    <Fact>
    Public Sub PrintLogTaskWritesThePrintableLog()
        Dim objProject As clsEpiphinyProject = NewProject("Heath")
        SetGlobal("modSystem", "MyProject", objProject)
        ' The entry is logged after MyProject is set, so it goes into the new project's log.
        CallModule("modLog", "InsertLogItem", New clsLogItem With {.LogType = "Test", .LogEvent = "Heath was printed"})
        Using frm As New frmMain
            ' SendCommendToTaskPool must return True, and the printable log must then appear in
            ' the project's log folder.
            Assert.True(frm.SendCommendToTaskPool("Print Log"))
        End Using
        Assert.Contains(Directory.GetFiles(objProject.DirectoryOfMetaLog), Function(f) f.EndsWith("_PRN.log") AndAlso File.ReadAllText(f).Contains("Heath was printed"))
    End Sub

    <Fact>
    Public Sub ValidValueListTaskOpensTheEditorOnTheProjectsList()
        Dim objProject As clsEpiphinyProject = NewProject("Marsh")
        SetGlobal("modSystem", "MyProject", objProject)
        Using objWatcher As New DialogWatcher, frm As New frmMain
            ' The editor opens modally; the watcher records and closes it, and its text must start
            ' with " Valid Value List Editor".
            Assert.True(frm.SendCommendToTaskPool("Open Valid Value List Editor"), String.Join(" / ", objWatcher.Messages))
            Assert.Contains(objWatcher.Messages, Function(m) m.StartsWith(" Valid Value List Editor"))
        End Using
        ' The editor starts the project's list from the shipped template.
        Assert.True(File.Exists(objProject.DirectoryOfMetaUI & "\AllValidValueList.xml"))
    End Sub

    <Fact>
    Public Sub SensorDataFastLaneTaskOpensItOnTheProjectFolders()
        ' The module's folder object gets a fresh project folder. A zero-byte target.mdb is
        ' written there and named in Fast Lane's INI, so Fast Lane starts without its first-run
        ' setup.
        Dim objFolder As EltaTix.clsAiFolder = GetGlobal("modSystem", "g_objAiFolder")
        objFolder.ProjectFolder = NewFolder()
        Dim strDb As String = Path.Combine(objFolder.ProjectFolder, "target.mdb")
        File.WriteAllBytes(strDb, New Byte() {})
        WriteFastLaneIni(strDb, objFolder.ProjectFolder)
        Using objWatcher As New DialogWatcher, frm As New frmMain
            Assert.True(frm.SendCommendToTaskPool("Launch Sensor Data Fast Lane"), String.Join(" / ", objWatcher.Messages))
        End Using
        ' Fast Lane's main window is not modal, so the watcher does not close it. It is found by
        ' type name among the open forms, with Last taking the newest, and closed in Finally so it
        ' does not outlive the test.
        Dim frmFast As Form = Application.OpenForms.Cast(Of Form).Last(Function(f) f.GetType().Name = "frmMain_TDFL")
        Try
            ' Its AiFolder member must hold the same project folder the main program's folder
            ' object was given.
            Assert.Equal(objFolder.ProjectFolder, CType(Ctl(frmFast, "AiFolder"), EltaTix.clsAiFolder).ProjectFolder)
        Finally
            frmFast.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CheckForUpdatesTaskWritesTheVersionFileIntoTheShippedSystemFolder()
        ' The download site is not reached here; the version file is written before that.
        Dim strVersion As String = Path.Combine(CStr(GetGlobal("modSystem", "g_strApplPath")), "System", "OBVIRO.version")
        ' The version file goes into the System folder under the application path. The task must
        ' return False because the download fails, yet the file must already exist and the failure
        ' must be reported.
        Using objWatcher As New DialogWatcher, frm As New frmMain
            Try
                Assert.False(frm.SendCommendToTaskPool("Check for Updates"))
                Assert.True(File.Exists(strVersion), String.Join(" / ", objWatcher.Messages))
                Assert.Contains(objWatcher.Messages, Function(m) m.Contains("Could not download the file."))
            Finally
                ' The file is deleted so the System folder is left as found.
                File.Delete(strVersion)
                ' Any About windows the task left open are closed; they are copied to an array
                ' first because closing changes OpenForms.
                For Each frmAbout As Form In Application.OpenForms.OfType(Of frmAbout).ToArray()
                    frmAbout.Close()
                Next
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RunTalneLioMenuStartsNoSecondCopyOfTheProgramFoldersTalneLio()
        ' A script stands for TalneLio.exe in a program folder of its own; Mono names a program it
        ' runs by its interpreter (mono-sgen), so only the command line names the program.
        Dim strFolder As String = NewFolder()
        Dim strTalneLio As String = Path.Combine(strFolder, "TalneLio.exe")
        ' The script appends one "started" line to started.txt and then sleeps forever, so each
        ' start of it adds exactly one line. The chmod call that follows makes it executable.
        File.WriteAllText(strTalneLio, "#!/bin/sh" & vbLf & "echo started >> """ & strFolder & "/started.txt""" & vbLf & "while :; do sleep 1; done" & vbLf)
        Process.Start("chmod", "+x """ & strTalneLio & """").WaitForExit()
        Dim strApplPath As String = GetGlobal("modSystem", "g_strApplPath")
        ' The script is started through /bin/sh with its path as the argument, so the running
        ' process's command line holds TalneLio.exe.
        Dim objRunning As Process = Process.Start(New ProcessStartInfo("/bin/sh", """" & strTalneLio & """") With {.UseShellExecute = False})
        Try
            ' One second lets the script write its line before the menu is clicked.
            Threading.Thread.Sleep(1000)
            ' The menu looks for TalneLio.exe under the application path, so that path points at
            ' the script's folder for the click and is put back in Finally.
            SetGlobal("modSystem", "g_strApplPath", strFolder)
            Using objWatcher As New DialogWatcher, frm As New frmMain
                ClickMenu(frm, "cmnuRunTalneLio")
                ' Two seconds let a second start happen if one were made, and no window may be
                ' shown.
                Threading.Thread.Sleep(2000)
                Assert.Empty(objWatcher.Messages)
            End Using
            ' Exactly one line means the script ran once, from the start above, and the menu
            ' started no second copy.
            Assert.Equal("started" & vbLf, File.ReadAllText(Path.Combine(strFolder, "started.txt")))
        Finally
            SetGlobal("modSystem", "g_strApplPath", strApplPath)
            objRunning.Kill()
            objRunning.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub TaskLinksOpenTheQueryResultScreensSqlViewAndNewParameterGroup()
        Dim objProject As clsEpiphinyProject = OpenProjectWithDatabase("Ridge")
        ' The parameter group meta is copied from the shipped template so the new group can be
        ' listed in it. strGroup is the path ChooseFile is given for the new group's file.
        Assert.True(CallModule("modGroup", "MakeCopyFromLatestTemplate_ParameterGroupMeta", objProject.MetaParameterTemplate))
        Dim strGroup As String = Path.Combine(NewFolder(), "Metals.xml")
        ' The screens the tasks open are kept in the module; fresh ones here, as the main window
        ' closed at the end takes its screens with it.
        Dim aScreens As New Dictionary(Of String, Form) From {
            {"frmMyGraphMain", New frmGraphMain}, {"frmMyReportMain", New frmReportMain}, {"frmAllResultForms", New frmResultTableControl},
            {"frmMyQueryCriteria", New frmQueryMainNew2}, {"frmMyQuerySqlView", New frmQuerySqlView}}
        ' The module's screen fields are saved in aKept and replaced by fresh forms. Finally
        ' disposes the fresh forms and restores the saved ones.
        Dim aKept As New Dictionary(Of String, Object)
        For Each strName As String In aScreens.Keys
            aKept(strName) = GetGlobal("modSystem", strName)
            SetGlobal("modSystem", strName, aScreens(strName))
        Next
        Try
            Using objWatcher As New DialogWatcher("Yes"), frm As frmMain = ShowMainWindow()
                objWatcher.OnModal = Function(f) ChooseFile(f, strGroup)
                ' Graph and Report are on the default Task tab, the other three in its More menu.
                Assert.Equal("Graph Query Result", CType(Ctl(frm, "lnkTask3"), LinkLabel).Text)
                ' The link handlers are called directly, with Nothing for both the sender and the
                ' arguments.
                CallForm(frm, "lnkTask3_LinkClicked", Nothing, Nothing)
                Assert.Equal("Make Report on Query Result", CType(Ctl(frm, "lnkTask4"), LinkLabel).Text)
                CallForm(frm, "lnkTask4_LinkClicked", Nothing, Nothing)
                For Each strTask As String In {"Query Results Management", "Create a New Parameter Group", "Review SQL"}
                    If strTask = "Review SQL" Then
                        ' The SQL of the query window's criteria (the Create task opened that window).
                        CType(Ctl(aScreens("frmMyQueryCriteria"), "dtpStart"), DateTimePicker).Value = New Date(2000, 1, 1)
                    End If
                    ' Single throws unless exactly one More menu item has that caption, so a
                    ' renamed or doubled item fails here. Review SQL is clicked last, after its
                    ' start date is set.
                    CType(Ctl(frm, "ctxMoreShoucuts"), ContextMenu).MenuItems.Cast(Of MenuItem).Single(Function(mi) mi.Text = strTask).PerformClick()
                Next
                Dim strMessages As String = String.Join(" / ", objWatcher.Messages)
                Assert.Same(frm, aScreens("frmMyGraphMain").MdiParent)
                Assert.True(aScreens("frmMyGraphMain").Visible, strMessages)
                Assert.True(aScreens("frmMyReportMain").Visible, strMessages)
                Assert.True(aScreens("frmAllResultForms").Visible, strMessages)
                Assert.True(aScreens("frmMyQuerySqlView").Visible, strMessages)
                ' The where clause must hold dtpStart's date in Access's #…# date literal form.
                Assert.Contains("[tData].[SampleDate] >= #2000-01-01", CType(Ctl(aScreens("frmMyQuerySqlView"), "rtfSQLwhere"), RichTextBox).Text)
                ' The new group is listed in the project's parameter groups; its editor was closed.
                Assert.Contains(strGroup, File.ReadAllText(objProject.MetaParameterTemplate))
                ' The group editor opened modally and was closed by the watcher, leaving its text
                ' in Messages.
                Assert.Contains(objWatcher.Messages, Function(m) m.Contains("Parameter Group Editor"))
            End Using
        Finally
            For Each strName As String In aKept.Keys
                ' Each fresh form is disposed before the saved one is restored.
                aScreens(strName).Dispose()
                SetGlobal("modSystem", strName, aKept(strName))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub TaskTabShowsMoreOnlyWhileItsMenuHoldsShortcuts()
        OpenProjectWithDatabase("Dune")
        Using objWatcher As New DialogWatcher, frm As frmMain = ShowMainWindow()
            ' Preferences bring the Task tab back.
            frm.UserAddTaskTabBack()
            Dim pgTask As TabPage = Ctl(frm, "tabTask")
            CType(Ctl(frm, "TabControl1"), TabControl).SelectedTab = pgTask
            Dim lnkMore As LinkLabel = Ctl(frm, "lnkTaskMore")
            Dim ctxMore As ContextMenu = Ctl(frm, "ctxMoreShoucuts")
            ' The More menu is emptied and the tab repainted, so the link must be hidden. After
            ' one item is added and the tab repainted again, the link must show. Its visibility
            ' therefore follows the menu's count each time the page is refreshed.
            ctxMore.MenuItems.Clear()
            pgTask.Refresh()
            Assert.False(lnkMore.Visible)
            ctxMore.MenuItems.Add("Review SQL")
            pgTask.Refresh()
            Assert.True(lnkMore.Visible)
        End Using
    End Sub

    ''' <summary>A join setup saved with two joined-field pairs loads back both pairs.</summary>
    <Fact>
    Public Sub JoinSetupTemplateLoadsBackEachSavedPair()
        OpenProjectWithDatabase("Ford")
        Using objWatcher As New DialogWatcher, frm As New frmJoinFieldSetup
            ' JoinFieldA is set before Show, and the field lists then offer entries in the form
            ' "table.field".
            frm.JoinFieldA = "tData"
            frm.Show()
            Dim SelectText As Action(Of String, String) =
                Sub(strCombo, strText)
                    Dim cbo As ComboBox = Ctl(frm, strCombo)
                    ' FindIndex gives -1 when no item's text matches, which clears the selection
                    ' instead of throwing.
                    cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = strText)
                End Sub
            SelectText("cboTableB", "tSampleLocation")
            For Each astrPair() As String In {New String() {"tData.SampleLocation", "tSampleLocation.SiteID"}, New String() {"tData.Medium", "tSampleLocation.EastCoordinate"}}
                SelectText("cboJoinFieldA", astrPair(0))
                SelectText("cboJoinFieldB", astrPair(1))
                ' Click calls the handler with Nothing as the sender and EventArgs.Empty, as a
                ' button press would.
                Click(frm, "btnSetJoinFields_Click")
            Next
            Dim aSaved As New ArrayList
            ' ScanSetup fills aSaved with the pairs, and ApplySetup loads them back. The list must
            ' then show both pairs in order as "A : B".
            Assert.True(CallForm(frm, "ScanSetup", aSaved))
            Assert.True(CallForm(frm, "ApplySetup", aSaved), String.Join(" / ", objWatcher.Messages))
            Assert.Equal({"tData.SampleLocation : tSampleLocation.SiteID", "tData.Medium : tSampleLocation.EastCoordinate"},
                         CType(Ctl(frm, "lstJoinFields"), ListBox).Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray())
        End Using
    End Sub

    ''' <summary>The name card's first address line, edited and applied, becomes the address; the name stays.</summary>
    <Fact>
    Public Sub NameCardAddressEditUpdatesTheAddress()
        Using objWatcher As New DialogWatcher, frm As New frmProjectPeopleNameCard
            ' The person's values are set before Show, so the card opens with them.
            frm.SelectedPerson.PersonName = "Ann Lee"
            frm.SelectedPerson.SimpleAddr = "1 Old Rd"
            frm.Show()
            ' The double-click handler and btnSet are called directly. Only the address may
            ' change; the name must stay as set.
            Click(frm, "lblAddress_DoubleClick")
            CType(Ctl(frm, "txtInput"), TextBox).Text = "12 Pier Rd"
            Click(frm, "btnSet_Click")
            Assert.Equal("12 Pier Rd", frm.SelectedPerson.SimpleAddr)
            Assert.Equal("Ann Lee", frm.SelectedPerson.PersonName)
        End Using
    End Sub

    ''' <summary>Options on an item of the limits panel opens the regulation menu: Move Up moves the item's
    ''' regulation.</summary>
    <Fact>
    Public Sub LimitsPanelOptionsOnAnItemActsOnItsRegulation()
        Dim objProject As clsEpiphinyProject = NewProject("Brook")
        SetGlobal("modSystem", "MyProject", objProject)
        ' Two limits files, Drinking and Surface, each with one Benzene item, are entered into the
        ' project's limits meta in that order.
        Dim aFiles As New ArrayList
        For Each strName As String In {"Drinking", "Surface"}
            Dim objItem As New EltaTix.clsLimitsItem With {.RegulationName = strName, .ParameterName = "Benzene", .LimitsValue = "5"}
            Dim strFile As String = Path.Combine(NewFolder(), strName & ".xml")
            Assert.True(CBool(CallModule("modGroup", "SaveLimitsGroupSingle", New ArrayList({objItem}), True, strFile)))
            aFiles.Add(New EltaTix.clsLimitsFile(strName, strFile))
        Next
        Assert.True(CBool(CallModule("modGroup", "SaveLimitsGroupMeta", aFiles, True, objProject.MetaLimitsTemplate)))
        Using objWatcher As New DialogWatcher, frm As New frmPanelLimits
            frm.Show()
            Dim tre As TreeView = Ctl(frm, "treShowAll")
            ' Nodes(0) is the tree's top node and its children are the regulations. The second
            ' regulation's text is kept, and its first item is selected.
            Dim strSecond As String = tre.Nodes(0).Nodes(1).Text
            tre.SelectedNode = tre.Nodes(0).Nodes(1).Nodes(0)
            ' The menu waits for a choice: it is closed once shown, then Move Up is chosen.
            Dim ctx As ContextMenu = Ctl(frm, "ctxLimitsFile")
            ' The options menu runs modally inside MouseDown. Its Popup handler queues Hide with
            ' BeginInvoke, so Hide runs once the menu is shown and lets the MouseDown call return.
            AddHandler ctx.Popup, Sub() frm.BeginInvoke(New MethodInvoker(Sub() CallForm(ctx, "Hide")))
            ' The handler is called directly with a left-button press at 5,5 over the options
            ' button.
            CallForm(frm, "btnOptions_MouseDown", Ctl(frm, "btnOptions"), New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            CType(Ctl(frm, "cmnuMoveUp"), MenuItem).PerformClick()
            ' After Move Up, the regulation that was second must be first.
            Assert.Equal(strSecond, tre.Nodes(0).Nodes(0).Text)
        End Using
    End Sub

End Class

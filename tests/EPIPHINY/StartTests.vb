Imports System.IO
Imports System.Windows.Forms
Imports EPIPHINY
Imports Xunit

''' <summary>
''' Area (a) of EPIPHINY: start, project, main window. The start stops at the licence machinery on
''' this machine (see README), so each test begins behind it: it sets what the start would have set
''' (program folder with the shipped Templates, configuration) and works on a project made from the
''' templates.
''' </summary>
<Collection("EPIPHINY")>
Public Class StartTests
    Private Shared ReadOnly s_asmApp As Reflection.Assembly = GetType(EPIPHINY.frmMain).Assembly
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static

    ''' <summary>Calls a member of a program module (the modules are Friend) by name.</summary>
    Private Shared Function M(ByVal strModule As String, ByVal strName As String, ByVal ParamArray aArgs() As Object) As Object
        For Each mi As Reflection.MethodInfo In s_asmApp.GetType("EPIPHINY." & strModule).GetMethods(Flags)
            If mi.Name = strName AndAlso mi.GetParameters().Length = aArgs.Length Then Return mi.Invoke(Nothing, aArgs)
        Next
        Throw New MissingMethodException(strModule, strName)
    End Function

    Private Shared Function Config() As EltaTix.clsEpiphinyConfigurations
        Return s_asmApp.GetType("EPIPHINY.modSystem").GetField("g_objEpiphinyConfig", Flags).GetValue(Nothing)
    End Function

    ''' <summary>A control of a form (the designer fields are Friend).</summary>
    Private Shared Function Ctl(ByVal objForm As Object, ByVal strName As String) As Object
        Dim p As Reflection.PropertyInfo = objForm.GetType().GetProperty(strName, Flags)
        If p IsNot Nothing Then Return p.GetValue(objForm, Nothing)
        Return objForm.GetType().GetField(strName, Flags).GetValue(objForm)
    End Function

    Public Sub New()
        ' The configuration object of the start looks for &lt;Documents&gt;\EPIPHINY and its folders.
        Dim strRoot As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "EPIPHINY")
        For Each strSub As String In {"System", "Projects", "WorkLog", "Temp"}
            Directory.CreateDirectory(Path.Combine(strRoot, strSub))
        Next
        s_asmApp.GetType("EPIPHINY.modSystem").GetField("g_strApplPath", Flags).SetValue(Nothing, AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c))
        Config().DefaultUserInterfaceTemplate = Path.Combine(NewFolder(), "MainUITemplate.xml")
    End Sub

    Private Shared Function NewFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "epi-a-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>A new project made the way the wizard makes it: folders, then the shipped project
    ''' template filled with the project's values.</summary>
    Private Shared Function NewProject(ByVal strName As String) As clsEpiphinyProject
        Dim objProject As New clsEpiphinyProject
        objProject.ProjectName = strName
        objProject.DirectoryOfProjectRoot = NewFolder()
        objProject.InitilizeDefaultDirectoryAndTemplateNames()
        Assert.True(objProject.CreatDirectoryStructure())
        Assert.True(M("modGroup", "MakeCopyFromLatestTemplate_Project", objProject.ProjectTemplatePath))
        Assert.True(objProject.SaveEpiphinyProjectTemplate())
        Return objProject
    End Function

    <Fact>
    Public Sub NewProjectFromTemplatesOpensAsEpiFile()
        Dim objNew As clsEpiphinyProject = NewProject("Lake")
        Dim objOpened As New clsEpiphinyProject
        Dim intLevel As Integer
        Assert.True(objOpened.ReadFromEpiFile(objNew.ProjectTemplatePath, intLevel))
        Assert.Equal(99, intLevel)
        Assert.Equal("Lake", objOpened.ProjectName)
        Assert.Equal(objNew.MetaUIQueryTemplate, objOpened.MetaUIQueryTemplate)
        objOpened.RemoveEpiFromLockList(objNew.ProjectTemplatePath)
    End Sub

    <Fact(Skip:="The test host ends inside this job (open .epi / MDI export window); not yet found why")>
    Public Sub SavedProjectKeepsChangedDatabase()
        Dim objProject As clsEpiphinyProject = NewProject("River")
        objProject.ProjectCurrentSelectedDB = Path.Combine(objProject.DirectoryOfProjectCurrent, "Other.mdb")
        Assert.True(objProject.SaveEpiphinyProjectTemplate())
        Dim objOpened As New clsEpiphinyProject
        Assert.True(objOpened.ReadFromEpiFile(objProject.ProjectTemplatePath, 0))
        Assert.Equal(objProject.ProjectCurrentSelectedDB, objOpened.ProjectCurrentSelectedDB)
        objOpened.RemoveEpiFromLockList(objProject.ProjectTemplatePath)
    End Sub

    <Fact>
    Public Sub ConfigurationWrittenFromTemplateReadsBack()
        Config().DefaultConfigTemplatePath = Path.Combine(NewFolder(), "Epiphiny.xml")
        Config().ResetRecentProjectList()
        Config().AddNewRecentProject("C:\P\One.epi")
        Config().AskBeforeExit = False
        Assert.True(M("modGroup", "WriteEpiphinyConfigurationTemplateFile"))
        Config().ResetRecentProjectList()
        Config().AskBeforeExit = True
        Assert.True(M("modGroup", "ReadEpiphinyConfigurationTemplateFile"))
        Assert.Equal("C:\P\One.epi", Config().RecentProjectList(1))
        Assert.False(Config().AskBeforeExit)
    End Sub

    <Fact>
    Public Sub RecentProjectsMenuListsTheRecentList()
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
        frm.AssignFunctionNameToLableTag()
        ' The default template shows Import, Data and Query, packed from the top button down.
        Assert.Equal("Import", CType(Ctl(frm, "btnAction0"), Button).Tag)
        Assert.Equal("Data", CType(Ctl(frm, "btnAction1"), Button).Tag)
        Assert.Equal("Query", CType(Ctl(frm, "btnAction2"), Button).Tag)
        Assert.False(CType(Ctl(frm, "btnAction3"), Button).Visible)
        Assert.Equal("Define a Query", CType(Ctl(frm, "lnkTask2"), LinkLabel).Tag)
        Assert.True(CType(Ctl(frm, "ctxMoreShoucuts"), ContextMenu).MenuItems.Count > 0)
        frm.Dispose()
    End Sub

    <Fact(Skip:="The test host ends inside this job (open .epi / MDI export window); not yet found why")>
    Public Sub ExportButtonOpensExportWindowInsideMainWindow()
        Dim frm As New frmMain
        frm.Show()
        frm.SendCommendToMainButtonsPool("Export")
        Assert.Contains(frm.MdiChildren, Function(f) TypeOf f Is frmExportMain)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub MainWindowBackgroundTurnsOffAndBackOn()
        Dim frm As New frmMain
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
        Dim objPerson As New clsPerson("Ann Lee", 3)
        objPerson.CompanyName = "Lab One"
        objPerson.CompanyType = clsPerson.CompanyStyle.Lab
        objPerson.PersonEmail = "ann@lab.example"
        Dim aList As New ArrayList From {objPerson}
        Assert.True(M("modGroup", "SaveContacts", aList, True, strFile))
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
        frm.ProjectEPI = objProject.ProjectTemplatePath
        frm.Show()
        Dim item As ListViewItem = CType(Ctl(frm, "lvwProperty"), ListView).Items.Cast(Of ListViewItem).First(Function(i) i.Text = "ProjectName")
        Assert.Equal("Bay", item.SubItems(1).Text)
        frm.Dispose()
    End Sub
End Class

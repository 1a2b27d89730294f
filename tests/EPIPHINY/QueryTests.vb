Imports System.Data
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The query, graph and record jobs of EPIPHINY, run behind the licence check: each test
''' sets the globals the start would have set (the project and its dataset) and drives the forms the
''' query window opens. The dataset is an "Access file" (a SQLite file read through the OleDb
''' stand-in) made here: two parameters at two locations, with two results on one date.
''' </summary>
<Collection("EPIPHINY")>
Public Class QueryTests
    Private Shared ReadOnly s_strRoot As String = Path.Combine(Path.GetTempPath(), "EpiphinyQueryTests")

#Region "Helpers"
    ''' <summary>
    ''' Answers the modal windows the code opens: a file dialog gets the next path of Files and its
    ''' Save/Open button, a form named in Answers gets its answer, any other window (message
    ''' boxes) is closed. Messages keeps each window's type, title and text.
    ''' </summary>
    Private Class DialogWatcher
        Implements IDisposable
        Public ReadOnly Messages As New List(Of String)
        Public ReadOnly Files As New Queue(Of String)
        Public ReadOnly Answers As New Dictionary(Of String, Action(Of Form))
        Private WithEvents m_objTimer As New Timer

        Public Sub New()
            m_objTimer.Interval = 200
            m_objTimer.Start()
        End Sub

        Private Shared Function Find(Of T As Control)(ByVal objParent As Control, ByVal fnMatch As Func(Of T, Boolean)) As T
            For Each objControl As Control In objParent.Controls
                If TypeOf objControl Is T AndAlso fnMatch(CType(objControl, T)) Then Return CType(objControl, T)
                Dim objFound As T = Find(objControl, fnMatch)
                If objFound IsNot Nothing Then Return objFound
            Next
            Return Nothing
        End Function

        Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_objTimer.Tick
            ' Only the topmost modal window is answered: the ones below wait for it.
            Dim objForm As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
            If objForm IsNot Nothing Then
                WaitForFolderList(objForm)
                Dim fi As FieldInfo = objForm.GetType().GetField("msgbox_text", Flags)
                Messages.Add(objForm.GetType().Name & ": " & objForm.Text & If(fi Is Nothing, "", " | " & CStr(fi.GetValue(objForm))))
                Dim btnSave As Button = Find(Of Button)(objForm, Function(b) b.Text = "Save" OrElse b.Text = "Open")
                If TypeOf objForm Is EltaTix.frmOpenELF Then
                    ' No licence file beside EltaTix: the user takes the default trial (EltaTix
                    ' writes it), so the trial branches of the code run.
                    CType(objForm.Controls.Find("optUseDefault", True)(0), RadioButton).Checked = True
                    CType(objForm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                ElseIf Answers.ContainsKey(objForm.Name) Then
                    Answers(objForm.Name)(objForm)
                ElseIf objForm.GetType().Name = "DialogForm" AndAlso btnSave IsNot Nothing AndAlso Files.Count > 0 Then
                    ChooseFile(objForm, Files.Dequeue())
                Else
                    objForm.Close()
                End If
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_objTimer.Stop()
            m_objTimer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' A tData table with the reserved fields: Benzene and Lead at MW-1 and MW-2; Benzene at MW-1 has
    ''' two results on 2020-01-01 (three rows, two distinct dates). The project points at it.
    ''' </summary>
    Private Shared Function MakeDataset(ByVal strName As String) As String
        Directory.CreateDirectory(s_strRoot)
        Dim strPath As String = Path.Combine(s_strRoot, strName & ".mdb")
        If File.Exists(strPath) Then File.Delete(strPath)
        Exec(strPath, "CREATE TABLE tData (ID INTEGER PRIMARY KEY, SampleDate DATETIME, SampleLocation TEXT, Parameter TEXT, TextResult TEXT, " &
                      "Medium TEXT, Units TEXT, CAS TEXT, Qualifier TEXT, GraphicResult DOUBLE, NumericResult DOUBLE, DetectionLimit DOUBLE, RDL DOUBLE, PQL DOUBLE, " &
                      "Modifier TEXT, Source TEXT, CustomFlag TEXT, SampBegDepth DOUBLE, SampEndDepth DOUBLE, ReportDate DATETIME, systemFlag TEXT, QAFlag TEXT)")
        Dim aRows(,) As Object = {{"2020-01-01 00:00:00", "MW-1", "Benzene", 1.5}, {"2020-01-01 00:00:00", "MW-1", "Benzene", 2.5},
                                  {"2020-03-01 00:00:00", "MW-1", "Benzene", 3.0}, {"2020-02-01 00:00:00", "MW-2", "Benzene", 4.0},
                                  {"2020-01-15 00:00:00", "MW-1", "Lead", 10.0}, {"2020-06-30 00:00:00", "MW-2", "Lead", 20.0}}
        For i As Integer = 0 To aRows.GetUpperBound(0)
            Exec(strPath, "INSERT INTO tData (SampleDate, SampleLocation, Parameter, Medium, Units, GraphicResult, NumericResult) VALUES (@p0, @p1, @p2, 'Water', 'ug/L', @p3, @p3)",
                 aRows(i, 0), aRows(i, 1), aRows(i, 2), aRows(i, 3))
        Next

        ' The locations with their coordinates (as in Demo.sql).
        Exec(strPath, "CREATE TABLE tSampleLocation (ID INTEGER PRIMARY KEY, SiteID TEXT, EastCoordinate DOUBLE, NorthCoordinate DOUBLE, CoordinateSystem TEXT, SiteClass TEXT, SiteType TEXT)")
        Exec(strPath, "INSERT INTO tSampleLocation (SiteID, EastCoordinate, NorthCoordinate) VALUES ('MW-1', 100, 200), ('MW-2', 110, 210)")

        ' What the start sets before any window opens (behind the licence check).
        CallModuleSub("modTableStructure", "InitializeReservedFields_tData")
        CallModuleSub("modTableStructure", "InitializeReservedFields_tLocation")
        SetProgramFolder()
        Dim objProject As New EPIPHINY.clsEpiphinyProject()
        objProject.ProjectName = strName
        objProject.DirectoryOfProjectRoot = Path.Combine(s_strRoot, strName & "_Project")
        If Directory.Exists(objProject.DirectoryOfProjectRoot) Then Directory.Delete(objProject.DirectoryOfProjectRoot, True)
        objProject.InitilizeDefaultDirectoryAndTemplateNames()
        objProject.CreatDirectoryStructure()
        ' The meta templates the project wizard copies into a new project.
        For Each aCopy() As String In {New String() {"MakeCopyFromLatestTemplate_ParameterGroupMeta", objProject.MetaParameterTemplate},
                                       New String() {"MakeCopyFromLatestTemplate_LocationGroupMeta", objProject.MetaLocationTemplate},
                                       New String() {"MakeCopyFromTemplate_SampleDate", objProject.MetaSampleDateTemplate},
                                       New String() {"MakeCopyFromTemplate_LimitsMeta", objProject.MetaLimitsTemplate},
                                       New String() {"MakeCopyFromLatestTemplate_ValiValueList", objProject.MetaValidValueListTemplate}}
            Assert.True(ModuleType("modGroup").GetMethod(aCopy(0), Flags).Invoke(Nothing, {aCopy(1)}))
        Next
        objProject.ProjectCurrentSelectedDBTypeIndex = 0
        objProject.ProjectCurrentSelectedDB = strPath
        objProject.MetaUIFieldsSelectorTemplate = Path.Combine(s_strRoot, strName & "_FieldsSelector.xml")
        File.Delete(objProject.MetaUIFieldsSelectorTemplate)
        SetGlobal("modSystem", "MyProject", objProject)
        Return strPath
    End Function

    Private Shared Sub CallModuleSub(ByVal strModule As String, ByVal strName As String)
        ModuleType(strModule).GetMethod(strName, Flags, Nothing, Type.EmptyTypes, Nothing).Invoke(Nothing, Nothing)
    End Sub

    ''' <summary>A graph window on the whole tData table, as SaveTheResultTableAndViewTheGraph sets it up.</summary>
    Private Shared Function MakeGraphWindow(ByVal strPath As String) As EPIPHINY.frmGraphView_Normal
        Dim frmGraph As New EPIPHINY.frmGraphView_Normal
        frmGraph.GraphingFieldNameX = "SampleDate"
        frmGraph.GraphingTimeSeries = True
        frmGraph.GraphingFieldNameY = "NumericResult"
        frmGraph.GraphingLocationName = "SampleLocation"
        frmGraph.QueryCurrent.SQL_From = " FROM [tData]"
        frmGraph.QueryCurrent.SQL_Where = ""
        frmGraph.QR_DB_TypeIndex = 0
        frmGraph.QR_DB_AccessPath = strPath
        ' The steps of frmGraphView_Load before the load up (its window placement and trial notice
        ' aside).
        CallForm(frmGraph, "InitializeAxisCombox")
        CallForm(frmGraph, "OverAllReset", True)
        CallForm(frmGraph, "InitializeTextControls")
        CallForm(frmGraph, "GeneralGraphSetup")
        CallForm(frmGraph, "SetupMajorTextFeatuesWithCurrentConfigs")
        Return frmGraph
    End Function

    ''' <summary>
    ''' A numeric result window on the given SQL, as SeeQueryResult opens it (a copy of the query
    ''' window's query, the tag and title it gives); Show runs frmQueryResult_Load.
    ''' </summary>
    Private Shared Function OpenResultWindow(ByVal strSQL As String) As EPIPHINY.frmQueryResult
        ' The main window examines the dataset when it opens: fields, statistics, all-parameter and
        ' all-location groups.
        Using frmMain As New Form
            ModuleType("modGroup").GetMethod("ExamDatasetAndLoadupData", Flags).Invoke(Nothing, {True, False, True, True, GetGlobal("modSystem", "GlobalCurrentDataTable"), frmMain})
        End Using
        Dim frmResult As New EPIPHINY.frmQueryResult
        frmResult.QueryCurrent.SQL_Select = "SELECT *"
        frmResult.QueryCurrent.SQL_From = " FROM [tData]"
        frmResult.QueryCurrent.SQL_Statement = strSQL
        frmResult.QueryCurrent.SQL_SingleFromSource = "tData"
        frmResult.Tag = "tmpQuery_T" & Guid.NewGuid().ToString("N").Substring(0, 6)
        frmResult.Text = "Query_T (Query result view as a table)"
        frmResult.MyLocalDataTable = GetGlobal("modSystem", "GlobalCurrentDataTable")
        frmResult.Show()
        Return frmResult
    End Function

    ''' <summary>The program folder is the test's own (it holds the shipped Templates).</summary>
    Private Shared Sub SetProgramFolder()
        SetGlobal("modSystem", "g_strApplPath", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c))
    End Sub

    Private Shared Function NewFile(ByVal strName As String) As String
        Dim strFolder As String = Path.Combine(s_strRoot, Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(strFolder)
        Return Path.Combine(strFolder, strName)
    End Function
#End Region

#Region "Build a query"
    ''' <summary>
    ''' The query window keeps the query being built and the one before it; both exist from the
    ''' start, so passing the current query on (as CriteriaCheck, SeeQueryResult and the graph do)
    ''' works on a new window.
    ''' </summary>
    <Fact>
    Public Sub QueryWindow_PassesCurrentQueryToPrevious()
        Using frmQuery As New EPIPHINY.frmQueryMainNew2
            frmQuery.QueryCurrent.SQL_Select = "SELECT *"
            frmQuery.QueryCurrent.SQL_From = " FROM [tData]"
            Assert.True(frmQuery.PassCurrentQueryToPreviousQuery())
            Assert.Equal(" FROM [tData]", frmQuery.QueryPrevious.SQL_From)
        End Using
    End Sub

    ''' <summary>On the opened window too, where a Filter/Flag box unchecked checks its partner.</summary>
    <Fact>
    Public Sub QueryWindow_ClearAllResetsOrderFiltersOthersAndDepth()
        MakeDataset("ClearAll")
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            Ctl(frmQuery, "lblO1").Text = "1"
            Ctl(frmQuery, "lblAD2").Text = "DESC"
            Ctl(frmQuery, "chkFilterModifier").Checked = True
            Ctl(frmQuery, "txtSetNumMax").Text = "5"
            Ctl(frmQuery, "txtDepthTop").Text = "3"
            Click(frmQuery, "cmnuClearAll_Click")
            Assert.Equal("", Ctl(frmQuery, "lblO1").Text)
            Assert.Equal("ASC", Ctl(frmQuery, "lblAD2").Text)
            Assert.False(Ctl(frmQuery, "chkFilterModifier").Checked)
            Assert.False(Ctl(frmQuery, "chkFlagModifier").Checked)
            Assert.Equal("", Ctl(frmQuery, "txtSetNumMax").Text)
            Assert.Equal("", Ctl(frmQuery, "txtDepthTop").Text)
        End Using
    End Sub

    ''' <summary>Reload tells in the status bar that the lists were reloaded.</summary>
    <Fact>
    Public Sub QueryWindow_ReloadMessageShowsInTheStatusBar()
        MakeDataset("Reload")
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            Click(frmQuery, "btnRefresh_Click")
            Assert.Equal("All lists were reloaded.", CType(Ctl(frmQuery, "stpMessage"), StatusBarPanel).Text)
        End Using
    End Sub

    ''' <summary>A double click on one group clears that group only.</summary>
    <Fact>
    Public Sub QueryWindow_GroupDoubleClickClearsOnlyThatGroup()
        Using frmQuery As New EPIPHINY.frmQueryMainNew2
            Ctl(frmQuery, "txtSetNumMax").Text = "5"
            Ctl(frmQuery, "txtDepthTop").Text = "3"
            Click(frmQuery, "grpDepth_DoubleClick")
            Assert.Equal("", Ctl(frmQuery, "txtDepthTop").Text)
            Assert.Equal("5", Ctl(frmQuery, "txtSetNumMax").Text)
        End Using
    End Sub

    <Fact>
    Public Sub QueryWindow_SampleDateRangeOfLocationSetsTheDates()
        MakeDataset("DateRange")
        Using frmQuery As New EPIPHINY.frmQueryMainNew2
            Dim cboLocation As ComboBox = Ctl(frmQuery, "cboLocation")
            cboLocation.Items.Add(New EltaTix.clsLocation("MW-2"))
            cboLocation.SelectedIndex = 0
            Click(frmQuery, "cmnuSampleDateRange_byL_Click")
            Assert.Equal(New Date(2020, 2, 1), CType(Ctl(frmQuery, "dtpStart"), DateTimePicker).Value.Date)
            Assert.Equal(New Date(2020, 6, 30), CType(Ctl(frmQuery, "dtpEnd"), DateTimePicker).Value.Date)
        End Using
    End Sub

    ''' <summary>A start date typed in its box (Enter, or taken by the query check) sets the day list of its month: the 31st while February's is loaded.</summary>
    <Fact>
    Public Sub QueryWindow_TypedStartDateSetsTheDayOfItsMonth()
        MakeDataset("TypedDate")
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            CType(Ctl(frmQuery, "dtpStart"), DateTimePicker).Value = New Date(2020, 2, 1)
            Ctl(frmQuery, "txtStartDate").Text = New Date(2020, 1, 31).ToShortDateString
            CallForm(frmQuery, "txtStartDate_KeyUp", Nothing, New KeyEventArgs(Keys.Return))
            Assert.DoesNotContain(objWatcher.Messages, Function(m) m.Contains("Error: "))
            Assert.Equal(31, CType(Ctl(frmQuery, "cboDay"), ComboBox).SelectedItem)
            ' Typed without Enter, the date is taken when the query is checked.
            CType(Ctl(frmQuery, "dtpStart"), DateTimePicker).Value = New Date(2020, 2, 1)
            Ctl(frmQuery, "txtStartDate").Text = New Date(2020, 1, 31).ToShortDateString
            Assert.True(frmQuery.SeeQueryResult(True), String.Join(" / ", objWatcher.Messages))
            Assert.Equal(31, CType(Ctl(frmQuery, "cboDay"), ComboBox).SelectedItem)
        End Using
    End Sub

    ''' <summary>
    ''' The query window of a project opened on the dataset: a date range gives the SQL, and "See
    ''' results" opens the numeric result window with the rows in that range.
    ''' </summary>
    <Fact>
    Public Sub QueryWindow_SeeResultsOpensTheResultWindow()
        MakeDataset("Flow")
        Using frmMain As New Form
            ModuleType("modGroup").GetMethod("ExamDatasetAndLoadupData", Flags).Invoke(Nothing, {True, False, True, True, GetGlobal("modSystem", "GlobalCurrentDataTable"), frmMain})
        End Using
        Using objWatcher As New DialogWatcher, frmQuery As New EPIPHINY.frmQueryMainNew2
            frmQuery.Show()
            Assert.Equal(2, CType(Ctl(frmQuery, "cboLocation"), ComboBox).Items.Count)
            Assert.Equal(2, CType(Ctl(frmQuery, "cboParameter"), ComboBox).Items.Count)
            CType(Ctl(frmQuery, "dtpStart"), DateTimePicker).Value = New Date(2020, 1, 1)
            CType(Ctl(frmQuery, "dtpEnd"), DateTimePicker).Value = New Date(2020, 2, 15)
            Assert.True(frmQuery.SeeQueryResult(False), String.Join(" / ", objWatcher.Messages))
            Assert.Contains("[tData].[SampleDate] <= #2020-02-15", frmQuery.QueryCurrent.SQL_Statement)
            Dim frmResult As EPIPHINY.frmQueryResult = Application.OpenForms.OfType(Of EPIPHINY.frmQueryResult).Single()
            Try
                Assert.Equal("Query_0 (Query result view as a table)", frmResult.Text)
                Assert.Equal(4, CType(Ctl(frmResult, "DataGridView1"), DataGridView).Rows.Count)
            Finally
                frmResult.Close()
            End Try
        End Using
    End Sub

    ''' <summary>A name is needed: OK without one keeps the window's answer "cancelled".</summary>
    <Fact>
    Public Sub SaveQueryTemplate_NeedsAName()
        Using objWatcher As New DialogWatcher, frmSave As New EPIPHINY.frmSaveQueryTemplate
            frmSave.TemplateName = ""
            Click(frmSave, "btnOK_Click")
            Assert.True(frmSave.UserCanceled)
            frmSave.TemplateName = "Benzene wells"
            frmSave.ScheduleIndex = 3
            Click(frmSave, "btnOK_Click")
            Assert.False(frmSave.UserCanceled)
            Assert.Equal("Benzene wells", frmSave.TemplateName)
            Assert.Equal(3, frmSave.ScheduleIndex)
        End Using
    End Sub

    ''' <summary>A query window of the project's dataset, shown as the main window's Query button shows it.</summary>
    Private Shared Function OpenQueryWindow() As EPIPHINY.frmQueryMainNew2
        Using frmMain As New Form
            ModuleType("modGroup").GetMethod("ExamDatasetAndLoadupData", Flags).Invoke(Nothing, {True, False, True, True, GetGlobal("modSystem", "GlobalCurrentDataTable"), frmMain})
        End Using
        CType(GetGlobal("modSystem", "g_aFrmResult"), ArrayList).Clear()
        Dim frmQuery As New EPIPHINY.frmQueryMainNew2
        frmQuery.Show()
        CType(Ctl(frmQuery, "dtpStart"), DateTimePicker).Value = New Date(2020, 1, 1)
        CType(Ctl(frmQuery, "dtpEnd"), DateTimePicker).Value = New Date(2020, 2, 15)
        Return frmQuery
    End Function

    ''' <summary>The result windows opened since the test began, closed when the test ends.</summary>
    Private Shared Function ResultWindows() As EPIPHINY.frmQueryResult()
        Return CType(GetGlobal("modSystem", "g_aFrmResult"), ArrayList).OfType(Of EPIPHINY.frmQueryResult).ToArray()
    End Function

    Private Shared Sub CloseResultWindows()
        For Each frmResult As EPIPHINY.frmQueryResult In ResultWindows()
            frmResult.Close()
        Next
        CType(GetGlobal("modSystem", "g_aFrmResult"), ArrayList).Clear()
    End Sub

    ''' <summary>
    ''' The SQL view shows the query's parts; a WHERE edited there runs into a new result window.
    ''' </summary>
    <Fact>
    Public Sub SqlView_EditedWhereRunsIntoResultWindow()
        MakeDataset("SqlView")
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            Dim frmSql As EPIPHINY.frmQuerySqlView = GetGlobal("modSystem", "frmMyQuerySqlView")
            Try
                Click(frmQuery, "cmnuReviewSQL_Click")
                Dim rtfWhere As RichTextBox = Ctl(frmSql, "rtfSQLwhere")
                Assert.Contains("[tData].[SampleDate] <= #2020-02-15", rtfWhere.Text)
                rtfWhere.Text = rtfWhere.Text & " AND [tData].[Parameter] = 'Lead'"
                Click(frmSql, "btnRunQuery_Click")
                Assert.Equal(1, CType(Ctl(ResultWindows().Single(), "DataGridView1"), DataGridView).Rows.Count)
            Finally
                frmSql.Close()
                CloseResultWindows()
            End Try
        End Using
    End Sub

    ''' <summary>A customised query (from the SQL view) runs into a result window with Run Query.</summary>
    <Fact>
    Public Sub CustomizedQuery_RunQueryShowsItsRows()
        MakeDataset("Customized")
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            Dim frmSql As EPIPHINY.frmQuerySqlView = GetGlobal("modSystem", "frmMyQuerySqlView")
            Try
                Click(frmQuery, "cmnuReviewSQL_Click")
                objWatcher.Answers.Add("frmQueryCustomized",
                    Sub(frmCustom)
                        Ctl(frmCustom, "rtfSqlAll").Text = "SELECT * FROM tData WHERE SampleLocation = 'MW-2'"
                        ' Run after this answer returns, so the windows the run opens get answered too.
                        frmCustom.BeginInvoke(New Action(Sub()
                                                             Ctl(frmCustom, "btnLoadOrRun").PerformClick()
                                                             Ctl(frmCustom, "btnClose").PerformClick()
                                                         End Sub))
                    End Sub)
                Click(frmSql, "btnCustomerizedSQL_Click")
                Assert.True(ResultWindows().Length = 1, String.Join(" / ", objWatcher.Messages))
                Assert.Equal(2, CType(Ctl(ResultWindows()(0), "DataGridView1"), DataGridView).Rows.Count)
            Finally
                frmSql.Close()
                CloseResultWindows()
            End Try
        End Using
    End Sub

    ''' <summary>A customised query renamed in its list is not lost: closing the window asks to save the change.</summary>
    <Fact>
    Public Sub CustomizedQuery_RenameAsksToSaveOnClose()
        MakeDataset("CustomRename")
        Using objWatcher As New DialogWatcher, frmCustom As New EPIPHINY.frmQueryCustomized
            frmCustom.Show()
            Ctl(frmCustom, "txtQueryName").Text = "Wells"
            Click(frmCustom, "btnResetName_Click")
            frmCustom.Close()
            Assert.Contains(objWatcher.Messages, Function(m) m.Contains("has been changed"))
        End Using
    End Sub

    ''' <summary>A Save As that fails (the chosen file is no saved-query list) keeps the rename unsaved: closing still asks.</summary>
    <Fact>
    Public Sub CustomizedQuery_FailedSaveAsStillAsksOnClose()
        MakeDataset("CustomSaveAs")
        Dim strFile As String = NewFile("notes.xml")
        File.WriteAllText(strFile, "<notes><note>x</note></notes>")
        Using objWatcher As New DialogWatcher, frmCustom As New EPIPHINY.frmQueryCustomized
            frmCustom.Show()
            Ctl(frmCustom, "txtQueryName").Text = "Wells"
            Click(frmCustom, "btnResetName_Click")
            ' The user answers Yes to "replace it?".
            CType(frmCustom.GetType().GetProperty("SaveFileDialog1", Flags).GetValue(frmCustom), SaveFileDialog).OverwritePrompt = False
            objWatcher.Files.Enqueue(strFile)
            Click(frmCustom, "btnSave_Click")
            frmCustom.Close()
            Assert.Contains(objWatcher.Messages, Function(m) m.Contains("has been changed"))
        End Using
    End Sub

    ''' <summary>A query saved as a template and opened again gives back the criteria cleared in between.</summary>
    <Fact>
    Public Sub QueryTemplate_SavedAndOpenedGivesBackTheCriteria()
        MakeDataset("Template")
        Dim strFile As String = NewFile("wells.xml")
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            Ctl(frmQuery, "txtDepthTop").Text = "3"
            Ctl(frmQuery, "txtSetNumMax").Text = "5"
            objWatcher.Answers.Add("frmSaveQueryTemplate",
                Sub(frmSave)
                    Ctl(frmSave, "txtTemplateName").Text = "Wells"
                    Ctl(frmSave, "btnOK").PerformClick()
                End Sub)
            objWatcher.Files.Enqueue(strFile)
            Click(frmQuery, "cmnuSaveCurrentAsTemplate_Click")
            Assert.True(File.Exists(strFile), String.Join(" / ", objWatcher.Messages))
            Click(frmQuery, "cmnuClearAll_Click")
            Assert.Equal("", Ctl(frmQuery, "txtDepthTop").Text)
            objWatcher.Files.Enqueue(strFile)
            Click(frmQuery, "cmnuAddTemplateAsXML_Click")
            Assert.Equal("3", Ctl(frmQuery, "txtDepthTop").Text)
            Assert.Equal("5", Ctl(frmQuery, "txtSetNumMax").Text)
            Assert.Equal(New Date(2020, 2, 15), CType(Ctl(frmQuery, "dtpEnd"), DateTimePicker).Value.Date)
        End Using
    End Sub

    ''' <summary>
    ''' The window of all results combines two of them: "^" keeps the records found in both (by ID)
    ''' in a new result window.
    ''' </summary>
    <Fact>
    Public Sub ResultCombine_OverlapOfTwoResults()
        MakeDataset("Combine")
        CType(GetGlobal("modSystem", "g_objEpiphinyConfig"), EltaTix.clsEpiphinyConfigurations).DefaultTempFolder = Path.GetDirectoryName(NewFile("x"))
        CType(GetGlobal("modSystem", "g_aFrmResult"), ArrayList).Clear()
        Using objWatcher As New DialogWatcher, frmCombine As New EPIPHINY.frmResultTableControl
            Try
                For Each strWhere As String In {"Parameter = 'Benzene'", "SampleLocation = 'MW-1'"}
                    CType(GetGlobal("modSystem", "g_aFrmResult"), ArrayList).Add(OpenResultWindow("SELECT * FROM tData WHERE " & strWhere))
                Next
                frmCombine.Show()
                frmCombine.RefreshResultList()
                Ctl(frmCombine, "lblQ1").Text = ResultWindows()(0).Tag
                Ctl(frmCombine, "lblQ2").Text = ResultWindows()(1).Tag
                CType(Ctl(frmCombine, "cboOperator"), ComboBox).SelectedIndex = 2
                Click(frmCombine, "btnRun_Click")
                Assert.True(ResultWindows().Length = 3, String.Join(" / ", objWatcher.Messages))
                Assert.Equal(3, CType(Ctl(ResultWindows()(2), "DataGridView1"), DataGridView).Rows.Count)
            Finally
                CloseResultWindows()
            End Try
        End Using
    End Sub

    ''' <summary>The formula of two results: X^Y raises the first to the power of the second.</summary>
    <Fact>
    Public Sub ResultCombine_FormulaXPowerY()
        Using objWatcher As New DialogWatcher, frmCombine As New EPIPHINY.frmResultTableControl
            Ctl(frmCombine, "lblQ1_Adv").Text = "Q1"
            Ctl(frmCombine, "lblQ2_Adv").Text = "Q2"
            objWatcher.Answers.Add("frmQueryCalculation",
                Sub(frmCalc)
                    Ctl(frmCalc, "btnXY").PerformClick()
                    Ctl(frmCalc, "btnOK").PerformClick()
                End Sub)
            CallForm(frmCombine, "lnkOperation_LinkClicked", Nothing, Nothing)
            Assert.Equal("[Q1]^[Q2]", Ctl(frmCombine, "txtFormulor").Text.Trim)
        End Using
    End Sub

    ''' <summary>
    ''' A filter on a flag field (here: exclude one Qualifier found in the dataset) keeps the other
    ''' results of the query, those with no Qualifier too.
    ''' </summary>
    <Fact>
    Public Sub QueryWindow_FilterExcludesAQualifier()
        Exec(MakeDataset("FilterFlag"), "UPDATE tData SET Qualifier = 'J' WHERE ID = 2")
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            Try
                ' The qualifiers found in the dataset follow All, None and a line.
                Dim cboQualifier As ComboBox = Ctl(frmQuery, "cboFFValueQualifier")
                cboQualifier.SelectedIndex = cboQualifier.Items.IndexOf("J")
                Ctl(frmQuery, "chkFilterQualifier").Checked = True
                Assert.True(frmQuery.SeeQueryResult(False), String.Join(" / ", objWatcher.Messages))
                Assert.Equal(3, CType(Ctl(ResultWindows().Single(), "DataGridView1"), DataGridView).Rows.Count)
            Finally
                CloseResultWindows()
            End Try
        End Using
    End Sub

    ''' <summary>"Whole" depth keeps the samples whose whole interval lies between top and bottom.</summary>
    <Fact>
    Public Sub QueryWindow_DepthKeepsSamplesWithinTheInterval()
        Dim strPath As String = MakeDataset("Depth")
        Exec(strPath, "UPDATE tData SET SampBegDepth = 1, SampEndDepth = 2 WHERE Parameter = 'Lead'")
        Exec(strPath, "UPDATE tData SET SampBegDepth = 1, SampEndDepth = 6 WHERE Parameter = 'Benzene'")
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            Try
                Ctl(frmQuery, "txtDepthTop").Text = "0.5"
                Ctl(frmQuery, "txtDepthBottom").Text = "3"
                Ctl(frmQuery, "optDepthWhole").Checked = True
                Assert.True(frmQuery.SeeQueryResult(False), String.Join(" / ", objWatcher.Messages))
                Dim dgv As DataGridView = Ctl(ResultWindows().Single(), "DataGridView1")
                Assert.Equal({"Lead"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Parameter").Value.ToString).ToArray())
            Finally
                CloseResultWindows()
            End Try
        End Using
    End Sub

    ''' <summary>A numeric maximum typed as the user's culture writes it (German "2,5") keeps the results up to 2.5.</summary>
    <Fact>
    Public Sub QueryWindow_NumericMaxInTheUsersCulture()
        MakeDataset("NumMax")
        Dim objCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            Try
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                Ctl(frmQuery, "txtSetNumMax").Text = "2,5"
                Assert.True(frmQuery.SeeQueryResult(False), String.Join(" / ", objWatcher.Messages))
                Assert.Equal(2, CType(Ctl(ResultWindows().Single(), "DataGridView1"), DataGridView).Rows.Count)
                ' The end date at midnight (24-hour culture) takes in the whole end day.
                Assert.Contains("[tData].[SampleDate] <= #2020-02-15 23:59:59#", frmQuery.QueryCurrent.SQL_Statement)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = objCulture
                CloseResultWindows()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Several values picked in the field's value list (double click on its name) become a
    ''' "Multiple Selection"; flagging it keeps only the results with one of those values.
    ''' </summary>
    <Fact>
    Public Sub QueryWindow_FlagIncludesSeveralQualifiers()
        Dim strPath As String = MakeDataset("FlagMulti")
        For Each aRow() As Object In {New Object() {"J", 2}, New Object() {"U", 4}, New Object() {"R", 5}}
            Exec(strPath, "UPDATE tData SET Qualifier = @p0 WHERE ID = @p1", aRow(0), aRow(1))
        Next
        Using objWatcher As New DialogWatcher, frmQuery As EPIPHINY.frmQueryMainNew2 = OpenQueryWindow()
            Try
                objWatcher.Answers.Add("frmQueryAdvancedFilterFlag",
                    Sub(frmValues)
                        Dim chklst As CheckedListBox = Ctl(frmValues, "chklstFieldValue")
                        For i As Integer = 0 To chklst.Items.Count - 1
                            chklst.SetItemChecked(i, chklst.Items(i).ToString <> "R")
                        Next
                        Ctl(frmValues, "btnClose").PerformClick()
                    End Sub)
                Click(frmQuery, "lblFFNameQualifier_DoubleClick")
                Assert.DoesNotContain(objWatcher.Messages, Function(m) m.Contains("Error: "))
                Assert.Equal("Multiple Selection", CType(Ctl(frmQuery, "cboFFValueQualifier"), ComboBox).SelectedItem)
                Ctl(frmQuery, "chkFlagQualifier").Checked = True
                Assert.True(frmQuery.SeeQueryResult(False), String.Join(" / ", objWatcher.Messages))
                Dim dgv As DataGridView = Ctl(ResultWindows().Single(), "DataGridView1")
                Assert.Equal({"J", "U"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Qualifier").Value.ToString).OrderBy(Function(q) q).ToArray())
            Finally
                CloseResultWindows()
            End Try
        End Using
    End Sub
#End Region

#Region "Graph"
    ''' <summary>
    ''' One subset per parameter and location; the points per subset are the most distinct dates of
    ''' a subset (Benzene at MW-1: three rows, two dates); all subsets go on one chart.
    ''' </summary>
    <Fact>
    Public Sub Graph_LoadupBuildsSubsetsAndDrawsThem()
        Dim strPath As String = MakeDataset("Graph")
        Using objWatcher As New DialogWatcher, frmGraph As EPIPHINY.frmGraphView_Normal = MakeGraphWindow(strPath)
            frmGraph.DisplayAsAiStackCharts = False
            CallForm(frmGraph, "GraphWindowLoadup")
            Assert.Equal(2, CType(Ctl(frmGraph, "lstParameter"), ListBox).Items.Count)
            Assert.Equal(2, CType(Ctl(frmGraph, "lstLocation"), ListBox).Items.Count)
            Assert.Equal(4, CType(Ctl(frmGraph, "lstSubset1"), ListBox).Items.Count)
            Assert.Equal(0, CType(Ctl(frmGraph, "lstSubsetAll"), ListBox).Items.Count)
            Assert.Equal(2, CInt(Ctl(frmGraph, "intMaxPoints")))
            Assert.Equal(4, CType(Ctl(frmGraph, "Pesgo1"), Gigasoft.ProEssentials.Pesgo).PeData.Subsets)
        End Using
    End Sub

    ''' <summary>
    ''' Sorting by location lists "location | parameter" and keeps out the subsets already on a
    ''' sub-chart.
    ''' </summary>
    <Fact>
    Public Sub Graph_SortByLocationKeepsSubsetsOnChartsOutOfTheList()
        Dim strPath As String = MakeDataset("GraphSort")
        Using objWatcher As New DialogWatcher, frmGraph As EPIPHINY.frmGraphView_Normal = MakeGraphWindow(strPath)
            frmGraph.DisplayAsAiStackCharts = False
            CallForm(frmGraph, "GraphWindowLoadup")
            Dim lstSubset1 As ListBox = Ctl(frmGraph, "lstSubset1")
            Dim lstAll As ListBox = Ctl(frmGraph, "lstSubsetAll")
            ' Put three subsets back into the list of all subsets.
            While lstSubset1.Items.Count > 1
                lstAll.Items.Add(lstSubset1.Items(1))
                lstSubset1.Items.RemoveAt(1)
            End While
            Assert.True(CallForm(frmGraph, "SortAndFillSubsetListAll", False, False, True))
            Assert.False(frmGraph.SubsetSortedByParameter)
            Assert.Equal(3, lstAll.Items.Count)
            Assert.Equal("MW-1 | Lead", lstAll.Items(0).ToString)
            For Each objItem As Object In lstAll.Items
                Assert.NotEqual(lstSubset1.Items(0).ParameterName & "|" & lstSubset1.Items(0).LocationName, objItem.ParameterName & "|" & objItem.LocationName)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A sub-chart's "Draw Lines" opens the sub-chart options on copies of its subsets; a line
    ''' added there goes on the chart when the chart tab is shown again.
    ''' </summary>
    <Fact>
    Public Sub Graph_SubchartLineGoesOnTheChart()
        Dim strPath As String = MakeDataset("GraphLines")
        Using objWatcher As New DialogWatcher, frmGraph As EPIPHINY.frmGraphView_Normal = MakeGraphWindow(strPath)
            frmGraph.DisplayAsAiStackCharts = False
            CallForm(frmGraph, "GraphWindowLoadup")
            objWatcher.Answers.Add("frmSubchartOptions",
                Sub(frmOptions)
                    Ctl(frmOptions, "txtLineValue").Text = "2.5"
                    Ctl(frmOptions, "txtLineText").Text = "Limit"
                    Ctl(frmOptions, "btnAddLine").PerformClick()
                    Ctl(frmOptions, "btnOK").PerformClick()
                End Sub)
            ' The menu of the first sub-chart's list (its Popup keeps the sub-chart number in Tag).
            CType(Ctl(frmGraph, "ctxMoreSubsetOptions"), ContextMenu).Tag = 1
            Click(frmGraph, "cmnuDrawLines_Click")
            Assert.True(CallForm(frmGraph, "CheckIfLineCollectionChanged"), String.Join(" / ", objWatcher.Messages))
            CallForm(frmGraph, "DrawLines")
            Dim objLine As Gigasoft.ProEssentials.LineAnnotationItems = CType(Ctl(frmGraph, "Pesgo1"), Gigasoft.ProEssentials.Pesgo).PeAnnotation.Line
            Assert.Equal(2.5, objLine.YAxis(0))
            Assert.Equal("Limit", objLine.YAxisText(0))
        End Using
    End Sub

    ''' <summary>
    ''' A graph saved as a .pg file (with its subset list beside it) opens from the graph window of
    ''' the main window in a new graph window, after its preview, with the same subsets.
    ''' </summary>
    <Fact>
    Public Sub Graph_SavedPgFileOpensInNewGraphWindow()
        Dim strPath As String = MakeDataset("GraphPg")
        Dim strFile As String = NewFile("chart.pg")
        Using objWatcher As New DialogWatcher, frmGraph As EPIPHINY.frmGraphView_Normal = MakeGraphWindow(strPath)
            frmGraph.DisplayAsAiStackCharts = False
            CallForm(frmGraph, "GraphWindowLoadup")
            objWatcher.Files.Enqueue(strFile)
            Click(frmGraph, "btnSaveToFile_Click")
            Assert.True(File.Exists(Path.ChangeExtension(strFile, ".xml")), String.Join(" / ", objWatcher.Messages))
            objWatcher.Answers.Add("frmGraphPreview", Sub(frmPreview) Ctl(frmPreview, "btnOK").PerformClick())
            objWatcher.Files.Enqueue(strFile)
            Using frmGraphMain As New EPIPHINY.frmGraphMain
                CallForm(frmGraphMain, "OpenSavedPGInNewGraphWindow")
            End Using
            Dim frmOpened As EPIPHINY.frmGraphView_Normal = Application.OpenForms.OfType(Of EPIPHINY.frmGraphView_Normal).FirstOrDefault(Function(f) f IsNot frmGraph)
            Assert.True(frmOpened IsNot Nothing, String.Join(" / ", objWatcher.Messages))
            Try
                Assert.Equal(strFile, frmOpened.SelectedPgFilePath)
                Assert.Equal("Parameter", Ctl(frmOpened, "lblDistinctParameter").Text)
                Assert.Equal(4, CType(Ctl(frmOpened, "lstSubset1"), ListBox).Items.Count)
                Assert.Equal(4, CType(Ctl(frmOpened, "Pesgo1"), Gigasoft.ProEssentials.Pesgo).PeData.Subsets)
            Finally
                frmOpened.Close()
            End Try
        End Using
    End Sub

    ''' <summary>A graph saved as "CHART.PG" keeps the chart; its subset list goes beside it as CHART.xml.</summary>
    <Fact>
    Public Sub Graph_SavedWithUpperCaseExtensionKeepsTheChart()
        Dim strFile As String = NewFile("CHART.PG")
        Using objWatcher As New DialogWatcher, frmGraph As EPIPHINY.frmGraphView_Normal = MakeGraphWindow(MakeDataset("GraphPgCase"))
            frmGraph.DisplayAsAiStackCharts = False
            CallForm(frmGraph, "GraphWindowLoadup")
            objWatcher.Files.Enqueue(strFile)
            Click(frmGraph, "btnSaveToFile_Click")
            Assert.True(File.Exists(Path.ChangeExtension(strFile, ".xml")), String.Join(" / ", objWatcher.Messages))
            Assert.False(File.ReadAllText(strFile).StartsWith("<"))
        End Using
    End Sub

    ''' <summary>
    ''' Export writes the chart's points to the chosen file; Print only asks for a printer (the
    ''' dialog is closed here, so nothing is printed).
    ''' </summary>
    <Fact>
    Public Sub Graph_ExportWritesThePointsAndPrintAsksForAPrinter()
        Dim strPath As String = MakeDataset("GraphExport")
        Dim strFile As String = NewFile("chart.txt")
        Using objWatcher As New DialogWatcher, frmGraph As EPIPHINY.frmGraphView_Normal = MakeGraphWindow(strPath)
            frmGraph.DisplayAsAiStackCharts = False
            CallForm(frmGraph, "GraphWindowLoadup")
            objWatcher.Files.Enqueue(strFile)
            Click(frmGraph, "btnExport_Click")
            Assert.True(File.Exists(strFile), String.Join(" / ", objWatcher.Messages))
            Assert.Contains(File.ReadAllLines(strFile), Function(l) l.StartsWith("Lead | MW-2" & vbTab))
            objWatcher.Messages.Clear()
            Click(frmGraph, "btnPrint_Click")
            Assert.Contains(objWatcher.Messages, Function(m) m.StartsWith("DialogForm: Print"))
        End Using
    End Sub

    ''' <summary>
    ''' An axis that breaks the rules (sub-chart 3 on LEFT 1, below sub-chart 2's LEFT 2) is refused
    ''' and the box goes back to the last accepted choice, LEFT 3.
    ''' </summary>
    <Fact>
    Public Sub Graph_RefusedAxisGoesBackToTheAcceptedChoice()
        Using objWatcher As New DialogWatcher, frmGraph As EPIPHINY.frmGraphView_Normal = MakeGraphWindow(MakeDataset("GraphAxis"))
            ' The end of frmGraphView_Load: the axis boxes now react to the user.
            frmGraph.GetType().GetField("blnReactNow", Flags).SetValue(frmGraph, True)
            Dim cbo As ComboBox = CType(Ctl(frmGraph, "cboAxis3"), ComboBox)
            cbo.SelectedItem = "LEFT 1"
            Assert.Equal("LEFT 3", CStr(cbo.SelectedItem))
            Assert.True(objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
        End Using
    End Sub
#End Region

#Region "Records of a data point"
    <Fact>
    Public Sub PopupRecord_ShowsAndSavesTheRecords()
        Dim strPath As String = MakeDataset("Popup")
        Using objWatcher As New DialogWatcher, frmRecords As New EPIPHINY.frmPopupRecord
            frmRecords.OpenAsReadOnly = False
            frmRecords.QueryCurrent.SQL_Statement = "SELECT * FROM tData WHERE SampleLocation = 'MW-2'"
            frmRecords.RefreshEverything()
            Assert.Equal(2, frmRecords.RecordTable.Rows.Count)
            frmRecords.RecordTable.Rows(0)("Qualifier") = "J"
            Assert.True(frmRecords.SaveChanges(), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(1L, CLng(Scalar(strPath, "SELECT COUNT(*) FROM tData WHERE Qualifier = 'J'")))
    End Sub

    ''' <summary>With a preset field selection only the selected fields of tData show.</summary>
    <Fact>
    Public Sub PopupRecord_PresetFieldSelectionHidesOtherFields()
        MakeDataset("PopupFields")
        Using frmRecords As New EPIPHINY.frmPopupRecord
            frmRecords.OpenAsReadOnly = True
            frmRecords.QueryCurrent.SQL_Statement = "SELECT * FROM tData"
            frmRecords.OpenWithPresetFieldSelection = True
            Dim objShown As New EltaTix.clsTableField
            objShown.TableName = "tData" : objShown.FieldName = "Parameter" : objShown.FieldSelected = True
            Dim objHidden As New EltaTix.clsTableField
            objHidden.TableName = "tData" : objHidden.FieldName = "Units" : objHidden.FieldSelected = False
            frmRecords.UserPresetFieldSelectionAsTFDs = New ArrayList From {objShown, objHidden}
            frmRecords.RefreshEverything()
            Dim dgv As DataGridView = Ctl(frmRecords, "DataGridView1")
            Assert.True(dgv.ReadOnly)
            Assert.True(dgv.Columns("Parameter").Visible)
            Assert.False(dgv.Columns("Units").Visible)
            Assert.False(dgv.Columns("Medium").Visible)
        End Using
    End Sub
#End Region

#Region "Numeric result and exports"
    ''' <summary>The result window fills its grid from the query.</summary>
    <Fact>
    Public Sub Result_ShowsTheRowsOfTheQuery()
        MakeDataset("Result")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData WHERE Parameter = 'Benzene'")
            Assert.Equal(4, CType(Ctl(frmResult, "DataGridView1"), DataGridView).Rows.Count)
            Assert.DoesNotContain(objWatcher.Messages, Function(m) m.Contains("Error: "))
        End Using
    End Sub

    ''' <summary>
    ''' The location filter keeps the checked locations; the sort orders the shown rows by the
    ''' chosen fields (unchecked = descending).
    ''' </summary>
    <Fact>
    Public Sub Result_FiltersByLocationAndSorts()
        MakeDataset("FilterSort")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData")
            Click(frmResult, "cmnuShowLocations_Click")
            Dim chklstLocation As CheckedListBox = Ctl(frmResult, "chklstLocation")
            Assert.Equal({"MW-1", "MW-2"}, chklstLocation.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray())
            chklstLocation.SetItemChecked(0, False)
            chklstLocation.SetItemChecked(1, True)
            CallForm(frmResult, "lnFilterL_LinkClicked", Nothing, Nothing)
            Dim cboSort1 As ComboBox = Ctl(frmResult, "cboSort1")
            cboSort1.SelectedIndex = cboSort1.Items.Cast(Of EltaTix.clsValidValueList).ToList().FindIndex(Function(v) v.FieldValidValue = "NumericResult")
            Ctl(frmResult, "chkSort1").Checked = False
            CallForm(frmResult, "lnkApplySort_LinkClicked", Nothing, Nothing)
            Dim dgv As DataGridView = Ctl(frmResult, "DataGridView1")
            Assert.Equal({"MW-2|20", "MW-2|4"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("SampleLocation").Value.ToString & "|" & r.Cells("NumericResult").Value.ToString).ToArray())
            Assert.DoesNotContain(objWatcher.Messages, Function(m) m.Contains("Error: "))
        End Using
    End Sub

    ''' <summary>"Apply all filters" keeps the checked location whose name holds an apostrophe.</summary>
    <Fact>
    Public Sub Result_AllFiltersKeepALocationWithAnApostrophe()
        Exec(MakeDataset("FilterQuote"), "UPDATE tData SET SampleLocation = 'Smith''s Farm' WHERE SampleLocation = 'MW-2'")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData")
            Click(frmResult, "cmnuShowLocations_Click")
            Dim chklstLocation As CheckedListBox = Ctl(frmResult, "chklstLocation")
            chklstLocation.SetItemChecked(chklstLocation.Items.IndexOf("MW-1"), False)
            Ctl(frmResult, "chkFilterL").Checked = True
            CallForm(frmResult, "lnkApplyAllFilters_LinkClicked", Nothing, Nothing)
            Assert.DoesNotContain(objWatcher.Messages, Function(m) m.Contains("Error: "))
            Assert.Equal(2, CType(Ctl(frmResult, "DataGridView1"), DataGridView).Rows.Count)
        End Using
    End Sub

    ''' <summary>Highlight exceedances finds the detection limit when it is the first column.</summary>
    <Fact>
    Public Sub Result_HighlightsExceedancesWithTheLimitFirst()
        Exec(MakeDataset("Highlight"), "UPDATE tData SET DetectionLimit = 3")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT DetectionLimit, GraphicResult, SampleLocation FROM tData")
            Click(frmResult, "cmnuHighLightExs_Click")
            Assert.DoesNotContain(objWatcher.Messages, Function(m) m.Contains("is missing"))
            Assert.Equal(4, CType(Ctl(frmResult, "DataGridView1"), DataGridView).SelectedRows.Count)
        End Using
    End Sub

    ''' <summary>The statistics of a numeric column (right click on its header, Calculate).</summary>
    <Fact>
    Public Sub Result_CalculatesStatisticsOfAColumn()
        MakeDataset("Calculate")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData WHERE Parameter = 'Benzene'")
            Dim ctx As ContextMenuStrip = Ctl(frmResult, "ctxCalculation")
            ctx.Tag = CType(Ctl(frmResult, "DataGridView1"), DataGridView).Columns("NumericResult").Index
            CallForm(frmResult, "ctxCalculation_Opening", Nothing, New System.ComponentModel.CancelEventArgs)
            Click(frmResult, "cmnuCalculate_Click")
            Dim frmMsg As EPIPHINY.frmMessage = Application.OpenForms.OfType(Of EPIPHINY.frmMessage).First()
            Try
                Assert.Contains("Valid Count: 4", frmMsg.UserMessage)
                Assert.Contains("SUM: 11", frmMsg.UserMessage)
                Assert.Contains("MAX: 4" & vbTab, frmMsg.UserMessage)
            Finally
                frmMsg.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' QA/QC copies the result into ResultQA.mdb, marks its rows in the dataset as pending and
    ''' opens ValiTest's report on the copy; closing ValiTest without committing keeps the data.
    ''' </summary>
    <Fact>
    Public Sub Result_QaQcHandsTheResultToValiTest()
        Dim strPath As String = MakeDataset("QaQc")
        Dim strTemp As String = Path.GetDirectoryName(NewFile("x"))
        CType(GetGlobal("modSystem", "g_objEpiphinyConfig"), EltaTix.clsEpiphinyConfigurations).DefaultTempFolder = strTemp
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData WHERE Parameter = 'Lead'")
            frmResult.QueryCurrent.SQL_Where = " WHERE Parameter = 'Lead'"
            Click(frmResult, "cmnuRunQAQC_Click")
            Assert.True(objWatcher.Messages.Exists(Function(m) m.StartsWith("frmReport")), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(2L, CLng(Scalar(Path.Combine(strTemp, "ResultQA.mdb"), "SELECT COUNT(*) FROM CurrentQueryResult")))
        Assert.Equal(2L, CLng(Scalar(strPath, "SELECT COUNT(*) FROM tData WHERE QAFlag = 'EPI_QaPending'")))
        Assert.Equal(6L, CLng(Scalar(strPath, "SELECT COUNT(*) FROM tData")))
    End Sub

    ''' <summary>The summary by parameter counts the results of each location and date.</summary>
    <Fact>
    Public Sub Result_SummaryByParameterCountsPerLocationAndDate()
        MakeDataset("SummaryP")
        Dim aCounts As New List(Of String)
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData WHERE Parameter = 'Benzene'")
            frmResult.QueryCurrent.SQL_Where = " WHERE Parameter = 'Benzene'"
            objWatcher.Answers.Add("frmSummaryParameter",
                Sub(frmSummary)
                    For Each objRow As DataRow In CType(CType(Ctl(frmSummary, "DataGridView2"), DataGridView).DataSource, DataTable).Rows
                        aCounts.Add(objRow(0).ToString & "|" & objRow("Count_Of_Parameter").ToString)
                    Next
                    Ctl(frmSummary, "btnCancel").PerformClick()
                End Sub)
            Click(frmResult, "cmnuSummarize_P_Click")
            Assert.True(aCounts.Count > 0, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal({"MW-1|2", "MW-1|1", "MW-2|1"}, aCounts.ToArray())
    End Sub

    ''' <summary>Closing the parameter summary with the close box, not OK, adds no records.</summary>
    <Fact>
    Public Sub Result_SummaryByParameterClosedWithoutOkAddsNothing()
        Dim strPath As String = MakeDataset("SummaryClose")
        Dim blnOkEnabled As Boolean
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData WHERE Parameter = 'Lead'")
            frmResult.QueryCurrent.SQL_Where = " WHERE Parameter = 'Lead'"
            objWatcher.Answers.Add("frmSummaryParameter",
                Sub(frmSummary)
                    blnOkEnabled = Ctl(frmSummary, "btnOK").Enabled
                    Ctl(frmSummary, "txtParameterName").Text = "LeadSum"
                    frmSummary.Close()
                End Sub)
            Click(frmResult, "cmnuSummarize_P_Click")
            Assert.True(blnOkEnabled, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(0L, CLng(Scalar(strPath, "SELECT COUNT(*) FROM tData WHERE Parameter = 'LeadSum'")))
    End Sub

    ''' <summary>
    ''' The summaries by sample date (dates per location and parameter) and by location (locations
    ''' per parameter and date).
    ''' </summary>
    <Fact>
    Public Sub Result_SummariesByDateAndByLocation()
        ' The date summary keeps its dates in the field AnalysisDate.
        Exec(MakeDataset("SummaryDL"), "ALTER TABLE tData ADD COLUMN AnalysisDate DATETIME")
        Dim aRows As New List(Of String)
        Dim fnRead As Action(Of Form) =
            Sub(frmSummary)
                For Each objRow As DataRow In CType(CType(Ctl(frmSummary, "DataGridView2"), DataGridView).DataSource, DataTable).Rows
                    aRows.Add(objRow(0).ToString & "|" & objRow(1).ToString & "|" & objRow(3).ToString)
                Next
                Ctl(frmSummary, "btnCancel").PerformClick()
            End Sub
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData")
            objWatcher.Answers.Add("frmSummarySampleDate", fnRead)
            objWatcher.Answers.Add("frmSummarySampleLocation", fnRead)
            Click(frmResult, "cmnuSummarize_D_Click")
            Assert.True(aRows.Count > 0, String.Join(" / ", objWatcher.Messages))
            Assert.Equal({"MW-1|Benzene|3", "MW-1|Lead|1", "MW-2|Benzene|1", "MW-2|Lead|1"}, aRows.ToArray())
            aRows.Clear()
            Click(frmResult, "cmnuSummarize_L_Click")
            Assert.True(aRows.Count > 0, String.Join(" / ", objWatcher.Messages))
            Assert.Equal("Benzene|" & New Date(2020, 1, 1).ToString() & "|2", aRows(0))
        End Using
    End Sub

    ''' <summary>XML with schema: the schema beside the chosen name and the data in "_QueryResult.xml".</summary>
    <Fact>
    Public Sub Export_XmlWithSchemaWritesSchemaAndData()
        MakeDataset("ExportXsd")
        Dim strFile As String = NewFile("result.xml")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData")
            objWatcher.Files.Enqueue(strFile)
            frmResult.ExportToXmlWithSchema()
            Assert.Contains(objWatcher.Messages, Function(m) m.Contains("exported as a XML file successfully"))
        End Using
        Dim dst As New DataSet
        dst.ReadXmlSchema(strFile.Replace(".xml", ".xsd"))
        dst.ReadXml(strFile.Replace(".xml", "_QueryResult.xml"))
        Assert.Equal(6, dst.Tables("CurrentQueryResult").Rows.Count)
    End Sub

    ''' <summary>
    ''' CSV through the text export options (header, delimiter chosen there) with the selected
    ''' columns: the first column, the key, is in the header as in every row, checked or not.
    ''' </summary>
    <Fact>
    Public Sub Export_CsvWritesHeaderAndRows()
        MakeDataset("ExportCsv")
        Dim strFile As String = NewFile("result.csv")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT SampleLocation, Parameter, NumericResult FROM tData WHERE Parameter = 'Lead'")
            objWatcher.Answers.Add("frmQueryTextExportor",
                Sub(frmText)
                    Ctl(frmText, "chkHaveHeader").Checked = True
                    Ctl(frmText, "optComma").Checked = True
                    Ctl(frmText, "btnNext").PerformClick()
                End Sub)
            objWatcher.Files.Enqueue(strFile)
            Assert.True(Ctl(frmResult, "cmnuExportSelectionOnly").Checked)
            Dim chklstFields As CheckedListBox = Ctl(frmResult, "chklstFields")
            For i As Integer = 0 To chklstFields.Items.Count - 1
                If {"SampleLocation", "Parameter"}.Contains(CType(chklstFields.Items(i), EltaTix.clsTableField).FieldName) Then chklstFields.SetItemChecked(i, False)
            Next
            Click(frmResult, "cmnuExportToCSV_Click")
        End Using
        Assert.Equal({"SampleLocation,NumericResult", "MW-1,10", "MW-2,20"}, File.ReadAllLines(strFile))
    End Sub

    ''' <summary>Access: a new database from the DummyTable template holding the result as a table.</summary>
    <Fact>
    Public Sub Export_AccessMakesNewDatabaseWithTheResult()
        MakeDataset("ExportMdb")
        Dim strFile As String = NewFile("result.mdb")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData")
            objWatcher.Files.Enqueue(strFile)
            CallForm(frmResult, "ExportTableToNewEmptyAcessDB")
            Assert.True(objWatcher.Messages.Exists(Function(m) m.Contains("exported as an Access table successfully")), String.Join(" / ", objWatcher.Messages))
        End Using
        Dim strTable As String = CStr(Scalar(strFile, "SELECT name FROM sqlite_master WHERE name LIKE 'CurrentQueryResult_%'"))
        Assert.Equal(6L, CLng(Scalar(strFile, "SELECT COUNT(*) FROM [" & strTable & "]")))
    End Sub

    ''' <summary>Excel: the workbook gets the query's rows through a query table.</summary>
    <Fact>
    Public Sub Export_ExcelWritesTheWorkbook()
        MakeDataset("ExportXls")
        Dim strFile As String = NewFile("result.xls")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData")
            objWatcher.Files.Enqueue(strFile)
            CallForm(frmResult, "ExportToExcel")
            Assert.True(File.Exists(strFile) OrElse File.Exists(strFile & "x"), String.Join(" / ", objWatcher.Messages))
        End Using
    End Sub
    ''' <summary>XML and "HTML" both write the result's rows as XML at the chosen name.</summary>
    <Fact>
    Public Sub Export_XmlAndHtmlWriteTheRowsAsXml()
        MakeDataset("ExportXml")
        Dim strXml As String = NewFile("result.xml")
        Dim strHtml As String = NewFile("result.html")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData WHERE Parameter = 'Lead'")
            objWatcher.Files.Enqueue(strXml)
            frmResult.ExportToXml()
            objWatcher.Files.Enqueue(strHtml)
            Click(frmResult, "cmnuExportToHTML_Click_1")
        End Using
        For Each strFile As String In {strXml, strHtml}
            Dim dst As New DataSet
            dst.ReadXml(strFile)
            Assert.Equal(2, dst.Tables("CurrentQueryResult").Rows.Count)
        Next
    End Sub

    ''' <summary>With "Partial Data in Selected Columns" off every column of the result is written.</summary>
    <Fact>
    Public Sub Export_CsvOfAllColumns()
        MakeDataset("ExportCsvAll")
        Dim strFile As String = NewFile("all.csv")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT SampleLocation, Parameter, NumericResult FROM tData WHERE Parameter = 'Lead'")
            objWatcher.Answers.Add("frmQueryTextExportor",
                Sub(frmText)
                    Ctl(frmText, "chkHaveHeader").Checked = True
                    Ctl(frmText, "optComma").Checked = True
                    Ctl(frmText, "btnNext").PerformClick()
                End Sub)
            objWatcher.Files.Enqueue(strFile)
            Ctl(frmResult, "cmnuExportSelectionOnly").Checked = False
            CType(Ctl(frmResult, "chklstFields"), CheckedListBox).SetItemChecked(1, False)
            Click(frmResult, "cmnuExportToCSV_Click")
        End Using
        Assert.Equal({"SampleLocation,Parameter,NumericResult", "MW-1,Lead,10", "MW-2,Lead,20"}, File.ReadAllLines(strFile))
    End Sub

    ''' <summary>SampleOptimizer: one line per location and date, with the location's coordinates.</summary>
    <Fact>
    Public Sub Export_SampleOptimizerCsv()
        ' All results carry one report date, so the export does not ask for one.
        Exec(MakeDataset("ExportSO"), "UPDATE tData SET ReportDate = '2020-07-01 00:00:00'")
        Dim strFile As String = NewFile("so.csv")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData")
            objWatcher.Files.Enqueue(strFile)
            Click(frmResult, "cmnuExportToSO_Click")
            Assert.True(File.Exists(strFile), String.Join(" / ", objWatcher.Messages))
        End Using
        Dim aLines() As String = File.ReadAllLines(strFile)
        Assert.Equal(3, aLines.Length)
        Assert.Equal("""Date"",""SiteID"",""EastCoordinate"",""NorthCoordinate"",""Benzene"",""Lead""", aLines(0))
        Assert.EndsWith(",MW-2,110,210,4,20", aLines(2))
    End Sub

    ''' <summary>Shapefile: .shp, .shx and .dbf with one point per record at its location.</summary>
    <Fact>
    Public Sub Export_ShapefileWritesPoints()
        MakeDataset("ExportShp")
        Dim strFile As String = NewFile("wells.shp")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData WHERE Parameter = 'Lead'")
            objWatcher.Files.Enqueue(strFile)
            Click(frmResult, "cmnuExportToShapeFile_Click")
            Assert.True(File.Exists(strFile), String.Join(" / ", objWatcher.Messages))
        End Using
        ' Main file: 100-byte header and, per point, an 8-byte record header and 20 bytes of content.
        Assert.Equal(100 + 2 * 28, CInt(New FileInfo(strFile).Length))
        Assert.True(File.Exists(Path.ChangeExtension(strFile, ".shx")))
    End Sub

    ''' <summary>EQuIS: a copy of the EQuIS template with the result and the sample collections.</summary>
    <Fact>
    Public Sub Export_EquisCopiesTemplateWithResult()
        Exec(MakeDataset("ExportEquis"), "CREATE TABLE tSampleCollection (ID INTEGER PRIMARY KEY, SiteID TEXT, SampleDate DATETIME)")
        Dim strFile As String = NewFile("equis.mdb")
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData")
            objWatcher.Files.Enqueue(strFile)
            Click(frmResult, "cmnuExportToEQuIS_Click")
            Assert.True(objWatcher.Messages.Exists(Function(m) m.Contains("exported to EQuIS successfully")), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(6L, CLng(Scalar(strFile, "SELECT COUNT(*) FROM tDataQuery")))
    End Sub

    ''' <summary>
    ''' EnviroInsite needs its own program: where insite.exe is not found the user is asked for it,
    ''' and cancelling stops the export before any file is asked for.
    ''' </summary>
    <Fact>
    Public Sub Export_EnviroInsiteAsksForTheMissingProgram()
        MakeDataset("ExportEI")
        CType(GetGlobal("modSystem", "g_objEpiphinyConfig"), EltaTix.clsEpiphinyConfigurations).ExeEnviroInsite = ""
        Dim strAsked As String = ""
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData")
            objWatcher.Answers.Add("frmAddon",
                Sub(frmAsk)
                    strAsked = Ctl(frmAsk, "lblMsg").Text
                    Ctl(frmAsk, "btnCancel").PerformClick()
                End Sub)
            Click(frmResult, "cmnuExportToEI_Click")
            Assert.True(strAsked.Contains("insite.exe"), String.Join(" / ", objWatcher.Messages))
            Assert.Equal(1, objWatcher.Messages.Count)
        End Using
    End Sub
#End Region

#Region "Report and trends"
    ''' <summary>The report copies the result into the temporary Result.mdb and opens RapidReport on it.</summary>
    <Fact>
    Public Sub Report_CopiesResultAndOpensRapidReport()
        MakeDataset("Report")
        Dim strTemp As String = Path.GetDirectoryName(NewFile("x"))
        CType(GetGlobal("modSystem", "g_objEpiphinyConfig"), EltaTix.clsEpiphinyConfigurations).DefaultTempFolder = strTemp
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData WHERE Parameter = 'Lead'")
            Click(frmResult, "cmnuReport_Click")
            ' RapidReport opens as a DLL (it then calls itself "OBVIRO Report Generator"); where its
            ' own licence check refuses on this machine it says so and closes (the check stays).
            Assert.True(objWatcher.Messages.Exists(Function(m) m.StartsWith("frmMain_RR") OrElse m.Contains("OBVIRO Report Generator has a user error")), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(2L, CLng(Scalar(Path.Combine(strTemp, "Result.mdb"), "SELECT COUNT(*) FROM CurrentQueryResult")))
    End Sub

    ''' <summary>
    ''' With no query window open, the report window starts RapidReport's generic crosstab report on
    ''' the project's dataset, with RapidReport's own welcome steps.
    ''' </summary>
    <Fact>
    Public Sub Report_ReportWindowOpensRapidReportOnTheDataset()
        Dim strPath As String = MakeDataset("ReportMain")
        Using objWatcher As New DialogWatcher, frmReport As New EPIPHINY.frmReportMain
            frmReport.Show()
            Assert.True(Ctl(frmReport, "optTotalTemplate").Checked)
            Click(frmReport, "btnStartReport_Click")
            Dim frmRapid As RapidReport.frmMain_RR = Application.OpenForms.OfType(Of RapidReport.frmMain_RR).FirstOrDefault()
            If frmRapid Is Nothing Then
                ' RapidReport's own licence check refused on this machine (it stays in force).
                Assert.True(objWatcher.Messages.Exists(Function(m) m.Contains("RapidReport has a user error")), String.Join(" / ", objWatcher.Messages))
            Else
                Assert.Equal(strPath, frmRapid.GivenDBPath)
                Assert.False(frmRapid.OpenedAsDLL)
                frmRapid.Close()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' With the query window open, the report window reports its query: the rows go into the
    ''' temporary Result.mdb and RapidReport opens on them as a DLL.
    ''' </summary>
    <Fact>
    Public Sub Report_ReportWindowReportsTheQueryWindowsQuery()
        MakeDataset("ReportQuery")
        Dim strTemp As String = Path.GetDirectoryName(NewFile("x"))
        CType(GetGlobal("modSystem", "g_objEpiphinyConfig"), EltaTix.clsEpiphinyConfigurations).DefaultTempFolder = strTemp
        Using frmMain As New Form
            ModuleType("modGroup").GetMethod("ExamDatasetAndLoadupData", Flags).Invoke(Nothing, {True, False, True, True, GetGlobal("modSystem", "GlobalCurrentDataTable"), frmMain})
        End Using
        Dim frmQuery As EPIPHINY.frmQueryMainNew2 = GetGlobal("modSystem", "frmMyQueryCriteria")
        Using objWatcher As New DialogWatcher, frmReport As New EPIPHINY.frmReportMain
            Try
                ' What the main window's Query button does (frmMain.ShowModuleWindow).
                frmQuery.Show()
                frmQuery.MyStatus = EPIPHINY.clsWindowsStatus.WindowsStatus.LoadedandActive
                CType(Ctl(frmQuery, "dtpStart"), DateTimePicker).Value = New Date(2020, 1, 1)
                CType(Ctl(frmQuery, "dtpEnd"), DateTimePicker).Value = New Date(2020, 2, 15)
                frmReport.Show()
                Ctl(frmReport, "optBlankTemplate").Checked = True
                Click(frmReport, "btnStartReport_Click")
                Assert.True(objWatcher.Messages.Exists(Function(m) m.StartsWith("frmMain_RR") OrElse m.Contains("OBVIRO Report Generator has a user error")), String.Join(" / ", objWatcher.Messages))
            Finally
                frmQuery.MyStatus = EPIPHINY.clsWindowsStatus.WindowsStatus.NotLoaded
                frmQuery.Hide()
            End Try
        End Using
        Assert.Equal(4L, CLng(Scalar(Path.Combine(strTemp, "Result.mdb"), "SELECT COUNT(*) FROM CurrentQueryResult")))
    End Sub

    ''' <summary>
    ''' Trends analysis copies the result into a table named by the window and opens a tab per
    ''' location (rows = sample dates, a column per parameter) with its chart of the dates; the
    ''' date groups set there split the dates in two and each location's link ranks the results
    ''' and adds the rank sums of both groups (a rising, a mixed and a falling well).
    ''' </summary>
    <Fact>
    Public Sub Trends_RanksAndRankSumsPerLocation()
        Dim strPath As String = MakeDataset("Trends")
        Dim aValues As New Dictionary(Of String, Integer()) From {{"BH-01", {1, 2, 3, 4, 5, 6, 7, 8}}, {"BH-02", {4, 7, 2, 6, 5, 1, 8, 3}}, {"BH-03", {8, 7, 6, 5, 4, 3, 2, 1}}}
        For Each kv As KeyValuePair(Of String, Integer()) In aValues
            For i As Integer = 0 To 7
                Exec(strPath, "INSERT INTO tData (SampleDate, SampleLocation, Parameter, TextResult, CustomFlag) VALUES (@p0, @p1, 'Arsenic', @p2, @p3)",
                     New Date(2019, 1, 15).AddMonths(3 * i).ToString("yyyy-MM-dd HH:mm:ss"), kv.Key, (kv.Value(i) * 1.5).ToString(Globalization.CultureInfo.InvariantCulture), CStr(i + 1))
            Next
        Next
        Using objWatcher As New DialogWatcher, frmResult As EPIPHINY.frmQueryResult = OpenResultWindow("SELECT * FROM tData WHERE CustomFlag IS NOT NULL")
            frmResult.QueryCurrent.SQL_Where = " WHERE CustomFlag IS NOT NULL"
            Click(frmResult, "cmnuTrendsAnalysis_Click")
            Dim frmTrends As EPIPHINY.frmTrendsAnalysis = Application.OpenForms.OfType(Of EPIPHINY.frmTrendsAnalysis).FirstOrDefault()
            Assert.True(frmTrends IsNot Nothing, String.Join(" / ", objWatcher.Messages))
            Try
                Application.DoEvents()
                Assert.DoesNotContain(objWatcher.Messages, Function(m) m.Contains("Error: "))
                Dim objChart As Gigasoft.ProEssentials.Pego = CType(Ctl(frmTrends, "aChartCollection"), ArrayList)(1)
                Assert.Equal(8, objChart.PeData.Points)
                Assert.Equal(New Date(2020, 10, 15).ToOADate(), objChart.PeData.X(0, 7))
                Assert.Equal(1.5 * 7, objChart.PeData.Y(0, 1))
                objWatcher.Answers.Add("frmTrendsAnalysisSetDateGroup",
                    Sub(frmGroups)
                        Click(frmGroups, "cmnuDefault_Click")
                        Ctl(frmGroups, "btnOK").PerformClick()
                    End Sub)
                Click(frmTrends, "SetTrendsAnalysisGroupToolStripMenuItem_Click")
                ' Reset, then Cancel, keeps the groups just set.
                objWatcher.Answers("frmTrendsAnalysisSetDateGroup") =
                    Sub(frmGroups)
                        Click(frmGroups, "cmnuReset_Click")
                        Ctl(frmGroups, "ctnCancel").PerformClick()
                    End Sub
                Click(frmTrends, "SetTrendsAnalysisGroupToolStripMenuItem_Click")
                Dim aSums As New List(Of String)
                For i As Integer = 0 To 2
                    objWatcher.Messages.Clear()
                    CallForm(frmTrends, "LinkLabel_LinkClicked", CType(Ctl(frmTrends, "aLinkLabelsCollection"), ArrayList)(i), Nothing)
                    Assert.DoesNotContain(objWatcher.Messages, Function(m) m.Contains("default sample date group"))
                    Dim strRanks As String = objWatcher.Messages.First(Function(m) m.Contains("RANK as"))
                    aSums.Add(String.Join(",", Text.RegularExpressions.Regex.Matches(strRanks, "RANK as (\S+) ").Cast(Of Text.RegularExpressions.Match).Take(8).Select(Function(m) m.Groups(1).Value)))
                    Dim dtb As DataTable = CType(CType(Ctl(frmTrends, "aDatagridViewCollection"), ArrayList)(i), DataGridView).DataSource
                    Assert.Equal({"RANK SUM of N2 (4)", "RANK SUM of N1 (4)"}, {dtb.Rows(8)(0).ToString, dtb.Rows(9)(0).ToString})
                    aSums.Add(dtb.Rows(9)(1).ToString & "/" & dtb.Rows(8)(1).ToString)
                Next
                Assert.Equal({"1,2,3,4,5,6,7,8", "10/26", "4,7,2,6,5,1,8,3", "19/17", "8,7,6,5,4,3,2,1", "26/10"}, aSums.ToArray())
                Application.OpenForms.OfType(Of EPIPHINY.frmTrendsAnalysisLookupTable).First().Close()
            Finally
                frmTrends.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' In the trends window of OBVIRO (frmTrendsAnalysis_Temp) a location's link adds the rank sums
    ''' of the default date groups, each row labelled by its own group: a rising well sums 10 in
    ''' N1 (the early dates) and 26 in N2.
    ''' </summary>
    <Fact>
    Public Sub TrendsTemp_RankSumRowsAreLabelledByTheirGroup()
        Dim strPath As String = MakeDataset("TrendsTemp")
        For i As Integer = 0 To 7
            Exec(strPath, "INSERT INTO tData (SampleDate, SampleLocation, Parameter, TextResult) VALUES (@p0, 'BH-01', 'Arsenic', @p1)",
                 New Date(2019, 1, 15).AddMonths(3 * i).ToString("yyyy-MM-dd HH:mm:ss"), CStr(i + 1))
        Next
        Using objWatcher As New DialogWatcher, frmTrends As New EPIPHINY.frmTrendsAnalysis_Temp
            frmTrends.UserLocationCollection = New ArrayList From {"BH-01"}
            frmTrends.UserTrendsDataTableName = "tData"
            frmTrends.strConnection_localPublic = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strPath
            frmTrends.Show()
            Try
                ' (Its load draws the chart before the grid has its columns here, and says so.)
                objWatcher.Messages.Clear()
                CallForm(frmTrends, "LinkLabel_LinkClicked", CType(Ctl(frmTrends, "aLinkLabelsCollection"), ArrayList)(0), Nothing)
                Assert.DoesNotContain(objWatcher.Messages, Function(m) m.Contains("Error: "))
                Dim dtb As DataTable = CType(CType(Ctl(frmTrends, "aDatagridViewCollection"), ArrayList)(0), DataGridView).DataSource
                Assert.Equal({"RANK SUM of N1 (4) 10", "RANK SUM of N2 (4) 26"}, {dtb.Rows(8)(0).ToString & " " & dtb.Rows(8)(1).ToString, dtb.Rows(9)(0).ToString & " " & dtb.Rows(9)(1).ToString})
                Application.OpenForms.OfType(Of EPIPHINY.frmTrendsAnalysisLookupTable).First().Close()
            Finally
                frmTrends.Close()
            End Try
        End Using
    End Sub
#End Region

    ''' <summary>Run in phase view, a query with a HAVING clause keeps HAVING and ORDER BY apart.</summary>
    <Fact>
    Public Sub SqlView_RunKeepsTheHavingClause()
        MakeDataset("SqlViewHaving")
        CType(GetGlobal("modSystem", "g_aFrmResult"), ArrayList).Clear()
        Using objWatcher As New DialogWatcher, frmSql As New EPIPHINY.frmQuerySqlView
            Try
                frmSql.QueryReview.SQL_Select = "SELECT [tData].[SampleLocation], Count(*) AS N"
                frmSql.QueryReview.SQL_From = " FROM [tData]"
                frmSql.QueryReview.SQL_Where = " GROUP BY [tData].[SampleLocation]"
                frmSql.QueryReview.SQL_Having = " HAVING Count(*) > 3"
                frmSql.QueryReview.SQL_Order = " ORDER BY [tData].[SampleLocation]"
                frmSql.QueryReview.SQL_GenerateSQLFromPahse()
                frmSql.Show()
                Click(frmSql, "btnRunQuery_Click")
                Dim objRun As EPIPHINY.clsQuerySqlStatement = ResultWindows().Single().QueryCurrent
                Assert.Equal(" HAVING Count(*) > 3", objRun.SQL_Having)
                Assert.Equal(" ORDER BY [tData].[SampleLocation]", objRun.SQL_Order)
            Finally
                CloseResultWindows()
            End Try
        End Using
    End Sub

End Class

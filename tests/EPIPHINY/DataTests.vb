Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports EPIPHINY
Imports Xunit

''' <summary>
''' EPIPHINY's datasets, groups, valid values, limits, sample dates, the data checker,
''' connections, the GEMS templates and the job list, through the program's own code on datasets
''' and projects made for each test from the shipped templates (behind the licence check: each test
''' sets the globals the start would have set). The modules are Friend, so they are reached by name.
''' </summary>
<Collection("EPIPHINY")>
Public Class DataTests
#Region "Helpers"
    ''' <summary>A program folder of its own holding the shipped Templates, set as g_strApplPath,
    ''' and a project in it whose Access dataset is an empty file.</summary>
    Private Shared Function NewProject() As clsEpiphinyProject
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "epi-b-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        My.Computer.FileSystem.CopyDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"), Path.Combine(strFolder, "Templates"))
        SetGlobal("modSystem", "g_strApplPath", strFolder)
        CallModule("modTableStructure", "InitializeReservedFields_tData")
        Dim objProject As New clsEpiphinyProject
        objProject.ProjectName = "Site"
        objProject.DirectoryOfProjectRoot = strFolder
        objProject.InitilizeDefaultDirectoryAndTemplateNames()
        objProject.CreatDirectoryStructure()
        File.WriteAllBytes(objProject.ProjectCurrentSelectedDB, New Byte() {})
        SetGlobal("modSystem", "MyProject", objProject)
        Return objProject
    End Function

    ''' <summary>A valid-value list file made from the shipped template, holding the given values
    ''' of tData's field, as SaveValidValueListCollection writes them.</summary>
    Private Shared Sub NewValidValueList(ByVal strList As String, ByVal strField As String, ByVal ParamArray aValues() As String)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "ValidValueListTemplate.xml"), strList)
        Dim aList As New ArrayList
        For Each strValue As String In aValues
            aList.Add(New EltaTix.clsValidValueList("tData", strField, "Text", strValue, "", False))
        Next
        Assert.True(New EltaTix.clsGeneralTemplateFileOperation().SaveValidValueListCollection(aList, False, strList))
    End Sub

    ''' <summary>The project's new Access dataset made from Demo.mdb and normalised, with the given
    ''' (location, parameter, result) rows.</summary>
    Private Shared Function NewDataset(ByVal ParamArray aRows()() As String) As String
        Dim strDB As String = NewProject().ProjectCurrentSelectedDB
        File.Delete(strDB)
        Assert.True(CBool(CallModule("modGroup", "MakeCopyFromLatestTemplate_DemoMDB", strDB)))
        Assert.True(CBool(CallModule("modGroup", "CheckEpiphinyTableFormat_Access", strDB)))
        For Each aRow() As String In aRows
            Exec(strDB, "INSERT INTO tData (SampleDate, SampleLocation, Parameter, TextResult) VALUES ('2020-01-01 00:00:00', @p0, @p1, @p2)", aRow)
        Next
        Return strDB
    End Function

    ''' <summary>Closes any modal window (message boxes, dialogs) the code opens and keeps its text.</summary>
    Private Class DialogWatcher
        Implements IDisposable
        Public ReadOnly Messages As New List(Of String)
        Private WithEvents m_objTimer As New Timer
        ''' <summary>The button text to press (e.g. "Yes"); when none is shown the window is closed.</summary>
        Private ReadOnly m_strAnswer As String
        ''' <summary>File names typed, in turn, into the open/save dialogs the code shows.</summary>
        Public ReadOnly Files As New Queue(Of String)
        ''' <summary>Steps run once on the modal window of the named type instead of closing it
        ''' (what the user does there); they close the window themselves.</summary>
        Public ReadOnly Drive As New Dictionary(Of String, Action(Of Form))
        Private ReadOnly m_aDriven As New List(Of Form)
        Private m_exDriven As Exception

        Public Sub New(Optional ByVal strAnswer As String = "")
            m_strAnswer = strAnswer
            m_objTimer.Interval = 200
            m_objTimer.Start()
        End Sub

        Private Shared Function FindButton(ByVal objParent As Control, ByVal strText As String) As Button
            For Each objControl As Control In objParent.Controls
                If TypeOf objControl Is Button AndAlso objControl.Text.Replace("&", "") = strText Then Return CType(objControl, Button)
                Dim btn As Button = FindButton(objControl, strText)
                If btn IsNot Nothing Then Return btn
            Next
            Return Nothing
        End Function

        Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_objTimer.Tick
            For Each objForm As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
                WaitForFolderList(objForm)
                If TypeOf objForm Is EltaTix.frmOpenELF Then
                    ' No licence file beside EltaTix: the user takes the default trial, which
                    ' EltaTix writes itself.
                    CType(objForm.Controls.Find("optUseDefault", True)(0), RadioButton).Checked = True
                    CType(objForm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                ElseIf objForm.GetType().Name = "DialogForm" AndAlso Files.Count > 0 Then
                    ChooseFile(objForm, Files.Dequeue())
                ElseIf objForm.Modal AndAlso Drive.ContainsKey(objForm.GetType().Name) Then
                    Dim actSteps As Action(Of Form) = Drive(objForm.GetType().Name)
                    Drive.Remove(objForm.GetType().Name)
                    m_aDriven.Add(objForm)
                    ' Run after this tick, so the timer keeps answering the boxes the steps open.
                    objForm.BeginInvoke(New Action(
                        Sub()
                            Try
                                actSteps(objForm)
                            Catch ex As Exception
                                ' Kept to be thrown when the watcher ends, outside the dialog's loop.
                                m_exDriven = If(m_exDriven, ex)
                                objForm.Close()
                            End Try
                        End Sub))
                ElseIf objForm.Modal AndAlso Not m_aDriven.Contains(objForm) Then
                    Dim strText As String = objForm.Text
                    ' Mono's message box draws its text; it keeps it in a private string field.
                    For Each fi As FieldInfo In objForm.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
                        If fi.FieldType Is GetType(String) Then strText &= " | " & CStr(fi.GetValue(objForm))
                    Next
                    Messages.Add(strText)
                    Dim btn As Button = If(m_strAnswer.Length = 0, Nothing, FindButton(objForm, m_strAnswer))
                    If btn Is Nothing Then objForm.Close() Else btn.PerformClick()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_objTimer.Stop()
            m_objTimer.Dispose()
            If m_exDriven IsNot Nothing Then Throw m_exDriven
        End Sub
    End Class
#End Region

#Region "Datasets"
    <Fact>
    Public Sub SharedEnumsIndexTheReservedFieldsTheCodeMeans()
        CallModule("modTableStructure", "InitializeReservedFields_tData")
        CallModule("modTableStructure", "InitializeReservedFields_tLocation")
        Dim aData() As String = CType(GetGlobal("modTableStructure", "astrReservedField_tData"), String())
        Dim aLocation() As String = CType(GetGlobal("modTableStructure", "astrReservedField_tblLocation"), String())
        Assert.Equal("SampleDate", aData(tData.TIME))
        Assert.Equal("SampleLocation", aData(tData.eiSITE_ID))
        Assert.Equal("Parameter", aData(TDATA_fields.SubstanceName))
        Assert.Equal("CAS", aData(TDATA_fields.CAS))
        Assert.Equal("Qualifier", aData(tData.eiQUALIFIER))
        Assert.Equal("Modifier", aData(tData.eiMODIFIER))
        Assert.Equal("Units", aData(DATA_ENUM.DATA_UNIT))
        Assert.Equal("SiteID", aLocation(EnumLocationField.SiteName))
        Assert.Equal("NorthCoordinate", aLocation(eumTableLocationSchemaDef.North))
    End Sub

    <Fact>
    Public Sub NormalisingAnAccessDatasetCopiesTheTablesFromDemoMdb()
        Dim strDB As String = NewProject().ProjectCurrentSelectedDB
        Assert.True(CBool(CallModule("modGroup", "CheckEpiphinyTableFormat_Access", strDB)))
        Assert.True(CBool(CallModule("modGeneralDatabase", "TableExistsInAccess", strDB, "tData")))
        Assert.True(CBool(CallModule("modGeneralDatabase", "TableExistsInAccess", strDB, GetGlobal("modGroup", "gTLOCATION_Dynamic"))))
        Assert.True(CBool(CallModule("modGeneralDatabase", "TableExistsInAccess", strDB, GetGlobal("modGroup", "gTPARAMETER_Dynamic"))))
        Exec(strDB, "INSERT INTO tData (SampleLocation) VALUES ('MW-1')")
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT Count(*) FROM tData WHERE systemFlag IS NULL")))
    End Sub

    <Fact>
    Public Sub JobListRenamesAParameterInTheDatasetAndDeletesALocation()
        Dim strDB As String = NewDataset({"MW-1", "Benzene", "1"}, {"MW-2", "Benzene", "2"})

        Dim objRename As New clsTaskList
        objRename.TaskIndex = 2
        objRename.NeededFilePath = strDB
        objRename.NeededOriginalParameter.ParameterName = "Benzene"
        objRename.NeededParameter.ParameterName = "Benzol"
        Dim objDelete As New clsTaskList
        objDelete.TaskIndex = 8
        objDelete.NeededFilePath = strDB
        objDelete.NeededLocation.LocationName = "MW-2"

        Dim frm As New frmJobList
        Dim strMsg As String = ""
        Assert.True(frm.RunJob(objRename, strMsg))
        Assert.True(frm.RunJob(objDelete, strMsg))
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT Count(*) FROM tData WHERE Parameter = 'Benzol'")))
        Assert.Equal(0L, CLng(Scalar(strDB, "SELECT Count(*) FROM tData WHERE SampleLocation = 'MW-2'")))
        ' A job on a dataset that is not there fails and says so.
        objDelete.NeededFilePath = strDB & ".missing.mdb"
        Assert.False(frm.RunJob(objDelete, strMsg))
        Assert.Contains("not found", strMsg)
    End Sub

    ''' <summary>The job list adds a location with its aliases to a location group.</summary>
    <Fact>
    Public Sub JobListAddsALocationWithItsAliases()
        Dim strLocations As String = Path.Combine(NewProject().DirectoryOfMetaLocation, "Wells.xml")
        Assert.True(CBool(CallModule("modGroup", "SaveLocationGroupSingle", New ArrayList From {New EltaTix.clsLocation("MW-1")}, True, strLocations, New EltaTix.clsGeneralGroup, False)))
        Dim objInsert As New clsTaskList
        objInsert.TaskIndex = 10
        objInsert.NeededFilePath = strLocations
        objInsert.NeededLocation.LocationName = "MW-2"
        objInsert.NeededLocation.AddAliasLocationName("Well 2")
        Assert.True(New frmJobList().RunJob(objInsert, ""))
        Dim aRead() As Object = {strLocations, New ArrayList}
        Assert.True(CBool(CallModule("modGroup", "ReadLocationGroupAndPopulateArrayList", aRead)))
        Assert.Equal({"Well 2"}, CType(CType(aRead(1), ArrayList)(1), EltaTix.clsLocation).AltNames)
    End Sub

    <Fact>
    Public Sub AllGroupPathOfAnAccessDatasetSitsBesideIt()
        Dim strDB As String = NewProject().ProjectCurrentSelectedDB
        Dim aArgs() As Object = {strDB, DatabaseType.Access, True, "", ""}
        Assert.True(CBool(CallModule("modGroup", "GetDefaultAllGroupPath", aArgs)))
        Assert.Equal("_AllParameter_Site", aArgs(4))
        Assert.EndsWith("Site_AllParameter.xml", CStr(aArgs(3)))
        aArgs = New Object() {strDB, DatabaseType.Access, False, "", ""}
        Assert.True(CBool(CallModule("modGroup", "GetDefaultAllGroupPath", aArgs)))
        Assert.Equal("_AllLocation_Site", aArgs(4))
    End Sub

    ''' <summary>Opening an Access dataset (as the main window does) gathers its statistics and
    ''' writes the "_All" parameter and location groups beside it.</summary>
    <Fact>
    Public Sub OpeningADatasetGathersStatisticsAndAllGroups()
        Dim strDB As String = NewDataset({"MW-1", "Benzene", "1"}, {"MW-2", "Benzene", "2"}, {"MW-2", "Lead", "3"})
        Dim aArgs() As Object = {True, False, True, True, New clsResultStatistics, New Form}
        Using objWatcher As New DialogWatcher
            CallModule("modGroup", "ExamDatasetAndLoadupData", aArgs)
            Assert.True(objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
        End Using
        Dim objStat As clsResultStatistics = CType(aArgs(4), clsResultStatistics)
        Assert.Equal(3, objStat.TotalRecordsNumber)
        Assert.Equal(2, objStat.ParameterNumbers)
        Assert.Equal(2, objStat.SiteNumbers)

        Dim aPath() As Object = {strDB, DatabaseType.Access, True, "", ""}
        CallModule("modGroup", "GetDefaultAllGroupPath", aPath)
        Dim aRead() As Object = {aPath(3), New ArrayList}
        Assert.True(CBool(CallModule("modGroup", "ReadParameterGroupAndPopulateArrayList", aRead)))
        Assert.Equal(2, CType(aRead(1), ArrayList).Count)
        aPath = New Object() {strDB, DatabaseType.Access, False, "", ""}
        CallModule("modGroup", "GetDefaultAllGroupPath", aPath)
        Assert.True(File.Exists(CStr(aPath(3))))
    End Sub

    <Fact>
    Public Sub MannWhitneyLookupTableLoads()
        NewProject()
        Dim aArgs() As Object = {New DataTable}
        Assert.True(CBool(CallModule("modGroup", "Read_StatisticsMWU", aArgs)))
        Dim rows() As DataRow = CType(aArgs(0), DataTable).Select("N1 = '8' AND N2 = '8' AND Alpha = '0.05'")
        Assert.Equal("13", rows(0)("UCritical").ToString)
    End Sub
#End Region

#Region "Groups, sample dates, limits"
    ''' <summary>Text handed to the clipboard window becomes a parameter group file listed in the
    ''' project's parameter meta (the steps its closing runs once a file name is chosen).</summary>
    <Fact>
    Public Sub ClipboardTextBecomesAParameterGroup()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strGroup As String = Path.Combine(objProject.DirectoryOfMetaParameter, "Solvents.xml")
        Using frm As New frmClipBoard
            frm.UserPreDefinedText = "Benzene" & vbTab & " Toluene" & vbCrLf & vbCrLf & "Xylene"
            Click(frm, "frmClipBoard_Load")
            Dim lst As ListBox = CType(Ctl(frm, "lstPossibleItem"), ListBox)
            Assert.Equal(New Object() {"Benzene", "Toluene", "Xylene"}, lst.Items.Cast(Of Object).ToArray())

            Dim aList As New ArrayList
            For Each strItem As String In lst.Items
                Dim objParameter As New EltaTix.clsParameter
                objParameter.ParameterName = strItem
                aList.Add(objParameter)
            Next
            Dim objGroup As New EltaTix.clsGeneralGroup
            objGroup.GroupListName = "Solvents"
            objGroup.GroupListPath = strGroup
            Assert.True(CBool(CallModule("modGroup", "SaveParameterGroupSingle", aList, True, strGroup, objGroup, False)))
            Assert.True(CBool(CallModule("modGroup", "InsertAndSaveSingleGroupListToMeta", "ParameterListMeta", objGroup, objProject.MetaParameterTemplate)))
        End Using

        Dim aArgs() As Object = {strGroup, New ArrayList}
        Assert.True(CBool(CallModule("modGroup", "ReadParameterGroupAndPopulateArrayList", aArgs)))
        Assert.Equal(3, CType(aArgs(1), ArrayList).Count)
        Assert.Contains(strGroup, File.ReadAllText(objProject.MetaParameterTemplate))
    End Sub

    ''' <summary>The sample-date panel lists events and groups from the project's meta file and a
    ''' delete writes the file again.</summary>
    <Fact>
    Public Sub SampleDatePanelListsEventsAndGroupsAndDeletes()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim aEvents As New ArrayList
        aEvents.Add(New clsEvent("Spring", "2", #3/1/2020#, #5/31/2020#, True, "", False))
        aEvents.Add(New clsEvent("Year 2020", "3", #1/1/2020#, #12/31/2020#, False, "", True))
        Assert.True(CBool(CallModule("modGroup", "SaveSampleDateMeta", aEvents, True, objProject.MetaSampleDateTemplate)))

        Using frm As New frmPanelDate
            Click(frm, "frmPanelDate_Load")
            Dim tre As TreeView = CType(Ctl(frm, "treShowAll"), TreeView)
            Assert.Equal("Spring", tre.Nodes(0).Nodes(0).Text)
            Assert.Equal("Year 2020", tre.Nodes(1).Nodes(0).Text)
            Assert.Equal(2, frm.aSampleDateGroupList.Count)
            ' Renaming the group (first of its branch, second in the list) renames that group only.
            CallForm(frm, "treShowAll_AfterLabelEdit", tre, New NodeLabelEditEventArgs(tre.Nodes(1).Nodes(0), "Year 2021"))
            Assert.Equal("Spring", tre.Nodes(0).Nodes(0).Text)
            Assert.Equal("Year 2021", tre.Nodes(1).Nodes(0).Text)

            tre.SelectedNode = tre.Nodes(0).Nodes(0)
            CallForm(frm, "DeleteDate")
            Assert.Equal(0, tre.Nodes(0).Nodes.Count)
        End Using
        Assert.DoesNotContain("Spring", File.ReadAllText(objProject.MetaSampleDateTemplate))
    End Sub

    ''' <summary>The limits panel shows each regulation file of the project's limits meta with its
    ''' items.</summary>
    <Fact>
    Public Sub LimitsPanelShowsRegulationsWithTheirItems()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strLimits As String = Path.Combine(objProject.DirectoryOfMetaLimits, "Drinking.xml")
        Dim objItem As New EltaTix.clsLimitsItem
        objItem.RegulationName = "Drinking"
        objItem.ParameterName = "Benzene"
        objItem.LimitsValue = "5"
        Assert.True(CBool(CallModule("modGroup", "SaveLimitsGroupSingle", New ArrayList({objItem}), True, strLimits)))
        Dim objFile As New EltaTix.clsLimitsFile("Drinking", strLimits)
        Assert.True(CBool(CallModule("modGroup", "SaveLimitsGroupMeta", New ArrayList({objFile}), True, objProject.MetaLimitsTemplate)))

        Using frm As New frmPanelLimits
            Click(frm, "frmPanelLimits_Load")
            Dim tre As TreeView = CType(Ctl(frm, "treShowAll"), TreeView)
            Assert.Equal("Drinking", tre.Nodes(0).Nodes(0).Text)
            Assert.Equal(1, tre.Nodes(0).Nodes(0).Nodes.Count)
            Assert.Equal("5", tre.Nodes(0).Nodes(0).Nodes(0).Tag)
        End Using
    End Sub

    <Fact>
    Public Sub GemsGeologyTemplatesAreValidValueLists()
        NewProject()
        Dim aArgs() As Object = {CStr(GetGlobal("modSystem", "g_strApplPath")) & "\Templates\Geology\Geology_Major.xml", New ArrayList, False}
        Assert.True(CBool(CallModule("modGroup", "OpenValidValueListTemplate", aArgs)))
        Dim aList As ArrayList = CType(aArgs(1), ArrayList)
        Assert.True(aList.Count > 0)
        Assert.Equal("Major", CType(aList(0), EltaTix.clsValidValueList).FieldName)
    End Sub

    ''' <summary>The geology window renames an old GEMS boring log's Date column to SampleDate:
    ''' the values move to the new column and the old one goes.</summary>
    <Fact>
    Public Sub OldGemsDateColumnIsRenamedToSampleDate()
        Dim strDB As String = NewDataset()
        Exec(strDB, "CREATE TABLE tOldLog (SiteID TEXT, [Date] DATETIME)")
        Exec(strDB, "INSERT INTO tOldLog (SiteID, [Date]) VALUES ('B-1', '2020-01-01 00:00:00')")
        Using objWatcher As New DialogWatcher
            Assert.True(CBool(CallModule("modGeneralDatabase", "RenameTableColumnInAccess", strDB, "tOldLog", "Date", "SampleDate", "DATE")), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT Count(*) FROM tOldLog WHERE SampleDate IS NOT NULL")))
        Assert.Equal(0L, CLng(Scalar(strDB, "SELECT Count(*) FROM pragma_table_info('tOldLog') WHERE name = 'Date'")))
    End Sub
#End Region

#Region "Data checker, connections, GEMS"
    ''' <summary>The data checker opens the table in its grid and deletes the records a filter picks
    ''' (the filter built from a field and one of its values, as the user picks them).</summary>
    <Fact>
    Public Sub DataCheckerDeletesTheRecordsOfAFilter()
        Dim strDB As String = NewDataset({"MW-1", "Benzene", "1"}, {"MW-2", "Benzene", "2"}, {"MW-2", "Lead", "3"})
        Using frm As New frmGenericDataChecker
            frm.CurrentWorkingOnDatabasePath = strDB
            frm.InputDataTableName = "tData"
            frm.FieldAsPrimaryKey = "ID"
            Using New DialogWatcher
                Click(frm, "frmGenericDataChecker_Load")
            End Using
            Dim grd As DataGridView = CType(Ctl(frm, "DataGridView1"), DataGridView)
            Assert.Equal(3, CType(grd.DataSource, DataSet).Tables(grd.DataMember).Rows.Count)

            Dim cboField As ComboBox = CType(Ctl(frm, "cboSelectedFieldFromDB"), ComboBox)
            cboField.SelectedIndex = cboField.Items.Cast(Of Object).ToList().FindIndex(Function(o) CStr(o.FieldValidValue) = "SampleLocation")
            Dim lstValues As ListBox = CType(Ctl(frm, "lstAllValuesFromDB"), ListBox)
            lstValues.SelectedIndex = lstValues.Items.Cast(Of Object).ToList().FindIndex(Function(o) CStr(o.FieldValidValue) = "MW-2")
            Click(frm, "cmnuAddAsNewFilter_Click")
            Dim cboFilters As ComboBox = CType(Ctl(frm, "cboFilters"), ComboBox)
            cboFilters.SelectedIndex = cboFilters.Items.Count - 1
            Using New DialogWatcher("Yes")
                Click(frm, "cmnuDeleteRecords_Filter_Click")
            End Using
        End Using
        Assert.Equal(0L, CLng(Scalar(strDB, "SELECT Count(*) FROM tData WHERE SampleLocation = 'MW-2'")))
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT Count(*) FROM tData")))
    End Sub

    ''' <summary>The SQL Server list tests a connection (the stand-in server's database must hold a
    ''' table) and keeps a named connection in the project's Connection.xml.</summary>
    <Fact>
    Public Sub SqlServerConnectionIsTestedAndKeptInTheList()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strServers As String = Path.Combine(objProject.DirectoryOfProjectCurrent, "servers")
        Environment.SetEnvironmentVariable("OLEDB_STANDIN_DIR", strServers)
        Directory.CreateDirectory(Path.Combine(strServers, "sqlserver", "labhost"))
        Exec(Path.Combine(strServers, "sqlserver", "labhost", "results.sqlite"), "CREATE TABLE tData (ID INTEGER PRIMARY KEY, Parameter TEXT)")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "Connection.xml"), objProject.DirectoryOfMetaDataset & "\Connection.xml")

        Using frm As New frmSQLServer, objWatcher As New DialogWatcher
            Click(frm, "frmSQLServer_Load")
            CType(Ctl(frm, "txtInput2"), TextBox).Text = "LabHost"
            CType(Ctl(frm, "txtInput3"), TextBox).Text = "Results"
            Assert.True(CBool(CallForm(frm, "TestConnectionAndPreViewTable", False, False)))
            CType(Ctl(frm, "txtInput3"), TextBox).Text = "Empty"
            Assert.False(CBool(CallForm(frm, "TestConnectionAndPreViewTable", False, False)))

            CType(Ctl(frm, "txtInput3"), TextBox).Text = "Results"
            CType(Ctl(frm, "cboQuickLink_SQL"), ComboBox).Text = "Lab results"
            Click(frm, "btnSaveQuickLinkAs_SQL_Click")
            ' Cancel after editing the picked link leaves the saved link as it was.
            Dim cboLink As ComboBox = CType(Ctl(frm, "cboQuickLink_SQL"), ComboBox)
            cboLink.SelectedIndex = cboLink.FindStringExact("Lab results")
            CType(Ctl(frm, "txtInput3"), TextBox).Text = "Scratch"
            frm.UserCancel = True
            CallForm(frm, "frmSQLServer_FormClosing", frm, New FormClosingEventArgs(CloseReason.UserClosing, False))
        End Using
        Dim strList As String = File.ReadAllText(objProject.DirectoryOfMetaDataset & "\Connection.xml")
        Assert.Contains("Lab results", strList)
        Assert.Contains("LabHost", strList)
        Assert.DoesNotContain("Scratch", strList)
    End Sub

    ''' <summary>A SQL Server dataset taken as the current one counts its sample dates (through the
    ''' T-SQL the code sends the server).</summary>
    <Fact>
    Public Sub SqlServerDatasetStatisticsCountTheSampleDates()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strServers As String = Path.Combine(objProject.DirectoryOfProjectCurrent, "servers")
        Environment.SetEnvironmentVariable("OLEDB_STANDIN_DIR", strServers)
        Directory.CreateDirectory(Path.Combine(strServers, "sqlserver", "labhost"))
        Dim strFile As String = Path.Combine(strServers, "sqlserver", "labhost", "results.sqlite")
        Exec(strFile, "CREATE TABLE tData (ID INTEGER PRIMARY KEY, SampleDate DATETIME, SampleLocation TEXT, Parameter TEXT)")
        For Each strDate As String In {"2020-01-01 00:00:00", "2020-01-01 00:00:00", "2020-02-01 00:00:00"}
            Exec(strFile, "INSERT INTO tData (SampleDate, SampleLocation, Parameter) VALUES (@p0, 'MW-1', 'Benzene')", strDate)
        Next
        Dim objSql As New EltaTix.clsConnectionSQL
        objSql.ConnectionTypeIndex = 1
        objSql.ServerName = "LabHost"
        objSql.DatabaseName = "Results"
        Dim aArgs() As Object = {objSql, True, False, New clsResultStatistics}
        Using objWatcher As New DialogWatcher
            Assert.True(CBool(CallModule("modGroup", "CollectDatasetStatisticsAndFieldVVLs_SQL", aArgs)), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(2, CType(aArgs(3), clsResultStatistics).DateNumbers)
    End Sub

    ''' <summary>The lithology query shows the boring logs of the GEMS dataset and narrows them by
    ''' the major soil type picked.</summary>
    <Fact>
    Public Sub LithologyQueryFiltersBoringLogsByMajor()
        Dim strDB As String = NewDataset()
        For Each aRow() As Object In {New Object() {"B-1", 0.0, 2.0, "SAND"}, New Object() {"B-1", 2.0, 5.0, "CLAY"}, New Object() {"B-2", 0.0, 3.0, "SAND"}}
            Exec(strDB, "INSERT INTO tBoringLog (SiteID, Type, LayerTop, LayerBottom, Major) VALUES (@p0, 'Boring', @p1, @p2, @p3)", aRow)
        Next

        Using frm As New frmGemsLithologyQuery, objWatcher As New DialogWatcher
            ' The main window opens the dataset first (its field configuration and "_All" groups).
            CallModule("modGroup", "ExamDatasetAndLoadupData", True, False, True, True, New clsResultStatistics, New Form)
            Click(frm, "frmGemsLithologyQuery_Load")
            Dim grd As DataGridView = CType(Ctl(frm, "DataGridView1"), DataGridView)
            Assert.True(grd.DataSource IsNot Nothing AndAlso objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
            Assert.Equal(3, CType(grd.DataSource, DataView).Count)
            Dim cboMajor As ComboBox = CType(Ctl(frm, "cboMajor"), ComboBox)
            cboMajor.SelectedIndex = cboMajor.Items.IndexOf("SAND")
            CallForm(frm, "RefreshRequest")
            Assert.Equal(2, CType(grd.DataSource, DataView).Count)
            ' A site group of B-1 keeps both its layers visible and hides B-2.
            CType(Ctl(frm, "astrUserGroupSites"), ArrayList).Add("B-1")
            Assert.True(CBool(CallForm(frm, "ResetTableBoringLogWithUserSiteGroup", "tBoringLog", "SiteID")))
        End Using
        Assert.Equal(2L, CLng(Scalar(strDB, "SELECT Count(*) FROM tBoringLog WHERE QAFlag = ''")))
    End Sub

    ''' <summary>The lithology query's boring logs exported again to a shapefile whose name is over 8
    ''' characters (the .DBF of the earlier export still there) show only the success, and the new
    ''' .DBF holds the logs.</summary>
    <Fact>
    Public Sub LithologyQueryExportedAgainToALongShapefileNameReplacesItsTable()
        Dim strDB As String = NewDataset()
        For Each aRow() As Object In {New Object() {"B-1", 0.0, 2.0, "SAND"}, New Object() {"B-2", 0.0, 3.0, "CLAY"}}
            Exec(strDB, "INSERT INTO tBoringLog (SiteID, Type, LayerTop, LayerBottom, Major) VALUES (@p0, 'Boring', @p1, @p2, @p3)", aRow)
        Next
        Exec(strDB, "INSERT INTO tSampleLocation (SiteID, EastCoordinate, NorthCoordinate) VALUES ('B-1', 100, 200), ('B-2', 150, 180)")
        Dim strShape As String = Path.Combine(Path.GetDirectoryName(strDB), "boringlogs.shp")
        File.WriteAllBytes(Path.ChangeExtension(strShape, ".DBF"), New Byte(31) {})
        Using frm As New frmGemsLithologyQuery, objWatcher As New DialogWatcher
            CallModule("modGroup", "ExamDatasetAndLoadupData", True, False, True, True, New clsResultStatistics, New Form)
            Click(frm, "frmGemsLithologyQuery_Load")
            objWatcher.Files.Enqueue(strShape)
            Click(frm, "cmnuExportToArc_Click")
            Assert.True(objWatcher.Messages.Count = 1 AndAlso objWatcher.Messages(0).Contains("exported successfully"), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(2, BitConverter.ToInt32(File.ReadAllBytes(Path.ChangeExtension(strShape, ".DBF")), 4))
    End Sub

    ''' <summary>In edit mode under a day-first, decimal-comma culture (French) a new layer goes in
    ''' below the last with its depths and its sample date (05/03/2020 is 5 March); a position typed
    ''' without Enter does not take the shown fields when the user moves to the last record.</summary>
    <Fact>
    Public Sub GemsGeologyAddsALayerInTheUsersCulture()
        Dim strDB As String = NewDataset()
        Exec(strDB, "INSERT INTO tBoringLog (SiteID, Type, LayerTop, LayerBottom) VALUES ('B-1', 'Layer', 0, 2.5)")
        Dim objCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Using frm As New frmGemsGeology, objWatcher As New DialogWatcher
            Try
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("fr-FR")
                Click(frm, "frmGemsGeology_Load")
                CType(Ctl(frm, "cboSiteList"), ComboBox).SelectedIndex = 0
                CType(Ctl(frm, "optEdit"), RadioButton).Checked = True
                CType(Ctl(frm, "chkAutoLayerDepth"), CheckBox).Checked = True
                CType(Ctl(frm, "txtSampleDate"), TextBox).Text = "05/03/2020"
                Click(frm, "btnMakeNew_Click")
                ' The new layer is shown (2 of 2); 1 is typed but not entered.
                CType(Ctl(frm, "txtRecPosition"), TextBox).Text = "1"
                Click(frm, "btnOptionsForwardToEnd_Click")
                frm.UserCanceled = True
            Finally
                System.Threading.Thread.CurrentThread.CurrentCulture = objCulture
            End Try
            Assert.True(objWatcher.Messages.Count = 1, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT Count(*) FROM tBoringLog WHERE LayerTop = 2.5 AND LayerBottom = 5 AND SampleDate LIKE '2020-03-05%'")))
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT Count(*) FROM tBoringLog WHERE LayerTop = 0 AND LayerBottom = 2.5")))
    End Sub
#End Region

#Region "Import, data checker clean-up, connections, GEMS locations"
    Private Shared Function OpenForm(ByVal strTypeName As String) As Form
        Return Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.GetType().Name = strTypeName)
    End Function

    ''' <summary>On a new project the Import screen lists the shipped choices without a message and
    ''' hands each on: GEMS to its wizard, sensor data to Sensor Data Fast Lane, a .vat entry to
    ''' ValiTest in DLL mode (whose own licence check then refuses here).</summary>
    <Fact>
    Public Sub ImportScreenListsItsChoicesAndHandsThemOn()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strVat As String = Path.Combine(objProject.DirectoryOfProjectCurrent, "lab.vat")
        File.WriteAllText(strVat, "")
        WriteFastLaneIni(objProject.ProjectCurrentSelectedDB, objProject.DirectoryOfProjectCurrent)
        Using frm As New frmImportMain, objWatcher As New DialogWatcher
            Click(frm, "frmImportMain_Load")
            Assert.True(objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
            Dim cbo As ComboBox = CType(Ctl(frm, "cboImportTemplate"), ComboBox)
            Assert.Equal(New String() {"GEMS", "Import Sensor Data"}, cbo.Items.Cast(Of Object).Select(Function(o) CStr(o.UIName)).ToArray())

            cbo.SelectedIndex = 0
            CallForm(frm, "StartImportFromUserSelection")
            OpenForm("frmModule_OldGEMS_Start").Close()
            cbo.SelectedIndex = 1
            CallForm(frm, "StartImportFromUserSelection")
            OpenForm("frmMain_TDFL").Close()

            Dim objVat As New clsMetaImportUITemplate
            objVat.UIType = "SYSTEM.ValiTest"
            objVat.UIName = "Lab"
            objVat.UITemplatePath = strVat
            cbo.Items.Add(objVat)
            cbo.SelectedIndex = 2
            CallForm(frm, "StartImportFromUserSelection")
            For i As Integer = 1 To 20
                Application.DoEvents()
                Threading.Thread.Sleep(100)
            Next
            Assert.Contains(objWatcher.Messages, Function(s) s.Contains("OBVIRO Import Tool"))
        End Using
    End Sub

    ''' <summary>The GEMS wizard (start, step 1, end) copies a GEMS database into the project as its
    ''' dataset and imports the parameter groups of its tSystem table.</summary>
    <Fact>
    Public Sub GemsWizardCopiesTheDatabaseAndImportsItsGroups()
        Dim strGems As String = NewDataset({"MW-1", "Benzene", "1"})
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        Dim strSource As String = Path.Combine(objProject.DirectoryOfProjectRoot, "Gems.mdb")
        File.Copy(strGems, strSource)
        Exec(strSource, "INSERT INTO tSystem (Category, Data, Qualifier) VALUES ('ParameterGroups', 'VOC', 'Benzene')")
        Exec(strSource, "INSERT INTO tLimits (Regulation, Parameter, Medium, ""Limit"", Units, Qual) VALUES ('MCL', 'Benzene', 'Water', 5, 'ug/L', '<')")

        Using frmStart As New frmModule_OldGEMS_Start, objWatcher As New DialogWatcher("Yes")
            CType(Ctl(frmStart, "txtDatabasePath"), TextBox).Text = strSource
            Dim frmStep As frmModule_OldGEMS_Step1 = frmStart.PrepareNextStep()
            Click(frmStep, "frmModuleWizardStep02_Load")
            Assert.Equal(1, CType(Ctl(frmStep, "chklstParameterGroup"), CheckedListBox).CheckedItems.Count)
            ' The limits step lists the regulations of tLimits.
            Assert.True(CType(Ctl(frmStep, "chklstLimits"), CheckedListBox).Items.Count = 1, String.Join(" / ", objWatcher.Messages))
            ' The preset prefix is the user name, empty on a fresh install: it adds nothing.
            CType(Ctl(frmStep, "chkUsePrefix"), CheckBox).Checked = True
            CType(Ctl(frmStep, "optUserName"), RadioButton).Text = ""
            Click(frmStep, "btnNext_Click")
            Assert.True(frmStep.CloseParent, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(objProject.DirectoryOfMetaDataset & "\Gems.mdb", objProject.ProjectCurrentSelectedDB)
        Assert.True(File.Exists(objProject.ProjectCurrentSelectedDB))
        Assert.Contains("<GroupListName>VOC<", File.ReadAllText(objProject.MetaParameterTemplate))
    End Sub

    ''' <summary>The Excel screen checks a workbook has the GEMS sheets.</summary>
    <Fact>
    Public Sub ExcelWorkbookIsCheckedForTheGemsSheets()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strBook As String = Path.Combine(objProject.DirectoryOfProjectCurrent, "gems.xls")
        For Each strSheet As String In {"tData", "tBoringLog", "tSampleLocation"}
            Exec(strBook, "CREATE TABLE [" & strSheet & "] (SiteID TEXT)")
        Next
        Using frm As New frmImportFromExcel_GEMS, objWatcher As New DialogWatcher
            Assert.False(CBool(CallForm(frm, "CheckExcelTemplatesFormats_GEMS", strBook)))
            Assert.Contains(objWatcher.Messages, Function(s) s.Contains("tWell is not found"))
            Exec(strBook, "CREATE TABLE [tWell] (SiteID TEXT)")
            Assert.True(CBool(CallForm(frm, "CheckExcelTemplatesFormats_GEMS", strBook)), String.Join(" / ", objWatcher.Messages))
        End Using
    End Sub

    ''' <summary>The data checker removes the line feeds of a text field's values.</summary>
    <Fact>
    Public Sub DataCheckerRemovesLineFeeds()
        Dim strDB As String = NewDataset({"MW-1" & vbLf & "A" & vbLf, "Benzene", "1"}, {"MW-2", "Lead", "3"})
        Using frm As New frmGenericDataChecker, objWatcher As New DialogWatcher
            frm.CurrentWorkingOnDatabasePath = strDB
            frm.InputDataTableName = "tData"
            frm.FieldAsPrimaryKey = "ID"
            Click(frm, "frmGenericDataChecker_Load")
            Dim cboField As ComboBox = CType(Ctl(frm, "cboSelectedFieldFromDB"), ComboBox)
            cboField.SelectedIndex = cboField.Items.Cast(Of Object).ToList().FindIndex(Function(o) CStr(o.FieldValidValue) = "SampleLocation")
            Click(frm, "cmnuRemoveHiddenChars_Click")
            Assert.True(objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal("MW-1A", CStr(Scalar(strDB, "SELECT SampleLocation FROM tData WHERE Parameter = 'Benzene'")))
    End Sub

    ''' <summary>The MySQL list tests a connection against the local server (its database must hold
    ''' a table); the Oracle list against its stand-in.</summary>
    <Fact>
    Public Sub MySqlAndOracleConnectionsAreTested()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim objMySql As New EltaTix.clsConnectionSQL
        objMySql.ConnectionTypeIndex = 2
        objMySql.ServerName = "127.0.0.1"
        objMySql.PortNumber = 3306
        objMySql.DatabaseName = "epitest"
        objMySql.UserName = "epitest"
        objMySql.Password = "epitest"
        CallModule("modGeneralDatabase", "RunQueryGeneral", "CREATE TABLE IF NOT EXISTS tData (ID INT PRIMARY KEY, Parameter VARCHAR(255))", objMySql.ConnectionString)
        Using frm As New frmMySQL, objWatcher As New DialogWatcher
            Click(frm, "frmSQLServer_Load")
            Dim aBoxes() As String = {"127.0.0.1", "3306", "epitest", "epitest", "epitest"}
            For i As Integer = 0 To 4
                CType(Ctl(frm, "txtInputMySQL" & (i + 1)), TextBox).Text = aBoxes(i)
            Next
            Assert.True(CBool(CallForm(frm, "TestConnectionAndPreViewTable", False, False)), String.Join(" / ", objWatcher.Messages))
            CType(Ctl(frm, "txtInputMySQL5"), TextBox).Text = "wrong"
            Assert.False(CBool(CallForm(frm, "TestConnectionAndPreViewTable", False, False)))
        End Using

        Dim strServers As String = Path.Combine(objProject.DirectoryOfProjectCurrent, "servers")
        Environment.SetEnvironmentVariable("OLEDB_STANDIN_DIR", strServers)
        Directory.CreateDirectory(Path.Combine(strServers, "oracle", "orahost"))
        Exec(Path.Combine(strServers, "oracle", "orahost", "xe.sqlite"), "CREATE TABLE tData (ID INTEGER PRIMARY KEY)")
        Using frm As New frmOracle, objWatcher As New DialogWatcher
            Click(frm, "frmSQLServer_Load")
            Dim aBoxes() As String = {"OraHost", "1521", "XE", "scott", "tiger"}
            For i As Integer = 0 To 4
                CType(Ctl(frm, "txtInputOracle" & (i + 1)), TextBox).Text = aBoxes(i)
            Next
            Assert.True(CBool(CallForm(frm, "TestConnectionAndPreViewTable", False, False)), String.Join(" / ", objWatcher.Messages))
        End Using
    End Sub

    ''' <summary>A new GEMS location goes into tSampleLocation and tWell with its class.</summary>
    <Fact>
    Public Sub GemsNewLocationIsAddedToBothTables()
        Dim strDB As String = NewDataset()
        Using frm As New frmGemsAddNewLocation, objWatcher As New DialogWatcher
            Click(frm, "frmGemsAddNewLocation_Load")
            Dim cboClass As ComboBox = CType(Ctl(frm, "cboSiteClass"), ComboBox)
            Assert.True(cboClass.Items.Count > 0, String.Join(" / ", objWatcher.Messages))
            cboClass.SelectedIndex = 0
            CType(Ctl(frm, "txtSampleLocationName"), TextBox).Text = "MW-9"
            Click(frm, "btnAdd_Click")
            Assert.True(objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
            frm.UserCanceled = True
        End Using
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT Count(*) FROM tSampleLocation WHERE SiteID = 'MW-9' AND SiteClass <> ''")))
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT Count(*) FROM tWell WHERE SiteID = 'MW-9'")))
    End Sub
#End Region

#Region "Data checker: trim, update by filter, grid"
    ''' <summary>A data checker on tData of the dataset, loaded as the Data screen opens it.</summary>
    Private Shared Function NewChecker(ByVal strDB As String) As frmGenericDataChecker
        Dim frm As New frmGenericDataChecker
        frm.CurrentWorkingOnDatabasePath = strDB
        frm.InputDataTableName = "tData"
        frm.FieldAsPrimaryKey = "ID"
        Using New DialogWatcher
            Click(frm, "frmGenericDataChecker_Load")
        End Using
        Return frm
    End Function

    Private Shared Sub PickField(ByVal frm As Form, ByVal strCombo As String, ByVal strField As String)
        Dim cbo As ComboBox = CType(Ctl(frm, strCombo), ComboBox)
        cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) CStr(o.FieldValidValue) = strField)
    End Sub

    <Fact>
    Public Sub DataCheckerTrimsLeadingAndTrailingSpaces()
        Dim strDB As String = NewDataset({"  MW-1 ", "Benzene", "1"}, {"MW-2", "Lead", "3"})
        Using frm As frmGenericDataChecker = NewChecker(strDB), objWatcher As New DialogWatcher
            PickField(frm, "cboSelectedFieldFromDB", "SampleLocation")
            Click(frm, "cmnuTruncate_Field_Click")
            Assert.True(objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal("MW-1", CStr(Scalar(strDB, "SELECT SampleLocation FROM tData WHERE Parameter = 'Benzene'")))
    End Sub

    ''' <summary>The value typed in goes into the picked field of the records the chosen filter picks.</summary>
    <Fact>
    Public Sub DataCheckerAssignsAValueByFilter()
        Dim strDB As String = NewDataset({"MW-1", "Benzene", "1"}, {"MW-2", "Benzene", "2"}, {"MW-2", "Lead", "3"})
        Using frm As frmGenericDataChecker = NewChecker(strDB), objWatcher As New DialogWatcher("Yes")
            PickField(frm, "cboSelectedFieldFromDB", "SampleLocation")
            Dim lstValues As ListBox = CType(Ctl(frm, "lstAllValuesFromDB"), ListBox)
            lstValues.SelectedIndex = lstValues.Items.Cast(Of Object).ToList().FindIndex(Function(o) CStr(o.FieldValidValue) = "MW-2")
            Click(frm, "cmnuAddAsNewFilter_Click")
            Dim cboFilters As ComboBox = CType(Ctl(frm, "cboFilters"), ComboBox)
            cboFilters.SelectedIndex = cboFilters.Items.Count - 1
            PickField(frm, "cboSelectedFieldFromDB2", "Units")
            CType(Ctl(frm, "txtAssignValue"), TextBox).Text = "mg/L"
            Click(frm, "btnAssignFieldValue_Click")
        End Using
        Assert.Equal(2L, CLng(Scalar(strDB, "SELECT Count(*) FROM tData WHERE Units = 'mg/L' AND SampleLocation = 'MW-2'")))
        Assert.Equal(2L, CLng(Scalar(strDB, "SELECT Count(*) FROM tData WHERE Units = 'mg/L'")))
    End Sub

    ''' <summary>A value edited in the checker's grid is written to the table when the user agrees to save.</summary>
    <Fact>
    Public Sub DataCheckerSavesAnEditInItsGrid()
        Dim strDB As String = NewDataset({"MW-1", "Benzene", "1"}, {"MW-2", "Lead", "3"})
        Using frm As frmGenericDataChecker = NewChecker(strDB), objWatcher As New DialogWatcher("Yes")
            Dim grd As DataGridView = CType(Ctl(frm, "DataGridView1"), DataGridView)
            Dim tbl As DataTable = CType(grd.DataSource, DataSet).Tables(grd.DataMember)
            tbl.Select("Parameter = 'Lead'")(0)("TextResult") = "4"
            CallForm(frm, "CommitUserChangesToDBBasedOnUserSetSelectons", True)
            Assert.True(objWatcher.Messages.Count = 1, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal("4", CStr(Scalar(strDB, "SELECT TextResult FROM tData WHERE Parameter = 'Lead'")))
    End Sub

    ''' <summary>After the Refresh link refills either checker's grid (on tSampleLocation, as the
    ''' Data screen and the location panel open them), an edit saves itself alone: no blank row.</summary>
    <Fact>
    Public Sub DataCheckersSaveNoBlankRowAfterARefill()
        Dim strDB As String = NewDataset()
        Dim aGroup As New ArrayList
        For i As Integer = 1 To 5
            Exec(strDB, "INSERT INTO tSampleLocation (SiteID) VALUES (@p0)", "HB-0" & i)
            aGroup.Add(New EltaTix.clsValidValueList("tSampleLocation", "SiteID", "HB-0" & i))
        Next
        For Each frm As Object In New Form() {New frmGenericDataChecker, New frmGenericDataCheckerWithGroup With {.UserGroupSelectionAsVVL = aGroup}}
            Using objWatcher As New DialogWatcher("Yes")
                frm.CurrentWorkingOnDatabasePath = strDB
                frm.InputDataTableName = "tSampleLocation"
                frm.FieldAsPrimaryKey = "SiteID"
                frm.Show()
                CType(Ctl(frm, "TabControl1"), TabControl).SelectedTab = CType(Ctl(frm, "tabQuery"), TabPage)
                CallForm(frm, "linkRefreshSelection_LinkClicked", Nothing, Nothing)
                Dim grd As DataGridView = CType(Ctl(frm, "DataGridView1"), DataGridView)
                Dim row As DataGridViewRow = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("SiteID").Value) = "HB-03")
                grd.CurrentCell = row.Cells("SiteType")
                row.Cells("SiteType").Value = frm.GetType().Name
                grd.CurrentCell = grd.Rows(0).Cells("SiteID")
                CallForm(frm, "CommitUserChangesToDBBasedOnUserSetSelectons", False)
                frm.Close()
                Assert.True(objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
            End Using
            Assert.Equal(5L, CLng(Scalar(strDB, "SELECT Count(*) FROM tSampleLocation")))
            Assert.Equal(frm.GetType().Name, CStr(Scalar(strDB, "SELECT SiteType FROM tSampleLocation WHERE SiteID = 'HB-03'")))
        Next
    End Sub
    ''' <summary>Either checker's Calculate (right click on a column header) takes the figures of the
    ''' numeric cells only, of the column and of the selected cells: no zero for an empty cell.</summary>
    <Fact>
    Public Sub DataCheckersCalculateTheStatisticsOfTheValuesOnly()
        Dim strDB As String = WellsDataset()
        Dim aGroup As New ArrayList
        For Each strSite As String In {"MW-1", "MW-15", "MW-2", "MW-3"}
            aGroup.Add(New EltaTix.clsValidValueList("tWell", "SiteID", strSite))
        Next
        For Each frm As Object In New Form() {New frmGenericDataChecker, New frmGenericDataCheckerWithGroup With {.UserGroupSelectionAsVVL = aGroup}}
            Using New DialogWatcher("Yes")
                frm.CurrentWorkingOnDatabasePath = strDB
                frm.InputDataTableName = "tWell"
                frm.FieldAsPrimaryKey = "SiteID"
                frm.Show()
                Dim grd As DataGridView = CType(Ctl(frm, "DataGridView1"), DataGridView)
                grd.ClearSelection()
                For Each row As DataGridViewRow In grd.Rows
                    If {"MW-1", "MW-15", "MW-2"}.Contains(CStr(row.Cells("SiteID").Value)) Then row.Cells("EastCoordinate").Selected = True
                Next
                CType(Ctl(frm, "ctxCalculation"), ContextMenuStrip).Tag = grd.Columns("EastCoordinate").Index
                CallForm(frm, "ctxCalculation_Opening", Nothing, New System.ComponentModel.CancelEventArgs)
                Click(frm, "cmnuCalculate_Click")
                frm.Close()
            End Using
            Dim frmMsg As frmMessage = Application.OpenForms.OfType(Of frmMessage).First()
            frmMsg.Close()
            ' East 900, 150, none, 100; selected 100, none, 150.
            Assert.Contains("Valid Count: 3", frmMsg.UserMessage)
            Assert.Contains("MIN: 100" & vbTab, frmMsg.UserMessage)
            Assert.Contains("MIN of Selection: 100" & vbTab, frmMsg.UserMessage)
            Assert.Contains("MEAN of Selection: 125" & vbCrLf, frmMsg.UserMessage)
        Next
    End Sub
#End Region

#Region "Groups: Access and GEMS, shapefile, partial selection, properties, file lists"
    ''' <summary>A parameter group "Solvents" (Benzene, Toluene) listed in the project's parameter
    ''' meta, and the parameter panel loaded with it selected.</summary>
    Private Shared Function PanelWithSolvents(ByVal objProject As clsEpiphinyProject) As frmPanelParameter
        Dim strGroup As String = Path.Combine(objProject.DirectoryOfMetaParameter, "Solvents.xml")
        Dim aList As New ArrayList
        For Each strName As String In {"Benzene", "Toluene"}
            Dim objParameter As New EltaTix.clsParameter
            objParameter.ParameterName = strName
            aList.Add(objParameter)
        Next
        Dim objGroup As New EltaTix.clsGeneralGroup
        objGroup.GroupListName = "Solvents"
        objGroup.GroupListPath = strGroup
        Assert.True(CBool(CallModule("modGroup", "SaveParameterGroupSingle", aList, True, strGroup, objGroup, False)))
        Assert.True(CBool(CallModule("modGroup", "InsertAndSaveSingleGroupListToMeta", "ParameterListMeta", objGroup, objProject.MetaParameterTemplate)))
        Dim frm As New frmPanelParameter
        Using New DialogWatcher
            Click(frm, "frmPanelParameter_Load")
        End Using
        Dim tre As TreeView = CType(Ctl(frm, "treShowAll"), TreeView)
        tre.SelectedNode = tre.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Solvents")
        Return frm
    End Function

    ''' <summary>The parameter panel saves a group as an Access library and makes a new group from it.</summary>
    <Fact>
    Public Sub ParameterGroupGoesToAccessAndComesBack()
        NewDataset()
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        Dim strLibrary As String = Path.Combine(objProject.DirectoryOfProjectRoot, "Lib.mdb")
        Dim strBack As String = Path.Combine(objProject.DirectoryOfMetaParameter, "FromLib.xml")
        Using frm As frmPanelParameter = PanelWithSolvents(objProject), objWatcher As New DialogWatcher
            objWatcher.Files.Enqueue(strLibrary)
            Click(frm, "cmnuExportToAccess_Click")
            Assert.Equal(2L, CLng(Scalar(strLibrary, "SELECT Count(*) FROM tblParameter WHERE ParameterName IN ('Benzene', 'Toluene')")))

            objWatcher.Files.Enqueue(strLibrary)
            objWatcher.Files.Enqueue(strBack)
            Click(frm, "cmnuLoadAccessTable_Click")
            Assert.True(objWatcher.Files.Count = 0, String.Join(" / ", objWatcher.Messages))
        End Using
        Dim aRead() As Object = {strBack, New ArrayList}
        Assert.True(CBool(CallModule("modGroup", "ReadParameterGroupAndPopulateArrayList", aRead)))
        Assert.Equal(2, CType(aRead(1), ArrayList).Count)
        Assert.Contains("FromLib", File.ReadAllText(objProject.MetaParameterTemplate))
    End Sub

    ''' <summary>The parameter panel writes a group into a GEMS database's tSystem, which the GEMS
    ''' wizard reads groups from.</summary>
    <Fact>
    Public Sub ParameterGroupIsExportedToGems()
        Dim strGems As String = NewDataset()
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        Using frm As frmPanelParameter = PanelWithSolvents(objProject), objWatcher As New DialogWatcher
            objWatcher.Files.Enqueue(strGems)
            Click(frm, "cmnuExportToGEMS_Click")
            Assert.Contains(objWatcher.Messages, Function(s) s.Contains("was exported to GEMS"))
        End Using
        Assert.Equal(2L, CLng(Scalar(strGems, "SELECT Count(*) FROM tSystem WHERE Category = 'ParameterGroups' AND Data = '_Solvents'")))
    End Sub
    ''' <summary>The data window's links show the parameter, location and valid value list panels
    ''' again (as after a project switch); under Mono that runs their Load again, and each tree
    ''' keeps one root (the parameter tree with its group).</summary>
    <Fact>
    Public Sub GroupPanelsShownAgainKeepOneRoot()
        NewDataset()
        PanelWithSolvents(CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)).Dispose()
        Using frmData As New frmDataMain, objWatcher As New DialogWatcher
            frmData.Show()
            For Each aLink() As String In New String()() {New String() {"lnkParameter", "Parameter Groups"},
                    New String() {"lnkLocation", "User Defined Location Groups"}, New String() {"lnkVVL", "Valid Value List Collection"}}
                CallForm(frmData, aLink(0) & "_LinkClicked", Nothing, Nothing)
                CallForm(frmData, aLink(0) & "_LinkClicked", Nothing, Nothing)
                Dim tre As TreeView = CType(Ctl(CType(Ctl(frmData, "pnlData"), Panel).Controls(0), "treShowAll"), TreeView)
                Assert.Equal(New String() {aLink(1)}, tre.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                If aLink(0) = "lnkParameter" Then Assert.Contains(tre.Nodes(0).Nodes.Cast(Of TreeNode), Function(n) n.Text = "Solvents")
            Next
        End Using
    End Sub
    ''' <summary>Saves the location group "Wells" of the given (site, east, north) points and enters it
    ''' in the project's location meta; returns the project.</summary>
    Private Shared Function SaveWellsGroup(ByVal ParamArray aPoints()() As Object) As clsEpiphinyProject
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        Dim strGroup As String = Path.Combine(objProject.DirectoryOfMetaLocation, "Wells.xml")
        Dim aList As New ArrayList
        For Each aPoint() As Object In aPoints
            Dim objLocation As New EltaTix.clsLocation(CStr(aPoint(0)))
            objLocation.LocationEast = CDbl(aPoint(1))
            objLocation.LocationNorth = CDbl(aPoint(2))
            aList.Add(objLocation)
        Next
        Dim objGroup As New EltaTix.clsGeneralGroup
        objGroup.GroupListName = "Wells"
        objGroup.GroupListPath = strGroup
        Assert.True(CBool(CallModule("modGroup", "SaveLocationGroupSingle", aList, True, strGroup, objGroup, False)))
        Assert.True(CBool(CallModule("modGroup", "InsertAndSaveSingleGroupListToMeta", "LocationListMeta", objGroup, objProject.MetaLocationTemplate)))
        Return objProject
    End Function

    ''' <summary>The location panel exports a group with coordinates to an Access library, a
    ''' shapefile (whose extent spans the points) and a GEMS database's tSystem.</summary>
    <Fact>
    Public Sub LocationGroupGoesToAccessShapefileAndGems()
        Dim strGems As String = NewDataset()
        Dim objProject As clsEpiphinyProject = SaveWellsGroup({"MW-1", 100.0, 200.0}, {"MW-2", 150.0, 180.0})
        Dim strLibrary As String = Path.Combine(objProject.DirectoryOfProjectRoot, "Loc.mdb")
        Dim strShape As String = Path.Combine(objProject.DirectoryOfProjectRoot, "wells.shp")

        Using frm As New frmPanelLocation, objWatcher As New DialogWatcher
            ' The main window opens the dataset first (its field configuration and "_All" groups).
            CallModule("modGroup", "ExamDatasetAndLoadupData", True, False, True, True, New clsResultStatistics, New Form)
            Click(frm, "frmPanelLocation_Load")
            Dim tre As TreeView = CType(Ctl(frm, "treShowAll"), TreeView)
            tre.SelectedNode = tre.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Wells")
            objWatcher.Files.Enqueue(strLibrary)
            Click(frm, "cmnuExportToAccess_Click")
            objWatcher.Files.Enqueue(strShape)
            Click(frm, "cmnuExportToArcShape_Click")
            objWatcher.Files.Enqueue(strGems)
            Click(frm, "cmnuExportToGEMS_Click")
            Assert.True(objWatcher.Messages.Count = 3, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal(2L, CLng(Scalar(strLibrary, "SELECT Count(*) FROM tblLocation")))
        Dim aShp() As Byte = File.ReadAllBytes(strShape)
        Assert.Equal(New Double() {100, 180, 150, 200}, Enumerable.Range(0, 4).Select(Function(i) BitConverter.ToDouble(aShp, 36 + 8 * i)).ToArray())
        Assert.Equal(2L, CLng(Scalar(strGems, "SELECT Count(*) FROM tSystem WHERE Category = 'LocationGroups' AND Data = '_Wells'")))
    End Sub

    ''' <summary>A location group west and south of the origin (negative coordinates), exported
    ''' again to a shapefile whose name is over 8 characters (the .DBF of the earlier export still
    ''' there), shows only its success; the new .DBF holds the group and the extent spans its points.</summary>
    <Fact>
    Public Sub LocationGroupExportedAgainToALongShapefileNameReplacesItsTableAndSpansItsPoints()
        NewDataset()
        Dim objProject As clsEpiphinyProject = SaveWellsGroup({"MW-1", -100.0, -200.0}, {"MW-2", -150.0, -180.0})
        Dim strShape As String = Path.Combine(objProject.DirectoryOfProjectRoot, "wellgroup.shp")
        File.WriteAllBytes(Path.ChangeExtension(strShape, ".DBF"), New Byte(31) {})
        Using frm As New frmPanelLocation, objWatcher As New DialogWatcher
            CallModule("modGroup", "ExamDatasetAndLoadupData", True, False, True, True, New clsResultStatistics, New Form)
            Click(frm, "frmPanelLocation_Load")
            Dim tre As TreeView = CType(Ctl(frm, "treShowAll"), TreeView)
            tre.SelectedNode = tre.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Wells")
            objWatcher.Files.Enqueue(strShape)
            Click(frm, "cmnuExportToArcShape_Click")
            Assert.True(objWatcher.Messages.Count = 1 AndAlso objWatcher.Messages(0).Contains("exported successfully"), String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Equal({"MW-1 -100/-200", "MW-2 -150/-180"}, ShapefileRecords(strShape))
        Dim aShp() As Byte = File.ReadAllBytes(strShape)
        Assert.Equal(New Double() {-150, -200, -100, -180}, Enumerable.Range(0, 4).Select(Function(i) BitConverter.ToDouble(aShp, 36 + 8 * i)).ToArray())
    End Sub

    ''' <summary>The location table editor loads the rows of the location group it is given.</summary>
    <Fact>
    Public Sub LocationTableEditorLoadsItsGroup()
        NewProject()
        Dim objProject As clsEpiphinyProject = SaveWellsGroup({"MW-1", 100.0, 200.0}, {"MW-2", 150.0, 180.0})
        Using frm As New frmDataEditLocationAsTable
            frm.SelectedGroupPath = Path.Combine(objProject.DirectoryOfMetaLocation, "Wells.xml")
            CallForm(frm, "PopulateLocationPropertiesTable")
            Assert.Equal(2, CType(CType(Ctl(frm, "grdLocationProperties"), DataGrid).DataSource, DataSet).Tables("Location").Rows.Count)
        End Using
    End Sub

    ''' <summary>A table without coordinate columns exported as a shapefile after one with them
    ''' (tWell, then tData) is refused for want of those columns.</summary>
    <Fact>
    Public Sub ShapefileOfATableWithoutCoordinatesAfterOneWithThemIsRefused()
        Dim strDB As String = WellsDataset()
        Dim strFolder As String = Path.GetDirectoryName(strDB)
        Using objWatcher As New DialogWatcher
            Assert.True(CBool(CallModule("modShapeFileWriter", "Table2Arc", strDB, strFolder, "wells", "tWell")), String.Join(" / ", objWatcher.Messages))
            Assert.False(CBool(CallModule("modShapeFileWriter", "Table2Arc", strDB, strFolder, "results", "tData")))
            Assert.True(objWatcher.Messages.Count = 1 AndAlso objWatcher.Messages(0).Contains("coordinate columns"), String.Join(" / ", objWatcher.Messages))
        End Using
    End Sub

    ''' <summary>A shapefile export of a table whose coordinates are text, one of them "n/a", shows
    ''' the read error and fails.</summary>
    <Fact>
    Public Sub ShapefileOfATableWithATextCoordinateFails()
        Dim strDB As String = NewDataset()
        Exec(strDB, "CREATE TABLE tWellImport (SiteID TEXT(255), EastCoordinate TEXT(255), NorthCoordinate TEXT(255))")
        Exec(strDB, "INSERT INTO tWellImport VALUES ('MW-1', '100', '200'), ('MW-2', 'n/a', 'n/a')")
        Using objWatcher As New DialogWatcher
            Assert.False(CBool(CallModule("modShapeFileWriter", "Table2Arc", strDB, Path.GetDirectoryName(strDB), "wells", "tWellImport")), String.Join(" / ", objWatcher.Messages))
        End Using
    End Sub

    ''' <summary>On a new project (its location meta made from the shipped template, as the new
    ''' project wizard makes it) the data window's Sample Location Properties panel opens with no
    ''' message; a location property set added there is listed with its fields when the panel
    ''' opens again.</summary>
    <Fact>
    Public Sub SampleLocationPropertiesPanelAddsASetAndOpensAgain()
        Dim objProject As clsEpiphinyProject = NewProject()
        Assert.True(CBool(CallModule("modGroup", "MakeCopyFromLatestTemplate_LocationGroupMeta", objProject.MetaLocationTemplate)))
        Dim strSet As String = Path.Combine(objProject.DirectoryOfMetaLocation, "Wells.xml")
        File.WriteAllText(strSet, "<NewDataSet><FieldsDefinationAndSelection><FieldName>SiteType</FieldName><FieldValue>Well</FieldValue></FieldsDefinationAndSelection></NewDataSet>")
        For intOpen As Integer = 1 To 2
            Using frmData As New frmDataMain, objWatcher As New DialogWatcher
                frmData.Show()
                CallForm(frmData, "lnkWhere_LinkClicked", Nothing, Nothing)
                Dim frm As Control = CType(Ctl(frmData, "pnlData"), Panel).Controls(0)
                Dim tre As TreeView = CType(Ctl(frm, "treShowAll"), TreeView)
                If intOpen = 1 Then
                    tre.SelectedNode = tre.Nodes(0)
                    objWatcher.Files.Enqueue(strSet)
                    Click(frm, "cmnuLoadFromXML_Click")
                End If
                Assert.True(objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
                Assert.Equal({"Wells", "SiteType"}, {tre.Nodes(0).Nodes(0).Text, tre.Nodes(0).Nodes(0).Nodes(0).Text})
            End Using
        Next
    End Sub
#End Region

#Region "Views, template lists"
    ''' <summary>The Data View panels list the dataset's tables and its saved queries; the GEMS
    ''' wizard's table view reads a whole table.</summary>
    <Fact>
    Public Sub ViewPanelsListTablesAndSavedQueries()
        Dim strDB As String = NewDataset({"MW-1", "Benzene", "1"})
        Dim aSave() As Object = {"SELECT * FROM tData", "qAllData", strDB, ""}
        Assert.True(CBool(CallModule("modGeneralDatabase", "SaveSQLAsQuerySilentlyInAccess", aSave)), CStr(aSave(3)))
        Using frmTables As New frmPanelViewTable, objWatcher As New DialogWatcher
            ' The Data screen's View tab opens the queries panel by its link.
            Dim frmData As Form = CType(GetGlobal("modSystem", "frmMyDataMain"), Form)
            frmData.Show()
            Dim lnk As LinkLabel = CType(Ctl(frmData, "lnkViewQueries"), LinkLabel)
            GetType(LinkLabel).GetMethod("OnLinkClicked", Flags).Invoke(lnk, {New LinkLabelLinkClickedEventArgs(lnk.Links(0))})
            Dim frmQueries As frmPanelViewQueries = CType(Ctl(frmData, "pnlData"), Panel).Controls.OfType(Of frmPanelViewQueries)().Single()
            Dim lstQueries As ListBox = CType(Ctl(frmQueries, "lstQueryName"), ListBox)
            Assert.Contains("qAllData", lstQueries.Items.Cast(Of Object).Select(Function(o) CStr(o)))
            ' Nothing in front of the list covers it.
            Assert.DoesNotContain(frmQueries.Controls.Cast(Of Control)().Take(frmQueries.Controls.GetChildIndex(lstQueries)), Function(c) c.Visible AndAlso c.Bounds.IntersectsWith(lstQueries.Bounds))
            ' A double-click shows the query's rows.
            lstQueries.SelectedItem = "qAllData"
            Dim intRows As Integer = -1
            objWatcher.Drive("frmModuleTableView") =
                Sub(f)
                    intRows = CType(Ctl(f, "dgvTable"), DataGridView).RowCount
                    f.Close()
                End Sub
            Click(frmQueries, "lstQueryName_DoubleClick")
            Assert.Equal(1, intRows)
            frmData.Hide()
            Click(frmTables, "frmPanelViewTable_Load")
            Assert.Contains("tData", CType(Ctl(frmTables, "lstTableName"), ListBox).Items.Cast(Of Object).Select(Function(o) o.ToString))
            Assert.True(objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
        End Using
        Using frm As New frmModuleTableView
            frm.strCNN = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDB
            frm.strTableSelectedName = "tData"
            Assert.Equal(1, frm.LoadTable().Rows.Count)
        End Using
    End Sub

    ''' <summary>Saving the import and query template lists into a missing (or emptied) file starts
    ''' from each list's own template.</summary>
    <Fact>
    Public Sub TemplateListsAreSavedIntoNewFiles()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim objImport As New clsMetaImportUITemplate
        objImport.UIType = "System"
        objImport.UIName = "Lab import"
        objImport.UITemplatePath = "lab.vat"
        Dim strImport As String = Path.Combine(objProject.DirectoryOfProjectCurrent, "Import.xml")
        Assert.True(CBool(CallModule("modGroup", "SaveMetaImportUICollection", New ArrayList({objImport}), True, strImport)))
        Assert.Contains("Lab import", File.ReadAllText(strImport))
        Dim objQuery As New clsMetaQueryUITemplate
        objQuery.UIType = "User"
        objQuery.UIName = "Benzene trend"
        objQuery.UITemplatePath = "q.xml"
        Dim strQuery As String = Path.Combine(objProject.DirectoryOfProjectCurrent, "Query.xml")
        Using New DialogWatcher
            Assert.True(CBool(CallModule("modGroup", "SaveMetaQueryUICollection", New ArrayList({objQuery}), False, strQuery)))
        End Using
        Assert.Contains("Benzene trend", File.ReadAllText(strQuery))
    End Sub
    ''' <summary>Unchecking a parameter in the partial selection and saving writes the group
    ''' without it; the file reader then lists the group file's names.</summary>
    <Fact>
    Public Sub PartialSelectionRewritesTheGroupAndTheFileReaderListsIt()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strGroup As String = Path.Combine(objProject.DirectoryOfMetaParameter, "Solvents.xml")
        Dim aList As New ArrayList
        For Each strName As String In {"Benzene", "Toluene", "Xylene"}
            Dim objParameter As New EltaTix.clsParameter
            objParameter.ParameterName = strName
            aList.Add(objParameter)
        Next
        Dim objGroup As New EltaTix.clsGeneralGroup
        objGroup.GroupListName = "Solvents"
        objGroup.GroupListPath = strGroup
        Using frm As New frmSelectPartiallyFromParameterGroup, objWatcher As New DialogWatcher
            frm.aParameterList_CurrentSelected = aList
            frm.SelectedSingleGroup = objGroup
            Click(frm, "frmQueryGroupSelectorParameter_Load")
            Click(frm, "btnAll_Click")
            CType(Ctl(frm, "chklstParameter"), CheckedListBox).SetItemChecked(1, False)
            CType(Ctl(frm, "optSave"), RadioButton).Checked = True
            CallForm(frm, "frmQueryGroupSelectorParameter_Closing", Nothing, New System.ComponentModel.CancelEventArgs)
            Assert.True(frm.SaveUpdated, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Contains(strGroup, File.ReadAllText(objProject.MetaParameterTemplate))

        Using frm As New frmClipBoardAndFileReader, objWatcher As New DialogWatcher
            objWatcher.Files.Enqueue(strGroup)
            Click(frm, "cmnuOpenFile_Click")
            Assert.Equal(New String() {"Benzene", "Xylene"}, CType(Ctl(frm, "lstPossibleItem"), ListBox).Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray())
        End Using
    End Sub
#End Region

#Region "Group properties, valid-value list editor, checker export as location group"
    Private Shared Sub Press(ByVal frm As Form, ByVal strButton As String)
        CType(Ctl(frm, strButton), Button).PerformClick()
    End Sub

    ''' <summary>The parameter panel opens a group's properties; a description typed there and saved
    ''' goes into the project's parameter meta and the group file's header.</summary>
    <Fact>
    Public Sub GroupPropertiesEditedFromTheParameterPanelAreSaved()
        NewDataset()
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        Dim strGroup As String = Path.Combine(objProject.DirectoryOfMetaParameter, "Solvents.xml")
        Using frm As frmPanelParameter = PanelWithSolvents(objProject), objWatcher As New DialogWatcher
            objWatcher.Drive("frmEditGroupProperties") =
                Sub(f)
                    Assert.Equal("Solvents", CType(Ctl(f, "txtGroupName"), TextBox).Text)
                    CType(Ctl(f, "txtGroupDescription"), TextBox).Text = "Aromatic solvents"
                    Press(f, "btnSave")
                    Press(f, "btnClose")
                End Sub
            Click(frm, "cmnuEditGroupProperties_Click")
            Assert.True(objWatcher.Messages.Count = 0 AndAlso objWatcher.Drive.Count = 0, String.Join(" / ", objWatcher.Messages))
        End Using
        Assert.Contains("Aromatic solvents", File.ReadAllText(objProject.MetaParameterTemplate))
        Assert.Contains("Aromatic solvents", File.ReadAllText(strGroup))
    End Sub

    ''' <summary>The valid-value list panel opens a group in the editor; a value removed and saved
    ''' there leaves the group file and the panel's tree without it. The group's properties are
    ''' saved into the valid-value list meta (not the location one).</summary>
    <Fact>
    Public Sub ValidValueListPanelEditsAGroupInTheEditor()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strList As String = Path.Combine(objProject.DirectoryOfProjectCurrent, "Units.xml")
        NewValidValueList(strList, "Units", "mg/L", "ug/L")
        Dim objOps As New EltaTix.clsGeneralTemplateFileOperation
        Dim objGroup As New EltaTix.clsGeneralGroup
        objGroup.GroupListName = "Units"
        objGroup.GroupListPath = strList
        Assert.True(CBool(CallModule("modGroup", "InsertAndSaveSingleGroupListToMeta", "ValidValueListMeta", objGroup, objProject.MetaValidValueListTemplate)))

        Using frm As New frmPanelValidValueList, objWatcher As New DialogWatcher("Yes")
            Click(frm, "frmPanelValidValueList_Load")
            Dim tre As TreeView = CType(Ctl(frm, "treShowAll"), TreeView)
            tre.SelectedNode = tre.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Units")
            objWatcher.Drive("frmValidValueListManagement") =
                Sub(f)
                    Dim lst As ListBox = CType(f.Controls.Find("lstAllValuesWorkingOn", True)(0), ListBox)
                    lst.SelectedIndex = lst.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString().Contains("mg/L"))
                    Press(f, "btnRemove")
                    Press(f, "btnSaveGroupWorkingOn")
                    f.Close()
                End Sub
            Click(frm, "cmnuEdit_Click")
            Assert.Equal(0, objWatcher.Drive.Count)
            Dim nodUnits As TreeNode = tre.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Units")
            Assert.Equal(New String() {"ug/L"}, nodUnits.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())

            tre.SelectedNode = nodUnits
            objWatcher.Drive("frmEditGroupProperties") =
                Sub(f)
                    CType(Ctl(f, "txtGroupDescription"), TextBox).Text = "Unit spellings"
                    Press(f, "btnSave")
                    Press(f, "btnClose")
                End Sub
            Click(frm, "cmnuEditGroupProperties_Click")
            Assert.DoesNotContain(objWatcher.Messages, Function(s) s.Contains("failed"))
        End Using
        Assert.Contains("Unit spellings", File.ReadAllText(objProject.MetaValidValueListTemplate))
        Assert.False(File.Exists(objProject.MetaLocationTemplate) AndAlso File.ReadAllText(objProject.MetaLocationTemplate).Contains("Units.xml"))
        Dim aRead As New ArrayList
        Assert.True(objOps.OpenGeneralValidValueListCollection(strList, aRead))
        Assert.Equal(1, aRead.Count)
    End Sub

    ''' <summary>A valid-value list group removed in the panel takes its values with it: the group left
    ''' shows its own values when the tree is rebuilt.</summary>
    <Fact>
    Public Sub ValidValueListGroupDeletedLeavesTheOthersValues()
        Dim objProject As clsEpiphinyProject = NewProject()
        For Each strName As String In {"Units", "Flags"}
            Dim strList As String = Path.Combine(objProject.DirectoryOfProjectCurrent, strName & ".xml")
            NewValidValueList(strList, strName, strName & "-1")
            Dim objGroup As New EltaTix.clsGeneralGroup
            objGroup.GroupListName = strName
            objGroup.GroupListPath = strList
            Assert.True(CBool(CallModule("modGroup", "InsertAndSaveSingleGroupListToMeta", "ValidValueListMeta", objGroup, objProject.MetaValidValueListTemplate)))
        Next
        Using frm As New frmPanelValidValueList, objWatcher As New DialogWatcher
            Click(frm, "frmPanelValidValueList_Load")
            Dim tre As TreeView = CType(Ctl(frm, "treShowAll"), TreeView)
            tre.SelectedNode = tre.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Units")
            objWatcher.Drive("frmConfirmDelete") = Sub(f) Press(f, "btnOK")
            Click(frm, "cmnuDelete_Click")
            CallForm(frm, "RefreshValidValueListTreeNode", False)
            Dim nodFlags As TreeNode = tre.Nodes(0).Nodes.Cast(Of TreeNode).Single()
            Assert.Equal(New String() {"Flags-1"}, nodFlags.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        End Using
    End Sub

    ''' <summary>The checker on tWell (as the Data screen opens it) hands the selected rows' sites to
    ''' the clipboard window, which saves them as a location group listed in the project.</summary>
    <Fact>
    Public Sub DataCheckerExportsSelectedRowsAsALocationGroup()
        Dim strDB As String = NewDataset()
        For Each strSite As String In {"MW-1", "MW-2", "MW-3"}
            Exec(strDB, "INSERT INTO tWell (SiteID) VALUES (@p0)", strSite)
        Next
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        Dim strGroup As String = Path.Combine(objProject.DirectoryOfMetaLocation, "Picked.xml")
        Using New DialogWatcher
            CallModule("modGroup", "ExamDatasetAndLoadupData", True, False, True, True, New clsResultStatistics, New Form)
        End Using
        Using frm As New frmGenericDataChecker, objWatcher As New DialogWatcher
            frm.CurrentWorkingOnDatabasePath = strDB
            frm.InputDataTableName = "tWell"
            frm.FieldAsPrimaryKey = "SiteID"
            Click(frm, "frmGenericDataChecker_Load")
            Dim grd As DataGridView = CType(Ctl(frm, "DataGridView1"), DataGridView)
            grd.ClearSelection()
            For Each row As DataGridViewRow In grd.Rows
                If {"MW-1", "MW-3"}.Contains(CStr(row.Cells("SiteID").Value)) Then row.Cells("SiteID").Selected = True
            Next
            objWatcher.Drive("frmClipBoard") =
                Sub(f)
                    Assert.Equal(New Object() {"MW-1", "MW-3"}, CType(Ctl(f, "lstPossibleItem"), ListBox).Items.Cast(Of Object).ToArray())
                    objWatcher.Files.Enqueue(strGroup)
                    Press(f, "btnOK")
                End Sub
            Click(frm, "cmnuExportSelectedRowsAsLocGroup_Click")
            Assert.True(objWatcher.Drive.Count = 0 AndAlso objWatcher.Files.Count = 0, String.Join(" / ", objWatcher.Messages))
        End Using
        Dim aRead() As Object = {strGroup, New ArrayList}
        Assert.True(CBool(CallModule("modGroup", "ReadLocationGroupAndPopulateArrayList", aRead)))
        Assert.Equal(2, CType(aRead(1), ArrayList).Count)
        Assert.Contains(strGroup, File.ReadAllText(objProject.MetaLocationTemplate))
    End Sub

    ''' <summary>The Data screen's dataset list copies a new Access database into the project: it is
    ''' normalised from Demo.mdb, listed in the dataset meta and opened as the current dataset.</summary>
    <Fact>
    Public Sub NewAccessDatabaseIsCopiedIntoTheProjectAsItsDataset()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strNew As String = Path.Combine(objProject.DirectoryOfProjectRoot, "Field.mdb")
        File.WriteAllBytes(strNew, New Byte() {})
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "Connection.xml"), objProject.DirectoryOfMetaDataset & "\Connection.xml")
        Using frm As New frmProjectPanelGeneral, objWatcher As New DialogWatcher("No")
            Click(frm, "frmProjectPanelGeneral_Load")
            objWatcher.Files.Enqueue(strNew)
            Click(frm, "cmnuCopyToLocal_Click")
            Assert.True(objProject.ProjectCurrentSelectedDB.EndsWith("Field.mdb"), String.Join(" / ", objWatcher.Messages))
        End Using
        Dim strCopy As String = objProject.DirectoryOfMetaDataset & "\Field.mdb"
        Assert.Equal(strCopy, objProject.ProjectCurrentSelectedDB)
        Assert.True(CBool(CallModule("modGeneralDatabase", "TableExistsInAccess", strCopy, "tData")))
        Assert.Contains(strCopy, File.ReadAllText(objProject.MetaDatasetTemplate))
    End Sub

    ''' <summary>A dataset with the wells MW-1 (100/200), MW-15 (no coordinates), MW-2 (150/180) and
    ''' MW-3 (900/900) in tWell and tSampleLocation (their IDs in the reverse order) and tData, opened as
    ''' the Data screen opens it (making its "_All" location group).</summary>
    Private Shared Function WellsDataset() As String
        Dim strDB As String = NewDataset({"MW-1", "Benzene", "1"}, {"MW-2", "Benzene", "2"}, {"MW-3", "Benzene", "3"})
        For Each aRow() As Object In {New Object() {"MW-3", 900.0, 900.0}, New Object() {"MW-2", 150.0, 180.0}, New Object() {"MW-15", DBNull.Value, DBNull.Value}, New Object() {"MW-1", 100.0, 200.0}}
            Exec(strDB, "INSERT INTO tWell (SiteID, EastCoordinate, NorthCoordinate) VALUES (@p0, @p1, @p2)", aRow)
            Exec(strDB, "INSERT INTO tSampleLocation (SiteID, EastCoordinate, NorthCoordinate) VALUES (@p0, @p1, @p2)", aRow)
        Next
        Using New DialogWatcher
            CallModule("modGroup", "ExamDatasetAndLoadupData", True, False, True, True, New clsResultStatistics, New Form)
        End Using
        Return strDB
    End Function

    ''' <summary>The records of a point shapefile, walked by their content lengths (each checked against
    ''' the .shx), each with the first field (the site) of the same row of the .dbf: "MW-1 100/200", "MW-15 null".</summary>
    Private Shared Function ShapefileRecords(ByVal strShape As String) As String()
        Dim aShp() As Byte = File.ReadAllBytes(strShape), aShx() As Byte = File.ReadAllBytes(Path.ChangeExtension(strShape, ".shx"))
        Dim aDbf() As Byte = File.ReadAllBytes(Path.ChangeExtension(strShape, ".DBF"))
        Dim BigEndian As Func(Of Byte(), Integer, Integer) = Function(a, i) Net.IPAddress.NetworkToHostOrder(BitConverter.ToInt32(a, i))
        Dim aRecords As New List(Of String)
        Dim intAt As Integer = 100
        While intAt < aShp.Length
            Dim n As Integer = aRecords.Count
            ' The .shx holds each record's offset and content length, in words.
            Assert.Equal({intAt \ 2, BigEndian(aShp, intAt + 4)}, {BigEndian(aShx, 100 + 8 * n), BigEndian(aShx, 104 + 8 * n)})
            Dim strSite As String = Text.Encoding.ASCII.GetString(aDbf, BitConverter.ToInt16(aDbf, 8) + n * BitConverter.ToInt16(aDbf, 10) + 1, aDbf(48)).Trim()
            aRecords.Add(strSite & If(BitConverter.ToInt32(aShp, intAt + 8) = 0, " null", " " & BitConverter.ToDouble(aShp, intAt + 12) & "/" & BitConverter.ToDouble(aShp, intAt + 20)))
            intAt += 8 + 2 * BigEndian(aShp, intAt + 4)
        End While
        Return aRecords.ToArray()
    End Function

    ''' <summary>The user's steps in the shapefile export's field selector: all the fields, OK.</summary>
    Private Shared ReadOnly AllFieldsOK As Action(Of Form) =
        Sub(f)
            Press(f, "btnAll")
            Press(f, "btnOK")
            If f.Visible Then Press(f, "btnCancel")
        End Sub

    ''' <summary>The checker on tWell exports the selected rows, with the fields picked in the field
    ''' selector, as a shapefile whose table holds those rows and whose extent spans their
    ''' coordinates (taken from the dataset's "_All" location group); and the whole column, a null
    ''' record for the well without coordinates. Record n of the .shp is row n of the .dbf, in the
    ''' grid's order (not the table's).</summary>
    <Fact>
    Public Sub DataCheckerExportsSelectedRowsAndWholeColumnAsShapefiles()
        Dim strDB As String = WellsDataset()
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        Dim strShape As String = Path.Combine(objProject.DirectoryOfProjectRoot, "wells.shp")
        Dim strAll As String = Path.Combine(objProject.DirectoryOfProjectRoot, "all.shp")
        ' The selected rows, then (in a new checker) the whole column, with all the fields (also
        ' systemFlag, which the checker adds to the table as it opens).
        For Each blnWhole As Boolean In {False, True}
            Using frm As New frmGenericDataChecker, objWatcher As New DialogWatcher("Yes")
                frm.CurrentWorkingOnDatabasePath = strDB
                frm.InputDataTableName = "tWell"
                frm.FieldAsPrimaryKey = "SiteID"
                Click(frm, "frmGenericDataChecker_Load")
                Dim grd As DataGridView = CType(Ctl(frm, "DataGridView1"), DataGridView)
                grd.ClearSelection()
                For Each row As DataGridViewRow In grd.Rows
                    If {"MW-1", "MW-2"}.Contains(CStr(row.Cells("SiteID").Value)) Then row.Cells("SiteID").Selected = True
                Next
                objWatcher.Drive("frmSimpleLogicFieldsSelectorWithRestriction") = AllFieldsOK
                objWatcher.Files.Enqueue(If(blnWhole, strAll, strShape))
                Click(frm, If(blnWhole, "cmnuExportWholeColumnToShapefile_Click", "cmnuExportSelectedRowsToShapefile_Click"))
                Assert.True(objWatcher.Drive.Count = 0 AndAlso objWatcher.Files.Count = 0, String.Join(" / ", objWatcher.Messages))
            End Using
        Next
        ' The dBase table beside it holds the two selected rows (record count at byte 4), or all four.
        Assert.Equal(2, BitConverter.ToInt32(File.ReadAllBytes(Path.ChangeExtension(strShape, ".DBF")), 4))
        Dim aShp() As Byte = File.ReadAllBytes(strShape)
        Assert.Equal(New Double() {100, 180, 150, 200}, Enumerable.Range(0, 4).Select(Function(i) BitConverter.ToDouble(aShp, 36 + 8 * i)).ToArray())
        Assert.Equal({"MW-1 100/200", "MW-2 150/180"}, ShapefileRecords(strShape))
        Assert.Equal(4, BitConverter.ToInt32(File.ReadAllBytes(Path.ChangeExtension(strAll, ".DBF")), 4))
        Assert.Equal({"MW-1 100/200", "MW-15 null", "MW-2 150/180", "MW-3 900/900"}, ShapefileRecords(strAll))
    End Sub

    ''' <summary>A right click on a selected cell opens the shortcut menu with the selection kept:
    ''' either checker exports the selected rows as a shapefile, record n of the .shp with row n of
    ''' the .dbf (also past the null record of the well without coordinates).</summary>
    <Fact>
    Public Sub DataCheckersExportTheRightClickedSelectionAsShapefile()
        Dim strDB As String = WellsDataset()
        Dim aGroup As New ArrayList
        For Each strSite As String In {"MW-1", "MW-15", "MW-2", "MW-3"}
            aGroup.Add(New EltaTix.clsValidValueList("tWell", "SiteID", strSite))
        Next
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        For Each frm As Object In New Form() {New frmGenericDataChecker, New frmGenericDataCheckerWithGroup With {.UserGroupSelectionAsVVL = aGroup}}
            Dim strShape As String = Path.Combine(objProject.DirectoryOfProjectRoot, If(TypeOf frm Is frmGenericDataChecker, "rightclickrows.shp", "rightclickgroup.shp"))
            ' A name over 8 characters, with the .DBF of an earlier export to it still there.
            File.WriteAllBytes(Path.ChangeExtension(strShape, ".DBF"), New Byte(31) {})
            Using objWatcher As New DialogWatcher("Yes")
                frm.CurrentWorkingOnDatabasePath = strDB
                frm.InputDataTableName = "tWell"
                frm.FieldAsPrimaryKey = "SiteID"
                frm.Show()
                Dim grd As DataGridView = CType(Ctl(frm, "DataGridView1"), DataGridView)
                grd.ClearSelection()
                For Each i As Integer In {0, 1, 3}
                    grd.Rows(i).Cells("SiteID").Selected = True
                Next
                ' The user right-clicks the selected MW-3 cell (through the grid's own mouse-down) and
                ' picks the menu item once the window has handled its messages.
                Dim rct As Drawing.Rectangle = grd.GetCellDisplayRectangle(grd.Columns("SiteID").Index, 3, False)
                CallForm(grd, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, rct.X + 2, rct.Y + 2, 0))
                Application.DoEvents()
                objWatcher.Drive("frmSimpleLogicFieldsSelectorWithRestriction") = AllFieldsOK
                objWatcher.Files.Enqueue(strShape)
                CType(Ctl(frm, "cmnuExportSelectedRowsToShapefile"), ToolStripMenuItem).PerformClick()
                Assert.True(objWatcher.Drive.Count = 0 AndAlso objWatcher.Files.Count = 0, String.Join(" / ", objWatcher.Messages))
                frm.Close()
            End Using
            ' The dBase table holds the three rows (record count at byte 4); the extent spans the points.
            Assert.Equal(3, BitConverter.ToInt32(File.ReadAllBytes(Path.ChangeExtension(strShape, ".DBF")), 4))
            Dim aShp() As Byte = File.ReadAllBytes(strShape)
            Assert.Equal(New Double() {100, 200, 900, 900}, Enumerable.Range(0, 4).Select(Function(i) BitConverter.ToDouble(aShp, 36 + 8 * i)).ToArray())
            Assert.Equal({"MW-1 100/200", "MW-15 null", "MW-3 900/900"}, ShapefileRecords(strShape))
        Next
    End Sub
#End Region

#Region "New groups, regulations and valid-value lists"
    ''' <summary>A parameter group made with "Create New Group" is filled in the group editor from
    ''' the dataset's "_All" group; its properties are saved and it goes to Access.</summary>
    <Fact>
    Public Sub NewParameterGroupIsFilledInTheEditor()
        NewDataset({"MW-1", "Lead", "4"})
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        Dim strGroup As String = Path.Combine(objProject.DirectoryOfMetaParameter, "Metals.xml")
        Dim strLibrary As String = Path.Combine(objProject.DirectoryOfProjectRoot, "Lib.mdb")
        Using frm As New frmPanelParameter, objWatcher As New DialogWatcher("Yes")
            CallModule("modGroup", "ExamDatasetAndLoadupData", True, False, True, True, New clsResultStatistics, New Form)
            Click(frm, "frmPanelParameter_Load")
            objWatcher.Files.Enqueue(strGroup)
            Click(frm, "cmnuCreateNewGroup_Click")
            objWatcher.Drive("frmGroupEditorParameter") =
                Sub(f)
                    Dim cbo As ComboBox = CType(Ctl(f, "cboOtherSourceGroup"), ComboBox)
                    cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) CStr(o.GroupListName).StartsWith("_All"))
                    Dim lst As ListBox = CType(Ctl(f, "lstSource"), ListBox)
                    lst.SelectedIndex = lst.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString().Contains("Lead"))
                    Press(f, "btnAdd")
                    Press(f, "btnSaveGroupWorkingOn")
                    f.Close()
                End Sub
            Click(frm, "cmnuEdit_Click")
            objWatcher.Drive("frmEditGroupProperties") =
                Sub(f)
                    CType(Ctl(f, "txtGroupDescription"), TextBox).Text = "Heavy metals"
                    Press(f, "btnSave")
                    Press(f, "btnClose")
                End Sub
            Click(frm, "cmnuEditGroupProperties_Click")
            objWatcher.Files.Enqueue(strLibrary)
            Click(frm, "cmnuExportToAccess_Click")
            Assert.True(objWatcher.Drive.Count = 0 AndAlso objWatcher.Messages.Count = 2, String.Join(" / ", objWatcher.Messages))
        End Using
        Dim aRead() As Object = {strGroup, New ArrayList}
        Assert.True(CBool(CallModule("modGroup", "ReadParameterGroupAndPopulateArrayList", aRead)))
        Assert.Equal("Lead", CType(aRead(1), ArrayList)(0).ParameterName)
        Assert.Contains("Heavy metals", File.ReadAllText(strGroup))
        Assert.Equal(1L, CLng(Scalar(strLibrary, "SELECT Count(*) FROM tblParameter WHERE ParameterName = 'Lead'")))
    End Sub
    ''' <summary>In the group editor a source item merged with an entry above the selected row goes in
    ''' at that row.</summary>
    <Fact>
    Public Sub MergedParameterGoesInAtTheSelectedRow()
        NewDataset({"MW-1", "Lead", "4"}, {"MW-1", "Zinc", "5"})
        Dim strGroup As String = Path.Combine(CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject).DirectoryOfMetaParameter, "Metals.xml")
        Using frm As New frmPanelParameter, objWatcher As New DialogWatcher("Yes")
            CallModule("modGroup", "ExamDatasetAndLoadupData", True, False, True, True, New clsResultStatistics, New Form)
            Click(frm, "frmPanelParameter_Load")
            objWatcher.Files.Enqueue(strGroup)
            Click(frm, "cmnuCreateNewGroup_Click")
            objWatcher.Drive("frmGroupEditorParameter") =
                Sub(f)
                    Dim cbo As ComboBox = CType(Ctl(f, "cboOtherSourceGroup"), ComboBox)
                    cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) CStr(o.GroupListName).StartsWith("_All"))
                    Dim lst As ListBox = CType(Ctl(f, "lstSource"), ListBox), lstOn As ListBox = CType(Ctl(f, "lstWorkingOn"), ListBox)
                    For Each strName As String In {"Zinc", "Lead", "Lead"}
                        lstOn.ClearSelected()
                        If lstOn.Items.Count = 2 Then lstOn.SelectedIndex = lstOn.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString().Contains("Zinc"))
                        lst.ClearSelected()
                        lst.SelectedIndex = lst.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString().Contains(strName))
                        Press(f, "btnAdd")
                    Next
                    Press(f, "btnSaveGroupWorkingOn")
                    f.Close()
                End Sub
            Click(frm, "cmnuEdit_Click")
        End Using
        Dim aRead() As Object = {strGroup, New ArrayList}
        Assert.True(CBool(CallModule("modGroup", "ReadParameterGroupAndPopulateArrayList", aRead)))
        Assert.Equal(New String() {"Lead", "Zinc"}, CType(aRead(1), ArrayList).Cast(Of Object).Select(Function(p) CStr(p.ParameterName)).ToArray())
    End Sub
    ''' <summary>A location group made with "New" is filled in the group editor from the dataset's
    ''' "_All" group; its shapefile spans the wells.</summary>
    <Fact>
    Public Sub NewLocationGroupIsFilledAndExportedAsShapefile()
        Dim strDB As String = NewDataset({"MW-1", "Lead", "4"}, {"MW-2", "Lead", "5"})
        For Each aRow() As Object In {New Object() {"MW-1", 100.0, 200.0}, New Object() {"MW-2", 150.0, 180.0}}
            Exec(strDB, "INSERT INTO tSampleLocation (SiteID, EastCoordinate, NorthCoordinate) VALUES (@p0, @p1, @p2)", aRow)
        Next
        Dim objProject As clsEpiphinyProject = CType(GetGlobal("modSystem", "MyProject"), clsEpiphinyProject)
        Dim strGroup As String = Path.Combine(objProject.DirectoryOfMetaLocation, "NorthWells.xml")
        Dim strShape As String = Path.Combine(objProject.DirectoryOfProjectRoot, "north.shp")
        Using frm As New frmPanelLocation, objWatcher As New DialogWatcher("Yes")
            CallModule("modGroup", "ExamDatasetAndLoadupData", True, False, True, True, New clsResultStatistics, New Form)
            Click(frm, "frmPanelLocation_Load")
            objWatcher.Files.Enqueue(strGroup)
            Click(frm, "cmnuLocationNew_Click")
            objWatcher.Drive("frmGroupEditorLocation") =
                Sub(f)
                    Dim cbo As ComboBox = CType(Ctl(f, "cboOtherSourceGroup"), ComboBox)
                    cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) CStr(o.GroupListName).StartsWith("_All"))
                    Press(f, "btnSelectAll")
                    Press(f, "btnAdd")
                    Press(f, "btnSaveGroupWorkingOn")
                    f.Close()
                End Sub
            Click(frm, "cmnuEdit_Click")
            objWatcher.Files.Enqueue(strShape)
            Click(frm, "cmnuExportToArcShape_Click")
            Assert.True(objWatcher.Drive.Count = 0, String.Join(" / ", objWatcher.Messages))
            Assert.DoesNotContain(objWatcher.Messages, Function(s) s.Contains("Invalid"))
        End Using
        Dim aShp() As Byte = File.ReadAllBytes(strShape)
        Assert.Equal(New Double() {100, 180, 150, 200}, Enumerable.Range(0, 4).Select(Function(i) BitConverter.ToDouble(aShp, 36 + 8 * i)).ToArray())
    End Sub
    ''' <summary>The limits panel loads a regulation file and makes a new one; their items are
    ''' edited in the editor's grid and saved, the query window offers both, and Delete removes
    ''' one.</summary>
    <Fact>
    Public Sub RegulationsAreLoadedEditedOfferedAndDeleted()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strLoaded As String = Path.Combine(objProject.DirectoryOfProjectRoot, "Drinking.xml")
        Dim aItems As New ArrayList
        For Each strName As String In {"Benzene", "Toluene", "Xylene", "Lead"}
            aItems.Add(New EltaTix.clsLimitsItem("Drinking", strName, "", 5.0, "Water", "ug/L", "", "", ""))
        Next
        Assert.True(CBool(CallModule("modGroup", "SaveLimitsGroupSingle", aItems, True, strLoaded)))
        Dim strNew As String = Path.Combine(objProject.DirectoryOfMetaLimits, "Soil.xml")
        Dim actEdit As Action(Of Form) =
            Sub(f)
                Dim grd As DataGrid = CType(Ctl(f, "grdLimitsItem"), DataGrid)
                Dim tbl As DataTable = CType(grd.DataSource, DataSet).Tables(grd.DataMember)
                If tbl.Rows.Count = 0 Then
                    tbl.Rows.Add(tbl.NewRow())
                    tbl.Rows(0)("RegulationName") = "Soil"
                    tbl.Rows(0)("ParameterName") = "Lead"
                Else
                    Assert.Equal(4, tbl.Rows.Count)
                End If
                tbl.Rows(0)("LimitsValue") = "7"
                CallForm(f, "grdLimitsItem_KeyPress", grd, New KeyPressEventArgs("7"c))
                f.Close()
            End Sub
        Using frm As New frmPanelLimits, objWatcher As New DialogWatcher("Yes")
            Click(frm, "frmPanelLimits_Load")
            Dim tre As TreeView = CType(Ctl(frm, "treShowAll"), TreeView)
            objWatcher.Files.Enqueue(strLoaded)
            Click(frm, "cmnuLoadXML_Click")
            Assert.Equal(4, tre.Nodes(0).Nodes(0).Nodes.Count)
            tre.SelectedNode = tre.Nodes(0).Nodes(0).Nodes(0)
            objWatcher.Drive("frmEditLimits") = actEdit
            Click(frm, "cmnuEditAllItemsInOneGroup_Click")
            Assert.Equal("7", tre.Nodes(0).Nodes(0).Nodes(0).Tag)

            objWatcher.Files.Enqueue(strNew)
            objWatcher.Drive("frmEditLimits") = actEdit
            Click(frm, "cmnuCreateAsNew_Click")
            Assert.Equal("7", tre.Nodes(0).Nodes(1).Nodes(0).Tag)
            ' Two "update permanently?" questions and the new file's "Empty Limits File" before its edit.
            Assert.True(objWatcher.Drive.Count = 0 AndAlso objWatcher.Messages.Count = 3, String.Join(" / ", objWatcher.Messages))

            Using frmQuery As New frmQueryMainNew2
                frmQuery.LoadLimits()
                Assert.Equal(2, CType(Ctl(frmQuery, "cboLimitsName"), ComboBox).Items.Count)
            End Using

            tre.SelectedNode = tre.Nodes(0).Nodes(0)
            objWatcher.Drive("frmConfirmDelete") = Sub(f) Press(f, "btnOK")
            Click(frm, "cmnuDelete_Click")
            Assert.Equal(New String() {"New Regulation"}, tre.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            Assert.True(objWatcher.Messages.Count = 3, String.Join(" / ", objWatcher.Messages))
        End Using
    End Sub
    ''' <summary>Load from GEMS shows the regulations of the database's tLimits in the limits tree
    ''' at once, each with its items.</summary>
    <Fact>
    Public Sub RegulationsLoadedFromGemsShowInTheTree()
        Dim strGems As String = NewDataset()
        Exec(strGems, "INSERT INTO tLimits (Regulation, Parameter, Medium, ""Limit"", Units) VALUES ('MCL', 'Benzene', 'Water', 5, 'ug/L'), ('MCL', 'Lead', 'Water', 15, 'ug/L'), ('StateGW', 'Benzene', 'Water', 1, 'ug/L')")
        Using frm As New frmPanelLimits, objWatcher As New DialogWatcher
            Click(frm, "frmPanelLimits_Load")
            objWatcher.Files.Enqueue(strGems)
            objWatcher.Drive("frmModule_OldGEMS_Step1") = Sub(f) Press(f, "btnNext")
            Click(frm, "cmnuLoadFromGEMS_Click")
            Dim aNodes = CType(Ctl(frm, "treShowAll"), TreeView).Nodes(0).Nodes.Cast(Of TreeNode).OrderBy(Function(n) n.Text)
            Assert.Equal(New String() {"MCL", "StateGW"}, aNodes.Select(Function(n) n.Text).ToArray())
            Assert.Equal(New Integer() {2, 1}, aNodes.Select(Function(n) n.Nodes.Count).ToArray())
        End Using
    End Sub
    ''' <summary>A valid-value list made with "Create New" from the shipped template is listed
    ''' empty and refreshed without a message.</summary>
    <Fact>
    Public Sub NewValidValueListIsRefreshedWithoutMessages()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strList As String = Path.Combine(objProject.DirectoryOfMetaUI, "SiteCodes.xml")
        Using frm As New frmPanelValidValueList, objWatcher As New DialogWatcher
            Click(frm, "frmPanelValidValueList_Load")
            objWatcher.Files.Enqueue(strList)
            Click(frm, "cmnuValidValueListNew_Click")
            Click(frm, "cmnuRefreshAll_Click")
            Assert.True(objWatcher.Files.Count = 0 AndAlso objWatcher.Messages.Count = 0, String.Join(" / ", objWatcher.Messages))
            Assert.Equal("SiteCodes", CType(Ctl(frm, "treShowAll"), TreeView).Nodes(0).LastNode.Text)
            Assert.Empty(CType(Ctl(frm, "treShowAll"), TreeView).Nodes(0).LastNode.Nodes)
        End Using
    End Sub
    ''' <summary>A project opened from a new folder has its regulation list rewritten there, and
    ''' the limits panel still reads it.</summary>
    <Fact>
    Public Sub RegulationListStaysReadableWhenTheProjectIsMoved()
        Dim objProject As clsEpiphinyProject = NewProject()
        Assert.True(CBool(CallModule("modGroup", "MakeCopyFromLatestTemplate_Project", objProject.ProjectTemplatePath)))
        Assert.True(objProject.SaveEpiphinyProjectTemplate())
        ' The group lists the new-project wizard copies from the shipped templates.
        Assert.True(CBool(CallModule("modGroup", "MakeCopyFromLatestTemplate_ParameterGroupMeta", objProject.MetaParameterTemplate)))
        Assert.True(CBool(CallModule("modGroup", "MakeCopyFromLatestTemplate_LocationGroupMeta", objProject.MetaLocationTemplate)))
        Assert.True(CBool(CallModule("modGroup", "MakeCopyFromTemplate_LimitsMeta", objProject.MetaLimitsTemplate)))
        Dim strMoved As String = objProject.DirectoryOfProjectCurrent & "-moved"
        Directory.Move(objProject.DirectoryOfProjectCurrent, strMoved)
        Dim objOpened As New clsEpiphinyProject
        Dim strEpi As String = Path.Combine(strMoved, Path.GetFileName(objProject.ProjectTemplatePath))
        Using objWatcher As New DialogWatcher("Yes"), frm As New frmPanelLimits
            ' The user agrees to update the project to its new folder.
            Assert.True(objOpened.ReadFromEpiFile(strEpi, 0))
            SetGlobal("modSystem", "MyProject", objOpened)
            Click(frm, "frmPanelLimits_Load")
            Assert.True(objWatcher.Messages.Count = 1, String.Join(" / ", objWatcher.Messages))
        End Using
        objOpened.RemoveEpiFromLockList(strEpi)
    End Sub

    ''' <summary>Three columns pasted into the advanced valid-value list window without a final
    ''' line break keep their last row.</summary>
    <Fact>
    Public Sub AdvancedValidValueListPasteKeepsTheLastRow()
        Using frm As New frmClipBoard_VVL_Advanced
            CallForm(frm, "PasteAllThree", New Object() {New String() {"mg/L" & vbTab & "Y" & vbTab & "milligram", vbLf & "ug/L" & vbTab & "N" & vbTab & "microgram"}})
            Assert.Equal(New Object() {"mg/L", "ug/L"}, CType(Ctl(frm, "lstPossibleItem"), ListBox).Items.Cast(Of Object).ToArray())
            Assert.Equal(New Object() {"milligram", "microgram"}, CType(Ctl(frm, "lstPossibleItemDescription"), ListBox).Items.Cast(Of Object).ToArray())
        End Using
    End Sub

    ''' <summary>A parameter group made from the listed query result keeps each name whole and
    ''' reports success.</summary>
    <Fact>
    Public Sub ParameterQueryResultBecomesAGroupWithWholeNames()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strGroup As String = Path.Combine(objProject.DirectoryOfMetaParameter, "Aromatics.xml")
        Using frm As New frmDataMakeGroupParameterProperties, objWatcher As New DialogWatcher
            CType(Ctl(frm, "lstResult"), ListBox).Items.AddRange(New Object() {"Benzene", "Toluene"})
            Assert.True(CBool(CallForm(frm, "MakeNewParameterGroupFromQueryResult", "Aromatics", strGroup)), String.Join(" / ", objWatcher.Messages))
        End Using
        Dim aArgs() As Object = {strGroup, New ArrayList}
        Assert.True(CBool(CallModule("modGroup", "ReadParameterGroupAndPopulateArrayList", aArgs)))
        Assert.Equal(New String() {"Benzene", "Toluene"}, CType(aArgs(1), ArrayList).Cast(Of EltaTix.clsParameter).Select(Function(o) o.ParameterName).ToArray())
        Assert.Contains(strGroup, File.ReadAllText(objProject.MetaParameterTemplate))
    End Sub

    ''' <summary>The valid-value list editor shows a field's stored values; after a save the field
    ''' shown again lists each value once, and the file holds each once.</summary>
    <Fact>
    Public Sub ValidValueListEditorSavesEachValueOnce()
        Dim objProject As clsEpiphinyProject = NewProject()
        Dim strList As String = Path.Combine(objProject.DirectoryOfMetaUI, "Units.xml")
        NewValidValueList(strList, "Units", "mg/L", "ug/L")
        Dim objOps As New EltaTix.clsGeneralTemplateFileOperation
        Using frm As New frmDataTableFiledValidValueEditor, objWatcher As New DialogWatcher
            frm.InitilialSelection = New EltaTix.clsVVLTemplateFile(strList)
            frm.InitilialSelection.SelectedTableName = "tData"
            frm.InitilialSelection.SelectedFieldName = "Units"
            Click(frm, "frmDataTableFiledValidValueEditor_Load")
            Assert.Equal(2, CType(Ctl(frm, "dtbValidValueList"), DataTable).Rows.Count)
            Assert.True(CBool(CallForm(frm, "WriteBackVVLAsXML", strList)), String.Join(" / ", objWatcher.Messages))
            CallForm(frm, "PopulateFieldValueDataGrid")
            Assert.Equal(2, CType(Ctl(frm, "dtbValidValueList"), DataTable).Rows.Count)
        End Using
        Dim aRead As New ArrayList
        Assert.True(objOps.OpenGeneralValidValueListCollection(strList, aRead))
        Assert.Equal(2, aRead.Count)
    End Sub

#End Region


End Class

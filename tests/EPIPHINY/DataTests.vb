Imports System.Data.OleDb
Imports EPIPHINY
Imports Xunit

''' <summary>
''' Area (b) of EPIPHINY: datasets, groups, valid values, the GEMS templates and the job list,
''' through the program's own code on datasets made for each test from the shipped templates.
''' </summary>
Public Class DataTests

    ''' <summary>A program folder of its own holding the shipped Templates, set as g_strApplPath.</summary>
    Private Shared Function NewApplFolder() As String
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "epi-b-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        My.Computer.FileSystem.CopyDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"), IO.Path.Combine(strFolder, "Templates"))
        modSystem.g_strApplPath = strFolder
        InitializeReservedFields_tData()
        Return strFolder
    End Function

    ''' <summary>An empty Access dataset (the OleDb stand-in opens it as a SQLite file).</summary>
    Private Shared Function NewEmptyDataset(ByVal strFolder As String) As String
        Dim strPath As String = IO.Path.Combine(strFolder, "Site.mdb")
        IO.File.WriteAllBytes(strPath, New Byte() {})
        Return strPath
    End Function

    Private Shared Function Scalar(ByVal strDBPath As String, ByVal strSQL As String) As Object
        modSystem.g_objConnString.ConnectionFilePath = strDBPath
        Using cnn As New OleDbConnection(modSystem.g_objConnString.ConnectionString)
            cnn.Open()
            Using cmd As New OleDbCommand(strSQL, cnn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub SharedEnumsIndexTheReservedFieldsTheCodeMeans()
        InitializeReservedFields_tData()
        InitializeReservedFields_tLocation()
        Assert.Equal("SampleDate", astrReservedField_tData(tData.TIME))
        Assert.Equal("SampleLocation", astrReservedField_tData(tData.eiSITE_ID))
        Assert.Equal("Parameter", astrReservedField_tData(TDATA_fields.SubstanceName))
        Assert.Equal("CAS", astrReservedField_tData(TDATA_fields.CAS))
        Assert.Equal("Qualifier", astrReservedField_tData(tData.eiQUALIFIER))
        Assert.Equal("Modifier", astrReservedField_tData(tData.eiMODIFIER))
        Assert.Equal("Units", astrReservedField_tData(DATA_ENUM.DATA_UNIT))
        Assert.Equal("SiteID", astrReservedField_tblLocation(EnumLocationField.SiteName))
        Assert.Equal("NorthCoordinate", astrReservedField_tblLocation(eumTableLocationSchemaDef.North))
    End Sub

    <Fact>
    Public Sub NormalisingAnAccessDatasetCopiesTheTablesFromDemoMdb()
        Dim strFolder As String = NewApplFolder()
        Dim strDB As String = NewEmptyDataset(strFolder)
        Assert.True(CheckEpiphinyTableFormat_Access(strDB))
        Assert.True(TableExistsInAccess(strDB, "tData"))
        Assert.True(TableExistsInAccess(strDB, gTLOCATION_Dynamic))
        Assert.True(TableExistsInAccess(strDB, gTPARAMETER_Dynamic))
        Assert.Equal(0, CInt(Scalar(strDB, "SELECT Count(*) FROM [tData] WHERE [QAFlag] IS NULL")))
    End Sub

    <Fact>
    Public Sub JobListRenamesAParameterInTheDatasetAndDeletesALocation()
        Dim strFolder As String = NewApplFolder()
        Dim strDB As String = NewEmptyDataset(strFolder)
        Assert.True(CheckEpiphinyTableFormat_Access(strDB))
        Assert.True(RunQueryInAccess("INSERT INTO [tData] ([SampleLocation], [Parameter]) VALUES ('MW-1', 'Benzene')", strDB))
        Assert.True(RunQueryInAccess("INSERT INTO [tData] ([SampleLocation], [Parameter]) VALUES ('MW-2', 'Benzene')", strDB))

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
        Assert.Equal(1, CInt(Scalar(strDB, "SELECT Count(*) FROM [tData] WHERE [Parameter] = 'Benzol'")))
        Assert.Equal(0, CInt(Scalar(strDB, "SELECT Count(*) FROM [tData] WHERE [SampleLocation] = 'MW-2'")))
        ' A job on a dataset that is not there fails and says so.
        objDelete.NeededFilePath = IO.Path.Combine(strFolder, "missing.mdb")
        Assert.False(frm.RunJob(objDelete, strMsg))
        Assert.Contains("not found", strMsg)
    End Sub

    <Fact>
    Public Sub AllGroupPathOfAnAccessDatasetSitsBesideIt()
        Dim strFolder As String = NewApplFolder()
        Dim strDB As String = NewEmptyDataset(strFolder)
        Dim strPath As String = "", strName As String = ""
        Assert.True(GetDefaultAllGroupPath(strDB, DatabaseType.Access, True, strPath, strName))
        Assert.Equal("_AllParameter_Site", strName)
        Assert.EndsWith("Site_AllParameter.xml", strPath)
        Assert.True(GetDefaultAllGroupPath(strDB, DatabaseType.Access, False, strPath, strName))
        Assert.Equal("_AllLocation_Site", strName)
    End Sub

    <Fact>
    Public Sub GemsGeologyTemplatesAreValidValueLists()
        Dim strFolder As String = NewApplFolder()
        Dim aList As New ArrayList
        Assert.True(OpenValidValueListTemplate(strFolder & "\Templates\Geology\Geology_Major.xml", aList))
        Assert.True(aList.Count > 0)
        Assert.Equal("Major", CType(aList(0), EltaTix.clsValidValueList).FieldName)
    End Sub

    <Fact>
    Public Sub MannWhitneyLookupTableLoads()
        NewApplFolder()
        Dim dtb As New DataTable
        Assert.True(Read_StatisticsMWU(dtb))
        Dim rows() As DataRow = dtb.Select("N1 = '8' AND N2 = '8' AND Alpha = '0.05'")
        Assert.Equal("13", rows(0)("UCritical").ToString)
    End Sub

End Class

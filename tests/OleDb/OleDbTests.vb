Imports System.Data
Imports System.Data.OleDb
Imports Xunit

''' <summary>The data layer through the OleDb stand-in (stubs/OleDb), reached through EltaTix's
''' connection classes: clsConnectionOleDB gives the "Access file" and workbook connection strings and
''' the date spelling, clsConnectionSQL and clsTemplateActions.TestSqlConnection the server ones. The
''' SQL is of the shapes the parts send (shared/notes/6-EPIPHINY-data-groups-checker.md).</summary>
Public Class OleDbTests

    ''' <summary>
    ''' Each call makes a fresh folder under the temp path, named by a GUID in N form (32 hex
    ''' digits), so no two tests share database files.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "oledb_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>A new, empty "Access file" and the connection string EltaTix makes for it.</summary>
    Private Shared Function NewAccessFile(ByVal strFolder As String, ByVal strName As String) As String
        Dim strPath As String = IO.Path.Combine(strFolder, strName)
        ' A zero-byte file is enough: NewDataset creates its tables on it, while a path with no
        ' file at all fails to open, as the last test shows.
        IO.File.WriteAllBytes(strPath, New Byte() {})
        Dim objConn As New EltaTix.clsConnectionOleDB
        ' The path is set before ConnectionString is read, since the returned string must name
        ' this file.
        objConn.ConnectionFilePath = strPath
        Return objConn.ConnectionString
    End Function

    ''' <summary>
    ''' Returns the affected-row count, which the tests assert on, also for SELECT INTO and DELETE.
    ''' </summary>
    Private Shared Function Run(ByVal cn As OleDbConnection, ByVal strSQL As String) As Integer
        Using cmd As New OleDbCommand(strSQL, cn)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' The adapter is disposed but the connection stays open, as the caller owns it; Fill leaves an
    ''' already open connection open.
    ''' </summary>
    Private Shared Function Query(ByVal cn As OleDbConnection, ByVal strSQL As String) As DataTable
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter(strSQL, cn)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>An open connection to a new dataset with a small tData.</summary>
    Private Shared Function NewDataset(ByVal strFolder As String) As OleDbConnection
        ' The caller owns the returned open connection and disposes it, usually through Using.
        Dim cn As New OleDbConnection(NewAccessFile(strFolder, "Dataset.mdb"))
        cn.Open()
        ' ID is an autonumber, so the three inserts below get IDs 1, 2 and 3 in order; later tests
        ' select and sort by those IDs. QAFlag and systemFlag stay Null.
        Run(cn, "CREATE TABLE tData (ID COUNTER PRIMARY KEY, SiteID TEXT(50), SampleDate DATETIME, Parameter TEXT(75), NumericResult DOUBLE, TextResult TEXT(75), CAS TEXT(20), QAFlag TEXT(10), systemFlag TEXT(10))")
        Dim objConn As New EltaTix.clsConnectionOleDB
        ' Two MW-1 rows (Benzene, Toluene) and one lower-case mw-2 Benzene row; the lower case
        ' lets tests show case-blind comparison. Rows 1 and 3 share a day, and row 2 has a later
        ' day with a time.
        For Each astrRow As String() In {New String() {"MW-1", "2020-01-05", "Benzene", "1.5", "71-43-2"}, New String() {"MW-1", "2020-02-05 10:30", "Toluene", "2", "108-88-3"}, New String() {"mw-2", "2020-01-05", "Benzene", "3", "71-43-2"}}
            Dim strDate As String = ""
            ' The third argument receives the date written as SQL text the way the application
            ' spells it, so the inserts use the same date form the application sends.
            objConn.OracleDateTimeValueHandler(0, CDate(astrRow(1)), strDate)
            ' The numeric string fills both NumericResult and TextResult, so TextResult holds
            ' '1.5', '2' and '3' for the later text-to-number checks.
            Run(cn, "INSERT INTO tData (SiteID, SampleDate, Parameter, NumericResult, TextResult, CAS) VALUES ('" & astrRow(0) & "', " & strDate & ", '" & astrRow(2) & "', " & astrRow(3) & ", '" & astrRow(3) & "', '" & astrRow(4) & "')")
        Next
        Return cn
    End Function

    <Fact>
    Public Sub SqlServerProfileTestOpensItsStandInDatabase()
        Dim strServers As String = NewFolder()
        ' The variable is process-wide and stays set for later tests in the run. The folder and
        ' file below mirror the profile's server and database names in lower case.
        Environment.SetEnvironmentVariable("OLEDB_STANDIN_DIR", strServers)
        IO.Directory.CreateDirectory(IO.Path.Combine(strServers, "sqlserver", "labserver_sqlexpress"))
        IO.File.WriteAllBytes(IO.Path.Combine(strServers, "sqlserver", "labserver_sqlexpress", "results.sqlite"), New Byte() {})
        Dim objProfile As New EltaTix.clsConnectionSQL
        objProfile.ConnectionTypeIndex = 1
        objProfile.ServerName = "LABSERVER\SQLEXPRESS"
        objProfile.DatabaseName = "Results"
        Using cn As New OleDbConnection(objProfile.ConnectionString)
            cn.Open()
            ' A table is created so the database is not empty when the profile is tested, after
            ' the Using has closed this connection.
            Run(cn, "CREATE TABLE tResult (ID INTEGER PRIMARY KEY, Name VARCHAR(50))")
        End Using
        Assert.True(New EltaTix.clsTemplateActions().TestSqlConnection(objProfile, False))
    End Sub

    <Fact>
    Public Sub MySqlProfileTestReachesMariaDB()
        ' stubs/OleDb/start-mariadb.sh starts it (.ci/run does).
        Dim objProfile As New EltaTix.clsConnectionSQL
        objProfile.ConnectionTypeIndex = 2
        objProfile.ServerName = "127.0.0.1"
        ' Each setting falls back to its default when the variable is unset; CInt throws if
        ' MARIADB_PORT is not a number.
        objProfile.PortNumber = CInt(If(Environment.GetEnvironmentVariable("MARIADB_PORT"), "3306"))
        objProfile.DatabaseName = If(Environment.GetEnvironmentVariable("MARIADB_TEST_DB"), "epitest")
        objProfile.UserName = If(Environment.GetEnvironmentVariable("MARIADB_TEST_USER"), "epitest")
        objProfile.Password = If(Environment.GetEnvironmentVariable("MARIADB_TEST_PASSWORD"), "epitest")
        objProfile.WindowsAuthentication = False
        Using cn As New OleDbConnection(objProfile.ConnectionString)
            cn.Open()
            ' The table may survive from an earlier run, so it is created only if absent and then
            ' emptied, which keeps the insert of ID 1 free of a key clash.
            Run(cn, "CREATE TABLE IF NOT EXISTS tResult (ID INT PRIMARY KEY, Name VARCHAR(50))")
            Run(cn, "DELETE FROM tResult")
            ' OleDb binds ? markers by position, not by the @ names, so the parameters must be
            ' added in the column order of the VALUES list.
            Using cmd As New OleDbCommand("INSERT INTO tResult (ID, Name) VALUES (?, ?)", cn)
                cmd.Parameters.AddWithValue("@ID", 1)
                cmd.Parameters.AddWithValue("@Name", "Benzene")
                Assert.Equal(1, cmd.ExecuteNonQuery())
            End Using
            ' Backticks quote names in the server's own dialect.
            Assert.Equal("Benzene", Query(cn, "SELECT `Name` FROM `tResult`").Rows(0)(0))
        End Using
        Assert.True(New EltaTix.clsTemplateActions().TestSqlConnection(objProfile, False))
    End Sub

    <Fact>
    Public Sub AccessFileIsReadWrittenUpdatedAndListed()
        Using cn As OleDbConnection = NewDataset(NewFolder())
            ' a grid's adapter with the command builder
            Dim da As New OleDbDataAdapter("SELECT * FROM [tData] WHERE [SiteID] = ?", cn)
            ' The value fills the single ? marker, which selects the two MW-1 rows, IDs 1 and 2.
            da.SelectCommand.Parameters.AddWithValue("@Site", "MW-1")
            ' Building the builder on da is what supplies the insert, update and delete commands
            ' that Update needs; without it Update throws on the changed rows.
            Dim cb As New OleDbCommandBuilder(da)
            Dim dt As New DataTable
            da.Fill(dt)
            Assert.Equal(2, dt.Rows.Count)
            ' SampleDate comes back typed as Date, not as the text the inserts used.
            Assert.IsType(Of Date)(dt.Rows(0)("SampleDate"))
            dt.Rows(0)("QAFlag") = "Q"
            dt.Rows(1).Delete()
            Dim r As DataRow = dt.NewRow()
            r("SiteID") = "MW-9" : r("SampleDate") = #6/7/2022# : r("NumericResult") = 9.5
            dt.Rows.Add(r)
            ' Three changes are made: ID 1 is modified, ID 2 is deleted and one row is added (it
            ' gets ID 4), so Update reports 3 and the table now holds IDs 1, 3 and 4.
            Assert.Equal(3, da.Update(dt))
            ' an update command with named markers, bound by position
            Dim da2 As New OleDbDataAdapter("SELECT * FROM tData", cn)
            Dim dt2 As New DataTable
            da2.Fill(dt2)
            ' The @ names are only markers here; binding follows the order of Add, which must
            ' match their order in the SQL: QAFlag first, then ID.
            da2.UpdateCommand = New OleDbCommand("Update [tData] SET [QAFlag] = @QAFlag WHERE ID = @ID", cn)
            da2.UpdateCommand.Parameters.Add("@QAFlag", OleDbType.VarChar, 75, "QAFlag")
            ' The source column maps each row's ID into the WHERE marker.
            da2.UpdateCommand.Parameters.Add("@ID", OleDbType.UnsignedInt, 0, "ID")
            For Each row As DataRow In dt2.Rows
                ' Every row is changed to R plus its ID, so all three rows (1, 3, 4) are updated
                ' and Update returns 3.
                row("QAFlag") = "R" & row("ID").ToString()
            Next
            Assert.Equal(3, da2.Update(dt2))
            Assert.Equal({"R1", "R3", "R4"}, Query(cn, "SELECT [QAFlag] FROM tData ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(x) x(0).ToString()).ToArray())
            ' The #...# literal equals the date given to the added row, so only MW-9 matches.
            Assert.Equal("MW-9", Query(cn, "SELECT [SiteID] FROM tData WHERE [SampleDate] = #6/7/2022#").Rows(0)(0))
            ' the lists the parts read
            Run(cn, "CREATE VIEW qMW1 AS SELECT * FROM tData WHERE SiteID = 'MW-1'")
            ' The restrictions are catalog, schema, table name and table type; the TABLE type
            ' leaves out the view qMW1, so only tData is listed.
            Dim dtTables As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            Assert.Equal({"tData"}, dtTables.Rows.Cast(Of DataRow).Select(Function(x) x("TABLE_NAME").ToString()).ToArray())
            ' The name restriction TDATA still finds tData: names match without regard to case.
            Assert.Equal(1, cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, "TDATA"}).Rows.Count)
            Assert.Equal("qMW1", cn.GetOleDbSchemaTable(OleDbSchemaGuid.Views, New Object() {Nothing, Nothing, Nothing}).Rows(0)("TABLE_NAME"))
            Dim dtCols As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "tData", Nothing})
            Dim rowSite As DataRow = dtCols.Select("COLUMN_NAME = 'SiteID'")(0)
            ' SiteID was declared TEXT(50), which gives the length 50; its ordinal is 2 because
            ' positions start at 1 and ID comes first.
            Assert.Equal(130, CInt(rowSite("DATA_TYPE")))
            Assert.Equal(50L, CLng(rowSite("CHARACTER_MAXIMUM_LENGTH")))
            Assert.Equal(2L, CLng(rowSite("ORDINAL_POSITION")))
            ' ID is the key declared by COUNTER PRIMARY KEY in NewDataset.
            Assert.Equal("ID", cn.GetOleDbSchemaTable(OleDbSchemaGuid.Primary_Keys, New Object() {Nothing, Nothing, "tData"}).Rows(0)("COLUMN_NAME"))
        End Using
    End Sub

    <Fact>
    Public Sub JetSelectShapesRun()
        Using cn As OleDbConnection = NewDataset(NewFolder())
            ' TOP 1 with a descending order returns one row, the one with ID 3.
            Assert.Equal(1, Query(cn, "SELECT TOP 1 * FROM [tData] ORDER BY [ID] DESC").Rows.Count)
            ' Jet compares text without case
            Assert.Equal(2, Query(cn, "SELECT DISTINCT [SiteID] FROM [tData] WHERE (Not ([SiteID] Is Null)) ORDER BY [SiteID]").Rows.Count)
            ' This uses the * wildcard, not %, with case-blind matching, so mw-2 counts too and
            ' all three rows match. In the DISTINCT query before it, MW-1 twice plus mw-2 give two
            ' sites.
            Assert.Equal(3, Query(cn, "SELECT * FROM [tData] WHERE [SiteID] LIKE 'mw*'").Rows.Count)
            ' Min over the dates is the day shared by rows 1 and 3; the count is 3.
            Dim dt As DataTable = Query(cn, "SELECT Min([SampleDate]) AS MinDate, Max([SampleDate]) AS MaxDate, Count(*) AS N FROM [tData]")
            Assert.Equal(#1/5/2020#, dt.Rows(0)("MinDate"))
            Assert.Equal(3, dt.Rows(0)("N"))
            Assert.Equal(2, Query(cn, "SELECT Count(*) AS N FROM (SELECT DISTINCT [SiteID] FROM [tData])").Rows(0)(0))
            ' The short date format drops row 2's time, so rows 1 and 3 fall in one group and row
            ' 2 in another: 2 groups.
            Assert.Equal(2, Query(cn, "SELECT format([SampleDate],'short date') AS D FROM [tData] GROUP BY format([SampleDate],'short date')").Rows.Count)
            ' Both Benzene rows carry 71-43-2, so First returns it whichever row comes first.
            Assert.Equal("71-43-2", Query(cn, "SELECT First([CAS]) AS FirstOfCAS FROM [tData] WHERE [Parameter] = 'Benzene' GROUP BY [Parameter]").Rows(0)(0))
            Dim strDate As String = ""
            Dim objConn As New EltaTix.clsConnectionOleDB
            ' The cutoff falls after the day of rows 1 and 3 and before row 2's day, so two rows
            ' are earlier.
            objConn.OracleDateTimeValueHandler(0, #2/1/2020#, strDate)
            Assert.Equal(2, Query(cn, "SELECT * FROM [tData] WHERE [SampleDate] < " & strDate).Rows.Count)
            ' Row 3 is mw-2, Benzene, 3, '3'. Mid from position 2 for 3 characters gives enz, Len
            ' gives 7, and InStr finds e at 1-based position 2. Since 3 > 2 the IIf gives big, Nz
            ' turns the Null systemFlag into none, and CDbl('3') * 2 gives 6.
            dt = Query(cn, "SELECT [SiteID] & ' / ' & [Parameter] AS Label, Mid([Parameter],2,3) AS M, Len([Parameter]) AS L, InStr([Parameter],'e') AS I, UCase([SiteID]) AS U, IIf([NumericResult]>2,'big','small') AS S, Nz([systemFlag],'none') AS F, CDbl([TextResult]) * 2 AS D FROM [tData] WHERE [ID] = 3")
            Assert.Equal({"mw-2 / Benzene", "enz", "7", "2", "MW-2", "big", "none", "6"}, dt.Rows(0).ItemArray.Select(Function(x) x.ToString()).ToArray())
            ' A SELECT without FROM evaluates its expressions once.
            Assert.Equal("xy", Query(cn, "SELECT 'x' & 'y' AS XY").Rows(0)(0))
            ' Grouping by SiteID and CAS gives (MW-1, 71-43-2), (MW-1, 108-88-3) and (mw-2,
            ' 71-43-2); every group has a CAS and a count above 0, so 3 rows come back.
            Assert.Equal(3, Query(cn, "SELECT [SiteID], Count([ID]) AS N FROM [tData] GROUP BY [SiteID], [CAS] HAVING (((Count([ID]))>0) And (Not ([CAS]) Is Null))").Rows.Count)
            ' [table.field] is the field (008's SELECT INTO); an unknown name is never taken as text
            Assert.Equal(#1/5/2020#, Query(cn, "SELECT [tData.SampleDate] AS D FROM [tData] ORDER BY [tData.SampleDate]").Rows(0)(0))
            ' Assert.Throws needs exactly OleDbException, not a derived type.
            Assert.Throws(Of OleDbException)(Function() Query(cn, "SELECT [NoSuchField] FROM [tData]"))
        End Using
    End Sub

    ''' <summary>005 frmPopupRecord: the builder's update command taken before the grid's edit is saved.</summary>
    <Fact>
    Public Sub BuilderUpdateCommandTakenFirstSavesAnEdit()
        Using cn As OleDbConnection = NewDataset(NewFolder())
            Dim da As New OleDbDataAdapter("SELECT * FROM tData WHERE SiteID = 'MW-1'", cn)
            Dim dt As New DataTable
            da.Fill(dt)
            ' The builder's update command is fetched and set before the row is edited; the edit
            ' made afterwards still reaches the file.
            da.UpdateCommand = New OleDbCommandBuilder(da).GetUpdateCommand()
            dt.Rows(0)("QAFlag") = "J"
            ' One modified row, ID 1, so 1 is reported.
            Assert.Equal(1, da.Update(dt))
            Assert.Equal("J", Query(cn, "SELECT QAFlag FROM tData WHERE ID = 1").Rows(0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub JetChangeShapesRun()
        Using cn As OleDbConnection = NewDataset(NewFolder())
            ' Only '1.5' contains a dot, so one row changes: InStr gives 2, Mid takes 1 character,
            ' and '1' plus Chr(10) is stored.
            Assert.Equal(1, Run(cn, "UPDATE [tData] SET [TextResult] = Mid([TextResult],1,InStr([TextResult],'.')-1) & Chr(10) WHERE InStr([TextResult],'.')>0"))
            Assert.Equal("1" & vbLf, Query(cn, "SELECT [TextResult] FROM [tData] WHERE ID = 1").Rows(0)(0))
            ' The count is of rows matched, 3, even though systemFlag was already Null in each.
            Assert.Equal(3, Run(cn, "UPDATE [tData] SET systemFlag = NULL"))
            ' SELECT INTO creates tMW1 from the two MW-1 rows and reports 2.
            Assert.Equal(2, Run(cn, "SELECT [tData].* INTO [tMW1] FROM [tData] WHERE [SiteID] = 'MW-1' ORDER BY [ID]"))
            ' The copied column keeps its Date type.
            Assert.IsType(Of Date)(Query(cn, "SELECT * FROM [tMW1]").Rows(0)("SampleDate"))
            ' An INSERT ... SELECT with no FROM adds exactly one row.
            Assert.Equal(1, Run(cn, "INSERT INTO [tMW1] (SiteID, SampleDate) SELECT 'MW-5' AS Expr1, #3/1/2021# AS Expr5"))
            Run(cn, "ALTER TABLE [tMW1] ADD COLUMN [Note] TEXT(255)")
            Run(cn, "UPDATE [tMW1] SET [Note] = 'n'")
            ' Note holds 'n' in every row when its type changes to MEMO.
            Run(cn, "ALTER TABLE [tMW1] ALTER COLUMN [Note] MEMO")
            Run(cn, "ALTER TABLE [tMW1] ADD PRIMARY KEY (ID)")
            ' ADD PRIMARY KEY gives tMW1 one key column, ID.
            Assert.Equal(1, cn.GetOleDbSchemaTable(OleDbSchemaGuid.Primary_Keys, New Object() {Nothing, Nothing, "tMW1"}).Rows.Count)
            ' frmJoinUpdate's append: a list of columns
            Run(cn, "ALTER TABLE [tMW1] DROP COLUMN [Note], systemFlag")
            ' tMW1 had tData's 9 columns plus Note; dropping Note and systemFlag in one statement
            ' leaves 8.
            Assert.Equal(8, Query(cn, "SELECT * FROM [tMW1]").Columns.Count)
            ' The index is named like its column and is dropped with the ON form.
            Run(cn, "CREATE INDEX [SiteID] ON [tMW1] ([SiteID])")
            Run(cn, "DROP INDEX [SiteID] ON [tMW1]")
            ' DELETE * removes only the MW-5 row added above, which leaves the two copied rows.
            Assert.Equal(1, Run(cn, "DELETE * FROM [tMW1] WHERE [SiteID] = 'MW-5'"))
            Assert.Equal(2, Query(cn, "SELECT * FROM [tMW1]").Rows.Count)
            Run(cn, "CREATE VIEW TEMPQUERY1 AS SELECT * FROM tData")
            ' DROP TABLE also removes the view TEMPQUERY1.
            Run(cn, "DROP TABLE [TEMPQUERY1]")
            Run(cn, "DROP TABLE [tMW1]")
            ' With no type restriction only tData is left, so both the view and tMW1 are gone.
            Assert.Equal(1, cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Nothing}).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateThroughAJoinSetsTheNamedTable()
        Using cn As OleDbConnection = NewDataset(NewFolder())
            ' tSum holds a divisor of 3 for MW-1 Benzene and 0 for MW-2 Benzene.
            Run(cn, "CREATE TABLE tSum (SiteID TEXT(50), Parameter TEXT(75), CalculatedResultValue DOUBLE)")
            Run(cn, "INSERT INTO tSum VALUES ('MW-1', 'Benzene', 3)")
            Run(cn, "INSERT INTO tSum VALUES ('MW-2', 'Benzene', 0)")
            ' frmSummaryParameter: the first table set, the joined one in ON, SET and WHERE
            Assert.Equal(1, Run(cn, "UPDATE [tData] INNER JOIN [tSum]  ON [tData].[SiteID] = [tSum].[SiteID] AND  [tData].[Parameter] = [tSum].[Parameter]  SET [tData].[NumericResult] = ROUND([tData].[NumericResult]/[tSum].[CalculatedResultValue], 2), [tData].[Parameter] = [tData].[Parameter] WHERE [tSum].[CalculatedResultValue] > 0 "))
            ' Only ID 1 changed: the join also pairs mw-2 with MW-2 case-blind, but WHERE drops
            ' its 0 divisor, and 1.5 / 3 rounds to 0.5.
            Assert.Equal({"0.5", "2", "3"}, Query(cn, "SELECT NumericResult FROM tData ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(x) x(0).ToString()).ToArray())
            ' frmQueryResult: the second table set from a saved query
            Run(cn, "CREATE VIEW qryResult AS SELECT ID, 'R' & ID AS QAFlag FROM tData WHERE SiteID = 'MW-1'")
            ' The view yields IDs 1 and 2 with R1 and R2; the join writes them into tData's
            ' QAFlag, so 2 rows change.
            Assert.Equal(2, Run(cn, "UPDATE qryResult INNER JOIN tData ON qryResult.ID = tData.ID SET tData.QAFlag = [qryResult].[QAFlag]"))
            ' frmReport_General: LEFT JOIN sets the rows with no match to Null
            Run(cn, "UPDATE tData SET systemFlag = 'x'")
            ' All 3 tData rows are set. ID 1, and ID 3 case-blind, match a Benzene row of tSum. ID
            ' 2 (Toluene) has no match, so its systemFlag becomes Null, which the x set just
            ' before makes visible.
            Assert.Equal(3, Run(cn, "UPDATE tData LEFT JOIN tSum ON tData.SiteID = tSum.SiteID AND tData.Parameter = tSum.Parameter SET tData.systemFlag = tSum.Parameter"))
            ' ID 3 never got a QAFlag, hence its empty first part.
            Assert.Equal({"R1|Benzene", "R2|", "|Benzene"}, Query(cn, "SELECT QAFlag, systemFlag FROM tData ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(x) x(0).ToString() & "|" & x(1).ToString()).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub OtherFilesAndWorkbooksAreSources()
        Dim strFolder As String = NewFolder()
        Dim strOther As String
        Using cnOther As New OleDbConnection(NewAccessFile(strFolder, "Other.mdb"))
            cnOther.Open()
            Run(cnOther, "CREATE TABLE tLimits (ID COUNTER PRIMARY KEY, Limits_Name TEXT(255), Limits_Value DOUBLE)")
            Run(cnOther, "INSERT INTO tLimits (Limits_Name, Limits_Value) VALUES ('MCL', 5)")
            ' DataSource is the file path of Other.mdb, taken before the connection closes.
            strOther = cnOther.DataSource
        End Using
        ' The path is rewritten in the Windows form the application writes, e.g.
        ' /tmp/oledb_x/Other.mdb becomes C:\tmp\oledb_x\Other.mdb, and the file is still found.
        Dim strWinOther As String = "C:" & strOther.Replace("/", "\")
        Using cn As OleDbConnection = NewDataset(strFolder)
            ' A [path].[table] source in another file: SELECT INTO copies its single row into a
            ' new local tLimits.
            Assert.Equal(1, Run(cn, "SELECT * INTO [tLimits] FROM [" & strWinOther & "].[tLimits]"))
            ' The same row is appended once more, so the local tLimits now has two rows.
            Assert.Equal(1, Run(cn, "INSERT INTO [tLimits] SELECT tLimits.* FROM [" & strWinOther & "].[tLimits] WHERE ID=1"))
            ' a shapefile's table goes out as dBase and comes back
            Assert.Equal(3, Run(cn, "SELECT * INTO [dBase IV; DATABASE=" & strFolder & "].[export] FROM tData"))
            Dim dtDbf As DataTable = Query(cn, "SELECT * FROM [dBase IV; DATABASE=" & strFolder & "].[export] ORDER BY ID")
            ' Read back in ID order, index 2 is ID 3; the dBase column names come back in upper
            ' case.
            Assert.Equal({"mw-2", "Benzene"}, {dtDbf.Rows(2)("SITEID"), dtDbf.Rows(2)("PARAMETER")})
            ' a workbook (the Excel stand-in's format) read through EltaTix's Excel connection string
            Run(cn, "SELECT SiteID, NumericResult INTO [Excel 8.0;DATABASE=" & strFolder & "\Book.xls].[Sheet1] FROM tData ORDER BY ID")
            Dim objXls As New EltaTix.clsConnectionOleDB
            objXls.ConnectionFilePath = IO.Path.Combine(strFolder, "Book.xls")
            ' The extended-properties text from the application is appended to its workbook
            ' connection string.
            Using cnXls As New OleDbConnection(objXls.ConnectionString & objXls.SetupExcelExtendedProperties(True, True, False))
                cnXls.Open()
                ' The sheet is listed as a table with a trailing $.
                Assert.Equal("Sheet1$", cnXls.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"}).Rows(0)("TABLE_NAME"))
                ' 1.5 + 2 + 3 = 6.5.
                Assert.Equal(6.5, Query(cnXls, "SELECT Sum([NumericResult]) FROM [Sheet1$]").Rows(0)(0))
            End Using
            ' HDR=NO turns the heading row into data, so 3 rows plus the heading give 4.
            Assert.Equal(4, Query(cn, "SELECT * FROM [Excel 8.0; DATABASE=" & strFolder & "\Book.xls; HDR=NO;MixedData=YES;IMEX=1].[Sheet1$]").Rows.Count)
            ' a CSV file
            IO.File.WriteAllText(IO.Path.Combine(strFolder, "levels.csv"), "Well,Level" & vbLf & "MW-1,10.5" & vbLf & """MW-2, deep"",11" & vbLf)
            ' Two data rows sit under the heading; the quoted MW-2, deep keeps its comma inside
            ' one field.
            Assert.Equal(2, Run(cn, "Select * INTO [tLevels] FROM [Text; DATABASE=" & strFolder & "].[levels.csv]"))
            ' Only the 11 row passes Level > 10.6, which shows Level was read as a number.
            Assert.Equal("MW-2, deep", Query(cn, "SELECT Well FROM tLevels WHERE Level > 10.6").Rows(0)(0))
            ' Here the folder is the data source and each file is a table, with the dot of
            ' levels.csv written as #; 10.5 + 11 = 21.5.
            Using cnText As New OleDbConnection(objXls.ConnectionProviderString & strFolder & ";Extended Properties='text;HDR=Yes;FMT=Delimited'")
                cnText.Open()
                Assert.Equal(21.5, Query(cnText, "SELECT Sum(Level) FROM [levels#csv]").Rows(0)(0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TransformPivotMakesAColumnForEachValue()
        Using cn As OleDbConnection = NewDataset(NewFolder())
            ' One row per SiteID and one column per distinct Parameter; MW-1 sorts before mw-2
            ' case-blind, and mw-2 has no Toluene, hence its empty cell.
            Dim dt As DataTable = Query(cn, "TRANSFORM First([NumericResult]) AS FirstOfPivotData SELECT [SiteID] FROM [tData] GROUP BY [SiteID] ORDER BY [SiteID] PIVOT [Parameter]")
            Assert.Equal({"SiteID", "Benzene", "Toluene"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
            Assert.Equal({"MW-1", "1.5", "2"}, dt.Rows(0).ItemArray.Select(Function(x) x.ToString()).ToArray())
            Assert.Equal({"mw-2", "3", ""}, dt.Rows(1).ItemArray.Select(Function(x) x.ToString()).ToArray())
            ' Pivoting on an expression gives a column per SiteID-CAS pair, MW-1-71-43-2,
            ' MW-1-108-88-3 and mw-2-71-43-2, which with Parameter makes 4 columns.
            dt = Query(cn, "TRANSFORM Count([ID]) AS CountOfPivotData SELECT [Parameter] FROM [tData] GROUP BY [Parameter] PIVOT [SiteID] & '-' & [CAS]")
            Assert.Equal(4, dt.Columns.Count)
            Assert.Equal(1, dt.Select("Parameter = 'Benzene'")(0)("MW-1-71-43-2"))
            ' A pair with no rows gives Null, not a count of 0.
            Assert.Equal(DBNull.Value, dt.Select("Parameter = 'Toluene'")(0)("MW-1-71-43-2"))
        End Using
    End Sub

    <Fact>
    Public Sub AdoxSavesAQueryAsAView()
        ' as modGeneralDatabase.SaveSQLAsQuerySilentlyInAccess does it
        Dim cn As OleDbConnection = NewDataset(NewFolder())
        ' The string is kept and the OleDb connection closed so ADODB can open the same file; cn
        ' is reopened afterwards to read what ADOX saved.
        Dim strConn As String = cn.ConnectionString
        cn.Close()
        Dim con As ADODB.Connection = New ADODB.ConnectionClass
        Dim cat As ADOX.Catalog = New ADOX.CatalogClass
        Dim comm As ADODB.Command = New ADODB.CommandClass
        con.Open(strConn)
        cat.ActiveConnection = con
        ' The command shares the catalog's connection, so the appended procedure goes into this
        ' file.
        comm.ActiveConnection = cat.ActiveConnection
        ' TOP 2 in ID order keeps IDs 1 and 2; the date filter admits every row, so row index 1 is
        ' MW-1/Toluene.
        comm.CommandText = "SELECT TOP 2 [SiteID] & '/' & [Parameter] AS SP FROM tData WHERE SampleDate >= #1/5/2020# ORDER BY ID"
        cat.Procedures.Append("qSaved", comm)
        ' A second Append under the same name fails; ThrowsAny accepts any exception type.
        Assert.ThrowsAny(Of Exception)(Sub() cat.Procedures.Append("qSaved", comm))
        con.Close()
        cn.Open()
        ' The saved procedure is listed as a view.
        Assert.Equal(1, cn.GetOleDbSchemaTable(OleDbSchemaGuid.Views, New Object() {Nothing, Nothing, "qSaved"}).Rows.Count)
        Assert.Equal("MW-1/Toluene", Query(cn, "SELECT * FROM [qSaved]").Rows(1)(0))
        cn.Close()
    End Sub

    <Fact>
    Public Sub MissingFilesTablesAndValuesFailAsJetDoes()
        Dim strFolder As String = NewFolder()
        Dim objConn As New EltaTix.clsConnectionOleDB
        objConn.ConnectionFilePath = IO.Path.Combine(strFolder, "NoSuch.mdb")
        ' NoSuch.mdb is never created, unlike the empty files of NewAccessFile.
        Dim cnMissing As New OleDbConnection(objConn.ConnectionString)
        Assert.Throws(Of OleDbException)(Sub() cnMissing.Open())
        ' The failed Open leaves no file behind.
        Assert.False(IO.File.Exists(objConn.ConnectionFilePath))
        Using cn As OleDbConnection = NewDataset(strFolder)
            Assert.Throws(Of OleDbException)(Sub() Query(cn, "SELECT * FROM [tNoSuch]"))
            ' SELECT INTO a table that already exists fails.
            Assert.Throws(Of OleDbException)(Sub() Run(cn, "SELECT * INTO [tData] FROM [tData]"))
            ' The ? marker gets no parameter, so executing the command fails.
            Using cmd As New OleDbCommand("SELECT * FROM tData WHERE ID = ?", cn)
                Assert.Throws(Of OleDbException)(Sub() cmd.ExecuteScalar())
            End Using
        End Using
    End Sub

End Class

Imports System.IO
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports Xunit

Partial Public Class ValiTestTests

    ' A SQL Server database of the OleDb stand-in (one SQLite file per server and database under
    ' OLEDB_STANDIN_DIR), holding tData and tLab; gives the server name.
    Private Shared Function NewSqlServerDatabase() As String
        Dim strRoot As String = Path.Combine(Path.GetTempPath(), "vt_" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("OLEDB_STANDIN_DIR", strRoot)
        Directory.CreateDirectory(Path.Combine(strRoot, "sqlserver", "labserver"))
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(strRoot, "sqlserver", "labserver", "results.sqlite"))
            cn.Open()
            Using cmd As SqliteCommand = cn.CreateCommand()
                cmd.CommandText = "CREATE TABLE tLab (ID INTEGER PRIMARY KEY, LabName TEXT); CREATE TABLE tData (ID INTEGER PRIMARY KEY, Parameter TEXT);" & _
                    "INSERT INTO tData (Parameter) VALUES ('Benzene'), ('Toluene')"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return "LabServer"
    End Function

    ' System setup's "Set up SQL": Test connects to the server's database and lists its tables.
    <Fact>
    Public Sub SqlSetupTestListsTheServerTables()
        StartWatch()
        Dim strServer As String = NewSqlServerDatabase()
        Dim frm As New ValiTest.frmSQL
        frm.Show()
        Find(Of TextBox)(frm, "txtServerName").Text = strServer
        Find(Of TextBox)(frm, "txtDatabaseName").Text = "Results"
        Find(Of CheckBox)(frm, "chkWindowsAuthentication").Checked = True
        Find(Of Button)(frm, "btnTest").PerformClick()

        Assert.Equal(New Object() {"tData", "tLab"}, Find(Of ListBox)(frm, "lstTables").Items.Cast(Of Object).OrderBy(Function(o) o.ToString).ToArray())
        Assert.Equal("Connected: 2 tables.", Find(Of Label)(frm, "lblMessage").Text)
        ' A server that isn't there fails as a missing server does, and leaves nothing behind.
        Find(Of TextBox)(frm, "txtServerName").Text = "NoSuchServer"
        Find(Of Button)(frm, "btnTest").PerformClick()
        Assert.StartsWith("Unable to connect: [DBNETLIB]", Find(Of Label)(frm, "lblMessage").Text)
        Assert.False(Directory.Exists(Path.Combine(Environment.GetEnvironmentVariable("OLEDB_STANDIN_DIR"), "sqlserver", "nosuchserver")))
        frm.Dispose()
        Assert.Empty(lstMessages)
    End Sub

    ' 005's SQL Server list previews a connection: the form reads the table names itself (tData
    ' first) and shows the rows of the table picked.
    <Fact>
    Public Sub OpenSqlAndSelectTablePreviewsAServerTable()
        StartWatch()
        Dim objConnection As New EltaTix.clsConnectionSQL With {.ConnectionTypeIndex = 1, .ServerName = NewSqlServerDatabase(), .DatabaseName = "Results", .WindowsAuthentication = True}
        Dim frm As New ValiTest.frmOpenSQLAndSelectTable
        frm.SQLConnection = objConnection.ConnectionString
        frm.NeedPickTableWhenLeave = False
        frm.ConnectionTypeIndex = 1
        frm.Show()
        Application.DoEvents()

        Dim lst As ListBox = Find(Of ListBox)(frm, "lstLinkTables")
        Assert.Equal("tData", lst.Items(0).ToString)
        lst.SelectedIndex = 0
        Assert.Equal("tData", frm.SelectedTableName)
        Assert.Equal(2, Find(Of DataGridView)(frm, "DataGridView1").Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        ' Back to tData through the Selected list, after tLab was picked in the other: the status names tData.
        lst.SelectedIndex = 1
        Find(Of ListBox)(frm, "lstViewedTables").SelectedIndex = 0
        Assert.Contains("Showing data of table: tData : 2", Find(Of StatusBar)(frm, "StatusBar1").Panels.Cast(Of StatusBarPanel).Select(Function(p) p.Text))
        frm.Close()
        Assert.Empty(lstMessages)
    End Sub

    ' The append dialog's SQL Server preview: the table picked there becomes the target, on that server's database.
    <Fact>
    Public Sub AppendDialogKeepsTheSqlServerTablePicked()
        StartWatch()
        Dim frm As New ValiTest.frmAskBeforeAdd With {.UserSelectedTableName_Target = "tData"}
        frm.Show()
        Find(Of RadioButton)(frm, "optSQLServer").Checked = True
        Find(Of TextBox)(frm, "txtInput2").Text = NewSqlServerDatabase()
        Find(Of TextBox)(frm, "txtInput3").Text = "Results"
        actOnForm = Function(f As Form)
                        If Not TypeOf f Is ValiTest.frmOpenSQLAndSelectTable OrElse Not f.Visible Then Return False
                        Find(Of ListBox)(f, "lstLinkTables").SelectedItem = "tLab"
                        Find(Of Button)(f, "btnOK").PerformClick()
                        Return True
                    End Function
        CallPrivate(frm, "btnPreview_Click", Nothing, EventArgs.Empty)
        Assert.Equal("tLab", frm.UserSelectedTableName_Target)
        Assert.Equal("Results@LabServer", frm.UserTargetDataset.EpiDatasetPath)
        frm.Dispose()
        Assert.Empty(lstMessages)
    End Sub

End Class

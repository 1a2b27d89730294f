' Stand-in for System.Data.OleDb.OleDbConnection (Mono's throws NotImplementedException). It hands
' the connection on by its Provider: Jet/ACE (Access) to the SQLite file at the Data Source path; Jet
' with Extended Properties Excel to a workbook that is a SQLite file with one table per sheet (see
' OleDbFiles.vb); text and dBase to the CSV/DBF files of the Data Source folder; OleMySQL to MariaDB
' or MySQL through MySqlConnector; SQLOLEDB and OraOLEDB (no server can be had here) to one SQLite
' file per server and database under OLEDB_STANDIN_DIR (default ~/.oledb-standin); a server or
' database without its file is not there. Part of stubs/OleDb.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports Microsoft.VisualBasic
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class OleDbConnection
        Inherits DbConnection

        Friend Enum SourceKind
            Access
            Excel
            Text
            DBase
            MySql
            SqlServer
            Oracle
        End Enum

        Friend Enum SqlDialect
            Jet
            TSql
            Oracle
            MySql
        End Enum

        Private m_strConnectionString As String = ""
        Private m_objInner As DbConnection
        Private m_enuKind As SourceKind
        Private m_strPath As String = ""
        Private m_strProvider As String = ""
        Private m_blnHeader As Boolean = True
        Private m_strDelimiter As String = ","
        Private m_intExternal As Integer
        Private ReadOnly m_dicAttached As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly m_dicLoaded As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

#Region " DbConnection "
        Public Overrides Property ConnectionString() As String
            Get
                Return m_strConnectionString
            End Get
            Set(ByVal value As String)
                If State <> ConnectionState.Closed Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                m_strConnectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                ' This stub always returns an empty string, whatever catalog or file the
                ' connection string names and whether or not the connection is open. The real
                ' class reports the current database the provider gives.
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource() As String
            Get
                ' For SQL Server and Oracle this is the local SQLite file built by StandInFile,
                ' not the server name from the string. For Access, Excel, text and dBase it is the
                ' path after ResolvePath. For MySQL it is the server text as given. The real class
                ' returns the Data Source value the provider reports.
                Return m_strPath
            End Get
        End Property


        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                If m_objInner Is Nothing Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
                ' Every kind of source reports this same fixed version here, MySQL included. The
                ' real class returns the version string of the provider or server that is open.
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                If m_objInner Is Nothing Then Return ConnectionState.Closed
                Return m_objInner.State
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            ' This stub always throws. The real class switches the open connection to the named
            ' database when the provider supports it, which SQLOLEDB does.
            Throw New NotSupportedException("ChangeDatabase")
        End Sub

        Public Overrides Sub Open()
            If m_objInner IsNot Nothing AndAlso m_objInner.State = ConnectionState.Open Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            ParseConnectionString()
            JetFunctions.RegisterAll()
            Select Case m_enuKind
                Case SourceKind.MySql
                    m_objInner = New MySqlConnector.MySqlConnection(MySqlConnectionString())
                    m_objInner.Open()
                Case SourceKind.Access, SourceKind.Excel
                    If Not File.Exists(m_strPath) Then Throw New OleDbException("Could not find file '" & m_strPath & "'.")
                    CheckSqliteFile(m_strPath)
                    OpenSqlite(m_strPath)
                    If m_enuKind = SourceKind.Excel Then LoadWorkbookSheets()
                Case SourceKind.Text, SourceKind.DBase
                    If Not Directory.Exists(m_strPath) Then Throw New OleDbException("'" & m_strPath & "' is not a valid path.  Make sure that the path name is spelled correctly and that you are connected to the server on which the file resides.")
                    OpenSqlite(":memory:")
                Case Else
                    ' a server or database without its file is one that isn't there
                    If Not Directory.Exists(Path.GetDirectoryName(m_strPath)) Then
                        Throw New OleDbException(If(m_enuKind = SourceKind.Oracle, "ORA-12154: TNS:could not resolve the connect identifier specified", "[DBNETLIB][ConnectionOpen (Connect()).]SQL Server does not exist or access denied."))
                    End If
                    If Not File.Exists(m_strPath) Then
                        Throw New OleDbException(If(m_enuKind = SourceKind.Oracle, "ORA-12514: TNS:listener does not currently know of service requested in connect descriptor", "Cannot open database """ & Part("Initial Catalog", "Database") & """ requested by the login. The login failed."))
                    End If
                    OpenSqlite(m_strPath)
            End Select
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Public Overrides Sub Close()
            If m_objInner Is Nothing Then Exit Sub
            Dim blnWasOpen As Boolean = m_objInner.State = ConnectionState.Open
            m_objInner.Dispose()
            m_objInner = Nothing
            m_dicAttached.Clear()
            m_dicLoaded.Clear()
            If blnWasOpen Then OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            ' This stub has no transactions at all, so BeginTransaction always throws. The real
            ' class starts a provider transaction, and Jet, SQLOLEDB and the others support one.
            Throw New NotSupportedException("Transactions are not supported.")
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

#End Region

#Region " Connection string "
        Friend ReadOnly Property Kind() As SourceKind
            Get
                Return m_enuKind
            End Get
        End Property

        Friend ReadOnly Property Dialect() As SqlDialect
            Get
                Select Case m_enuKind
                    Case SourceKind.MySql : Return SqlDialect.MySql
                    Case SourceKind.SqlServer : Return SqlDialect.TSql
                    Case SourceKind.Oracle : Return SqlDialect.Oracle
                    Case Else : Return SqlDialect.Jet
                End Select
            End Get
        End Property

        Friend ReadOnly Property Inner() As DbConnection
            Get
                If m_objInner Is Nothing OrElse m_objInner.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
                Return m_objInner
            End Get
        End Property

        Private m_dicParts As Dictionary(Of String, String)

        Private Shared Function ParseParts(ByVal strText As String) As Dictionary(Of String, String)
            Dim dic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim b As New DbConnectionStringBuilder()
            Try
                b.ConnectionString = strText
                For Each strKey As String In b.Keys
                    dic(strKey.Trim()) = Convert.ToString(b(strKey)).Trim()
                Next
            Catch ex As ArgumentException
                For Each strPart As String In strText.Split(";"c)
                    Dim i As Integer = strPart.IndexOf("="c)
                    If i > 0 Then dic(strPart.Substring(0, i).Trim()) = strPart.Substring(i + 1).Trim().Trim(""""c, "'"c)
                Next
            End Try
            Return dic
        End Function

        Private Function Part(ByVal ParamArray astrKeys As String()) As String
            For Each k As String In astrKeys
                If m_dicParts.ContainsKey(k) Then Return m_dicParts(k)
            Next
            Return ""
        End Function

        Private Sub ParseConnectionString()
            m_dicParts = ParseParts(m_strConnectionString)
            m_strProvider = Part("Provider")
            Dim strProvider As String = m_strProvider.ToLowerInvariant()
            Dim strSource As String = Part("Data Source", "DataSource", "DBQ")
            ' The missing-Provider error only appears here, when Open is called. The
            ' ConnectionString setter and the constructor accept any text. The real class checks
            ' for a Provider keyword as soon as the string is set, and throws ArgumentException
            ' there.
            If strProvider.Length = 0 Then Throw New ArgumentException("An OLE DB Provider was not specified in the ConnectionString.  An example would be, 'Provider=SQLOLEDB;'.")
            If strProvider.Contains("mysql") Then
                m_enuKind = SourceKind.MySql
                m_strPath = strSource
            ElseIf strProvider.Contains("sqloledb") OrElse strProvider.Contains("sqlncli") OrElse strProvider.Contains("msoledbsql") Then
                m_enuKind = SourceKind.SqlServer
                m_strPath = StandInFile("sqlserver", strSource, Part("Initial Catalog", "Database"))
            ElseIf strProvider.Contains("oraoledb") OrElse strProvider.Contains("msdaora") Then
                m_enuKind = SourceKind.Oracle
                Dim strHost As String = Between(strSource, "HOST=", ")")
                Dim strService As String = Between(strSource, "SERVICE_NAME=", ")")
                If strHost.Length = 0 Then strHost = strSource
                m_strPath = StandInFile("oracle", strHost, If(strService.Length > 0, strService, Part("User Id", "UID")))
            ElseIf strProvider.Contains("jet") OrElse strProvider.Contains("ace") Then
                Dim strExtended As String = Part("Extended Properties")
                Dim dicExtended As Dictionary(Of String, String) = ParseIsam(strExtended)
                m_strPath = ResolvePath(strSource)
                m_blnHeader = Not dicExtended.ContainsKey("HDR") OrElse Not dicExtended("HDR").Equals("No", StringComparison.OrdinalIgnoreCase)
                Dim strIsam As String = If(dicExtended.ContainsKey(""), dicExtended(""), "").ToLowerInvariant()
                If strIsam.StartsWith("excel") Then
                    m_enuKind = SourceKind.Excel
                ElseIf strIsam.StartsWith("text") Then
                    m_enuKind = SourceKind.Text
                    If dicExtended.ContainsKey("FMT") AndAlso dicExtended("FMT").Equals("TabDelimited", StringComparison.OrdinalIgnoreCase) Then m_strDelimiter = vbTab
                    If dicExtended.ContainsKey("FMT") AndAlso dicExtended("FMT").StartsWith("Delimited(", StringComparison.OrdinalIgnoreCase) Then m_strDelimiter = dicExtended("FMT").Substring(10, 1)
                ElseIf strIsam.StartsWith("dbase") Then
                    m_enuKind = SourceKind.DBase
                Else
                    m_enuKind = SourceKind.Access
                End If
            Else
                Throw New InvalidOperationException("The '" & m_strProvider & "' provider is not registered on the local machine.")
            End If
        End Sub

        ''' <summary>The parts of an ISAM spec like "Excel 8.0;HDR=Yes;DATABASE=x": the bare first part under "".</summary>
        Friend Shared Function ParseIsam(ByVal strSpec As String) As Dictionary(Of String, String)
            Dim dic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each strPart As String In If(strSpec, "").Split(";"c)
                Dim i As Integer = strPart.IndexOf("="c)
                If i > 0 Then
                    dic(strPart.Substring(0, i).Trim()) = strPart.Substring(i + 1).Trim()
                ElseIf strPart.Trim().Length > 0 AndAlso Not dic.ContainsKey("") Then
                    dic("") = strPart.Trim()
                End If
            Next
            Return dic
        End Function

        Private Shared Function Between(ByVal strText As String, ByVal strStart As String, ByVal strEnd As String) As String
            Dim i As Integer = strText.IndexOf(strStart, StringComparison.OrdinalIgnoreCase)
            If i < 0 Then Return ""
            i += strStart.Length
            Dim j As Integer = strText.IndexOf(strEnd, i, StringComparison.Ordinal)
            If j < 0 Then j = strText.Length
            Return strText.Substring(i, j - i).Trim()
        End Function

        ''' <summary>The SQLite file standing in for a database of a server that can't be had here.</summary>
        Private Shared Function StandInFile(ByVal strKind As String, ByVal strServer As String, ByVal strDatabase As String) As String
            Dim strRoot As String = Environment.GetEnvironmentVariable("OLEDB_STANDIN_DIR")
            If String.IsNullOrEmpty(strRoot) Then strRoot = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".oledb-standin")
            Dim strSafeServer As String = SafeName(If(strServer.Length = 0, "(local)", strServer)).ToLowerInvariant()
            Dim strSafeDb As String = SafeName(If(strDatabase.Length = 0, "default", strDatabase)).ToLowerInvariant()
            Return Path.Combine(Path.Combine(Path.Combine(strRoot, strKind), strSafeServer), strSafeDb & ".sqlite")
        End Function

        Private Shared Function SafeName(ByVal strName As String) As String
            Dim sb As New Text.StringBuilder
            For Each c As Char In strName
                sb.Append(If(Char.IsLetterOrDigit(c) OrElse c = "."c OrElse c = "-"c OrElse c = "("c OrElse c = ")"c, c, "_"c))
            Next
            Return sb.ToString()
        End Function

        Private Function MySqlConnectionString() As String
            Dim strServer As String = m_strPath
            Dim strPort As String = ""
            Dim i As Integer = strServer.IndexOfAny(New Char() {","c, ":"c})
            If i > 0 Then
                strPort = strServer.Substring(i + 1).Trim()
                strServer = strServer.Substring(0, i).Trim()
            End If
            ' clsConnectionSQL puts its default port 80 (meant for the web) when none is set.
            If strPort = "80" OrElse strPort = "0" Then strPort = ""
            Dim b As New DbConnectionStringBuilder()
            b("Server") = If(strServer.Length = 0, "localhost", strServer)
            If strPort.Length > 0 Then b("Port") = strPort
            b("Database") = Part("Initial Catalog", "Database")
            b("User ID") = Part("User Id", "UID", "User")
            b("Password") = Part("Password", "PWD")
            b("Allow User Variables") = "True"
            b("Convert Zero Datetime") = "True"
            b("SslMode") = "None"
            Return b.ConnectionString
        End Function

        ''' <summary>A Windows path as this machine has it: \ as /, no drive letter, any letter case.</summary>
        Friend Shared Function ResolvePath(ByVal strGivenPath As String) As String
            Dim strPath As String = If(strGivenPath, "").Trim().Trim(""""c, "'"c).Replace("\"c, "/"c)
            If strPath.Length >= 2 AndAlso strPath(1) = ":"c AndAlso Char.IsLetter(strPath(0)) Then strPath = strPath.Substring(2)
            While strPath.Contains("//")
                strPath = strPath.Replace("//", "/")
            End While
            If strPath.Length > 1 Then strPath = strPath.TrimEnd("/"c)
            If strPath.Length = 0 OrElse File.Exists(strPath) OrElse Directory.Exists(strPath) Then Return strPath
            Dim strCurrent As String = If(strPath.StartsWith("/"), "/", Directory.GetCurrentDirectory())
            Dim astrParts As String() = strPath.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To astrParts.Length - 1
                Dim strNext As String = Path.Combine(strCurrent, astrParts(i))
                If Not File.Exists(strNext) AndAlso Not Directory.Exists(strNext) AndAlso Directory.Exists(strCurrent) Then
                    Dim strFound As String = Nothing
                    Try
                        strFound = Directory.GetFileSystemEntries(strCurrent).FirstOrDefault(Function(x) String.Equals(Path.GetFileName(x), astrParts(i), StringComparison.OrdinalIgnoreCase))
                    Catch ex As Exception
                    End Try
                    If strFound Is Nothing Then Return strPath
                    strNext = strFound
                End If
                strCurrent = strNext
            Next
            Return strCurrent
        End Function

        Private Shared Sub CheckSqliteFile(ByVal strPath As String)
            Dim abytHeader(15) As Byte
            Dim intRead As Integer
            Using fs As New FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                intRead = fs.Read(abytHeader, 0, 16)
            End Using
            If intRead = 0 Then Exit Sub
            If intRead < 16 OrElse Text.Encoding.ASCII.GetString(abytHeader, 0, 15) <> "SQLite format 3" Then
                Throw New OleDbException("Unrecognized database format '" & strPath & "'.")
            End If
        End Sub

        Private Sub OpenSqlite(ByVal strPath As String)
            m_objInner = New SqliteConnection("Data Source=" & strPath & ";Version=3;Pooling=False;")
            m_objInner.Open()
        End Sub
#End Region

#Region " Helpers for the commands "
        Friend Function ExecuteInner(ByVal strSql As String) As Integer
            Using cmd As DbCommand = Inner.CreateCommand()
                cmd.CommandText = strSql
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Friend Function ScalarInner(ByVal strSql As String) As Object
            Using cmd As DbCommand = Inner.CreateCommand()
                cmd.CommandText = strSql
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>A command on the inner connection with the SQL and the first n parameters bound.</summary>
        Friend Function InnerCommand(ByVal strSql As String, ByVal aParams As OleDbParameterCollection, ByVal intCount As Integer) As DbCommand
            Dim cmd As DbCommand = Inner.CreateCommand()
            cmd.CommandText = strSql
            If intCount > 0 AndAlso (aParams Is Nothing OrElse aParams.Count < intCount) Then
                cmd.Dispose()
                Throw New OleDbException("No value given for one or more required parameters.")
            End If
            For i As Integer = 0 To intCount - 1
                Dim p As DbParameter = cmd.CreateParameter()
                p.ParameterName = "@p" & i
                p.Value = aParams(i).InnerValue(m_enuKind = SourceKind.MySql)
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        Friend Function QueryInner(ByVal strSql As String, ByVal aParams As OleDbParameterCollection, ByVal intCount As Integer) As DataTable
            Dim dt As New DataTable
            Using cmd As DbCommand = InnerCommand(strSql, aParams, intCount)
                Using r As DbDataReader = cmd.ExecuteReader()
                    dt.Load(New OleDbDataReader(r, Me))
                End Using
            End Using
            Return dt
        End Function

        Friend Function IsView(ByVal strName As String) As Boolean
            If m_enuKind = SourceKind.MySql Then Return False
            Return CLng(ScalarInner("SELECT count(*) FROM sqlite_master WHERE type='view' AND name=" & JetSql.QuoteText(strName) & " COLLATE NOCASE")) > 0
        End Function

        ''' <summary>A source named in the SQL by an ISAM spec or a file path, and its table; gives the
        ''' SQL name to use for it here.</summary>
        Friend Function External(ByVal strSpec As String, ByVal strTable As String) As String
            Dim strKey As String = strSpec & "|" & strTable
            If m_dicLoaded.ContainsKey(strKey) Then Return m_dicLoaded(strKey)
            Dim dic As Dictionary(Of String, String) = ParseIsam(strSpec)
            Dim strIsam As String = If(dic.ContainsKey(""), dic(""), "")
            Dim strDatabase As String = If(dic.ContainsKey("DATABASE"), dic("DATABASE"), strIsam)
            Dim blnHeader As Boolean = Not dic.ContainsKey("HDR") OrElse Not dic("HDR").Equals("No", StringComparison.OrdinalIgnoreCase)
            Dim strResult As String
            Dim strLower As String = strIsam.ToLowerInvariant()
            If strLower.StartsWith("excel") Then
                Dim strAlias As String = Attach(ResolvePath(strDatabase))
                m_intExternal += 1
                strResult = "xl" & m_intExternal & "_" & strTable
                OleDbFiles.LoadSheet(Me, strAlias, strTable, blnHeader, strResult)
                strResult = JetSql.QuoteName(strResult)
            ElseIf strLower.StartsWith("dbase") Then
                m_intExternal += 1
                strResult = "dbf" & m_intExternal & "_" & strTable
                OleDbFiles.LoadDbf(Me, FindFile(ResolvePath(strDatabase), strTable, ".dbf"), strResult)
                strResult = JetSql.QuoteName(strResult)
            ElseIf strLower.StartsWith("text") Then
                m_intExternal += 1
                strResult = "txt" & m_intExternal & "_" & strTable
                OleDbFiles.LoadCsv(Me, FindFile(ResolvePath(strDatabase), strTable, ".csv"), blnHeader, ",", strResult)
                strResult = JetSql.QuoteName(strResult)
            Else
                Dim strFile As String = ResolvePath(strDatabase)
                If Not File.Exists(strFile) Then Throw New OleDbException("Could not find file '" & strFile & "'.")
                strResult = Attach(strFile) & "." & JetSql.QuoteName(strTable)
            End If
            m_dicLoaded(strKey) = strResult
            Return strResult
        End Function

        Friend Function Attach(ByVal strFile As String) As String
            If m_dicAttached.ContainsKey(strFile) Then Return m_dicAttached(strFile)
            If Not File.Exists(strFile) Then Throw New OleDbException("Could not find file '" & strFile & "'.")
            CheckSqliteFile(strFile)
            Dim strAlias As String = "ext" & (m_dicAttached.Count + 1)
            ExecuteInner("ATTACH DATABASE " & JetSql.QuoteText(strFile) & " AS " & strAlias)
            m_dicAttached(strFile) = strAlias
            Return strAlias
        End Function

        ''' <summary>The file of a table in a folder: name as given, with # for the dot, or with the extension.</summary>
        Friend Shared Function FindFile(ByVal strFolder As String, ByVal strName As String, ByVal strDefaultExt As String) As String
            Dim astrTry As String() = {strName, strName.Replace("#"c, "."c), strName & strDefaultExt}
            For Each s As String In astrTry
                Dim strFile As String = ResolvePath(Path.Combine(strFolder, s))
                If File.Exists(strFile) Then Return strFile
            Next
            Return ResolvePath(Path.Combine(strFolder, strName.Replace("#"c, "."c)))
        End Function

        ''' <summary>For a connection to a folder of text or dBase files: the table standing for a file
        ''' the SQL names, loaded on first use; Nothing when the name is no file there. For a workbook:
        ''' the cells of a sheet range the SQL names (Sheet1$A7:C80), loaded on first use.</summary>
        Friend Function FolderTable(ByVal strName As String) As String
            Dim blnRange As Boolean = m_enuKind = SourceKind.Excel AndAlso Text.RegularExpressions.Regex.IsMatch(strName, "\$[A-Za-z]+\d*(:[A-Za-z]+\d*)?$")
            If m_enuKind <> SourceKind.Text AndAlso m_enuKind <> SourceKind.DBase AndAlso Not blnRange Then Return Nothing
            If m_dicLoaded.ContainsKey(strName) Then Return m_dicLoaded(strName)
            If blnRange Then
                OleDbFiles.LoadSheet(Me, "main", strName, m_blnHeader, strName)
                m_dicLoaded(strName) = JetSql.QuoteName(strName)
                Return m_dicLoaded(strName)
            End If
            Dim strFile As String = FindFile(m_strPath, strName, If(m_enuKind = SourceKind.DBase, ".dbf", ".csv"))
            If Not File.Exists(strFile) Then Return Nothing
            If m_enuKind = SourceKind.DBase Then
                OleDbFiles.LoadDbf(Me, strFile, strName)
            Else
                OleDbFiles.LoadCsv(Me, strFile, m_blnHeader, m_strDelimiter, strName)
            End If
            m_dicLoaded(strName) = JetSql.QuoteName(strName)
            Return m_dicLoaded(strName)
        End Function

        Private Sub LoadWorkbookSheets()
            Dim dt As DataTable = QueryInner("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY name", Nothing, 0)
            For Each r As DataRow In dt.Rows
                OleDbFiles.LoadSheet(Me, "main", CStr(r(0)) & "$", m_blnHeader, CStr(r(0)) & "$")
            Next
        End Sub

        ''' <summary>SELECT ... INTO: the table made from the query, here or in the target named by the spec.</summary>
        Friend Function SelectInto(ByVal strSelect As String, ByVal aParams As OleDbParameterCollection, ByVal intCount As Integer, ByVal strSpec As String, ByVal strTarget As String) As Integer
            Dim strIsam As String = ""
            Dim dic As Dictionary(Of String, String) = Nothing
            If strSpec IsNot Nothing Then
                dic = ParseIsam(strSpec)
                strIsam = If(dic.ContainsKey(""), dic(""), "").ToLowerInvariant()
            End If
            If strIsam.StartsWith("dbase") OrElse strIsam.StartsWith("excel") OrElse strIsam.StartsWith("text") Then
                Dim dt As DataTable = QueryInner(strSelect, aParams, intCount)
                Dim strDatabase As String = ResolvePath(If(dic.ContainsKey("DATABASE"), dic("DATABASE"), ""))
                If strIsam.StartsWith("dbase") Then
                    OleDbFiles.WriteDbf(Path.Combine(strDatabase, If(Path.HasExtension(strTarget), strTarget, strTarget & ".dbf")), dt)
                ElseIf strIsam.StartsWith("excel") Then
                    OleDbFiles.WriteSheet(strDatabase, strTarget.TrimEnd("$"c), dt)
                Else
                    OleDbFiles.WriteCsv(Path.Combine(strDatabase, strTarget.Replace("#"c, "."c)), dt)
                End If
                Return dt.Rows.Count
            End If
            If m_enuKind = SourceKind.Text OrElse m_enuKind = SourceKind.DBase OrElse m_enuKind = SourceKind.Excel Then
                Dim dt As DataTable = QueryInner(strSelect, aParams, intCount)
                If m_enuKind = SourceKind.DBase Then OleDbFiles.WriteDbf(FindFile(m_strPath, strTarget, ".dbf"), dt)
                If m_enuKind = SourceKind.Text Then OleDbFiles.WriteCsv(Path.Combine(m_strPath, strTarget.Replace("#"c, "."c)), dt)
                If m_enuKind = SourceKind.Excel Then OleDbFiles.WriteSheet(m_strPath, strTarget.TrimEnd("$"c), dt)
                Return dt.Rows.Count
            End If
            Dim strTable As String = JetSql.QuoteName(strTarget)
            If strSpec IsNot Nothing Then strTable = Attach(ResolvePath(If(dic.ContainsKey("DATABASE"), dic("DATABASE"), strSpec))) & "." & strTable
            ' the columns and their declared types, from the query itself
            Dim aDefs As New List(Of String)
            Dim aNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using cmd As DbCommand = InnerCommand(strSelect, aParams, intCount)
                Using r As DbDataReader = cmd.ExecuteReader()
                    Dim blnRow As Boolean = r.Read()
                    For i As Integer = 0 To r.FieldCount - 1
                        Dim strName As String = r.GetName(i)
                        Dim strBase As String = strName
                        Dim n As Integer = 1
                        While aNames.Contains(strName)
                            strName = strBase & "_" & n
                            n += 1
                        End While
                        aNames.Add(strName)
                        Dim strType As String = ""
                        Try
                            strType = CType(r, SqliteDataReader).GetDataTypeName(i)
                        Catch ex As Exception
                        End Try
                        If String.IsNullOrEmpty(strType) AndAlso blnRow AndAlso Not r.IsDBNull(i) Then
                            Dim objValue As Object = r.GetValue(i)
                            If TypeOf objValue Is Long OrElse TypeOf objValue Is Integer Then strType = "INTEGER"
                            If TypeOf objValue Is Double Then strType = "DOUBLE"
                            If TypeOf objValue Is String Then strType = "TEXT"
                        End If
                        If strType Is Nothing Then strType = ""
                        Dim strUpper As String = strType.ToUpperInvariant()
                        If strUpper.Contains("CHAR") OrElse strUpper.Contains("TEXT") OrElse strUpper.Contains("MEMO") OrElse strUpper = "STRING" Then strType &= " COLLATE NOCASE"
                        aDefs.Add(JetSql.QuoteName(strName) & " " & strType)
                    Next
                End Using
            End Using
            ExecuteInner("CREATE TABLE " & strTable & " (" & String.Join(", ", aDefs) & ")")
            Using cmd As DbCommand = InnerCommand("INSERT INTO " & strTable & " " & strSelect, aParams, intCount)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Makes the table anew (SQLite can't alter a column or add a primary key): one column
        ''' may get a new type, and the primary key may be set; the rows and indexes are kept.</summary>
        Friend Sub RebuildTable(ByVal strTable As String, ByVal strColumn As String, ByVal strNewType As String, ByVal aPrimaryKey As List(Of String))
            Dim dtCols As DataTable = QueryInner("PRAGMA table_info(" & JetSql.QuoteName(strTable) & ")", Nothing, 0)
            If dtCols.Rows.Count = 0 Then Throw New OleDbException("The Microsoft Jet database engine cannot find the input table or query '" & strTable & "'.  Make sure it exists and that its name is spelled correctly.")
            Dim strOldSql As String = Convert.ToString(ScalarInner("SELECT sql FROM sqlite_master WHERE type='table' AND name=" & JetSql.QuoteText(strTable) & " COLLATE NOCASE"))
            Dim blnFound As Boolean = strColumn Is Nothing
            Dim aDefs As New List(Of String)
            Dim aNames As New List(Of String)
            Dim aOldKey As New SortedDictionary(Of Integer, String)
            For Each r As DataRow In dtCols.Rows
                Dim strName As String = CStr(r("name"))
                Dim strType As String = Convert.ToString(r("type"))
                If strColumn IsNot Nothing AndAlso String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    strType = strNewType
                    blnFound = True
                End If
                Dim strDef As String = JetSql.QuoteName(strName) & " " & strType
                If Convert.ToInt64(r("notnull")) <> 0 Then strDef &= " NOT NULL"
                If Not JetValues.IsNull(r("dflt_value")) Then strDef &= " DEFAULT " & CStr(r("dflt_value"))
                If Convert.ToInt64(r("pk")) > 0 Then aOldKey(CInt(r("pk"))) = strName
                aDefs.Add(strDef)
                aNames.Add(JetSql.QuoteName(strName))
            Next
            If Not blnFound Then Throw New OleDbException("Field '" & strColumn & "' doesn't exist in destination table '" & strTable & "'.")
            Dim aKey As List(Of String) = If(aPrimaryKey, aOldKey.Values.ToList())
            If aKey.Count = 1 AndAlso aPrimaryKey Is Nothing AndAlso strOldSql.ToUpperInvariant().Contains("AUTOINCREMENT") Then
                Dim i As Integer = aNames.IndexOf(JetSql.QuoteName(aKey(0)))
                If i >= 0 Then aDefs(i) = JetSql.QuoteName(aKey(0)) & " INTEGER PRIMARY KEY AUTOINCREMENT"
            ElseIf aKey.Count > 0 Then
                aDefs.Add("PRIMARY KEY (" & String.Join(", ", aKey.Select(Function(x) JetSql.QuoteName(x))) & ")")
            End If
            Dim dtIndexes As DataTable = QueryInner("SELECT sql FROM sqlite_master WHERE type='index' AND tbl_name=" & JetSql.QuoteText(strTable) & " COLLATE NOCASE AND sql IS NOT NULL", Nothing, 0)
            Dim strTemp As String = JetSql.QuoteName(strTable & "_rebuild_tmp")
            ExecuteInner("PRAGMA legacy_alter_table=ON")
            Try
                ExecuteInner("CREATE TABLE " & strTemp & " (" & String.Join(", ", aDefs) & ")")
                ExecuteInner("INSERT INTO " & strTemp & " (" & String.Join(", ", aNames) & ") SELECT " & String.Join(", ", aNames) & " FROM " & JetSql.QuoteName(strTable))
                ExecuteInner("DROP TABLE " & JetSql.QuoteName(strTable))
                ExecuteInner("ALTER TABLE " & strTemp & " RENAME TO " & JetSql.QuoteName(strTable))
                For Each r As DataRow In dtIndexes.Rows
                    ExecuteInner(CStr(r(0)))
                Next
            Finally
                ExecuteInner("PRAGMA legacy_alter_table=OFF")
            End Try
        End Sub
#End Region

#Region " Schema "
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim r As Object() = If(restrictions, New Object() {})
            Dim strTable As String = RestrictionAt(r, 2)
            If schema = OleDbSchemaGuid.Tables Then Return SchemaTables(strTable, RestrictionAt(r, 3), False)
            If schema = OleDbSchemaGuid.Views Then Return SchemaTables(strTable, Nothing, True)
            If schema = OleDbSchemaGuid.Procedures Then Return SchemaProcedures(strTable)
            If schema = OleDbSchemaGuid.Columns Then Return SchemaColumns(strTable, RestrictionAt(r, 3))
            If schema = OleDbSchemaGuid.Primary_Keys Then Return SchemaPrimaryKeys(strTable)
            ' Only Tables, Views, Procedures, Columns and Primary_Keys are answered. Any other
            ' GUID, for example Indexes or Foreign_Keys, throws here, though the real Jet and SQL
            ' Server providers return rows for them.
            Throw New ArgumentException("The Schema Guid is not supported by this stand-in: " & schema.ToString())
        End Function

        Private Shared Function RestrictionAt(ByVal r As Object(), ByVal i As Integer) As String
            If i >= r.Length OrElse JetValues.IsNull(r(i)) Then Return Nothing
            Return Convert.ToString(r(i))
        End Function

        Private Shared Function NewSchemaTable(ByVal strName As String, ByVal ParamArray aColumns As Object()) As DataTable
            Dim dt As New DataTable(strName)
            dt.Locale = CultureInfo.InvariantCulture
            For i As Integer = 0 To aColumns.Length - 1 Step 2
                dt.Columns.Add(CStr(aColumns(i)), CType(aColumns(i + 1), Type))
            Next
            Return dt
        End Function

        Private Shared Function Matches(ByVal strValue As String, ByVal strRestriction As String) As Boolean
            Return strRestriction Is Nothing OrElse String.Equals(strValue, strRestriction, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Each table (and view) of the source: name, kind ("TABLE"/"VIEW") and SQL of a view.</summary>
        Private Function ListTables() As List(Of String())
            Dim aList As New List(Of String())
            Select Case m_enuKind
                Case SourceKind.MySql
                    Dim dt As DataTable = QueryInner("SELECT t.TABLE_NAME, t.TABLE_TYPE, v.VIEW_DEFINITION FROM information_schema.TABLES t LEFT JOIN information_schema.VIEWS v ON v.TABLE_SCHEMA = t.TABLE_SCHEMA AND v.TABLE_NAME = t.TABLE_NAME WHERE t.TABLE_SCHEMA = DATABASE() ORDER BY t.TABLE_NAME", Nothing, 0)
                    For Each row As DataRow In dt.Rows
                        aList.Add({CStr(row(0)), If(CStr(row(1)).ToUpperInvariant().Contains("VIEW"), "VIEW", "TABLE"), Convert.ToString(row(2))})
                    Next
                Case SourceKind.Text, SourceKind.DBase
                    Dim astrExt As String() = If(m_enuKind = SourceKind.DBase, {".dbf"}, {".csv", ".txt", ".tab", ".asc"})
                    For Each strFile As String In Directory.GetFiles(m_strPath).OrderBy(Function(x) x, StringComparer.OrdinalIgnoreCase)
                        Dim strExt As String = Path.GetExtension(strFile).ToLowerInvariant()
                        If Array.IndexOf(astrExt, strExt) < 0 Then Continue For
                        Dim strName As String = If(m_enuKind = SourceKind.DBase, Path.GetFileNameWithoutExtension(strFile), Path.GetFileName(strFile).Replace("."c, "#"c))
                        aList.Add({strName, "TABLE", Nothing})
                    Next
                Case SourceKind.Excel
                    Dim dt As DataTable = QueryInner("SELECT name FROM sqlite_temp_master WHERE type='table' ORDER BY name", Nothing, 0)
                    For Each row As DataRow In dt.Rows
                        If CStr(row(0)).EndsWith("$") Then aList.Add({CStr(row(0)), "TABLE", Nothing})
                    Next
                Case Else
                    Dim dt As DataTable = QueryInner("SELECT name, type, sql FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite_%' ORDER BY type, name", Nothing, 0)
                    For Each row As DataRow In dt.Rows
                        Dim strSql As String = Convert.ToString(row(2))
                        If CStr(row(1)) = "view" Then
                            Dim i As Integer = strSql.IndexOf(" AS ", StringComparison.OrdinalIgnoreCase)
                            If i >= 0 Then strSql = strSql.Substring(i + 4).Trim()
                        End If
                        aList.Add({CStr(row(0)), CStr(row(1)).ToUpperInvariant(), strSql})
                    Next
            End Select
            Return aList
        End Function

        Private Function SchemaTables(ByVal strTable As String, ByVal strType As String, ByVal blnViews As Boolean) As DataTable
            Dim dt As DataTable
            If blnViews Then
                dt = NewSchemaTable("Views", "TABLE_CATALOG", GetType(String), "TABLE_SCHEMA", GetType(String), "TABLE_NAME", GetType(String), "VIEW_DEFINITION", GetType(String), "CHECK_OPTION", GetType(Boolean), "IS_UPDATABLE", GetType(Boolean), "DESCRIPTION", GetType(String), "DATE_CREATED", GetType(Date), "DATE_MODIFIED", GetType(Date))
            Else
                dt = NewSchemaTable("Tables", "TABLE_CATALOG", GetType(String), "TABLE_SCHEMA", GetType(String), "TABLE_NAME", GetType(String), "TABLE_TYPE", GetType(String), "TABLE_GUID", GetType(Guid), "DESCRIPTION", GetType(String), "TABLE_PROPID", GetType(Long), "DATE_CREATED", GetType(Date), "DATE_MODIFIED", GetType(Date))
            End If
            For Each a As String() In ListTables()
                If Not Matches(a(0), strTable) Then Continue For
                If blnViews Then
                    If a(1) <> "VIEW" Then Continue For
                    dt.Rows.Add(DBNull.Value, DBNull.Value, a(0), If(a(2), ""), False, False, DBNull.Value, DBNull.Value, DBNull.Value)
                Else
                    ' ListTables gives only "TABLE" or "VIEW", so a type restriction such as
                    ' "SYSTEM TABLE" or "ACCESS TABLE" always gives no rows here. For an Access
                    ' file the real Jet provider lists its MSys tables under those types. sqlite_
                    ' tables are left out above, so SQLite's own tables never show.
                    If Not Matches(a(1), strType) Then Continue For
                    ' TABLE_GUID, DESCRIPTION, TABLE_PROPID and both dates are always DBNull in
                    ' this stub. The real Jet provider fills DATE_CREATED and DATE_MODIFIED for
                    ' each table.
                    dt.Rows.Add(DBNull.Value, DBNull.Value, a(0), a(1), DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
                End If
            Next
            Return dt
        End Function

        Private Function SchemaProcedures(ByVal strName As String) As DataTable
            ' Saved queries are kept as views here, so they are listed under Views; no stored
            ' procedures exist in a SQLite file.
            Return NewSchemaTable("Procedures", "PROCEDURE_CATALOG", GetType(String), "PROCEDURE_SCHEMA", GetType(String), "PROCEDURE_NAME", GetType(String), "PROCEDURE_TYPE", GetType(Short), "PROCEDURE_DEFINITION", GetType(String), "DESCRIPTION", GetType(String), "DATE_CREATED", GetType(Date), "DATE_MODIFIED", GetType(Date))
        End Function

        ''' <summary>The OLE DB type code and size of a declared column type.</summary>
        Friend Shared Sub OleDbTypeOf(ByVal strDeclared As String, ByRef intType As Integer, ByRef intLength As Integer)
            Dim s As String = If(strDeclared, "").ToUpperInvariant()
            intLength = -1
            Dim i As Integer = s.IndexOf("("c)
            Dim strSize As String = ""
            If i > 0 Then
                strSize = s.Substring(i + 1).TrimEnd(")"c).Split(","c)(0).Trim()
                s = s.Substring(0, i).Trim()
            End If
            s = s.Replace(" COLLATE NOCASE", "").Trim()
            Select Case True
                Case s.Contains("MEMO") OrElse s.Contains("LONGTEXT")
                    intType = OleDbType.WChar : intLength = 0
                Case s.Contains("CHAR") OrElse s.Contains("TEXT") OrElse s = "STRING" OrElse s.Length = 0
                    intType = OleDbType.WChar
                    intLength = If(strSize.Length > 0, CInt(Val(strSize)), 255)
                Case s = "BIT" OrElse s.Contains("BOOL") OrElse s = "YESNO" OrElse s = "LOGICAL"
                    intType = OleDbType.Boolean
                Case s = "TINYINT" OrElse s = "BYTE"
                    intType = OleDbType.UnsignedTinyInt
                Case s = "SMALLINT" OrElse s = "SHORT"
                    intType = OleDbType.SmallInt
                Case s.Contains("INT") OrElse s = "LONG" OrElse s = "COUNTER" OrElse s = "AUTOINCREMENT"
                    intType = OleDbType.Integer
                Case s = "REAL" OrElse s = "SINGLE"
                    intType = OleDbType.Single
                Case s.Contains("DOUBLE") OrElse s.Contains("FLOAT") OrElse s = "NUMBER"
                    intType = OleDbType.Double
                Case s = "CURRENCY" OrElse s = "MONEY"
                    intType = OleDbType.Currency
                Case s.Contains("DATE") OrElse s.Contains("TIME")
                    intType = OleDbType.Date
                Case s = "DECIMAL" OrElse s = "NUMERIC"
                    intType = OleDbType.Numeric
                Case s = "GUID" OrElse s = "UNIQUEIDENTIFIER"
                    intType = OleDbType.Guid
                Case s.Contains("BLOB") OrElse s.Contains("BINARY") OrElse s = "OLEOBJECT"
                    intType = OleDbType.Binary
                Case Else
                    intType = OleDbType.WChar : intLength = 255
            End Select
        End Sub

        Private Function SchemaColumns(ByVal strTable As String, ByVal strColumn As String) As DataTable
            Dim dt As DataTable = NewSchemaTable("Columns", "TABLE_CATALOG", GetType(String), "TABLE_SCHEMA", GetType(String), "TABLE_NAME", GetType(String), "COLUMN_NAME", GetType(String), "COLUMN_GUID", GetType(Guid), "COLUMN_PROPID", GetType(Long), "ORDINAL_POSITION", GetType(Long), "COLUMN_HASDEFAULT", GetType(Boolean), "COLUMN_DEFAULT", GetType(String), "COLUMN_FLAGS", GetType(Long), "IS_NULLABLE", GetType(Boolean), "DATA_TYPE", GetType(Integer), "TYPE_GUID", GetType(Guid), "CHARACTER_MAXIMUM_LENGTH", GetType(Long), "CHARACTER_OCTET_LENGTH", GetType(Long), "NUMERIC_PRECISION", GetType(Integer), "NUMERIC_SCALE", GetType(Short), "DATETIME_PRECISION", GetType(Long), "CHARACTER_SET_CATALOG", GetType(String), "CHARACTER_SET_SCHEMA", GetType(String), "CHARACTER_SET_NAME", GetType(String), "COLLATION_CATALOG", GetType(String), "COLLATION_SCHEMA", GetType(String), "COLLATION_NAME", GetType(String), "DOMAIN_CATALOG", GetType(String), "DOMAIN_SCHEMA", GetType(String), "DOMAIN_NAME", GetType(String), "DESCRIPTION", GetType(String))
            For Each a As String() In ListTables()
                If Not Matches(a(0), strTable) Then Continue For
                Dim aCols As List(Of Object()) = ColumnsOf(a(0))
                For Each c As Object() In aCols
                    Dim strName As String = CStr(c(0))
                    If Not Matches(strName, strColumn) Then Continue For
                    Dim intType, intLength As Integer
                    OleDbTypeOf(CStr(c(1)), intType, intLength)
                    Dim row As DataRow = dt.NewRow()
                    row("TABLE_NAME") = a(0)
                    row("COLUMN_NAME") = strName
                    row("ORDINAL_POSITION") = CLng(c(2))
                    row("COLUMN_HASDEFAULT") = Not JetValues.IsNull(c(4))
                    row("COLUMN_DEFAULT") = If(JetValues.IsNull(c(4)), CObj(DBNull.Value), CStr(c(4)))
                    row("IS_NULLABLE") = Not CBool(c(3))
                    row("DATA_TYPE") = intType
                    row("COLUMN_FLAGS") = If(intType = OleDbType.WChar AndAlso intLength = 0, 234L, If(intType = OleDbType.WChar, 106L, 90L))
                    If intType = OleDbType.WChar Then
                        row("CHARACTER_MAXIMUM_LENGTH") = CLng(intLength)
                        row("CHARACTER_OCTET_LENGTH") = CLng(intLength) * 2
                    End If
                    Select Case intType
                        Case OleDbType.SmallInt : row("NUMERIC_PRECISION") = 5
                        Case OleDbType.Integer : row("NUMERIC_PRECISION") = 10
                        Case OleDbType.Single : row("NUMERIC_PRECISION") = 7
                        Case OleDbType.Double : row("NUMERIC_PRECISION") = 15
                        Case OleDbType.Currency : row("NUMERIC_PRECISION") = 19
                        Case OleDbType.UnsignedTinyInt : row("NUMERIC_PRECISION") = 3
                        Case OleDbType.Numeric : row("NUMERIC_PRECISION") = 18 : row("NUMERIC_SCALE") = CShort(0)
                    End Select
                    dt.Rows.Add(row)
                Next
            Next
            Return dt
        End Function

        ''' <summary>Columns of a table: name, declared type, position (from 1), not-null, default, key order.</summary>
        Friend Function ColumnsOf(ByVal strTable As String) As List(Of Object())
            Dim aCols As New List(Of Object())
            If m_enuKind = SourceKind.MySql Then
                Dim dt As DataTable = QueryInner("SELECT COLUMN_NAME, COLUMN_TYPE, ORDINAL_POSITION, IS_NULLABLE, COLUMN_DEFAULT, COLUMN_KEY FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = " & JetSql.QuoteText(strTable) & " ORDER BY ORDINAL_POSITION", Nothing, 0)
                For Each r As DataRow In dt.Rows
                    Dim strType As String = CStr(r(1)).ToUpperInvariant()
                    If strType.StartsWith("INT") Then strType = "INTEGER"
                    aCols.Add({CStr(r(0)), strType, Convert.ToInt64(r(2)), CStr(r(3)) = "NO", r(4), If(CStr(r(5)) = "PRI", 1L, 0L)})
                Next
                Return aCols
            End If
            Dim strSchema As String = If(m_enuKind = SourceKind.Access OrElse m_enuKind = SourceKind.SqlServer OrElse m_enuKind = SourceKind.Oracle, "main", "temp")
            Dim dtInfo As DataTable = QueryInner("PRAGMA " & strSchema & ".table_info(" & JetSql.QuoteName(strTable) & ")", Nothing, 0)
            If dtInfo.Rows.Count = 0 AndAlso (m_enuKind = SourceKind.Text OrElse m_enuKind = SourceKind.DBase) AndAlso FolderTable(strTable) IsNot Nothing Then
                dtInfo = QueryInner("PRAGMA temp.table_info(" & JetSql.QuoteName(strTable) & ")", Nothing, 0)
            End If
            For Each r As DataRow In dtInfo.Rows
                aCols.Add({CStr(r("name")), Convert.ToString(r("type")), Convert.ToInt64(r("cid")) + 1, Convert.ToInt64(r("notnull")) <> 0, r("dflt_value"), Convert.ToInt64(r("pk"))})
            Next
            Return aCols
        End Function

        Private Function SchemaPrimaryKeys(ByVal strTable As String) As DataTable
            Dim dt As DataTable = NewSchemaTable("Primary_Keys", "TABLE_CATALOG", GetType(String), "TABLE_SCHEMA", GetType(String), "TABLE_NAME", GetType(String), "COLUMN_NAME", GetType(String), "COLUMN_GUID", GetType(Guid), "COLUMN_PROPID", GetType(Long), "ORDINAL", GetType(Long), "PK_NAME", GetType(String))
            For Each a As String() In ListTables()
                If a(1) <> "TABLE" OrElse Not Matches(a(0), strTable) Then Continue For
                For Each c As Object() In ColumnsOf(a(0))
                    If CLng(c(5)) > 0 Then dt.Rows.Add(DBNull.Value, DBNull.Value, a(0), c(0), DBNull.Value, DBNull.Value, CLng(c(5)), "PrimaryKey")
                Next
            Next
            Return dt
        End Function
#End Region

    End Class

End Namespace

' Stand-in for the SQL dialect of the Jet/ACE engine (Access): turns the Jet SQL that the code sends
' (TOP n, #dates#, & joins, UPDATE ... JOIN, "text", * in LIKE, First/Last/Left/Right/IsNull, DELETE *, SELECT ... INTO, INSERT ... SELECT * by name,
' TRANSFORM ... PIVOT, ALTER/DROP forms, [C:\other.mdb].[table], [dBase IV;...], [Excel 8.0;...],
' [Text;...] sources, ? and @name parameters, and T-SQL CONVERT date styles) into SQLite SQL. Part of the OleDb stand-in (stubs/OleDb).
Imports System
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports Microsoft.VisualBasic

Namespace Global.System.Data.OleDb

    Friend Enum JetTokenKind
        Word
        Number
        Str
        DStr
        Bracket
        BackTick
        DateLit
        Param
        Op
        LParen
        RParen
        Comma
        Dot
        Semi
    End Enum

    Friend Class JetToken
        Public Kind As JetTokenKind
        Public Text As String

        Public Sub New(ByVal k As JetTokenKind, ByVal t As String)
            Kind = k
            Text = t
        End Sub

        ''' <summary>The name of a word or a quoted identifier, without its quotes.</summary>
        Public ReadOnly Property Name() As String
            Get
                Select Case Kind
                    Case JetTokenKind.Bracket : Return Text.Substring(1, Text.Length - 2).Replace("]]", "]")
                    Case JetTokenKind.BackTick : Return Text.Substring(1, Text.Length - 2)
                    Case JetTokenKind.DStr : Return Text.Substring(1, Text.Length - 2).Replace("""""", """")
                    Case Else : Return Text
                End Select
            End Get
        End Property

        Public ReadOnly Property IsName() As Boolean
            Get
                Return Kind = JetTokenKind.Word OrElse Kind = JetTokenKind.Bracket OrElse Kind = JetTokenKind.BackTick
            End Get
        End Property

        Public Function IsWord(ByVal ParamArray astrWords As String()) As Boolean
            If Kind <> JetTokenKind.Word Then Return False
            For Each w As String In astrWords
                If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        Public Function IsOp(ByVal strOp As String) As Boolean
            Return Kind = JetTokenKind.Op AndAlso Text = strOp
        End Function

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>What a statement comes to after translation: SQL to run, or a job already done.</summary>
    Friend Class JetPrepared
        Public Sql As String
        Public Done As Boolean
        Public RowsAffected As Integer
        Public ParameterCount As Integer
    End Class

    Friend NotInheritable Class JetSql

        Private Shared ReadOnly s_astrDelimiters As String() = {"SELECT", "FROM", "WHERE", "AS", "AND", "OR", "NOT", "XOR", "EQV", "IMP", "ON", "SET", "THEN", "ELSE", "WHEN", "END", "CASE", "BY", "HAVING", "GROUP", "ORDER", "LIKE", "IS", "IN", "BETWEEN", "VALUES", "INTO", "UNION", "JOIN", "DISTINCT", "LIMIT", "ASC", "DESC", "PIVOT", "TRANSFORM", "INNER", "OUTER", "ALL"}
        Private Shared ReadOnly s_astrCompare As String() = {"=", "<>", "<", ">", "<=", ">=", "!="}

#Region " Tokens "
        Friend Shared Function Tokenize(ByVal strSql As String, ByVal blnJet As Boolean) As List(Of JetToken)
            Dim aTokens As New List(Of JetToken)
            Dim i As Integer = 0
            Dim n As Integer = strSql.Length
            While i < n
                Dim c As Char = strSql(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                    Continue While
                End If
                Dim j As Integer
                Select Case c
                    Case "'"c, """"c
                        j = i + 1
                        While j < n
                            If strSql(j) = c Then
                                If j + 1 < n AndAlso strSql(j + 1) = c Then
                                    j += 2
                                    Continue While
                                End If
                                Exit While
                            End If
                            j += 1
                        End While
                        aTokens.Add(New JetToken(If(c = "'"c, JetTokenKind.Str, JetTokenKind.DStr), strSql.Substring(i, Math.Min(j + 1, n) - i)))
                        i = j + 1
                    Case "["c
                        j = i + 1
                        While j < n
                            If strSql(j) = "]"c Then
                                If j + 1 < n AndAlso strSql(j + 1) = "]"c Then
                                    j += 2
                                    Continue While
                                End If
                                Exit While
                            End If
                            j += 1
                        End While
                        aTokens.Add(New JetToken(JetTokenKind.Bracket, strSql.Substring(i, Math.Min(j + 1, n) - i)))
                        i = j + 1
                    Case "`"c
                        j = strSql.IndexOf("`"c, i + 1)
                        If j < 0 Then j = n - 1
                        aTokens.Add(New JetToken(JetTokenKind.BackTick, strSql.Substring(i, j - i + 1)))
                        i = j + 1
                    Case "#"c
                        j = strSql.IndexOf("#"c, i + 1)
                        Dim dtmValue As Date
                        If blnJet AndAlso j > i AndAlso ParseJetDate(strSql.Substring(i + 1, j - i - 1), dtmValue) Then
                            aTokens.Add(New JetToken(JetTokenKind.DateLit, strSql.Substring(i, j - i + 1)))
                            i = j + 1
                        Else
                            aTokens.Add(New JetToken(JetTokenKind.Op, "#"))
                            i += 1
                        End If
                    Case "?"c
                        aTokens.Add(New JetToken(JetTokenKind.Param, "?"))
                        i += 1
                    Case "@"c
                        j = i + 1
                        While j < n AndAlso (Char.IsLetterOrDigit(strSql(j)) OrElse strSql(j) = "_"c)
                            j += 1
                        End While
                        aTokens.Add(New JetToken(JetTokenKind.Param, strSql.Substring(i, j - i)))
                        i = j
                    Case "("c : aTokens.Add(New JetToken(JetTokenKind.LParen, "(")) : i += 1
                    Case ")"c : aTokens.Add(New JetToken(JetTokenKind.RParen, ")")) : i += 1
                    Case ","c : aTokens.Add(New JetToken(JetTokenKind.Comma, ",")) : i += 1
                    Case ";"c : aTokens.Add(New JetToken(JetTokenKind.Semi, ";")) : i += 1
                    Case Else
                        If Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(strSql(i + 1))) Then
                            j = i
                            While j < n AndAlso (Char.IsDigit(strSql(j)) OrElse strSql(j) = "."c)
                                j += 1
                            End While
                            If j < n AndAlso (strSql(j) = "e"c OrElse strSql(j) = "E"c) AndAlso j + 1 < n AndAlso (Char.IsDigit(strSql(j + 1)) OrElse ((strSql(j + 1) = "-"c OrElse strSql(j + 1) = "+"c) AndAlso j + 2 < n AndAlso Char.IsDigit(strSql(j + 2)))) Then
                                j += 2
                                While j < n AndAlso Char.IsDigit(strSql(j))
                                    j += 1
                                End While
                            End If
                            aTokens.Add(New JetToken(JetTokenKind.Number, strSql.Substring(i, j - i)))
                            i = j
                        ElseIf c = "."c Then
                            aTokens.Add(New JetToken(JetTokenKind.Dot, "."))
                            i += 1
                        ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                            j = i
                            While j < n AndAlso (Char.IsLetterOrDigit(strSql(j)) OrElse strSql(j) = "_"c OrElse strSql(j) = "$"c)
                                j += 1
                            End While
                            aTokens.Add(New JetToken(JetTokenKind.Word, strSql.Substring(i, j - i)))
                            i = j
                        Else
                            Dim strTwo As String = If(i + 1 < n, strSql.Substring(i, 2), "")
                            If strTwo = "<>" OrElse strTwo = "<=" OrElse strTwo = ">=" OrElse strTwo = "!=" OrElse strTwo = "||" Then
                                aTokens.Add(New JetToken(JetTokenKind.Op, strTwo))
                                i += 2
                            Else
                                aTokens.Add(New JetToken(JetTokenKind.Op, c.ToString()))
                                i += 1
                            End If
                        End If
                End Select
            End While
            Return aTokens
        End Function

        Friend Shared Function Join(ByVal aTokens As IEnumerable(Of JetToken)) As String
            Dim sb As New Text.StringBuilder
            Dim prev As JetToken = Nothing
            For Each t As JetToken In aTokens
                If prev IsNot Nothing AndAlso Not (t.Kind = JetTokenKind.Dot OrElse prev.Kind = JetTokenKind.Dot OrElse t.Kind = JetTokenKind.Comma OrElse t.Kind = JetTokenKind.RParen OrElse prev.Kind = JetTokenKind.LParen OrElse (t.Kind = JetTokenKind.LParen AndAlso prev.Kind = JetTokenKind.Word)) Then sb.Append(" "c)
                sb.Append(t.Text)
                prev = t
            Next
            Return sb.ToString()
        End Function

        Friend Shared Function ParseJetDate(ByVal strText As String, ByRef dtmValue As Date) As Boolean
            strText = strText.Trim()
            If strText.Length = 0 OrElse strText.IndexOfAny(New Char() {ChrW(10), ChrW(13), "'"c, "("c, ")"c, ","c, "="c}) >= 0 Then Return False
            If Not (Char.IsDigit(strText(0))) Then Return False
            Return Date.TryParse(strText, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, dtmValue) OrElse Date.TryParse(strText, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, dtmValue)
        End Function

        Friend Shared Function QuoteName(ByVal strName As String) As String
            ' Backticks, not double quotes: SQLite takes an unknown "name" for a string, `name` never.
            Return "`" & strName.Replace("`", "``") & "`"
        End Function

        Friend Shared Function QuoteText(ByVal strText As String) As String
            Return "'" & strText.Replace("'", "''") & "'"
        End Function

        Private Shared Function NameToken(ByVal strName As String) As JetToken
            Return New JetToken(JetTokenKind.Bracket, "[" & strName.Replace("]", "]]") & "]")
        End Function

        ''' <summary>Index of the first token at depth 0 (from iStart) that is one of the words.</summary>
        Friend Shared Function FindWord(ByVal t As List(Of JetToken), ByVal iStart As Integer, ByVal iEnd As Integer, ByVal ParamArray astrWords As String()) As Integer
            Dim intDepth As Integer = 0
            For i As Integer = iStart To Math.Min(iEnd, t.Count) - 1
                If t(i).Kind = JetTokenKind.LParen Then
                    intDepth += 1
                ElseIf t(i).Kind = JetTokenKind.RParen Then
                    intDepth -= 1
                    If intDepth < 0 Then Return -1
                ElseIf intDepth = 0 AndAlso t(i).IsWord(astrWords) Then
                    Return i
                End If
            Next
            Return -1
        End Function

        Private Shared Function IsDelimiter(ByVal t As JetToken) As Boolean
            If t.Kind = JetTokenKind.Comma OrElse t.Kind = JetTokenKind.Semi Then Return True
            If t.Kind = JetTokenKind.Op AndAlso Array.IndexOf(s_astrCompare, t.Text) >= 0 Then Return True
            Return t.Kind = JetTokenKind.Word AndAlso t.IsWord(s_astrDelimiters)
        End Function
#End Region

#Region " Translation "
        ''' <summary>Prepares a statement for the connection: translated SQL, or the job done here.</summary>
        Friend Shared Function Prepare(ByVal conn As OleDbConnection, ByVal strSql As String, ByVal aParams As OleDbParameterCollection) As JetPrepared
            Dim p As New JetPrepared
            If conn.Kind = OleDbConnection.SourceKind.MySql Then
                Dim tm As List(Of JetToken) = Tokenize(strSql, False)
                p.ParameterCount = NumberParameters(tm)
                p.Sql = If(p.ParameterCount = 0, strSql, Join(tm))
                Return p
            End If
            Dim blnJet As Boolean = conn.Dialect = OleDbConnection.SqlDialect.Jet
            Dim t As List(Of JetToken) = Tokenize(strSql, blnJet)
            While t.Count > 0 AndAlso t(t.Count - 1).Kind = JetTokenKind.Semi
                t.RemoveAt(t.Count - 1)
            End While
            If t.Count = 0 Then p.Sql = strSql : Return p

            If t(0).IsWord("TRANSFORM") Then
                t = Pivot(conn, t, aParams)
            ElseIf t(0).IsWord("SELECT") AndAlso FindWord(t, 1, t.Count, "INTO") > 0 Then
                Return SelectInto(conn, t, aParams)
            ElseIf t(0).IsWord("DELETE") Then
                Dim iFrom As Integer = FindWord(t, 1, t.Count, "FROM")
                Dim tkTarget As JetToken = If(iFrom > 1 AndAlso t(1).IsName, t(1), Nothing)
                If iFrom > 1 Then t.RemoveRange(1, iFrom - 1)
                DeleteJoin(t, tkTarget)
            ElseIf t(0).IsWord("DROP") AndAlso t.Count >= 3 Then
                If t(1).IsWord("INDEX") AndAlso t.Count >= 5 AndAlso t(3).IsWord("ON") Then
                    t.RemoveRange(3, t.Count - 3)
                ElseIf t(1).IsWord("TABLE") AndAlso conn.IsView(t(2).Name) Then
                    t(1) = New JetToken(JetTokenKind.Word, "VIEW")
                End If
            ElseIf t(0).IsWord("CREATE") AndAlso t.Count >= 3 Then
                If t(1).IsWord("TABLE") Then
                    Dim iOpen As Integer = t.FindIndex(Function(x) x.Kind = JetTokenKind.LParen)
                    If iOpen > 0 Then MapColumnDefinitions(t, iOpen + 1, True)
                ElseIf t(1).IsWord("INDEX", "UNIQUE") Then
                    Dim iWith As Integer = FindWord(t, 2, t.Count, "WITH")
                    ' Everything from WITH onward is dropped, so WITH PRIMARY, WITH DISALLOW NULL
                    ' and WITH IGNORE NULL have no effect in this stub. In Jet, these options make
                    ' the index the primary key, reject Null values in the indexed fields, or
                    ' leave Null values out of the index.
                    If iWith > 0 Then t.RemoveRange(iWith, t.Count - iWith)
                End If
            ElseIf t(0).IsWord("ALTER") AndAlso t.Count >= 5 AndAlso t(1).IsWord("TABLE") Then
                If AlterTable(conn, t, p) Then Return p
            ElseIf t(0).IsWord("UPDATE") Then
                DottedNames(conn, t)
                UpdateJoin(t)
                UpdateTargets(t)
            End If

            ' Parts of any statement.
            p.ParameterCount = RewriteExpressions(conn, t, blnJet)
            DateComparisons(t, aParams)
            If blnJet AndAlso t(0).IsWord("INSERT") Then InsertByName(conn, t, aParams, p.ParameterCount)
            p.Sql = Join(t)
            Return p
        End Function

        ''' <summary>INSERT INTO t SELECT * (or x.*) FROM ...: Jet appends the fields by name (the table
        ''' fills those the query lacks, such as an AutoNumber key), SQLite by position: both lists
        ''' come to the fields the table and the query have in common.</summary>
        Private Shared Sub InsertByName(ByVal conn As OleDbConnection, ByVal t As List(Of JetToken), ByVal aParams As OleDbParameterCollection, ByVal intCount As Integer)
            Dim iStar As Integer = If(t.Count > 5 AndAlso t(4).IsOp("*"), 4, If(t.Count > 7 AndAlso t(5).Kind = JetTokenKind.Dot AndAlso t(6).IsOp("*"), 6, -1))
            If iStar < 0 OrElse Not (t(1).IsWord("INTO") AndAlso t(2).IsName AndAlso t(3).IsWord("SELECT") AndAlso t(iStar + 1).IsWord("FROM")) Then Exit Sub
            Dim aTarget As List(Of Object()) = conn.ColumnsOf(t(2).Name)
            Dim aNames As List(Of String) = conn.QueryInner("SELECT * FROM (" & Join(t.Skip(3)) & ") LIMIT 0", aParams, intCount).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).Where(Function(n) aTarget.Any(Function(c) String.Equals(CStr(c(0)), n, StringComparison.OrdinalIgnoreCase))).ToList()
            If aNames.Count = 0 Then Exit Sub
            Dim aColumns As New List(Of JetToken) From {New JetToken(JetTokenKind.LParen, "(")}
            Dim aSelect As New List(Of JetToken)
            For Each strName As String In aNames
                If aSelect.Count > 0 Then aSelect.Add(New JetToken(JetTokenKind.Comma, ","))
                If aColumns.Count > 1 Then aColumns.Add(New JetToken(JetTokenKind.Comma, ","))
                aSelect.AddRange(t.GetRange(4, iStar - 4))
                aSelect.Add(New JetToken(JetTokenKind.Bracket, QuoteName(strName)))
                aColumns.Add(New JetToken(JetTokenKind.Bracket, QuoteName(strName)))
            Next
            aColumns.Add(New JetToken(JetTokenKind.RParen, ")"))
            t.RemoveRange(4, iStar - 3)
            t.InsertRange(4, aSelect)
            t.InsertRange(3, aColumns)
        End Sub

        ''' <summary>name = ? with a date parameter, after WHERE: Jet compares them as dates, so the
        ''' name's value is compared as the date text the parameter is bound as (a date kept as text
        ''' such as '2020-01-02' then matches 2020-01-02 00:00:00).</summary>
        Private Shared Sub DateComparisons(ByVal t As List(Of JetToken), ByVal aParams As OleDbParameterCollection)
            Dim i As Integer = FindWord(t, 0, t.Count, "WHERE") + 3
            While i > 2 AndAlso i < t.Count
                Dim n As Integer
                ' Only the form name = ? after WHERE, with a Date, DBDate or DBTimeStamp
                ' parameter, is wrapped in JETDATE. Other operators such as < and >, a parameter
                ' written on the left, and comparisons in ON or HAVING keep comparing the stored
                ' value as it is. In Jet, every comparison between a date field and a date
                ' parameter compares the two as dates.
                If t(i).Kind = JetTokenKind.Param AndAlso t(i - 1).IsOp("=") AndAlso t(i - 2).IsName AndAlso aParams IsNot Nothing AndAlso Integer.TryParse(t(i).Text.Substring(2), n) AndAlso n < aParams.Count AndAlso _
                        (aParams(n).OleDbType = OleDbType.Date OrElse aParams(n).OleDbType = OleDbType.DBDate OrElse aParams(n).OleDbType = OleDbType.DBTimeStamp) Then
                    Dim iName As Integer = i - 2
                    While iName >= 2 AndAlso t(iName - 1).Kind = JetTokenKind.Dot AndAlso t(iName - 2).IsName
                        iName -= 2
                    End While
                    t.Insert(i - 1, New JetToken(JetTokenKind.RParen, ")"))
                    t.Insert(iName, New JetToken(JetTokenKind.LParen, "("))
                    t.Insert(iName, New JetToken(JetTokenKind.Word, "JETDATE"))
                    i += 3
                End If
                i += 1
            End While
        End Sub

        ''' <summary>Rewrites everything that lives inside expressions, and numbers the parameters.</summary>
        Friend Shared Function RewriteExpressions(ByVal conn As OleDbConnection, ByVal t As List(Of JetToken), ByVal blnJet As Boolean) As Integer
            DottedNames(conn, t)
            ExternalSources(conn, t)
            Dim i As Integer = 0
            While i < t.Count
                Dim tk As JetToken = t(i)
                Dim nxt As JetToken = If(i + 1 < t.Count, t(i + 1), Nothing)
                Select Case tk.Kind
                    Case JetTokenKind.DateLit
                        Dim dtmValue As Date
                        ParseJetDate(tk.Text.Substring(1, tk.Text.Length - 2), dtmValue)
                        t(i) = New JetToken(JetTokenKind.Str, QuoteText(JetValues.DateText(dtmValue)))
                    Case JetTokenKind.DStr
                        t(i) = If(blnJet, New JetToken(JetTokenKind.Str, QuoteText(tk.Name)), New JetToken(JetTokenKind.Bracket, QuoteName(tk.Name)))
                    Case JetTokenKind.Bracket
                        t(i) = New JetToken(JetTokenKind.Bracket, QuoteName(tk.Name))
                    Case JetTokenKind.BackTick
                        t(i) = New JetToken(JetTokenKind.Bracket, QuoteName(tk.Name))
                    Case JetTokenKind.Word
                        ' tLimits.Limit: a word after a dot is a name, also one SQLite keeps as a keyword.
                        If i > 0 AndAlso t(i - 1).Kind = JetTokenKind.Dot Then
                            t(i) = New JetToken(JetTokenKind.Bracket, QuoteName(tk.Text))
                            i += 1
                            Continue While
                        End If
                        If nxt IsNot Nothing AndAlso nxt.Kind = JetTokenKind.LParen Then
                            If tk.IsWord("LEFT") Then t(i) = New JetToken(JetTokenKind.Word, "JETLEFT")
                            If tk.IsWord("RIGHT") Then t(i) = New JetToken(JetTokenKind.Word, "JETRIGHT")
                            If tk.IsWord("FIRST") Then t(i) = New JetToken(JetTokenKind.Word, "JETFIRST")
                            If tk.IsWord("LAST") Then t(i) = New JetToken(JetTokenKind.Word, "JETLAST")
                            If tk.IsWord("ISNULL") Then t(i) = New JetToken(JetTokenKind.Word, "JETISNULL")
                        End If
                        ' DISTINCTROW becomes DISTINCT, so duplicates are judged only on the
                        ' selected output columns. In Jet, DISTINCTROW removes rows that repeat
                        ' whole records of the underlying tables, so two rows with equal output
                        ' can both be kept there.
                        If tk.IsWord("DISTINCTROW") Then t(i) = New JetToken(JetTokenKind.Word, "DISTINCT")
                        If tk.IsWord("MOD") Then t(i) = New JetToken(JetTokenKind.Op, "%")
                        ' Only a string literal written directly after LIKE has * turned into %.
                        ' The Jet wildcards ?, # and [list] are left as they are, and so is a
                        ' pattern passed as a parameter or built from an expression. In Jet, all
                        ' of these take part in matching.
                        If tk.IsWord("LIKE") AndAlso nxt IsNot Nothing AndAlso nxt.Kind = JetTokenKind.Str AndAlso blnJet Then
                            t(i + 1) = New JetToken(JetTokenKind.Str, nxt.Text.Replace("*", "%"))
                        End If
                        If tk.IsWord("SELECT") Then Top(t, i)
                        If tk.IsWord("CONVERT") AndAlso nxt IsNot Nothing AndAlso nxt.Kind = JetTokenKind.LParen AndAlso conn.Dialect = OleDbConnection.SqlDialect.TSql Then TSqlConvert(t, i)
                End Select
                i += 1
            End While
            Concatenation(t)
            Return NumberParameters(t)
        End Function

        ''' <summary>[table.field] names the field of that table, as in Jet, when the table has no
        ''' column of that whole name (the table is named elsewhere in the statement).</summary>
        Private Shared Sub DottedNames(ByVal conn As OleDbConnection, ByVal t As List(Of JetToken))
            For i As Integer = t.Count - 1 To 0 Step -1
                Dim strName As String = t(i).Name
                Dim iDot As Integer = strName.IndexOf("."c)
                If t(i).Kind <> JetTokenKind.Bracket OrElse iDot <= 0 OrElse iDot = strName.Length - 1 OrElse IsExternalSpec(strName) Then Continue For
                If (i > 0 AndAlso t(i - 1).Kind = JetTokenKind.Dot) OrElse (i + 1 < t.Count AndAlso t(i + 1).Kind = JetTokenKind.Dot) Then Continue For
                Dim strTable As String = strName.Substring(0, iDot)
                If Not t.Any(Function(x) x.IsName AndAlso String.Equals(x.Name, strTable, StringComparison.OrdinalIgnoreCase)) Then Continue For
                If conn.ColumnsOf(strTable).Any(Function(c) String.Equals(CStr(c(0)), strName, StringComparison.OrdinalIgnoreCase)) Then Continue For
                t(i) = NameToken(strName.Substring(iDot + 1))
                t.InsertRange(i, {NameToken(strTable), New JetToken(JetTokenKind.Dot, ".")})
            Next
        End Sub

        ''' <summary>UPDATE a INNER|LEFT|RIGHT JOIN b ON cond SET ... [WHERE w]: SQLite updates one table,
        ''' with the other in a FROM. The table set (named before the first column set, else the outer
        ''' one) is the target; the join, as written, becomes a subquery named as the other table that
        ''' carries the target's rowid: UPDATE a SET ... FROM (SELECT a.rowid AS __rowid, b.* FROM a
        ''' INNER JOIN b ON cond) AS b WHERE a.rowid = b.__rowid [AND (w)].</summary>
        Private Shared Sub UpdateJoin(ByVal t As List(Of JetToken))
            Dim iSet As Integer = FindWord(t, 1, t.Count, "SET")
            If iSet < 2 Then Exit Sub
            Dim aSource As List(Of JetToken) = t.GetRange(1, iSet - 1)
            ' (a INNER JOIN b ON cond)
            While aSource.Count > 2 AndAlso aSource(0).Kind = JetTokenKind.LParen AndAlso ClosingParen(aSource, 0) = aSource.Count - 1 AndAlso FindWord(aSource, 1, aSource.Count - 1, "JOIN") > 0
                aSource = aSource.GetRange(1, aSource.Count - 2)
            End While
            Dim iJoin As Integer = FindWord(aSource, 0, aSource.Count, "JOIN")
            ' Only an UPDATE source with exactly one JOIN is rewritten. With two or more joins,
            ' the statement passes on unchanged, whereas Jet updates through any chain of joins.
            If iJoin < 1 OrElse aSource.Where(Function(x) x.IsWord("JOIN")).Count() <> 1 Then Exit Sub
            Dim iOn As Integer = FindWord(aSource, iJoin, aSource.Count, "ON")
            Dim iKind As Integer = iJoin
            While iKind > 0 AndAlso aSource(iKind - 1).IsWord("INNER", "LEFT", "RIGHT", "OUTER")
                iKind -= 1
            End While
            If iOn < 0 OrElse iKind < 1 Then Exit Sub
            Dim strKind As String = If(iKind < iJoin, aSource(iKind).Text.ToUpperInvariant(), "INNER")
            Dim aRefs As List(Of JetToken)() = {aSource.GetRange(0, iKind), aSource.GetRange(iJoin + 1, iOn - iJoin - 1)}
            Dim astrNames(1) As String
            For k As Integer = 0 To 1
                If aRefs(k).Count = 0 OrElse Not aRefs(k)(aRefs(k).Count - 1).IsName Then Exit Sub
                astrNames(k) = aRefs(k)(aRefs(k).Count - 1).Name
            Next
            ' the target: the table named before the first column set
            Dim iTarget As Integer = If(strKind = "RIGHT", 1, 0)
            If iSet + 3 < t.Count AndAlso t(iSet + 1).IsName AndAlso t(iSet + 2).Kind = JetTokenKind.Dot Then
                For k As Integer = 0 To 1
                    If String.Equals(t(iSet + 1).Name, astrNames(k), StringComparison.OrdinalIgnoreCase) Then iTarget = k
                Next
            End If
            If (strKind = "LEFT" AndAlso iTarget = 1) OrElse (strKind = "RIGHT" AndAlso iTarget = 0) Then Exit Sub
            Dim iWhere As Integer = FindWord(t, iSet, t.Count, "WHERE")
            If iWhere < 0 Then iWhere = t.Count
            Dim aResult As New List(Of JetToken)
            aResult.Add(t(0))
            aResult.AddRange(aRefs(iTarget))
            aResult.AddRange(t.GetRange(iSet, iWhere - iSet))
            aResult.AddRange(Tokenize("FROM (SELECT", False))
            aResult.AddRange({NameToken(astrNames(iTarget)), New JetToken(JetTokenKind.Dot, "."), New JetToken(JetTokenKind.Word, "rowid")})
            aResult.AddRange(Tokenize("AS __rowid,", False))
            aResult.AddRange({NameToken(astrNames(1 - iTarget)), New JetToken(JetTokenKind.Dot, "."), New JetToken(JetTokenKind.Op, "*"), New JetToken(JetTokenKind.Word, "FROM")})
            aResult.AddRange(aSource)
            aResult.AddRange({New JetToken(JetTokenKind.RParen, ")"), New JetToken(JetTokenKind.Word, "AS"), NameToken(astrNames(1 - iTarget)), New JetToken(JetTokenKind.Word, "WHERE")})
            aResult.AddRange({NameToken(astrNames(iTarget)), New JetToken(JetTokenKind.Dot, "."), New JetToken(JetTokenKind.Word, "rowid"), New JetToken(JetTokenKind.Op, "=")})
            aResult.AddRange({NameToken(astrNames(1 - iTarget)), New JetToken(JetTokenKind.Dot, "."), New JetToken(JetTokenKind.Word, "__rowid")})
            If iWhere + 1 < t.Count Then
                aResult.AddRange(Tokenize("AND (", False))
                aResult.AddRange(t.GetRange(iWhere + 1, t.Count - iWhere - 1))
                aResult.Add(New JetToken(JetTokenKind.RParen, ")"))
            End If
            t.Clear()
            t.AddRange(aResult)
        End Sub

        ''' <summary>DELETE [a.*] FROM a INNER JOIN b ON cond [WHERE w]: SQLite deletes from one table,
        ''' so the rows of the target (named before FROM, else the first table) are picked by rowid:
        ''' DELETE FROM a WHERE a.rowid IN (SELECT a.rowid FROM a INNER JOIN b ON cond [WHERE w]).</summary>
        Private Shared Sub DeleteJoin(ByVal t As List(Of JetToken), ByVal tkTarget As JetToken)
            If t.Count < 5 OrElse Not t(1).IsWord("FROM") OrElse FindWord(t, 2, t.Count, "JOIN") < 0 Then Exit Sub
            If tkTarget Is Nothing Then tkTarget = t.Skip(2).FirstOrDefault(Function(x) x.IsName)
            If tkTarget Is Nothing Then Exit Sub
            Dim aResult As New List(Of JetToken)(Tokenize("DELETE FROM", False))
            aResult.AddRange({NameToken(tkTarget.Name), New JetToken(JetTokenKind.Word, "WHERE")})
            aResult.AddRange({NameToken(tkTarget.Name), New JetToken(JetTokenKind.Dot, "."), New JetToken(JetTokenKind.Word, "rowid")})
            aResult.AddRange(Tokenize("IN (SELECT", False))
            aResult.AddRange({NameToken(tkTarget.Name), New JetToken(JetTokenKind.Dot, "."), New JetToken(JetTokenKind.Word, "rowid")})
            aResult.AddRange(t.GetRange(1, t.Count - 1))
            aResult.Add(New JetToken(JetTokenKind.RParen, ")"))
            t.Clear()
            t.AddRange(aResult)
        End Sub

        Private Shared Function ClosingParen(ByVal t As List(Of JetToken), ByVal iOpen As Integer) As Integer
            Dim intDepth As Integer = 0
            For i As Integer = iOpen To t.Count - 1
                If t(i).Kind = JetTokenKind.LParen Then intDepth += 1
                If t(i).Kind = JetTokenKind.RParen Then intDepth -= 1
                If intDepth = 0 Then Return i
            Next
            Return -1
        End Function

        ''' <summary>UPDATE t SET t.c = ...: SQLite takes no table name before a column it sets.</summary>
        Private Shared Sub UpdateTargets(ByVal t As List(Of JetToken))
            Dim iSet As Integer = FindWord(t, 1, t.Count, "SET")
            If iSet < 2 Then Exit Sub
            Dim aTables As New HashSet(Of String)(t.Take(iSet).Where(Function(x) x.IsName).Select(Function(x) x.Name), StringComparer.OrdinalIgnoreCase)
            Dim k As Integer = iSet + 1
            Dim intDepth As Integer = 0
            Dim blnStart As Boolean = True
            While k + 3 < t.Count
                If blnStart AndAlso t(k).IsName AndAlso t(k + 1).Kind = JetTokenKind.Dot AndAlso t(k + 2).IsName AndAlso t(k + 3).IsOp("=") AndAlso aTables.Contains(t(k).Name) Then t.RemoveRange(k, 2)
                If t(k).Kind = JetTokenKind.LParen Then intDepth += 1
                If t(k).Kind = JetTokenKind.RParen Then intDepth -= 1
                If intDepth = 0 AndAlso t(k).IsWord("WHERE") Then Exit While
                blnStart = intDepth = 0 AndAlso t(k).Kind = JetTokenKind.Comma
                k += 1
            End While
        End Sub

        Private Shared Function NumberParameters(ByVal t As List(Of JetToken)) As Integer
            Dim n As Integer = 0
            For i As Integer = 0 To t.Count - 1
                If t(i).Kind = JetTokenKind.Param Then
                    t(i) = New JetToken(JetTokenKind.Param, "@p" & n)
                    n += 1
                End If
            Next
            Return n
        End Function

        ''' <summary>SELECT [DISTINCT] TOP n ... becomes SELECT ... LIMIT n at the end of that SELECT.</summary>
        Private Shared Sub Top(ByVal t As List(Of JetToken), ByVal iSelect As Integer)
            Dim k As Integer = iSelect + 1
            If k < t.Count AndAlso t(k).IsWord("DISTINCT", "ALL", "DISTINCTROW") Then k += 1
            If k + 1 >= t.Count OrElse Not t(k).IsWord("TOP") OrElse t(k + 1).Kind <> JetTokenKind.Number Then Exit Sub
            Dim strCount As String = t(k + 1).Text
            t.RemoveRange(k, 2)
            ' PERCENT is removed and n is kept, so TOP 10 PERCENT returns at most 10 rows here. In
            ' Jet, it returns ten percent of the rows. Jet's TOP also returns every row that ties
            ' with the last one on the ORDER BY fields, while the LIMIT produced here stops at
            ' exactly n rows.
            If k < t.Count AndAlso t(k).IsWord("PERCENT") Then t.RemoveAt(k)
            Dim intDepth As Integer = 0
            Dim j As Integer = k
            While j < t.Count
                If t(j).Kind = JetTokenKind.LParen Then intDepth += 1
                If t(j).Kind = JetTokenKind.RParen Then
                    intDepth -= 1
                    If intDepth < 0 Then Exit While
                End If
                If intDepth = 0 AndAlso (t(j).Kind = JetTokenKind.Semi OrElse t(j).IsWord("UNION")) Then Exit While
                j += 1
            End While
            t.Insert(j, New JetToken(JetTokenKind.Word, "LIMIT"))
            t.Insert(j + 1, New JetToken(JetTokenKind.Number, strCount))
        End Sub

        ''' <summary>T-SQL CONVERT(varchar, expr, style) with the date styles the code sends (101
        ''' mm/dd/yyyy, 112 yyyymmdd) becomes strftime(format, expr).</summary>
        Private Shared Sub TSqlConvert(ByVal t As List(Of JetToken), ByVal iConvert As Integer)
            Dim iClose As Integer = ClosingParen(t, iConvert + 1)
            If iClose < 0 Then Exit Sub
            Dim aArgs As New List(Of List(Of JetToken)) From {New List(Of JetToken)}
            Dim intDepth As Integer = 0
            For k As Integer = iConvert + 2 To iClose - 1
                If t(k).Kind = JetTokenKind.LParen Then intDepth += 1
                If t(k).Kind = JetTokenKind.RParen Then intDepth -= 1
                If intDepth = 0 AndAlso t(k).Kind = JetTokenKind.Comma Then aArgs.Add(New List(Of JetToken)) Else aArgs(aArgs.Count - 1).Add(t(k))
            Next
            If aArgs.Count <> 3 Then Exit Sub
            Dim strFormat As String
            Select Case Join(aArgs(2))
                Case "101" : strFormat = "%m/%d/%Y"
                Case "112" : strFormat = "%Y%m%d"
                ' Only styles 101 and 112 with exactly three arguments are rewritten. Any other
                ' style, or a CONVERT with two arguments, is left as written. SQL Server formats
                ' every style it documents.
                Case Else : Exit Sub
            End Select
            Dim aNew As New List(Of JetToken) From {New JetToken(JetTokenKind.Word, "strftime"), New JetToken(JetTokenKind.LParen, "("), New JetToken(JetTokenKind.Str, QuoteText(strFormat)), New JetToken(JetTokenKind.Comma, ",")}
            aNew.AddRange(aArgs(1))
            aNew.Add(New JetToken(JetTokenKind.RParen, ")"))
            t.RemoveRange(iConvert, iClose - iConvert + 1)
            t.InsertRange(iConvert, aNew)
        End Sub

        ''' <summary>a &amp; b &amp; c becomes JETCAT(a, b, c): Jet joins text with Null taken as empty.</summary>
        Private Shared Sub Concatenation(ByVal t As List(Of JetToken))
            Dim i As Integer = 0
            While i < t.Count
                If Not t(i).IsOp("&") Then
                    i += 1
                    Continue While
                End If
                Dim l As Integer = i - 1
                Dim intDepth As Integer = 0
                While l >= 0
                    If t(l).Kind = JetTokenKind.RParen Then
                        intDepth += 1
                    ElseIf t(l).Kind = JetTokenKind.LParen Then
                        If intDepth = 0 Then Exit While
                        intDepth -= 1
                    ElseIf intDepth = 0 AndAlso IsDelimiter(t(l)) Then
                        Exit While
                    End If
                    l -= 1
                End While
                Dim iStart As Integer = l + 1
                Dim aParts As New List(Of List(Of JetToken))
                aParts.Add(t.GetRange(iStart, i - iStart))
                Dim j As Integer = i + 1
                Dim iPart As Integer = j
                intDepth = 0
                While j < t.Count
                    If t(j).Kind = JetTokenKind.LParen Then
                        intDepth += 1
                    ElseIf t(j).Kind = JetTokenKind.RParen Then
                        If intDepth = 0 Then Exit While
                        intDepth -= 1
                    ElseIf intDepth = 0 AndAlso t(j).IsOp("&") Then
                        aParts.Add(t.GetRange(iPart, j - iPart))
                        iPart = j + 1
                    ElseIf intDepth = 0 AndAlso IsDelimiter(t(j)) Then
                        Exit While
                    End If
                    j += 1
                End While
                aParts.Add(t.GetRange(iPart, j - iPart))
                Dim aNew As New List(Of JetToken)
                aNew.Add(New JetToken(JetTokenKind.Word, "JETCAT"))
                aNew.Add(New JetToken(JetTokenKind.LParen, "("))
                For k As Integer = 0 To aParts.Count - 1
                    If k > 0 Then aNew.Add(New JetToken(JetTokenKind.Comma, ","))
                    If aParts(k).Count = 0 Then aNew.Add(New JetToken(JetTokenKind.Word, "NULL")) Else aNew.AddRange(aParts(k))
                Next
                aNew.Add(New JetToken(JetTokenKind.RParen, ")"))
                t.RemoveRange(iStart, j - iStart)
                t.InsertRange(iStart, aNew)
                i = iStart + 2
            End While
        End Sub

        ''' <summary>[C:\x.mdb].[T], [Excel 8.0;DATABASE=..].[Sheet$], [dBase IV;DATABASE=dir].[file],
        ''' [Text;DATABASE=dir].[file.csv], and the tables of a folder opened as text or dBase.</summary>
        Private Shared Sub ExternalSources(ByVal conn As OleDbConnection, ByVal t As List(Of JetToken))
            Dim i As Integer = 0
            While i < t.Count
                If i + 2 < t.Count AndAlso t(i).Kind = JetTokenKind.Bracket AndAlso t(i + 1).Kind = JetTokenKind.Dot AndAlso t(i + 2).IsName AndAlso IsExternalSpec(t(i).Name) Then
                    Dim strTable As String = conn.External(t(i).Name, t(i + 2).Name)
                    t.RemoveRange(i, 3)
                    t.Insert(i, New JetToken(JetTokenKind.Word, strTable))
                ElseIf t(i).IsName AndAlso (i = 0 OrElse t(i - 1).Kind <> JetTokenKind.Dot) AndAlso (i + 1 >= t.Count OrElse t(i + 1).Kind <> JetTokenKind.LParen) Then
                    Dim strTable As String = conn.FolderTable(t(i).Name)
                    If strTable IsNot Nothing Then t(i) = New JetToken(JetTokenKind.Word, strTable)
                End If
                i += 1
            End While
        End Sub

        Friend Shared Function IsExternalSpec(ByVal strName As String) As Boolean
            If strName.Contains(";") Then Return True
            If strName.Contains("\") OrElse strName.Contains("/") Then Return True
            Dim strExt As String = IO.Path.GetExtension(strName).ToLowerInvariant()
            Return strExt = ".mdb" OrElse strExt = ".accdb" OrElse strExt = ".mde"
        End Function

        ''' <summary>Maps Jet column types in a CREATE TABLE (from iStart, after its open parenthesis) or
        ''' an ALTER TABLE ADD COLUMN to SQLite types that read back as the Jet ones do.</summary>
        Friend Shared Sub MapColumnDefinitions(ByVal t As List(Of JetToken), ByVal iStart As Integer, ByVal blnCreate As Boolean)
            Dim blnTablePrimaryKey As Boolean = False
            If blnCreate Then
                Dim intDepth As Integer = 0
                For k As Integer = iStart To t.Count - 1
                    If t(k).Kind = JetTokenKind.LParen Then intDepth += 1
                    If t(k).Kind = JetTokenKind.RParen Then intDepth -= 1
                    If intDepth = 0 AndAlso t(k).IsWord("PRIMARY") AndAlso k + 2 < t.Count AndAlso t(k + 1).IsWord("KEY") AndAlso t(k + 2).Kind = JetTokenKind.LParen Then blnTablePrimaryKey = True
                Next
            End If
            Dim i As Integer = iStart
            While i < t.Count
                ' i is at the start of a definition
                If t(i).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK") OrElse Not t(i).IsName Then
                    i = NextDefinition(t, i)
                    Continue While
                End If
                Dim iType As Integer = i + 1
                If iType >= t.Count OrElse t(iType).Kind <> JetTokenKind.Word Then
                    i = NextDefinition(t, i)
                    Continue While
                End If
                Dim iAfter As Integer = iType + 1
                If iAfter < t.Count AndAlso t(iAfter).Kind = JetTokenKind.Number Then
                    ' TEXT 5 as Jet takes it: TEXT(5)
                    t.Insert(iAfter + 1, New JetToken(JetTokenKind.RParen, ")"))
                    t.Insert(iAfter, New JetToken(JetTokenKind.LParen, "("))
                End If
                If iAfter < t.Count AndAlso t(iAfter).Kind = JetTokenKind.LParen Then
                    Dim iClose As Integer = t.FindIndex(iAfter, Function(x) x.Kind = JetTokenKind.RParen)
                    If iClose > 0 Then iAfter = iClose + 1
                End If
                Dim strType As String = t(iType).Text.ToUpperInvariant()
                Select Case strType
                    Case "COUNTER", "AUTOINCREMENT", "IDENTITY"
                        t.RemoveRange(iType, iAfter - iType)
                        Dim iEnd As Integer = NextDefinition(t, iType)
                        Dim iPk As Integer = FindWord(t, iType, iEnd, "PRIMARY")
                        ' A COUNTER column added by ALTER TABLE, or one in a table that also has a
                        ' PRIMARY KEY (...) clause, becomes a plain INTEGER here. SQLite then
                        ' fills it by itself only when the column ends up as the table's single
                        ' INTEGER PRIMARY KEY. In Jet, a COUNTER field is always numbered by the
                        ' engine.
                        If Not blnCreate OrElse blnTablePrimaryKey Then
                            t.Insert(iType, New JetToken(JetTokenKind.Word, "INTEGER"))
                        ElseIf iPk > 0 Then
                            t.Insert(iType, New JetToken(JetTokenKind.Word, "INTEGER"))
                            t.Insert(iPk + 3, New JetToken(JetTokenKind.Word, "AUTOINCREMENT"))
                        Else
                            t.InsertRange(iType, {New JetToken(JetTokenKind.Word, "INTEGER"), New JetToken(JetTokenKind.Word, "PRIMARY"), New JetToken(JetTokenKind.Word, "KEY"), New JetToken(JetTokenKind.Word, "AUTOINCREMENT")})
                        End If
                    ' The length in TEXT(n) is written into the SQLite type, but SQLite does not
                    ' enforce it, so longer text is stored in full. Jet rejects a value longer
                    ' than the field size.
                    Case "TEXT", "VARCHAR", "CHAR", "CHARACTER", "STRING", "ALPHANUMERIC", "NVARCHAR", "NCHAR", "VARCHAR2", "NVARCHAR2", "MEMO", "LONGTEXT", "LONGCHAR", "NOTE", "NTEXT"
                        If strType = "STRING" OrElse strType = "ALPHANUMERIC" OrElse strType = "VARCHAR2" OrElse strType = "NVARCHAR2" Then t(iType) = New JetToken(JetTokenKind.Word, "VARCHAR")
                        If strType = "LONGTEXT" OrElse strType = "LONGCHAR" OrElse strType = "NOTE" OrElse strType = "NTEXT" Then t(iType) = New JetToken(JetTokenKind.Word, "MEMO")
                        If FindWord(t, iAfter, NextDefinition(t, iAfter), "COLLATE") < 0 Then
                            t.InsertRange(iAfter, {New JetToken(JetTokenKind.Word, "COLLATE"), New JetToken(JetTokenKind.Word, "NOCASE")})
                        End If
                    Case "LONG", "INT", "INTEGER4"
                        t(iType) = New JetToken(JetTokenKind.Word, "INTEGER")
                    Case "SHORT", "INTEGER2"
                        t(iType) = New JetToken(JetTokenKind.Word, "SMALLINT")
                    Case "BYTE", "INTEGER1"
                        t(iType) = New JetToken(JetTokenKind.Word, "TINYINT")
                    Case "YESNO", "LOGICAL", "LOGICAL1", "BOOLEAN", "BIT"
                        t(iType) = New JetToken(JetTokenKind.Word, "BIT")
                    Case "DOUBLE", "FLOAT", "FLOAT8", "NUMBER", "IEEEDOUBLE"
                        t(iType) = New JetToken(JetTokenKind.Word, "DOUBLE")
                        If t.Count > iType + 1 AndAlso t(iType + 1).IsWord("PRECISION") Then t.RemoveAt(iType + 1)
                    Case "SINGLE", "REAL", "FLOAT4", "IEEESINGLE"
                        t(iType) = New JetToken(JetTokenKind.Word, "REAL")
                    Case "MONEY", "CURRENCY"
                        t(iType) = New JetToken(JetTokenKind.Word, "CURRENCY")
                    Case "DATETIME", "DATE", "TIME", "TIMESTAMP"
                        t(iType) = New JetToken(JetTokenKind.Word, "DATETIME")
                    Case "GUID", "UNIQUEIDENTIFIER"
                        t(iType) = New JetToken(JetTokenKind.Word, "GUID")
                    Case "OLEOBJECT", "LONGBINARY", "GENERAL", "IMAGE", "BINARY", "VARBINARY"
                        t(iType) = New JetToken(JetTokenKind.Word, "BLOB")
                End Select
                If Not blnCreate Then Exit While
                i = NextDefinition(t, i)
            End While
        End Sub

        Private Shared Function NextDefinition(ByVal t As List(Of JetToken), ByVal i As Integer) As Integer
            Dim intDepth As Integer = 0
            While i < t.Count
                If t(i).Kind = JetTokenKind.LParen Then intDepth += 1
                If t(i).Kind = JetTokenKind.RParen Then
                    intDepth -= 1
                    If intDepth < 0 Then Return t.Count
                End If
                If intDepth = 0 AndAlso t(i).Kind = JetTokenKind.Comma Then Return i + 1
                i += 1
            End While
            Return t.Count
        End Function
#End Region

#Region " Statements done here "
        ''' <summary>ALTER TABLE: ADD [COLUMN] and DROP [COLUMN] go to SQLite; ALTER COLUMN, ADD PRIMARY KEY
        ''' and ADD CONSTRAINT rebuild the table. True when the statement was done here.</summary>
        Private Shared Function AlterTable(ByVal conn As OleDbConnection, ByVal t As List(Of JetToken), ByVal p As JetPrepared) As Boolean
            Dim strTable As String = t(2).Name
            If t(3).IsWord("ADD") Then
                If t(4).Kind = JetTokenKind.LParen AndAlso t(t.Count - 1).Kind = JetTokenKind.RParen Then
                    t.RemoveAt(t.Count - 1)
                    t.RemoveAt(4)
                End If
                If t(4).IsWord("PRIMARY") OrElse t(4).IsWord("CONSTRAINT") Then
                    Dim iOpen As Integer = t.FindIndex(4, Function(x) x.Kind = JetTokenKind.LParen)
                    Dim aKeys As New List(Of String)
                    For k As Integer = iOpen + 1 To t.Count - 1
                        If t(k).IsName Then aKeys.Add(t(k).Name)
                    Next
                    If t.Skip(4).Any(Function(x) x.IsWord("PRIMARY")) Then
                        conn.RebuildTable(strTable, Nothing, Nothing, aKeys)
                    Else
                        ' UNIQUE constraint: an index does the same.
                        conn.ExecuteInner("CREATE UNIQUE INDEX " & QuoteName(strTable & "_" & String.Join("_", aKeys)) & " ON " & QuoteName(strTable) & " (" & String.Join(", ", aKeys.Select(Function(x) QuoteName(x))) & ")")
                    End If
                    p.Done = True
                    Return True
                End If
                If Not t(4).IsWord("COLUMN") Then t.Insert(4, New JetToken(JetTokenKind.Word, "COLUMN"))
                MapColumnDefinitions(t, 5, False)
                ' ADD COLUMN a TEXT(255), b TEXT(255): SQLite adds one column per statement.
                Dim aParts As New List(Of List(Of JetToken)) From {New List(Of JetToken)}
                Dim intLevel As Integer = 0
                For k As Integer = 5 To t.Count - 1
                    If t(k).Kind = JetTokenKind.LParen Then intLevel += 1
                    If t(k).Kind = JetTokenKind.RParen Then intLevel -= 1
                    If intLevel = 0 AndAlso t(k).Kind = JetTokenKind.Comma Then aParts.Add(New List(Of JetToken)) Else aParts(aParts.Count - 1).Add(t(k))
                Next
                If aParts.Count > 1 Then
                    For Each aPart As List(Of JetToken) In aParts
                        conn.ExecuteInner(Join(t.Take(5)) & " " & Join(aPart))
                    Next
                    p.Done = True
                    Return True
                End If
                Dim iKey As Integer = FindWord(t, 6, t.Count, "PRIMARY")
                If iKey > 0 Then
                    ' SQLite adds no key column: add it plain, number the rows in order, make it the key.
                    Dim strColumn As String = t(5).Name
                    t.RemoveRange(iKey, Math.Min(2, t.Count - iKey))
                    conn.ExecuteInner(Join(t))
                    conn.ExecuteInner("UPDATE " & QuoteName(strTable) & " SET " & QuoteName(strColumn) & " = rowid")
                    conn.RebuildTable(strTable, Nothing, Nothing, New List(Of String) From {strColumn})
                    p.Done = True
                    Return True
                End If
            ElseIf t(3).IsWord("DROP") Then
                ' DROP CONSTRAINT is reported as done without changing anything in the database,
                ' so a unique index made by ADD CONSTRAINT stays in place. In Jet, the named
                ' constraint and its index are removed.
                If t(4).IsWord("CONSTRAINT") Then
                    p.Done = True
                    Return True
                End If
                If Not t(4).IsWord("COLUMN") Then t.Insert(4, New JetToken(JetTokenKind.Word, "COLUMN"))
                ' DROP COLUMN a, b: SQLite drops one column per statement.
                If t.Skip(5).Any(Function(x) x.Kind = JetTokenKind.Comma) Then
                    For Each tk As JetToken In t.Skip(5).Where(Function(x) x.Kind <> JetTokenKind.Comma).ToList()
                        conn.ExecuteInner(Join(t.Take(5)) & " " & Join({tk}))
                    Next
                    p.Done = True
                    Return True
                End If
            ElseIf t(3).IsWord("ALTER") Then
                Dim iName As Integer = If(t(4).IsWord("COLUMN"), 5, 4)
                Dim strColumn As String = t(iName).Name
                Dim aDef As New List(Of JetToken)
                aDef.Add(t(iName))
                aDef.AddRange(t.Skip(iName + 1))
                Dim blnKey As Boolean = aDef.Any(Function(x) x.IsWord("PRIMARY"))
                Dim iPk As Integer = aDef.FindIndex(Function(x) x.IsWord("PRIMARY"))
                If iPk > 0 Then aDef.RemoveRange(iPk, aDef.Count - iPk)
                aDef.Insert(0, New JetToken(JetTokenKind.LParen, "("))
                MapColumnDefinitions(aDef, 1, False)
                aDef.RemoveAt(0)
                Dim strType As String = Join(aDef.Skip(1))
                conn.RebuildTable(strTable, strColumn, strType, If(blnKey, New List(Of String) From {strColumn}, Nothing))
                p.Done = True
                Return True
            End If
            Return False
        End Function

        ''' <summary>SELECT ... INTO target FROM ...: makes the table (here, in another Access file, or as a
        ''' dBase/Excel/text file) with the columns and types of the query, and fills it.</summary>
        Private Shared Function SelectInto(ByVal conn As OleDbConnection, ByVal t As List(Of JetToken), ByVal aParams As OleDbParameterCollection) As JetPrepared
            Dim p As New JetPrepared
            Dim iInto As Integer = FindWord(t, 1, t.Count, "INTO")
            Dim strSpec As String = Nothing
            Dim strTarget As String
            Dim intRemove As Integer = 2
            If iInto + 3 < t.Count AndAlso t(iInto + 2).Kind = JetTokenKind.Dot AndAlso t(iInto + 1).Kind = JetTokenKind.Bracket AndAlso IsExternalSpec(t(iInto + 1).Name) Then
                strSpec = t(iInto + 1).Name
                strTarget = t(iInto + 3).Name
                intRemove = 4
            Else
                strTarget = t(iInto + 1).Name
            End If
            t.RemoveRange(iInto, intRemove)
            Dim iIn As Integer = FindWord(t, iInto, t.Count, "IN")
            If iIn > 0 AndAlso iIn + 1 < t.Count AndAlso t(iIn + 1).Kind = JetTokenKind.Str AndAlso (iIn + 2 >= t.Count OrElse Not t(iIn + 2).IsWord("SELECT")) AndAlso t(iIn - 1).IsName Then
                ' FROM x IN 'other.mdb'
                Dim strFile As String = t(iIn + 1).Text.Trim("'"c)
                Dim strTable As String = conn.External(strFile, t(iIn - 1).Name)
                t.RemoveRange(iIn - 1, 3)
                t.Insert(iIn - 1, New JetToken(JetTokenKind.Word, strTable))
            End If
            p.ParameterCount = RewriteExpressions(conn, t, conn.Dialect = OleDbConnection.SqlDialect.Jet)
            Dim strSelect As String = Join(t)
            p.RowsAffected = conn.SelectInto(strSelect, aParams, p.ParameterCount, strSpec, strTarget)
            p.Done = True
            Return p
        End Function

        ''' <summary>TRANSFORM agg(x) SELECT rows FROM ... GROUP BY rows PIVOT expr [IN (...)] becomes one
        ''' SELECT with a column agg(CASE WHEN expr = value THEN x END) for each value of expr.</summary>
        Private Shared Function Pivot(ByVal conn As OleDbConnection, ByVal t As List(Of JetToken), ByVal aParams As OleDbParameterCollection) As List(Of JetToken)
            Dim iSelect As Integer = FindWord(t, 1, t.Count, "SELECT")
            Dim iPivot As Integer = FindWord(t, iSelect, t.Count, "PIVOT")
            If iSelect < 0 OrElse iPivot < 0 Then Throw New OleDbException("Syntax error in TRANSFORM statement.")
            Dim aAgg As List(Of JetToken) = t.GetRange(1, iSelect - 1)
            Dim iAs As Integer = FindWord(aAgg, 0, aAgg.Count, "AS")
            If iAs > 0 Then aAgg.RemoveRange(iAs, aAgg.Count - iAs)
            Dim aSelect As List(Of JetToken) = t.GetRange(iSelect, iPivot - iSelect)
            Dim aPivotExpr As List(Of JetToken) = t.GetRange(iPivot + 1, t.Count - iPivot - 1)
            Dim aInList As List(Of JetToken) = Nothing
            Dim iIn As Integer = FindWord(aPivotExpr, 0, aPivotExpr.Count, "IN")
            If iIn > 0 Then
                aInList = aPivotExpr.GetRange(iIn + 2, aPivotExpr.Count - iIn - 3)
                aPivotExpr.RemoveRange(iIn, aPivotExpr.Count - iIn)
            End If
            Dim iFrom As Integer = FindWord(aSelect, 1, aSelect.Count, "FROM")
            Dim iFromEnd As Integer = FindWord(aSelect, iFrom, aSelect.Count, "GROUP", "HAVING", "ORDER")
            If iFromEnd < 0 Then iFromEnd = aSelect.Count
            ' aggregate name and argument
            Dim strFunc As String = aAgg(0).Text.ToUpperInvariant()
            If strFunc = "FIRST" Then strFunc = "JETFIRSTNN"
            If strFunc = "LAST" Then strFunc = "JETLASTNN"
            Dim aArg As List(Of JetToken) = aAgg.GetRange(2, aAgg.Count - 3)
            If aArg.Count = 1 AndAlso aArg(0).IsOp("*") Then aArg = New List(Of JetToken) From {New JetToken(JetTokenKind.Number, "1")}

            ' the values of the pivot expression
            Dim aValues As New List(Of KeyValuePair(Of String, String))
            If aInList IsNot Nothing Then
                Dim aOne As New List(Of JetToken)
                For Each tk As JetToken In aInList.Concat({New JetToken(JetTokenKind.Comma, ",")})
                    If tk.Kind = JetTokenKind.Comma Then
                        Dim aConv As New List(Of JetToken)(aOne)
                        RewriteExpressions(conn, aConv, True)
                        Dim strName As String = If(aOne.Count = 1 AndAlso (aOne(0).Kind = JetTokenKind.Str OrElse aOne(0).Kind = JetTokenKind.DStr), aOne(0).Name.Trim("'"c), Join(aOne))
                        If aOne.Count = 1 AndAlso aOne(0).Kind = JetTokenKind.Str Then strName = aOne(0).Text.Substring(1, aOne(0).Text.Length - 2).Replace("''", "'")
                        aValues.Add(New KeyValuePair(Of String, String)(Join(aConv), strName))
                        aOne.Clear()
                    Else
                        aOne.Add(tk)
                    End If
                Next
            Else
                Dim aQuery As New List(Of JetToken)
                aQuery.Add(New JetToken(JetTokenKind.Word, "SELECT"))
                aQuery.Add(New JetToken(JetTokenKind.Word, "DISTINCT"))
                aQuery.Add(New JetToken(JetTokenKind.Word, "QUOTE"))
                aQuery.Add(New JetToken(JetTokenKind.LParen, "("))
                aQuery.AddRange(aPivotExpr)
                aQuery.Add(New JetToken(JetTokenKind.RParen, ")"))
                aQuery.Add(New JetToken(JetTokenKind.Comma, ","))
                aQuery.AddRange(aPivotExpr)
                aQuery.AddRange(aSelect.GetRange(iFrom, iFromEnd - iFrom))
                aQuery.Add(New JetToken(JetTokenKind.Word, "ORDER"))
                aQuery.Add(New JetToken(JetTokenKind.Word, "BY"))
                aQuery.Add(New JetToken(JetTokenKind.Number, "2"))
                Dim intCount As Integer = RewriteExpressions(conn, aQuery, True)
                Dim dt As DataTable = conn.QueryInner(Join(aQuery), aParams, intCount)
                For Each r As DataRow In dt.Rows
                    Dim objValue As Object = r(1)
                    Dim strName As String
                    If JetValues.IsNull(objValue) Then
                        strName = "<>"
                    ElseIf TypeOf objValue Is Date Then
                        strName = JetValues.Format(objValue, "General Date")
                    Else
                        Dim dtmValue As Date
                        Dim strText As String = JetValues.ToText(objValue)
                        If TypeOf objValue Is String AndAlso strText.Length >= 10 AndAlso strText(4) = "-"c AndAlso JetValues.TryDate(strText, dtmValue) Then
                            strName = JetValues.Format(dtmValue, "General Date")
                        Else
                            strName = strText
                        End If
                    End If
                    aValues.Add(New KeyValuePair(Of String, String)(If(JetValues.IsNull(objValue), Nothing, r(0).ToString()), strName))
                Next
            End If

            ' the new select list; a cell with no rows is Null, also for Count
            Dim aCols As New List(Of JetToken)
            For Each kv As KeyValuePair(Of String, String) In aValues
                aCols.Add(New JetToken(JetTokenKind.Comma, ","))
                If strFunc = "COUNT" Then
                    aCols.Add(New JetToken(JetTokenKind.Word, "NULLIF"))
                    aCols.Add(New JetToken(JetTokenKind.LParen, "("))
                End If
                aCols.Add(New JetToken(JetTokenKind.Word, strFunc))
                aCols.Add(New JetToken(JetTokenKind.LParen, "("))
                aCols.Add(New JetToken(JetTokenKind.Word, "CASE"))
                aCols.Add(New JetToken(JetTokenKind.Word, "WHEN"))
                aCols.Add(New JetToken(JetTokenKind.LParen, "("))
                aCols.AddRange(aPivotExpr)
                aCols.Add(New JetToken(JetTokenKind.RParen, ")"))
                If kv.Key Is Nothing Then
                    aCols.Add(New JetToken(JetTokenKind.Word, "IS"))
                    aCols.Add(New JetToken(JetTokenKind.Word, "NULL"))
                Else
                    aCols.Add(New JetToken(JetTokenKind.Op, "="))
                    aCols.Add(New JetToken(JetTokenKind.Word, "(" & kv.Key & ")"))
                End If
                aCols.Add(New JetToken(JetTokenKind.Word, "THEN"))
                aCols.Add(New JetToken(JetTokenKind.LParen, "("))
                aCols.AddRange(aArg)
                aCols.Add(New JetToken(JetTokenKind.RParen, ")"))
                aCols.Add(New JetToken(JetTokenKind.Word, "END"))
                aCols.Add(New JetToken(JetTokenKind.RParen, ")"))
                If strFunc = "COUNT" Then
                    aCols.Add(New JetToken(JetTokenKind.Comma, ","))
                    aCols.Add(New JetToken(JetTokenKind.Number, "0"))
                    aCols.Add(New JetToken(JetTokenKind.RParen, ")"))
                End If
                aCols.Add(New JetToken(JetTokenKind.Word, "AS"))
                aCols.Add(NameToken(kv.Value))
            Next
            Dim aResult As New List(Of JetToken)(aSelect)
            aResult.InsertRange(iFrom, aCols)
            ' ORDER BY names the fields, also where a row heading takes a field's name
            ' (cStr([SampleDate]) AS SampleDate); SQLite would sort by the heading, but a name with
            ' a unary + is looked up among the fields first.
            Dim iOrder As Integer = FindWord(aResult, iFrom, aResult.Count, "ORDER")
            If iOrder > 0 Then
                For k As Integer = aResult.Count - 1 To iOrder + 2 Step -1
                    If aResult(k).IsName AndAlso (k = iOrder + 2 OrElse aResult(k - 1).Kind = JetTokenKind.Comma) Then aResult.Insert(k, New JetToken(JetTokenKind.Op, "+"))
                Next
            End If
            Return aResult
        End Function
#End Region

    End Class

End Namespace

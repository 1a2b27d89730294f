' Stand-in for the Excel, Text and dBase ISAM drivers of Jet/ACE, part of stubs/OleDb. The formats:
' - Excel workbook (.xls/.xlsx): a SQLite file with one table per sheet, named as the sheet (no $),
'   as stubs/Excel writes it: the table's columns are the sheet's first row (the field names) and its
'   rows, in rowid order, are sheet rows 2, 3, ... Cells keep their own type: number, text, or a date
'   as text 'yyyy-MM-dd HH:mm:ss'. A table whose columns are all F1, F2, ... may also hold the whole
'   sheet, row 1 included. With HDR=Yes (the default) row 1 gives the field names.
' - Text: a CSV file (comma, or tab with FMT=TabDelimited), first line the field names with HDR=Yes.
' - dBase: a .dbf file (dBase III/IV layout: C, N, F, D, L fields).
' Each is read into a temporary SQLite table of the connection, typed as Jet would guess it.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Text
Imports Microsoft.VisualBasic
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class OleDbFiles

#Region " Typed temporary table "
        ''' <summary>Guesses a column's type from its values, as Jet does: numbers, dates or text.</summary>
        Private Shared Function GuessType(ByVal aValues As IEnumerable(Of Object)) As String
            ' Every value of the column is scanned here, and one value that is neither a number
            ' nor a date makes the whole column TEXT. Jet's Excel driver instead samples only the
            ' first rows (eight by default) and takes the majority type. Cells of the other type
            ' then read as null, unless IMEX=1 makes the column text.
            Dim blnAny As Boolean = False
            Dim blnInteger As Boolean = True
            Dim blnNumber As Boolean = True
            Dim blnDate As Boolean = True
            For Each o As Object In aValues
                If JetValues.IsNull(o) OrElse (TypeOf o Is String AndAlso CStr(o).Trim().Length = 0) Then Continue For
                blnAny = True
                Dim d As Double
                If TypeOf o Is Long OrElse TypeOf o Is Integer Then
                    blnDate = False
                ElseIf TypeOf o Is Double Then
                    blnDate = False
                    blnInteger = False
                ElseIf TypeOf o Is Date Then
                    blnNumber = False : blnInteger = False
                Else
                    Dim s As String = Convert.ToString(o, CultureInfo.InvariantCulture).Trim()
                    If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                        blnDate = False
                        If s.Contains(".") OrElse s.ToLowerInvariant().Contains("e") OrElse Math.Abs(d) > Integer.MaxValue Then blnInteger = False
                    Else
                        blnNumber = False : blnInteger = False
                        Dim dtm As Date
                        If Not ((s.Contains("/") OrElse s.Contains("-")) AndAlso JetValues.TryDate(s, dtm)) Then blnDate = False
                    End If
                End If
                If Not blnNumber AndAlso Not blnDate Then Return "TEXT"
            Next
            If Not blnAny Then Return "TEXT"
            If blnNumber Then Return If(blnInteger, "INTEGER", "DOUBLE")
            If blnDate Then Return "DATETIME"
            Return "TEXT"
        End Function

        Private Shared Function TypedValue(ByVal o As Object, ByVal strType As String) As Object
            If JetValues.IsNull(o) OrElse (TypeOf o Is String AndAlso CStr(o).Trim().Length = 0 AndAlso strType <> "TEXT") Then Return DBNull.Value
            Select Case strType
                Case "INTEGER" : Return CLng(JetValues.ToNumber(o))
                Case "DOUBLE" : Return JetValues.ToNumber(o)
                Case "DATETIME" : Return JetValues.DateText(JetValues.ToDate(o))
                Case Else
                    If TypeOf o Is String Then Return o
                    Return JetValues.ToText(o)
            End Select
        End Function

        ''' <summary>Makes the temporary table with the names given and the rows, typed by their values.</summary>
        Friend Shared Sub LoadTable(ByVal conn As OleDbConnection, ByVal strTable As String, ByVal aNames As List(Of String), ByVal aRows As List(Of Object()), Optional ByVal astrTypes As String() = Nothing)
            Dim n As Integer = aNames.Count
            Dim aTypes(n - 1) As String
            Dim aDefs As New List(Of String)
            Dim aUsed As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To n - 1
                Dim iCol As Integer = i
                aTypes(i) = If(astrTypes IsNot Nothing, astrTypes(i), GuessType(aRows.Select(Function(r) If(iCol < r.Length, r(iCol), Nothing))))
                Dim strName As String = If(String.IsNullOrEmpty(aNames(i)), "F" & (i + 1), aNames(i))
                While aUsed.Contains(strName)
                    strName = strName & "1"
                End While
                aUsed.Add(strName)
                aDefs.Add(JetSql.QuoteName(strName) & " " & aTypes(i) & If(aTypes(i) = "TEXT", " COLLATE NOCASE", ""))
            Next
            conn.ExecuteInner("DROP TABLE IF EXISTS temp." & JetSql.QuoteName(strTable))
            conn.ExecuteInner("CREATE TEMP TABLE " & JetSql.QuoteName(strTable) & " (" & String.Join(", ", aDefs) & ")")
            If n = 0 Then Exit Sub
            Using tx As DbTransaction = conn.Inner.BeginTransaction()
                Using cmd As DbCommand = conn.Inner.CreateCommand()
                    cmd.Transaction = tx
                    cmd.CommandText = "INSERT INTO temp." & JetSql.QuoteName(strTable) & " VALUES (" & String.Join(", ", Enumerable.Range(0, n).Select(Function(i) "@v" & i)) & ")"
                    For i As Integer = 0 To n - 1
                        Dim p As DbParameter = cmd.CreateParameter()
                        p.ParameterName = "@v" & i
                        cmd.Parameters.Add(p)
                    Next
                    For Each r As Object() In aRows
                        For i As Integer = 0 To n - 1
                            cmd.Parameters(i).Value = TypedValue(If(i < r.Length, r(i), Nothing), aTypes(i))
                        Next
                        cmd.ExecuteNonQuery()
                    Next
                End Using
                tx.Commit()
            End Using
        End Sub
#End Region

#Region " Excel "
        ''' <summary>Column number (1 = A) of a column's letters.</summary>
        Private Shared Function ColumnNumber(ByVal strLetters As String) As Integer
            Dim n As Integer = 0
            For Each c As Char In strLetters.ToUpperInvariant()
                n = n * 26 + (AscW(c) - AscW("A"c) + 1)
            Next
            Return n
        End Function

        ''' <summary>Loads a sheet ("Sheet1$" or "Sheet1$A1:C10") of the workbook attached as strSchema.</summary>
        Friend Shared Sub LoadSheet(ByVal conn As OleDbConnection, ByVal strSchema As String, ByVal strSheetSpec As String, ByVal blnHeader As Boolean, ByVal strTable As String)
            Dim strSheet As String = strSheetSpec
            Dim strRange As String = ""
            Dim i As Integer = strSheetSpec.LastIndexOf("$"c)
            If i >= 0 Then
                strSheet = strSheetSpec.Substring(0, i)
                strRange = strSheetSpec.Substring(i + 1)
            End If
            ' the cells as they are: a column may hold numbers and text (IMEX=1 reads it as text)
            Dim dt As New DataTable
            Try
                Using cmd As DbCommand = conn.Inner.CreateCommand()
                    cmd.CommandText = "SELECT rowid AS ""__row"", * FROM " & strSchema & "." & JetSql.QuoteName(strSheet) & " ORDER BY rowid"
                    Using r As DbDataReader = cmd.ExecuteReader()
                        For c As Integer = 0 To r.FieldCount - 1
                            dt.Columns.Add(r.GetName(c), GetType(Object))
                        Next
                        While r.Read()
                            Dim aCells(r.FieldCount - 1) As Object
                            r.GetValues(aCells)
                            dt.Rows.Add(aCells)
                        End While
                    End Using
                End Using
            Catch ex As Exception
                Throw New OleDbException("The Microsoft Jet database engine could not find the object '" & strSheetSpec & "'.  Make sure the object exists and that you spell its name and the path name correctly.")
            End Try
            Dim intCol1 As Integer = 1, intCol2 As Integer = dt.Columns.Count - 1
            Dim intRow1 As Long = 1, intRow2 As Long = Long.MaxValue
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(strRange, "^([A-Za-z]+)(\d*)(?::([A-Za-z]+)(\d*))?$")
            If m.Success Then
                intCol1 = ColumnNumber(m.Groups(1).Value)
                If m.Groups(2).Value.Length > 0 Then intRow1 = CLng(m.Groups(2).Value)
                If m.Groups(3).Success AndAlso m.Groups(3).Value.Length > 0 Then intCol2 = Math.Min(intCol2, ColumnNumber(m.Groups(3).Value))
                If m.Groups(4).Success AndAlso m.Groups(4).Value.Length > 0 Then intRow2 = CLng(m.Groups(4).Value)
            End If
            ' the sheet's rows: row 1 is the table's column names, unless they are F1, F2, ...
            Dim blnGrid As Boolean = True
            For c As Integer = 1 To dt.Columns.Count - 1
                If Not String.Equals(dt.Columns(c).ColumnName, "F" & c, StringComparison.OrdinalIgnoreCase) Then blnGrid = False
            Next
            Dim aSheetRows As New List(Of KeyValuePair(Of Long, Object()))
            If Not blnGrid Then
                Dim aHeader(dt.Columns.Count - 1) As Object
                For c As Integer = 1 To dt.Columns.Count - 1
                    ' a blank heading cell was written as F<column>
                    aHeader(c) = If(String.Equals(dt.Columns(c).ColumnName, "F" & c, StringComparison.OrdinalIgnoreCase), DBNull.Value, CObj(dt.Columns(c).ColumnName))
                Next
                aSheetRows.Add(New KeyValuePair(Of Long, Object())(1, aHeader))
            End If
            For Each r As DataRow In dt.Rows
                aSheetRows.Add(New KeyValuePair(Of Long, Object())(If(blnGrid, Convert.ToInt64(r(0)), aSheetRows.Count + 1), r.ItemArray))
            Next
            Dim aRows As New List(Of Object())
            For Each kv As KeyValuePair(Of Long, Object()) In aSheetRows
                Dim lngRow As Long = kv.Key
                Dim r As Object() = kv.Value
                If lngRow < intRow1 OrElse lngRow > intRow2 Then Continue For
                Dim aValues As New List(Of Object)
                For c As Integer = intCol1 To intCol2
                    aValues.Add(r(c))
                Next
                aRows.Add(aValues.ToArray())
            Next
            Dim intWidth As Integer = intCol2 - intCol1 + 1
            While intWidth > 0 AndAlso aRows.All(Function(x) JetValues.IsNull(x(intWidth - 1)) OrElse Convert.ToString(x(intWidth - 1)).Length = 0)
                intWidth -= 1
            End While
            Dim aNames As New List(Of String)
            For c As Integer = 0 To intWidth - 1
                aNames.Add("F" & (c + 1))
            Next
            If blnHeader AndAlso aRows.Count > 0 Then
                For c As Integer = 0 To intWidth - 1
                    Dim objHeader As Object = aRows(0)(c)
                    If Not JetValues.IsNull(objHeader) AndAlso JetValues.ToText(objHeader).Trim().Length > 0 Then aNames(c) = JetValues.ToText(objHeader).Trim()
                Next
                aRows.RemoveAt(0)
            End If
            aRows = aRows.Select(Function(x) x.Take(intWidth).ToArray()).ToList()
            LoadTable(conn, strTable, aNames, aRows)
        End Sub

        ''' <summary>Writes a table as a sheet of the workbook file (made when missing), in the format of
        ''' stubs/Excel: the field names as the table's columns, the rows as sheet rows 2, 3, ...</summary>
        Friend Shared Sub WriteSheet(ByVal strWorkbook As String, ByVal strSheet As String, ByVal dt As DataTable)
            Using cn As New SqliteConnection("Data Source=" & strWorkbook & ";Version=3;Pooling=False;")
                cn.Open()
                Dim n As Integer = dt.Columns.Count
                Dim aNames As New List(Of String)
                For i As Integer = 0 To n - 1
                    Dim strName As String = dt.Columns(i).ColumnName
                    If strName.Length = 0 OrElse aNames.Exists(Function(x) String.Equals(x, strName, StringComparison.OrdinalIgnoreCase)) Then strName = "F" & (i + 1)
                    aNames.Add(strName)
                Next
                Using cmd As SqliteCommand = cn.CreateCommand()
                    cmd.CommandText = "SELECT count(*) FROM sqlite_master WHERE type='table' AND name=" & JetSql.QuoteText(strSheet) & " COLLATE NOCASE"
                    If CLng(cmd.ExecuteScalar()) > 0 Then Throw New OleDbException("Table '" & strSheet & "' already exists.")
                    cmd.CommandText = "CREATE TABLE " & JetSql.QuoteName(strSheet) & " (" & String.Join(", ", aNames.Select(Function(x) JetSql.QuoteName(x))) & ")"
                    cmd.ExecuteNonQuery()
                End Using
                Using tx As SqliteTransaction = cn.BeginTransaction()
                    Using cmd As SqliteCommand = cn.CreateCommand()
                        cmd.Transaction = tx
                        cmd.CommandText = "INSERT INTO " & JetSql.QuoteName(strSheet) & " VALUES (" & String.Join(", ", Enumerable.Range(1, n).Select(Function(i) "@v" & i)) & ")"
                        For i As Integer = 1 To n
                            cmd.Parameters.Add(New SqliteParameter("@v" & i))
                        Next
                        For Each r As DataRow In dt.Rows
                            For i As Integer = 0 To n - 1
                                Dim o As Object = r(i)
                                If TypeOf o Is Date Then o = JetValues.DateText(CDate(o))
                                If TypeOf o Is Boolean Then o = If(CBool(o), 1L, 0L)
                                If TypeOf o Is Decimal OrElse TypeOf o Is Single Then o = Convert.ToDouble(o)
                                cmd.Parameters(i).Value = o
                            Next
                            cmd.ExecuteNonQuery()
                        Next
                    End Using
                    tx.Commit()
                End Using
            End Using
        End Sub
#End Region

#Region " Text "
        Private Shared Function SplitLine(ByVal strLine As String, ByVal strDelimiter As String) As List(Of String)
            Dim aFields As New List(Of String)
            Dim sb As New StringBuilder
            Dim blnQuoted As Boolean = False
            Dim i As Integer = 0
            While i < strLine.Length
                Dim c As Char = strLine(i)
                If blnQuoted Then
                    If c = """"c Then
                        If i + 1 < strLine.Length AndAlso strLine(i + 1) = """"c Then
                            sb.Append(""""c) : i += 1
                        Else
                            blnQuoted = False
                        End If
                    Else
                        sb.Append(c)
                    End If
                ElseIf c = """"c Then
                    blnQuoted = True
                ElseIf c = strDelimiter(0) Then
                    aFields.Add(sb.ToString()) : sb.Clear()
                Else
                    sb.Append(c)
                End If
                i += 1
            End While
            aFields.Add(sb.ToString())
            Return aFields
        End Function

        Friend Shared Sub LoadCsv(ByVal conn As OleDbConnection, ByVal strFile As String, ByVal blnHeader As Boolean, ByVal strDelimiter As String, ByVal strTable As String)
            If Not File.Exists(strFile) Then Throw New OleDbException("The Microsoft Jet database engine could not find the object '" & Path.GetFileName(strFile) & "'.  Make sure the object exists and that you spell its name and the path name correctly.")
            Dim aRows As New List(Of Object())
            Dim aNames As New List(Of String)
            Dim blnFirst As Boolean = True
            For Each strLine As String In File.ReadAllLines(strFile)
                If strLine.Trim().Length = 0 Then Continue For
                Dim aFields As List(Of String) = SplitLine(strLine, strDelimiter)
                If blnFirst AndAlso blnHeader Then
                    aNames = aFields.Select(Function(x) x.Trim()).ToList()
                Else
                    aRows.Add(aFields.Cast(Of Object).ToArray())
                End If
                blnFirst = False
            Next
            Dim intWidth As Integer = Math.Max(aNames.Count, If(aRows.Count = 0, 0, aRows.Max(Function(x) x.Length)))
            While aNames.Count < intWidth
                aNames.Add("F" & (aNames.Count + 1))
            End While
            LoadTable(conn, strTable, aNames, aRows)
        End Sub

        Friend Shared Sub WriteCsv(ByVal strFile As String, ByVal dt As DataTable)
            Dim sb As New StringBuilder
            sb.AppendLine(String.Join(",", dt.Columns.Cast(Of DataColumn).Select(Function(c) """" & c.ColumnName.Replace("""", """""") & """")))
            For Each r As DataRow In dt.Rows
                sb.AppendLine(String.Join(",", r.ItemArray.Select(Function(o) If(TypeOf o Is String, """" & CStr(o).Replace("""", """""") & """", If(TypeOf o Is Date, JetValues.DateText(CDate(o)), JetValues.ToText(o))))))
            Next
            File.WriteAllText(strFile, sb.ToString())
        End Sub
#End Region

#Region " dBase "
        Friend Shared Sub LoadDbf(ByVal conn As OleDbConnection, ByVal strFile As String, ByVal strTable As String)
            If Not File.Exists(strFile) Then Throw New OleDbException("The Microsoft Jet database engine could not find the object '" & Path.GetFileName(strFile) & "'.  Make sure the object exists and that you spell its name and the path name correctly.")
            Dim ab As Byte() = File.ReadAllBytes(strFile)
            Dim intRecords As Integer = BitConverter.ToInt32(ab, 4)
            Dim intHeader As Integer = BitConverter.ToInt16(ab, 8)
            Dim intRecordLength As Integer = BitConverter.ToInt16(ab, 10)
            Dim aNames As New List(Of String)
            Dim aKinds As New List(Of Char)
            Dim aLengths As New List(Of Integer)
            Dim aDecimals As New List(Of Integer)
            Dim p As Integer = 32
            While p + 32 <= ab.Length AndAlso ab(p) <> &HD
                aNames.Add(Encoding.ASCII.GetString(ab, p, 11).TrimEnd(ChrW(0), " "c))
                aKinds.Add(ChrW(ab(p + 11)))
                aLengths.Add(ab(p + 16))
                aDecimals.Add(ab(p + 17))
                p += 32
            End While
            Dim astrTypes(aNames.Count - 1) As String
            For i As Integer = 0 To aNames.Count - 1
                Select Case Char.ToUpperInvariant(aKinds(i))
                    Case "N"c, "F"c : astrTypes(i) = If(aDecimals(i) = 0 AndAlso aLengths(i) < 10, "INTEGER", "DOUBLE")
                    Case "D"c : astrTypes(i) = "DATETIME"
                    ' A logical field becomes an INTEGER column holding 1 or 0 here, whereas Jet's
                    ' dBase driver returns it as a Boolean (Yes/No) field.
                    Case "L"c : astrTypes(i) = "INTEGER"
                    Case Else : astrTypes(i) = "TEXT"
                End Select
            Next
            Dim enc As Encoding = Encoding.GetEncoding(1252)
            Dim aRows As New List(Of Object())
            For r As Integer = 0 To intRecords - 1
                Dim q As Integer = intHeader + r * intRecordLength
                If q + intRecordLength > ab.Length Then Exit For
                If ab(q) = AscW("*"c) Then Continue For
                q += 1
                Dim aValues(aNames.Count - 1) As Object
                For i As Integer = 0 To aNames.Count - 1
                    Dim s As String = enc.GetString(ab, q, aLengths(i)).Trim()
                    q += aLengths(i)
                    Select Case astrTypes(i)
                        Case "DATETIME"
                            Dim d As Date
                            aValues(i) = If(Date.TryParseExact(s, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d), CObj(JetValues.DateText(d)), DBNull.Value)
                        Case "INTEGER", "DOUBLE"
                            If Char.ToUpperInvariant(aKinds(i)) = "L"c Then
                                aValues(i) = If(s.Length = 0 OrElse s = "?", CObj(DBNull.Value), If("TtYy".Contains(s(0)), CObj(1L), CObj(0L)))
                            Else
                                Dim d As Double
                                aValues(i) = If(Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d), CObj(d), DBNull.Value)
                            End If
                        Case Else
                            aValues(i) = s
                    End Select
                Next
                aRows.Add(aValues)
            Next
            LoadTable(conn, strTable, aNames, aRows, astrTypes)
        End Sub

        ''' <summary>Writes a table as a dBase file (names cut to 10 characters, as the dBase driver does).</summary>
        Friend Shared Sub WriteDbf(ByVal strFile As String, ByVal dt As DataTable)
            If File.Exists(strFile) Then Throw New OleDbException("Table '" & Path.GetFileNameWithoutExtension(strFile) & "' already exists.")
            Dim enc As Encoding = Encoding.GetEncoding(1252)
            Dim n As Integer = dt.Columns.Count
            Dim aKinds(n - 1) As Char
            Dim aLengths(n - 1) As Integer
            Dim aDecimals(n - 1) As Integer
            Dim aNames(n - 1) As String
            Dim aUsed As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To n - 1
                Dim c As DataColumn = dt.Columns(i)
                Dim strName As String = New String(c.ColumnName.Where(Function(x) Char.IsLetterOrDigit(x) OrElse x = "_"c).ToArray())
                If strName.Length = 0 Then strName = "F" & (i + 1)
                If strName.Length > 10 Then strName = strName.Substring(0, 10)
                Dim k As Integer = 1
                While aUsed.Contains(strName)
                    strName = strName.Substring(0, Math.Min(strName.Length, 9 - k.ToString().Length)) & "_" & k
                    k += 1
                End While
                aUsed.Add(strName)
                aNames(i) = strName.ToUpperInvariant()
                Dim t As Type = c.DataType
                If t Is GetType(Date) Then
                    aKinds(i) = "D"c : aLengths(i) = 8
                ElseIf t Is GetType(Boolean) Then
                    aKinds(i) = "L"c : aLengths(i) = 1
                ElseIf t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) OrElse t Is GetType(Byte) Then
                    aKinds(i) = "N"c : aLengths(i) = 11
                ElseIf t Is GetType(Double) OrElse t Is GetType(Single) OrElse t Is GetType(Decimal) Then
                    aKinds(i) = "N"c : aLengths(i) = 20 : aDecimals(i) = 5
                Else
                    aKinds(i) = "C"c
                    Dim intMax As Integer = 1
                    For Each r As DataRow In dt.Rows
                        If Not JetValues.IsNull(r(i)) Then intMax = Math.Max(intMax, JetValues.ToText(r(i)).Length)
                    Next
                    aLengths(i) = Math.Min(254, intMax)
                End If
            Next
            Dim intRecordLength As Integer = 1 + aLengths.Sum()
            Dim intHeader As Integer = 32 + 32 * n + 1
            Using fs As New FileStream(strFile, FileMode.CreateNew), bw As New BinaryWriter(fs)
                bw.Write(CByte(3))
                bw.Write(CByte(Date.Today.Year - 1900)) : bw.Write(CByte(Date.Today.Month)) : bw.Write(CByte(Date.Today.Day))
                bw.Write(dt.Rows.Count)
                bw.Write(CShort(intHeader))
                bw.Write(CShort(intRecordLength))
                bw.Write(New Byte(19) {})
                For i As Integer = 0 To n - 1
                    Dim abName(10) As Byte
                    Encoding.ASCII.GetBytes(aNames(i), 0, aNames(i).Length, abName, 0)
                    bw.Write(abName)
                    bw.Write(CByte(AscW(aKinds(i))))
                    bw.Write(New Byte(3) {})
                    bw.Write(CByte(aLengths(i)))
                    bw.Write(CByte(aDecimals(i)))
                    bw.Write(New Byte(13) {})
                Next
                bw.Write(CByte(&HD))
                For Each r As DataRow In dt.Rows
                    bw.Write(CByte(AscW(" "c)))
                    For i As Integer = 0 To n - 1
                        Dim o As Object = r(i)
                        Dim s As String
                        If JetValues.IsNull(o) Then
                            s = ""
                        ElseIf aKinds(i) = "D"c Then
                            s = CDate(o).ToString("yyyyMMdd", CultureInfo.InvariantCulture)
                        ElseIf aKinds(i) = "L"c Then
                            s = If(CBool(o), "T", "F")
                        ElseIf aKinds(i) = "N"c Then
                            s = If(aDecimals(i) = 0, Convert.ToInt64(o).ToString(CultureInfo.InvariantCulture), Convert.ToDouble(o).ToString("F" & aDecimals(i), CultureInfo.InvariantCulture))
                            s = s.PadLeft(aLengths(i))
                        Else
                            s = JetValues.ToText(o)
                        End If
                        If s.Length > aLengths(i) Then s = s.Substring(0, aLengths(i))
                        bw.Write(enc.GetBytes(s.PadRight(aLengths(i))))
                    Next
                Next
                bw.Write(CByte(&H1A))
            End Using
        End Sub
#End Region

    End Class

End Namespace

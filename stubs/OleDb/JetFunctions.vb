' Stand-in for the built-in functions of the Jet/ACE SQL engine (Access), and the few Oracle and
' SQL Server ones the code sends, given to SQLite as application-defined functions. Part of the
' OleDb stand-in (stubs/OleDb), which hands System.Data.OleDb on to SQLite through Mono.Data.Sqlite.
Imports System
Imports System.Collections.Generic
Imports System.Globalization
Imports Microsoft.VisualBasic
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>Value conversions shared by the functions, the translator and the reader.</summary>
    Friend NotInheritable Class JetValues
        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"
        Private Shared ReadOnly s_astrDateFormats As String() = {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm", "yyyyMMdd"}

        Friend Shared Function IsNull(ByVal objValue As Object) As Boolean
            Return objValue Is Nothing OrElse TypeOf objValue Is DBNull
        End Function

        ''' <summary>A date as SQLite keeps it: text that sorts and compares as a date.</summary>
        Friend Shared Function DateText(ByVal dtmValue As Date) As String
            Return dtmValue.ToString(DateFormat, CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function TryDate(ByVal objValue As Object, ByRef dtmResult As Date) As Boolean
            If IsNull(objValue) Then Return False
            If TypeOf objValue Is Date Then dtmResult = CDate(objValue) : Return True
            If TypeOf objValue Is Double OrElse TypeOf objValue Is Long OrElse TypeOf objValue Is Integer OrElse TypeOf objValue Is Single OrElse TypeOf objValue Is Decimal Then
                Try
                    dtmResult = Date.FromOADate(Convert.ToDouble(objValue))
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
            Dim strValue As String = Convert.ToString(objValue, CultureInfo.InvariantCulture).Trim()
            If strValue.Length = 0 Then Return False
            If Date.TryParseExact(strValue, s_astrDateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, dtmResult) Then Return True
            If Date.TryParse(strValue, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, dtmResult) Then Return True
            Return Date.TryParse(strValue, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, dtmResult)
        End Function

        Friend Shared Function ToDate(ByVal objValue As Object) As Date
            Dim dtmResult As Date
            If TryDate(objValue, dtmResult) Then Return dtmResult
            Throw New InvalidCastException("Data type mismatch in criteria expression.")
        End Function

        Friend Shared Function TryNumber(ByVal objValue As Object, ByRef dblResult As Double) As Boolean
            If IsNull(objValue) Then Return False
            If TypeOf objValue Is String Then
                Return Double.TryParse(CStr(objValue).Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.InvariantCulture, dblResult) _
                    OrElse Double.TryParse(CStr(objValue).Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, dblResult)
            End If
            If TypeOf objValue Is Boolean Then dblResult = If(CBool(objValue), -1, 0) : Return True
            If TypeOf objValue Is Date Then dblResult = CDate(objValue).ToOADate() : Return True
            If TypeOf objValue Is Byte() Then Return False
            dblResult = Convert.ToDouble(objValue, CultureInfo.InvariantCulture)
            Return True
        End Function

        Friend Shared Function ToNumber(ByVal objValue As Object) As Double
            Dim dblResult As Double
            If TryNumber(objValue, dblResult) Then Return dblResult
            Throw New InvalidCastException("Data type mismatch in criteria expression.")
        End Function

        ''' <summary>Text of a value the way Jet turns it into text (2.0 is "2", dates as dates).</summary>
        Friend Shared Function ToText(ByVal objValue As Object) As String
            If IsNull(objValue) Then Return ""
            If TypeOf objValue Is Double OrElse TypeOf objValue Is Single Then Return Convert.ToDouble(objValue).ToString("R", CultureInfo.InvariantCulture)
            If TypeOf objValue Is Date Then Return DateText(CDate(objValue))
            If TypeOf objValue Is Boolean Then Return If(CBool(objValue), "True", "False")
            Return Convert.ToString(objValue, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>True as Jet reads a condition: a non-zero number or the text True.</summary>
        Friend Shared Function IsTrue(ByVal objValue As Object) As Boolean
            If IsNull(objValue) Then Return False
            Dim dblValue As Double
            If TryNumber(objValue, dblValue) Then Return dblValue <> 0
            Return String.Equals(Convert.ToString(objValue), "True", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>A .NET date format from a Jet/VBA one (m is month, n is minute, m after h is minute).</summary>
        Friend Shared Function DotNetDateFormat(ByVal strFormat As String) As String
            Dim sb As New Text.StringBuilder
            Dim i As Integer = 0
            Dim blnAfterHour As Boolean = False
            While i < strFormat.Length
                Dim c As Char = strFormat(i)
                Dim n As Integer = 1
                While i + n < strFormat.Length AndAlso Char.ToLowerInvariant(strFormat(i + n)) = Char.ToLowerInvariant(c)
                    n += 1
                End While
                Select Case Char.ToLowerInvariant(c)
                    Case "y"c
                        sb.Append(If(n >= 3, "yyyy", "yy")) : blnAfterHour = False
                    Case "m"c
                        If blnAfterHour AndAlso n <= 2 Then
                            sb.Append(New String("m"c, n))
                        Else
                            sb.Append(New String("M"c, Math.Min(n, 4)))
                        End If
                        blnAfterHour = False
                    Case "n"c
                        sb.Append(New String("m"c, Math.Min(n, 2))) : blnAfterHour = False
                    Case "d"c
                        sb.Append(New String("d"c, Math.Min(n, 4))) : blnAfterHour = False
                    Case "h"c
                        Dim blnAmPm As Boolean = strFormat.IndexOf("AM/PM", StringComparison.OrdinalIgnoreCase) >= 0
                        sb.Append(New String(If(blnAmPm, "h"c, "H"c), Math.Min(n, 2))) : blnAfterHour = True
                    Case "s"c
                        sb.Append(New String("s"c, Math.Min(n, 2)))
                    Case "a"c
                        If String.Compare(strFormat, i, "AM/PM", 0, 5, StringComparison.OrdinalIgnoreCase) = 0 Then
                            sb.Append("tt") : i += 5 : Continue While
                        End If
                        sb.Append("'a'")
                    Case ":"c, "/"c, "-"c, " "c, "."c, ","c
                        sb.Append("'" & New String(c, n) & "'")
                    Case Else
                        sb.Append("'" & New String(c, n).Replace("'", "") & "'")
                End Select
                i += n
            End While
            Return sb.ToString()
        End Function

        ''' <summary>Format(value, style) as Jet does it, with the named styles and the custom ones.</summary>
        Friend Shared Function Format(ByVal objValue As Object, ByVal strStyle As String) As String
            If IsNull(objValue) Then Return Nothing
            If strStyle Is Nothing OrElse strStyle.Length = 0 Then Return ToText(objValue)
            Dim dtmValue As Date
            Dim dblValue As Double
            Dim blnNumber As Boolean = Not TypeOf objValue Is String AndAlso TryNumber(objValue, dblValue)
            If Not blnNumber AndAlso TypeOf objValue Is String Then blnNumber = TryNumber(objValue, dblValue) AndAlso Not CStr(objValue).Contains("-") AndAlso Not CStr(objValue).Contains("/")
            Select Case strStyle.Trim().ToLowerInvariant()
                Case "general date"
                    If Not TryDate(objValue, dtmValue) Then Return ToText(objValue)
                    If dtmValue.TimeOfDay.Ticks = 0 Then Return dtmValue.ToShortDateString()
                    Return dtmValue.ToString("G")
                Case "long date" : If TryDate(objValue, dtmValue) Then Return dtmValue.ToLongDateString()
                Case "medium date" : If TryDate(objValue, dtmValue) Then Return dtmValue.ToString("dd-MMM-yy")
                Case "short date" : If TryDate(objValue, dtmValue) Then Return dtmValue.ToShortDateString()
                Case "long time" : If TryDate(objValue, dtmValue) Then Return dtmValue.ToLongTimeString()
                Case "medium time" : If TryDate(objValue, dtmValue) Then Return dtmValue.ToString("hh:mm tt")
                Case "short time" : If TryDate(objValue, dtmValue) Then Return dtmValue.ToString("HH:mm")
                Case "general number" : If blnNumber Then Return dblValue.ToString(CultureInfo.CurrentCulture)
                Case "currency" : If blnNumber Then Return dblValue.ToString("C", CultureInfo.CurrentCulture)
                Case "fixed" : If blnNumber Then Return dblValue.ToString("0.00", CultureInfo.CurrentCulture)
                Case "standard" : If blnNumber Then Return dblValue.ToString("#,##0.00", CultureInfo.CurrentCulture)
                Case "percent" : If blnNumber Then Return (dblValue * 100).ToString("0.00", CultureInfo.CurrentCulture) & "%"
                Case "scientific" : If blnNumber Then Return dblValue.ToString("0.00E+00", CultureInfo.CurrentCulture)
                Case "yes/no" : If blnNumber Then Return If(dblValue <> 0, "Yes", "No")
                Case "true/false" : If blnNumber Then Return If(dblValue <> 0, "True", "False")
                Case "on/off" : If blnNumber Then Return If(dblValue <> 0, "On", "Off")
            End Select
            If blnNumber AndAlso strStyle.IndexOfAny("0#".ToCharArray()) >= 0 Then
                Return dblValue.ToString(strStyle, CultureInfo.CurrentCulture)
            End If
            If TryDate(objValue, dtmValue) Then Return dtmValue.ToString(DotNetDateFormat(strStyle), CultureInfo.CurrentCulture)
            Return ToText(objValue)
        End Function
    End Class

    ''' <summary>The functions themselves, called by the small SqliteFunction classes below.</summary>
    Friend NotInheritable Class JetFunctions
        Private Shared s_blnRegistered As Boolean

        ''' <summary>Makes every function known to each SQLite connection opened from now on.</summary>
        Friend Shared Sub RegisterAll()
            If s_blnRegistered Then Exit Sub
            s_blnRegistered = True
            For Each t As Type In GetType(JetFunctions).Assembly.GetTypes()
                If t.Namespace = "System.Data.OleDb" AndAlso t.IsSubclassOf(GetType(SqliteFunction)) AndAlso t.GetCustomAttributes(GetType(SqliteFunctionAttribute), False).Length > 0 Then
                    SqliteFunction.RegisterFunction(t)
                End If
            Next
        End Sub

        Private Shared Function Arg(ByVal a As Object(), ByVal i As Integer) As Object
            If a Is Nothing OrElse i >= a.Length Then Return Nothing
            Return a(i)
        End Function

        Friend Shared Function Invoke(ByVal strName As String, ByVal a As Object()) As Object
            Dim d As Date
            Select Case strName
                Case "JETCAT"
                    Dim sb As New Text.StringBuilder
                    Dim blnAny As Boolean = False
                    For Each o As Object In a
                        If Not JetValues.IsNull(o) Then blnAny = True : sb.Append(JetValues.ToText(o))
                    Next
                    If Not blnAny Then Return DBNull.Value
                    Return sb.ToString()
                Case "JETISNULL"
                    If a.Length >= 2 Then Return If(JetValues.IsNull(a(0)), a(1), a(0))
                    Return If(JetValues.IsNull(Arg(a, 0)), 1L, 0L)
                Case "NZ"
                    If Not JetValues.IsNull(Arg(a, 0)) Then Return a(0)
                    If a.Length >= 2 Then Return a(1)
                    Return ""
                Case "NVL"
                    Return If(JetValues.IsNull(Arg(a, 0)), Arg(a, 1), a(0))
                Case "IIF"
                    Return If(JetValues.IsTrue(Arg(a, 0)), Arg(a, 1), Arg(a, 2))
                Case "SWITCH"
                    For i As Integer = 0 To a.Length - 2 Step 2
                        If JetValues.IsTrue(a(i)) Then Return a(i + 1)
                    Next
                    Return DBNull.Value
                Case "CHOOSE"
                    Dim intIndex As Integer = CInt(JetValues.ToNumber(a(0)))
                    If intIndex < 1 OrElse intIndex >= a.Length Then Return DBNull.Value
                    Return a(intIndex)
            End Select
            ' The rest give Null for a Null argument, as Jet's do.
            If a.Length > 0 AndAlso JetValues.IsNull(a(0)) AndAlso strName <> "NOW" AndAlso strName <> "DATE" AndAlso strName <> "TIME" AndAlso strName <> "GETDATE" Then Return DBNull.Value
            Select Case strName
                Case "MID"
                    Dim s As String = JetValues.ToText(a(0))
                    Dim intStart As Integer = CInt(JetValues.ToNumber(a(1)))
                    If a.Length >= 3 AndAlso Not JetValues.IsNull(a(2)) Then Return Microsoft.VisualBasic.Mid(s, intStart, CInt(JetValues.ToNumber(a(2))))
                    Return Microsoft.VisualBasic.Mid(s, intStart)
                Case "JETLEFT" : Return Microsoft.VisualBasic.Left(JetValues.ToText(a(0)), CInt(JetValues.ToNumber(a(1))))
                Case "JETRIGHT" : Return Microsoft.VisualBasic.Right(JetValues.ToText(a(0)), CInt(JetValues.ToNumber(a(1))))
                Case "LEN" : Return CLng(JetValues.ToText(a(0)).Length)
                Case "INSTR"
                    If a.Length >= 3 AndAlso Not TypeOf a(0) Is String Then
                        If JetValues.IsNull(a(1)) OrElse JetValues.IsNull(a(2)) Then Return DBNull.Value
                        Return CLng(Microsoft.VisualBasic.InStr(CInt(JetValues.ToNumber(a(0))), JetValues.ToText(a(1)), JetValues.ToText(a(2)), CompareMethod.Text))
                    End If
                    If JetValues.IsNull(Arg(a, 1)) Then Return DBNull.Value
                    Return CLng(Microsoft.VisualBasic.InStr(JetValues.ToText(a(0)), JetValues.ToText(a(1)), CompareMethod.Text))
                Case "INSTRREV"
                    If JetValues.IsNull(Arg(a, 1)) Then Return DBNull.Value
                    Return CLng(Microsoft.VisualBasic.InStrRev(JetValues.ToText(a(0)), JetValues.ToText(a(1)), -1, CompareMethod.Text))
                Case "UCASE" : Return JetValues.ToText(a(0)).ToUpper()
                Case "LCASE" : Return JetValues.ToText(a(0)).ToLower()
                Case "CHR" : Return Microsoft.VisualBasic.ChrW(CInt(JetValues.ToNumber(a(0)))).ToString()
                Case "ASC" : Return CLng(Microsoft.VisualBasic.AscW(JetValues.ToText(a(0))))
                Case "SPACE" : Return New String(" "c, CInt(JetValues.ToNumber(a(0))))
                Case "STRING"
                    Dim strChar As String = If(TypeOf a(1) Is String, CStr(a(1)), Microsoft.VisualBasic.ChrW(CInt(JetValues.ToNumber(a(1)))).ToString())
                    Return New String(strChar(0), CInt(JetValues.ToNumber(a(0))))
                Case "STRREVERSE"
                    Dim ac As Char() = JetValues.ToText(a(0)).ToCharArray() : Array.Reverse(ac) : Return New String(ac)
                Case "STRCOMP"
                    If JetValues.IsNull(Arg(a, 1)) Then Return DBNull.Value
                    Dim intMode As Integer = If(a.Length >= 3, CInt(JetValues.ToNumber(a(2))), 0)
                    Return CLng(Math.Sign(String.Compare(JetValues.ToText(a(0)), JetValues.ToText(a(1)), If(intMode = 0, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase))))
                Case "VAL" : Return Microsoft.VisualBasic.Val(JetValues.ToText(a(0)))
                Case "STR"
                    Dim dblValue As Double = JetValues.ToNumber(a(0))
                    Return If(dblValue >= 0, " ", "") & dblValue.ToString(CultureInfo.InvariantCulture)
                Case "CSTR"
                    ' A date (kept as its text here) becomes text the way Jet writes it, so the column is text, not a date.
                    Dim strText As String = JetValues.ToText(a(0))
                    If strText.Length >= 10 AndAlso strText(4) = "-"c AndAlso JetValues.TryDate(strText, d) Then Return JetValues.Format(d, "General Date")
                    Return strText
                ' CCUR, CSNG and CDEC all come back as a plain Double here. Jet's CCur rounds to
                ' four decimal places and CSng keeps only single precision, so CCUR(1.23456) gives
                ' 1.23456 here where Jet gives 1.2346.
                Case "CDBL", "CSNG", "CCUR", "CDEC" : Return JetValues.ToNumber(a(0))
                ' This does no range check. CINT(40000) gives 40000 here, while Jet's CInt raises
                ' an overflow outside -32768 to 32767. Ties still round to even, as in Jet, so
                ' CINT(2.5) gives 2.
                Case "CINT", "CLNG" : Return CLng(Math.Round(JetValues.ToNumber(a(0)), MidpointRounding.ToEven))
                ' CBYTE(300) or CBYTE(-1) comes back as a number here. Jet's CByte raises an
                ' overflow for any value outside 0 to 255.
                Case "CBYTE" : Return CLng(Math.Round(JetValues.ToNumber(a(0)), MidpointRounding.ToEven))
                ' True comes back as 1 here, while Jet's True is -1 (and TryNumber above reads a
                ' Boolean True as -1). A query that tests CBOOL(x) = -1 is therefore false for
                ' every row here.
                Case "CBOOL" : Return If(JetValues.IsTrue(a(0)), 1L, 0L)
                Case "INT" : Return Math.Floor(JetValues.ToNumber(a(0)))
                Case "FIX" : Return Math.Truncate(JetValues.ToNumber(a(0)))
                Case "SGN" : Return CLng(Math.Sign(JetValues.ToNumber(a(0))))
                ' The square root of a negative number gives NaN here, where Jet raises an invalid
                ' procedure call.
                Case "SQR" : Return Math.Sqrt(JetValues.ToNumber(a(0)))
                Case "EXP" : Return Math.Exp(JetValues.ToNumber(a(0)))
                ' LOG of zero gives negative infinity and LOG of a negative number gives NaN here,
                ' where Jet raises an invalid procedure call for both.
                Case "LOG" : Return Math.Log(JetValues.ToNumber(a(0)))
                Case "HEX" : Return Microsoft.VisualBasic.Hex(CLng(JetValues.ToNumber(a(0))))
                Case "ISNUMERIC"
                    Dim dblValue As Double
                    Return If(JetValues.TryNumber(a(0), dblValue), 1L, 0L)
                Case "ISDATE"
                    Return If(JetValues.TryDate(a(0), d), 1L, 0L)
                Case "FORMAT"
                    Return FormatOrNull(a(0), If(a.Length >= 2 AndAlso Not JetValues.IsNull(a(1)), JetValues.ToText(a(1)), ""))
                Case "FORMATNUMBER"
                    Dim intDigits As Integer = If(a.Length >= 2 AndAlso Not JetValues.IsNull(a(1)), CInt(JetValues.ToNumber(a(1))), 2)
                    ' Only the digit count is read, and Jet's further FormatNumber arguments are
                    ' ignored. A count of -1, which Jet takes as the regional default, is passed
                    ' on here as the format string N-1.
                    Return JetValues.ToNumber(a(0)).ToString("N" & intDigits, CultureInfo.CurrentCulture)
                Case "CDATE", "CVDATE" : Return JetValues.DateText(JetValues.ToDate(a(0)))
                Case "JETDATE" : Return If(JetValues.TryDate(a(0), d), CObj(JetValues.DateText(d)), a(0))
                Case "DATEVALUE" : Return JetValues.DateText(JetValues.ToDate(a(0)).Date)
                Case "TIMEVALUE" : Return JetValues.DateText(New Date(1899, 12, 30).Add(JetValues.ToDate(a(0)).TimeOfDay))
                Case "NOW", "GETDATE" : Return JetValues.DateText(Date.Now)
                Case "DATE" : Return JetValues.DateText(Date.Today)
                Case "TIME" : Return JetValues.DateText(New Date(1899, 12, 30).Add(Date.Now.TimeOfDay))
                Case "YEAR" : Return CLng(JetValues.ToDate(a(0)).Year)
                Case "MONTH" : Return CLng(JetValues.ToDate(a(0)).Month)
                Case "DAY" : Return CLng(JetValues.ToDate(a(0)).Day)
                Case "HOUR" : Return CLng(JetValues.ToDate(a(0)).Hour)
                Case "MINUTE" : Return CLng(JetValues.ToDate(a(0)).Minute)
                Case "SECOND" : Return CLng(JetValues.ToDate(a(0)).Second)
                ' The optional first-day-of-week argument, which the -1 argument count lets
                ' through, is ignored here. Sunday is always 1 and Saturday 7, whatever second
                ' argument the query gives.
                Case "WEEKDAY" : Return CLng(JetValues.ToDate(a(0)).DayOfWeek) + 1
                Case "DATESERIAL"
                    Return JetValues.DateText(Microsoft.VisualBasic.DateSerial(CInt(JetValues.ToNumber(a(0))), CInt(JetValues.ToNumber(a(1))), CInt(JetValues.ToNumber(a(2)))))
                Case "DATEADD"
                    If JetValues.IsNull(Arg(a, 2)) Then Return DBNull.Value
                    Return JetValues.DateText(Microsoft.VisualBasic.DateAdd(JetValues.ToText(a(0)), JetValues.ToNumber(a(1)), JetValues.ToDate(a(2))))
                Case "DATEDIFF"
                    If JetValues.IsNull(Arg(a, 1)) OrElse JetValues.IsNull(Arg(a, 2)) Then Return DBNull.Value
                    ' Only the interval and the two dates are read. Jet's optional firstdayofweek
                    ' and firstweekofyear arguments are ignored here, so week intervals always use
                    ' the default first day.
                    Return Microsoft.VisualBasic.DateDiff(JetValues.ToText(a(0)), JetValues.ToDate(a(1)), JetValues.ToDate(a(2)))
                Case "DATEPART"
                    If JetValues.IsNull(Arg(a, 1)) Then Return DBNull.Value
                    ' As with DATEDIFF, Jet's optional week arguments after the date are ignored
                    ' here.
                    Return CLng(Microsoft.VisualBasic.DatePart(JetValues.ToText(a(0)), JetValues.ToDate(a(1))))
                Case "TO_DATE"
                    If a.Length >= 2 AndAlso Not JetValues.IsNull(a(1)) Then
                        Dim dtmResult As Date
                        ' An Oracle format that .NET cannot match against the text falls through
                        ' to the loose parsing in ToDate. There is no error for a mismatch as
                        ' Oracle would raise; an unparseable value still throws the Jet
                        ' type-mismatch error.
                        If Date.TryParseExact(JetValues.ToText(a(0)), OracleFormat(JetValues.ToText(a(1))), CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, dtmResult) Then Return JetValues.DateText(dtmResult)
                    End If
                    Return JetValues.DateText(JetValues.ToDate(a(0)))
                Case "TO_CHAR"
                    If a.Length < 2 Then Return JetValues.ToText(a(0))
                    ' Double and Long values are kept from this date branch, so a number is not
                    ' read as an OLE date. A text value that parses as a date is formatted; any
                    ' other text is returned unchanged.
                    If JetValues.TryDate(a(0), d) AndAlso Not TypeOf a(0) Is Double AndAlso Not TypeOf a(0) Is Long Then Return d.ToString(OracleFormat(JetValues.ToText(a(1))), CultureInfo.InvariantCulture)
                    ' A number given with a format comes back as plain text here. Oracle's TO_CHAR
                    ' would apply the number format instead.
                    Return JetValues.ToText(a(0))
            End Select
            Throw New NotSupportedException("Undefined function '" & strName & "' in expression.")
        End Function

        Private Shared Function FormatOrNull(ByVal objValue As Object, ByVal strStyle As String) As Object
            Dim strResult As String = JetValues.Format(objValue, strStyle)
            If strResult Is Nothing Then Return DBNull.Value
            Return strResult
        End Function

        Private Shared Function OracleFormat(ByVal strFormat As String) As String
            ' Only YYYY, MM, DD, HH24, HH12, MI and SS are rewritten, and the rest of the format
            ' stays in upper case. Oracle's plain HH, a 12-hour clock, stays as .NET HH, a 24-hour
            ' clock. Elements such as MON or YY are not read the way Oracle reads them.
            Return strFormat.ToUpperInvariant().Replace("YYYY", "yyyy").Replace("MM", "MM").Replace("DD", "dd").Replace("HH24", "HH").Replace("HH12", "hh").Replace("MI", "mm").Replace("SS", "ss")
        End Function
    End Class

    ''' <summary>Scalar functions: each class hands its name on to JetFunctions.Invoke.</summary>
    Friend MustInherit Class JetScalar
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            Dim attr As SqliteFunctionAttribute = CType(Me.GetType().GetCustomAttributes(GetType(SqliteFunctionAttribute), False)(0), SqliteFunctionAttribute)
            Return JetFunctions.Invoke(attr.Name.ToUpperInvariant(), args)
        End Function
    End Class

    <SqliteFunction(Name:="JETCAT", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCat : Inherits JetScalar : End Class
    <SqliteFunction(Name:="JETISNULL", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnIsNull : Inherits JetScalar : End Class
    <SqliteFunction(Name:="NZ", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnNz : Inherits JetScalar : End Class
    <SqliteFunction(Name:="NVL", Arguments:=2, FuncType:=FunctionType.Scalar)> Friend Class JetFnNvl : Inherits JetScalar : End Class
    <SqliteFunction(Name:="IIF", Arguments:=3, FuncType:=FunctionType.Scalar)> Friend Class JetFnIif : Inherits JetScalar : End Class
    <SqliteFunction(Name:="SWITCH", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnSwitch : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CHOOSE", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnChoose : Inherits JetScalar : End Class
    <SqliteFunction(Name:="MID", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnMid : Inherits JetScalar : End Class
    <SqliteFunction(Name:="JETLEFT", Arguments:=2, FuncType:=FunctionType.Scalar)> Friend Class JetFnLeft : Inherits JetScalar : End Class
    <SqliteFunction(Name:="JETRIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)> Friend Class JetFnRight : Inherits JetScalar : End Class
    <SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnLen : Inherits JetScalar : End Class
    <SqliteFunction(Name:="INSTR", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnInStr : Inherits JetScalar : End Class
    <SqliteFunction(Name:="INSTRREV", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnInStrRev : Inherits JetScalar : End Class
    <SqliteFunction(Name:="UCASE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnUCase : Inherits JetScalar : End Class
    <SqliteFunction(Name:="LCASE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnLCase : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CHR", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnChr : Inherits JetScalar : End Class
    <SqliteFunction(Name:="ASC", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnAsc : Inherits JetScalar : End Class
    <SqliteFunction(Name:="SPACE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnSpace : Inherits JetScalar : End Class
    <SqliteFunction(Name:="STRING", Arguments:=2, FuncType:=FunctionType.Scalar)> Friend Class JetFnString : Inherits JetScalar : End Class
    <SqliteFunction(Name:="STRREVERSE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnStrReverse : Inherits JetScalar : End Class
    <SqliteFunction(Name:="STRCOMP", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnStrComp : Inherits JetScalar : End Class
    <SqliteFunction(Name:="VAL", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnVal : Inherits JetScalar : End Class
    <SqliteFunction(Name:="STR", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnStr : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CSTR", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCStr : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CDBL", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCDbl : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CSNG", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCSng : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CCUR", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCCur : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CDEC", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCDec : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CINT", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCInt : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CLNG", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCLng : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CBYTE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCByte : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CBOOL", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCBool : Inherits JetScalar : End Class
    <SqliteFunction(Name:="INT", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnInt : Inherits JetScalar : End Class
    <SqliteFunction(Name:="FIX", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnFix : Inherits JetScalar : End Class
    <SqliteFunction(Name:="SGN", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnSgn : Inherits JetScalar : End Class
    <SqliteFunction(Name:="SQR", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnSqr : Inherits JetScalar : End Class
    <SqliteFunction(Name:="EXP", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnExp : Inherits JetScalar : End Class
    <SqliteFunction(Name:="LOG", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnLog : Inherits JetScalar : End Class
    <SqliteFunction(Name:="HEX", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnHex : Inherits JetScalar : End Class
    <SqliteFunction(Name:="ISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnIsNumeric : Inherits JetScalar : End Class
    <SqliteFunction(Name:="ISDATE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnIsDate : Inherits JetScalar : End Class
    <SqliteFunction(Name:="FORMAT", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnFormat : Inherits JetScalar : End Class
    <SqliteFunction(Name:="FORMATNUMBER", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnFormatNumber : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CDATE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCDate : Inherits JetScalar : End Class
    <SqliteFunction(Name:="JETDATE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnJetDate : Inherits JetScalar : End Class
    <SqliteFunction(Name:="CVDATE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnCVDate : Inherits JetScalar : End Class
    <SqliteFunction(Name:="DATEVALUE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnDateValue : Inherits JetScalar : End Class
    <SqliteFunction(Name:="TIMEVALUE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnTimeValue : Inherits JetScalar : End Class
    <SqliteFunction(Name:="NOW", Arguments:=0, FuncType:=FunctionType.Scalar)> Friend Class JetFnNow : Inherits JetScalar : End Class
    <SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)> Friend Class JetFnGetDate : Inherits JetScalar : End Class
    <SqliteFunction(Name:="DATE", Arguments:=0, FuncType:=FunctionType.Scalar)> Friend Class JetFnDate : Inherits JetScalar : End Class
    <SqliteFunction(Name:="TIME", Arguments:=0, FuncType:=FunctionType.Scalar)> Friend Class JetFnTime : Inherits JetScalar : End Class
    <SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnYear : Inherits JetScalar : End Class
    <SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnMonth : Inherits JetScalar : End Class
    <SqliteFunction(Name:="DAY", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnDay : Inherits JetScalar : End Class
    <SqliteFunction(Name:="HOUR", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnHour : Inherits JetScalar : End Class
    <SqliteFunction(Name:="MINUTE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnMinute : Inherits JetScalar : End Class
    <SqliteFunction(Name:="SECOND", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class JetFnSecond : Inherits JetScalar : End Class
    <SqliteFunction(Name:="WEEKDAY", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnWeekday : Inherits JetScalar : End Class
    <SqliteFunction(Name:="DATESERIAL", Arguments:=3, FuncType:=FunctionType.Scalar)> Friend Class JetFnDateSerial : Inherits JetScalar : End Class
    <SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)> Friend Class JetFnDateAdd : Inherits JetScalar : End Class
    <SqliteFunction(Name:="DATEDIFF", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnDateDiff : Inherits JetScalar : End Class
    <SqliteFunction(Name:="DATEPART", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnDatePart : Inherits JetScalar : End Class
    <SqliteFunction(Name:="TO_DATE", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnToDate : Inherits JetScalar : End Class
    <SqliteFunction(Name:="TO_CHAR", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class JetFnToChar : Inherits JetScalar : End Class

    ''' <summary>Aggregates Jet has and SQLite lacks: First, Last (and their forms that skip Null,
    ''' used for the cells of a crosstab), StDev, StDevP, Var, VarP.</summary>
    Friend MustInherit Class JetAggregate
        Inherits SqliteFunction
        Protected MustOverride Function Result(ByVal aValues As List(Of Object)) As Object
        Protected Overridable ReadOnly Property SkipNull() As Boolean
            Get
                Return True
            End Get
        End Property
        Public Overrides Sub [Step](ByVal args As Object(), ByVal stepNumber As Integer, ByRef contextData As Object)
            If contextData Is Nothing Then contextData = New List(Of Object)
            Dim objValue As Object = If(args.Length > 0, args(0), Nothing)
            If SkipNull AndAlso JetValues.IsNull(objValue) Then Exit Sub
            DirectCast(contextData, List(Of Object)).Add(objValue)
        End Sub
        Public Overrides Function Final(ByVal contextData As Object) As Object
            Dim aValues As List(Of Object) = TryCast(contextData, List(Of Object))
            If aValues Is Nothing OrElse aValues.Count = 0 Then Return DBNull.Value
            Dim objResult As Object = Result(aValues)
            If objResult Is Nothing Then Return DBNull.Value
            Return objResult
        End Function
        Protected Shared Function Variance(ByVal aValues As List(Of Object), ByVal blnSample As Boolean) As Object
            Dim n As Integer = aValues.Count
            If n < If(blnSample, 2, 1) Then Return Nothing
            Dim dblMean As Double = 0
            For Each o As Object In aValues : dblMean += JetValues.ToNumber(o) : Next
            dblMean /= n
            Dim dblSum As Double = 0
            For Each o As Object In aValues : dblSum += (JetValues.ToNumber(o) - dblMean) ^ 2 : Next
            Return dblSum / If(blnSample, n - 1, n)
        End Function
    End Class

    <SqliteFunction(Name:="JETFIRST", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetAggFirst : Inherits JetAggregate
        Protected Overrides ReadOnly Property SkipNull() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides Function Result(ByVal aValues As List(Of Object)) As Object
            Return aValues(0)
        End Function
    End Class
    <SqliteFunction(Name:="JETLAST", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetAggLast : Inherits JetAggregate
        Protected Overrides ReadOnly Property SkipNull() As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides Function Result(ByVal aValues As List(Of Object)) As Object
            Return aValues(aValues.Count - 1)
        End Function
    End Class
    <SqliteFunction(Name:="JETFIRSTNN", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetAggFirstNN : Inherits JetAggregate
        Protected Overrides Function Result(ByVal aValues As List(Of Object)) As Object
            Return aValues(0)
        End Function
    End Class
    <SqliteFunction(Name:="JETLASTNN", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetAggLastNN : Inherits JetAggregate
        Protected Overrides Function Result(ByVal aValues As List(Of Object)) As Object
            Return aValues(aValues.Count - 1)
        End Function
    End Class
    <SqliteFunction(Name:="STDEV", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetAggStDev : Inherits JetAggregate
        Protected Overrides Function Result(ByVal aValues As List(Of Object)) As Object
            Dim v As Object = Variance(aValues, True)
            Return If(v Is Nothing, Nothing, CObj(Math.Sqrt(CDbl(v))))
        End Function
    End Class
    <SqliteFunction(Name:="STDEVP", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetAggStDevP : Inherits JetAggregate
        Protected Overrides Function Result(ByVal aValues As List(Of Object)) As Object
            Dim v As Object = Variance(aValues, False)
            Return If(v Is Nothing, Nothing, CObj(Math.Sqrt(CDbl(v))))
        End Function
    End Class
    <SqliteFunction(Name:="VAR", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetAggVar : Inherits JetAggregate
        Protected Overrides Function Result(ByVal aValues As List(Of Object)) As Object
            Return Variance(aValues, True)
        End Function
    End Class
    <SqliteFunction(Name:="VARP", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetAggVarP : Inherits JetAggregate
        Protected Overrides Function Result(ByVal aValues As List(Of Object)) As Object
            Return Variance(aValues, False)
        End Function
    End Class

End Namespace

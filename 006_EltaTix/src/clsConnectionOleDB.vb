Option Compare Text

''' <summary>
''' The OLE DB connection to a file database (Access .mdb/.accdb, or an Excel workbook) and the
''' per-database spelling of table names, field names, dates and quotes in SQL text. The database
''' type index is the one of clsConnectionSQL: 0 Access, 1 SQL Server, 2 MySQL, 3 Oracle.
''' </summary>
Public Class clsConnectionOleDB
    Private m_strConnectionFilePath As String
    Private m_strConnectionString As String

    Public Sub New()
        InitializeAll()
    End Sub

    Public Property ConnectionFilePath() As String
        Get
            Return m_strConnectionFilePath
        End Get
        Set(ByVal value As String)
            m_strConnectionFilePath = value
        End Set
    End Property

    Public ReadOnly Property ConnectionString() As String
        Get
            SetUpConnection()
            Return m_strConnectionString
        End Get
    End Property

    ''' <summary>
    ''' True when the file is of the Office 2007 formats, which need the ACE provider.
    ''' </summary>
    Public ReadOnly Property IsOffice2007() As Boolean
        Get
            Return IsOffice2007File(m_strConnectionFilePath)
        End Get
    End Property

    ''' <summary>
    ''' The provider part of the connection string, ending with "Data Source=".
    ''' </summary>
    Public ReadOnly Property ConnectionProviderString() As String
        Get
            If IsOffice2007 Then Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        End Get
    End Property

    Public Sub InitializeAll()
        m_strConnectionFilePath = ""
        m_strConnectionString = ""
    End Sub

    Public Sub SetUpConnection()
        If m_strConnectionFilePath Is Nothing OrElse Len(m_strConnectionFilePath) = 0 Then
            m_strConnectionString = ""
        Else
            m_strConnectionString = ConnectionProviderString & m_strConnectionFilePath & ";"
        End If
    End Sub

    ''' <summary>
    ''' The connection string for ConnectionFilePath, with the provider that the other file, the
    ''' one to be read through it, needs (ACE for the Office 2007 formats).
    ''' </summary>
    Public Function ConnectionStringBasedOnOtherInfo(ByVal strGivenOtherFilePath As String) As String
        If IsOffice2007 OrElse IsOffice2007File(strGivenOtherFilePath) Then Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & m_strConnectionFilePath & ";"
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_strConnectionFilePath & ";"
    End Function

    ''' <summary>
    ''' The Extended Properties to put after ConnectionString for a workbook: IMEX=1 reads mixed
    ''' columns as text, HDR tells whether the first row holds the field names, and the last one
    ''' opens the workbook read-only.
    ''' </summary>
    Public Function SetupExcelExtendedProperties(ByVal blnIMEX As Boolean, ByVal blnHDR As Boolean, ByVal blnReadOnly As Boolean) As String
        Dim strExcel As String = "Excel 8.0"
        If IsOffice2007 Then strExcel = "Excel 12.0 Xml"
        If blnHDR Then strExcel = strExcel & ";HDR=Yes" Else strExcel = strExcel & ";HDR=No"
        If blnIMEX Then strExcel = strExcel & ";IMEX=1"
        If blnReadOnly Then strExcel = strExcel & ";ReadOnly=True"
        Return "Extended Properties=""" & strExcel & """;"
    End Function

    ''' <summary>
    ''' Access and SQL Server take [names]; MySQL takes `names`; Oracle takes "names".
    ''' </summary>
    Public Sub TableAndFieldNameHandler(ByVal intGivenDBTypeIndex As Integer, ByRef strGivenSQL As String)
        If strGivenSQL Is Nothing Then Exit Sub
        If intGivenDBTypeIndex = 2 Then
            strGivenSQL = strGivenSQL.Replace("[", "`").Replace("]", "`")
        ElseIf intGivenDBTypeIndex = 3 Then
            strGivenSQL = strGivenSQL.Replace("[", """").Replace("]", """")
        End If
    End Sub

    ''' <summary>
    ''' Access takes #date# literals; SQL Server and MySQL take 'date'; Oracle takes TO_DATE.
    ''' </summary>
    Public Sub DateTimeFormatHandler(ByVal intGivenDBTypeIndex As Integer, ByRef strGivenSQL As String)
        If strGivenSQL Is Nothing OrElse intGivenDBTypeIndex < 1 OrElse intGivenDBTypeIndex > 3 Then Exit Sub
        strGivenSQL = System.Text.RegularExpressions.Regex.Replace(strGivenSQL, "#([^#']+)#", _
            Function(m As System.Text.RegularExpressions.Match)
                Dim dtmValue As Date
                If Not Date.TryParse(m.Groups(1).Value, dtmValue) Then Return m.Value
                If intGivenDBTypeIndex = 3 Then Return OracleDateTimeValue(dtmValue)
                Return "'" & DateTimeFormatHandler_YYYYMMDD_HHMMSS(dtmValue) & "'"
            End Function)
    End Sub

    Public Function DateTimeFormatHandler_YYYYMMDD_HHMMSS(ByVal dtmGivenDate As Date) As String
        Return dtmGivenDate.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The date as a value in SQL text for the given database type.
    ''' </summary>
    Public Sub OracleDateTimeValueHandler(ByVal intGivenDBTypeIndex As Integer, ByVal dtmGivenDate As Date, ByRef strReturnValue As String)
        If intGivenDBTypeIndex = 3 Then
            strReturnValue = OracleDateTimeValue(dtmGivenDate)
        ElseIf intGivenDBTypeIndex = 1 OrElse intGivenDBTypeIndex = 2 Then
            strReturnValue = "'" & DateTimeFormatHandler_YYYYMMDD_HHMMSS(dtmGivenDate) & "'"
        Else
            strReturnValue = "#" & DateTimeFormatHandler_YYYYMMDD_HHMMSS(dtmGivenDate) & "#"
        End If
    End Sub

    ''' <summary>
    ''' Makes a text value a ready SQL literal: in single quotes, its own quotes doubled, as every database type takes them.
    ''' </summary>
    Public Sub SingleQuoteHandlder(ByVal intGivenDBTypeIndex As Integer, ByRef strGivenValue As String)
        If strGivenValue Is Nothing Then Exit Sub
        strGivenValue = "'" & strGivenValue.Replace("'", "''") & "'"
    End Sub

    ''' <summary>
    ''' Turns a text value into the comparison " ='value'", its quotes doubled.
    ''' </summary>
    Public Sub SingleQuoteHandlderWithEqualSymbol(ByVal intGivenDBTypeIndex As Integer, ByRef strGivenValue As String)
        If strGivenValue Is Nothing Then strGivenValue = ""
        SingleQuoteHandlder(intGivenDBTypeIndex, strGivenValue)
        strGivenValue = " =" & strGivenValue
    End Sub

    Private Function OracleDateTimeValue(ByVal dtmGivenDate As Date) As String
        Return "TO_DATE('" & DateTimeFormatHandler_YYYYMMDD_HHMMSS(dtmGivenDate) & "','YYYY-MM-DD HH24:MI:SS')"
    End Function

    Private Shared Function IsOffice2007File(ByVal strGivenFilePath As String) As Boolean
        If strGivenFilePath Is Nothing Then Return False
        Select Case System.IO.Path.GetExtension(strGivenFilePath).ToLower
            Case ".accdb", ".xlsx", ".xlsm", ".xlsb"
                Return True
        End Select
        Return False
    End Function
End Class

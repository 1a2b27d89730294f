Option Compare Text

Public Class clsConnectionSQL
    'for System Connection
    Private m_strConnectionName As String
    ''' <summary>
    ''' Picks the connection string format: 1 SQL Server, 2 MySQL, 3 Oracle. InitializeAll sets -1,
    ''' which ConnectionType shows as "N/A" and both string builders turn into an empty string.
    ''' </summary>
    Private m_intConnectionTypeIndex As Integer 'not always true
    Private m_strNetworkName As String
    Private m_strServerName As String
    Private m_intPortNumber As Integer
    Private m_strDatabaseName As String
    ''' <summary>
    ''' When True, SQL Server strings use Integrated Security=SSPI and leave out user and password.
    ''' MySQL and Oracle strings ignore this flag and always embed UserName and Password.
    ''' </summary>
    Private m_blmWindowsAuthentication As Boolean
    Private m_strUserName As String
    Private m_strPassword As String
    Private m_strDescription As String
    Private m_blnFlag As Boolean 'unused, but reserverd, maybe be for SystemFlag

    'string build just using those field above,
    'If WindowsAuthentication, then user, password should empty
    'and if not WindowsAuthentication, then user, password should be configured.

    Private m_strConnectionString As String
    ''' <summary>
    ''' Built by SetUpDbConnection_ADO. It holds the SQL Server keys without a Provider part and
    ''' stays empty for every other type.
    ''' </summary>
    Private m_strConnectionString_ADO As String

    Private m_blnUseAsCurrent As Boolean

    Public Sub New()
        InitializeAll()
    End Sub

    ''' <summary>
    ''' Accepts any integer without checking. Anything outside 1 to 3 makes ConnectionString and
    ''' ConnectionString_ADO return an empty string.
    ''' </summary>
    Public Property ConnectionTypeIndex() As Integer
        Get
            Return m_intConnectionTypeIndex
        End Get
        Set(ByVal value As Integer)
            m_intConnectionTypeIndex = value
        End Set
    End Property
    'Read only property:
    'ConnectionType - type of connection, E.g. **SQLServer** or MySQL or Oracle
    Public ReadOnly Property ConnectionType() As String
        Get
            ' Index 0 is reported as Access here, but SetUpConnection has no branch for it and
            ' produces an empty string.
            If m_intConnectionTypeIndex = 0 Then
                Return "Access"
            ElseIf m_intConnectionTypeIndex = 1 Then
                Return "SQL Server"
            ElseIf m_intConnectionTypeIndex = 2 Then
                Return "MySQL"
            ElseIf m_intConnectionTypeIndex = 3 Then
                Return "Oracle"
            Else
                Return "N/A"
            End If
        End Get
    End Property

    Public Property ConnectionName() As String
        Get
            Return m_strConnectionName
        End Get
        Set(ByVal value As String)
            m_strConnectionName = value
        End Set
    End Property

    Public Property NetWorkName() As String
        Get
            Return m_strNetworkName
        End Get
        Set(ByVal value As String)
            m_strNetworkName = value
        End Set
    End Property

    Public Property ServerName() As String
        Get
            Return m_strServerName
        End Get
        Set(ByVal value As String)
            m_strServerName = value
        End Set
    End Property

    Public Property PortNumber() As Integer
        Get
            Return m_intPortNumber
        End Get
        Set(ByVal value As Integer)
            m_intPortNumber = value
        End Set
    End Property

    Public Property WindowsAuthentication() As Boolean
        Get
            Return m_blmWindowsAuthentication
        End Get
        Set(ByVal value As Boolean)
            m_blmWindowsAuthentication = value
        End Set
    End Property

    Public Property DatabaseName() As String
        Get
            Return m_strDatabaseName
        End Get
        Set(ByVal value As String)
            m_strDatabaseName = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return m_strUserName
        End Get
        Set(ByVal value As String)
            m_strUserName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return m_strPassword
        End Get
        Set(ByVal value As String)
            m_strPassword = value
        End Set
    End Property

    Public Property ConnectionDescription() As String
        Get
            Return m_strDescription
        End Get
        Set(ByVal value As String)
            m_strDescription = value
        End Set
    End Property


    Public Property SystemFlag() As Boolean
        Get
            Return m_blnFlag
        End Get
        Set(ByVal value As Boolean)
            m_blnFlag = value
        End Set
    End Property

    Public ReadOnly Property ConnectionString() As String
        Get
            ' The string is rebuilt from the current fields on every read, so edits to ServerName,
            ' Password and the rest show up without an explicit SetUpConnection call.
            SetUpConnection()
            Return m_strConnectionString
        End Get
    End Property

    Public ReadOnly Property ConnectionString_ADO() As String
        Get
            ' Rebuilding the ADO form also rebuilds m_strConnectionString, since
            ' SetUpDbConnection_ADO calls SetUpConnection first.
            SetUpDbConnection_ADO()
            Return m_strConnectionString_ADO
        End Get
    End Property

    Public Property UseAsCurrent() As Boolean
        Get
            Return m_blnUseAsCurrent

        End Get
        Set(ByVal value As Boolean)
            m_blnUseAsCurrent = value

        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Any control or string conversion that calls ToString shows the connection name, which is
        ' empty after InitializeAll.
        Return m_strConnectionName


    End Function

    ''' <summary>
    ''' Runs from the constructor and can be called again to reset: type -1, port 80, Windows
    ''' authentication on, every other string empty and both flags False.
    ''' </summary>
    Public Sub InitializeAll()
        m_strConnectionString = ""
        m_strConnectionString_ADO = ""


        m_strConnectionName = ""
        m_intConnectionTypeIndex = -1
        m_strNetworkName = ""
        m_strServerName = ""

        m_intPortNumber = 80

        m_strDatabaseName = ""
        m_blmWindowsAuthentication = True
        m_strUserName = ""
        m_strPassword = ""
        m_strDescription = ""

        m_blnFlag = False
        m_blnUseAsCurrent = False

    End Sub

    ''' <summary>
    ''' Copies every setting field, and a Nothing argument throws here since no Try surrounds it.
    ''' m_strConnectionString_ADO is not copied, but it is rebuilt on the next ConnectionString_ADO
    ''' read.
    ''' </summary>
    Public Sub CopyAllPropertiesFrom(ByVal objGivenConn As clsConnectionSQL)

        m_strConnectionName = objGivenConn.ConnectionName
        m_intConnectionTypeIndex = objGivenConn.ConnectionTypeIndex
        m_strNetworkName = objGivenConn.NetWorkName
        m_strServerName = objGivenConn.ServerName

        m_intPortNumber = objGivenConn.PortNumber

        m_strDatabaseName = objGivenConn.DatabaseName
        m_blmWindowsAuthentication = objGivenConn.WindowsAuthentication
        m_strUserName = objGivenConn.UserName
        m_strPassword = objGivenConn.Password
        m_strDescription = objGivenConn.ConnectionDescription
        m_blnFlag = objGivenConn.SystemFlag

        ' Reading the source's ConnectionString rebuilds it from the source's own fields first, so
        ' the copied string matches the fields copied above.
        m_strConnectionString = objGivenConn.ConnectionString
        m_blnUseAsCurrent = objGivenConn.UseAsCurrent

    End Sub

    ''' <summary>
    ''' Each type index has its own independent If block. The range check after them clears the
    ''' string for index 0, the default -1 and anything above 3, and any exception also leaves it
    ''' empty.
    ''' </summary>
    Public Sub SetUpConnection()
        Try

            'Door 2.0 standard
            ' Connection string for MS SQL SERVER
            If m_intConnectionTypeIndex = 1 Then
                If m_blmWindowsAuthentication = True Then
                    ' Example: ServerName "srv01" and DatabaseName "Sales" give
                    ' "Provider=SQLOLEDB;Data Source=srv01;Initial Catalog=Sales;Integrated
                    ' Security=SSPI;".
                    m_strConnectionString = "Provider=SQLOLEDB;Data Source=" & m_strServerName & ";Initial Catalog=" & m_strDatabaseName & ";Integrated Security=SSPI;"
                Else
                    m_strConnectionString = "Provider=SQLOLEDB;Data Source=" & m_strServerName & ";Initial Catalog=" & m_strDatabaseName & ";User Id=" & m_strUserName & "; Password=" & m_strPassword & ";"
                End If

            End If

            ' Connection string for MySQL
            If m_intConnectionTypeIndex = 2 Then

                If Len(m_intPortNumber) = 0 Then
                    m_strConnectionString = "Provider=OleMySQL.MySQLSource.1;Data Source=" & m_strServerName & ";Initial Catalog=" & m_strDatabaseName & ";User Id=" & m_strUserName & ";Password=" & m_strPassword & ";"
                Else
                    ' The port joins the server after a comma, so ServerName "db1" and PortNumber
                    ' 3306 give "Data Source=db1,3306;". The port is 80 unless PortNumber has been
                    ' set.
                    m_strConnectionString = "Provider=OleMySQL.MySQLSource.1;Data Source=" & m_strServerName & "," & m_intPortNumber & ";Initial Catalog=" & m_strDatabaseName & ";User Id=" & m_strUserName & ";Password=" & m_strPassword & ";"

                End If

            End If

            ' Connection string for Oracle
            If m_intConnectionTypeIndex = 3 Then

                If Len(m_intPortNumber) = 0 Then

                    ' This form fixes port 1521 and service name XE, and DatabaseName is not used
                    ' in either Oracle string.
                    m_strConnectionString = "Provider=OraOLEDB.Oracle;Data Source=(DESCRIPTION=(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST=" & m_strServerName & ")(PORT=1521)))(CONNECT_DATA=(SERVER=DEDICATED)(SERVICE_NAME=XE)));User Id=" & m_strUserName & ";Password=" & m_strPassword & ";OLEDB.NET =True"
                Else
                    ' Example: ServerName "ora1" and PortNumber 1522 put (HOST=ora1)(PORT=1522) in
                    ' the address, while the service name stays XE.
                    m_strConnectionString = "Provider=OraOLEDB.Oracle;Data Source=(DESCRIPTION=(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST=" & m_strServerName & ")(PORT=" & m_intPortNumber & ")))(CONNECT_DATA=(SERVER=DEDICATED)(SERVICE_NAME=XE)));User Id=" & m_strUserName & ";Password=" & m_strPassword & ";OLEDB.NET =True"
                End If

            End If

            If m_intConnectionTypeIndex < 1 OrElse m_intConnectionTypeIndex > 3 Then m_strConnectionString = ""


        Catch ex As Exception

            ' Callers get an empty string rather than an exception, so an empty result is the only
            ' sign that no string could be built.
            m_strConnectionString = ""


        End Try
    End Sub

    ''' <summary>
    ''' Calls SetUpConnection first so both strings reflect the same field values. Only SQL Server
    ''' (index 1) yields a non-empty ADO string.
    ''' </summary>
    Public Sub SetUpDbConnection_ADO()
        Try
            SetUpConnection()
            'Door 2.0 standard
            ' Connection string for MS SQL SERVER
            If m_intConnectionTypeIndex = 1 Then
                If m_blmWindowsAuthentication = True Then
                    ' Uses the same keys as the SQL Server string in SetUpConnection, without the
                    ' Provider part.
                    m_strConnectionString_ADO = "Data Source=" & m_strServerName & ";Initial Catalog=" & m_strDatabaseName & ";Integrated Security=SSPI;"
                Else
                    m_strConnectionString_ADO = "Data Source=" & m_strServerName & ";Initial Catalog=" & m_strDatabaseName & ";User Id=" & m_strUserName & "; Password=" & m_strPassword & ";"
                End If

            End If

            ' Connection string for MySQL
            If m_intConnectionTypeIndex = 2 Then
                ' MySQL and Oracle have no ADO form here, so the string is cleared rather than
                ' left holding an older value.
                m_strConnectionString_ADO = ""
            End If

            ' Connection string for Oracle
            If m_intConnectionTypeIndex = 3 Then
                m_strConnectionString_ADO = ""
            End If
            If m_intConnectionTypeIndex < 1 OrElse m_intConnectionTypeIndex > 3 Then m_strConnectionString_ADO = ""

        Catch ex As Exception

            ' Any exception leaves the ADO string empty, and m_strConnectionString may already
            ' have been updated by then.
            m_strConnectionString_ADO = ""

        End Try
    End Sub

End Class

' Describes one dataset connection, picking between an owned OleDB (Access) connection object and
' an owned SQL connection object by a type index, then caching the chosen connection string and a
' display path. Index 0 reads the OleDB object, indexes 1 to 3 all read the SQL object, and any
' other index gives an empty connection string. EpiDatasetPath and ConnectionString call
' SetUpConnection on every read, so they are refreshed from the current index and connection
' objects each time.
Imports System.Xml.XPath
Public Class clsEpiphinyDataset
    Private m_strEpiDatasetName As String
    Private m_strEpiDatasetPath As String
    Private m_strEpiDatabaseFolder As String
    ''' <summary>
    ''' -1 after InitializeAll; ConnectionType names 0 Access, 1 SQL Server, 2 MySQL, 3 Oracle, and
    ''' any other value N/A.
    ''' </summary>
    Private m_intEpiDatasetTypeIndex As Integer
    Private m_strEpiDatasetOleDbConnectionString As String
    ''' <summary>
    ''' Both connection objects exist for the life of the instance whatever type is chosen;
    ''' replacing one through its property changes what SetUpConnection reads next.
    ''' </summary>
    Private m_objOleDB As New clsConnectionOleDB
    Private m_objSQL As New clsConnectionSQL

#Region "AccessoriesRegion"
    Property EpiDatasetName() As String
        Get
            Return m_strEpiDatasetName
        End Get
        Set(ByVal Value As String)
            m_strEpiDatasetName = Value
        End Set
    End Property
    Public ReadOnly Property EpiDatasetPath() As String
        Get
            ' For an index outside 0 to 3 the refresh leaves the path untouched, so the previous
            ' value is returned.
            SetUpConnection()
            Return m_strEpiDatasetPath
        End Get
    End Property
    Public ReadOnly Property ConnectionType() As String
        Get
            If m_intEpiDatasetTypeIndex = 0 Then
                Return "Access"
            ElseIf m_intEpiDatasetTypeIndex = 1 Then
                Return "SQL Server"
            ElseIf m_intEpiDatasetTypeIndex = 2 Then
                Return "MySQL"
            ElseIf m_intEpiDatasetTypeIndex = 3 Then
                Return "Oracle"
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Property EpiDatasetFolder() As String
        Get
            Return Me.m_strEpiDatabaseFolder
        End Get
        Set(ByVal Value As String)
            Me.m_strEpiDatabaseFolder = Value
        End Set
    End Property
    Property ConnectionTypeIndex() As Integer
        Get
            Return m_intEpiDatasetTypeIndex
        End Get
        Set(ByVal Value As Integer)
            m_intEpiDatasetTypeIndex = Value
        End Set
    End Property
    ReadOnly Property ConnectionString() As String
        Get
            SetUpConnection()
            Return m_strEpiDatasetOleDbConnectionString
        End Get
    End Property
    Property EpiAccessDatabase() As clsConnectionOleDB
        Get
            Return m_objOleDB
        End Get
        Set(ByVal Value As clsConnectionOleDB)
            m_objOleDB = Value
        End Set
    End Property
    Property EpiSqlDatabase() As clsConnectionSQL
        Get
            Return m_objSQL
        End Get
        Set(ByVal Value As clsConnectionSQL)
            m_objSQL = Value
        End Set
    End Property
#End Region

#Region "ToStringRegion"
    Public Overrides Function ToString() As String
        Return m_strEpiDatasetName
    End Function
#End Region

#Region "ConstructorRegion"
    Public Sub New()
        InitializeAll()
    End Sub
#End Region

#Region "SubroutineRegion"
    ''' <summary>
    ''' Clears the selection to no type and also reinitializes both owned connection objects.
    ''' </summary>
    Public Sub InitializeAll()
        m_strEpiDatasetName = ""
        m_strEpiDatasetPath = ""
        m_strEpiDatabaseFolder = ""
        m_intEpiDatasetTypeIndex = -1
        m_strEpiDatasetOleDbConnectionString = ""
        m_objOleDB.InitializeAll()
        m_objSQL.InitializeAll()

    End Sub
    Public Sub SetUpConnection()
        Try
            If m_intEpiDatasetTypeIndex = 0 Then
                m_strEpiDatasetOleDbConnectionString = m_objOleDB.ConnectionString
                m_strEpiDatasetPath = m_objOleDB.ConnectionFilePath
            End If
            If m_intEpiDatasetTypeIndex = 1 Then
                m_strEpiDatasetOleDbConnectionString = m_objSQL.ConnectionString
                ' The display path is database@server; database Sales on server DB1 gives
                ' Sales@DB1.
                m_strEpiDatasetPath = m_objSQL.DatabaseName & "@" & m_objSQL.ServerName
            End If
            ' MySQL and Oracle read the same SQL object as SQL Server, so only the index sets them
            ' apart.
            If m_intEpiDatasetTypeIndex = 2 Then
                m_strEpiDatasetOleDbConnectionString = m_objSQL.ConnectionString
                m_strEpiDatasetPath = m_objSQL.DatabaseName & "@" & m_objSQL.ServerName
            End If
            If m_intEpiDatasetTypeIndex = 3 Then
                m_strEpiDatasetOleDbConnectionString = m_objSQL.ConnectionString
                m_strEpiDatasetPath = m_objSQL.DatabaseName & "@" & m_objSQL.ServerName
            End If
            ' Out-of-range indexes, including the initial -1, clear the connection string but
            ' leave the path as it was.
            If m_intEpiDatasetTypeIndex < 0 OrElse m_intEpiDatasetTypeIndex > 3 Then
                m_strEpiDatasetOleDbConnectionString = ""
            End If
        Catch excp As Exception
            ' Any exception from the connection objects ends as an empty connection string, so
            ' callers see failure as empty text rather than an exception.
            m_strEpiDatasetOleDbConnectionString = ""
        End Try
    End Sub
#End Region
End Class

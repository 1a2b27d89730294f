' Stand-in for the ADODB COM library (ActiveX Data Objects): Connection and Command, the members that
' 005's modGeneralDatabase.SaveSQLAsQuerySilentlyInAccess calls. A Connection opens the same OLE DB
' connection string through the OleDb stand-in (stubs/OleDb), so an "Access file" is a SQLite file.
Imports System
Imports System.Data
Imports System.Data.OleDb

Public Enum ObjectStateEnum
    adStateClosed = 0
    adStateOpen = 1
End Enum

Public Interface Connection
    Property ConnectionString() As String
    ReadOnly Property State() As Integer
    Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
    Sub Close()
    Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Object
End Interface

Public Class ConnectionClass
    Implements Connection

    Private m_strConnectionString As String = ""
    Private m_objConnection As OleDbConnection

    Public Property ConnectionString() As String Implements Connection.ConnectionString
        Get
            Return m_strConnectionString
        End Get
        Set(ByVal value As String)
            m_strConnectionString = If(value, "")
        End Set
    End Property

    Public ReadOnly Property State() As Integer Implements Connection.State
        Get
            If m_objConnection IsNot Nothing AndAlso m_objConnection.State = ConnectionState.Open Then Return ObjectStateEnum.adStateOpen
            Return ObjectStateEnum.adStateClosed
        End Get
    End Property

    Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1) Implements Connection.Open
        If m_objConnection IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
        If ConnectionString.Length > 0 Then m_strConnectionString = ConnectionString
        Dim cn As New OleDbConnection(m_strConnectionString)
        cn.Open()
        m_objConnection = cn
    End Sub

    Public Sub Close() Implements Connection.Close
        If m_objConnection Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        m_objConnection.Close()
        m_objConnection = Nothing
    End Sub

    ''' <summary>Runs a statement (Jet SQL) on the open connection; no recordset is kept.</summary>
    Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Object Implements Connection.Execute
        If m_objConnection Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        Using cmd As New OleDbCommand(CommandText, m_objConnection)
            RecordsAffected = cmd.ExecuteNonQuery()
        End Using
        Return Nothing
    End Function
End Class

Public Interface Command
    Property ActiveConnection() As Connection
    Property CommandText() As String
End Interface

Public Class CommandClass
    Implements Command

    Public Property ActiveConnection() As Connection Implements Command.ActiveConnection
    Public Property CommandText() As String = "" Implements Command.CommandText
End Class

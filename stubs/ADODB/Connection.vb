' Stand-in for the ADODB COM library (ActiveX Data Objects): Connection and Command, the members that
' 005's modGeneralDatabase.SaveSQLAsQuerySilentlyInAccess calls. A Connection opens the same OLE DB
' connection string through the OleDb stand-in (stubs/OleDb), so an "Access file" is a SQLite file.
Imports System
Imports System.Data.OleDb

Public Interface Connection
    Sub Open(ByVal ConnectionString As String)
    Sub Close()
    Sub Execute(ByVal CommandText As String)
End Interface

Public Class ConnectionClass
    Implements Connection

    Private m_objConnection As OleDbConnection

    Public Sub Open(ByVal ConnectionString As String) Implements Connection.Open
        If m_objConnection IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
        Dim cn As New OleDbConnection(ConnectionString)
        cn.Open()
        m_objConnection = cn
    End Sub

    Public Sub Close() Implements Connection.Close
        If m_objConnection Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        m_objConnection.Close()
        m_objConnection = Nothing
    End Sub

    ''' <summary>Runs a statement (Jet SQL) on the open connection; no recordset is kept.</summary>
    Public Sub Execute(ByVal CommandText As String) Implements Connection.Execute
        If m_objConnection Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        Using cmd As New OleDbCommand(CommandText, m_objConnection)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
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

' Stand-in for the ADOX COM library (ADO Extensions for DDL and Security): Catalog with its
' ActiveConnection and Procedures.Append, the members that 005's
' modGeneralDatabase.SaveSQLAsQuerySilentlyInAccess calls. Appending a command saves its Jet SQL as a
' view of that name in the same SQLite file ("Access file") through the ADODB stand-in.
Imports System

Public Interface Catalog
    Property ActiveConnection() As Object
    ReadOnly Property Procedures() As Procedures
End Interface

Public Class CatalogClass
    Implements Catalog

    Private m_objConnection As Object
    Private ReadOnly m_objProcedures As New Procedures(Me)

    Public Property ActiveConnection() As Object Implements Catalog.ActiveConnection
        Get
            Return m_objConnection
        End Get
        Set(ByVal value As Object)
            m_objConnection = value
        End Set
    End Property

    Public ReadOnly Property Procedures() As Procedures Implements Catalog.Procedures
        Get
            Return m_objProcedures
        End Get
    End Property
End Class

Public Class Procedures
    Private ReadOnly m_objCatalog As CatalogClass

    Friend Sub New(ByVal objCatalog As CatalogClass)
        m_objCatalog = objCatalog
    End Sub

    ''' <summary>Saves the command's SQL as a query (a view) named Name in the catalog's database.</summary>
    Public Sub Append(ByVal Name As String, ByVal Command As Object)
        Dim cmd As ADODB.Command = CType(Command, ADODB.Command)
        Dim con As ADODB.Connection = TryCast(cmd.ActiveConnection, ADODB.Connection)
        If con Is Nothing Then con = TryCast(m_objCatalog.ActiveConnection, ADODB.Connection)
        If con Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
        con.Execute("CREATE VIEW [" & Name.Replace("]", "]]") & "] AS " & cmd.CommandText)
    End Sub
End Class

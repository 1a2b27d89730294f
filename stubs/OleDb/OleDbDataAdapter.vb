' Stand-in for System.Data.OleDb.OleDbDataAdapter, OleDbCommandBuilder and their RowUpdating/RowUpdated
' events (Mono's throw NotImplementedException). Fill and Update are those of DbDataAdapter over the
' stand-in commands; the builder makes its INSERT/UPDATE/DELETE from the SELECT's key columns with ?
' markers, as the OLE DB one does. Part of stubs/OleDb.
Imports System
Imports System.Data
Imports System.Data.Common
Imports Microsoft.VisualBasic

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class OleDbRowUpdatingEventArgs
        Inherits RowUpdatingEventArgs
        Public Sub New(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping)
            MyBase.New(dataRow, command, statementType, tableMapping)
        End Sub
        Public Shadows Property Command() As OleDbCommand
            Get
                Return CType(MyBase.Command, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.Command = value
            End Set
        End Property
    End Class

    Friend NotInheritable Class OleDbRowUpdatedEventArgs
        Inherits RowUpdatedEventArgs
        Public Sub New(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping)
            MyBase.New(dataRow, command, statementType, tableMapping)
        End Sub
        Public Shadows ReadOnly Property Command() As OleDbCommand
            Get
                Return CType(MyBase.Command, OleDbCommand)
            End Get
        End Property
    End Class

    Friend Delegate Sub OleDbRowUpdatingEventHandler(ByVal sender As Object, ByVal e As OleDbRowUpdatingEventArgs)
    Friend Delegate Sub OleDbRowUpdatedEventHandler(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs)

    Friend NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Event RowUpdating As OleDbRowUpdatingEventHandler
        Public Event RowUpdated As OleDbRowUpdatedEventHandler

        Public Sub New()
        End Sub
        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Me.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand() As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
        Public Shadows Property InsertCommand() As OleDbCommand
            Get
                Return CType(MyBase.InsertCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.InsertCommand = value
            End Set
        End Property
        Public Shadows Property UpdateCommand() As OleDbCommand
            Get
                Return CType(MyBase.UpdateCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property
        Public Shadows Property DeleteCommand() As OleDbCommand
            Get
                Return CType(MyBase.DeleteCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property

        Protected Overrides Function CreateRowUpdatingEvent(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping) As RowUpdatingEventArgs
            Return New OleDbRowUpdatingEventArgs(dataRow, command, statementType, tableMapping)
        End Function
        Protected Overrides Function CreateRowUpdatedEvent(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping) As RowUpdatedEventArgs
            Return New OleDbRowUpdatedEventArgs(dataRow, command, statementType, tableMapping)
        End Function
        Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, CType(value, OleDbRowUpdatingEventArgs))
        End Sub
        Protected Overrides Sub OnRowUpdated(ByVal value As RowUpdatedEventArgs)
            RaiseEvent RowUpdated(Me, CType(value, OleDbRowUpdatedEventArgs))
        End Sub

    End Class

    Friend NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New()
            QuotePrefix = "["
            QuoteSuffix = "]"
        End Sub
        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub

        Public Shadows Property DataAdapter() As OleDbDataAdapter
            Get
                Return CType(MyBase.DataAdapter, OleDbDataAdapter)
            End Get
            Set(ByVal value As OleDbDataAdapter)
                MyBase.DataAdapter = value
            End Set
        End Property

        ''' <summary>
        ''' Chooses the parameter's OleDbType from the schema row's DataType alone: Date gives Date,
        ''' Single, Double and Decimal give Double, Byte, Short, Integer and Long give Integer,
        ''' Boolean gives Boolean, and anything else gives VarWChar. The library's builder instead
        ''' takes the type from the schema's ProviderType column.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal datarow As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
            Dim p As OleDbParameter = CType(parameter, OleDbParameter)
            Dim t As Type = TryCast(datarow("DataType"), Type)
            ' a rebuilt command reuses its parameters for other columns: each gets its type anew
            p.OleDbType = OleDbType.VarWChar
            If t Is GetType(Date) Then p.OleDbType = OleDbType.Date
            If t Is GetType(Double) OrElse t Is GetType(Single) OrElse t Is GetType(Decimal) Then p.OleDbType = OleDbType.Double
            If t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) OrElse t Is GetType(Byte) Then p.OleDbType = OleDbType.Integer
            If t Is GetType(Boolean) Then p.OleDbType = OleDbType.Boolean
        End Sub
        Protected Overloads Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function
        Protected Overloads Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return parameterName
        End Function
        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function
        ''' <summary>
        ''' Any QuotePrefix other than a backtick yields brackets here, and QuoteSuffix is never
        ''' read, whereas the library quotes with whatever QuotePrefix and QuoteSuffix hold.
        ''' </summary>
        Public Overrides Function QuoteIdentifier(ByVal unquotedIdentifier As String) As String
            If QuotePrefix = "`" Then Return "`" & unquotedIdentifier.Replace("`", "``") & "`"
            Return "[" & unquotedIdentifier.Replace("]", "]]") & "]"
        End Function
        ''' <summary>
        ''' Only bracketed names are unquoted; a backtick-quoted name comes back as given, unlike
        ''' the library, which strips the QuotePrefix and QuoteSuffix in force.
        ''' </summary>
        Public Overrides Function UnquoteIdentifier(ByVal quotedIdentifier As String) As String
            If quotedIdentifier.StartsWith("[") AndAlso quotedIdentifier.EndsWith("]") Then Return quotedIdentifier.Substring(1, quotedIdentifier.Length - 2).Replace("]]", "]")
            Return quotedIdentifier
        End Function
        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
            Dim a As OleDbDataAdapter = CType(adapter, OleDbDataAdapter)
            If a Is MyBase.DataAdapter Then
                RemoveHandler a.RowUpdating, AddressOf OnRowUpdating
            Else
                AddHandler a.RowUpdating, AddressOf OnRowUpdating
            End If
        End Sub
        Private Sub OnRowUpdating(ByVal sender As Object, ByVal e As OleDbRowUpdatingEventArgs)
            ' MySQL quotes names with backticks, the others with brackets.
            Dim a As OleDbDataAdapter = DataAdapter
            If a IsNot Nothing AndAlso a.SelectCommand IsNot Nothing AndAlso a.SelectCommand.Connection IsNot Nothing Then
                ' The library's builder never changes QuotePrefix by itself during an update; this
                ' stub resets it on each row from the connection's Kind.
                Dim strPrefix As String = If(a.SelectCommand.Connection.Kind = OleDbConnection.SourceKind.MySql, "`", "[")
                If QuotePrefix <> strPrefix Then
                    QuotePrefix = strPrefix
                    QuoteSuffix = If(strPrefix = "`", "`", "]")
                End If
            End If
            RowUpdatingHandler(e)
        End Sub
        Public Shadows Function GetUpdateCommand() As OleDbCommand
            Return CType(MyBase.GetUpdateCommand(), OleDbCommand)
        End Function
    End Class

End Namespace

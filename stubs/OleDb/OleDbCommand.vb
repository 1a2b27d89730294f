' Stand-in for System.Data.OleDb.OleDbCommand, OleDbParameter, OleDbParameterCollection,
' OleDbDataReader, OleDbException, OleDbType and OleDbSchemaGuid (Mono's throw
' NotImplementedException). Commands translate the Jet SQL (JetSql.vb) and run it on the connection's
' SQLite or MySQL connection; parameters bind by position, as OLE DB does. Part of stubs/OleDb.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Globalization
Imports Microsoft.VisualBasic

Namespace Global.System.Data.OleDb

    Friend Enum OleDbType
        Empty = 0
        SmallInt = 2
        [Integer] = 3
        [Single] = 4
        [Double] = 5
        Currency = 6
        [Date] = 7
        BSTR = 8
        IDispatch = 9
        [Error] = 10
        [Boolean] = 11
        [Variant] = 12
        IUnknown = 13
        [Decimal] = 14
        TinyInt = 16
        UnsignedTinyInt = 17
        UnsignedSmallInt = 18
        UnsignedInt = 19
        BigInt = 20
        UnsignedBigInt = 21
        Filetime = 64
        Guid = 72
        Binary = 128
        [Char] = 129
        WChar = 130
        Numeric = 131
        DBDate = 133
        DBTime = 134
        DBTimeStamp = 135
        PropVariant = 138
        VarNumeric = 139
        VarChar = 200
        LongVarChar = 201
        VarWChar = 202
        LongVarWChar = 203
        VarBinary = 204
        LongVarBinary = 205
    End Enum

    Friend NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Views As New Guid("c8b5222c-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Procedures As New Guid("c8b52224-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Primary_Keys As New Guid("c8b5222f-5cf3-11ce-ade5-00aa0044773d")
    End Class

    <Serializable>
    Friend NotInheritable Class OleDbException
        Inherits DbException
        Public Sub New(ByVal message As String)
            MyBase.New(message, -2147467259)
        End Sub
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

#Region " Parameters "
    Friend NotInheritable Class OleDbParameter
        Inherits DbParameter

        Private m_strName As String = ""
        Private m_enuType As OleDbType = OleDbType.VarWChar
        Private m_blnTypeSet As Boolean
        Private m_objValue As Object
        Private m_intSize As Integer
        Private m_strSourceColumn As String = ""
        Private m_enuDirection As ParameterDirection = ParameterDirection.Input
        Private m_enuVersion As DataRowVersion = DataRowVersion.Current

        Public Sub New()
        End Sub
        ''' <summary>
        ''' This constructor stores the value without going through Value, so no type is inferred
        ''' and OleDbType stays VarWChar. AddWithValue goes through this constructor, so it gets
        ''' VarWChar too. The framework's OleDbParameter(name, value) infers the type from the
        ''' value.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal value As Object)
            m_strName = name
            m_objValue = value
        End Sub
        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal srcColumn As String)
            m_strName = name
            OleDbType = dataType
            m_intSize = size
            m_strSourceColumn = srcColumn
        End Sub

        Public Property OleDbType() As OleDbType
            Get
                Return m_enuType
            End Get
            Set(ByVal value As OleDbType)
                m_enuType = value
                m_blnTypeSet = True
            End Set
        End Property

        Public Overrides Property DbType() As DbType
            Get
                ' The mapping is coarser than the framework's. Here TinyInt gives Byte,
                ' UnsignedInt gives Int32, and UnsignedSmallInt, UnsignedBigInt, Char, VarChar and
                ' DBTime all fall to String. The framework gives SByte, UInt32, UInt16, UInt64,
                ' AnsiStringFixedLength, AnsiString and Time for these.
                Select Case m_enuType
                    Case OleDbType.SmallInt : Return DbType.Int16
                    Case OleDbType.Integer, OleDbType.UnsignedInt : Return DbType.Int32
                    Case OleDbType.BigInt : Return DbType.Int64
                    Case OleDbType.Single : Return DbType.Single
                    Case OleDbType.Double : Return DbType.Double
                    Case OleDbType.Currency : Return DbType.Currency
                    Case OleDbType.Decimal, OleDbType.Numeric : Return DbType.Decimal
                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp : Return DbType.DateTime
                    Case OleDbType.Boolean : Return DbType.Boolean
                    Case OleDbType.Guid : Return DbType.Guid
                    Case OleDbType.TinyInt, OleDbType.UnsignedTinyInt : Return DbType.Byte
                    Case OleDbType.Binary, OleDbType.VarBinary, OleDbType.LongVarBinary : Return DbType.Binary
                    Case Else : Return DbType.String
                End Select
            End Get
            Set(ByVal value As DbType)
                ' Every DbType not listed becomes VarWChar, including AnsiString, SByte, the
                ' unsigned types and Time. DbType.Date becomes Date rather than DBDate. The
                ' framework maps each of these to its own OleDbType.
                Select Case value
                    Case DbType.Int16 : OleDbType = OleDbType.SmallInt
                    Case DbType.Int32 : OleDbType = OleDbType.Integer
                    Case DbType.Int64 : OleDbType = OleDbType.BigInt
                    Case DbType.Single : OleDbType = OleDbType.Single
                    Case DbType.Double : OleDbType = OleDbType.Double
                    Case DbType.Currency : OleDbType = OleDbType.Currency
                    Case DbType.Decimal : OleDbType = OleDbType.Decimal
                    Case DbType.Date, DbType.DateTime : OleDbType = OleDbType.Date
                    Case DbType.Boolean : OleDbType = OleDbType.Boolean
                    Case DbType.Guid : OleDbType = OleDbType.Guid
                    Case DbType.Byte : OleDbType = OleDbType.UnsignedTinyInt
                    Case DbType.Binary : OleDbType = OleDbType.VarBinary
                    Case Else : OleDbType = OleDbType.VarWChar
                End Select
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            m_enuType = OleDbType.VarWChar
            m_blnTypeSet = False
        End Sub

        Public Overrides Property Direction() As ParameterDirection
            Get
                Return m_enuDirection
            End Get
            Set(ByVal value As ParameterDirection)
                m_enuDirection = value
            End Set
        End Property

        Public Overrides Property IsNullable() As Boolean

        Public Overrides Property ParameterName() As String
            Get
                Return m_strName
            End Get
            Set(ByVal value As String)
                m_strName = If(value, "")
            End Set
        End Property

        Public Overrides Property Size() As Integer
            Get
                Return m_intSize
            End Get
            Set(ByVal value As Integer)
                m_intSize = value
            End Set
        End Property

        Public Overrides Property SourceColumn() As String
            Get
                Return m_strSourceColumn
            End Get
            Set(ByVal value As String)
                m_strSourceColumn = If(value, "")
            End Set
        End Property

        Public Overrides Property SourceColumnNullMapping() As Boolean

        Public Overrides Property SourceVersion() As DataRowVersion
            Get
                Return m_enuVersion
            End Get
            Set(ByVal value As DataRowVersion)
                m_enuVersion = value
            End Set
        End Property

        Public Overrides Property Value() As Object
            Get
                Return m_objValue
            End Get
            Set(ByVal value As Object)
                m_objValue = value
                ' Inference covers only these five runtime types, and only while no type has been
                ' set explicitly. A String, Decimal, Short, Guid or Byte() value leaves the type
                ' as it was. A later value of another type keeps the type last inferred: an
                ' Integer followed by a String stays Integer. While no type is set, the framework
                ' infers the type from the current value, whatever its type.
                If Not m_blnTypeSet AndAlso value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
                    If TypeOf value Is Integer Then m_enuType = OleDbType.Integer
                    If TypeOf value Is Long Then m_enuType = OleDbType.BigInt
                    If TypeOf value Is Double Then m_enuType = OleDbType.Double
                    If TypeOf value Is Date Then m_enuType = OleDbType.Date
                    If TypeOf value Is Boolean Then m_enuType = OleDbType.Boolean
                End If
            End Set
        End Property

        ''' <summary>The value as it goes to SQLite (dates as sortable text, Booleans as 1/0) or MySQL.</summary>
        Friend Function InnerValue(ByVal blnMySql As Boolean) As Object
            Dim o As Object = m_objValue
            If o Is Nothing Then Return DBNull.Value
            If TypeOf o Is DBNull Then Return o
            If blnMySql Then Return o
            Select Case m_enuType
                Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp
                    Dim d As Date
                    If JetValues.TryDate(o, d) Then Return JetValues.DateText(d)
                Case OleDbType.Double, OleDbType.Single, OleDbType.Currency, OleDbType.Decimal, OleDbType.Numeric, OleDbType.VarNumeric
                    Dim dbl As Double
                    If TypeOf o Is String AndAlso CStr(o).Trim().Length = 0 Then Return DBNull.Value
                    If JetValues.TryNumber(o, dbl) Then Return dbl
                    Throw New OleDbException("Data type mismatch in criteria expression.")
                Case OleDbType.Integer, OleDbType.SmallInt, OleDbType.TinyInt, OleDbType.UnsignedInt, OleDbType.UnsignedSmallInt, OleDbType.UnsignedTinyInt, OleDbType.BigInt, OleDbType.UnsignedBigInt
                    Dim dbl As Double
                    If TypeOf o Is String AndAlso CStr(o).Trim().Length = 0 Then Return DBNull.Value
                    If JetValues.TryNumber(o, dbl) Then Return CLng(Math.Round(dbl))
                    Throw New OleDbException("Data type mismatch in criteria expression.")
            End Select
            If TypeOf o Is Date Then Return JetValues.DateText(CDate(o))
            If TypeOf o Is Boolean Then Return If(CBool(o), 1L, 0L)
            If TypeOf o Is Decimal OrElse TypeOf o Is Single Then Return Convert.ToDouble(o)
            If TypeOf o Is Guid Then Return o.ToString()
            Return o
        End Function

        Public Overrides Function ToString() As String
            Return m_strName
        End Function
    End Class

    Friend NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly m_aItems As New List(Of OleDbParameter)

        ''' <summary>
        ''' Nothing, or a parameter already held by another collection, is added without any check.
        ''' The framework throws ArgumentNullException or ArgumentException in those cases.
        ''' </summary>
        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            m_aItems.Add(value)
            Return value
        End Function
        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType, ByVal size As Integer, ByVal sourceColumn As String) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size, sourceColumn))
        End Function
        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            m_aItems.Add(CType(value, OleDbParameter))
            Return m_aItems.Count - 1
        End Function
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function
        Public Overrides Sub AddRange(ByVal values As Array)
            For Each o As Object In values
                Add(o)
            Next
        End Sub
        Public Overrides Sub Clear()
            m_aItems.Clear()
        End Sub
        Public Overloads Overrides Function Contains(ByVal value As Object) As Boolean
            Return m_aItems.Contains(TryCast(value, OleDbParameter))
        End Function
        Public Overloads Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(m_aItems, ICollection).CopyTo(array, index)
        End Sub
        Public Overrides ReadOnly Property Count() As Integer
            Get
                Return m_aItems.Count
            End Get
        End Property
        Public Overrides Function GetEnumerator() As IEnumerator
            Return m_aItems.GetEnumerator()
        End Function
        Protected Overloads Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return m_aItems(index)
        End Function
        Protected Overloads Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Dim i As Integer = IndexOf(parameterName)
            If i < 0 Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & parameterName & "' is not contained by this OleDbParameterCollection.")
            Return m_aItems(i)
        End Function
        Public Overloads Overrides Function IndexOf(ByVal value As Object) As Integer
            Return m_aItems.IndexOf(TryCast(value, OleDbParameter))
        End Function
        Public Overloads Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return m_aItems.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            m_aItems.Insert(index, CType(value, OleDbParameter))
        End Sub
        Public Overrides ReadOnly Property IsFixedSize() As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property IsSynchronized() As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides Sub Remove(ByVal value As Object)
            m_aItems.Remove(CType(value, OleDbParameter))
        End Sub
        Public Overloads Overrides Sub RemoveAt(ByVal index As Integer)
            m_aItems.RemoveAt(index)
        End Sub
        Public Overloads Overrides Sub RemoveAt(ByVal parameterName As String)
            m_aItems.RemoveAt(IndexOf(parameterName))
        End Sub
        Protected Overloads Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            m_aItems(index) = CType(value, OleDbParameter)
        End Sub
        Protected Overloads Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            m_aItems(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub
        Public Overrides ReadOnly Property SyncRoot() As Object
            Get
                Return m_aItems
            End Get
        End Property
        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return m_aItems(index)
            End Get
            Set(ByVal value As OleDbParameter)
                m_aItems(index) = value
            End Set
        End Property
        Default Public Shadows Property Item(ByVal parameterName As String) As OleDbParameter
            Get
                Return CType(GetParameter(parameterName), OleDbParameter)
            End Get
            Set(ByVal value As OleDbParameter)
                SetParameter(parameterName, value)
            End Set
        End Property
    End Class
#End Region

#Region " Command "
    Friend NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private m_strCommandText As String = ""
        Private m_objConnection As OleDbConnection
        Private ReadOnly m_aParameters As New OleDbParameterCollection
        Private m_intTimeout As Integer = 30
        Private m_enuType As CommandType = CommandType.Text
        Private m_enuUpdated As UpdateRowSource = UpdateRowSource.Both
        Private m_blnVisible As Boolean = True

        Public Sub New()
        End Sub
        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            m_strCommandText = cmdText
            m_objConnection = connection
        End Sub

        Public Overrides Property CommandText() As String
            Get
                Return m_strCommandText
            End Get
            Set(ByVal value As String)
                m_strCommandText = If(value, "")
            End Set
        End Property
        Public Overrides Property CommandTimeout() As Integer
            Get
                Return m_intTimeout
            End Get
            Set(ByVal value As Integer)
                ' The value is only stored. InnerCommand does not pass it on to the SQLite or
                ' MySQL command, so it limits nothing here, whereas the framework applies it to
                ' the execution.
                m_intTimeout = value
            End Set
        End Property
        Public Overrides Property CommandType() As CommandType
            Get
                Return m_enuType
            End Get
            Set(ByVal value As CommandType)
                m_enuType = value
            End Set
        End Property
        Public Shadows Property Connection() As OleDbConnection
            Get
                Return m_objConnection
            End Get
            Set(ByVal value As OleDbConnection)
                m_objConnection = value
            End Set
        End Property
        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return m_objConnection
            End Get
            Set(ByVal value As DbConnection)
                m_objConnection = CType(value, OleDbConnection)
            End Set
        End Property
        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return m_aParameters
            End Get
        End Property
        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return m_aParameters
            End Get
        End Property
        ' no caller uses transactions
        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return Nothing
            End Get
            Set(ByVal value As DbTransaction)
                ' Only Nothing is accepted. The framework's command accepts a transaction from its
                ' connection and runs inside it.
                If value IsNot Nothing Then Throw New NotSupportedException("Transactions are not supported.")
            End Set
        End Property
        Public Overrides Property DesignTimeVisible() As Boolean
            Get
                Return m_blnVisible
            End Get
            Set(ByVal value As Boolean)
                m_blnVisible = value
            End Set
        End Property
        Public Overrides Property UpdatedRowSource() As UpdateRowSource
            Get
                Return m_enuUpdated
            End Get
            Set(ByVal value As UpdateRowSource)
                m_enuUpdated = value
            End Set
        End Property

        ''' <summary>
        ''' Cancel and Prepare do nothing here. The framework's Cancel tries to stop a running
        ''' command, and its Prepare throws InvalidOperationException when the connection is not
        ''' open.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub
        Public Overrides Sub Prepare()
        End Sub
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Private Function OpenConnection() As OleDbConnection
            If m_objConnection Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            If m_objConnection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            If m_strCommandText.Trim().Length = 0 Then Throw New InvalidOperationException("ExecuteReader: CommandText property has not been initialized")
            Return m_objConnection
        End Function

        ''' <summary>The statement made ready on the inner connection; Nothing when it was done here.</summary>
        Private Function InnerCommand(ByRef p As JetPrepared) As DbCommand
            Dim conn As OleDbConnection = OpenConnection()
            Dim strText As String = m_strCommandText
            If m_enuType = CommandType.TableDirect Then strText = "SELECT * FROM [" & strText & "]"
            If m_enuType = CommandType.StoredProcedure Then strText = "SELECT * FROM [" & strText & "]"
            Try
                p = JetSql.Prepare(conn, strText, m_aParameters)
                If p.Done Then Return Nothing
                Return conn.InnerCommand(p.Sql, m_aParameters, p.ParameterCount)
            Catch ex As OleDbException
                Throw
            Catch ex As Exception
                Throw Translate(ex)
            End Try
        End Function

        ''' <summary>An error of SQLite or MySQL as the OleDbException the code expects.</summary>
        Friend Shared Function Translate(ByVal ex As Exception) As Exception
            If TypeOf ex Is OleDbException OrElse TypeOf ex Is InvalidOperationException Then Return ex
            Dim strMessage As String = ex.Message
            If strMessage.Contains("no such table") Then strMessage = "The Microsoft Jet database engine cannot find the input table or query '" & After(strMessage, "no such table:") & "'.  Make sure it exists and that its name is spelled correctly. (" & ex.Message & ")"
            If strMessage.Contains("already exists") AndAlso strMessage.Contains("table") Then strMessage = "Table '" & After(strMessage, "table") & "' already exists. (" & ex.Message & ")"
            Return New OleDbException(strMessage, ex)
        End Function

        Private Shared Function After(ByVal s As String, ByVal strMark As String) As String
            Dim i As Integer = s.LastIndexOf(strMark, StringComparison.OrdinalIgnoreCase)
            If i < 0 Then Return s
            Return s.Substring(i + strMark.Length).Trim().Trim(""""c).Replace(" already exists", "").Trim(""""c)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim p As JetPrepared = Nothing
            Using cmd As DbCommand = InnerCommand(p)
                If cmd Is Nothing Then Return p.RowsAffected
                Try
                    Dim intRows As Integer = cmd.ExecuteNonQuery()
                    ' SQLite reports the rows of the last INSERT/UPDATE/DELETE after a CREATE/ALTER/DROP too.
                    Dim strFirst As String = m_strCommandText.TrimStart().Split(" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf)(0).ToUpperInvariant()
                    If strFirst = "CREATE" OrElse strFirst = "ALTER" OrElse strFirst = "DROP" Then Return 0
                    Return intRows
                Catch ex As Exception
                    Throw Translate(ex)
                End Try
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As DbDataReader = ExecuteDbDataReader(CommandBehavior.Default)
                If r.FieldCount > 0 AndAlso r.Read() Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Dim p As JetPrepared = Nothing
            Dim cmd As DbCommand = InnerCommand(p)
            ' A statement already run while it was prepared (SELECT ... INTO and the like) gives, as in
            ' Jet, a reader with no fields: an unknown PRAGMA in SQLite, DO in MySQL.
            If cmd Is Nothing Then cmd = m_objConnection.InnerCommand(If(m_objConnection.Kind = OleDbConnection.SourceKind.MySql, "DO 0", "PRAGMA no_result_set"), Nothing, 0)
            Try
                Dim r As DbDataReader = cmd.ExecuteReader(behavior And Not CommandBehavior.CloseConnection)
                Return New OleDbDataReader(r, m_objConnection, cmd, (behavior And CommandBehavior.CloseConnection) <> 0)
            Catch ex As Exception
                cmd.Dispose()
                Throw Translate(ex)
            End Try
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return CType(ExecuteDbDataReader(CommandBehavior.Default), OleDbDataReader)
        End Function
    End Class
#End Region

#Region " Reader "
    ''' <summary>A reader over the SQLite/MySQL one that gives values as Jet does: whole numbers as
    ''' Integer (Jet has no 64-bit integer), and no catalog or schema in the schema table.</summary>
    Friend NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly m_objInner As DbDataReader
        Private ReadOnly m_objConnection As OleDbConnection
        Private ReadOnly m_objCommand As DbCommand
        Private ReadOnly m_blnCloseConnection As Boolean
        Private ReadOnly m_blnNarrow As Boolean

        Friend Sub New(ByVal inner As DbDataReader, ByVal conn As OleDbConnection, Optional ByVal cmd As DbCommand = Nothing, Optional ByVal blnCloseConnection As Boolean = False)
            m_objInner = inner
            m_objConnection = conn
            m_objCommand = cmd
            m_blnCloseConnection = blnCloseConnection
            m_blnNarrow = conn.Kind <> OleDbConnection.SourceKind.MySql
        End Sub

        Private m_intPeek As Integer
        Private m_blnPeekResult As Boolean
        Private m_abDateColumn As Boolean()
        Private m_blnOnRow As Boolean

        Private Function Narrowed(ByVal i As Integer) As Boolean
            Return m_blnNarrow AndAlso m_objInner.GetFieldType(i) Is GetType(Long)
        End Function

        ''' <summary>A column computed by the query (no declared type) that holds dates, such as
        ''' Min([SampleDate]): SQLite gives their text, Jet gives dates. The first row tells.</summary>
        Private Function IsDateColumn(ByVal i As Integer) As Boolean
            If Not m_blnNarrow Then Return False
            If m_abDateColumn Is Nothing Then
                m_abDateColumn = New Boolean(m_objInner.FieldCount - 1) {}
                If m_intPeek = 0 Then
                    Try
                        m_blnPeekResult = m_objInner.Read()
                        m_intPeek = 1
                    Catch ex As Exception
                        Throw OleDbCommand.Translate(ex)
                    End Try
                End If
                If (m_intPeek = 1 AndAlso m_blnPeekResult) OrElse (m_intPeek = 2 AndAlso m_blnOnRow) Then
                    For c As Integer = 0 To m_abDateColumn.Length - 1
                        Try
                            If String.IsNullOrEmpty(m_objInner.GetDataTypeName(c)) OrElse m_objInner.GetDataTypeName(c).Equals("TEXT", StringComparison.OrdinalIgnoreCase) Then
                                If Not m_objInner.IsDBNull(c) AndAlso m_objInner.GetFieldType(c) Is GetType(String) Then
                                    m_abDateColumn(c) = Text.RegularExpressions.Regex.IsMatch(Convert.ToString(m_objInner.GetValue(c)), "^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}$")
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                End If
            End If
            Return i < m_abDateColumn.Length AndAlso m_abDateColumn(i)
        End Function

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property
        Public Overrides ReadOnly Property Depth() As Integer
            Get
                Return m_objInner.Depth
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount() As Integer
            Get
                Return m_objInner.FieldCount
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows() As Boolean
            Get
                Return m_objInner.HasRows
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed() As Boolean
            Get
                Return m_objInner.IsClosed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected() As Integer
            Get
                Return m_objInner.RecordsAffected
            End Get
        End Property
        ''' <summary>
        ''' The typed getters here convert whatever GetValue returns through Convert. So GetBoolean
        ''' on 1 gives True, and GetInt32 on 2.6 gives 3. The framework's reader throws
        ''' InvalidCastException when the column's type does not match the getter.
        ''' </summary>
        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function
        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function
        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return m_objInner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function
        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Char(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return m_objInner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return m_objInner.GetDataTypeName(ordinal)
        End Function
        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return JetValues.ToDate(GetValue(ordinal))
        End Function
        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function
        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function
        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            If IsDateColumn(ordinal) Then Return GetType(Date)
            If Narrowed(ordinal) Then Return GetType(Integer)
            Return m_objInner.GetFieldType(ordinal)
        End Function
        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function
        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return m_objInner.GetGuid(ordinal)
        End Function
        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function
        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function
        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function
        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return m_objInner.GetName(ordinal)
        End Function
        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return m_objInner.GetOrdinal(name)
        End Function
        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function
        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Dim o As Object
            Try
                o = m_objInner.GetValue(ordinal)
            Catch ex As FormatException
                ' a value that does not fit the declared type (text in a date column): as text
                o = m_objInner.GetString(ordinal)
            End Try
            If m_abDateColumn IsNot Nothing AndAlso ordinal < m_abDateColumn.Length AndAlso m_abDateColumn(ordinal) AndAlso TypeOf o Is String Then
                Dim d As Date
                If JetValues.TryDate(o, d) Then Return d
                Return DBNull.Value
            End If
            If m_blnNarrow AndAlso TypeOf o Is Long Then
                Dim l As Long = CLng(o)
                If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
            End If
            Return o
        End Function
        Public Overrides Function GetValues(ByVal values As Object()) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function
        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return m_objInner.IsDBNull(ordinal)
        End Function
        Public Overrides Function NextResult() As Boolean
            Return m_objInner.NextResult()
        End Function
        Public Overrides Function Read() As Boolean
            If m_intPeek = 1 Then
                m_intPeek = 2
                Return m_blnPeekResult
            End If
            m_intPeek = 2
            Try
                m_blnOnRow = m_objInner.Read()
                Return m_blnOnRow
            Catch ex As Exception
                Throw OleDbCommand.Translate(ex)
            End Try
        End Function
        Public Overrides Function GetSchemaTable() As DataTable
            Dim dt As DataTable = m_objInner.GetSchemaTable()
            If dt Is Nothing Then Return Nothing
            For Each r As DataRow In dt.Rows
                If dt.Columns.Contains("BaseCatalogName") Then r("BaseCatalogName") = DBNull.Value
                If dt.Columns.Contains("BaseSchemaName") Then r("BaseSchemaName") = DBNull.Value
                If m_blnNarrow AndAlso dt.Columns.Contains("DataType") AndAlso dt.Columns.Contains("ColumnOrdinal") AndAlso r("DataType") Is GetType(Long) Then r("DataType") = GetType(Integer)
            Next
            Return dt
        End Function
        Public Overrides Sub Close()
            m_objInner.Close()
            If m_objCommand IsNot Nothing Then m_objCommand.Dispose()
            If m_blnCloseConnection Then m_objConnection.Close()
        End Sub
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso Not m_objInner.IsClosed Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class
#End Region

End Namespace

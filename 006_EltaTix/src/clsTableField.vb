' Holds the metadata of one database table field (names, positions, selection flags, format, data
' type, descriptions, join partner and separator) and turns it into list text, bracketed SQL names
' and clsValidValueList records. Each constructor calls InitializeAll first, so strings start
' empty, flags start false and the separator starts as "." unless a later step changes it.
' clsTableFieldWithSqlCondition adds an ordered list of clsSqlCondition entries, each with a text,
' an AND/OR flag and a group index. Its insert and remove methods keep those group numbers in step
' with ReturnTotalLogicLevelAsIndex. Option Compare Text makes every string = and <> in this file
' ignore case.
Option Compare Text

Imports System.Windows.Forms

Public Class clsTableField

    ''' <summary>
    ''' The string fields are "" after InitializeAll, but the setters accept Nothing.
    ''' TableFieldSimpleAsSameAs calls ToUpper on each string field, so it needs every string field
    ''' to be non-Nothing.
    ''' </summary>
    Private m_strTableName As String
    Private m_strFieldName As String
    Private m_strDisplayName As String
    Private m_intFieldPosition As Integer
    Private m_intDisplayPosition As Integer
    Private m_blnSelected As Boolean
    Private m_blnDisplaySelected As Boolean
    Private m_strFieldValue As String
    Private m_strFieldDataFormat As String
    Private m_strFieldDataType As String
    Private m_strTableDescription As String
    Private m_strFieldDescription As String
    Private m_strFieldCategory As String
    Private m_blnFieldFlag As Boolean
    Private m_blnExtraFieldFlag As Boolean
    Private m_blnShowAsJoinRelation As Boolean
    ''' <summary>
    ''' Set only by SetDisplayNameOn and cleared by InitializeAll. When it is true, ToString shows
    ''' DisplayName instead of FieldName.
    ''' </summary>
    Private m_blnShowDisplayNameAsDefault As Boolean
    Private m_strJoinedTableName As String
    Private m_strJoinedFieldName As String
    Private m_strMatchingGemsTableName As String
    Private m_strMatchingGemsFieldName As String

    ''' <summary>
    ''' Joins table and field names in ToString. It is "." by default and "" when the constructor
    ''' gets False or after ConvertFromValidValueList. When it is empty, the non-join ToString
    ''' output leaves out the table name.
    ''' </summary>
    Private m_strSepertor As String

    Public Sub New()

        Call InitializeAll()

    End Sub

    ''' <summary>
    ''' Passing False clears the separator, so ToString returns only the field name, for example
    ''' "Id" instead of "Orders.Id". The join form of ToString is an exception and still uses the
    ''' separator.
    ''' </summary>
    Public Sub New(ByVal blnUsingSepertor As Boolean)

        Call InitializeAll()

        If (blnUsingSepertor = False) Then
            m_strSepertor = ""
        End If

    End Sub

    ''' <summary>
    ''' Each overload below resets everything through InitializeAll and then overwrites only the
    ''' values it is given. The separator therefore stays ".".
    ''' </summary>
    Public Sub New(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, _
                   ByVal strGivenFieldValue As String)

        Call InitializeAll()
        m_strTableName = strGivenTableName
        m_strFieldName = strGivenFieldName
        m_strFieldValue = strGivenFieldValue

    End Sub

    Public Sub New(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, _
                    ByVal blnGivenSelected As Boolean)

        Call InitializeAll()
        m_strTableName = strGivenTableName
        m_strFieldName = strGivenFieldName
        m_blnSelected = blnGivenSelected

    End Sub

    Public Sub New(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, _
                    ByVal blnGivenSelected As Boolean, _
                    ByVal intGivenFieldPosition As Integer)

        Call InitializeAll()
        m_strTableName = strGivenTableName
        m_strFieldName = strGivenFieldName
        m_blnSelected = blnGivenSelected
        m_intFieldPosition = intGivenFieldPosition

    End Sub

    Public Sub New(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, _
                    ByVal blnGivenSelected As Boolean, _
                    ByVal intGivenFieldPosition As Integer, _
                    ByVal strGivenDataFormat As String, _
                    ByVal strGivenFieldDescription As String)

        Call InitializeAll()
        m_strTableName = strGivenTableName
        m_strFieldName = strGivenFieldName
        m_blnSelected = blnGivenSelected
        m_intFieldPosition = intGivenFieldPosition
        m_strFieldDataFormat = strGivenDataFormat
        m_strFieldDescription = strGivenFieldDescription

    End Sub

    Public Sub New(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, _
                   ByVal blnGivenSelected As Boolean, _
                   ByVal intGivenFieldPosition As Integer, _
                   ByVal strGivenDataFormat As String, _
                   ByVal strGivenFieldDescription As String, _
                   ByVal strGivenDisplayName As String, _
                   ByVal intGivenDiaplyPosition As Integer, _
                   ByVal blnGivenDisplaySelected As Boolean)

        Call InitializeAll()
        m_strTableName = strGivenTableName
        m_strFieldName = strGivenFieldName
        m_blnSelected = blnGivenSelected
        m_intFieldPosition = intGivenFieldPosition
        m_strFieldDataFormat = strGivenDataFormat
        m_strFieldDescription = strGivenFieldDescription
        m_strDisplayName = strGivenDisplayName
        m_intDisplayPosition = intGivenDiaplyPosition
        m_blnDisplaySelected = blnGivenDisplaySelected

    End Sub

    Public Property TableName() As String
        Get
            Return m_strTableName
        End Get
        Set(ByVal Value As String)
            m_strTableName = Value
        End Set
    End Property

    Public Property FieldName() As String

        Get
            Return m_strFieldName
        End Get
        Set(ByVal Value As String)
            m_strFieldName = Value
        End Set
    End Property

    ''' <summary>
    ''' Brackets each name part for use in SQL text. For example, table "Orders" and field "Id" give
    ''' "[Orders].[Id]", and an empty table name gives "[Id]". Len treats Nothing as 0, so a Nothing
    ''' table name takes the short form.
    ''' </summary>
    Public ReadOnly Property SqlStyleName() As String

        Get
            If (Len(m_strTableName) = 0) Then
                Return ("[" & m_strFieldName & "]")
            Else
                Return ("[" & m_strTableName & "].[" & m_strFieldName & "]")
            End If
        End Get

    End Property

    Public Property DisplayName() As String
        Get
            Return m_strDisplayName
        End Get
        Set(ByVal Value As String)
            m_strDisplayName = Value
        End Set
    End Property

    Public Property FieldSelected() As Boolean

        Get
            Return m_blnSelected
        End Get
        Set(ByVal Value As Boolean)
            m_blnSelected = Value
        End Set
    End Property

    Public Property DisplaySelected() As Boolean

        Get
            Return m_blnDisplaySelected
        End Get
        Set(ByVal Value As Boolean)
            m_blnDisplaySelected = Value
        End Set
    End Property

    Public Property FieldPosition() As Integer
        Get
            Return m_intFieldPosition
        End Get
        Set(ByVal Value As Integer)
            m_intFieldPosition = Value
        End Set
    End Property

    Public Property DisplayPosition() As Integer
        Get
            Return m_intDisplayPosition
        End Get
        Set(ByVal Value As Integer)
            m_intDisplayPosition = Value
        End Set
    End Property

    Public Property FieldValue() As String
        Get
            Return m_strFieldValue
        End Get
        Set(ByVal Value As String)
            m_strFieldValue = Value
        End Set
    End Property
    Public Property FieldDataFormat() As String
        Get
            Return m_strFieldDataFormat
        End Get
        Set(ByVal Value As String)
            m_strFieldDataFormat = Value
        End Set
    End Property
    Public Property FieldDataType() As String
        Get
            Return m_strFieldDataType
        End Get
        Set(ByVal Value As String)
            m_strFieldDataType = Value
        End Set
    End Property
    Public Property TableDescription() As String
        Get
            Return m_strTableDescription
        End Get
        Set(ByVal Value As String)
            m_strTableDescription = Value
        End Set
    End Property
    Public Property FieldCategory() As String
        Get
            Return m_strFieldCategory
        End Get
        Set(ByVal Value As String)
            m_strFieldCategory = Value
        End Set
    End Property

    Public Property FieldDescription() As String
        Get
            Return m_strFieldDescription
        End Get
        Set(ByVal Value As String)
            m_strFieldDescription = Value
        End Set
    End Property
    Public Property FieldFlag() As Boolean
        Get
            Return m_blnFieldFlag
        End Get
        Set(ByVal Value As Boolean)
            m_blnFieldFlag = Value
        End Set
    End Property
    Public Property FieldExtraFlag() As Boolean
        Get
            Return m_blnExtraFieldFlag
        End Get
        Set(ByVal Value As Boolean)
            m_blnExtraFieldFlag = Value
        End Set
    End Property

    Public Property ShowAsJoinRelation() As Boolean
        Get
            Return m_blnShowAsJoinRelation
        End Get
        Set(ByVal Value As Boolean)
            m_blnShowAsJoinRelation = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the same value that ToString puts between the table and field names.
    ''' TableFieldSimpleAsSameAs compares it and CopyFrom copies it.
    ''' </summary>
    Public Property OptionalSepertor() As String
        Get
            Return m_strSepertor
        End Get
        Set(ByVal Value As String)
            m_strSepertor = Value
        End Set
    End Property
    Public Property JoinedTableName() As String
        Get
            Return m_strJoinedTableName
        End Get
        Set(ByVal Value As String)
            m_strJoinedTableName = Value
        End Set
    End Property

    Public Property JoinedFieldName() As String
        Get
            Return m_strJoinedFieldName
        End Get
        Set(ByVal Value As String)
            m_strJoinedFieldName = Value
        End Set
    End Property

    Public Property MatchingGemsFieldName() As String
        Get
            Return m_strMatchingGemsFieldName
        End Get
        Set(ByVal Value As String)
            m_strMatchingGemsFieldName = Value
        End Set
    End Property

    Public Property MatchingGemsTableName() As String
        Get
            Return m_strMatchingGemsTableName
        End Get
        Set(ByVal Value As String)
            m_strMatchingGemsTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' Resets every field, including the display-name switch that only SetDisplayNameOn turns on.
    ''' The separator goes back to ".". The derived class calls this again after MyBase.New, which
    ''' only repeats the same reset of these fields.
    ''' </summary>
    Public Sub InitializeAll()

        m_strTableName = ""
        m_strFieldName = ""
        m_strDisplayName = ""
        m_intFieldPosition = 0
        m_intDisplayPosition = 0
        m_blnSelected = False
        m_blnDisplaySelected = False
        m_strFieldValue = ""
        m_strFieldDataFormat = ""
        m_strFieldDataType = ""
        m_strTableDescription = ""
        m_strFieldDescription = ""
        m_strFieldCategory = ""
        m_blnFieldFlag = False
        m_blnExtraFieldFlag = False
        m_blnShowAsJoinRelation = False
        m_blnShowDisplayNameAsDefault = False
        m_strJoinedTableName = ""
        m_strJoinedFieldName = ""
        m_strMatchingGemsTableName = ""
        m_strMatchingGemsFieldName = ""
        m_strSepertor = "."

    End Sub

    ''' <summary>
    ''' Builds the list text. The name part is FieldName, or DisplayName when SetDisplayNameOn was
    ''' called and DisplayName is non-empty. Any exception returns "".
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            Dim strOutName As String
            strOutName = m_strFieldName
            If (m_blnShowDisplayNameAsDefault = True AndAlso Len(m_strDisplayName) > 0) Then
                strOutName = m_strDisplayName
            End If
            ' In join mode the separator is used on both sides even when it is empty. For example,
            ' "Orders", "CustId", "Customers", "Id" and "." give "Orders.CustId : Customers.Id".
            ' The "N/A" check below does not apply here.
            If (m_blnShowAsJoinRelation = True) Then
                Return (m_strTableName & m_strSepertor & strOutName & " : " & m_strJoinedTableName & m_strSepertor & m_strJoinedFieldName)
            Else
                If (Len(strOutName) = 0) Then
                    'for list view control column header purpose
                    Return ("N/A")
                End If
                ' "And" evaluates both Len calls, which is harmless because Len accepts Nothing.
                ' Example: table "Orders", separator "." and name "Id" give "Orders.Id". Table
                ' "Orders" with separator "" gives "Id".
                If (Len(m_strTableName) <> 0 And Len(m_strSepertor) <> 0) Then
                    Return (m_strTableName & m_strSepertor & strOutName)
                Else
                    Return (strOutName)
                End If
            End If
        Catch ex2 As Exception
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' Returns False at the first difference. All strings are compared without regard to case, and
    ''' the booleans and integers exactly. ShowAsJoinRelation and the display-name switch are not
    ''' compared, so two fields that differ only in those still count as the same. A Nothing
    ''' argument or a Nothing string field raises an exception, because this method has no Try.
    ''' </summary>
    Public Function TableFieldSimpleAsSameAs(ByVal objOtherTableField As clsTableField) As Boolean

        If (m_strTableName.ToUpper <> objOtherTableField.TableName.ToUpper) Then
            Return False
        End If
        If (m_strFieldName.ToUpper <> objOtherTableField.FieldName.ToUpper) Then
            Return False
        End If
        If (m_strDisplayName.ToUpper <> objOtherTableField.DisplayName.ToUpper) Then
            Return False
        End If
        If (m_blnSelected <> objOtherTableField.FieldSelected) Then
            Return False
        End If
        If (m_blnDisplaySelected <> objOtherTableField.DisplaySelected) Then
            Return False
        End If
        If (m_intFieldPosition <> objOtherTableField.FieldPosition) Then
            Return False
        End If
        If (m_intDisplayPosition <> objOtherTableField.DisplayPosition) Then
            Return False
        End If
        If (m_strFieldValue.ToUpper <> objOtherTableField.FieldValue.ToUpper) Then
            Return False
        End If
        If (m_strFieldDataFormat.ToUpper <> objOtherTableField.FieldDataFormat.ToUpper) Then
            Return False
        End If
        If (m_strFieldDataType.ToUpper <> objOtherTableField.FieldDataType.ToUpper) Then
            Return False
        End If
        If (m_strTableDescription.ToUpper <> objOtherTableField.TableDescription.ToUpper) Then
            Return False
        End If
        If (m_strFieldDescription.ToUpper <> objOtherTableField.FieldDescription.ToUpper) Then
            Return False
        End If
        If (m_strFieldCategory.ToUpper <> objOtherTableField.FieldCategory.ToUpper) Then
            Return False
        End If
        If (m_blnFieldFlag <> objOtherTableField.FieldFlag) Then
            Return False
        End If
        If (m_blnExtraFieldFlag <> objOtherTableField.FieldExtraFlag) Then
            Return False
        End If
        If (m_strJoinedTableName.ToUpper <> objOtherTableField.JoinedTableName.ToUpper) Then
            Return False
        End If
        If (m_strJoinedFieldName.ToUpper <> objOtherTableField.JoinedFieldName.ToUpper) Then
            Return False
        End If
        If (m_strSepertor.ToUpper <> objOtherTableField.OptionalSepertor.ToUpper) Then
            Return False
        End If
        If (m_strMatchingGemsTableName.ToUpper <> objOtherTableField.MatchingGemsTableName.ToUpper) Then
            Return False
        End If
        If (m_strMatchingGemsFieldName.ToUpper <> objOtherTableField.MatchingGemsFieldName.ToUpper) Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Copies the same set of values that TableFieldSimpleAsSameAs compares. ShowAsJoinRelation and
    ''' the display-name switch are not copied, so the target keeps its own settings for both.
    ''' </summary>
    Public Sub CopyFrom(ByVal objOtherTableField As clsTableField)


        m_strTableName = objOtherTableField.TableName
        m_strFieldName = objOtherTableField.FieldName
        m_strDisplayName = objOtherTableField.DisplayName
        m_blnSelected = objOtherTableField.FieldSelected
        m_blnDisplaySelected = objOtherTableField.DisplaySelected
        m_intFieldPosition = objOtherTableField.FieldPosition
        m_intDisplayPosition = objOtherTableField.DisplayPosition
        m_strFieldValue = objOtherTableField.FieldValue
        m_strFieldDataFormat = objOtherTableField.FieldDataFormat
        m_strFieldDataType = objOtherTableField.FieldDataType
        m_strTableDescription = objOtherTableField.TableDescription
        m_strFieldDescription = objOtherTableField.FieldDescription
        m_strFieldCategory = objOtherTableField.FieldCategory
        m_blnFieldFlag = objOtherTableField.FieldFlag
        m_blnExtraFieldFlag = objOtherTableField.FieldExtraFlag
        m_strJoinedTableName = objOtherTableField.JoinedTableName
        m_strJoinedFieldName = objOtherTableField.JoinedFieldName
        m_strMatchingGemsTableName = objOtherTableField.MatchingGemsTableName
        m_strMatchingGemsFieldName = objOtherTableField.MatchingGemsFieldName
        m_strSepertor = objOtherTableField.OptionalSepertor

    End Sub

    ''' <summary>
    ''' There is no matching off switch. Only InitializeAll clears this setting again.
    ''' </summary>
    Public Sub SetDisplayNameOn()

        m_blnShowDisplayNameAsDefault = True

    End Sub

    ''' <summary>
    ''' The mapping is crosswise: FieldName goes to FieldValidValue, FieldDataType goes to the
    ''' list's FieldDataFormat, and FieldDataFormat goes to its FieldCategory.
    ''' ConvertFromValidValueList reverses the same mapping. If strGivenFieldName is empty,
    ''' FieldName is also used as the list's FieldName. Exceptions are swallowed, so a failure can
    ''' leave objReturnVVL partly filled.
    ''' </summary>
    Public Sub ConvertToValidValueList(ByRef objReturnVVL As clsValidValueList, _
                                            ByVal strGivenFieldName As String)

        Try
            objReturnVVL.FieldTableName = TableName
            If (Len(strGivenFieldName) = 0) Then
                objReturnVVL.FieldName = FieldName
            Else
                objReturnVVL.FieldName = strGivenFieldName
            End If
            objReturnVVL.FieldValidValue = FieldName
            objReturnVVL.FieldDataFormat = FieldDataType
            objReturnVVL.FieldCategory = FieldDataFormat
            ' A string-typed field whose format is "0" gets the description "MEMO" in place of its
            ' own. After ConvertFromValidValueList, that field's FieldDescription will therefore
            ' read "MEMO".
            If (objReturnVVL.FieldDataFormat.ToLower = "system.string" AndAlso _
                objReturnVVL.FieldCategory = "0") Then
                objReturnVVL.FieldDescription = "MEMO"
            Else
                objReturnVVL.FieldDescription = FieldDescription
            End If
            objReturnVVL.FieldFlag = FieldSelected

        Catch ex2 As Exception


        End Try

    End Sub

    ''' <summary>
    ''' FieldName comes from FieldValidValue, not from the list's FieldName, which matches how
    ''' ConvertToValidValueList writes it. Values not listed here keep whatever they held before.
    ''' Clearing the separator makes the non-join ToString return only the field name.
    ''' </summary>
    Public Sub ConvertFromValidValueList(ByVal objGivenVVL As clsValidValueList, _
                                         ByVal intGivenFieldPosition As Integer)

        Try
            TableName = objGivenVVL.FieldTableName
            FieldName = objGivenVVL.FieldValidValue
            FieldDataType = objGivenVVL.FieldDataFormat
            FieldDataFormat = objGivenVVL.FieldCategory
            FieldDescription = objGivenVVL.FieldDescription
            FieldSelected = objGivenVVL.FieldFlag
            FieldPosition = intGivenFieldPosition
            OptionalSepertor = ""

        Catch ex2 As Exception


        End Try

    End Sub

End Class

''' <summary>
''' Adds a list of SQL conditions to a table field. A condition in group 0 is joined by AND. Each OR
''' condition opens a new group whose index is one higher than the current OR count, as
''' InsertSimpleaSqlConditionAsOR shows.
''' </summary>
Public Class clsTableFieldWithSqlCondition
    Inherits clsTableField

    Private m_objlstSqlCondition As List(Of clsSqlCondition)

    Public Sub New()

        MyBase.New()

        ' The list must exist before ResetSqlConditions calls Clear on it.
        m_objlstSqlCondition = New List(Of clsSqlCondition)
        Call InitializeAll()

        Call ResetSqlConditions()

    End Sub

    ''' <summary>
    ''' The setter replaces the list itself, so the caller and this object then share the same List
    ''' instance. If it is set to Nothing, the other methods throw or fall into their Catch blocks.
    ''' </summary>
    Public Property SqlCondition() As List(Of clsSqlCondition)
        Get
            Return m_objlstSqlCondition
        End Get
        Set(ByVal Value As List(Of clsSqlCondition))
            m_objlstSqlCondition = Value
        End Set
    End Property

    Public Sub ResetSqlConditions()

        m_objlstSqlCondition.Clear()

    End Sub

    ''' <summary>
    ''' Returns -1 for an empty list or on any exception. Returns 0 for a single condition,
    ''' whatever its logic. Otherwise returns the number of OR conditions outside group 0. Example: AND, OR,
    ''' AND, OR gives 2. InsertSimpleaSqlConditionAsOR adds 1 to this value to open the next
    ''' group.
    ''' </summary>
    Public Function ReturnTotalLogicLevelAsIndex() As Integer
        'what is the single level?
        'for a sql statement with only AND logic between each simple condition, it is 0 as single level
        'when "or" logic is involed, it is consider a newlevel
        'the last group is "or", the single level increase by 1
        'any adjacent group of 'and' will not cause new level
        'therefore, if the last level is "or" then every simple condition with "and" logic will then add new "or" logic
        Dim intCtr As Integer
        Dim intCtr2 As Integer

        Try

            If (m_objlstSqlCondition.Count = 0) Then
                Return (-1)
            End If

            ' A single condition is level 0 even if it is an OR or has a non-zero group index.
            If (m_objlstSqlCondition.Count = 1) Then
                Return (0)
            End If

            intCtr2 = 0
            For intCtr = 0 To m_objlstSqlCondition.Count - 1
                ' Only OR conditions outside group 0 count. Because of that, an OR placed into
                ' group 0 when the list was empty does not raise the level.
                If (m_objlstSqlCondition(intCtr).ConditionLogicAsAnd = False AndAlso _
                    m_objlstSqlCondition(intCtr).ConditionGroupIndex <> 0) Then
                    intCtr2 = intCtr2 + 1
                End If
            Next

            Return (intCtr2)

        Catch ex2 As Exception
            Return (-1)
        End Try

    End Function

    ''' <summary>
    ''' Always goes into group 0 and does not check for duplicates, so the same text can be added
    ''' twice.
    ''' </summary>
    Public Sub InsertSimpleaSqlConditionAsAND(ByVal strGivenSqlConditionText As String)

        Dim objNewSqlCondition As clsSqlCondition
        objNewSqlCondition = New clsSqlCondition
        objNewSqlCondition.ConditionText = strGivenSqlConditionText
        objNewSqlCondition.ConditionLogicAsAnd = True
        objNewSqlCondition.ConditionGroupIndex = 0
        m_objlstSqlCondition.Add(objNewSqlCondition)

    End Sub

    Public Sub InsertSimpleaSqlConditionAsOR(ByVal strGivenSqlConditionText As String)

        Try

            Dim objNewSqlCondition As clsSqlCondition
            objNewSqlCondition = New clsSqlCondition
            objNewSqlCondition.ConditionText = strGivenSqlConditionText
            objNewSqlCondition.ConditionLogicAsAnd = False
            ' For an empty list the level is -1, so the first OR gets group 0. With one entry it
            ' gets group 1. With A(AND,0) and B(OR,1) the level is 1, so the next OR gets group 2.
            objNewSqlCondition.ConditionGroupIndex = ReturnTotalLogicLevelAsIndex() + 1

            Dim blnNoNewConditionIsRequired As Boolean
            Dim intCtr As Integer
            blnNoNewConditionIsRequired = True

            For intCtr = 0 To m_objlstSqlCondition.Count - 1
                ' The new condition does the comparison, with each existing entry as the argument.
                ' An existing group-0 entry blocks on text alone (spaces removed, case ignored).
                ' Any other entry blocks only if it is also an OR with the same text.
                If (objNewSqlCondition.SimpleSameAs(m_objlstSqlCondition(intCtr)) = True) Then
                    blnNoNewConditionIsRequired = False
                    Exit For
                End If
            Next
            If (blnNoNewConditionIsRequired = True) Then
                m_objlstSqlCondition.Add(objNewSqlCondition)
            End If

        Catch ex As Exception

            ' The exception is shown as a message box rather than passed to the caller. The
            ' condition is then not added.
            MsgBox(Err.Description)

        End Try
    End Sub

    ''' <summary>
    ''' Adds the entry exactly as given, with no duplicate check and no adjustment of groups. The
    ''' caller must keep the group numbers consistent with the numbering the other methods use.
    ''' </summary>
    Public Sub InsertSqlCondition(ByVal strGivenSqlConditionText As String, _
                                  ByVal blnGivenConditionLogic As Boolean, _
                                  ByVal intGivenConditionGroupIndex As Integer)

        Dim objNewSqlCondition As clsSqlCondition
        objNewSqlCondition = New clsSqlCondition
        objNewSqlCondition.ConditionText = strGivenSqlConditionText
        objNewSqlCondition.ConditionLogicAsAnd = blnGivenConditionLogic
        objNewSqlCondition.ConditionGroupIndex = intGivenConditionGroupIndex
        m_objlstSqlCondition.Add(objNewSqlCondition)

    End Sub

    ''' <summary>
    ''' Removes one condition and renumbers the groups so they stay contiguous. Example: removing A
    ''' from A(AND,0), B(OR,1), C(OR,2) turns B into AND and moves it to group 0, and moves C to
    ''' group 1. An index out of range does nothing, and any exception is swallowed.
    ''' </summary>
    Public Sub RemoveSqlConditionAt(ByVal intGivenIndex As Integer)
        'removing specified condition at level
        'if the condition is the last condition of the same level
        'the previous condition will be use as a composition logic to follow
        'and the level will be recalibrated
        Dim intCtr As Integer
        Dim intCurrentLevel As Integer
        Dim intMaxLevels As Integer
        Dim intTotalMembers As Integer

        Try

            If (intGivenIndex < 0 OrElse m_objlstSqlCondition.Count = 0) Then
                Exit Sub
            End If

            If (intGivenIndex >= m_objlstSqlCondition.Count) Then
                Exit Sub
            End If

            intMaxLevels = ReturnTotalLogicLevelAsIndex()
            ' At level 0 or -1 there are no OR groups above group 0, so nothing needs renumbering.
            If (intMaxLevels < 1) Then
                m_objlstSqlCondition.RemoveAt(intGivenIndex)
                Exit Sub
            End If

            intCurrentLevel = m_objlstSqlCondition(intGivenIndex).ConditionGroupIndex
            intTotalMembers = 0
            For intCtr = 0 To m_objlstSqlCondition.Count - 1
                If (intCurrentLevel = m_objlstSqlCondition(intCtr).ConditionGroupIndex) Then
                    intTotalMembers = intTotalMembers + 1
                End If
            Next
            ' intTotalMembers counts the entry itself, so it is always at least 1.
            If (intTotalMembers > 1) Then

                'if the logic level of the condition to go is and
                'remove it
                'if condition to go is not and
                'remove it and adjust the level logic of the next "and" condition
                If (m_objlstSqlCondition(intGivenIndex).ConditionLogicAsAnd = False) Then
                    ' When another member of the same group remains, the first one in list order
                    ' inherits the removed entry's OR flag. This keeps the group opened by an OR.
                    For intCtr = 0 To m_objlstSqlCondition.Count - 1
                        If (intCurrentLevel = m_objlstSqlCondition(intCtr).ConditionGroupIndex AndAlso _
                            intCtr <> intGivenIndex) Then
                            m_objlstSqlCondition(intCtr).ConditionLogicAsAnd = m_objlstSqlCondition(intGivenIndex).ConditionLogicAsAnd
                            Exit For
                        End If
                    Next
                    m_objlstSqlCondition.RemoveAt(intGivenIndex)
                    Exit Sub
                Else
                    m_objlstSqlCondition.RemoveAt(intGivenIndex)
                    Exit Sub
                End If

            ElseIf (intTotalMembers = 1) Then

                'if the condition to go is the last group
                'the last group level is not change
                If (intCurrentLevel = intMaxLevels) Then
                    m_objlstSqlCondition.RemoveAt(intGivenIndex)
                    Exit Sub
                Else
                    'if the condition to go is the first group
                    'we only consider other condition at the first group
                    'for anything beyond the 1st group level change
                    'all condition after the removed condition have to be 
                    'recalibrated
                    If (intCurrentLevel = 0) Then
                        'we adjust all condition with group level 1 and logic 0 to logic 1
                        For intCtr = 0 To m_objlstSqlCondition.Count - 1
                            ' Group 0 is being emptied, so group 1 becomes the new group 0. Its OR
                            ' entries turn into AND before every higher group is shifted down by
                            ' one.
                            If (m_objlstSqlCondition(intCtr).ConditionGroupIndex = 1 AndAlso _
                                m_objlstSqlCondition(intCtr).ConditionLogicAsAnd = False) Then
                                m_objlstSqlCondition(intCtr).ConditionLogicAsAnd = True
                            End If
                            If (m_objlstSqlCondition(intCtr).ConditionGroupIndex > intCurrentLevel) Then
                                m_objlstSqlCondition(intCtr).ConditionGroupIndex = _
                                       m_objlstSqlCondition(intCtr).ConditionGroupIndex - 1
                            End If
                        Next
                        m_objlstSqlCondition.RemoveAt(intGivenIndex)
                        Exit Sub
                    Else
                        ' Example: removing B from A(AND,0), B(OR,1), C(OR,2) moves C to group 1,
                        ' which leaves A(0) and C(OR,1).
                        For intCtr = 0 To m_objlstSqlCondition.Count - 1
                            If (m_objlstSqlCondition(intCtr).ConditionGroupIndex > intCurrentLevel) Then
                                m_objlstSqlCondition(intCtr).ConditionGroupIndex = _
                                       m_objlstSqlCondition(intCtr).ConditionGroupIndex - 1
                            End If
                        Next
                        m_objlstSqlCondition.RemoveAt(intGivenIndex)
                        Exit Sub
                    End If
                End If

            End If

        Catch ex2 As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Unlike the base ToString, this version ignores DisplayName and join mode. It gives
    ''' "Orders.Id" when the table name and separator are both non-empty, and "Id" otherwise.
    ''' </summary>
    Public Overrides Function ToString() As String
        'return table name and field name if exist
        If (Len(Me.FieldName) = 0) Then
            Return "N/A"
        Else
            If (Len(Me.FieldName) > 0 AndAlso Len(Me.TableName) > 0 AndAlso Len(Me.OptionalSepertor) > 0) Then
                Return (Me.TableName & Me.OptionalSepertor & Me.FieldName)
            Else
                Return (Me.FieldName)
            End If
        End If
    End Function

End Class

'sql condition are elements within a sql statement
'the where, from and having condition
Public Class clsSqlCondition

    ''' <summary>
    ''' Holds one condition's text, whether it joins by AND (True) or OR (False), and its group
    ''' index. InitializeAll sets these to "", True and 0.
    ''' </summary>
    Private m_strText As String
    Private m_blnLogoicAsAnd As Boolean
    Private m_intGroupIndex As Integer

    Public Sub New()

        InitializeAll()

    End Sub


    Public Property ConditionText() As String
        Get
            Return m_strText
        End Get
        Set(ByVal Value As String)
            m_strText = Value
        End Set
    End Property

    Public Property ConditionLogicAsAnd() As Boolean
        Get
            Return m_blnLogoicAsAnd
        End Get
        Set(ByVal Value As Boolean)
            m_blnLogoicAsAnd = Value
        End Set
    End Property

    Public Property ConditionGroupIndex() As Integer
        Get
            Return m_intGroupIndex
        End Get
        Set(ByVal Value As Integer)
            m_intGroupIndex = Value
        End Set
    End Property

    Public Sub InitializeAll()

        m_strText = ""
        m_blnLogoicAsAnd = True
        m_intGroupIndex = 0

    End Sub

    Public Overrides Function ToString() As String
        Return m_strText
    End Function

    ''' <summary>
    ''' Removes only space characters and ignores case, so "a = 1" matches "A=1". When the argument
    ''' is in group 0, only the text is compared. Otherwise the AND/OR flags must also match. Group
    ''' indexes themselves are never compared.
    ''' </summary>
    Public Function SimpleSameAs(ByVal objComparedWith As clsSqlCondition) As Boolean

        Dim strThisOldCondition As String
        Dim strThatNewCondition As String

        strThisOldCondition = m_strText.Replace(" ", "")
        strThatNewCondition = objComparedWith.ConditionText.Replace(" ", "")
        If (objComparedWith.ConditionGroupIndex = 0) Then
            If (strThisOldCondition.ToLower = strThatNewCondition.ToLower) Then
                Return True 'the condition is there, do not expand
            Else
                Return False ' do not expand as there is no comparison
            End If
        End If

        If (strThisOldCondition.ToLower = strThatNewCondition.ToLower AndAlso _
            m_blnLogoicAsAnd = objComparedWith.ConditionLogicAsAnd) Then
            Return True 'the condition is there, do not expand
        Else
            Return False 'the condition is not there, expand
        End If

    End Function

End Class

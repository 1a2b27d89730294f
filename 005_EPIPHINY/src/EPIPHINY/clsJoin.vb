' Records one join between a left and a right table for a numbered step, along with the join
' clause text, the joined-on fields, a where clause and a list of fields taken from the right
' table. The constructor and InitializeAll put every field into a reset state: -1 for the two
' indices, empty strings, and a new empty list. SimplyAsSameAs tests whether two joins match, and
' CopyFrom makes one join take on another's values.
Namespace EPIPHINY
Public Class clsJoin
    Private m_intStep As Integer
    Private m_strLeftTableA As String
    Private m_strRightTableB As String
    Private m_intJoinType As Integer
    Private m_strJoinPhase As String
    Private m_strJoinedOnFields As String
    Private m_strWherePhase As String
    ''' <summary>
    ''' The list is replaced, not cleared, on reset, so anyone holding the old list keeps its old
    ''' contents.
    ''' </summary>
    Private m_aobjAllFields As ArrayList

    Public Sub New()
        InitializeAll()
    End Sub

    ' Index of the process step
    Public Property StepIndex() As Integer
        Get
            Return m_intStep
        End Get
        Set(ByVal Value As Integer)
            m_intStep = Value
        End Set
    End Property
    ' Name of the left table
    Public Property LeftTableA() As String
        Get
            Return m_strLeftTableA
        End Get
        Set(ByVal Value As String)
            m_strLeftTableA = Value
        End Set
    End Property
    ' Name of the right table
    Public Property RightTableB() As String
        Get
            Return m_strRightTableB
        End Get
        Set(ByVal Value As String)
            m_strRightTableB = Value
        End Set
    End Property
    ' Index of the join type
    Public Property JoinTypeIndex() As Integer
        Get
            Return m_intJoinType
        End Get
        Set(ByVal Value As Integer)
            m_intJoinType = Value
        End Set
    End Property
    ' Join phase statements
    Public Property JoinPhase() As String
        Get
            Return m_strJoinPhase
        End Get
        Set(ByVal Value As String)
            m_strJoinPhase = Value
        End Set
    End Property
    ' Joined on fields
    Public Property JoinedOnFields() As String
        Get
            Return m_strJoinedOnFields
        End Get
        Set(ByVal Value As String)
            m_strJoinedOnFields = Value
        End Set
    End Property
    ' Where phase statments
    Public Property JoinWherePhase() As String
        Get
            Return m_strWherePhase
        End Get
        Set(ByVal Value As String)
            m_strWherePhase = Value
        End Set
    End Property
    ' Fields selected from the right table B
    Public Property FieldsSelectedFromRightTableB() As ArrayList
        Get
            Return m_aobjAllFields
        End Get
        Set(ByVal Value As ArrayList)
            m_aobjAllFields = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs from the constructor and can be called again to reset; -1 marks the step and join type
    ''' as not yet set.
    ''' </summary>
    Public Sub InitializeAll()
        m_intStep = -1
        m_strLeftTableA = ""
        m_strRightTableB = ""
        m_intJoinType = -1
        m_strJoinPhase = ""
        m_strJoinedOnFields = ""
        m_strWherePhase = ""
        m_aobjAllFields = New ArrayList
    End Sub

    ''' <summary>
    ''' Lists that show these objects display the join clause, which is empty after a reset.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return JoinPhase
    End Function

    ''' <summary>
    ''' StepIndex is compared as a number and the strings are compared after upper-casing both
    ''' sides, so "tblA" matches "TBLA". JoinTypeIndex and the field list are not compared, so two
    ''' joins that differ only in type still count as the same. A Nothing argument or a Nothing
    ''' string property throws a NullReferenceException.
    ''' </summary>
    Public Function SimplyAsSameAs(ByVal objOtherJoinRelation As clsJoin) As Boolean


        If m_intStep <> objOtherJoinRelation.StepIndex Then Return False
        If m_strLeftTableA.ToUpper <> objOtherJoinRelation.LeftTableA.ToUpper Then Return False
        If m_strRightTableB.ToUpper <> objOtherJoinRelation.RightTableB.ToUpper Then Return False
        If m_strJoinPhase.ToUpper <> objOtherJoinRelation.JoinPhase.ToUpper Then Return False
        If m_strJoinedOnFields.ToUpper <> objOtherJoinRelation.JoinedOnFields.ToUpper Then Return False
        If m_strWherePhase.ToUpper <> objOtherJoinRelation.JoinWherePhase.ToUpper Then Return False

        Return True

    End Function


    ''' <summary>
    ''' Strings and integers are copied by value, but the field list is copied by reference, so both
    ''' objects then share one ArrayList and an item added through either shows in both.
    ''' </summary>
    Public Sub CopyFrom(ByVal objOtherJoinRelation As clsJoin)
        m_intStep = objOtherJoinRelation.StepIndex
        m_strLeftTableA = objOtherJoinRelation.LeftTableA
        m_strRightTableB = objOtherJoinRelation.RightTableB
        m_intJoinType = objOtherJoinRelation.JoinTypeIndex
        m_strJoinPhase = objOtherJoinRelation.JoinPhase
        m_strJoinedOnFields = objOtherJoinRelation.JoinedOnFields
        m_strWherePhase = objOtherJoinRelation.JoinWherePhase
        m_aobjAllFields = objOtherJoinRelation.FieldsSelectedFromRightTableB
    End Sub


End Class
End Namespace

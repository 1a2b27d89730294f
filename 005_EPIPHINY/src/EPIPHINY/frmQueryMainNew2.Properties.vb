' Exposes the form's query and display state as read/write properties, each a direct pass-through
' to a private field with no validation or side effects. The properties cover window and
' query-criteria status, a changed flag, memo text, two filter flags, side-panel visibility, and
' the current and previous query statements.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    '##ModelId=492D73630066

#Region "Themes - Properties"
    Public Property MyStatus() As clsWindowsStatus.WindowsStatus
        Get
            Return m_objStauts
        End Get
        Set(ByVal Value As clsWindowsStatus.WindowsStatus)
            m_objStauts = Value
        End Set
    End Property
    Public Property MyQueryStatus() As QueryCriteriaStatus
        Get
            Return m_QueryStatus
        End Get
        Set(ByVal Value As QueryCriteriaStatus)
            m_QueryStatus = Value
        End Set
    End Property
    Public Property QueryChanged() As Boolean
        Get
            ' Assigning to the property name sets the Get result, the same as Return.
            QueryChanged = m_QueryUpdated
        End Get
        Set(ByVal Value As Boolean)
            ' Only the flag is stored; no event is raised and nothing else is reset.
            m_QueryUpdated = Value
        End Set
    End Property
    Public Property MemoToSaveAndPass() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property
#End Region

#Region "property procedures"
    '##ModelId=492D7201019F
    Public Property ParameterGroupFilterIsOn() As Boolean
        Get
            Return m_blnParameterGroupFilterIsOn
        End Get
        Set(ByVal vNewValue As Boolean)
            ' Storing the flag does not apply or clear any filter by itself.
            m_blnParameterGroupFilterIsOn = vNewValue
        End Set
    End Property
    '##ModelId=492D720102DC
    Public Property LocationGroupFilterIsOn() As Boolean
        Get
            Return m_blnLocationGroupFilterIsOn
        End Get
        Set(ByVal vNewValue As Boolean)
            m_blnLocationGroupFilterIsOn = vNewValue
        End Set
    End Property
    '##ModelId=492D720103E7
    Public Property ShowSidePanel() As Boolean
        Get
            Return m_blnShowPanel
        End Get
        Set(ByVal vNewValue As Boolean)
            ' Only records the flag; this setter does not show or hide any panel.
            m_blnShowPanel = vNewValue
        End Set
    End Property
    '2012-11-02 for Multiple choice list query
    Public Property QueryCurrent() As clsQuerySqlStatement
        Get
            QueryCurrent = m_CurrentQuery
        End Get
        Set(ByVal Value As clsQuerySqlStatement)
            ' Replacing the current query leaves QueryPrevious untouched, so a caller keeping the
            ' old statement must set QueryPrevious before this.
            m_CurrentQuery = Value
        End Set
    End Property
    Public Property QueryPrevious() As clsQuerySqlStatement
        Get
            QueryPrevious = m_PreviousQuery
        End Get
        Set(ByVal Value As clsQuerySqlStatement)
            ' Stored independently of QueryCurrent; neither setter updates the other.
            m_PreviousQuery = Value
        End Set
    End Property
#End Region
End Class
End Namespace

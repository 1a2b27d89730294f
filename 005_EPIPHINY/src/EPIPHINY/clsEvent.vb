' Represents one named event with an identifier, a start date, an end date, two flags and
' free-text comments. It is built through one of four constructors and can be overwritten from
' another instance with CopyAnEventFrom. Only the parameterless constructor supplies default text;
' the others store their arguments exactly as given.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports gigasoft.ProEssentials.Enums

Namespace EPIPHINY
Public Class clsEvent
    Private m_Name As String
    Private m_EventID As String

    Private m_StartDate As Date
    Private m_EndDate As Date

    Private m_AsDefault As Boolean
    Private m_AsEvent As Boolean
    Private m_Comments As String

    ''' <summary>
    ''' Both dates stay at Date's default (minimum) value, both flags are False, and Comments stays
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        m_Name = "Empty"
        m_EventID = "N/A"
    End Sub

    ''' <summary>
    ''' Stores the dates without comparing them, so an end date before the start date is accepted.
    ''' Comments remains Nothing and AsDefault remains False.
    ''' </summary>
    Public Sub New(ByVal GivenName As String, _
                   ByVal EventID As String, _
                  ByVal StartDate As Date, _
                 ByVal EndDate As Date, _
                 ByVal AsEvent As Boolean)

        m_Name = GivenName
        m_EventID = EventID

        m_StartDate = StartDate
        m_EndDate = EndDate

        m_AsEvent = AsEvent
    End Sub

    Public Sub New(ByVal GivenName As String, _
                   ByVal EventID As String, _
                  ByVal StartDate As Date, _
                 ByVal EndDate As Date, _
                 ByVal AsEvent As Boolean, _
                 ByVal Comments As String)

        m_Name = GivenName
        m_EventID = EventID

        m_StartDate = StartDate
        m_EndDate = EndDate

        m_AsEvent = AsEvent
        m_Comments = Comments
    End Sub

    ''' <summary>
    ''' This is the only constructor that sets AsDefault; the other constructors leave it False.
    ''' </summary>
    Public Sub New(ByVal GivenName As String, _
                   ByVal EventID As String, _
                  ByVal StartDate As Date, _
                 ByVal EndDate As Date, _
                 ByVal AsEvent As Boolean, _
                 ByVal Comments As String, _
                 ByVal asDefault As Boolean)

        m_Name = GivenName
        m_EventID = EventID

        m_StartDate = StartDate
        m_EndDate = EndDate

        m_AsEvent = AsEvent
        m_Comments = Comments

        m_AsDefault = asDefault
    End Sub

    Public Property EventName() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Public Property EventID() As String
        Get
            Return m_EventID
        End Get
        Set(ByVal Value As String)
            m_EventID = Value
        End Set
    End Property

    Public Property AsEvent() As Boolean
        Get
            Return m_AsEvent
        End Get
        Set(ByVal Value As Boolean)
            m_AsEvent = Value
        End Set
    End Property

    Public Property AsDefault() As Boolean
        Get
            Return m_AsDefault
        End Get
        Set(ByVal Value As Boolean)
            m_AsDefault = Value
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            m_StartDate = Value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
        Set(ByVal Value As Date)
            m_EndDate = Value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return m_Comments
        End Get
        Set(ByVal Value As String)
            m_Comments = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the name even when it is Nothing or empty, unlike the "N/A" fallback used in the
    ''' dataset and medium classes.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_Name
    End Function

    ''' <summary>
    ''' Reads the source's private fields directly, which VB permits between instances of the same
    ''' class. It copies all seven fields, so the target matches the source completely. A Nothing
    ''' source throws NullReferenceException.
    ''' </summary>
    Public Sub CopyAnEventFrom(ByVal objSourceEvent As clsEvent)
        Me.m_Name = objSourceEvent.m_Name
        Me.m_EventID = objSourceEvent.m_EventID

        Me.m_StartDate = objSourceEvent.m_StartDate
        Me.m_EndDate = objSourceEvent.m_EndDate

        Me.m_AsEvent = objSourceEvent.m_AsEvent
        Me.m_Comments = objSourceEvent.m_Comments

        Me.m_AsDefault = objSourceEvent.m_AsDefault
    End Sub
End Class
End Namespace

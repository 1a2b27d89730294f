Option Strict Off
Option Explicit On

Namespace EPIPHINY
''' <summary>
''' One entry of the project work log (table ObviroLog of the log files written by modLog).
''' A new item carries the current project, its template and the configured user, so that
''' modLog can write every column; callers set LogType, LogEvent and LogLink.
''' </summary>
Public Class clsLogItem
    Private m_ProjectName As String = ""
    Private m_ProjectTemplatePath As String = ""
    Private m_ProjectUserName As String = ""
    Private m_ProjectDatabasePath As String = ""
    ''' <summary>
    ''' Has no initializer; New stamps it with Now, the local time at construction, so an item keeps
    ''' that time however late it is written, unless LogDateTime is set.
    ''' </summary>
    Private m_LogDateTime As Date
    ''' <summary>
    ''' LogType, LogEvent and LogLink stay "" until a caller sets them; New does not touch them.
    ''' </summary>
    Private m_LogType As String = ""
    Private m_LogEvent As String = ""
    Private m_LogLink As String = ""

    ''' <summary>
    ''' Each source value is copied only when it is not Nothing, so a new item's project and user
    ''' fields are "" whenever the project or the configuration is missing.
    ''' </summary>
    Public Sub New()
        m_LogDateTime = Now
        If Not MyProject Is Nothing Then
            If Not MyProject.ProjectName Is Nothing Then m_ProjectName = MyProject.ProjectName
            If Not MyProject.ProjectTemplatePath Is Nothing Then m_ProjectTemplatePath = MyProject.ProjectTemplatePath
            ' Records whichever database is selected at the moment the item is created; a later
            ' change of selection does not reach items already made.
            If Not MyProject.ProjectCurrentSelectedDB Is Nothing Then m_ProjectDatabasePath = MyProject.ProjectCurrentSelectedDB
        End If
        ' AndAlso skips reading DefaultUserName when g_objEpiphinyConfig is Nothing, which would
        ' otherwise throw.
        If Not g_objEpiphinyConfig Is Nothing AndAlso Not g_objEpiphinyConfig.DefaultUserName Is Nothing Then
            m_ProjectUserName = g_objEpiphinyConfig.DefaultUserName
        End If
    End Sub

    ''' <summary>
    ''' The setters store any value, Nothing included, so the "" defaults hold only for values that
    ''' are never set.
    ''' </summary>
    Public Property ProjectName() As String
        Get
            Return m_ProjectName
        End Get
        Set(ByVal Value As String)
            m_ProjectName = Value
        End Set
    End Property

    Public Property ProjectTemplatePath() As String
        Get
            Return m_ProjectTemplatePath
        End Get
        Set(ByVal Value As String)
            m_ProjectTemplatePath = Value
        End Set
    End Property

    Public Property ProjectUserName() As String
        Get
            Return m_ProjectUserName
        End Get
        Set(ByVal Value As String)
            m_ProjectUserName = Value
        End Set
    End Property

    Public Property ProjectDatabasePath() As String
        Get
            Return m_ProjectDatabasePath
        End Get
        Set(ByVal Value As String)
            m_ProjectDatabasePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting it replaces the time taken in New.
    ''' </summary>
    Public Property LogDateTime() As Date
        Get
            Return m_LogDateTime
        End Get
        Set(ByVal Value As Date)
            m_LogDateTime = Value
        End Set
    End Property

    Public Property LogType() As String
        Get
            Return m_LogType
        End Get
        Set(ByVal Value As String)
            m_LogType = Value
        End Set
    End Property

    Public Property LogEvent() As String
        Get
            Return m_LogEvent
        End Get
        Set(ByVal Value As String)
            m_LogEvent = Value
        End Set
    End Property

    Public Property LogLink() As String
        Get
            Return m_LogLink
        End Get
        Set(ByVal Value As String)
            m_LogLink = Value
        End Set
    End Property
End Class
End Namespace

Namespace EPIPHINY
Public Class clsMetaReportUITemplate
    'A common UI type may have multiple template files for it.
    'And also may be available as a query based template, and it can have
    'query template for it.

    'Each template has a type and a name
    'And given a path as where it is located
    'and also the meta query name and path
    '
    'and an internal boolean flag as to whether
    'it is available


    Private m_strUIType As String = ""
    Private m_strUIName As String = ""
    Private m_strUITemplatePath As String = ""

    Private m_strUIMetaQueryName As String
    Private m_strUIMetaQueryPath As String


    Private m_blnUsingQueryTemplate As Boolean

    Private m_blnAsAvailable As Boolean

    Private m_blnAsDefault As Boolean

    Private m_blnSystemFlag As Boolean


    Public Sub New()
        InitializeAll()
    End Sub
    Public Sub New(ByVal strGivenType As String, ByVal strGivenName As String, ByVal strGivenPath As String)
        m_strUIType = strGivenType
        m_strUIName = strGivenName
        m_strUITemplatePath = strGivenPath

        ' The fields are set before InitializeAll, so its availability check tests the given path.
        ' InitializeAll leaves type, name and path alone.
        InitializeAll()
    End Sub

    Public Property UIType() As String
        Get
            Return m_strUIType
        End Get
        Set(ByVal Value As String)
            m_strUIType = Value
        End Set
    End Property

    Public Property UIName() As String
        Get
            Return m_strUIName
        End Get
        Set(ByVal Value As String)
            m_strUIName = Value
        End Set
    End Property


    Public Property UITemplatePath() As String
        Get
            Return m_strUITemplatePath
        End Get
        Set(ByVal Value As String)
            ' Availability is not rechecked here. It is refreshed on the next ToString or
            ' SelfCheckAvailable call.
            m_strUITemplatePath = Value
        End Set
    End Property

    Public Property UIQueryTemplateName() As String
        Get
            Return m_strUIMetaQueryName
        End Get
        Set(ByVal Value As String)
            m_strUIMetaQueryName = Value
        End Set
    End Property

    Public Property UIQueryTemplatePath() As String
        Get
            Return m_strUIMetaQueryPath
        End Get
        Set(ByVal Value As String)
            m_strUIMetaQueryPath = Value
        End Set
    End Property

    Public Property UsingQueryTemplate() As Boolean
        Get
            Return m_blnUsingQueryTemplate
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingQueryTemplate = Value
        End Set
    End Property

    Public Property UITemplateAvailable() As Boolean
        Get
            Return m_blnAsAvailable
        End Get
        Set(ByVal Value As Boolean)
            ' A value set here lasts only until the next ToString or SelfCheckAvailable call,
            ' which overwrites it from the file check.
            m_blnAsAvailable = Value
        End Set
    End Property

    Public Property UITemplateAsDefault() As Boolean
        Get
            Return m_blnAsDefault
        End Get
        Set(ByVal Value As Boolean)
            m_blnAsDefault = Value
        End Set
    End Property

    Public Property UISystemFlag() As Boolean
        Get
            Return m_blnSystemFlag
        End Get
        Set(ByVal Value As Boolean)
            m_blnSystemFlag = Value
        End Set
    End Property


    Public Overrides Function ToString() As String
        'in general used to display the names of the UITemplate
        'more conrical to return the UI name of the template

        SelfCheckAvailable()

        ' The file is checked again on every call. If it is deleted, the name quietly drops out of
        ' a list and shows as an empty entry.
        If m_blnAsAvailable Then
            Return m_strUIName
        Else
            Return ("")
        End If
    End Function

    ''' <summary>
    ''' Calling this on a filled object clears its query template settings and its default and
    ''' system flags.
    ''' </summary>
    Public Sub InitializeAll()

        'this is not assigned by this program
        'it is set by user
        'and stays same accross batches
        m_strUIMetaQueryName = ""
        m_strUIMetaQueryPath = ""
        m_blnUsingQueryTemplate = False

        SelfCheckAvailable()
        m_blnAsDefault = False

        m_blnSystemFlag = False

    End Sub


    Public Sub SelfCheckAvailable()
        ' Len of Nothing is 0, so a path set to Nothing is treated like an empty one.
        If Len(m_strUITemplatePath) = 0 Then
            m_blnAsAvailable = False
        Else
            ' File.Exists is False for a folder, a malformed path or a file the process cannot
            ' read, so all of these count as unavailable.
            If IO.File.Exists(m_strUITemplatePath) Then
                m_blnAsAvailable = True
            Else
                m_blnAsAvailable = False
            End If

        End If


    End Sub

End Class
End Namespace

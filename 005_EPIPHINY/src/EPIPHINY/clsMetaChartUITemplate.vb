' Describes one chart UI template by its type, name and template file path, with an optional meta
' query name and path, a flag for using that query template, and default and system flags. Whether
' the template is available is not kept as given; SelfCheckAvailable works it out from whether the
' path names an existing file. That check runs from InitializeAll and again on every ToString
' call. Both constructors assign the path before calling InitializeAll, so the first check sees
' the real path.
Option Strict On

Namespace EPIPHINY
Public Class clsMetaChartUITemplate

#Region "Private data members"
    Private m_strUIType As String
    Private m_strUIName As String
    Private m_strUITemplatePath As String
    Private m_strUIMetaQueryName As String   'now UI templates are option to go with a pre-canned meta-query suggestion
    Private m_strUIMetaQueryPath As String   'now UI templates are option to go with a pre-canned meta-query suggestion
    Private m_blnUsingQueryTemplate As Boolean   ' indicator whether to stay with own data query, or use template data
    ''' <summary>
    ''' SelfCheckAvailable overwrites this flag. A value set through UITemplateAvailable is
    ''' therefore replaced at the next ToString call.
    ''' </summary>
    Private m_blnAsAvailable As Boolean
    Private m_blnAsDefault As Boolean
    Private m_blnSystemFlag As Boolean

#End Region

#Region "Public properties"

    ''' <summary>
    ''' The path is set to "" before InitializeAll runs, so a template built this way always starts
    ''' as not available.
    ''' </summary>
    Public Sub New()
        ' default constructor
        m_strUIType = ""
        m_strUIName = ""
        m_strUITemplatePath = ""
        InitializeAll()
    End Sub


    ''' <summary>
    ''' The given path must be stored before InitializeAll, because the availability check inside it
    ''' reads this field. In the other order the check would see Nothing and report not available.
    ''' </summary>
    Public Sub New(ByVal strGivenType As String, ByVal strGivenName As String, ByVal strGivenPath As String)
        ' loaded constructor
        m_strUIType = strGivenType
        m_strUIName = strGivenName
        m_strUITemplatePath = strGivenPath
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
            ' Setting the path does not recheck availability. The flag updates only at the next
            ' SelfCheckAvailable or ToString call.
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


#End Region

#Region "Public methods"
    ''' <summary>
    ''' The file system is checked on every call. If the template file is missing, the result is ""
    ''' rather than the name.
    ''' </summary>
    Public Overloads Overrides Function ToString() As String
        SelfCheckAvailable()
        If m_blnAsAvailable Then
            Return m_strUIName
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' This resets the query template fields and the flags, but leaves the type, name and path as
    ''' they are.
    ''' </summary>
    Public Sub InitializeAll()

        m_strUIMetaQueryName = ""
        m_strUIMetaQueryPath = ""
        m_blnUsingQueryTemplate = False

        SelfCheckAvailable()
        m_blnAsDefault = False
        m_blnSystemFlag = False
    End Sub


    Public Sub SelfCheckAvailable()
        ' Len is 0 for both Nothing and "", so the File.Exists call is skipped when no path is
        ' set. File.Exists returns False for a missing or invalid path rather than raising an
        ' error.
        If Len(m_strUITemplatePath) = 0 Then
            m_blnAsAvailable = False
        ElseIf System.IO.File.Exists(m_strUITemplatePath) Then
            m_blnAsAvailable = True
        Else
            m_blnAsAvailable = False
        End If
    End Sub

#End Region

End Class
End Namespace

' Describes one UI template by its type, name and template file path. It also holds three meta
' paths (parameter, location, sample date), each with a flag for using the user's own choice, plus
' available, default and system flags. Availability is not kept as entered: SelfCheckAvailable
' derives it from whether the template path names an existing file. It runs inside InitializeAll
' and again on every ToString call. Both constructors set type, name and path before calling
' InitializeAll, because the availability check reads the path.
Namespace EPIPHINY
Public Class clsMetaQueryUITemplate
    Private m_strUIType As String
    Private m_strUIName As String
    Private m_strUITemplatePath As String
    Private m_strUIMetaParameter As String
    Private m_blnUsingUserParameter As Boolean
    Private m_strUIMetatLocation As String
    Private m_blnUsingUserLocation As Boolean
    Private m_strUIMetatSampleDate As String
    Private m_blnUsingUserSampleDate As Boolean
    ''' <summary>
    ''' Written by SelfCheckAvailable, so a value set through UITemplateAvailable lasts only until
    ''' the next ToString or InitializeAll call.
    ''' </summary>
    Private m_blnAsAvailable As Boolean
    Private m_blnAsDefault As Boolean
    Private m_blnSystemFlag As Boolean


    ' Default constructor
    Public Sub New()
        ' The path must be set, here to empty, before InitializeAll runs, so that the availability
        ' check sees it and marks the template unavailable.
        m_strUIType = ""
        m_strUIName = ""
        m_strUITemplatePath = ""
        InitializeAll()
    End Sub

    Public Sub New(ByVal strGivenType As String, ByVal strGivenName As String, ByVal strGivenPath As String)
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

    ''' <summary>
    ''' Changing the path does not recheck availability; the flag updates on the next ToString or
    ''' SelfCheckAvailable call.
    ''' </summary>
    Public Property UITemplatePath() As String
        Get
            Return m_strUITemplatePath
        End Get
        Set(ByVal Value As String)
            m_strUITemplatePath = Value
        End Set
    End Property

    Public Property UIMetaParameterPath() As String
        Get
            Return m_strUIMetaParameter
        End Get
        Set(ByVal Value As String)
            m_strUIMetaParameter = Value
        End Set
    End Property

    Public Property UIUsingCustomerParameter() As Boolean
        Get
            Return m_blnUsingUserParameter
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingUserParameter = Value
        End Set
    End Property

    Public Property UIMetaLocationPath() As String
        Get
            Return m_strUIMetatLocation
        End Get
        Set(ByVal Value As String)
            m_strUIMetatLocation = Value
        End Set
    End Property

    Public Property UIUsingCustomerLocation() As Boolean
        Get
            Return m_blnUsingUserLocation
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingUserLocation = Value
        End Set
    End Property

    Public Property UIMetaSampleDatePath() As String
        Get
            Return m_strUIMetatSampleDate
        End Get
        Set(ByVal Value As String)
            m_strUIMetatSampleDate = Value
        End Set
    End Property

    Public Property UIUsingCustomerSampleDate() As Boolean
        Get
            Return m_blnUsingUserSampleDate
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingUserSampleDate = Value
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


    ''' <summary>
    ''' Reading the display text touches the file system each time. If the template file is deleted
    ''' after loading, the next call returns "" instead of the name.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' Check if this template is still available.
        SelfCheckAvailable()

        If m_blnAsAvailable Then Return m_strUIName Else Return ""
    End Function


    ''' <summary>
    ''' Leaves type, name and path alone and resets the meta paths, the user-choice flags, the
    ''' default flag and the system flag. Availability is recomputed between these resets rather
    ''' than set to a fixed value.
    ''' </summary>
    Public Sub InitializeAll()

        m_strUIMetaParameter = ""
        m_blnUsingUserParameter = False
        m_strUIMetatLocation = ""
        m_blnUsingUserLocation = False
        m_strUIMetatSampleDate = ""
        m_blnUsingUserSampleDate = False

        SelfCheckAvailable()

        m_blnAsDefault = False
        m_blnSystemFlag = False

    End Sub

    Public Sub SelfCheckAvailable()
        ' Len of an empty or Nothing string is 0, so an unset path counts as unavailable without
        ' reaching File.Exists. File.Exists returns False rather than throwing for bad or
        ' inaccessible paths.
        If Len(m_strUITemplatePath) = 0 Then
            m_blnAsAvailable = False
        ElseIf System.IO.File.Exists(m_strUITemplatePath) Then
            m_blnAsAvailable = True
        Else
            m_blnAsAvailable = False
        End If
    End Sub


End Class
End Namespace

' Holds a UI template's type, name and file path, plus flags for whether it is available, whether
' it is the default and a system flag. Availability is worked out from the path rather than taken
' from the caller: SelfCheckAvailable sets it by testing that the path is non-empty and that the
' file exists. Both constructors run that check through InitializeAll, and ToString runs it again,
' so the shown name follows the file system. Setting UITemplatePath does not refresh availability
' until one of those runs, and the UITemplateAvailable setter can override it in between.
Option Strict On

Imports System.IO

Namespace EPIPHINY
Public Class clsMetaTemplates
#Region "Memeber variables"
    Private m_strUIType As String
    Private m_strUIName As String
    Private m_strUITemplatePath As String
    Private m_blnAsAvailable As Boolean
    Private m_blnAsDefault As Boolean
    Private m_blnSystemFlag As Boolean
#End Region
#Region "Construction and initialization"
    ''' <summary>
    ''' Empty strings make InitializeAll mark the template unavailable.
    ''' </summary>
    Public Sub New()
        m_strUIType = ""
        m_strUIName = ""
        m_strUITemplatePath = ""

        InitializeAll()
    End Sub
    Public Sub New(ByVal strGivenType As String, ByVal strGivenName As String, ByVal strGivenPath As String)
        m_strUIType = strGivenType
        m_strUIName = strGivenName
        m_strUITemplatePath = strGivenPath

        ' This must run after the fields are assigned, because the availability check reads the
        ' given path.
        InitializeAll()
    End Sub
#End Region
#Region "Properties"
    Public Property UIType() As String
        Get
            Return m_strUIType
        End Get
        Set(ByVal value As String)
            m_strUIType = value
        End Set
    End Property

    Public Property UIName() As String
        Get
            Return m_strUIName
        End Get
        Set(ByVal value As String)
            m_strUIName = value
        End Set
    End Property

    Public Property UITemplatePath() As String
        Get
            Return m_strUITemplatePath
        End Get
        Set(ByVal value As String)
            m_strUITemplatePath = value
        End Set
    End Property

    Public Property UITemplateAvailable() As Boolean
        Get
            Return m_blnAsAvailable
        End Get
        Set(ByVal value As Boolean)
            m_blnAsAvailable = value
        End Set
    End Property

    Public Property UITemplateAsDefault() As Boolean
        Get
            Return m_blnAsDefault
        End Get
        Set(ByVal value As Boolean)
            m_blnAsDefault = value
        End Set
    End Property

    Public Property UISystemFlag() As Boolean
        Get
            Return m_blnSystemFlag
        End Get
        Set(ByVal value As Boolean)
            m_blnSystemFlag = value
        End Set
    End Property
#End Region
#Region "Overriden methods"
    ''' <summary>
    ''' Rechecks the file first, so a template whose file was deleted shows "" even if
    ''' UITemplateAvailable was set True earlier.
    ''' </summary>
    Public Overrides Function ToString() As String
        SelfCheckAvailable()

        If m_blnAsAvailable = True Then
            Return m_strUIName
        End If

        Return ""
    End Function
#End Region
#Region "Public custom methods"
    ''' <summary>
    ''' Clears the default and system flags; calling it after construction discards any values set
    ''' for them.
    ''' </summary>
    Public Sub InitializeAll()
        SelfCheckAvailable()

        m_blnAsDefault = False
        m_blnSystemFlag = False
    End Sub

    Public Sub SelfCheckAvailable()
        ' Len returns 0 for Nothing as well as "", so a null path counts as unavailable without
        ' reaching File.Exists.
        If Len(m_strUITemplatePath) = 0 Then
            m_blnAsAvailable = False
        ElseIf File.Exists(m_strUITemplatePath) Then
            m_blnAsAvailable = True
        Else
            m_blnAsAvailable = False
        End If
    End Sub
#End Region
End Class
End Namespace

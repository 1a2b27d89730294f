' Holds one module entry: a session name, module name, display name, description, a selected flag
' and a general flag. InitializeAll sets every string to "" and both flags to False. The full
' constructor calls it first and then overwrites all six fields, so the given arguments always
' win. CopyFrom overwrites every field from another instance through its properties. ToString
' shows the module name, or "N/A" when there is none.
Option Strict On


Namespace EPIPHINY
Public Class clsModuleSelection
#Region "Memeber variables"
    Private m_strModuleSessionName As String
    Private m_strModuleName As String
    Private m_strModuleDisplayName As String
    Private m_strDescription As String
    Private m_blnModuleSelected As Boolean
    Private m_blnFlag As Boolean
#End Region
#Region "Construction and initialization"
    Public Sub New()
        InitializeAll()
    End Sub
    ''' <summary>
    ''' All six fields are assigned after the reset, so Nothing passed for a string stays Nothing
    ''' rather than "".
    ''' </summary>
    Public Sub New(ByVal strGivenModuleSessionName As String, ByVal strGivenModuleName As String, ByVal strGivenDisplayName As String, ByVal strGivenDescription As String, ByVal blnGivenModuleSelected As Boolean, ByVal blnGivenFlag As Boolean)
        InitializeAll()

        m_strModuleSessionName = strGivenModuleSessionName
        m_strModuleName = strGivenModuleName
        m_strModuleDisplayName = strGivenDisplayName
        m_strDescription = strGivenDescription
        m_blnModuleSelected = blnGivenModuleSelected
        m_blnFlag = blnGivenFlag
    End Sub
#End Region
#Region "Properties"
    Public Property ModuleSessionName() As String
        Get
            Return m_strModuleSessionName
        End Get
        Set(ByVal value As String)
            m_strModuleSessionName = value
        End Set
    End Property

    Public Property ModuleName() As String
        Get
            Return m_strModuleName
        End Get
        Set(ByVal value As String)
            m_strModuleName = value
        End Set
    End Property

    Public Property ModuleDisplayName() As String
        Get
            Return m_strModuleDisplayName
        End Get
        Set(ByVal value As String)
            m_strModuleDisplayName = value
        End Set
    End Property

    Public Property ModuleDescription() As String
        Get
            Return m_strDescription
        End Get
        Set(ByVal value As String)
            m_strDescription = value
        End Set
    End Property

    Public Property ModuleSelected() As Boolean
        Get
            Return m_blnModuleSelected
        End Get
        Set(ByVal value As Boolean)
            m_blnModuleSelected = value
        End Set
    End Property

    Public Property ModuleFlag() As Boolean
        Get
            Return m_blnFlag
        End Get
        Set(ByVal value As Boolean)
            m_blnFlag = value
        End Set
    End Property
#End Region
#Region "Overriden methods"
    ''' <summary>
    ''' Len treats Nothing and "" alike, so both give "N/A"; the display name is never used as a
    ''' fallback.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Len(m_strModuleName) <> 0 Then
            Return m_strModuleName
        End If

        Return "N/A"
    End Function
#End Region
#Region "Public custom methods"
    ''' <summary>
    ''' Being public, this also clears the selection and flag when called on a live entry, not only
    ''' the text.
    ''' </summary>
    Public Sub InitializeAll()
        m_strModuleSessionName = ""
        m_strModuleName = ""
        m_strModuleDisplayName = ""
        m_strDescription = ""
        m_blnModuleSelected = False
        m_blnFlag = False
    End Sub

    ''' <summary>
    ''' Passing Nothing throws NullReferenceException on the first property read, before any field
    ''' has changed.
    ''' </summary>
    Public Sub CopyFrom(ByVal objTemp As clsModuleSelection)
        m_strModuleSessionName = objTemp.ModuleSessionName
        m_strModuleName = objTemp.ModuleName
        m_strModuleDisplayName = objTemp.ModuleDisplayName
        m_strDescription = objTemp.ModuleDescription
        m_blnModuleSelected = objTemp.ModuleSelected
        m_blnFlag = objTemp.ModuleFlag
    End Sub
#End Region
End Class
End Namespace

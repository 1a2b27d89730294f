Option Compare Text

Imports EltaTix
Public Class clsValiTestDllVersion

    ''' <summary>
    ''' Filled once in the constructor; the properties below only return these strings, so they
    ''' never change after construction.
    ''' </summary>
    Private m_strVersionMajor As String
    Private m_strVersionMinor As String
    Private m_strVersionBuild As String

    Public Sub New()
        m_strVersionMajor = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major.ToString
        m_strVersionMinor = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor.ToString
        m_strVersionBuild = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build.ToString
    End Sub


    Public ReadOnly Property VersionMajor() As String
        Get
            Return m_strVersionMajor
        End Get
    End Property

    Public ReadOnly Property VersionMinor() As String
        Get
            Return m_strVersionMinor
        End Get
    End Property


    Public ReadOnly Property VersionBuild() As String
        Get
            Return m_strVersionBuild
        End Get
    End Property

End Class

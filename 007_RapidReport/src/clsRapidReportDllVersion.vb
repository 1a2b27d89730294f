' Reads the major, minor and build numbers of the executing assembly once, at construction, and
' keeps them as strings behind read-only properties.
Option Compare Text

Public Class clsRapidReportDllVersion
    Private m_strVersionMajor As String
    Private m_strVersionMinor As String
    Private m_strVersionBuild As String


    ''' <summary>
    ''' Each part comes from the assembly name's version. Only this constructor writes the fields,
    ''' so later property reads always return these values.
    ''' </summary>
    Public Sub New()
        m_strVersionMajor = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major.ToString

        m_strVersionMinor = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor.ToString

        m_strVersionBuild = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build.ToString

    End Sub

    Public ReadOnly Property VersionMajor() As String
        Get
            VersionMajor = m_strVersionMajor
        End Get
    End Property

    Public ReadOnly Property VersionMinor() As String
        Get
            VersionMinor = m_strVersionMinor
        End Get
    End Property

    Public ReadOnly Property VersionBuild() As String
        Get
            VersionBuild = m_strVersionBuild
        End Get
    End Property

End Class

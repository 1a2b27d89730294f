' Reads the major, minor and build numbers of the assembly that holds this class once, at
' construction, and keeps them as strings behind read-only properties, so they stay fixed for the
' object's life.
Option Explicit On
Option Strict Off

Imports System.Xml.XPath

Public Class clsEltaTixVersion
    Private m_strVersionMajor As String
    Private m_strVersionMinor As String
    Private m_strVersionBuild As String

    '[Property]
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

    '[Construction]
    Public Sub New()
        ' GetExecutingAssembly is called afresh for each part and names the assembly containing
        ' this class, which need not be the host executable.
        m_strVersionMajor = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major.ToString
        m_strVersionMinor = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor.ToString
        m_strVersionBuild = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build.ToString
    End Sub
End Class

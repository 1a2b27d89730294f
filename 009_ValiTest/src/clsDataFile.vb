' Holds three strings describing one selected data file: its path, a type and a data name. They
' can be set through the properties, all at once through the three-argument constructor, or copied
' from another instance with CopyFrom. ToString returns only the path, so a list control holding
' these objects displays the path.
Option Compare Text

Imports EltaTix

Public Class clsDataFile

    Private m_strSelectedFile As String = ""
    Public Property SelectedFilePath() As String
        Get
            Return m_strSelectedFile
        End Get
        Set(ByVal value As String)
            m_strSelectedFile = value
        End Set
    End Property


    Private m_strSelectedFileType As String = ""
    Public Property SelectedFileType() As String
        Get
            Return m_strSelectedFileType
        End Get
        Set(ByVal value As String)
            m_strSelectedFileType = value
        End Set
    End Property

    Private m_strSelectedDataName As String = ""
    Public Property SelectedDataName() As String
        Get
            Return m_strSelectedDataName
        End Get
        Set(ByVal value As String)
            m_strSelectedDataName = value
        End Set
    End Property


    Public Sub New()
    End Sub

    Public Sub New(ByVal strGivenPath As String, ByVal strGivenType As String, ByVal strGivenDataName As String)
        m_strSelectedFile = strGivenPath
        m_strSelectedFileType = strGivenType
        m_strSelectedDataName = strGivenDataName
    End Sub

    ''' <summary>
    ''' Reads the three values through the given object's properties, so the argument must not be
    ''' Nothing. This object takes over all three values at once.
    ''' </summary>
    Public Sub CopyFrom(ByVal objGivenFile As clsDataFile)
        m_strSelectedFile = objGivenFile.SelectedFilePath
        m_strSelectedFileType = objGivenFile.SelectedFileType
        m_strSelectedDataName = objGivenFile.SelectedDataName
    End Sub

    ''' <summary>
    ''' The type and data name are left out, so two entries for the same file with different data
    ''' names display alike.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_strSelectedFile
    End Function

End Class

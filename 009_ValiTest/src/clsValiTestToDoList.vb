' Pairs an input file path with the name of one item inside that file. Values come from the
' two-argument constructor or the properties. ToString shows just the path.
Option Compare Text

Imports EltaTix
Public Class clsValiTestToDoList

    Private m_strFilePath As String = ""
    Private m_strItemName As String = ""

    Public Sub New()

    End Sub

    Public Sub New(ByVal strGivenPath As String, ByVal strGivenItemName As String)
        m_strFilePath = strGivenPath
        m_strItemName = strGivenItemName
    End Sub


    Public Property InputFilePath() As String
        Get
            Return m_strFilePath
        End Get
        Set(ByVal value As String)
            m_strFilePath = value
        End Set
    End Property


    Public Property InputItemName() As String
        Get
            Return m_strItemName
        End Get
        Set(ByVal value As String)
            m_strItemName = value
        End Set
    End Property


    ''' <summary>
    ''' Only the path is shown, so two entries for different items in the same file display alike.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Len(m_strFilePath) = 0 Then
            Return ""
        Else
            Return m_strFilePath
        End If
    End Function
End Class

Option Compare Text

''' <summary>
''' The folder the program's open and save dialogs start in. SelectIndex picks the scheme:
''' -1 the project folder, 0 the folder Windows last opened (the current directory), 1 the user
''' folder, 2 the fixed folder.
''' </summary>
Public Class clsAiFolder
    Private m_intSelectIndex As Integer
    Private m_strProjectFolder As String
    Private m_strUserFolder As String
    Private m_strFixedFolder As String

    Public Sub New()
        InitializeAllInfo()
    End Sub

    Public Property SelectIndex() As Integer
        Get
            Return m_intSelectIndex
        End Get
        Set(ByVal value As Integer)
            m_intSelectIndex = value
        End Set
    End Property

    Public Property ProjectFolder() As String
        Get
            Return m_strProjectFolder
        End Get
        Set(ByVal value As String)
            m_strProjectFolder = value
        End Set
    End Property

    Public Property UserFolder() As String
        Get
            Return m_strUserFolder
        End Get
        Set(ByVal value As String)
            m_strUserFolder = value
        End Set
    End Property

    Public Property FixedFolder() As String
        Get
            Return m_strFixedFolder
        End Get
        Set(ByVal value As String)
            m_strFixedFolder = value
        End Set
    End Property

    ''' <summary>
    ''' The folder of the selected scheme; the current directory where that folder is not set or
    ''' does not exist.
    ''' </summary>
    Public ReadOnly Property SelectFolder() As String
        Get
            Dim strFolder As String = ""
            Select Case m_intSelectIndex
                Case -1
                    strFolder = m_strProjectFolder
                Case 1
                    strFolder = m_strUserFolder
                Case 2
                    strFolder = m_strFixedFolder
            End Select
            If strFolder Is Nothing OrElse Len(strFolder) = 0 OrElse Not System.IO.Directory.Exists(strFolder) Then
                strFolder = System.Environment.CurrentDirectory
            End If
            Return strFolder
        End Get
    End Property

    ''' <summary>
    ''' The folder to start in for the given kind of file; every kind follows the selected scheme.
    ''' </summary>
    Public Function GetPreferredFolder(ByVal intGivenPreferredIndex As Integer) As String
        Return SelectFolder
    End Function

    ''' <summary>
    ''' After a dialog returns, the current directory becomes the returned file's folder (or the
    ''' returned folder), so that the "last opened" scheme starts there next time.
    ''' </summary>
    Public Sub ResetCurrentDirectory_AfterFileReturned(ByVal strGivenFilePath As String, ByVal blnGivenAsFolder As Boolean)
        If strGivenFilePath Is Nothing OrElse Len(strGivenFilePath) = 0 Then Exit Sub
        If blnGivenAsFolder Then
            If System.IO.Directory.Exists(strGivenFilePath) Then System.Environment.CurrentDirectory = strGivenFilePath
        ElseIf System.IO.File.Exists(strGivenFilePath) Then
            System.Environment.CurrentDirectory = System.IO.Path.GetDirectoryName(strGivenFilePath)
        End If
    End Sub

    Public Sub InitializeAllInfo()
        m_intSelectIndex = 0
        m_strProjectFolder = ""
        m_strUserFolder = ""
        m_strFixedFolder = ""
    End Sub

    Public Sub CopyAllFrom(ByVal objGivenAiFolder As clsAiFolder)
        m_intSelectIndex = objGivenAiFolder.SelectIndex
        m_strProjectFolder = objGivenAiFolder.ProjectFolder
        m_strUserFolder = objGivenAiFolder.UserFolder
        m_strFixedFolder = objGivenAiFolder.FixedFolder
    End Sub
End Class

Imports System.IO
Imports System.Net

Namespace EPIPHINY
''' <summary>
''' FTP account used by the template exchange windows (frmProjectWebMg): one server, one remote
''' folder, one user. Each call is one FTP request through System.Net.FtpWebRequest. Transfers that
''' fail throw, so the window can report them; the directory calls return True or False.
''' </summary>
Public Class clsFTP
    Private m_strHost As String
    Private m_strRemotePath As String
    Private m_strUser As String
    Private m_strPassword As String
    Private m_intPort As Integer

    ''' <summary>
    ''' True once ExcuteLogin has reached the server, until CloseConnection.
    ''' </summary>
    Public flag_bool As Boolean

    Public Sub New(ByVal strGivenUrl As String, ByVal strGivenRemotePath As String, ByVal strGivenUser As String, ByVal strGivenPassword As String, ByVal intGivenPort As Integer)
        m_strHost = strGivenUrl
        If m_strHost.ToLower.StartsWith("ftp://") Then m_strHost = m_strHost.Substring(6)
        m_strHost = m_strHost.TrimEnd("/"c)
        m_strRemotePath = strGivenRemotePath
        m_strUser = strGivenUser
        m_strPassword = strGivenPassword
        m_intPort = intGivenPort
    End Sub

    ''' <summary>
    ''' Remote folder with a leading and a trailing slash; a name is put after it.
    ''' </summary>
    Private Function RemoteFolder(ByVal strGivenFolder As String) As String
        Dim strFolder As String = strGivenFolder
        If Len(strFolder) = 0 Then strFolder = "/"
        If Not strFolder.StartsWith("/") Then strFolder = "/" & strFolder
        If Not strFolder.EndsWith("/") Then strFolder = strFolder & "/"
        Return strFolder
    End Function

    Private Function NewRequest(ByVal strGivenRemote As String, ByVal strGivenMethod As String) As FtpWebRequest
        Dim objRequest As FtpWebRequest = CType(WebRequest.Create("ftp://" & m_strHost & ":" & m_intPort & strGivenRemote), FtpWebRequest)
        objRequest.Method = strGivenMethod
        objRequest.Credentials = New NetworkCredential(m_strUser, m_strPassword)
        objRequest.UseBinary = True
        objRequest.KeepAlive = False
        Return objRequest
    End Function

    Private Function RunCommand(ByVal strGivenRemote As String, ByVal strGivenMethod As String, Optional ByVal strGivenRenameTo As String = Nothing) As Boolean
        Try
            Dim objRequest As FtpWebRequest = NewRequest(strGivenRemote, strGivenMethod)
            If strGivenRenameTo IsNot Nothing Then objRequest.RenameTo = strGivenRenameTo
            Using objResponse As FtpWebResponse = CType(objRequest.GetResponse(), FtpWebResponse)
            End Using
            Return True
        Catch ex As WebException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Logs in by listing the remote folder.
    ''' </summary>
    Public Function ExcuteLogin() As Boolean
        flag_bool = RunCommand(RemoteFolder(m_strRemotePath), WebRequestMethods.Ftp.ListDirectory)
        Return flag_bool
    End Function

    Public Sub CloseConnection()
        flag_bool = False
    End Sub

    ''' <summary>
    ''' The detailed listing of a remote folder, one entry per line as the server sends it.
    ''' </summary>
    Public Function GetFileList(ByVal strGivenFolder As String) As String()
        Dim objRequest As FtpWebRequest = NewRequest(RemoteFolder(strGivenFolder), WebRequestMethods.Ftp.ListDirectoryDetails)
        Using objResponse As FtpWebResponse = CType(objRequest.GetResponse(), FtpWebResponse)
            Using objReader As New StreamReader(objResponse.GetResponseStream())
                Return objReader.ReadToEnd().Replace(vbCr, "").Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Copies a local file into the remote folder under the same name.
    ''' </summary>
    Public Sub UploadFile(ByVal strGivenLocalFile As String)
        Dim objRequest As FtpWebRequest = NewRequest(RemoteFolder(m_strRemotePath) & Path.GetFileName(strGivenLocalFile), WebRequestMethods.Ftp.UploadFile)
        Dim bytContent() As Byte = File.ReadAllBytes(strGivenLocalFile)
        objRequest.ContentLength = bytContent.Length
        Using objStream As Stream = objRequest.GetRequestStream()
            objStream.Write(bytContent, 0, bytContent.Length)
        End Using
        Using objResponse As FtpWebResponse = CType(objRequest.GetResponse(), FtpWebResponse)
        End Using
    End Sub

    ''' <summary>
    ''' Copies a file of the remote folder to the given local path.
    ''' </summary>
    Public Sub DownloadFile(ByVal strGivenRemoteName As String, ByVal strGivenLocalFile As String)
        Dim objRequest As FtpWebRequest = NewRequest(RemoteFolder(m_strRemotePath) & strGivenRemoteName, WebRequestMethods.Ftp.DownloadFile)
        Using objResponse As FtpWebResponse = CType(objRequest.GetResponse(), FtpWebResponse)
            Using objStream As Stream = objResponse.GetResponseStream(), objFile As FileStream = File.Create(strGivenLocalFile)
                objStream.CopyTo(objFile)
            End Using
        End Using
    End Sub

    Public Function DeleteFile(ByVal strGivenRemoteName As String) As Boolean
        Return RunCommand(RemoteFolder(m_strRemotePath) & strGivenRemoteName, WebRequestMethods.Ftp.DeleteFile)
    End Function

    Public Function CreateDirectory(ByVal strGivenRemoteName As String) As Boolean
        Return RunCommand(RemoteFolder(m_strRemotePath) & strGivenRemoteName, WebRequestMethods.Ftp.MakeDirectory)
    End Function

    Public Function RemoveDirectory(ByVal strGivenRemoteName As String) As Boolean
        Return RunCommand(RemoteFolder(m_strRemotePath) & strGivenRemoteName, WebRequestMethods.Ftp.RemoveDirectory)
    End Function

    Public Function RenameFile(ByVal strGivenOldName As String, ByVal strGivenNewName As String) As Boolean
        Return RunCommand(RemoteFolder(m_strRemotePath) & strGivenOldName, WebRequestMethods.Ftp.Rename, strGivenNewName)
    End Function
End Class
End Namespace

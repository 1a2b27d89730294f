' Wraps file-based activation exchanges behind a stored path and a file-type label. The read
' methods pass the stored FilePath to ReadARF or ReadEAC, so FilePath must be set before calling
' them. The write methods forward to CreateARF or CreateEACFile and return their Boolean result.
' After a successful EAC write, the returned file path becomes FilePath and FileType becomes
' "EAC", so a following ReadAsEAC reads the file just written.
Option Compare Text
Public Class clsObviroReaderAndWriter_old
    Private m_strPath As String = ""
    Private m_strFileType As String = ""
    Public Property FilePath() As String
        Get
            Return m_strPath
        End Get
        Set(ByVal value As String)
            m_strPath = value
        End Set
    End Property
    Public Property FileType() As String
        Get
            Return m_strFileType
        End Get
        Set(ByVal value As String)
            m_strFileType = value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
    End Sub
    'This way will check any given process file and check wehter it's eligible.
    Public Function ReadAsARF(ByRef objActivationCode As clsEpiphinyActivationCode) As Boolean
        Return ReadARF(m_strPath, objActivationCode)
    End Function
    ''' <summary>
    ''' Unlike the EAC writers, this leaves FilePath and FileType unchanged. It passes an empty
    ''' string as the last CreateARF argument.
    ''' </summary>
    Public Function WriteActivationRequestFile(ByVal objSimpleReg As clsObviroSimpleReg, ByRef strReturnARFMessage As String, _
                                               ByVal strGivenEACFolder As String, ByRef strReturnARFFilePath As String) As Boolean
        Return CreateARF(objSimpleReg, strReturnARFMessage, strGivenEACFolder, strReturnARFFilePath, "")
    End Function
    Public Function ReadAsEAC(ByRef strReturnLicenseKey As String) As Boolean
        Return ReadEAC(m_strPath, strReturnLicenseKey)
    End Function
    Public Function WriteEACFile(ByVal strGivenLicenseKey As String, ByVal strGivenInstallationCode As String, _
                                 ByVal strGivenMasterCode As String, ByRef strReturnActivationCode As String, _
                                 ByVal strGivenEACFolder As String, ByRef strReturnEACFilePath As String) As Boolean
        If CreateEACFile(strGivenLicenseKey, strGivenInstallationCode, strGivenMasterCode, strReturnActivationCode, strGivenEACFolder, strReturnEACFilePath) Then
            ' State changes only on success; on failure FilePath and FileType keep their previous
            ' values.
            m_strPath = strReturnEACFilePath
            m_strFileType = "EAC"
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Overload that unpacks the activation object into the same string arguments, converting
    ''' InstallationCode and MasterCode with ToString. A Nothing object raises an exception on the
    ''' first member access.
    ''' </summary>
    Public Function WriteEACFile(ByVal objGivenELF As clsEpiphinyActivationCode, ByRef strReturnActivationCode As String, _
                                 ByVal strGivenEACFolder As String, ByRef strReturnEACFilePath As String) As Boolean
        If CreateEACFile(objGivenELF.LicenseKey, objGivenELF.InstallationCode.ToString, objGivenELF.MasterCode.ToString, _
                         strReturnActivationCode, strGivenEACFolder, strReturnEACFilePath) Then
            m_strPath = strReturnEACFilePath
            m_strFileType = "EAC"
            Return True
        End If
        Return False
    End Function
End Class

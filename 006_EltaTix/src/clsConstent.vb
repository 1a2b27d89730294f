Option Compare Text

''' <summary>
''' Read-only accessors for module-level globals. Each property returns the global's value at the
''' moment of reading, so a later change to the global is seen by later reads and nothing is cached
''' here.
''' </summary>
Public Class clsConstent
    Public ReadOnly Property WebUrl_DownloadSite() As String
        Get
            Return g_strWebDownloadUrl
        End Get
    End Property
    Public ReadOnly Property WebUrl_WebNews() As String
        Get
            Return g_strWebNews
        End Get
    End Property

    Public ReadOnly Property WebUrl_InternetCheck() As String
        Get
            Return g_strInternetCheckUrl
        End Get
    End Property

    Public ReadOnly Property WebUrl_ObviroWebSite() As String
        Get
            Return g_strObviroSiteUrl
        End Get
    End Property

    Public ReadOnly Property Web_ObviroSupportEmail() As String
        Get
            Return g_strSupportEmail
        End Get
    End Property

    ''' <summary>
    ''' The secure and plain license server URLs come from two separate globals, and neither is
    ''' derived from the other.
    ''' </summary>
    Public ReadOnly Property WebUrl_SecureLicenseServerSiteUrl() As String
        Get
            Return g_strObviroSecureLicenseServerSiteUrl
        End Get
    End Property

    Public ReadOnly Property WebUrl_ObviroLicenseServerSiteUrl() As String
        Get
            Return g_strObviroLicenseServerSiteUrl
        End Get
    End Property

End Class

Option Compare Text

Module modWeb
    ''' <summary>
    ''' The download site and the update site. The host program's .config (appSettings) or the
    ''' environment may set SensorDataFastLane_WebDownloadUrl and SensorDataFastLane_WebUpdateUrl,
    ''' so that downloads and updates can go to a server on this machine.
    ''' </summary>
    Public ReadOnly c_strWebUrl As String = GetWebSetting("SensorDataFastLane_WebDownloadUrl", "http://downloads.example/z01/_downloads/")
    Public ReadOnly c_strWebUpdateUrl As String = GetWebSetting("SensorDataFastLane_WebUpdateUrl", "http://updates.example/z01/_downloads/")

    Private Function GetWebSetting(ByVal strGivenName As String, ByVal strGivenDefault As String) As String
        Dim strValue As String = System.Configuration.ConfigurationManager.AppSettings(strGivenName)
        If Len(strValue) = 0 Then strValue = Environment.GetEnvironmentVariable(strGivenName)
        If Len(strValue) = 0 Then Return strGivenDefault
        Return strValue
    End Function
End Module

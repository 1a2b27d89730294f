Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The program's settings (My.Settings). ProjectCurrentSelectedDB is a user setting, empty until
    ''' the program stores a database name in it; the graph window writes it into its message list.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ProjectCurrentSelectedDB() As String
            Get
                Return CType(Me("ProjectCurrentSelectedDB"), String)
            End Get
            Set(ByVal value As String)
                Me("ProjectCurrentSelectedDB") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

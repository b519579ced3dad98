Namespace My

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
        Public Property audio_folder() As String
            Get
                Return CType(Me("audio_folder"), String)
            End Get
            Set(ByVal value As String)
                Me("audio_folder") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("ftp://ftp.mediahost.example/public_html/")> _
        Public ReadOnly Property ftp_server() As String
            Get
                Return CType(Me("ftp_server"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.MediaSync.My.MySettings
            Get
                Return Global.MediaSync.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

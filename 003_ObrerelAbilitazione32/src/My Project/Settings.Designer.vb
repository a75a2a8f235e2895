' The part's My.Settings: ServerLicenze is the address of the licence server (the stand-in listens on this machine).
Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default]() As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/licenze/")>
        Public ReadOnly Property ServerLicenze() As String
            Get
                Return CType(Me("ServerLicenze"), String)
            End Get
        End Property
    End Class

    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.Obrerel.Abilitazione32.My.MySettings
            Get
                Return Global.Obrerel.Abilitazione32.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

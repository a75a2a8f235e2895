' The part's My.Settings: the address of the update web service (a stand-in on this machine).
Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8733/wsautoupdate/ServiceAU.asmx")>
        Public ReadOnly Property TERMOLOG_DownloaderH_it_logical_www_ServiceAU() As String
            Get
                Return CType(Me("TERMOLOG_DownloaderH_it_logical_www_ServiceAU"), String)
            End Get
        End Property
    End Class
End Namespace

' The part's My.Settings: the address of the maker's web service ServiceLogical (the stand-in listens on this machine),
' the proxy set in frmProxy and the phone number last given in frmNumTelefono.
Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default]() As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8732/ws/ServiceLogical.asmx")>
        Public ReadOnly Property WebServiceRalvaLin_it_logical_www1_ServiceLogical() As String
            Get
                Return CType(Me("WebServiceRalvaLin_it_logical_www1_ServiceLogical"), String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ProxyIndirizzo() As String
            Get
                Return CType(Me("ProxyIndirizzo"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyIndirizzo") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ProxyPorta() As String
            Get
                Return CType(Me("ProxyPorta"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyPorta") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ProxyUtente() As String
            Get
                Return CType(Me("ProxyUtente"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyUtente") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ProxyPassword() As String
            Get
                Return CType(Me("ProxyPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyPassword") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Telefono() As String
            Get
                Return CType(Me("Telefono"), String)
            End Get
            Set(ByVal value As String)
                Me("Telefono") = value
            End Set
        End Property
    End Class

    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.WebServiceRalvaLin.My.MySettings
            Get
                Return Global.WebServiceRalvaLin.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.3.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Browser_Asc() As Boolean
            Get
                Return CType(Me("Browser_Asc"),Boolean)
            End Get
            Set
                Me("Browser_Asc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Browser_OrdinaNome() As Boolean
            Get
                Return CType(Me("Browser_OrdinaNome"),Boolean)
            End Get
            Set
                Me("Browser_OrdinaNome") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Browser_Preferiti() As Boolean
            Get
                Return CType(Me("Browser_Preferiti"),Boolean)
            End Get
            Set
                Me("Browser_Preferiti") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Browser_Ultimi() As Boolean
            Get
                Return CType(Me("Browser_Ultimi"),Boolean)
            End Get
            Set
                Me("Browser_Ultimi") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property BrowserUltima() As Integer
            Get
                Return CType(Me("BrowserUltima"),Integer)
            End Get
            Set
                Me("BrowserUltima") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property RicercaSubito() As Boolean
            Get
                Return CType(Me("RicercaSubito"),Boolean)
            End Get
            Set
                Me("RicercaSubito") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BrowserGrafico() As Boolean
            Get
                Return CType(Me("BrowserGrafico"),Boolean)
            End Get
            Set
                Me("BrowserGrafico") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property VersioneDEMO() As Boolean
            Get
                Return CType(Me("VersioneDEMO"),Boolean)
            End Get
            Set
                Me("VersioneDEMO") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://services.example/wscloud/Servicecloud.asmx")>  _
        Public ReadOnly Property TERMOLOG_Archivi_it_logical_www_Service1() As String
            Get
                Return CType(Me("TERMOLOG_Archivi_it_logical_www_Service1"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://services.example/ws/Service.asmx")>  _
        Public ReadOnly Property TERMOLOG_Archivi_it_logical_www1_ServiceLogical() As String
            Get
                Return CType(Me("TERMOLOG_Archivi_it_logical_www1_ServiceLogical"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://services.example/wst/service1.asmx")>  _
        Public ReadOnly Property TERMOLOG_Archivi_www_logical_it_Termopad_Service1() As String
            Get
                Return CType(Me("TERMOLOG_Archivi_www_logical_it_Termopad_Service1"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.TERMOLOG.Archivi.My.MySettings
            Get
                Return Global.TERMOLOG.Archivi.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

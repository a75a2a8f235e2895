Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.3.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "Funzionalità di salvataggio automatico My.Settings"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.05")>  _
        Public Property GridX() As Single
            Get
                Return CType(Me("GridX"),Single)
            End Get
            Set
                Me("GridX") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.05")>  _
        Public Property GridY() As Single
            Get
                Return CType(Me("GridY"),Single)
            End Get
            Set
                Me("GridY") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property GridON() As Boolean
            Get
                Return CType(Me("GridON"),Boolean)
            End Get
            Set
                Me("GridON") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SnapON() As Boolean
            Get
                Return CType(Me("SnapON"),Boolean)
            End Get
            Set
                Me("SnapON") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("15")>  _
        Public Property SnapCm() As Single
            Get
                Return CType(Me("SnapCm"),Single)
            End Get
            Set
                Me("SnapCm") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CartellaDXF() As String
            Get
                Return CType(Me("CartellaDXF"),String)
            End Get
            Set
                Me("CartellaDXF") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property StampanteDefault() As String
            Get
                Return CType(Me("StampanteDefault"),String)
            End Get
            Set
                Me("StampanteDefault") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50")>  _
        Public Property StampaScala() As Single
            Get
                Return CType(Me("StampaScala"),Single)
            End Get
            Set
                Me("StampaScala") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property DefaultFiltro() As Integer
            Get
                Return CType(Me("DefaultFiltro"),Integer)
            End Get
            Set
                Me("DefaultFiltro") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property AtezzaMedia() As Single
            Get
                Return CType(Me("AtezzaMedia"),Single)
            End Get
            Set
                Me("AtezzaMedia") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")>  _
        Public Property ColoreRadBlu() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColoreRadBlu"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ColoreRadBlu") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")>  _
        Public Property ColoreRadRed() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColoreRadRed"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ColoreRadRed") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Yellow")>  _
        Public Property ColoreCollettore() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColoreCollettore"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ColoreCollettore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Transparent")>  _
        Public Property ColorePompa() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorePompa"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorePompa") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Orange")>  _
        Public Property ColoreLocale() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColoreLocale"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ColoreLocale") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Vmax1() As Single
            Get
                Return CType(Me("Vmax1"),Single)
            End Get
            Set
                Me("Vmax1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Vmin1() As Single
            Get
                Return CType(Me("Vmin1"),Single)
            End Get
            Set
                Me("Vmin1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Vmax2() As Single
            Get
                Return CType(Me("Vmax2"),Single)
            End Get
            Set
                Me("Vmax2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Vmin2() As Single
            Get
                Return CType(Me("Vmin2"),Single)
            End Get
            Set
                Me("Vmin2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Vmax3() As Single
            Get
                Return CType(Me("Vmax3"),Single)
            End Get
            Set
                Me("Vmax3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Vmin3() As Single
            Get
                Return CType(Me("Vmin3"),Single)
            End Get
            Set
                Me("Vmin3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Pa")>  _
        Public Property Um() As String
            Get
                Return CType(Me("Um"),String)
            End Get
            Set
                Me("Um") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1.2")>  _
        Public Property Vmedia1() As Single
            Get
                Return CType(Me("Vmedia1"),Single)
            End Get
            Set
                Me("Vmedia1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.8")>  _
        Public Property Vmedia2() As Single
            Get
                Return CType(Me("Vmedia2"),Single)
            End Get
            Set
                Me("Vmedia2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.4")>  _
        Public Property Vmedia3() As Single
            Get
                Return CType(Me("Vmedia3"),Single)
            End Get
            Set
                Me("Vmedia3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoCollettore() As Integer
            Get
                Return CType(Me("gb_IDUltimoCollettore"),Integer)
            End Get
            Set
                Me("gb_IDUltimoCollettore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoGeneratore() As Integer
            Get
                Return CType(Me("gb_IDUltimoGeneratore"),Integer)
            End Get
            Set
                Me("gb_IDUltimoGeneratore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoRadiatore() As Integer
            Get
                Return CType(Me("gb_IDUltimoRadiatore"),Integer)
            End Get
            Set
                Me("gb_IDUltimoRadiatore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoPannello() As Integer
            Get
                Return CType(Me("gb_IDUltimoPannello"),Integer)
            End Get
            Set
                Me("gb_IDUltimoPannello") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoAdduzione() As Integer
            Get
                Return CType(Me("gb_IDUltimoAdduzione"),Integer)
            End Get
            Set
                Me("gb_IDUltimoAdduzione") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoCurva() As Integer
            Get
                Return CType(Me("gb_IDUltimoCurva"),Integer)
            End Get
            Set
                Me("gb_IDUltimoCurva") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoT() As Integer
            Get
                Return CType(Me("gb_IDUltimoT"),Integer)
            End Get
            Set
                Me("gb_IDUltimoT") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoTubo() As Integer
            Get
                Return CType(Me("gb_IDUltimoTubo"),Integer)
            End Get
            Set
                Me("gb_IDUltimoTubo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoRubinetto() As Integer
            Get
                Return CType(Me("gb_IDUltimoRubinetto"),Integer)
            End Get
            Set
                Me("gb_IDUltimoRubinetto") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoValvola() As Integer
            Get
                Return CType(Me("gb_IDUltimoValvola"),Integer)
            End Get
            Set
                Me("gb_IDUltimoValvola") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property gb_AnagraficaNome() As String
            Get
                Return CType(Me("gb_AnagraficaNome"),String)
            End Get
            Set
                Me("gb_AnagraficaNome") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property gb_AnagraficaIndirizzo() As String
            Get
                Return CType(Me("gb_AnagraficaIndirizzo"),String)
            End Get
            Set
                Me("gb_AnagraficaIndirizzo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property gb_AnagraficaTelefono() As String
            Get
                Return CType(Me("gb_AnagraficaTelefono"),String)
            End Get
            Set
                Me("gb_AnagraficaTelefono") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property gb_AnagraficaFax() As String
            Get
                Return CType(Me("gb_AnagraficaFax"),String)
            End Get
            Set
                Me("gb_AnagraficaFax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property gb_AnagraficaEmail() As String
            Get
                Return CType(Me("gb_AnagraficaEmail"),String)
            End Get
            Set
                Me("gb_AnagraficaEmail") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property gb_AnagraficaWWW() As String
            Get
                Return CType(Me("gb_AnagraficaWWW"),String)
            End Get
            Set
                Me("gb_AnagraficaWWW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property gb_AnagraficaLogoGrafico() As String
            Get
                Return CType(Me("gb_AnagraficaLogoGrafico"),String)
            End Get
            Set
                Me("gb_AnagraficaLogoGrafico") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property gb_Operatore() As String
            Get
                Return CType(Me("gb_Operatore"),String)
            End Get
            Set
                Me("gb_Operatore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UltimoProgettoAperto() As String
            Get
                Return CType(Me("UltimoProgettoAperto"),String)
            End Get
            Set
                Me("UltimoProgettoAperto") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ApriPropEdificio() As Boolean
            Get
                Return CType(Me("ApriPropEdificio"),Boolean)
            End Get
            Set
                Me("ApriPropEdificio") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://updates.example/wsautoupdate/ServiceAU.asmx")>  _
        Public ReadOnly Property Termolog_Impianti_it_logical_www_ServiceAU() As String
            Get
                Return CType(Me("Termolog_Impianti_it_logical_www_ServiceAU"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("TERMOLOG")>  _
        Public Property Pie_DatiStudio() As String
            Get
                Return CType(Me("Pie_DatiStudio"),String)
            End Get
            Set
                Me("Pie_DatiStudio") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Pie_NomeRelazione() As String
            Get
                Return CType(Me("Pie_NomeRelazione"),String)
            End Get
            Set
                Me("Pie_NomeRelazione") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Pie_DescrizioneRelazione() As String
            Get
                Return CType(Me("Pie_DescrizioneRelazione"),String)
            End Get
            Set
                Me("Pie_DescrizioneRelazione") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoloPreferiti() As Boolean
            Get
                Return CType(Me("SoloPreferiti"),Boolean)
            End Get
            Set
                Me("SoloPreferiti") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property gb_IDUltimoVentilconvettore() As Integer
            Get
                Return CType(Me("gb_IDUltimoVentilconvettore"),Integer)
            End Get
            Set
                Me("gb_IDUltimoVentilconvettore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FoglioH() As Boolean
            Get
                Return CType(Me("FoglioH"),Boolean)
            End Get
            Set
                Me("FoglioH") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On

' The program's user settings (the designer's Settings.settings is not in the repo): the values its forms read and save.
Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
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
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property NomeUltimoFile() As String
            Get
                Return CType(Me("NomeUltimoFile"),String)
            End Get
            Set
                Me("NomeUltimoFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UltimaCartellaSalvataggioRelX() As String
            Get
                Return CType(Me("UltimaCartellaSalvataggioRelX"),String)
            End Get
            Set
                Me("UltimaCartellaSalvataggioRelX") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GlaserComune() As String
            Get
                Return CType(Me("GlaserComune"),String)
            End Get
            Set
                Me("GlaserComune") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property strutture_sost_mat() As Boolean
            Get
                Return CType(Me("strutture_sost_mat"),Boolean)
            End Get
            Set
                Me("strutture_sost_mat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CmbOrdinamentoZone() As Integer
            Get
                Return CType(Me("CmbOrdinamentoZone"),Integer)
            End Get
            Set
                Me("CmbOrdinamentoZone") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CmbOrdinamentoStrutture() As Integer
            Get
                Return CType(Me("CmbOrdinamentoStrutture"),Integer)
            End Get
            Set
                Me("CmbOrdinamentoStrutture") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property OpacheView() As Integer
            Get
                Return CType(Me("OpacheView"),Integer)
            End Get
            Set
                Me("OpacheView") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property OpacheOrdine() As Integer
            Get
                Return CType(Me("OpacheOrdine"),Integer)
            End Get
            Set
                Me("OpacheOrdine") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property OpachePreferite() As Boolean
            Get
                Return CType(Me("OpachePreferite"),Boolean)
            End Get
            Set
                Me("OpachePreferite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CheckPreferite() As Boolean
            Get
                Return CType(Me("CheckPreferite"),Boolean)
            End Get
            Set
                Me("CheckPreferite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AlertFintoMisto() As Boolean
            Get
                Return CType(Me("AlertFintoMisto"),Boolean)
            End Get
            Set
                Me("AlertFintoMisto") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AlertJava32() As Boolean
            Get
                Return CType(Me("AlertJava32"),Boolean)
            End Get
            Set
                Me("AlertJava32") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MostraWizardBonx() As Boolean
            Get
                Return CType(Me("MostraWizardBonx"),Boolean)
            End Get
            Set
                Me("MostraWizardBonx") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Pie_NomeRelazione() As Boolean
            Get
                Return CType(Me("Pie_NomeRelazione"),Boolean)
            End Get
            Set
                Me("Pie_NomeRelazione") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Pie_DatiStudio() As Boolean
            Get
                Return CType(Me("Pie_DatiStudio"),Boolean)
            End Get
            Set
                Me("Pie_DatiStudio") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Pie_DescrizioneRelazione() As Boolean
            Get
                Return CType(Me("Pie_DescrizioneRelazione"),Boolean)
            End Get
            Set
                Me("Pie_DescrizioneRelazione") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IGCombinazioneSalvata() As Boolean
            Get
                Return CType(Me("IGCombinazioneSalvata"),Boolean)
            End Get
            Set
                Me("IGCombinazioneSalvata") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property IGColoreBordo() As Global.System.Drawing.Color
            Get
                Return CType(Me("IGColoreBordo"),Global.System.Drawing.Color)
            End Get
            Set
                Me("IGColoreBordo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property IGColoreRiempimento() As Global.System.Drawing.Color
            Get
                Return CType(Me("IGColoreRiempimento"),Global.System.Drawing.Color)
            End Get
            Set
                Me("IGColoreRiempimento") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IGSolido() As Boolean
            Get
                Return CType(Me("IGSolido"),Boolean)
            End Get
            Set
                Me("IGSolido") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property IGSpessore() As Single
            Get
                Return CType(Me("IGSpessore"),Single)
            End Get
            Set
                Me("IGSpessore") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property IGStile() As Integer
            Get
                Return CType(Me("IGStile"),Integer)
            End Get
            Set
                Me("IGStile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2.7")>  _
        Public Property HNettaLocale() As Double
            Get
                Return CType(Me("HNettaLocale"),Double)
            End Get
            Set
                Me("HNettaLocale") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property H1Opaca() As Double
            Get
                Return CType(Me("H1Opaca"),Double)
            End Get
            Set
                Me("H1Opaca") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property H2Opaca() As Double
            Get
                Return CType(Me("H2Opaca"),Double)
            End Get
            Set
                Me("H2Opaca") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property H1PonteV() As Double
            Get
                Return CType(Me("H1PonteV"),Double)
            End Get
            Set
                Me("H1PonteV") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Termolog.My.MySettings
            Get
                Return Global.Termolog.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace CENED_1_2
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class pompa_calore
        
        Private codice_generatoreField As String
        
        Private indiceField As String
        
        Private descrizioneField As String
        
        Private combustibileField As String
        
        Private tipo_scambioField As String
        
        Private temperatura_nominale_evaporatoreField As String
        
        Private cop_genField As String
        
        Private cop_febField As String
        
        Private cop_marField As String
        
        Private cop_aprField As String
        
        Private cop_magField As String
        
        Private cop_giuField As String
        
        Private cop_lugField As String
        
        Private cop_agoField As String
        
        Private cop_setField As String
        
        Private cop_ottField As String
        
        Private cop_novField As String
        
        Private cop_dicField As String
        
        Private potenza_elettricaField As String
        
        Private potenza_termica_nominaleField As String
        
        Public Property codice_generatore() As String
            Get
                Return Me.codice_generatoreField
            End Get
            Set(ByVal value As String)
                Me.codice_generatoreField = value
            End Set
        End Property
        
        Public Property indice() As String
            Get
                Return Me.indiceField
            End Get
            Set(ByVal value As String)
                Me.indiceField = value
            End Set
        End Property
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property
        
        Public Property combustibile() As String
            Get
                Return Me.combustibileField
            End Get
            Set(ByVal value As String)
                Me.combustibileField = value
            End Set
        End Property
        
        Public Property tipo_scambio() As String
            Get
                Return Me.tipo_scambioField
            End Get
            Set(ByVal value As String)
                Me.tipo_scambioField = value
            End Set
        End Property
        
        Public Property temperatura_nominale_evaporatore() As String
            Get
                Return Me.temperatura_nominale_evaporatoreField
            End Get
            Set(ByVal value As String)
                Me.temperatura_nominale_evaporatoreField = value
            End Set
        End Property
        
        Public Property cop_gen() As String
            Get
                Return Me.cop_genField
            End Get
            Set(ByVal value As String)
                Me.cop_genField = value
            End Set
        End Property
        
        Public Property cop_feb() As String
            Get
                Return Me.cop_febField
            End Get
            Set(ByVal value As String)
                Me.cop_febField = value
            End Set
        End Property
        
        Public Property cop_mar() As String
            Get
                Return Me.cop_marField
            End Get
            Set(ByVal value As String)
                Me.cop_marField = value
            End Set
        End Property
        
        Public Property cop_apr() As String
            Get
                Return Me.cop_aprField
            End Get
            Set(ByVal value As String)
                Me.cop_aprField = value
            End Set
        End Property
        
        Public Property cop_mag() As String
            Get
                Return Me.cop_magField
            End Get
            Set(ByVal value As String)
                Me.cop_magField = value
            End Set
        End Property
        
        Public Property cop_giu() As String
            Get
                Return Me.cop_giuField
            End Get
            Set(ByVal value As String)
                Me.cop_giuField = value
            End Set
        End Property
        
        Public Property cop_lug() As String
            Get
                Return Me.cop_lugField
            End Get
            Set(ByVal value As String)
                Me.cop_lugField = value
            End Set
        End Property
        
        Public Property cop_ago() As String
            Get
                Return Me.cop_agoField
            End Get
            Set(ByVal value As String)
                Me.cop_agoField = value
            End Set
        End Property
        
        Public Property cop_set() As String
            Get
                Return Me.cop_setField
            End Get
            Set(ByVal value As String)
                Me.cop_setField = value
            End Set
        End Property
        
        Public Property cop_ott() As String
            Get
                Return Me.cop_ottField
            End Get
            Set(ByVal value As String)
                Me.cop_ottField = value
            End Set
        End Property
        
        Public Property cop_nov() As String
            Get
                Return Me.cop_novField
            End Get
            Set(ByVal value As String)
                Me.cop_novField = value
            End Set
        End Property
        
        Public Property cop_dic() As String
            Get
                Return Me.cop_dicField
            End Get
            Set(ByVal value As String)
                Me.cop_dicField = value
            End Set
        End Property
        
        Public Property potenza_elettrica() As String
            Get
                Return Me.potenza_elettricaField
            End Get
            Set(ByVal value As String)
                Me.potenza_elettricaField = value
            End Set
        End Property
        
        Public Property potenza_termica_nominale() As String
            Get
                Return Me.potenza_termica_nominaleField
            End Get
            Set(ByVal value As String)
                Me.potenza_termica_nominaleField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class dati_pannello_solare
        
        Private pannello_solareField As String
        
        Private descrizioneField As String
        
        Private tipo_moduloField As String
        
        Private ventilazione_pField As String
        
        Private esposizioneField As String
        
        Private inclinazioneField As String
        
        Private superficie_captanteField As String
        
        Private potenza_di_piccoField As String
        
        Private potenza_ausiliariField As String
        
        Public Property pannello_solare() As String
            Get
                Return Me.pannello_solareField
            End Get
            Set(ByVal value As String)
                Me.pannello_solareField = value
            End Set
        End Property
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property
        
        Public Property tipo_modulo() As String
            Get
                Return Me.tipo_moduloField
            End Get
            Set(ByVal value As String)
                Me.tipo_moduloField = value
            End Set
        End Property
        
        Public Property ventilazione_p() As String
            Get
                Return Me.ventilazione_pField
            End Get
            Set(ByVal value As String)
                Me.ventilazione_pField = value
            End Set
        End Property
        
        Public Property esposizione() As String
            Get
                Return Me.esposizioneField
            End Get
            Set(ByVal value As String)
                Me.esposizioneField = value
            End Set
        End Property
        
        Public Property inclinazione() As String
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As String)
                Me.inclinazioneField = value
            End Set
        End Property
        
        Public Property superficie_captante() As String
            Get
                Return Me.superficie_captanteField
            End Get
            Set(ByVal value As String)
                Me.superficie_captanteField = value
            End Set
        End Property
        
        Public Property potenza_di_picco() As String
            Get
                Return Me.potenza_di_piccoField
            End Get
            Set(ByVal value As String)
                Me.potenza_di_piccoField = value
            End Set
        End Property
        
        Public Property potenza_ausiliari() As String
            Get
                Return Me.potenza_ausiliariField
            End Get
            Set(ByVal value As String)
                Me.potenza_ausiliariField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class dati_intervento_migliorativo
        
        Private cod_intervento_migliorativoField As String
        
        Private intervento_migliorativoField As String
        
        Private tipo_intervento_migliorativoField As String
        
        Private superficie_interessataField As String
        
        Private prestazioniField As String
        
        Private risparmioField As String
        
        Private prioritaField As String
        
        Private classe_raggiuntaField As String
        
        Private riduzione_co2Field As String
        
        Public Property cod_intervento_migliorativo() As String
            Get
                Return Me.cod_intervento_migliorativoField
            End Get
            Set(ByVal value As String)
                Me.cod_intervento_migliorativoField = value
            End Set
        End Property
        
        Public Property intervento_migliorativo() As String
            Get
                Return Me.intervento_migliorativoField
            End Get
            Set(ByVal value As String)
                Me.intervento_migliorativoField = value
            End Set
        End Property
        
        Public Property tipo_intervento_migliorativo() As String
            Get
                Return Me.tipo_intervento_migliorativoField
            End Get
            Set(ByVal value As String)
                Me.tipo_intervento_migliorativoField = value
            End Set
        End Property
        
        Public Property superficie_interessata() As String
            Get
                Return Me.superficie_interessataField
            End Get
            Set(ByVal value As String)
                Me.superficie_interessataField = value
            End Set
        End Property
        
        Public Property prestazioni() As String
            Get
                Return Me.prestazioniField
            End Get
            Set(ByVal value As String)
                Me.prestazioniField = value
            End Set
        End Property
        
        Public Property risparmio() As String
            Get
                Return Me.risparmioField
            End Get
            Set(ByVal value As String)
                Me.risparmioField = value
            End Set
        End Property
        
        Public Property priorita() As String
            Get
                Return Me.prioritaField
            End Get
            Set(ByVal value As String)
                Me.prioritaField = value
            End Set
        End Property
        
        Public Property classe_raggiunta() As String
            Get
                Return Me.classe_raggiuntaField
            End Get
            Set(ByVal value As String)
                Me.classe_raggiuntaField = value
            End Set
        End Property
        
        Public Property riduzione_co2() As String
            Get
                Return Me.riduzione_co2Field
            End Get
            Set(ByVal value As String)
                Me.riduzione_co2Field = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class generatori
        
        Private generatore_tradievlarixField() As generatore_tradievlarix
        
        Private generatore_multistadioField() As generatore_multistadio
        
        Private generatore_condensazioneField() As generatore_condensazione
        
        Private generatore_a_biomassaField() As generatore_a_biomassa
        
        Private teleriscaldamentoField() As teleriscaldamento
        
        Private generatore_ad_aria_caldaField() As generatore_ad_aria_calda
        
        Private cogenerazioneField() As cogenerazione
        
        Private generatore_condensazione_multistadioField() As generatore_condensazione_multistadio
        
        Private pompa_caloreField() As pompa_calore
        
        Private generatore_acsField() As generatore_acs
        
        Private generatore_infrarossiField() As generatore_infrarossi
        
        <System.Xml.Serialization.XmlElementAttribute("generatore_tradievlarix")>  _
        Public Property generatore_tradievlarix() As generatore_tradievlarix()
            Get
                Return Me.generatore_tradievlarixField
            End Get
            Set(ByVal value As generatore_tradievlarix())
                Me.generatore_tradievlarixField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("generatore_multistadio")>  _
        Public Property generatore_multistadio() As generatore_multistadio()
            Get
                Return Me.generatore_multistadioField
            End Get
            Set(ByVal value As generatore_multistadio())
                Me.generatore_multistadioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("generatore_condensazione")>  _
        Public Property generatore_condensazione() As generatore_condensazione()
            Get
                Return Me.generatore_condensazioneField
            End Get
            Set(ByVal value As generatore_condensazione())
                Me.generatore_condensazioneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("generatore_a_biomassa")>  _
        Public Property generatore_a_biomassa() As generatore_a_biomassa()
            Get
                Return Me.generatore_a_biomassaField
            End Get
            Set(ByVal value As generatore_a_biomassa())
                Me.generatore_a_biomassaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("teleriscaldamento")>  _
        Public Property teleriscaldamento() As teleriscaldamento()
            Get
                Return Me.teleriscaldamentoField
            End Get
            Set(ByVal value As teleriscaldamento())
                Me.teleriscaldamentoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("generatore_ad_aria_calda")>  _
        Public Property generatore_ad_aria_calda() As generatore_ad_aria_calda()
            Get
                Return Me.generatore_ad_aria_caldaField
            End Get
            Set(ByVal value As generatore_ad_aria_calda())
                Me.generatore_ad_aria_caldaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("cogenerazione")>  _
        Public Property cogenerazione() As cogenerazione()
            Get
                Return Me.cogenerazioneField
            End Get
            Set(ByVal value As cogenerazione())
                Me.cogenerazioneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("generatore_condensazione_multistadio")>  _
        Public Property generatore_condensazione_multistadio() As generatore_condensazione_multistadio()
            Get
                Return Me.generatore_condensazione_multistadioField
            End Get
            Set(ByVal value As generatore_condensazione_multistadio())
                Me.generatore_condensazione_multistadioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("pompa_calore")>  _
        Public Property pompa_calore() As pompa_calore()
            Get
                Return Me.pompa_caloreField
            End Get
            Set(ByVal value As pompa_calore())
                Me.pompa_caloreField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("generatore_acs")>  _
        Public Property generatore_acs() As generatore_acs()
            Get
                Return Me.generatore_acsField
            End Get
            Set(ByVal value As generatore_acs())
                Me.generatore_acsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("generatore_infrarossi")>  _
        Public Property generatore_infrarossi() As generatore_infrarossi()
            Get
                Return Me.generatore_infrarossiField
            End Get
            Set(ByVal value As generatore_infrarossi())
                Me.generatore_infrarossiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class generatore_tradievlarix
        
        Private codice_generatoreField As String
        
        Private indiceField As String
        
        Private descrizioneField As String
        
        Private combustibileField As String
        
        Private rendimentoField As String
        
        Private potenza_termica_nominaleField As String
        
        Private potenza_totale_elettrica_bruciatoriField As String
        
        Private potenza_totale_elettrica_pompeField As String
        
        Private installazione_generatoreField As String
        
        Private ubicazione_generatoreField As String
        
        Private tipo_per_pesoField As String
        
        Private etaField As String
        
        Private tipo_perdite_camino_bruciatore_accesoField As String
        
        Private tipo_perdite_camino_bruciatore_spentoField As String
        
        Private temperatura_media_acquaField As String
        
        Private perdite_nominali_attraverso_mantelloField As String
        
        Private perdite_nominali_camino_bruciatore_spentoField As String
        
        Private perdite_nominali_camino_bruciatore_accesoField As String
        
        Public Property codice_generatore() As String
            Get
                Return Me.codice_generatoreField
            End Get
            Set(ByVal value As String)
                Me.codice_generatoreField = value
            End Set
        End Property
        
        Public Property indice() As String
            Get
                Return Me.indiceField
            End Get
            Set(ByVal value As String)
                Me.indiceField = value
            End Set
        End Property
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property
        
        Public Property combustibile() As String
            Get
                Return Me.combustibileField
            End Get
            Set(ByVal value As String)
                Me.combustibileField = value
            End Set
        End Property
        
        Public Property rendimento() As String
            Get
                Return Me.rendimentoField
            End Get
            Set(ByVal value As String)
                Me.rendimentoField = value
            End Set
        End Property
        
        Public Property potenza_termica_nominale() As String
            Get
                Return Me.potenza_termica_nominaleField
            End Get
            Set(ByVal value As String)
                Me.potenza_termica_nominaleField = value
            End Set
        End Property
        
        Public Property potenza_totale_elettrica_bruciatori() As String
            Get
                Return Me.potenza_totale_elettrica_bruciatoriField
            End Get
            Set(ByVal value As String)
                Me.potenza_totale_elettrica_bruciatoriField = value
            End Set
        End Property
        
        Public Property potenza_totale_elettrica_pompe() As String
            Get
                Return Me.potenza_totale_elettrica_pompeField
            End Get
            Set(ByVal value As String)
                Me.potenza_totale_elettrica_pompeField = value
            End Set
        End Property
        
        Public Property installazione_generatore() As String
            Get
                Return Me.installazione_generatoreField
            End Get
            Set(ByVal value As String)
                Me.installazione_generatoreField = value
            End Set
        End Property
        
        Public Property ubicazione_generatore() As String
            Get
                Return Me.ubicazione_generatoreField
            End Get
            Set(ByVal value As String)
                Me.ubicazione_generatoreField = value
            End Set
        End Property
        
        Public Property tipo_per_peso() As String
            Get
                Return Me.tipo_per_pesoField
            End Get
            Set(ByVal value As String)
                Me.tipo_per_pesoField = value
            End Set
        End Property
        
        Public Property eta() As String
            Get
                Return Me.etaField
            End Get
            Set(ByVal value As String)
                Me.etaField = value
            End Set
        End Property
        
        Public Property tipo_perdite_camino_bruciatore_acceso() As String
            Get
                Return Me.tipo_perdite_camino_bruciatore_accesoField
            End Get
            Set(ByVal value As String)
                Me.tipo_perdite_camino_bruciatore_accesoField = value
            End Set
        End Property
        
        Public Property tipo_perdite_camino_bruciatore_spento() As String
            Get
                Return Me.tipo_perdite_camino_bruciatore_spentoField
            End Get
            Set(ByVal value As String)
                Me.tipo_perdite_camino_bruciatore_spentoField = value
            End Set
        End Property
        
        Public Property temperatura_media_acqua() As String
            Get
                Return Me.temperatura_media_acquaField
            End Get
            Set(ByVal value As String)
                Me.temperatura_media_acquaField = value
            End Set
        End Property
        
        Public Property perdite_nominali_attraverso_mantello() As String
            Get
                Return Me.perdite_nominali_attraverso_mantelloField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_attraverso_mantelloField = value
            End Set
        End Property
        
        Public Property perdite_nominali_camino_bruciatore_spento() As String
            Get
                Return Me.perdite_nominali_camino_bruciatore_spentoField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_camino_bruciatore_spentoField = value
            End Set
        End Property
        
        Public Property perdite_nominali_camino_bruciatore_acceso() As String
            Get
                Return Me.perdite_nominali_camino_bruciatore_accesoField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_camino_bruciatore_accesoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class generatore_multistadio
        
        Private codice_generatoreField As String
        
        Private indiceField As String
        
        Private descrizioneField As String
        
        Private combustibileField As String
        
        Private installazione_generatoreField As String
        
        Private rendimentoField As String
        
        Private potenza_termica_massimaField As String
        
        Private potenza_termica_minimaField As String
        
        Private potenza_totale_elettrica_bruciatori_maxField As String
        
        Private potenza_totale_elettrica_bruciatori_minField As String
        
        Private potenza_totale_elettrica_pompe_maxField As String
        
        Private ubicazione_generatoreField As String
        
        Private tipo_per_pesoField As String
        
        Private etaField As String
        
        Private tipo_perdite_camino_bruciatore_accesoField As String
        
        Private tipo_perdite_camino_bruciatore_spentoField As String
        
        Private temperatura_media_acquaField As String
        
        Private perdite_nominali_attraverso_mantelloField As String
        
        Private perdite_nominali_camino_bruciatore_spentoField As String
        
        Private perdite_nominali_camino_bruciatore_accesoField As String
        
        Private perdite_nominali_camino_bruciatore_acceso_minField As String
        
        Public Property codice_generatore() As String
            Get
                Return Me.codice_generatoreField
            End Get
            Set(ByVal value As String)
                Me.codice_generatoreField = value
            End Set
        End Property
        
        Public Property indice() As String
            Get
                Return Me.indiceField
            End Get
            Set(ByVal value As String)
                Me.indiceField = value
            End Set
        End Property
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property
        
        Public Property combustibile() As String
            Get
                Return Me.combustibileField
            End Get
            Set(ByVal value As String)
                Me.combustibileField = value
            End Set
        End Property
        
        Public Property installazione_generatore() As String
            Get
                Return Me.installazione_generatoreField
            End Get
            Set(ByVal value As String)
                Me.installazione_generatoreField = value
            End Set
        End Property
        
        Public Property rendimento() As String
            Get
                Return Me.rendimentoField
            End Get
            Set(ByVal value As String)
                Me.rendimentoField = value
            End Set
        End Property
        
        Public Property potenza_termica_massima() As String
            Get
                Return Me.potenza_termica_massimaField
            End Get
            Set(ByVal value As String)
                Me.potenza_termica_massimaField = value
            End Set
        End Property
        
        Public Property potenza_termica_minima() As String
            Get
                Return Me.potenza_termica_minimaField
            End Get
            Set(ByVal value As String)
                Me.potenza_termica_minimaField = value
            End Set
        End Property
        
        Public Property potenza_totale_elettrica_bruciatori_max() As String
            Get
                Return Me.potenza_totale_elettrica_bruciatori_maxField
            End Get
            Set(ByVal value As String)
                Me.potenza_totale_elettrica_bruciatori_maxField = value
            End Set
        End Property
        
        Public Property potenza_totale_elettrica_bruciatori_min() As String
            Get
                Return Me.potenza_totale_elettrica_bruciatori_minField
            End Get
            Set(ByVal value As String)
                Me.potenza_totale_elettrica_bruciatori_minField = value
            End Set
        End Property
        
        Public Property potenza_totale_elettrica_pompe_max() As String
            Get
                Return Me.potenza_totale_elettrica_pompe_maxField
            End Get
            Set(ByVal value As String)
                Me.potenza_totale_elettrica_pompe_maxField = value
            End Set
        End Property
        
        Public Property ubicazione_generatore() As String
            Get
                Return Me.ubicazione_generatoreField
            End Get
            Set(ByVal value As String)
                Me.ubicazione_generatoreField = value
            End Set
        End Property
        
        Public Property tipo_per_peso() As String
            Get
                Return Me.tipo_per_pesoField
            End Get
            Set(ByVal value As String)
                Me.tipo_per_pesoField = value
            End Set
        End Property
        
        Public Property eta() As String
            Get
                Return Me.etaField
            End Get
            Set(ByVal value As String)
                Me.etaField = value
            End Set
        End Property
        
        Public Property tipo_perdite_camino_bruciatore_acceso() As String
            Get
                Return Me.tipo_perdite_camino_bruciatore_accesoField
            End Get
            Set(ByVal value As String)
                Me.tipo_perdite_camino_bruciatore_accesoField = value
            End Set
        End Property
        
        Public Property tipo_perdite_camino_bruciatore_spento() As String
            Get
                Return Me.tipo_perdite_camino_bruciatore_spentoField
            End Get
            Set(ByVal value As String)
                Me.tipo_perdite_camino_bruciatore_spentoField = value
            End Set
        End Property
        
        Public Property temperatura_media_acqua() As String
            Get
                Return Me.temperatura_media_acquaField
            End Get
            Set(ByVal value As String)
                Me.temperatura_media_acquaField = value
            End Set
        End Property
        
        Public Property perdite_nominali_attraverso_mantello() As String
            Get
                Return Me.perdite_nominali_attraverso_mantelloField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_attraverso_mantelloField = value
            End Set
        End Property
        
        Public Property perdite_nominali_camino_bruciatore_spento() As String
            Get
                Return Me.perdite_nominali_camino_bruciatore_spentoField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_camino_bruciatore_spentoField = value
            End Set
        End Property
        
        Public Property perdite_nominali_camino_bruciatore_acceso() As String
            Get
                Return Me.perdite_nominali_camino_bruciatore_accesoField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_camino_bruciatore_accesoField = value
            End Set
        End Property
        
        Public Property perdite_nominali_camino_bruciatore_acceso_min() As String
            Get
                Return Me.perdite_nominali_camino_bruciatore_acceso_minField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_camino_bruciatore_acceso_minField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class generatore_condensazione
        
        Private codice_generatoreField As String
        
        Private indiceField As String
        
        Private descrizioneField As String
        
        Private combustibileField As String
        
        Private installazione_generatoreField As String
        
        Private rendimentoField As String
        
        Private temperatura_riferimentoField As String
        
        Private potenza_termica_nominaleField As String
        
        Private potenza_totale_elettrica_bruciatoriField As String
        
        Private potenza_totale_elettrica_pompeField As String
        
        Private ubicazione_generatoreField As String
        
        Private tipo_per_pesoField As String
        
        Private etaField As String
        
        Private tipo_perdite_camino_bruciatore_accesoField As String
        
        Private tipo_perdite_camino_bruciatore_spentoField As String
        
        Private temperatura_media_acquaField As String
        
        Private temperatura_media_acqua_condizioni_testField As String
        
        Private perdite_nominali_attraverso_mantelloField As String
        
        Private perdite_nominali_camino_bruciatore_spentoField As String
        
        Private perdite_nominali_camino_bruciatore_accesoField As String
        
        Public Property codice_generatore() As String
            Get
                Return Me.codice_generatoreField
            End Get
            Set(ByVal value As String)
                Me.codice_generatoreField = value
            End Set
        End Property
        
        Public Property indice() As String
            Get
                Return Me.indiceField
            End Get
            Set(ByVal value As String)
                Me.indiceField = value
            End Set
        End Property
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property
        
        Public Property combustibile() As String
            Get
                Return Me.combustibileField
            End Get
            Set(ByVal value As String)
                Me.combustibileField = value
            End Set
        End Property
        
        Public Property installazione_generatore() As String
            Get
                Return Me.installazione_generatoreField
            End Get
            Set(ByVal value As String)
                Me.installazione_generatoreField = value
            End Set
        End Property
        
        Public Property rendimento() As String
            Get
                Return Me.rendimentoField
            End Get
            Set(ByVal value As String)
                Me.rendimentoField = value
            End Set
        End Property
        
        Public Property temperatura_riferimento() As String
            Get
                Return Me.temperatura_riferimentoField
            End Get
            Set(ByVal value As String)
                Me.temperatura_riferimentoField = value
            End Set
        End Property
        
        Public Property potenza_termica_nominale() As String
            Get
                Return Me.potenza_termica_nominaleField
            End Get
            Set(ByVal value As String)
                Me.potenza_termica_nominaleField = value
            End Set
        End Property
        
        Public Property potenza_totale_elettrica_bruciatori() As String
            Get
                Return Me.potenza_totale_elettrica_bruciatoriField
            End Get
            Set(ByVal value As String)
                Me.potenza_totale_elettrica_bruciatoriField = value
            End Set
        End Property
        
        Public Property potenza_totale_elettrica_pompe() As String
            Get
                Return Me.potenza_totale_elettrica_pompeField
            End Get
            Set(ByVal value As String)
                Me.potenza_totale_elettrica_pompeField = value
            End Set
        End Property
        
        Public Property ubicazione_generatore() As String
            Get
                Return Me.ubicazione_generatoreField
            End Get
            Set(ByVal value As String)
                Me.ubicazione_generatoreField = value
            End Set
        End Property
        
        Public Property tipo_per_peso() As String
            Get
                Return Me.tipo_per_pesoField
            End Get
            Set(ByVal value As String)
                Me.tipo_per_pesoField = value
            End Set
        End Property
        
        Public Property eta() As String
            Get
                Return Me.etaField
            End Get
            Set(ByVal value As String)
                Me.etaField = value
            End Set
        End Property
        
        Public Property tipo_perdite_camino_bruciatore_acceso() As String
            Get
                Return Me.tipo_perdite_camino_bruciatore_accesoField
            End Get
            Set(ByVal value As String)
                Me.tipo_perdite_camino_bruciatore_accesoField = value
            End Set
        End Property
        
        Public Property tipo_perdite_camino_bruciatore_spento() As String
            Get
                Return Me.tipo_perdite_camino_bruciatore_spentoField
            End Get
            Set(ByVal value As String)
                Me.tipo_perdite_camino_bruciatore_spentoField = value
            End Set
        End Property
        
        Public Property temperatura_media_acqua() As String
            Get
                Return Me.temperatura_media_acquaField
            End Get
            Set(ByVal value As String)
                Me.temperatura_media_acquaField = value
            End Set
        End Property
        
        Public Property temperatura_media_acqua_condizioni_test() As String
            Get
                Return Me.temperatura_media_acqua_condizioni_testField
            End Get
            Set(ByVal value As String)
                Me.temperatura_media_acqua_condizioni_testField = value
            End Set
        End Property
        
        Public Property perdite_nominali_attraverso_mantello() As String
            Get
                Return Me.perdite_nominali_attraverso_mantelloField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_attraverso_mantelloField = value
            End Set
        End Property
        
        Public Property perdite_nominali_camino_bruciatore_spento() As String
            Get
                Return Me.perdite_nominali_camino_bruciatore_spentoField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_camino_bruciatore_spentoField = value
            End Set
        End Property
        
        Public Property perdite_nominali_camino_bruciatore_acceso() As String
            Get
                Return Me.perdite_nominali_camino_bruciatore_accesoField
            End Get
            Set(ByVal value As String)
                Me.perdite_nominali_camino_bruciatore_accesoField = value
            End Set
        End Property
    End Class
    
End Namespace

Namespace APEV5
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class typeDatiImpiantiTrasportoPersoneCose
    
    Private impiantoField() As typeImpianto
    
    Private efficienzaField As Decimal
    
    Private efficienzaFieldSpecified As Boolean
    
    Private prestazioneField As typePrestazione
    
    <System.Xml.Serialization.XmlElementAttribute("impianto")>  _
    Public Property impianto() As typeImpianto()
        Get
            Return Me.impiantoField
        End Get
        Set
            Me.impiantoField = value
        End Set
    End Property
    
    Public Property efficienza() As Decimal
        Get
            Return Me.efficienzaField
        End Get
        Set
            Me.efficienzaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property efficienzaSpecified() As Boolean
        Get
            Return Me.efficienzaFieldSpecified
        End Get
        Set
            Me.efficienzaFieldSpecified = value
        End Set
    End Property
    
    Public Property prestazione() As typePrestazione
        Get
            Return Me.prestazioneField
        End Get
        Set
            Me.prestazioneField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiFabbricato
    
    Private volumeRiscaldatoField As Decimal
    
    Private superficieDisperdenteField As Decimal
    
    Private rapportoSVField As Decimal
    
    Private ephndField As Decimal
    
    Private rapportoAsolAsupUtileField As Decimal
    
    Private yieField As Decimal
    
    Public Property volumeRiscaldato() As Decimal
        Get
            Return Me.volumeRiscaldatoField
        End Get
        Set
            Me.volumeRiscaldatoField = value
        End Set
    End Property
    
    Public Property superficieDisperdente() As Decimal
        Get
            Return Me.superficieDisperdenteField
        End Get
        Set
            Me.superficieDisperdenteField = value
        End Set
    End Property
    
    Public Property rapportoSV() As Decimal
        Get
            Return Me.rapportoSVField
        End Get
        Set
            Me.rapportoSVField = value
        End Set
    End Property
    
    Public Property ephnd() As Decimal
        Get
            Return Me.ephndField
        End Get
        Set
            Me.ephndField = value
        End Set
    End Property
    
    Public Property rapportoAsolAsupUtile() As Decimal
        Get
            Return Me.rapportoAsolAsupUtileField
        End Get
        Set
            Me.rapportoAsolAsupUtileField = value
        End Set
    End Property
    
    Public Property yie() As Decimal
        Get
            Return Me.yieField
        End Get
        Set
            Me.yieField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiEnergetici
    
    Private energiaEsportataField As Decimal = 0
    
    Private vettoreEnergeticoField As Byte = 0
    
    Public Property energiaEsportata() As Decimal
        Get
            Return Me.energiaEsportataField
        End Get
        Set
            Me.energiaEsportataField = value
        End Set
    End Property
    
    Public Property vettoreEnergetico() As Byte
        Get
            Return Me.vettoreEnergeticoField
        End Get
        Set
            Me.vettoreEnergeticoField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeInterventoRaccomandato
    
    Private codiceField As Byte
    
    Private tipoInterventoRaccomandatoField As String
    
    Private ristrutturazioneImportanteField As Boolean = false
    
    Private tempoRitornoInvestimentoField As Decimal = 1
    
    Private classificazioneRaggiungibileField As typeClasseEnergetica
    
    Public Property codice() As Byte
        Get
            Return Me.codiceField
        End Get
        Set
            Me.codiceField = value
        End Set
    End Property
    
    Public Property tipoInterventoRaccomandato() As String
        Get
            Return Me.tipoInterventoRaccomandatoField
        End Get
        Set
            Me.tipoInterventoRaccomandatoField = value
        End Set
    End Property
    
    Public Property ristrutturazioneImportante() As Boolean
        Get
            Return Me.ristrutturazioneImportanteField
        End Get
        Set
            Me.ristrutturazioneImportanteField = value
        End Set
    End Property
    
    Public Property tempoRitornoInvestimento() As Decimal
        Get
            Return Me.tempoRitornoInvestimentoField
        End Get
        Set
            Me.tempoRitornoInvestimentoField = value
        End Set
    End Property
    
    Public Property classificazioneRaggiungibile() As typeClasseEnergetica
        Get
            Return Me.classificazioneRaggiungibileField
        End Get
        Set
            Me.classificazioneRaggiungibileField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeClasseEnergetica
    
    Private classeEnergeticaField As typeClasseEnergeticaClasseEnergetica
    
    Private epglnrenField As Decimal
    
    Public Property classeEnergetica() As typeClasseEnergeticaClasseEnergetica
        Get
            Return Me.classeEnergeticaField
        End Get
        Set
            Me.classeEnergeticaField = value
        End Set
    End Property
    
    Public Property epglnren() As Decimal
        Get
            Return Me.epglnrenField
        End Get
        Set
            Me.epglnrenField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeRaccomandazioni
    
    Private interventoRaccomandatoField() As typeInterventoRaccomandato
    
    Private classificazioneField As typeClasseEnergetica
    
    <System.Xml.Serialization.XmlElementAttribute("interventoRaccomandato")>  _
    Public Property interventoRaccomandato() As typeInterventoRaccomandato()
        Get
            Return Me.interventoRaccomandatoField
        End Get
        Set
            Me.interventoRaccomandatoField = value
        End Set
    End Property
    
    Public Property classificazione() As typeClasseEnergetica
        Get
            Return Me.classificazioneField
        End Get
        Set
            Me.classificazioneField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeConsumoImpiantoAltro
    
    Private consumoAnnuoField As Decimal
    
    Private consumoAnnuoUMField As Byte
    
    Private descrizioneFonteEnergeticaField As String
    
    Public Property consumoAnnuo() As Decimal
        Get
            Return Me.consumoAnnuoField
        End Get
        Set
            Me.consumoAnnuoField = value
        End Set
    End Property
    
    Public Property consumoAnnuoUM() As Byte
        Get
            Return Me.consumoAnnuoUMField
        End Get
        Set
            Me.consumoAnnuoUMField = value
        End Set
    End Property
    
    Public Property descrizioneFonteEnergetica() As String
        Get
            Return Me.descrizioneFonteEnergeticaField
        End Get
        Set
            Me.descrizioneFonteEnergeticaField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeConsumoImpianto
    
    Private consumoAnnuoField As Decimal
    
    Private consumoAnnuoUMField As Byte
    
    Public Property consumoAnnuo() As Decimal
        Get
            Return Me.consumoAnnuoField
        End Get
        Set
            Me.consumoAnnuoField = value
        End Set
    End Property
    
    Public Property consumoAnnuoUM() As Byte
        Get
            Return Me.consumoAnnuoUMField
        End Get
        Set
            Me.consumoAnnuoUMField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typePrestazioneImpianti
    
    Private energiaElettricaReteField As typeConsumoImpianto
    
    Private gasNaturaleField As typeConsumoImpianto
    
    Private gplField As typeConsumoImpianto
    
    Private carboneField As typeConsumoImpianto
    
    Private gasolioField As typeConsumoImpianto
    
    Private olioCombustibileField As typeConsumoImpianto
    
    Private biomasseSolideField As typeConsumoImpianto
    
    Private biomasseLiquideField As typeConsumoImpianto
    
    Private biomasseGassoseField As typeConsumoImpianto
    
    Private solareFotovoltaicoField As typeConsumoImpianto
    
    Private solareTermicoField As typeConsumoImpianto
    
    Private eolicoField As typeConsumoImpianto
    
    Private teleriscaldamentoField As typeConsumoImpianto
    
    Private teleraffrescamentoField As typeConsumoImpianto
    
    Private altroField As typeConsumoImpiantoAltro
    
    Private epglnrenField As Decimal
    
    Private epglrenField As Decimal
    
    Private emissioniCO2Field As Decimal
    
    Public Property energiaElettricaRete() As typeConsumoImpianto
        Get
            Return Me.energiaElettricaReteField
        End Get
        Set
            Me.energiaElettricaReteField = value
        End Set
    End Property
    
    Public Property gasNaturale() As typeConsumoImpianto
        Get
            Return Me.gasNaturaleField
        End Get
        Set
            Me.gasNaturaleField = value
        End Set
    End Property
    
    Public Property gpl() As typeConsumoImpianto
        Get
            Return Me.gplField
        End Get
        Set
            Me.gplField = value
        End Set
    End Property
    
    Public Property carbone() As typeConsumoImpianto
        Get
            Return Me.carboneField
        End Get
        Set
            Me.carboneField = value
        End Set
    End Property
    
    Public Property gasolio() As typeConsumoImpianto
        Get
            Return Me.gasolioField
        End Get
        Set
            Me.gasolioField = value
        End Set
    End Property
    
    Public Property olioCombustibile() As typeConsumoImpianto
        Get
            Return Me.olioCombustibileField
        End Get
        Set
            Me.olioCombustibileField = value
        End Set
    End Property
    
    Public Property biomasseSolide() As typeConsumoImpianto
        Get
            Return Me.biomasseSolideField
        End Get
        Set
            Me.biomasseSolideField = value
        End Set
    End Property
    
    Public Property biomasseLiquide() As typeConsumoImpianto
        Get
            Return Me.biomasseLiquideField
        End Get
        Set
            Me.biomasseLiquideField = value
        End Set
    End Property
    
    Public Property biomasseGassose() As typeConsumoImpianto
        Get
            Return Me.biomasseGassoseField
        End Get
        Set
            Me.biomasseGassoseField = value
        End Set
    End Property
    
    Public Property solareFotovoltaico() As typeConsumoImpianto
        Get
            Return Me.solareFotovoltaicoField
        End Get
        Set
            Me.solareFotovoltaicoField = value
        End Set
    End Property
    
    Public Property solareTermico() As typeConsumoImpianto
        Get
            Return Me.solareTermicoField
        End Get
        Set
            Me.solareTermicoField = value
        End Set
    End Property
    
    Public Property eolico() As typeConsumoImpianto
        Get
            Return Me.eolicoField
        End Get
        Set
            Me.eolicoField = value
        End Set
    End Property
    
    Public Property teleriscaldamento() As typeConsumoImpianto
        Get
            Return Me.teleriscaldamentoField
        End Get
        Set
            Me.teleriscaldamentoField = value
        End Set
    End Property
    
    Public Property teleraffrescamento() As typeConsumoImpianto
        Get
            Return Me.teleraffrescamentoField
        End Get
        Set
            Me.teleraffrescamentoField = value
        End Set
    End Property
    
    Public Property altro() As typeConsumoImpiantoAltro
        Get
            Return Me.altroField
        End Get
        Set
            Me.altroField = value
        End Set
    End Property
    
    Public Property epglnren() As Decimal
        Get
            Return Me.epglnrenField
        End Get
        Set
            Me.epglnrenField = value
        End Set
    End Property
    
    Public Property epglren() As Decimal
        Get
            Return Me.epglrenField
        End Get
        Set
            Me.epglrenField = value
        End Set
    End Property
    
    Public Property emissioniCO2() As Decimal
        Get
            Return Me.emissioniCO2Field
        End Get
        Set
            Me.emissioniCO2Field = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typePrestazioneGlobale
    
    Private prestazioneEnergeticaFabbricatoField As typePrestazioneGlobalePrestazioneEnergeticaFabbricato
    
    Private prestazioneEnergeticaGlobaleField As typePrestazioneGlobalePrestazioneEnergeticaGlobale
    
    Private riferimentiField As typePrestazioneGlobaleRiferimenti
    
    Public Property prestazioneEnergeticaFabbricato() As typePrestazioneGlobalePrestazioneEnergeticaFabbricato
        Get
            Return Me.prestazioneEnergeticaFabbricatoField
        End Get
        Set
            Me.prestazioneEnergeticaFabbricatoField = value
        End Set
    End Property
    
    Public Property prestazioneEnergeticaGlobale() As typePrestazioneGlobalePrestazioneEnergeticaGlobale
        Get
            Return Me.prestazioneEnergeticaGlobaleField
        End Get
        Set
            Me.prestazioneEnergeticaGlobaleField = value
        End Set
    End Property
    
    Public Property riferimenti() As typePrestazioneGlobaleRiferimenti
        Get
            Return Me.riferimentiField
        End Get
        Set
            Me.riferimentiField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiCatastali
    
    Private codiceCatastaleField As String
    
    Private comuneCatastaleField As String
    
    Private tipoCatastoField As Byte = 1
    
    Private sezioneField As String
    
    Private foglioField As String
    
    Private particellaField As String
    
    Private subalterniField As typeDatiCatastaliSubalterni
    
    Private altriSubalterniField() As String
    
    Public Property codiceCatastale() As String
        Get
            Return Me.codiceCatastaleField
        End Get
        Set
            Me.codiceCatastaleField = value
        End Set
    End Property
    
    Public Property comuneCatastale() As String
        Get
            Return Me.comuneCatastaleField
        End Get
        Set
            Me.comuneCatastaleField = value
        End Set
    End Property
    
    Public Property tipoCatasto() As Byte
        Get
            Return Me.tipoCatastoField
        End Get
        Set
            Me.tipoCatastoField = value
        End Set
    End Property
    
    Public Property sezione() As String
        Get
            Return Me.sezioneField
        End Get
        Set
            Me.sezioneField = value
        End Set
    End Property
    
    Public Property foglio() As String
        Get
            Return Me.foglioField
        End Get
        Set
            Me.foglioField = value
        End Set
    End Property
    
    Public Property particella() As String
        Get
            Return Me.particellaField
        End Get
        Set
            Me.particellaField = value
        End Set
    End Property
    
    Public Property subalterni() As typeDatiCatastaliSubalterni
        Get
            Return Me.subalterniField
        End Get
        Set
            Me.subalterniField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("altriSubalterni")>  _
    Public Property altriSubalterni() As String()
        Get
            Return Me.altriSubalterniField
        End Get
        Set
            Me.altriSubalterniField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiGenerali
    
    Private destinazioneUsoField As Byte
    
    Private classificazioneDPR412Field As Byte
    
    Private oggettoAttestatoField As Byte
    
    Private numeroUnitaImmobiliariField As UInteger
    
    Private motivazioneField As Byte
    
    Private altraMotivazioneField As Boolean
    
    Private descrizioneAltraMotivazioneField As String
    
    Private datiIdentificativiField As typeDatiGeneraliDatiIdentificativi
    
    Private serviziEnergeticiPresentiField As typeDatiGeneraliServiziEnergeticiPresenti
    
    Public Property destinazioneUso() As Byte
        Get
            Return Me.destinazioneUsoField
        End Get
        Set
            Me.destinazioneUsoField = value
        End Set
    End Property
    
    Public Property classificazioneDPR412() As Byte
        Get
            Return Me.classificazioneDPR412Field
        End Get
        Set
            Me.classificazioneDPR412Field = value
        End Set
    End Property
    
    Public Property oggettoAttestato() As Byte
        Get
            Return Me.oggettoAttestatoField
        End Get
        Set
            Me.oggettoAttestatoField = value
        End Set
    End Property
    
    Public Property numeroUnitaImmobiliari() As UInteger
        Get
            Return Me.numeroUnitaImmobiliariField
        End Get
        Set
            Me.numeroUnitaImmobiliariField = value
        End Set
    End Property
    
    Public Property motivazione() As Byte
        Get
            Return Me.motivazioneField
        End Get
        Set
            Me.motivazioneField = value
        End Set
    End Property
    
    Public Property altraMotivazione() As Boolean
        Get
            Return Me.altraMotivazioneField
        End Get
        Set
            Me.altraMotivazioneField = value
        End Set
    End Property
    
    Public Property descrizioneAltraMotivazione() As String
        Get
            Return Me.descrizioneAltraMotivazioneField
        End Get
        Set
            Me.descrizioneAltraMotivazioneField = value
        End Set
    End Property
    
    Public Property datiIdentificativi() As typeDatiGeneraliDatiIdentificativi
        Get
            Return Me.datiIdentificativiField
        End Get
        Set
            Me.datiIdentificativiField = value
        End Set
    End Property
    
    Public Property serviziEnergeticiPresenti() As typeDatiGeneraliServiziEnergeticiPresenti
        Get
            Return Me.serviziEnergeticiPresentiField
        End Get
        Set
            Me.serviziEnergeticiPresentiField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class typeDatiGeneraliDatiIdentificativi
    
    Private fotoEdificioField As typeDatiGeneraliDatiIdentificativiFotoEdificio
    
    Private codiceISTATField As String
    
    Private indirizzoField As String
    
    Private pianoField As String
    
    Private internoField As String
    
    Private latitudineGISField As Decimal
    
    Private longitudineGISField As Decimal
    
    Private zonaClimaticaField As String
    
    Private annoCostruzioneField As UInteger
    
    Private superficieUtileRiscaldataField As Decimal
    
    Private superficieUtileRaffrescataField As Decimal
    
    Private volumeLordoRiscaldatoField As Decimal
    
    Private volumeLordoRaffrescatoField As Decimal
    
    Private catastoField() As typeDatiCatastali
    
    Public Property fotoEdificio() As typeDatiGeneraliDatiIdentificativiFotoEdificio
        Get
            Return Me.fotoEdificioField
        End Get
        Set
            Me.fotoEdificioField = value
        End Set
    End Property
    
    Public Property codiceISTAT() As String
        Get
            Return Me.codiceISTATField
        End Get
        Set
            Me.codiceISTATField = value
        End Set
    End Property
    
    Public Property indirizzo() As String
        Get
            Return Me.indirizzoField
        End Get
        Set
            Me.indirizzoField = value
        End Set
    End Property
    
    Public Property piano() As String
        Get
            Return Me.pianoField
        End Get
        Set
            Me.pianoField = value
        End Set
    End Property
    
    Public Property interno() As String
        Get
            Return Me.internoField
        End Get
        Set
            Me.internoField = value
        End Set
    End Property
    
    Public Property LatitudineGIS() As Decimal
        Get
            Return Me.latitudineGISField
        End Get
        Set
            Me.latitudineGISField = value
        End Set
    End Property
    
    Public Property LongitudineGIS() As Decimal
        Get
            Return Me.longitudineGISField
        End Get
        Set
            Me.longitudineGISField = value
        End Set
    End Property
    
    Public Property zonaClimatica() As String
        Get
            Return Me.zonaClimaticaField
        End Get
        Set
            Me.zonaClimaticaField = value
        End Set
    End Property
    
    Public Property annoCostruzione() As UInteger
        Get
            Return Me.annoCostruzioneField
        End Get
        Set
            Me.annoCostruzioneField = value
        End Set
    End Property
    
    Public Property superficieUtileRiscaldata() As Decimal
        Get
            Return Me.superficieUtileRiscaldataField
        End Get
        Set
            Me.superficieUtileRiscaldataField = value
        End Set
    End Property
    
    Public Property superficieUtileRaffrescata() As Decimal
        Get
            Return Me.superficieUtileRaffrescataField
        End Get
        Set
            Me.superficieUtileRaffrescataField = value
        End Set
    End Property
    
    Public Property volumeLordoRiscaldato() As Decimal
        Get
            Return Me.volumeLordoRiscaldatoField
        End Get
        Set
            Me.volumeLordoRiscaldatoField = value
        End Set
    End Property
    
    Public Property volumeLordoRaffrescato() As Decimal
        Get
            Return Me.volumeLordoRaffrescatoField
        End Get
        Set
            Me.volumeLordoRaffrescatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlArrayItemAttribute("datiCatastali", IsNullable:=false)>  _
    Public Property catasto() As typeDatiCatastali()
        Get
            Return Me.catastoField
        End Get
        Set
            Me.catastoField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class typeDatiGeneraliServiziEnergeticiPresenti
    
    Private climatizzazioneInvernaleField As Boolean = true
    
    Private climatizzazioneEstivaField As Boolean
    
    Private ventilazioneMeccanicaField As Boolean
    
    Private produzioneAcquaCaldaSanitariaField As Boolean
    
    Private illuminazioneField As Boolean
    
    Private trasportoPersoneCoseField As Boolean
    
    Public Property climatizzazioneInvernale() As Boolean
        Get
            Return Me.climatizzazioneInvernaleField
        End Get
        Set
            Me.climatizzazioneInvernaleField = value
        End Set
    End Property
    
    Public Property climatizzazioneEstiva() As Boolean
        Get
            Return Me.climatizzazioneEstivaField
        End Get
        Set
            Me.climatizzazioneEstivaField = value
        End Set
    End Property
    
    Public Property ventilazioneMeccanica() As Boolean
        Get
            Return Me.ventilazioneMeccanicaField
        End Get
        Set
            Me.ventilazioneMeccanicaField = value
        End Set
    End Property
    
    Public Property produzioneAcquaCaldaSanitaria() As Boolean
        Get
            Return Me.produzioneAcquaCaldaSanitariaField
        End Get
        Set
            Me.produzioneAcquaCaldaSanitariaField = value
        End Set
    End Property
    
    Public Property illuminazione() As Boolean
        Get
            Return Me.illuminazioneField
        End Get
        Set
            Me.illuminazioneField = value
        End Set
    End Property
    
    Public Property trasportoPersoneCose() As Boolean
        Get
            Return Me.trasportoPersoneCoseField
        End Get
        Set
            Me.trasportoPersoneCoseField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class typeDatiAttestato
    
    Private codiceISTATRegioneField As String
    
    Private codiceIdentificativoField As String
    
    Private dataScadenzaField As Date
    
    Public Property codiceISTATRegione() As String
        Get
            Return Me.codiceISTATRegioneField
        End Get
        Set
            Me.codiceISTATRegioneField = value
        End Set
    End Property
    
    Public Property codiceIdentificativo() As String
        Get
            Return Me.codiceIdentificativoField
        End Get
        Set
            Me.codiceIdentificativoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dataScadenza() As Date
        Get
            Return Me.dataScadenzaField
        End Get
        Set
            Me.dataScadenzaField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class documentoDatiCalcolo
    
    Private infoField As documentoDatiCalcoloInfo
    
    Private datiGeneraliField As typeDatiGeneraliCalcolo
    
    Private fabbricatoField As documentoDatiCalcoloFabbricato
    
    Private impiantiField() As documentoDatiCalcoloImpianto
    
    Private zoneField As documentoDatiCalcoloZone
    
    Private altriAmbientiConfinantiField As documentoDatiCalcoloAltriAmbientiConfinanti
    
    Private componentiField As documentoDatiCalcoloComponenti
    
    Private risultatiCalcoloField As typeRisultatiCalcolo
    
    Public Property info() As documentoDatiCalcoloInfo
        Get
            Return Me.infoField
        End Get
        Set
            Me.infoField = value
        End Set
    End Property
    
    Public Property datiGenerali() As typeDatiGeneraliCalcolo
        Get
            Return Me.datiGeneraliField
        End Get
        Set
            Me.datiGeneraliField = value
        End Set
    End Property
    
    Public Property fabbricato() As documentoDatiCalcoloFabbricato
        Get
            Return Me.fabbricatoField
        End Get
        Set
            Me.fabbricatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlArrayItemAttribute("impianto", IsNullable:=false)>  _
    Public Property impianti() As documentoDatiCalcoloImpianto()
        Get
            Return Me.impiantiField
        End Get
        Set
            Me.impiantiField = value
        End Set
    End Property
    
    Public Property zone() As documentoDatiCalcoloZone
        Get
            Return Me.zoneField
        End Get
        Set
            Me.zoneField = value
        End Set
    End Property
    
    Public Property altriAmbientiConfinanti() As documentoDatiCalcoloAltriAmbientiConfinanti
        Get
            Return Me.altriAmbientiConfinantiField
        End Get
        Set
            Me.altriAmbientiConfinantiField = value
        End Set
    End Property
    
    Public Property componenti() As documentoDatiCalcoloComponenti
        Get
            Return Me.componentiField
        End Get
        Set
            Me.componentiField = value
        End Set
    End Property
    
    Public Property risultatiCalcolo() As typeRisultatiCalcolo
        Get
            Return Me.risultatiCalcoloField
        End Get
        Set
            Me.risultatiCalcoloField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class documentoDatiCalcoloInfo
    
    Private copyrightField As String = "FORMATO XML APE2015 STANDARD NAEVLARIX - COMPLETO"
    
    Private versioneField As String = "5.00"
    
    Private dataVersioneField As Date = New Date(CType(636177024000000000,Long))
    
    Public Property copyright() As String
        Get
            Return Me.copyrightField
        End Get
        Set
            Me.copyrightField = value
        End Set
    End Property
    
    Public Property versione() As String
        Get
            Return Me.versioneField
        End Get
        Set
            Me.versioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dataVersione() As Date
        Get
            Return Me.dataVersioneField
        End Get
        Set
            Me.dataVersioneField = value
        End Set
    End Property
End Class


End Namespace

Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols


Namespace CENED_2_0
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class campiApe
        
        Private interventiMigliorativiField As interventiMigliorativi
        
        Private ferAltroEdificioField() As impiantoFer
        
        Private destinazionePrevalenteField As Integer
        
        Private destinazionePrevalenteFieldSpecified As Boolean
        
        Private oggettoAttestatoField As Integer
        
        Private oggettoAttestatoFieldSpecified As Boolean
        
        Private trasportoAttivoField As Boolean
        
        Private trasportoAttivoFieldSpecified As Boolean
        
        Private edificioNzebField As Boolean
        
        Private edificioNzebFieldSpecified As Boolean
        
        Private tipoCoperturaField As Integer
        
        Private tipoCoperturaFieldSpecified As Boolean
        
        Private altraCoperturaField As String
        
        Private tipoStrutturaField As Integer
        
        Private tipoStrutturaFieldSpecified As Boolean
        
        Private altraStrutturaField As String
        
        Private tipoTelaioField As Integer
        
        Private tipoTelaioFieldSpecified As Boolean
        
        Private altroTelaioField As String
        
        Private superficieTelaioField As Double
        
        Private superficieTelaioFieldSpecified As Boolean
        
        Private tipoVetroField As Integer
        
        Private tipoVetroFieldSpecified As Boolean
        
        Private altroVetroField As String
        
        Private superficieVetroField As Double
        
        Private superficieVetroFieldSpecified As Boolean
        
        Private tipoOmbreggiaturaField As Integer
        
        Private tipoOmbreggiaturaFieldSpecified As Boolean
        
        Private altraOmbreggiaturaField As String
        
        Private superficieOmbreggiaturaField As Double
        
        Private superficieOmbreggiaturaFieldSpecified As Boolean
        
        Private informazioniGeneraliField As String
        
        Public Property interventiMigliorativi() As interventiMigliorativi
            Get
                Return Me.interventiMigliorativiField
            End Get
            Set
                Me.interventiMigliorativiField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ferAltroEdificio() As impiantoFer()
            Get
                Return Me.ferAltroEdificioField
            End Get
            Set
                Me.ferAltroEdificioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property destinazionePrevalente() As Integer
            Get
                Return Me.destinazionePrevalenteField
            End Get
            Set
                Me.destinazionePrevalenteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property destinazionePrevalenteSpecified() As Boolean
            Get
                Return Me.destinazionePrevalenteFieldSpecified
            End Get
            Set
                Me.destinazionePrevalenteFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property oggettoAttestato() As Integer
            Get
                Return Me.oggettoAttestatoField
            End Get
            Set
                Me.oggettoAttestatoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property oggettoAttestatoSpecified() As Boolean
            Get
                Return Me.oggettoAttestatoFieldSpecified
            End Get
            Set
                Me.oggettoAttestatoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property trasportoAttivo() As Boolean
            Get
                Return Me.trasportoAttivoField
            End Get
            Set
                Me.trasportoAttivoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property trasportoAttivoSpecified() As Boolean
            Get
                Return Me.trasportoAttivoFieldSpecified
            End Get
            Set
                Me.trasportoAttivoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property edificioNzeb() As Boolean
            Get
                Return Me.edificioNzebField
            End Get
            Set
                Me.edificioNzebField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property edificioNzebSpecified() As Boolean
            Get
                Return Me.edificioNzebFieldSpecified
            End Get
            Set
                Me.edificioNzebFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoCopertura() As Integer
            Get
                Return Me.tipoCoperturaField
            End Get
            Set
                Me.tipoCoperturaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoCoperturaSpecified() As Boolean
            Get
                Return Me.tipoCoperturaFieldSpecified
            End Get
            Set
                Me.tipoCoperturaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property altraCopertura() As String
            Get
                Return Me.altraCoperturaField
            End Get
            Set
                Me.altraCoperturaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoStruttura() As Integer
            Get
                Return Me.tipoStrutturaField
            End Get
            Set
                Me.tipoStrutturaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoStrutturaSpecified() As Boolean
            Get
                Return Me.tipoStrutturaFieldSpecified
            End Get
            Set
                Me.tipoStrutturaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property altraStruttura() As String
            Get
                Return Me.altraStrutturaField
            End Get
            Set
                Me.altraStrutturaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoTelaio() As Integer
            Get
                Return Me.tipoTelaioField
            End Get
            Set
                Me.tipoTelaioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoTelaioSpecified() As Boolean
            Get
                Return Me.tipoTelaioFieldSpecified
            End Get
            Set
                Me.tipoTelaioFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property altroTelaio() As String
            Get
                Return Me.altroTelaioField
            End Get
            Set
                Me.altroTelaioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property superficieTelaio() As Double
            Get
                Return Me.superficieTelaioField
            End Get
            Set
                Me.superficieTelaioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property superficieTelaioSpecified() As Boolean
            Get
                Return Me.superficieTelaioFieldSpecified
            End Get
            Set
                Me.superficieTelaioFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoVetro() As Integer
            Get
                Return Me.tipoVetroField
            End Get
            Set
                Me.tipoVetroField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoVetroSpecified() As Boolean
            Get
                Return Me.tipoVetroFieldSpecified
            End Get
            Set
                Me.tipoVetroFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property altroVetro() As String
            Get
                Return Me.altroVetroField
            End Get
            Set
                Me.altroVetroField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property superficieVetro() As Double
            Get
                Return Me.superficieVetroField
            End Get
            Set
                Me.superficieVetroField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property superficieVetroSpecified() As Boolean
            Get
                Return Me.superficieVetroFieldSpecified
            End Get
            Set
                Me.superficieVetroFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoOmbreggiatura() As Integer
            Get
                Return Me.tipoOmbreggiaturaField
            End Get
            Set
                Me.tipoOmbreggiaturaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoOmbreggiaturaSpecified() As Boolean
            Get
                Return Me.tipoOmbreggiaturaFieldSpecified
            End Get
            Set
                Me.tipoOmbreggiaturaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property altraOmbreggiatura() As String
            Get
                Return Me.altraOmbreggiaturaField
            End Get
            Set
                Me.altraOmbreggiaturaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property superficieOmbreggiatura() As Double
            Get
                Return Me.superficieOmbreggiaturaField
            End Get
            Set
                Me.superficieOmbreggiaturaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property superficieOmbreggiaturaSpecified() As Boolean
            Get
                Return Me.superficieOmbreggiaturaFieldSpecified
            End Get
            Set
                Me.superficieOmbreggiaturaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property informazioniGenerali() As String
            Get
                Return Me.informazioniGeneraliField
            End Get
            Set
                Me.informazioniGeneraliField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class interventiMigliorativi
        
        Private interventoMigliorativoField() As interventoMigliorativo
        
        Private tempoRitornoInvestimentoField As Double
        
        Private tempoRitornoInvestimentoFieldSpecified As Boolean
        
        Private epGlNrenField As Double
        
        Private epGlNrenFieldSpecified As Boolean
        
        Private classeInterventoField As Integer
        
        Private classeInterventoFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("interventoMigliorativo")>  _
        Public Property interventoMigliorativo() As interventoMigliorativo()
            Get
                Return Me.interventoMigliorativoField
            End Get
            Set
                Me.interventoMigliorativoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tempoRitornoInvestimento() As Double
            Get
                Return Me.tempoRitornoInvestimentoField
            End Get
            Set
                Me.tempoRitornoInvestimentoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tempoRitornoInvestimentoSpecified() As Boolean
            Get
                Return Me.tempoRitornoInvestimentoFieldSpecified
            End Get
            Set
                Me.tempoRitornoInvestimentoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epGlNren() As Double
            Get
                Return Me.epGlNrenField
            End Get
            Set
                Me.epGlNrenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epGlNrenSpecified() As Boolean
            Get
                Return Me.epGlNrenFieldSpecified
            End Get
            Set
                Me.epGlNrenFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property classeIntervento() As Integer
            Get
                Return Me.classeInterventoField
            End Get
            Set
                Me.classeInterventoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property classeInterventoSpecified() As Boolean
            Get
                Return Me.classeInterventoFieldSpecified
            End Get
            Set
                Me.classeInterventoFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class interventoMigliorativo
        
        Private idNumeroInterventoField As Integer
        
        Private idTipoInterventoField As Integer
        
        Private descrizioneInterventoField As String
        
        Private ristrutturazioneImportanteField As Boolean
        
        Private tempoRitornoInvestimentoField As Double
        
        Private epGlNrenField As Double
        
        Private classeInterventoField As Integer
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property idNumeroIntervento() As Integer
            Get
                Return Me.idNumeroInterventoField
            End Get
            Set
                Me.idNumeroInterventoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property idTipoIntervento() As Integer
            Get
                Return Me.idTipoInterventoField
            End Get
            Set
                Me.idTipoInterventoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property descrizioneIntervento() As String
            Get
                Return Me.descrizioneInterventoField
            End Get
            Set
                Me.descrizioneInterventoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ristrutturazioneImportante() As Boolean
            Get
                Return Me.ristrutturazioneImportanteField
            End Get
            Set
                Me.ristrutturazioneImportanteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tempoRitornoInvestimento() As Double
            Get
                Return Me.tempoRitornoInvestimentoField
            End Get
            Set
                Me.tempoRitornoInvestimentoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epGlNren() As Double
            Get
                Return Me.epGlNrenField
            End Get
            Set
                Me.epGlNrenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property classeIntervento() As Integer
            Get
                Return Me.classeInterventoField
            End Get
            Set
                Me.classeInterventoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class impiantoFer
        
        Private idField As Integer
        
        Private nomeField As String
        
        Private tipoImpiantoField As Integer
        
        Private tipoVettoreEnergeticoField As Integer
        
        Private potenzaField As Double
        
        Private potenzaFieldSpecified As Boolean
        
        Private superficieField As Double
        
        Private superficieFieldSpecified As Boolean
        
        Private provinciaCatastaleField As String
        
        Private comuneCatastaleField As String
        
        Private sezioneUrbanaField As String
        
        Private foglioField As String
        
        Private particellaField As String
        
        Private subalternoNumeroField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoImpianto() As Integer
            Get
                Return Me.tipoImpiantoField
            End Get
            Set
                Me.tipoImpiantoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoVettoreEnergetico() As Integer
            Get
                Return Me.tipoVettoreEnergeticoField
            End Get
            Set
                Me.tipoVettoreEnergeticoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property potenza() As Double
            Get
                Return Me.potenzaField
            End Get
            Set
                Me.potenzaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property potenzaSpecified() As Boolean
            Get
                Return Me.potenzaFieldSpecified
            End Get
            Set
                Me.potenzaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property superficie() As Double
            Get
                Return Me.superficieField
            End Get
            Set
                Me.superficieField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property superficieSpecified() As Boolean
            Get
                Return Me.superficieFieldSpecified
            End Get
            Set
                Me.superficieFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property provinciaCatastale() As String
            Get
                Return Me.provinciaCatastaleField
            End Get
            Set
                Me.provinciaCatastaleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property comuneCatastale() As String
            Get
                Return Me.comuneCatastaleField
            End Get
            Set
                Me.comuneCatastaleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sezioneUrbana() As String
            Get
                Return Me.sezioneUrbanaField
            End Get
            Set
                Me.sezioneUrbanaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property foglio() As String
            Get
                Return Me.foglioField
            End Get
            Set
                Me.foglioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property particella() As String
            Get
                Return Me.particellaField
            End Get
            Set
                Me.particellaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property subalternoNumero() As String
            Get
                Return Me.subalternoNumeroField
            End Get
            Set
                Me.subalternoNumeroField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cened.it/cenedplus2/calcolo"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo", IsNullable:=false)>  _
    Public Class calcolo
        
        Private datiInputField As datiInput
        
        Private valoriIntermediField As valoriIntermedi
        
        Private datiOutputField As datiOutput
        
        Private messaggiField() As messaggio
        
        Private hashImportField As String
        
        Private hashField As String
        
        Private licenzaField As licenzaType
        
        Public Property datiInput() As datiInput
            Get
                Return Me.datiInputField
            End Get
            Set
                Me.datiInputField = value
            End Set
        End Property
        
        Public Property valoriIntermedi() As valoriIntermedi
            Get
                Return Me.valoriIntermediField
            End Get
            Set
                Me.valoriIntermediField = value
            End Set
        End Property
        
        Public Property datiOutput() As datiOutput
            Get
                Return Me.datiOutputField
            End Get
            Set
                Me.datiOutputField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayAttribute([Namespace]:="http://www.cened.it/cenedplus2/struttureDati"),  _
         System.Xml.Serialization.XmlArrayItemAttribute("messaggio", IsNullable:=false)>  _
        Public Property messaggi() As messaggio()
            Get
                Return Me.messaggiField
            End Get
            Set
                Me.messaggiField = value
            End Set
        End Property
        
        Public Property hashImport() As String
            Get
                Return Me.hashImportField
            End Get
            Set
                Me.hashImportField = value
            End Set
        End Property
        
        Public Property hash() As String
            Get
                Return Me.hashField
            End Get
            Set
                Me.hashField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.cened.it/cenedplus2/licenza")>  _
        Public Property licenza() As licenzaType
            Get
                Return Me.licenzaField
            End Get
            Set
                Me.licenzaField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo", IsNullable:=false)>  _
    Public Class valoriIntermedi
        
        Private zonaAltraClimatizzazioneField() As risultatiZonaAltraClimatizzazioneType
        
        Private serraSolareField() As risultatiSerraSolareType
        
        Private zonaNonClimatizzataField() As risultatiZonaNonClimatizzataType
        
        Private risultatiField As risultatiGlobaliType
        
        Private risultatiImpiantoField As risultatiImpiantoType
        
        Private licenzaImportField As licenzaType
        
        <System.Xml.Serialization.XmlElementAttribute("zonaAltraClimatizzazione")>  _
        Public Property zonaAltraClimatizzazione() As risultatiZonaAltraClimatizzazioneType()
            Get
                Return Me.zonaAltraClimatizzazioneField
            End Get
            Set
                Me.zonaAltraClimatizzazioneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("serraSolare")>  _
        Public Property serraSolare() As risultatiSerraSolareType()
            Get
                Return Me.serraSolareField
            End Get
            Set
                Me.serraSolareField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("zonaNonClimatizzata")>  _
        Public Property zonaNonClimatizzata() As risultatiZonaNonClimatizzataType()
            Get
                Return Me.zonaNonClimatizzataField
            End Get
            Set
                Me.zonaNonClimatizzataField = value
            End Set
        End Property
        
        Public Property risultati() As risultatiGlobaliType
            Get
                Return Me.risultatiField
            End Get
            Set
                Me.risultatiField = value
            End Set
        End Property
        
        Public Property risultatiImpianto() As risultatiImpiantoType
            Get
                Return Me.risultatiImpiantoField
            End Get
            Set
                Me.risultatiImpiantoField = value
            End Set
        End Property
        
        Public Property licenzaImport() As licenzaType
            Get
                Return Me.licenzaImportField
            End Get
            Set
                Me.licenzaImportField = value
            End Set
        End Property
    End Class
    
End Namespace

Imports System.Xml.Serialization

Namespace APEV5

    Partial Public Class documentoApe2015
        Public Property datiAttestato As typeDatiAttestato
        Public Property datiGenerali As typeDatiGenerali
        Public Property prestazioneGlobale As typePrestazioneGlobale
        Public Property prestazioneImpianti As typePrestazioneImpianti
        Public Property raccomandazioni As typeRaccomandazioni
        Public Property datiFabbricato As typeDatiFabbricato
        Public Property datiImpianti As typeDatiImpianti
        Public Property soggettoCertificatore As typeSoggettoCertificatore
        Public Property datiExtra As typeDatiExtra
        <XmlElement(DataType:="date")>
        Public Property dataEmissione As Date
    End Class

    Partial Public Class documentoDatiCalcoloAltriAmbientiConfinanti
        <XmlArrayItem("ambienteClimatizzato", IsNullable:=False)>
        Public Property ambientiClimatizzati As typeAmbienteClimatizzato()
        <XmlArrayItem("ambienteNonClimatizzato", IsNullable:=False)>
        Public Property ambientiNonClimatizzati As typeAmbientiNonClimatizzati()
    End Class

    Partial Public Class documentoDatiCalcoloComponenti
        <XmlArrayItem("stratigrafia", IsNullable:=False)>
        Public Property listaStratigrafie As documentoDatiCalcoloComponentiStratigrafia()
        <XmlArrayItem("vetrata", IsNullable:=False)>
        Public Property listaVetrate As typeComponentiVetrata()
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleApportiInterni
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleIlluminazione
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno
        <XmlElement("superficieOpaca")>
        Public Property superficieOpaca As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca()
        <XmlElement("PonteTermico")>
        Public Property PonteTermico As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoPonteTermico()
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleVentilazione
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneC
        <XmlElement("idZonaC")>
        Public Property idZonaC As String()
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneH
        <XmlElement("idZonaH")>
        Public Property idZonaH As String()
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneL
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneV
        Public Property idZonaV As String
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneW
        Public Property idZonaW As String
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoAusiliariElettrici
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoCircuito
        <XmlElement("circuitoIdraulico", GetType(typeCircuitoIdraulico)),
         XmlElement("circuitoACS", GetType(typeCircuitoACS)),
         XmlElement("circuitoAeraulico", GetType(typeCircuitoAeraulico))>
        Public Property Item As Object
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoServizioAcs
        <XmlArrayItem("idZona", IsNullable:=False)>
        Public Property listaZone As String()
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoServizioRaffrescamento
        <XmlArrayItem("idZona", IsNullable:=False)>
        Public Property listaZone As String()
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoServizioRiscaldamento
        <XmlArrayItem("idZona", IsNullable:=False)>
        Public Property listaZone As String()
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoServizioVentilazione
        <XmlArrayItem("idZona", IsNullable:=False)>
        Public Property listaZone As String()
    End Class

    Partial Public Class typeAccumuloRisultati
    End Class

    Partial Public Class typeAmbienteClimatizzatoTemperature
        Public Property invernale As Decimal
        Public Property estiva As Decimal
    End Class

    Partial Public Class typeAmbientiNonClimatizzatiMese
    End Class

    Partial Public Class typeAmbientiNonClimatizzatiValoreAnnuale
    End Class

    Partial Public Class typeBollitoreElettrico
        Public Property potenzaElettrica As Decimal
    End Class

    Partial Public Class typeCaldaiaElettrica
        Public Property fattoreDiPerdita As Decimal
    End Class

    Partial Public Class typeCircuitoACSRisultati
    End Class

    Partial Public Class typeCircuitoAeraulicoRisultati
    End Class

    Partial Public Class typeCircuitoIdraulicoRisultati
    End Class

    Partial Public Class typeComponentiVetrataTelaio
        Public Property descrizione As String
        Public Property tipoTelaio As Byte
        Public Property trasmittanza As Decimal
    End Class

    Partial Public Class typeDatiCatastaliSubalterni
        <XmlElement("subDA")>
        Public Property subDA As String()
        <XmlElement("subA")>
        Public Property subA As String()
    End Class

    Partial Public Class typeDatiGeneraliDatiIdentificativiFotoEdificio
        <XmlElement(DataType:="base64Binary")>
        Public Property immagine As Byte()
        Public Property formatoImmagine As String
    End Class

    Partial Public Class typeGeneratoreRisultati
    End Class

    Partial Public Class typePrestazioneGlobalePrestazioneEnergeticaFabbricato
    End Class

    Partial Public Class typePrestazioneGlobalePrestazioneEnergeticaGlobale
        Public Property classificazione As typeClasseEnergetica
    End Class

    Partial Public Class typePrestazioneGlobaleRiferimenti
    End Class

    Partial Public Class typeResistenzaElettrica
        Public Property potenzaElettrica As Decimal
    End Class

    Partial Public Class typeRisultatiAccumulo
    End Class

    Partial Public Class typeRisultatiCalcoloEdificioRealeFabbisogni
    End Class

    Partial Public Class typeRisultatiCalcoloPeriodo
    End Class

    Partial Public Class typeRisultatiCombustibili
    End Class

    Partial Public Class typeRisultatiDistribuzione
    End Class

    Partial Public Class typeRisultatiEmissione
    End Class

    Partial Public Class typeRisultatiEnergiaPrimaria
    End Class

    Partial Public Class typeRisultatiFabbisogniAcs
    End Class

    Partial Public Class typeRisultatiFabbisogniRaffrescamento
    End Class

    Partial Public Class typeRisultatiFabbisogniRiscaldamento
    End Class

    Partial Public Class typeRisultatiGenerazione
    End Class

    Partial Public Class typeRisultatiIlluminazione
    End Class

    Partial Public Class typeRisultatiImpiantoVentilazione
    End Class

    Partial Public Class typeRisultatiTrasporto
    End Class

    Partial Public Class typeScaldaAcquaGas
        Public Property potenzaAusiliari As Decimal
    End Class

    Partial Public Class typeSolareTermicoRisultati
        Public Property valoriAnnuali As typeSolareTermicoRisultatiValoriAnnuali
    End Class

    Partial Public Class typeTeleriscaldamento
        Public Property fattoreDiPerdita As Decimal
    End Class

    Partial Public Class typeUTARisultati
    End Class

    Partial Public Class typeZonaCoolingEmissione
        Public Property tipoEmettitore As Byte
        Public Property potenzaTermica As Decimal
        Public Property potenzaElettrica As Decimal
    End Class

    Partial Public Class typeZonaCoolingRegolazione
        Public Property tipoRegolazione As Byte
        Public Property caratteristiche As Byte
    End Class

    Partial Public Class typeZonaCoolingRisultati
    End Class

    Partial Public Class typeZonaHeatingEmissione
        Public Property tipoEmettitore As Byte
        Public Property potenzaTermica As Decimal
        Public Property potenzaElettrica As Decimal
    End Class

    Partial Public Class typeZonaHeatingRegolazione
        Public Property tipoRegolazione As Byte
        Public Property caratteristiche As Byte
    End Class

    Partial Public Class typeZonaHeatingRisultati
    End Class

    Partial Public Class documentoDatiCalcoloComponentiStratigrafia
        Public Property identificativo As typeIdentificativo
        <XmlArrayItem("strato", IsNullable:=False)>
        Public Property listaStrati As documentoDatiCalcoloComponentiStratigrafiaStrato()
    End Class

    Partial Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoPonteTermico
        Public Property descrizione As String
        Public Property categoria As Byte
        Public Property trasmittanzaLineare As Decimal
        Public Property lunghezza As Decimal
    End Class

    Partial Public Class documentoDatiCalcoloComponentiStratigrafiaStrato
        Public Property descrizione As String
        Public Property tipoStrato As Byte
        Public Property spessore As Decimal
        Public Property conduttivitaTermica As Decimal
        Public Property densita As Decimal
        Public Property caloreSpecifico As Decimal
        Public Property resistenzaTermica As Decimal
    End Class
End Namespace


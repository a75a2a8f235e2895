Imports System.Xml.Serialization

Namespace APEV5
    ' Members of the APE V5 schema classes that the extended certificate writer (021's EstesoV5) fills:
    ' monthly ("mese") and yearly results of circuits, generators, solar thermal, air handling units,
    ' electric auxiliaries and storage, and the services' needs.

    Partial Public Class typeCircuitoIdraulicoRisultati
        <XmlArrayItem("mese", IsNullable:=False)>
        Public Property valoriMensili As typeRisultatiSottosistema()
        Public Property valoriAnnuali As typeRisultatiSottosistema
    End Class

    Partial Public Class typeCircuitoAeraulicoRisultati
        <XmlArrayItem("mese", IsNullable:=False)>
        Public Property valoriMensili As typeRisultatiSottosistema()
        Public Property valoriAnnuali As typeRisultatiSottosistema
    End Class

    Partial Public Class typeCircuitoACSRisultati
        <XmlArrayItem("mese", IsNullable:=False)>
        Public Property valoriMensili As typeRisultatiSottosistema()
        Public Property valoriAnnuali As typeRisultatiSottosistema
    End Class

    Partial Public Class typeGeneratoreRisultati
        <XmlArrayItem("mese", IsNullable:=False)>
        Public Property valoriMensili As typeRisultatiSottosistema()
        Public Property valoriAnnuali As typeRisultatiSottosistema
    End Class

    Partial Public Class typeSolareTermicoRisultati
        <XmlArrayItem("mese", IsNullable:=False)>
        Public Property valoriMensili As typeSolareTermicoRisultatiMese()
    End Class

    Partial Public Class typeUTARisultati
        <XmlArrayItem("mese", IsNullable:=False)>
        Public Property valoriMensili As typeUTARisultatiMese()
        Public Property valoriAnnuali As typeUTARisultatiValoriAnnuali
    End Class

    Public Class typeUTARisultatiMese
        Public Property energiaElettrica As Decimal
        Public Property fabbisogno As Decimal
    End Class

    Public Class typeUTARisultatiValoriAnnuali
        Public Property energiaElettrica As Decimal
        Public Property fabbisogno As Decimal
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoAusiliariElettrici
        <XmlArrayItem("mese", IsNullable:=False)>
        Public Property valoriMensili As documentoDatiCalcoloImpiantoAusiliariElettriciMese()
        Public Property valoriAnnuali As documentoDatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
    End Class

    Public Class documentoDatiCalcoloImpiantoAusiliariElettriciMese
        Public Property emissione As Decimal
        Public Property distribuzione As Decimal
        Public Property generazione As Decimal
        Public Property uta As Decimal
    End Class

    Public Class documentoDatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
        Public Property emissione As Decimal
        Public Property distribuzione As Decimal
        Public Property generazione As Decimal
        Public Property uta As Decimal
    End Class

    Partial Public Class typeAccumuloRisultati
        Public Property perditeAccumulo As typeValoriMensiliAnnuale
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoServizioRiscaldamento
        Public Property fabbisogno As typeValoriMensiliAnnuale
        Public Property impiantoSimulato As String
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoServizioRaffrescamento
        Public Property fabbisogno As typeValoriMensiliAnnuale
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoServizioAcs
        Public Property fabbisogno As typeValoriMensiliAnnuale
        Public Property impiantoSimulato As String
    End Class

    Partial Public Class documentoDatiCalcoloImpiantoServizioVentilazione
        Public Property fabbisogno As typeValoriMensiliAnnuale
        Public Property tipoFlusso As Byte
    End Class
End Namespace

Namespace APEV5
    ''' <summary>Category code of a thermal bridge: the codes the extended-certificate import reads back (0 roofs ... 8 other).</summary>
    Public Enum PONTE_TERMICO_CATEGORIA
        COPERTURE = 0
        BALCONI = 1
        ANGOLI = 2
        BASAMENTO = 3
        DIVISORI = 4
        INTERRATI = 5
        PILASTRI = 6
        SERRAMENTI = 7
        ALTRI = 8
    End Enum

    ''' <summary>Kind code of an opaque surface (0 wall, 1 floor, 2 roof, 3 slab, as the writer notes).</summary>
    Public Enum SUPERFICIE_OPACA_TIPO
        PARETE = 0
        PAVIMENTO = 1
        COPERTURA = 2
        SOLAIO = 3
    End Enum
End Namespace

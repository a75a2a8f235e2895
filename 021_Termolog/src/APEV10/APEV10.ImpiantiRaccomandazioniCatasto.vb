Imports System.Xml.Serialization

Namespace APEV10
' The pieces of the national APE schema (v10) that the certificate's plant table, recommendations and cadastre
' data fill (Attestato.Raccomandazioni.vb, Attestato.vb): written plain, with the members those fillers set, typed like the
' same xsd types of the v12 schema (APEV12).

''' <summary>One plant of the certificate's plant table.</summary>
<System.SerializableAttribute()>
Public Class typeImpianto
    Public tipoImpianto As Byte
    Public descrizioneImpianto As String
    Public annoInstallazione As UInteger
    Public codiceCatastoRegionaleImpiantiTermici As String
    <XmlArrayAttribute(), XmlArrayItemAttribute("vettore", IsNullable:=False)>
    Public vettoriEnergeticiUtilizzati As Byte()
    Public potenzaNominale As Decimal
End Class

''' <summary>The recommended interventions and the class the building reaches with all of them.</summary>
<System.SerializableAttribute()>
Public Class typeRaccomandazioni
    <XmlElementAttribute("interventoRaccomandato")>
    Public interventoRaccomandato As typeInterventoRaccomandato()
    Public classificazione As typeClasseEnergetica
End Class

''' <summary>One recommended intervention.</summary>
<System.SerializableAttribute()>
Public Class typeInterventoRaccomandato
    Public codice As Byte
    Public tipoInterventoRaccomandato As String
    Public ristrutturazioneImportante As Boolean
    Public tempoRitornoInvestimento As Decimal
    Public classificazioneRaggiungibile As typeClasseEnergetica
End Class

''' <summary>An energy class with its non-renewable global primary energy index.</summary>
<System.SerializableAttribute()>
Public Class typeClasseEnergetica
    Public classeEnergetica As APE2015.typeClasseEnergeticaClasseEnergetica
    Public epglnren As Decimal
End Class

''' <summary>Cadastre data: the sub-unit ranges and the other single sub-units.</summary>
<System.SerializableAttribute()>
Public Class typeDatiCatastali
    Public subalterni As typeDatiCatastaliSubalterni
    <XmlElementAttribute("altriSubalterni")>
    Public altriSubalterni As String()
End Class

''' <summary>Sub-unit ranges: range i runs from subDA(i) to subA(i).</summary>
<System.SerializableAttribute()>
Public Class typeDatiCatastaliSubalterni
    Public subDA As String()
    Public subA As String()
End Class
End Namespace

Namespace APE2015
''' <summary>Energy class on the A4-A1-B-C-D-E-F-G scale, written by name as the element's text.</summary>
<System.SerializableAttribute(), XmlTypeAttribute(AnonymousType:=True)>
Public Enum typeClasseEnergeticaClasseEnergetica
    A4
    A3
    A2
    A1
    B
    C
    D
    E
    F
    G
End Enum
End Namespace

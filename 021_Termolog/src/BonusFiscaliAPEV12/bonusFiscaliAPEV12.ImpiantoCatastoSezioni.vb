Imports System.Xml.Serialization

Namespace BonusFiscaliAPEV12
' The sections of the apeDetrazioni document (bonusFiscaliAPEV12.vb) that the file names but does not hold,
' written plain: the plant row and the cadastre data with the members their fillers set (Attestato.EsportaXML.vb,
' Attestato.vb), typed like the same xsd types of the v12 schema (APEV12); the sections no caller fills yet, bare.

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

<System.SerializableAttribute()>
Public Class typeDatiAttestato
End Class

<System.SerializableAttribute()>
Public Class typeDatiGenerali
End Class

<System.SerializableAttribute()>
Public Class typePrestazioneGlobale
End Class

<System.SerializableAttribute()>
Public Class typePrestazioneImpianti
End Class

<System.SerializableAttribute()>
Public Class typeDatiEnergetici
End Class

<System.SerializableAttribute()>
Public Class typeDatiFabbricato
End Class

<System.SerializableAttribute()>
Public Class typeDatiImpianti
End Class

<System.SerializableAttribute()>
Public Class typeSoggettoCertificatore
End Class

<System.SerializableAttribute()>
Public Class typeSoftwareUtilizzato
End Class

<System.SerializableAttribute()>
Public Class typeDatiExtra
End Class
End Namespace

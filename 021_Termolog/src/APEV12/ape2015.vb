Imports System.Xml.Serialization

Namespace APEV12
' The root of the national APE document (schema v12), which APE_0_16.vb does not hold: written plain, as the
' other generated classes of the schema are (no XML namespace), with the sections in the order the Veneto
' variant of the same document (APE2015_Veneto.ape2015) keeps, for the sections whose types APEV12 has.
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class ape2015
    Public Property datiAttestato As typeDatiAttestato
    Public Property datiGenerali As typeDatiGenerali
    Public Property prestazioneGlobale As typePrestazioneGlobale
    Public Property prestazioneImpianti As typePrestazioneImpianti
    Public Property raccomandazioni As typeRaccomandazioni
    Public Property datiEnergetici As typeDatiEnergetici
    Public Property datiFabbricato As typeDatiFabbricato
    Public Property datiImpianti As typeDatiImpianti
    Public Property informazioniMiglioramento As String
    Public Property soggettoCertificatore As typeSoggettoCertificatore
    Public Property sopralluogoObbligatorio As Boolean = True
    Public Property softwareUtilizzato As typeSoftwareUtilizzato
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property dataEmissione As Date
End Class
End Namespace

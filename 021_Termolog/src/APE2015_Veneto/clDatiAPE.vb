' Defines XML-serializable data classes, generated by the xsd tool, for the general and
' certificate sections of an APE document. typeDatiGenerali holds coded values and counts and
' nests one identification block and one block of energy services. The identification block nests
' a photo and an array of cadastral records whose type, typeDatiCatastali, comes from APEV12.
' XmlSerializer reads and writes these classes; each public property becomes an element of the
' same name unless an attribute renames it. Classes marked AnonymousType are written as inline XML
' types, not as named schema types.
Namespace APE2015_Veneto
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True)>
Public Class typeDatiCatastaliSubalterni
    ''' <summary>
    ''' subDA and subA are written as repeated elements directly inside the parent, with no wrapper
    ''' element, so an array of three strings gives three sibling elements; nothing here ties the
    ''' two array lengths together.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("subDA")>
    Public Property subDA() As String()
    <System.Xml.Serialization.XmlElementAttribute("subA")>
    Public Property subA() As String()
End Class
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code")>
Public Class typeDatiGenerali
    ''' <summary>
    ''' These Byte properties hold coded values, serialized as XML unsignedByte numbers in the range
    ''' 0 to 255.
    ''' </summary>
    Public Property destinazioneUso As Byte
    Public Property classificazioneDPR412 As Byte
    Public Property oggettoAttestato As Byte
    ''' <summary>
    ''' UInt32 cannot hold a negative count.
    ''' </summary>
    Public Property numeroUnitaImmobiliari As UInt32
    Public Property motivazione As Byte
    Public Property altraMotivazione As Boolean
    ''' <summary>
    ''' A string left as Nothing is omitted from the XML rather than written as an empty element.
    ''' </summary>
    Public Property descrizioneAltraMotivazione As String
    Public Property datiIdentificativi As typeDatiGeneraliDatiIdentificativi
    Public Property serviziEnergeticiPresenti As typeDatiGeneraliServiziEnergeticiPresenti
End Class
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True)>
Public Class typeDatiGeneraliDatiIdentificativi
    Public Property fotoEdificio As typeDatiGeneraliDatiIdentificativiFotoEdificio
    Public Property codiceISTAT As String
    Public Property indirizzo As String
    Public Property piano As String
    Public Property interno As String
    Public Property LatitudineGIS As Decimal
    Public Property LongitudineGIS As Decimal
    Public Property zonaClimatica As String
    Public Property annoCostruzione As UInt32
    Public Property superficieUtileRiscaldata As Decimal
    Public Property superficieUtileRaffrescata As Decimal
    Public Property volumeLordoRiscaldato As Decimal
    Public Property volumeLordoRaffrescato As Decimal
    ''' <summary>
    ''' catasto becomes a wrapper element holding one datiCatastali child per array item; IsNullable
    ''' False means items are never written with xsi:nil.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("datiCatastali", IsNullable:=False)>
    Public Property catasto As APEV12.typeDatiCatastali()
End Class
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True)>
Public Class typeDatiGeneraliDatiIdentificativiFotoEdificio
    ''' <summary>
    ''' The image bytes are written as base64 text inside the element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>
    Public Property immagine As Byte()
    ''' <summary>
    ''' "JPG" is set when the object is built, and deserialization replaces it when the element is
    ''' present; with no DefaultValue attribute it is always written out.
    ''' </summary>
    Public Property formatoImmagine As String = "JPG"
End Class
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True)>
Public Class typeDatiGeneraliServiziEnergeticiPresenti
    ''' <summary>
    ''' A new instance starts with winter heating marked present and every other service absent.
    ''' </summary>
    Public Property climatizzazioneInvernale As Boolean = True
    Public Property climatizzazioneEstiva As Boolean
    Public Property ventilazioneMeccanica As Boolean
    Public Property produzioneAcquaCaldaSanitaria As Boolean
    Public Property illuminazione As Boolean
    Public Property trasportoPersoneCose As Boolean
End Class

''' <summary>
''' Dati attestato con data scadenza
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code")>
Public Class typeDatiAttestato
    Public Property codiceIdentificativo As String

    ''' <summary>
    ''' DataType "date" writes only the date part, as yyyy-MM-dd, so any time of day in the DateTime
    ''' is dropped.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(DataType:="date")>
    Public Property dataScadenza As DateTime
End Class
End Namespace

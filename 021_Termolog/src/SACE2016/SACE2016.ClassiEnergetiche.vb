Imports System.Xml.Serialization

Namespace SACE2016
''' <summary>
''' Energy class of the SaCe certificate on the A4-A1-B-C-D-E-F-G scale (the xsd's anonymous enum of
''' typeClasseEnergetica's classeEnergetica, written by name as the element's text). Written from its
''' callers in xmlzipSACE2016GUI; the scale is the one of the other certificate schemas.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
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

''' <summary>
''' Energy class of the calculation results (typeRisultatiIndiciPrestazione.classe), same scale.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe")> _
Public Enum typeRisultatiClasseEnergetica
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

Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace APEV5
''' <summary>Valori possibili per la classificazione energetica su scala A4-A1-B-C-D-E-F-G.</summary>
<GeneratedCodeAttribute("xsd", "4.6.1055.0")>
<SerializableAttribute()>
<XmlTypeAttribute(AnonymousType:=True)>
Public Enum typeClasseEnergeticaClasseEnergetica
    ''' <summary>
    ''' XmlSerializer reads and writes these member names as text, so renaming a member breaks
    ''' existing XML.
    ''' </summary>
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

''' <summary>Valori possibili per la classificazione energetica su scala A4-A1-B-C-D-E-F-G.</summary>
<GeneratedCodeAttribute("xsd", "4.6.1055.0")>
<SerializableAttribute()>
Public Enum typeRisultatiClasseEnergetica
    ''' <summary>
    ''' Order runs A4 to G, so a new field defaults to A4 (0).
    ''' </summary>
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

' Adds the month number to the common result data and serves as the shared base of every monthly
' result record type. The XmlInclude list registers each derived monthly type with XmlSerializer.
' A property or array declared as this base can therefore hold any of those types and round-trip
' through XML, with the concrete type recorded in xsi:type. A derived type missing from the list
' makes serialization through the base fail.
Imports System.Xml.Serialization

Namespace CENED_2_0_Report
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml"), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGlobaliMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaVentMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaRafMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaRiscMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaAcsMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTerminaleMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiReteTerziariaMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTuboSecondarioMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTipoTerminaleMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTuboPrimarioMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSubalternoMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiRaggruppamentoMensiliType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiAccumuloMensiliType))> _
Public Class risultatiComuniMensiliType
    Inherits risultatiComuniType

    ''' <summary>
    ''' Unlike the other monthly values, mese has no Specified flag, so it is always written, as 0
    ''' if never assigned.
    ''' </summary>
    Private meseField As Integer

    '''<comentario>
    ''' mese a cui fanno riferimento i dati di consumo di energia. I valori sono compresi tra 1 e 12
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set(ByVal value As Integer)
            ' The setter stores any Integer. The 1 to 12 range stated above is not checked, so 0
            ' or 13 is kept and written unchanged.
            Me.meseField = value
        End Set
    End Property
End Class

End Namespace

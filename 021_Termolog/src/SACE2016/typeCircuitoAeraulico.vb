' Serializable data classes for typeCircuitoAeraulico, built the same way as the other circuit
' classes. It holds scalar members, an array of typeCircuitoAeraulicoCanale entries, an array of
' temperaturaAria values and a typeCircuitoAeraulicoRisultati block of typeRisultatiSottosistema
' objects. Each property is a pass-through to its field, so XmlSerializer fills the fields
' directly from elements named after the properties and writes them back in the same shape. The
' nested classes are anonymous XML types, so only property and item names appear in the document.
' No member here has a Specified flag, so every value-type member is written even when it is 0.
Namespace SACE2016
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)> _
Partial Public Class typeCircuitoAeraulico

    Private descrizioneField As String

    ''' <summary>
    ''' Unlike the ACS and Idraulico circuits there is no fonteRendimento member here, so a
    ''' fonteRendimento element in the document is skipped as unknown on reading rather than raising
    ''' an error.
    ''' </summary>
    Private rendimentoField As Decimal

    ''' <summary>
    ''' Serialized as listaCanali with one canale child per entry. Nothing omits the wrapper, and an
    ''' empty array writes an empty one that reads back as a zero-length array.
    ''' </summary>
    Private listaCanaliField() As typeCircuitoAeraulicoCanale

    ''' <summary>
    ''' A circuit-level series of valore items with no fixed length. A caller indexing into it must
    ''' check the length first, since a short document yields a short array.
    ''' </summary>
    Private temperaturaAriaField() As Decimal

    Private risultatiField As typeCircuitoAeraulicoRisultati

    ''' <remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set(value As String)
            Me.descrizioneField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property rendimento() As Decimal
        Get
            Return Me.rendimentoField
        End Get
        Set(value As Decimal)
            Me.rendimentoField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("canale", IsNullable:=False)> _
    Public Property listaCanali() As typeCircuitoAeraulicoCanale()
        Get
            Return Me.listaCanaliField
        End Get
        Set(value As typeCircuitoAeraulicoCanale())
            Me.listaCanaliField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property temperaturaAria() As Decimal()
        Get
            Return Me.temperaturaAriaField
        End Get
        Set(value As Decimal())
            Me.temperaturaAriaField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property risultati() As typeCircuitoAeraulicoRisultati
        Get
            Return Me.risultatiField
        End Get
        Set(value As typeCircuitoAeraulicoRisultati)
            Me.risultatiField = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Partial Public Class typeCircuitoAeraulicoCanale

    ''' <summary>
    ''' Canale entries carry no presenzaIsolamento member, unlike the tubazione classes, so the same
    ''' element would be skipped here.
    ''' </summary>
    Private tipoField As Byte

    Private trasmittanzaField As Decimal

    Private lunghezzaField As Decimal

    Private temperatureUbicazioneField() As Decimal

    ''' <remarks/>
    Public Property tipo() As Byte
        Get
            Return Me.tipoField
        End Get
        Set(value As Byte)
            Me.tipoField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property trasmittanza() As Decimal
        Get
            Return Me.trasmittanzaField
        End Get
        Set(value As Decimal)
            Me.trasmittanzaField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property lunghezza() As Decimal
        Get
            Return Me.lunghezzaField
        End Get
        Set(value As Decimal)
            Me.lunghezzaField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property temperatureUbicazione() As Decimal()
        Get
            ' Returns the stored array reference, so edits to its elements are seen by every
            ' holder of this canale.
            Return Me.temperatureUbicazioneField
        End Get
        Set(value As Decimal())
            Me.temperatureUbicazioneField = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Partial Public Class typeCircuitoAeraulicoRisultati

    ''' <summary>
    ''' Same mese layout as the other circuit results. The results classes are separate types, so
    ''' one cannot be assigned where another is expected even though their members match.
    ''' </summary>
    Private valoriMensiliField() As typeRisultatiSottosistema

    ''' <summary>
    ''' Independent of valoriMensili; nothing here sums the monthly entries or checks them against
    ''' it.
    ''' </summary>
    Private valoriAnnualiField As typeRisultatiSottosistema

    ''' <remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=False)> _
    Public Property valoriMensili() As typeRisultatiSottosistema()
        Get
            Return Me.valoriMensiliField
        End Get
        Set(value As typeRisultatiSottosistema())
            Me.valoriMensiliField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property valoriAnnuali() As typeRisultatiSottosistema
        Get
            Return Me.valoriAnnualiField
        End Get
        Set(value As typeRisultatiSottosistema)
            Me.valoriAnnualiField = value
        End Set
    End Property
End Class
End Namespace

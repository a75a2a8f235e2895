' Serializable data classes for typeCircuitoIdraulico: a root record with scalar members, a
' listaTubazioni array of typeCircuitoIdraulicoTubazione, a temperaturaMediaFluido array and a
' typeCircuitoIdraulicoRisultati block of typeRisultatiSottosistema values. All properties are
' pass-throughs, so XmlSerializer sets the private fields from elements named after the properties
' and writes them back the same way, and no input is checked. Structurally it matches
' typeCircuitoACS, except that temperaturaMediaFluido is a list of valore items here. A Nothing
' root is serialized as an xsi:nil element.
Namespace SACE2016
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)> _
Partial Public Class typeCircuitoIdraulico

    Private descrizioneField As String

    ''' <summary>
    ''' Always written because there is no Specified flag. A missing element reads back as 0, so 0
    ''' cannot signal an absent value.
    ''' </summary>
    Private rendimentoField As Decimal

    ''' <summary>
    ''' Byte range is 0 to 255; out-of-range XML makes Deserialize fail with
    ''' InvalidOperationException.
    ''' </summary>
    Private fonteRendimentoField As Byte

    ''' <summary>
    ''' Nothing omits the listaTubazioni wrapper, and an empty array writes it empty. Because of
    ''' IsNullable:=False, entries are never written with xsi:nil.
    ''' </summary>
    Private listaTubazioniField() As typeCircuitoIdraulicoTubazione

    ''' <summary>
    ''' An array of valore items whose length is set by the document and is not checked here, unlike
    ''' the single Decimal of the same name in typeCircuitoACS.
    ''' </summary>
    Private temperaturaMediaFluidoField() As Decimal

    ''' <summary>
    ''' Nothing until assigned or read from a risultati element; test it before use.
    ''' </summary>
    Private risultatiField As typeCircuitoIdraulicoRisultati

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
    Public Property fonteRendimento() As Byte
        Get
            Return Me.fonteRendimentoField
        End Get
        Set(value As Byte)
            Me.fonteRendimentoField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("tubazione", IsNullable:=False)> _
    Public Property listaTubazioni() As typeCircuitoIdraulicoTubazione()
        Get
            Return Me.listaTubazioniField
        End Get
        Set(value As typeCircuitoIdraulicoTubazione())
            Me.listaTubazioniField = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property temperaturaMediaFluido() As Decimal()
        Get
            Return Me.temperaturaMediaFluidoField
        End Get
        Set(value As Decimal())
            Me.temperaturaMediaFluidoField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property risultati() As typeCircuitoIdraulicoRisultati
        Get
            Return Me.risultatiField
        End Get
        Set(value As typeCircuitoIdraulicoRisultati)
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
Partial Public Class typeCircuitoIdraulicoTubazione

    Private tipoField As Byte

    Private trasmittanzaField As Decimal

    ''' <summary>
    ''' Read from true/false or 1/0. It is stored independently of trasmittanza, which is kept even
    ''' when this flag is False.
    ''' </summary>
    Private presenzaIsolamentoField As Boolean

    Private lunghezzaField As Decimal

    ''' <summary>
    ''' Held by reference, so the array a caller assigns is the one later serialized, including any
    ''' changes made to it after assignment.
    ''' </summary>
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
    Public Property presenzaIsolamento() As Boolean
        Get
            Return Me.presenzaIsolamentoField
        End Get
        Set(value As Boolean)
            Me.presenzaIsolamentoField = value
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
Partial Public Class typeCircuitoIdraulicoRisultati

    ''' <summary>
    ''' Mese entries are taken in document order and not counted, so the array can hold any number
    ''' of entries.
    ''' </summary>
    Private valoriMensiliField() As typeRisultatiSottosistema

    ''' <summary>
    ''' Not derived from valoriMensili, so keep the two in step when updating either.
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

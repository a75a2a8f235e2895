' Groups the results of one storage section: its monthly records, an integer id, optional integer
' references to the systems, plants, terminal types, networks and generator group the results
' belong to, and a computed correction factor. The monthly records are written as repeated child
' elements, while every other value is an XML attribute. Each optional value travels with a
' Specified flag, which XmlSerializer reads when writing and sets when reading. The id has no
' flag, so it is always emitted. Filling an instance therefore means setting each value together
' with its flag.
Imports System.Xml.Serialization


Namespace CENED_2_0_Report
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiAccumuloType

    ''' <summary>
    ''' A Nothing or empty array writes no risultatiMensili elements. When reading, the serializer
    ''' builds this array from every risultatiMensili element found, in document order. Nothing here
    ''' checks that months are unique or that they cover 1 to 12.
    ''' </summary>
    Private risultatiMensiliField() As risultatiAccumuloMensiliType

    ''' <summary>
    ''' The id has no Specified partner, so it is written even when never assigned, as 0.
    ''' </summary>
    Private idField As Integer

    Private rifSistemaAcsField As Integer

    ''' <summary>
    ''' Starts False. The rifSistemaAcs attribute is written only after this is set to True, and
    ''' reading XML that carries the attribute sets it to True.
    ''' </summary>
    Private rifSistemaAcsFieldSpecified As Boolean

    Private rifSistemaRiscField As Integer

    Private rifSistemaRiscFieldSpecified As Boolean

    Private rifSistemaRafField As Integer

    Private rifSistemaRafFieldSpecified As Boolean

    Private rifCentraleTermicaField As Integer

    Private rifCentraleTermicaFieldSpecified As Boolean

    Private rifCentraleFrigoriferaField As Integer

    Private rifCentraleFrigoriferaFieldSpecified As Boolean

    Private rifTipoTerminaleField As Integer

    Private rifTipoTerminaleFieldSpecified As Boolean

    Private rifReteTerziariaField As Integer

    Private rifReteTerziariaFieldSpecified As Boolean

    Private rifTipoTerminaleRafField As Integer

    Private rifTipoTerminaleRafFieldSpecified As Boolean

    Private rifReteTerziariaRafField As Integer

    Private rifReteTerziariaRafFieldSpecified As Boolean

    Private rifGruppoGeneratoriField As Integer

    Private rifGruppoGeneratoriFieldSpecified As Boolean

    Private k_boll_calcField As Double

    Private k_boll_calcFieldSpecified As Boolean

    '''<comentario>
    ''' Collezione dei risultati mensili sull'accumulo.
    '''</commento>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")> _
    Public Property risultatiMensili() As risultatiAccumuloMensiliType()
        Get
            ' Returns the stored array itself rather than a copy, so element changes made through
            ' the result are seen by this instance.
            Return Me.risultatiMensiliField
        End Get
        Set(ByVal value As risultatiAccumuloMensiliType())
            ' Keeps the caller's array reference, so later changes the caller makes to that array
            ' show up in this instance and in its serialized output.
            Me.risultatiMensiliField = value
        End Set
    End Property

    '''<comentario>
    ''' Identificativo della sezione completo di prefisso.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo del sistema di acs al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifSistemaAcs() As Integer
        Get
            Return Me.rifSistemaAcsField
        End Get
        Set(ByVal value As Integer)
            Me.rifSistemaAcsField = value
        End Set
    End Property

    ''' <summary>
    ''' With this flag False, any rifSistemaAcs value, even 0, is treated as absent. With it True, 0
    ''' is written as a real reference.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifSistemaAcsSpecified() As Boolean
        Get
            Return Me.rifSistemaAcsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifSistemaAcsFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo del sistema di riscaldamento al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifSistemaRisc() As Integer
        Get
            Return Me.rifSistemaRiscField
        End Get
        Set(ByVal value As Integer)
            Me.rifSistemaRiscField = value
        End Set
    End Property

    ''' <summary>
    ''' The ACS, heating and cooling references each have their own flag and nothing makes them
    ''' exclusive, so one instance can reference all three systems at once.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifSistemaRiscSpecified() As Boolean
        Get
            Return Me.rifSistemaRiscFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifSistemaRiscFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo del sistema di raffrescamento al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifSistemaRaf() As Integer
        Get
            Return Me.rifSistemaRafField
        End Get
        Set(ByVal value As Integer)
            Me.rifSistemaRafField = value
        End Set
    End Property

    ''' <summary>
    ''' Setting rifSistemaRaf without this flag leaves the cooling-system reference out of the
    ''' serialized section.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifSistemaRafSpecified() As Boolean
        Get
            Return Me.rifSistemaRafFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifSistemaRafFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo della centrale termica al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifCentraleTermica() As Integer
        Get
            Return Me.rifCentraleTermicaField
        End Get
        Set(ByVal value As Integer)
            Me.rifCentraleTermicaField = value
        End Set
    End Property

    ''' <summary>
    ''' A thermal-plant reference is emitted only when this flag is True, independently of
    ''' rifCentraleFrigoriferaSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifCentraleTermicaSpecified() As Boolean
        Get
            Return Me.rifCentraleTermicaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifCentraleTermicaFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo della centrale frigorifera al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifCentraleFrigorifera() As Integer
        Get
            Return Me.rifCentraleFrigoriferaField
        End Get
        Set(ByVal value As Integer)
            Me.rifCentraleFrigoriferaField = value
        End Set
    End Property

    ''' <summary>
    ''' The refrigeration-plant reference follows the same rule: value and flag must be set together
    ''' for the attribute to appear.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifCentraleFrigoriferaSpecified() As Boolean
        Get
            Return Me.rifCentraleFrigoriferaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifCentraleFrigoriferaFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo del tipo di terminale di emissione al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifTipoTerminale() As Integer
        Get
            Return Me.rifTipoTerminaleField
        End Get
        Set(ByVal value As Integer)
            Me.rifTipoTerminaleField = value
        End Set
    End Property

    ''' <summary>
    ''' rifTipoTerminale and rifTipoTerminaleRaf are separate attributes with separate flags, so the
    ''' heating and cooling terminal references can be given or left out independently.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifTipoTerminaleSpecified() As Boolean
        Get
            Return Me.rifTipoTerminaleFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifTipoTerminaleFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo della rete di distribuzione del terziario al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifReteTerziaria() As Integer
        Get
            Return Me.rifReteTerziariaField
        End Get
        Set(ByVal value As Integer)
            Me.rifReteTerziariaField = value
        End Set
    End Property

    ''' <summary>
    ''' Controls only rifReteTerziaria. The cooling network reference rifReteTerziariaRaf has its
    ''' own flag below.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifReteTerziariaSpecified() As Boolean
        Get
            Return Me.rifReteTerziariaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifReteTerziariaFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo del tipo di terminale di emissione raffrescamento al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifTipoTerminaleRaf() As Integer
        Get
            Return Me.rifTipoTerminaleRafField
        End Get
        Set(ByVal value As Integer)
            Me.rifTipoTerminaleRafField = value
        End Set
    End Property

    ''' <summary>
    ''' Left False, rifTipoTerminaleRaf is skipped on output even when it holds a nonzero reference.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifTipoTerminaleRafSpecified() As Boolean
        Get
            Return Me.rifTipoTerminaleRafFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifTipoTerminaleRafFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo della rete di distribuzione del terziario raffrescamento al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifReteTerziariaRaf() As Integer
        Get
            Return Me.rifReteTerziariaRafField
        End Get
        Set(ByVal value As Integer)
            Me.rifReteTerziariaRafField = value
        End Set
    End Property

    ''' <summary>
    ''' After deserialization this is True only if the rifReteTerziariaRaf attribute was present in
    ''' the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifReteTerziariaRafSpecified() As Boolean
        Get
            Return Me.rifReteTerziariaRafFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifReteTerziariaRafFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Riferimento all'identificativo del gruppo generatori al quale si
    ''' riferiscono i risultati.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifGruppoGeneratori() As Integer
        Get
            Return Me.rifGruppoGeneratoriField
        End Get
        Set(ByVal value As Integer)
            Me.rifGruppoGeneratoriField = value
        End Set
    End Property

    ''' <summary>
    ''' The generator-group reference, like the other references, is stored without any check that
    ''' the referenced item exists.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifGruppoGeneratoriSpecified() As Boolean
        Get
            Return Me.rifGruppoGeneratoriFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifGruppoGeneratoriFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Coefficiente correttivo calcolato del bollitore.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property k_boll_calc() As Double
        Get
            ' Stored without range checks. As an attribute it is written in XmlSerializer's
            ' culture-independent number format, e.g. 1.25 and never 1,25.
            Return Me.k_boll_calcField
        End Get
        Set(ByVal value As Double)
            Me.k_boll_calcField = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set along with k_boll_calc. Otherwise a computed factor such as 0.8 is silently
    ''' dropped when the section is serialized.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property k_boll_calcSpecified() As Boolean
        Get
            Return Me.k_boll_calcFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.k_boll_calcFieldSpecified = value
        End Set
    End Property
End Class

End Namespace

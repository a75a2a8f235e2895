' Maps an XML document onto a tree of plain classes for System.Xml.Serialization, and back.
' zone_termiche holds a flat list of dati_zona_termica entries, and each entry carries one
' energia_netta. energia_netta in turn holds surface blocks, ventilazione, polymorphic wall and
' element lists, nested structure lists and the materials of user structures. Every property only
' reads or writes a private field, so XmlSerializer walks the public properties with no
' validation, conversion or shared state. Every scalar is a String, so numbers round-trip as the
' exact text found in the file.
Imports Termolog
Imports System.Xml.Serialization

Namespace Global.Termolog.CENED_1_2

    ''' <summary>
    ''' Top of the tree. XmlRoot with an empty namespace lets it be a document's outer element with
    ''' unqualified children, and every class in this namespace carries the same attribute set.
    ''' DebuggerStepThrough makes the debugger skip these accessors.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class zone_termiche

        ''' <summary>
        ''' Nothing until assigned or read. While it is Nothing the serializer writes no
        ''' dati_zona_termica elements at all, not even an empty container.
        ''' </summary>
        Private dati_zona_termicaField() As dati_zona_termica

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create each object while
        ''' reading. This one only runs the Object constructor, so every field starts as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' XmlElement on an array flattens it: each item is a repeated dati_zona_termica element
        ''' directly under zone_termiche, with no wrapper named after the property. The setter keeps
        ''' the caller's array reference, so later edits to that array are seen here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dati_zona_termica")>
        Public Property dati_zona_termica() As dati_zona_termica()
            Get
                Return Me.dati_zona_termicaField
            End Get
            Set(ByVal value As dati_zona_termica())
                Me.dati_zona_termicaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One zone entry: three strings and one energia_netta subtree. With no Order attributes, the
    ''' serializer emits child elements in the order it reflects the properties, which is the order
    ''' declared here. Moving a property therefore moves its element in the output.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class dati_zona_termica

        ''' <summary>
        ''' Text only. A Nothing value writes no element, and a missing element leaves the field
        ''' Nothing after reading.
        ''' </summary>
        Private codice_posizioneField As String

        Private cod_zona_termicaField As String

        Private zona_termicaField As String

        ''' <summary>
        ''' Reading a zone without an energia_netta element leaves this Nothing. Callers navigating
        ''' into it must check first.
        ''' </summary>
        Private energia_nettaField As energia_netta

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property codice_posizione() As String
            Get
                Return Me.codice_posizioneField
            End Get
            Set(ByVal value As String)
                Me.codice_posizioneField = value
            End Set
        End Property

        Public Property cod_zona_termica() As String
            Get
                Return Me.cod_zona_termicaField
            End Get
            Set(ByVal value As String)
                Me.cod_zona_termicaField = value
            End Set
        End Property

        Public Property zona_termica() As String
            Get
                Return Me.zona_termicaField
            End Get
            Set(ByVal value As String)
                Me.zona_termicaField = value
            End Set
        End Property

        ''' <summary>
        ''' The property shares its name with its type. The As clause still binds to the class
        ''' energia_netta, as the compiled accessor types show.
        ''' </summary>
        Public Property energia_netta() As energia_netta
            Get
                Return Me.energia_nettaField
            End Get
            Set(ByVal value As energia_netta)
                Me.energia_nettaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Largest node: text values, two surface blocks, ventilation, two heterogeneous lists, several
    ''' single sub-objects and a typed illumination list. All scalars are String, so decimals keep
    ''' whatever separator and precision the source text used. No range or consistency between
    ''' values is enforced here.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class energia_netta

        Private destinazione_usoField As String

        Private pubblicoField As String

        Private altezza_media_nettaField As String

        Private intonacoField As String

        Private isolamentoField As String

        Private parete_esternaField As String

        Private pavimentoField As String

        Private capacita_termica_areicaField As String

        Private area_totaleField As String

        ''' <summary>
        ''' ambienti_riscaldati and ambienti_raffrescati are distinct classes with identical
        ''' members. One cannot be assigned to the other; copying needs each property moved by hand.
        ''' </summary>
        Private ambienti_riscaldatiField As ambienti_riscaldati

        Private ambienti_raffrescatiField As ambienti_raffrescati

        Private fattore_di_occupazioneField As String

        Private valore_globale_apporti_interniField As String

        Private ventilazioneField As ventilazione

        ''' <summary>
        ''' Holds parete_opaca and parete_trasparente instances mixed, in document order. Object()
        ''' is needed because the two classes share no base type other than Object.
        ''' </summary>
        Private paretiField() As Object

        ''' <summary>
        ''' Same mixed-list pattern over elemento_opaco, elemento_trasparente_doppio and
        ''' elemento_trasparente_singolo.
        ''' </summary>
        Private elementiField() As Object

        Private serra_solareField As serra_solare

        Private vapore_acquaField As vapore_acqua

        Private acsField As acs

        ''' <summary>
        ''' Typed array, unlike the two Object() lists above. Only dati_ambiente_illuminazione items
        ''' can be stored.
        ''' </summary>
        Private ambienti_illuminazioneField() As dati_ambiente_illuminazione

        Private sistemi_controlloField As sistemi_controllo

        Private congruenza_dest_catasto_stato_fattoField As String

        ''' <summary>
        ''' Leaves all members Nothing, so a freshly built energia_netta serializes as an empty
        ''' element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Property destinazione_uso() As String
            Get
                Return Me.destinazione_usoField
            End Get
            Set(ByVal value As String)
                Me.destinazione_usoField = value
            End Set
        End Property

        Public Property pubblico() As String
            Get
                Return Me.pubblicoField
            End Get
            Set(ByVal value As String)
                Me.pubblicoField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text. Code that needs a number must parse it and pick the culture itself,
        ''' since nothing here converts or checks the value.
        ''' </summary>
        Public Property altezza_media_netta() As String
            Get
                Return Me.altezza_media_nettaField
            End Get
            Set(ByVal value As String)
                Me.altezza_media_nettaField = value
            End Set
        End Property

        Public Property intonaco() As String
            Get
                Return Me.intonacoField
            End Get
            Set(ByVal value As String)
                Me.intonacoField = value
            End Set
        End Property

        Public Property isolamento() As String
            Get
                Return Me.isolamentoField
            End Get
            Set(ByVal value As String)
                Me.isolamentoField = value
            End Set
        End Property

        Public Property parete_esterna() As String
            Get
                Return Me.parete_esternaField
            End Get
            Set(ByVal value As String)
                Me.parete_esternaField = value
            End Set
        End Property

        Public Property pavimento() As String
            Get
                Return Me.pavimentoField
            End Get
            Set(ByVal value As String)
                Me.pavimentoField = value
            End Set
        End Property

        Public Property capacita_termica_areica() As String
            Get
                Return Me.capacita_termica_areicaField
            End Get
            Set(ByVal value As String)
                Me.capacita_termica_areicaField = value
            End Set
        End Property

        Public Property area_totale() As String
            Get
                Return Me.area_totaleField
            End Get
            Set(ByVal value As String)
                Me.area_totaleField = value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing value writes no ambienti_riscaldati element. Reading a file without that
        ''' element leaves it Nothing.
        ''' </summary>
        Public Property ambienti_riscaldati() As ambienti_riscaldati
            Get
                Return Me.ambienti_riscaldatiField
            End Get
            Set(ByVal value As ambienti_riscaldati)
                Me.ambienti_riscaldatiField = value
            End Set
        End Property

        Public Property ambienti_raffrescati() As ambienti_raffrescati
            Get
                Return Me.ambienti_raffrescatiField
            End Get
            Set(ByVal value As ambienti_raffrescati)
                Me.ambienti_raffrescatiField = value
            End Set
        End Property

        Public Property fattore_di_occupazione() As String
            Get
                Return Me.fattore_di_occupazioneField
            End Get
            Set(ByVal value As String)
                Me.fattore_di_occupazioneField = value
            End Set
        End Property

        Public Property valore_globale_apporti_interni() As String
            Get
                Return Me.valore_globale_apporti_interniField
            End Get
            Set(ByVal value As String)
                Me.valore_globale_apporti_interniField = value
            End Set
        End Property

        ''' <summary>
        ''' Single sub-object, not a list. A second ventilazione element in the input cannot be held
        ''' here.
        ''' </summary>
        Public Property ventilazione() As ventilazione
            Get
                Return Me.ventilazioneField
            End Get
            Set(ByVal value As ventilazione)
                Me.ventilazioneField = value
            End Set
        End Property

        ''' <summary>
        ''' Without XmlElement the list is wrapped: a pareti element whose children are named by the
        ''' runtime type of each item. Reading reverses this, because the element name picks the
        ''' class to create. For example, {parete_opaca, parete_trasparente, parete_opaca} becomes
        ''' pareti containing parete_opaca, parete_trasparente, parete_opaca. An item of any
        ''' unlisted type makes serialization throw InvalidOperationException.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("parete_opaca", GetType(parete_opaca), IsNullable:=False),
         System.Xml.Serialization.XmlArrayItemAttribute("parete_trasparente", GetType(parete_trasparente), IsNullable:=False)>
        Public Property pareti() As Object()
            Get
                Return Me.paretiField
            End Get
            Set(ByVal value As Object())
                Me.paretiField = value
            End Set
        End Property

        ''' <summary>
        ''' Same wrapped, type-switched list with three allowed classes. A parete_opaca placed here
        ''' is not in the list and is rejected when writing, even though it is accepted under
        ''' pareti.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("elemento_opaco", GetType(elemento_opaco), IsNullable:=False),
         System.Xml.Serialization.XmlArrayItemAttribute("elemento_trasparente_doppio", GetType(elemento_trasparente_doppio), IsNullable:=False),
         System.Xml.Serialization.XmlArrayItemAttribute("elemento_trasparente_singolo", GetType(elemento_trasparente_singolo), IsNullable:=False)>
        Public Property elementi() As Object()
            Get
                Return Me.elementiField
            End Get
            Set(ByVal value As Object())
                Me.elementiField = value
            End Set
        End Property

        ''' <summary>
        ''' Single sub-objects follow. Each is written only when not Nothing, so absent parts simply
        ''' vanish from the output.
        ''' </summary>
        Public Property serra_solare() As serra_solare
            Get
                Return Me.serra_solareField
            End Get
            Set(ByVal value As serra_solare)
                Me.serra_solareField = value
            End Set
        End Property

        Public Property vapore_acqua() As vapore_acqua
            Get
                Return Me.vapore_acquaField
            End Get
            Set(ByVal value As vapore_acqua)
                Me.vapore_acquaField = value
            End Set
        End Property

        Public Property acs() As acs
            Get
                Return Me.acsField
            End Get
            Set(ByVal value As acs)
                Me.acsField = value
            End Set
        End Property

        ''' <summary>
        ''' Wrapped list: an ambienti_illuminazione element with one dati_ambiente_illuminazione
        ''' child per item. The item type comes from the array's element type, so the attribute
        ''' needs no GetType.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("dati_ambiente_illuminazione", IsNullable:=False)>
        Public Property ambienti_illuminazione() As dati_ambiente_illuminazione()
            Get
                Return Me.ambienti_illuminazioneField
            End Get
            Set(ByVal value As dati_ambiente_illuminazione())
                Me.ambienti_illuminazioneField = value
            End Set
        End Property

        Public Property sistemi_controllo() As sistemi_controllo
            Get
                Return Me.sistemi_controlloField
            End Get
            Set(ByVal value As sistemi_controllo)
                Me.sistemi_controlloField = value
            End Set
        End Property

        ''' <summary>
        ''' Last member, so its element comes after sistemi_controllo in written output.
        ''' </summary>
        Public Property congruenza_dest_catasto_stato_fatto() As String
            Get
                Return Me.congruenza_dest_catasto_stato_fattoField
            End Get
            Set(ByVal value As String)
                Me.congruenza_dest_catasto_stato_fattoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Leaf node of four strings. No relation between them is checked, so any combination of texts
    ''' round-trips unchanged.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class ambienti_riscaldati

        Private superficie_utileField As String

        Private superficie_lordaField As String

        Private volume_nettoField As String

        Private volume_lordoField As String

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each of these four accessors only stores or returns the text. An empty string is written
        ''' as an empty element, while Nothing omits it.
        ''' </summary>
        Public Property superficie_utile() As String
            Get
                Return Me.superficie_utileField
            End Get
            Set(ByVal value As String)
                Me.superficie_utileField = value
            End Set
        End Property

        Public Property superficie_lorda() As String
            Get
                Return Me.superficie_lordaField
            End Get
            Set(ByVal value As String)
                Me.superficie_lordaField = value
            End Set
        End Property

        Public Property volume_netto() As String
            Get
                Return Me.volume_nettoField
            End Get
            Set(ByVal value As String)
                Me.volume_nettoField = value
            End Set
        End Property

        Public Property volume_lordo() As String
            Get
                Return Me.volume_lordoField
            End Get
            Set(ByVal value As String)
                Me.volume_lordoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same four members as ambienti_riscaldati in the same order, but a separate type bound only
    ''' to its own element under energia_netta.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class ambienti_raffrescati

        Private superficie_utileField As String

        Private superficie_lordaField As String

        Private volume_nettoField As String

        Private volume_lordoField As String

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Editing members here does not change ambienti_riscaldati. The two classes must be kept
        ''' in step by hand if their XML shape changes together.
        ''' </summary>
        Public Property superficie_utile() As String
            Get
                Return Me.superficie_utileField
            End Get
            Set(ByVal value As String)
                Me.superficie_utileField = value
            End Set
        End Property

        Public Property superficie_lorda() As String
            Get
                Return Me.superficie_lordaField
            End Get
            Set(ByVal value As String)
                Me.superficie_lordaField = value
            End Set
        End Property

        Public Property volume_netto() As String
            Get
                Return Me.volume_nettoField
            End Get
            Set(ByVal value As String)
                Me.volume_nettoField = value
            End Set
        End Property

        Public Property volume_lordo() As String
            Get
                Return Me.volume_lordoField
            End Get
            Set(ByVal value As String)
                Me.volume_lordoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Eleven text values with no links between them in code. For example, tipo_recuperatore can be
    ''' set while efficienza_recuperatore stays Nothing, and both round-trip as given.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class ventilazione

        Private tipoField As String

        Private sottotipoField As String

        Private controllo_umiditaField As String

        Private temperatura_di_immissioneField As String

        Private alimentazione_batteriaField As String

        Private perc_portata_aria_esternaField As String

        Private ricambi_orariField As String

        Private portata_di_rinnovoField As String

        Private efficienza_recuperatoreField As String

        Private tipo_recuperatoreField As String

        Private temp_acqua_atomizzatoreField As String

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' tipo and sottotipo are free text here. No list of allowed values is enforced, so any
        ''' string is written out.
        ''' </summary>
        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As String)
                Me.tipoField = value
            End Set
        End Property

        Public Property sottotipo() As String
            Get
                Return Me.sottotipoField
            End Get
            Set(ByVal value As String)
                Me.sottotipoField = value
            End Set
        End Property

        Public Property controllo_umidita() As String
            Get
                Return Me.controllo_umiditaField
            End Get
            Set(ByVal value As String)
                Me.controllo_umiditaField = value
            End Set
        End Property

        Public Property temperatura_di_immissione() As String
            Get
                Return Me.temperatura_di_immissioneField
            End Get
            Set(ByVal value As String)
                Me.temperatura_di_immissioneField = value
            End Set
        End Property

        Public Property alimentazione_batteria() As String
            Get
                Return Me.alimentazione_batteriaField
            End Get
            Set(ByVal value As String)
                Me.alimentazione_batteriaField = value
            End Set
        End Property

        Public Property perc_portata_aria_esterna() As String
            Get
                Return Me.perc_portata_aria_esternaField
            End Get
            Set(ByVal value As String)
                Me.perc_portata_aria_esternaField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so "0,5" and "0.5" are both stored as written. Whatever reads the XML
        ''' decides how to interpret them.
        ''' </summary>
        Public Property ricambi_orari() As String
            Get
                Return Me.ricambi_orariField
            End Get
            Set(ByVal value As String)
                Me.ricambi_orariField = value
            End Set
        End Property

        Public Property portata_di_rinnovo() As String
            Get
                Return Me.portata_di_rinnovoField
            End Get
            Set(ByVal value As String)
                Me.portata_di_rinnovoField = value
            End Set
        End Property

        Public Property efficienza_recuperatore() As String
            Get
                Return Me.efficienza_recuperatoreField
            End Get
            Set(ByVal value As String)
                Me.efficienza_recuperatoreField = value
            End Set
        End Property

        Public Property tipo_recuperatore() As String
            Get
                Return Me.tipo_recuperatoreField
            End Get
            Set(ByVal value As String)
                Me.tipo_recuperatoreField = value
            End Set
        End Property

        ''' <summary>
        ''' Last member, written after tipo_recuperatore.
        ''' </summary>
        Public Property temp_acqua_atomizzatore() As String
            Get
                Return Me.temp_acqua_atomizzatoreField
            End Get
            Set(ByVal value As String)
                Me.temp_acqua_atomizzatoreField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Item class for pareti. Besides its text values it owns a strutture list with the same
    ''' three-way type switch used by parete_trasparente.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class parete_opaca

        Private numeroField As String

        Private descrizione_pareteField As String

        Private tipologia_componenteField As String

        Private tipo_pareteField As String

        Private grado_finituraField As String

        ''' <summary>
        ''' Mixed list of structure objects. Object() because struttura_cened,
        ''' struttura_da_scheda_tecnica and struttura_utente share no base class.
        ''' </summary>
        Private struttureField() As Object

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Text identifier with no uniqueness check. Two walls in one pareti list may carry the
        ''' same numero.
        ''' </summary>
        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set(ByVal value As String)
                Me.numeroField = value
            End Set
        End Property

        Public Property descrizione_parete() As String
            Get
                Return Me.descrizione_pareteField
            End Get
            Set(ByVal value As String)
                Me.descrizione_pareteField = value
            End Set
        End Property

        Public Property tipologia_componente() As String
            Get
                Return Me.tipologia_componenteField
            End Get
            Set(ByVal value As String)
                Me.tipologia_componenteField = value
            End Set
        End Property

        Public Property tipo_parete() As String
            Get
                Return Me.tipo_pareteField
            End Get
            Set(ByVal value As String)
                Me.tipo_pareteField = value
            End Set
        End Property

        Public Property grado_finitura() As String
            Get
                Return Me.grado_finituraField
            End Get
            Set(ByVal value As String)
                Me.grado_finituraField = value
            End Set
        End Property

        ''' <summary>
        ''' Wrapped list named strutture. Each child's element name is chosen by runtime type and,
        ''' on reading, chooses the class. Because parete_trasparente declares the same three
        ''' mappings, a structure object can be moved between the two wall kinds without change.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("struttura_cened", GetType(struttura_cened), IsNullable:=False),
         System.Xml.Serialization.XmlArrayItemAttribute("struttura_da_scheda_tecnica", GetType(struttura_da_scheda_tecnica), IsNullable:=False),
         System.Xml.Serialization.XmlArrayItemAttribute("struttura_utente", GetType(struttura_utente), IsNullable:=False)>
        Public Property strutture() As Object()
            Get
                Return Me.struttureField
            End Get
            Set(ByVal value As Object())
                Me.struttureField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Smallest structure variant: five text values and no nested data. Compare struttura_utente,
    ''' which adds a materiali block.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class struttura_cened

        Private codiceField As String

        Private tipologiaField As String

        Private descrizioneField As String

        Private spessoreField As String

        Private trasmittanzaField As String

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Code that reads an item from strutture must test its runtime type before casting. The
        ''' shared member names do not give the three variants a common type.
        ''' </summary>
        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set(ByVal value As String)
                Me.codiceField = value
            End Set
        End Property

        Public Property tipologia() As String
            Get
                Return Me.tipologiaField
            End Get
            Set(ByVal value As String)
                Me.tipologiaField = value
            End Set
        End Property

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        ''' <summary>
        ''' Here spessore precedes trasmittanza. In struttura_da_scheda_tecnica the order differs,
        ''' so the element sequence is not uniform across variants.
        ''' </summary>
        Public Property spessore() As String
            Get
                Return Me.spessoreField
            End Get
            Set(ByVal value As String)
                Me.spessoreField = value
            End Set
        End Property

        Public Property trasmittanza() As String
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As String)
                Me.trasmittanzaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Widest structure variant: seventeen text values, none nested. Its first three members match
    ''' the other variants by name only. A trasmittanza given directly and its vetro, telaio and
    ''' distanziatore parts are stored side by side, and nothing here derives one from the others.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class struttura_da_scheda_tecnica

        Private codiceField As String

        Private tipologiaField As String

        Private descrizioneField As String

        Private trasmittanzaField As String

        Private conduttanzaField As String

        Private trasmittanza_vetroField As String

        Private trasmittanza_telaioField As String

        Private trasmittanza_lineica_distanziatoreField As String

        Private spessoreField As String

        Private nome_prodottoField As String

        Private produttoreField As String

        Private permeabilita_al_vaporeField As String

        Private fattore_solare_strutturaField As String

        Private superficie_serramento_strutturaField As String

        Private superficie_vetroField As String

        Private superficie_telaioField As String

        Private perimetro_vetro_strutturaField As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set(ByVal value As String)
                Me.codiceField = value
            End Set
        End Property

        Public Property tipologia() As String
            Get
                Return Me.tipologiaField
            End Get
            Set(ByVal value As String)
                Me.tipologiaField = value
            End Set
        End Property

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. No code checks it against trasmittanza_vetro, trasmittanza_telaio or
        ''' the surface values below.
        ''' </summary>
        Public Property trasmittanza() As String
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As String)
                Me.trasmittanzaField = value
            End Set
        End Property

        Public Property conduttanza() As String
            Get
                Return Me.conduttanzaField
            End Get
            Set(ByVal value As String)
                Me.conduttanzaField = value
            End Set
        End Property

        Public Property trasmittanza_vetro() As String
            Get
                Return Me.trasmittanza_vetroField
            End Get
            Set(ByVal value As String)
                Me.trasmittanza_vetroField = value
            End Set
        End Property

        Public Property trasmittanza_telaio() As String
            Get
                Return Me.trasmittanza_telaioField
            End Get
            Set(ByVal value As String)
                Me.trasmittanza_telaioField = value
            End Set
        End Property

        Public Property trasmittanza_lineica_distanziatore() As String
            Get
                Return Me.trasmittanza_lineica_distanziatoreField
            End Get
            Set(ByVal value As String)
                Me.trasmittanza_lineica_distanziatoreField = value
            End Set
        End Property

        Public Property spessore() As String
            Get
                Return Me.spessoreField
            End Get
            Set(ByVal value As String)
                Me.spessoreField = value
            End Set
        End Property

        ''' <summary>
        ''' nome_prodotto and produttore also appear on materiale_st. Each copy is independent text.
        ''' </summary>
        Public Property nome_prodotto() As String
            Get
                Return Me.nome_prodottoField
            End Get
            Set(ByVal value As String)
                Me.nome_prodottoField = value
            End Set
        End Property

        Public Property produttore() As String
            Get
                Return Me.produttoreField
            End Get
            Set(ByVal value As String)
                Me.produttoreField = value
            End Set
        End Property

        Public Property permeabilita_al_vapore() As String
            Get
                Return Me.permeabilita_al_vaporeField
            End Get
            Set(ByVal value As String)
                Me.permeabilita_al_vaporeField = value
            End Set
        End Property

        Public Property fattore_solare_struttura() As String
            Get
                Return Me.fattore_solare_strutturaField
            End Get
            Set(ByVal value As String)
                Me.fattore_solare_strutturaField = value
            End Set
        End Property

        Public Property superficie_serramento_struttura() As String
            Get
                Return Me.superficie_serramento_strutturaField
            End Get
            Set(ByVal value As String)
                Me.superficie_serramento_strutturaField = value
            End Set
        End Property

        Public Property superficie_vetro() As String
            Get
                Return Me.superficie_vetroField
            End Get
            Set(ByVal value As String)
                Me.superficie_vetroField = value
            End Set
        End Property

        Public Property superficie_telaio() As String
            Get
                Return Me.superficie_telaioField
            End Get
            Set(ByVal value As String)
                Me.superficie_telaioField = value
            End Set
        End Property

        ''' <summary>
        ''' Last member, written after superficie_telaio.
        ''' </summary>
        Public Property perimetro_vetro_struttura() As String
            Get
                Return Me.perimetro_vetro_strutturaField
            End Get
            Set(ByVal value As String)
                Me.perimetro_vetro_strutturaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The only structure variant with nested layer data, through the materiali sub-object.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class struttura_utente

        Private codiceField As String

        Private tipologiaField As String

        Private descrizioneField As String

        Private trasmittanzaField As String

        Private spessoreField As String

        ''' <summary>
        ''' Nothing when the structure has no materiali element. In that case only the text summary
        ''' values are available.
        ''' </summary>
        Private materialiField As materiali

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set(ByVal value As String)
                Me.codiceField = value
            End Set
        End Property

        Public Property tipologia() As String
            Get
                Return Me.tipologiaField
            End Get
            Set(ByVal value As String)
                Me.tipologiaField = value
            End Set
        End Property

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        Public Property trasmittanza() As String
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As String)
                Me.trasmittanzaField = value
            End Set
        End Property

        Public Property spessore() As String
            Get
                Return Me.spessoreField
            End Get
            Set(ByVal value As String)
                Me.spessoreField = value
            End Set
        End Property

        ''' <summary>
        ''' The property shares its name with its class, as with energia_netta above.
        ''' </summary>
        Public Property materiali() As materiali
            Get
                Return Me.materialiField
            End Get
            Set(ByVal value As materiali)
                Me.materialiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Two flattened arrays, each gathering its own element kind. Any interleaving in the source is
    ''' lost: cened, st, cened is read as two materiale_cened and one materiale_st. It is then
    ''' written back as cened, cened, st, because every materiale_cened is emitted before every
    ''' materiale_st.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class materiali

        ''' <summary>
        ''' Nothing when no materiale_cened element was read. Writing then emits none.
        ''' </summary>
        Private materiale_cenedField() As materiale_cened

        Private materiale_stField() As materiale_st

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Flattened, so each item is a materiale_cened element directly inside materiali, with no
        ''' extra wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("materiale_cened")>
        Public Property materiale_cened() As materiale_cened()
            Get
                Return Me.materiale_cenedField
            End Get
            Set(ByVal value As materiale_cened())
                Me.materiale_cenedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("materiale_st")>
        Public Property materiale_st() As materiale_st()
            Get
                Return Me.materiale_stField
            End Get
            Set(ByVal value As materiale_st())
                Me.materiale_stField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Four text values. materiale_st covers the same posizione, codice, spessore_materiale and
    ''' lambda and adds further product and property data.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class materiale_cened

        Private posizioneField As String

        Private codiceField As String

        Private spessore_materialeField As String

        Private lambdaField As String

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' posizione is plain text with no ordering or uniqueness enforced. Duplicates or gaps pass
        ''' through unchanged.
        ''' </summary>
        Public Property posizione() As String
            Get
                Return Me.posizioneField
            End Get
            Set(ByVal value As String)
                Me.posizioneField = value
            End Set
        End Property

        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set(ByVal value As String)
                Me.codiceField = value
            End Set
        End Property

        Public Property spessore_materiale() As String
            Get
                Return Me.spessore_materialeField
            End Get
            Set(ByVal value As String)
                Me.spessore_materialeField = value
            End Set
        End Property

        Public Property lambda() As String
            Get
                Return Me.lambdaField
            End Get
            Set(ByVal value As String)
                Me.lambdaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Ten text values, a superset of materiale_cened's members. No code converts between the two
    ''' kinds.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class materiale_st

        Private posizioneField As String

        Private codiceField As String

        Private nome_prodottoField As String

        Private produttoreField As String

        Private spessore_materialeField As String

        Private lambdaField As String

        Private resistenzaField As String

        Private permeabilitaField As String

        Private cpField As String

        Private densitaField As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property posizione() As String
            Get
                Return Me.posizioneField
            End Get
            Set(ByVal value As String)
                Me.posizioneField = value
            End Set
        End Property

        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set(ByVal value As String)
                Me.codiceField = value
            End Set
        End Property

        Public Property nome_prodotto() As String
            Get
                Return Me.nome_prodottoField
            End Get
            Set(ByVal value As String)
                Me.nome_prodottoField = value
            End Set
        End Property

        Public Property produttore() As String
            Get
                Return Me.produttoreField
            End Get
            Set(ByVal value As String)
                Me.produttoreField = value
            End Set
        End Property

        Public Property spessore_materiale() As String
            Get
                Return Me.spessore_materialeField
            End Get
            Set(ByVal value As String)
                Me.spessore_materialeField = value
            End Set
        End Property

        Public Property lambda() As String
            Get
                Return Me.lambdaField
            End Get
            Set(ByVal value As String)
                Me.lambdaField = value
            End Set
        End Property

        ''' <summary>
        ''' resistenza is stored independently of spessore_materiale and lambda. Nothing here
        ''' computes or checks one from the others.
        ''' </summary>
        Public Property resistenza() As String
            Get
                Return Me.resistenzaField
            End Get
            Set(ByVal value As String)
                Me.resistenzaField = value
            End Set
        End Property

        Public Property permeabilita() As String
            Get
                Return Me.permeabilitaField
            End Get
            Set(ByVal value As String)
                Me.permeabilitaField = value
            End Set
        End Property

        Public Property cp() As String
            Get
                Return Me.cpField
            End Get
            Set(ByVal value As String)
                Me.cpField = value
            End Set
        End Property

        ''' <summary>
        ''' Last member, written after cp.
        ''' </summary>
        Public Property densita() As String
            Get
                Return Me.densitaField
            End Get
            Set(ByVal value As String)
                Me.densitaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Item class for pareti alongside parete_opaca. It combines text values, frame and glass
    ''' sub-objects, and its own type-switched strutture list.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class parete_trasparente

        Private numeroField As String

        Private descrizione_pareteField As String

        Private distanziatoreField As String

        Private fattore_solareField As String

        Private superficie_serramentoField As String

        Private perimetro_vetroField As String

        ''' <summary>
        ''' cassonetto, trasmittanza_cassonetto and superficie_cassonetto are independent text.
        ''' Setting one does not require or clear the others.
        ''' </summary>
        Private cassonettoField As String

        Private trasmittanza_cassonettoField As String

        Private superficie_cassonettoField As String

        ''' <summary>
        ''' telaio and vetro are single sub-objects. Each is Nothing when its element is absent from
        ''' the input.
        ''' </summary>
        Private telaioField As telaio

        Private vetroField As vetro

        Private struttureField() As Object

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set(ByVal value As String)
                Me.numeroField = value
            End Set
        End Property

        Public Property descrizione_parete() As String
            Get
                Return Me.descrizione_pareteField
            End Get
            Set(ByVal value As String)
                Me.descrizione_pareteField = value
            End Set
        End Property

        Public Property distanziatore() As String
            Get
                Return Me.distanziatoreField
            End Get
            Set(ByVal value As String)
                Me.distanziatoreField = value
            End Set
        End Property

        Public Property fattore_solare() As String
            Get
                Return Me.fattore_solareField
            End Get
            Set(ByVal value As String)
                Me.fattore_solareField = value
            End Set
        End Property

        Public Property superficie_serramento() As String
            Get
                Return Me.superficie_serramentoField
            End Get
            Set(ByVal value As String)
                Me.superficie_serramentoField = value
            End Set
        End Property

        Public Property perimetro_vetro() As String
            Get
                Return Me.perimetro_vetroField
            End Get
            Set(ByVal value As String)
                Me.perimetro_vetroField = value
            End Set
        End Property

        Public Property cassonetto() As String
            Get
                Return Me.cassonettoField
            End Get
            Set(ByVal value As String)
                Me.cassonettoField = value
            End Set
        End Property

        Public Property trasmittanza_cassonetto() As String
            Get
                Return Me.trasmittanza_cassonettoField
            End Get
            Set(ByVal value As String)
                Me.trasmittanza_cassonettoField = value
            End Set
        End Property

        Public Property superficie_cassonetto() As String
            Get
                Return Me.superficie_cassonettoField
            End Get
            Set(ByVal value As String)
                Me.superficie_cassonettoField = value
            End Set
        End Property

        Public Property telaio() As telaio
            Get
                Return Me.telaioField
            End Get
            Set(ByVal value As telaio)
                Me.telaioField = value
            End Set
        End Property

        Public Property vetro() As vetro
            Get
                Return Me.vetroField
            End Get
            Set(ByVal value As vetro)
                Me.vetroField = value
            End Set
        End Property

        ''' <summary>
        ''' Same three mappings as parete_opaca.strutture, so the two wall kinds accept and produce
        ''' identical structure elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("struttura_cened", GetType(struttura_cened), IsNullable:=False),
         System.Xml.Serialization.XmlArrayItemAttribute("struttura_da_scheda_tecnica", GetType(struttura_da_scheda_tecnica), IsNullable:=False),
         System.Xml.Serialization.XmlArrayItemAttribute("struttura_utente", GetType(struttura_utente), IsNullable:=False)>
        Public Property strutture() As Object()
            Get
                Return Me.struttureField
            End Get
            Set(ByVal value As Object())
                Me.struttureField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pair of text values. vetro below has the same two-field shape, with ug in place of ut.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class telaio

        Private tipoField As String

        Private utField As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As String)
                Me.tipoField = value
            End Set
        End Property

        ''' <summary>
        ''' Text only, with no check against any trasmittanza stored elsewhere in the tree.
        ''' </summary>
        Public Property ut() As String
            Get
                Return Me.utField
            End Get
            Set(ByVal value As String)
                Me.utField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Mirror of telaio, a distinct type bound to the vetro element of parete_trasparente.
    ''' </summary>
    <Serializable()> <System.ComponentModel.DesignerCategory("code")> <DebuggerStepThrough(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)>
    Public Class vetro

        Private tipoField As String

        Private ugField As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As String)
                Me.tipoField = value
            End Set
        End Property

        ''' <summary>
        ''' Text only, written after tipo, with no check against trasmittanza_vetro on the structure
        ''' classes.
        ''' </summary>
        Public Property ug() As String
            Get
                Return Me.ugField
            End Get
            Set(ByVal value As String)
                Me.ugField = value
            End Set
        End Property

    End Class

End Namespace

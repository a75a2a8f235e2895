' Maps a family of plain classes onto XML elements through System.Xml.Serialization, so an
' XmlSerializer can read and write records such as elemento_opaco, zona and serra_solare without
' hand-written parsing. Each class is private fields behind pass-through properties. Nothing
' validates, converts or computes, so every scalar travels as the raw text of its element. Larger
' records hold smaller ones: elemento_opaco and the two elemento_trasparente classes, and their
' serra_ forms, reference ostruzioni, aggetti_orizzontali and aggetti_verticali, the transparent
' ones also a schermi_solari, and serra_solare gathers its element records in one mixed array.
' Each class carries XmlRoot with an empty namespace, so any of them can also be a document root.
' The only order the code needs is to assign properties before serializing.
Namespace CENED_1_2

    ''' <summary>
    ''' Every class here carries this attribute set. Serializable lets runtime formatters copy the
    ''' private fields. DebuggerStepThrough makes the debugger step over the trivial accessors.
    ''' XmlType with AnonymousType marks the type as having no named schema type. XmlRoot with an
    ''' empty Namespace lets the class be a document root with an unqualified element name.
    ''' Deserialize throws InvalidOperationException when the root element name or namespace does
    ''' not match, for instance when the input declares a default namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class elemento_opaco

        ''' <summary>
        ''' Every scalar field is a String, so XmlSerializer copies element text unchanged: 12,5 and
        ''' 12.5 are stored exactly as written, and any numeric meaning is left to the caller. A
        ''' field left Nothing is omitted from the output, while an empty String writes an empty
        ''' element. On reading, the two come back distinct, so consuming code should test for both.
        ''' </summary>
        Private numeroField As String

        Private quantitaField As String

        Private pareteField As String

        Private superficieField As String

        Private esposizioneField As String

        Private inclinazioneField As String

        ''' <summary>
        ''' zona_ambiente_circostante is plain text with no check against any zona record's numero.
        ''' Both ambiente values may be set, missing or contradictory independently of each other.
        ''' </summary>
        Private ambiente_circostanteField As String

        Private zona_ambiente_circostanteField As String

        ''' <summary>
        ''' This is an array, not a list. XmlSerializer builds a new array sized to the children it
        ''' reads. Adding an entry in code means building a larger array and assigning it back
        ''' through the setter, because resizing a local copy does not reach this field.
        ''' </summary>
        Private ponti_termiciField() As ponte_termico

        ''' <summary>
        ''' Nested records are held by reference. Assigning the same ostruzioni instance to two
        ''' elements shares it in memory, but XmlSerializer writes it once under each owner, and
        ''' reading back yields two separate objects, so edits after a round trip no longer reach
        ''' both.
        ''' </summary>
        Private ostruzioniField As ostruzioni

        Private aggetti_orizzontaliField As aggetti_orizzontali

        Private aggetti_verticaliField As aggetti_verticali

        ''' <summary>
        ''' Accessors neither copy nor check. XmlSerializer writes public members in declaration
        ''' order, so moving a property changes the element order in the produced XML, which a
        ''' schema expecting a fixed sequence may reject.
        ''' </summary>
        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property

        Public Property quantita() As String
            Get
                Return Me.quantitaField
            End Get
            Set
                Me.quantitaField = value
            End Set
        End Property

        Public Property parete() As String
            Get
                Return Me.pareteField
            End Get
            Set
                Me.pareteField = value
            End Set
        End Property

        Public Property superficie() As String
            Get
                Return Me.superficieField
            End Get
            Set
                Me.superficieField = value
            End Set
        End Property

        Public Property esposizione() As String
            Get
                Return Me.esposizioneField
            End Get
            Set
                Me.esposizioneField = value
            End Set
        End Property

        Public Property inclinazione() As String
            Get
                Return Me.inclinazioneField
            End Get
            Set
                Me.inclinazioneField = value
            End Set
        End Property

        Public Property ambiente_circostante() As String
            Get
                Return Me.ambiente_circostanteField
            End Get
            Set
                Me.ambiente_circostanteField = value
            End Set
        End Property

        Public Property zona_ambiente_circostante() As String
            Get
                Return Me.zona_ambiente_circostanteField
            End Get
            Set
                Me.zona_ambiente_circostanteField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArrayItem makes this array a wrapper element named ponti_termici with one
        ''' ponte_termico child per entry, in array order, so two entries give two children. A
        ''' Nothing array omits the wrapper entirely, and a zero-length array writes an empty
        ''' wrapper. IsNullable false means a Nothing entry is not written with xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("ponte_termico", IsNullable:=false)>  _
        Public Property ponti_termici() As ponte_termico()
            Get
                Return Me.ponti_termiciField
            End Get
            Set
                Me.ponti_termiciField = value
            End Set
        End Property

        Public Property ostruzioni() As ostruzioni
            Get
                Return Me.ostruzioniField
            End Get
            Set
                Me.ostruzioniField = value
            End Set
        End Property

        Public Property aggetti_orizzontali() As aggetti_orizzontali
            Get
                Return Me.aggetti_orizzontaliField
            End Get
            Set
                Me.aggetti_orizzontaliField = value
            End Set
        End Property

        Public Property aggetti_verticali() As aggetti_verticali
            Get
                Return Me.aggetti_verticaliField
            End Get
            Set
                Me.aggetti_verticaliField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one entry of elemento_opaco.ponti_termici. Because it also carries XmlRoot, it can be
    ''' serialized on its own, and its root element then has the same ponte_termico name used for it
    ''' inside the wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class ponte_termico

        Private numero_ptField As String

        Private codice_ptField As String

        ''' <summary>
        ''' This value is kept as text. A caller turning it into a number should pass a culture
        ''' explicitly: Double.Parse under it-IT treats the dot as a group separator and reads 0.05
        ''' as 5, while CultureInfo.InvariantCulture reads 0.05.
        ''' </summary>
        Private trasmittanza_lineicaField As String

        Private lunghezzaField As String

        ''' <summary>
        ''' Nothing links numero_pt to the owning record's numero or keeps it unique within the
        ''' array. Matching or de-duplicating entries is the caller's job.
        ''' </summary>
        Public Property numero_pt() As String
            Get
                Return Me.numero_ptField
            End Get
            Set
                Me.numero_ptField = value
            End Set
        End Property

        Public Property codice_pt() As String
            Get
                Return Me.codice_ptField
            End Get
            Set
                Me.codice_ptField = value
            End Set
        End Property

        Public Property trasmittanza_lineica() As String
            Get
                Return Me.trasmittanza_lineicaField
            End Get
            Set
                Me.trasmittanza_lineicaField = value
            End Set
        End Property

        Public Property lunghezza() As String
            Get
                Return Me.lunghezzaField
            End Get
            Set
                Me.lunghezzaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Compared with elemento_trasparente_singolo, this class replaces parete with parete_int and
    ''' parete_ext, has no superficie, and adds spessore_intercapedine, superfici_trattate and
    ''' emissivita. The two classes share no base type, so code handling both must branch on the
    ''' type or read their common properties separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class elemento_trasparente_doppio

        Private numeroField As String

        Private quantitaField As String

        ''' <summary>
        ''' The two parete values are independent strings. Nothing ties them to each other or to any
        ''' record elsewhere, and either may be Nothing, which drops just that element from the
        ''' output.
        ''' </summary>
        Private parete_intField As String

        Private parete_extField As String

        Private esposizioneField As String

        Private spessore_intercapedineField As String

        Private superfici_trattateField As String

        Private emissivitaField As String

        ''' <summary>
        ''' This child is optional by construction. Nothing omits the whole schermi_solari element,
        ''' and reading a record without it leaves this field Nothing, so callers must test it
        ''' before reading its members.
        ''' </summary>
        Private schermi_solariField As schermi_solari

        Private ostruzioniField As ostruzioni

        Private aggetti_orizzontaliField As aggetti_orizzontali

        Private aggetti_verticaliField As aggetti_verticali

        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property

        Public Property quantita() As String
            Get
                Return Me.quantitaField
            End Get
            Set
                Me.quantitaField = value
            End Set
        End Property

        Public Property parete_int() As String
            Get
                Return Me.parete_intField
            End Get
            Set
                Me.parete_intField = value
            End Set
        End Property

        Public Property parete_ext() As String
            Get
                Return Me.parete_extField
            End Get
            Set
                Me.parete_extField = value
            End Set
        End Property

        Public Property esposizione() As String
            Get
                Return Me.esposizioneField
            End Get
            Set
                Me.esposizioneField = value
            End Set
        End Property

        Public Property spessore_intercapedine() As String
            Get
                Return Me.spessore_intercapedineField
            End Get
            Set
                Me.spessore_intercapedineField = value
            End Set
        End Property

        Public Property superfici_trattate() As String
            Get
                Return Me.superfici_trattateField
            End Get
            Set
                Me.superfici_trattateField = value
            End Set
        End Property

        Public Property emissivita() As String
            Get
                Return Me.emissivitaField
            End Get
            Set
                Me.emissivitaField = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the reference as given. Two records sharing one schermi_solari
        ''' instance see each other's edits until a serialize and deserialize round trip splits them
        ''' into two objects.
        ''' </summary>
        Public Property schermi_solari() As schermi_solari
            Get
                Return Me.schermi_solariField
            End Get
            Set
                Me.schermi_solariField = value
            End Set
        End Property

        Public Property ostruzioni() As ostruzioni
            Get
                Return Me.ostruzioniField
            End Get
            Set
                Me.ostruzioniField = value
            End Set
        End Property

        Public Property aggetti_orizzontali() As aggetti_orizzontali
            Get
                Return Me.aggetti_orizzontaliField
            End Get
            Set
                Me.aggetti_orizzontaliField = value
            End Set
        End Property

        Public Property aggetti_verticali() As aggetti_verticali
            Get
                Return Me.aggetti_verticaliField
            End Get
            Set
                Me.aggetti_verticaliField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Used as a single optional child by both elemento_trasparente classes and both serra_
    ''' transparent classes. Its seven values are plain text with no relation enforced between them,
    ''' so trasm_solare and rifl_solare are stored as given, whatever their combined values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class schermi_solari

        Private grado_trasparenzaField As String

        Private coloreField As String

        Private tipo_schermoField As String

        Private trasm_solareField As String

        Private rifl_solareField As String

        Private fattore_solare_scherm_direttoField As String

        Private fattore_solare_scherm_diffusoField As String

        Public Property grado_trasparenza() As String
            Get
                Return Me.grado_trasparenzaField
            End Get
            Set
                Me.grado_trasparenzaField = value
            End Set
        End Property

        Public Property colore() As String
            Get
                Return Me.coloreField
            End Get
            Set
                Me.coloreField = value
            End Set
        End Property

        Public Property tipo_schermo() As String
            Get
                Return Me.tipo_schermoField
            End Get
            Set
                Me.tipo_schermoField = value
            End Set
        End Property

        Public Property trasm_solare() As String
            Get
                Return Me.trasm_solareField
            End Get
            Set
                Me.trasm_solareField = value
            End Set
        End Property

        Public Property rifl_solare() As String
            Get
                Return Me.rifl_solareField
            End Get
            Set
                Me.rifl_solareField = value
            End Set
        End Property

        ''' <summary>
        ''' The two fattore_solare_scherm properties are separate elements with no fallback between
        ''' them. If the input holds only one, the other stays Nothing after reading.
        ''' </summary>
        Public Property fattore_solare_scherm_diretto() As String
            Get
                Return Me.fattore_solare_scherm_direttoField
            End Get
            Set
                Me.fattore_solare_scherm_direttoField = value
            End Set
        End Property

        Public Property fattore_solare_scherm_diffuso() As String
            Get
                Return Me.fattore_solare_scherm_diffusoField
            End Get
            Set
                Me.fattore_solare_scherm_diffusoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Matches elemento_opaco from numero through esposizione, but has no inclinazione, no
    ''' ambiente_circostante pair and no ponti_termici array, and adds schermi_solari before the
    ''' shared ostruzioni and aggetti children.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class elemento_trasparente_singolo

        Private numeroField As String

        Private quantitaField As String

        Private pareteField As String

        Private superficieField As String

        Private esposizioneField As String

        Private schermi_solariField As schermi_solari

        Private ostruzioniField As ostruzioni

        Private aggetti_orizzontaliField As aggetti_orizzontali

        Private aggetti_verticaliField As aggetti_verticali

        ''' <summary>
        ''' No key is enforced. Two records with the same numero deserialize and serialize without
        ''' complaint, so any lookup by numero must decide how to treat duplicates.
        ''' </summary>
        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property

        Public Property quantita() As String
            Get
                Return Me.quantitaField
            End Get
            Set
                Me.quantitaField = value
            End Set
        End Property

        Public Property parete() As String
            Get
                Return Me.pareteField
            End Get
            Set
                Me.pareteField = value
            End Set
        End Property

        Public Property superficie() As String
            Get
                Return Me.superficieField
            End Get
            Set
                Me.superficieField = value
            End Set
        End Property

        Public Property esposizione() As String
            Get
                Return Me.esposizioneField
            End Get
            Set
                Me.esposizioneField = value
            End Set
        End Property

        Public Property schermi_solari() As schermi_solari
            Get
                Return Me.schermi_solariField
            End Get
            Set
                Me.schermi_solariField = value
            End Set
        End Property

        Public Property ostruzioni() As ostruzioni
            Get
                Return Me.ostruzioniField
            End Get
            Set
                Me.ostruzioniField = value
            End Set
        End Property

        Public Property aggetti_orizzontali() As aggetti_orizzontali
            Get
                Return Me.aggetti_orizzontaliField
            End Get
            Set
                Me.aggetti_orizzontaliField = value
            End Set
        End Property

        Public Property aggetti_verticali() As aggetti_verticali
            Get
                Return Me.aggetti_verticaliField
            End Get
            Set
                Me.aggetti_verticaliField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups three scalar values with a mixed list of element records. Unlike the top-level
    ''' element classes, the members of that list are the serra_ variants, each carrying an extra
    ''' collocazione value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class serra_solare

        ''' <summary>
        ''' The scalar values are declared before serra_elementi, so they are written ahead of the
        ''' wrapper element.
        ''' </summary>
        Private volume_serraField As String

        Private ricambi_serraField As String

        Private apribileField As String

        ''' <summary>
        ''' Typed as Object so one array can hold the three serra_ element classes in document
        ''' order. The class is decided for each item, not for the array as a whole.
        ''' </summary>
        Private serra_elementiField() As Object

        Public Property volume_serra() As String
            Get
                Return Me.volume_serraField
            End Get
            Set
                Me.volume_serraField = value
            End Set
        End Property

        Public Property ricambi_serra() As String
            Get
                Return Me.ricambi_serraField
            End Get
            Set
                Me.ricambi_serraField = value
            End Set
        End Property

        Public Property apribile() As String
            Get
                Return Me.apribileField
            End Get
            Set
                Me.apribileField = value
            End Set
        End Property

        ''' <summary>
        ''' Each XmlArrayItem maps a child element name to a class. On reading, a
        ''' serra_elemento_trasparente_singolo child becomes that class. On writing, an item's
        ''' runtime type picks its element name. An item of any other type, such as an
        ''' elemento_opaco put here, makes Serialize throw InvalidOperationException. A wrapper
        ''' holding an opaque, a single and then a double child reads back as a three-item array in
        ''' that order.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("serra_elemento_opaco", GetType(serra_elemento_opaco), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("serra_elemento_trasparente_doppio", GetType(serra_elemento_trasparente_doppio), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("serra_elemento_trasparente_singolo", GetType(serra_elemento_trasparente_singolo), IsNullable:=false)>  _
        Public Property serra_elementi() As Object()
            Get
                Return Me.serra_elementiField
            End Get
            Set
                Me.serra_elementiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A separate copy of the elemento_opaco shape, with collocazione first and without
    ''' zona_ambiente_circostante or ponti_termici. There is no inheritance or conversion between
    ''' the two, so turning one into the other means copying the shared properties one by one and
    ''' deciding what to do with the rest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class serra_elemento_opaco

        Private collocazioneField As String

        Private numeroField As String

        Private quantitaField As String

        Private pareteField As String

        Private superficieField As String

        Private esposizioneField As String

        Private inclinazioneField As String

        Private ambiente_circostanteField As String

        Private ostruzioniField As ostruzioni

        Private aggetti_orizzontaliField As aggetti_orizzontali

        Private aggetti_verticaliField As aggetti_verticali

        ''' <summary>
        ''' Declared first, so it is written before numero in the element's output. As elsewhere,
        ''' Nothing omits it.
        ''' </summary>
        Public Property collocazione() As String
            Get
                Return Me.collocazioneField
            End Get
            Set
                Me.collocazioneField = value
            End Set
        End Property

        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property

        Public Property quantita() As String
            Get
                Return Me.quantitaField
            End Get
            Set
                Me.quantitaField = value
            End Set
        End Property

        Public Property parete() As String
            Get
                Return Me.pareteField
            End Get
            Set
                Me.pareteField = value
            End Set
        End Property

        Public Property superficie() As String
            Get
                Return Me.superficieField
            End Get
            Set
                Me.superficieField = value
            End Set
        End Property

        Public Property esposizione() As String
            Get
                Return Me.esposizioneField
            End Get
            Set
                Me.esposizioneField = value
            End Set
        End Property

        Public Property inclinazione() As String
            Get
                Return Me.inclinazioneField
            End Get
            Set
                Me.inclinazioneField = value
            End Set
        End Property

        Public Property ambiente_circostante() As String
            Get
                Return Me.ambiente_circostanteField
            End Get
            Set
                Me.ambiente_circostanteField = value
            End Set
        End Property

        Public Property ostruzioni() As ostruzioni
            Get
                Return Me.ostruzioniField
            End Get
            Set
                Me.ostruzioniField = value
            End Set
        End Property

        Public Property aggetti_orizzontali() As aggetti_orizzontali
            Get
                Return Me.aggetti_orizzontaliField
            End Get
            Set
                Me.aggetti_orizzontaliField = value
            End Set
        End Property

        Public Property aggetti_verticali() As aggetti_verticali
            Get
                Return Me.aggetti_verticaliField
            End Get
            Set
                Me.aggetti_verticaliField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Mirrors elemento_trasparente_doppio field for field, with collocazione added in front. A
    ''' change to one shape is not reflected in the other, so both classes must be edited together
    ''' to keep serra and non-serra records alike.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class serra_elemento_trasparente_doppio

        Private collocazioneField As String

        Private numeroField As String

        Private quantitaField As String

        Private parete_intField As String

        Private parete_extField As String

        Private esposizioneField As String

        Private spessore_intercapedineField As String

        Private superfici_trattateField As String

        Private emissivitaField As String

        Private schermi_solariField As schermi_solari

        Private ostruzioniField As ostruzioni

        Private aggetti_orizzontaliField As aggetti_orizzontali

        Private aggetti_verticaliField As aggetti_verticali

        Public Property collocazione() As String
            Get
                Return Me.collocazioneField
            End Get
            Set
                Me.collocazioneField = value
            End Set
        End Property

        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property

        Public Property quantita() As String
            Get
                Return Me.quantitaField
            End Get
            Set
                Me.quantitaField = value
            End Set
        End Property

        Public Property parete_int() As String
            Get
                Return Me.parete_intField
            End Get
            Set
                Me.parete_intField = value
            End Set
        End Property

        Public Property parete_ext() As String
            Get
                Return Me.parete_extField
            End Get
            Set
                Me.parete_extField = value
            End Set
        End Property

        Public Property esposizione() As String
            Get
                Return Me.esposizioneField
            End Get
            Set
                Me.esposizioneField = value
            End Set
        End Property

        Public Property spessore_intercapedine() As String
            Get
                Return Me.spessore_intercapedineField
            End Get
            Set
                Me.spessore_intercapedineField = value
            End Set
        End Property

        Public Property superfici_trattate() As String
            Get
                Return Me.superfici_trattateField
            End Get
            Set
                Me.superfici_trattateField = value
            End Set
        End Property

        Public Property emissivita() As String
            Get
                Return Me.emissivitaField
            End Get
            Set
                Me.emissivitaField = value
            End Set
        End Property

        Public Property schermi_solari() As schermi_solari
            Get
                Return Me.schermi_solariField
            End Get
            Set
                Me.schermi_solariField = value
            End Set
        End Property

        Public Property ostruzioni() As ostruzioni
            Get
                Return Me.ostruzioniField
            End Get
            Set
                Me.ostruzioniField = value
            End Set
        End Property

        Public Property aggetti_orizzontali() As aggetti_orizzontali
            Get
                Return Me.aggetti_orizzontaliField
            End Get
            Set
                Me.aggetti_orizzontaliField = value
            End Set
        End Property

        Public Property aggetti_verticali() As aggetti_verticali
            Get
                Return Me.aggetti_verticaliField
            End Get
            Set
                Me.aggetti_verticaliField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Mirrors elemento_trasparente_singolo with collocazione added in front. Inside
    ''' serra_solare.serra_elementi, its element name comes from the XmlArrayItem attribute there;
    ''' its own XmlRoot applies only when it is serialized on its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class serra_elemento_trasparente_singolo

        Private collocazioneField As String

        Private numeroField As String

        Private quantitaField As String

        Private pareteField As String

        Private superficieField As String

        Private esposizioneField As String

        Private schermi_solariField As schermi_solari

        Private ostruzioniField As ostruzioni

        Private aggetti_orizzontaliField As aggetti_orizzontali

        Private aggetti_verticaliField As aggetti_verticali

        Public Property collocazione() As String
            Get
                Return Me.collocazioneField
            End Get
            Set
                Me.collocazioneField = value
            End Set
        End Property

        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property

        Public Property quantita() As String
            Get
                Return Me.quantitaField
            End Get
            Set
                Me.quantitaField = value
            End Set
        End Property

        Public Property parete() As String
            Get
                Return Me.pareteField
            End Get
            Set
                Me.pareteField = value
            End Set
        End Property

        Public Property superficie() As String
            Get
                Return Me.superficieField
            End Get
            Set
                Me.superficieField = value
            End Set
        End Property

        Public Property esposizione() As String
            Get
                Return Me.esposizioneField
            End Get
            Set
                Me.esposizioneField = value
            End Set
        End Property

        Public Property schermi_solari() As schermi_solari
            Get
                Return Me.schermi_solariField
            End Get
            Set
                Me.schermi_solariField = value
            End Set
        End Property

        Public Property ostruzioni() As ostruzioni
            Get
                Return Me.ostruzioniField
            End Get
            Set
                Me.ostruzioniField = value
            End Set
        End Property

        Public Property aggetti_orizzontali() As aggetti_orizzontali
            Get
                Return Me.aggetti_orizzontaliField
            End Get
            Set
                Me.aggetti_orizzontaliField = value
            End Set
        End Property

        Public Property aggetti_verticali() As aggetti_verticali
            Get
                Return Me.aggetti_verticaliField
            End Get
            Set
                Me.aggetti_verticaliField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Two text values plus an array of apparecchiatura records. As with the other arrays, a
    ''' Nothing array omits the apparecchiature wrapper, while an empty one writes it with no
    ''' children.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class vapore_acqua

        Private attivitaField As String

        Private fatt_pres_medio_giornoField As String

        Private apparecchiatureField() As apparecchiatura

        Public Property attivita() As String
            Get
                Return Me.attivitaField
            End Get
            Set
                Me.attivitaField = value
            End Set
        End Property

        Public Property fatt_pres_medio_giorno() As String
            Get
                Return Me.fatt_pres_medio_giornoField
            End Get
            Set
                Me.fatt_pres_medio_giornoField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry becomes an apparecchiatura child of the apparecchiature wrapper. An input
        ''' with three such children reads back as an array of length 3, and a Nothing entry is not
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("apparecchiatura", IsNullable:=false)>  _
        Public Property apparecchiature() As apparecchiatura()
            Get
                Return Me.apparecchiatureField
            End Get
            Set
                Me.apparecchiatureField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A flat record of four text values with no nested types. None is required by the code, so a
    ''' fresh instance serializes as an empty acs element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class acs

        Private produzioneField As String

        Private tipo_attivitaField As String

        Private stelleField As String

        Private nuField As String

        Public Property produzione() As String
            Get
                Return Me.produzioneField
            End Get
            Set
                Me.produzioneField = value
            End Set
        End Property

        Public Property tipo_attivita() As String
            Get
                Return Me.tipo_attivitaField
            End Get
            Set
                Me.tipo_attivitaField = value
            End Set
        End Property

        Public Property stelle() As String
            Get
                Return Me.stelleField
            End Get
            Set
                Me.stelleField = value
            End Set
        End Property

        Public Property nu() As String
            Get
                Return Me.nuField
            End Get
            Set
                Me.nuField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Nine text values plus an array of proprieta_luminosa records. Each value, the array
    ''' included, can be absent independently without any error on reading or writing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class dati_ambiente_illuminazione

        Private ambiente_illuminazioneField As String

        Private descrizioneField As String

        Private superficieField As String

        Private fattore_trasmissione_luminosaField As String

        Private potenza_installataField As String

        Private superficie_vetrata_doppia_pelleField As String

        Private dest_uso_illuminazioneField As String

        ''' <summary>
        ''' Stored as a String rather than a Boolean, so whatever token the input uses is kept. A
        ''' caller testing it with Boolean.Parse accepts only True or False in any letter case, with
        ''' surrounding whitespace trimmed, and gets FormatException on forms such as 1.
        ''' </summary>
        Private sistema_accensione_centralizzatoField As String

        ''' <summary>
        ''' Despite the number in its name, this is plain text like the others, and no comparison
        ''' against any threshold happens here. Converting it has the same Boolean.Parse limits as
        ''' sistema_accensione_centralizzato.
        ''' </summary>
        Private sup_utile_maggiore_30Field As String

        Private proprieta_luminoseField() As proprieta_luminosa

        Public Property ambiente_illuminazione() As String
            Get
                Return Me.ambiente_illuminazioneField
            End Get
            Set
                Me.ambiente_illuminazioneField = value
            End Set
        End Property

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property

        Public Property superficie() As String
            Get
                Return Me.superficieField
            End Get
            Set
                Me.superficieField = value
            End Set
        End Property

        Public Property fattore_trasmissione_luminosa() As String
            Get
                Return Me.fattore_trasmissione_luminosaField
            End Get
            Set
                Me.fattore_trasmissione_luminosaField = value
            End Set
        End Property

        Public Property potenza_installata() As String
            Get
                Return Me.potenza_installataField
            End Get
            Set
                Me.potenza_installataField = value
            End Set
        End Property

        Public Property superficie_vetrata_doppia_pelle() As String
            Get
                Return Me.superficie_vetrata_doppia_pelleField
            End Get
            Set
                Me.superficie_vetrata_doppia_pelleField = value
            End Set
        End Property

        Public Property dest_uso_illuminazione() As String
            Get
                Return Me.dest_uso_illuminazioneField
            End Get
            Set
                Me.dest_uso_illuminazioneField = value
            End Set
        End Property

        Public Property sistema_accensione_centralizzato() As String
            Get
                Return Me.sistema_accensione_centralizzatoField
            End Get
            Set
                Me.sistema_accensione_centralizzatoField = value
            End Set
        End Property

        Public Property sup_utile_maggiore_30() As String
            Get
                Return Me.sup_utile_maggiore_30Field
            End Get
            Set
                Me.sup_utile_maggiore_30Field = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as a proprieta_luminose wrapper with one proprieta_luminosa child per entry.
        ''' A Nothing array drops the wrapper, and an empty one writes it bare.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("proprieta_luminosa", IsNullable:=false)>  _
        Public Property proprieta_luminose() As proprieta_luminosa()
            Get
                Return Me.proprieta_luminoseField
            End Get
            Set
                Me.proprieta_luminoseField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a numero and a descrizione_zona, plus twelve t_ambiente_circostante_ values with
    ''' suffixes gen through dic. These are separate properties instead of an array, so code that
    ''' loops over them must name all twelve or use reflection. Each is its own element and may be
    ''' absent independently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
    Public Class zona

        Private numeroField As String

        Private t_ambiente_circostante_genField As String

        Private t_ambiente_circostante_febField As String

        Private t_ambiente_circostante_marField As String

        Private t_ambiente_circostante_aprField As String

        Private t_ambiente_circostante_magField As String

        Private t_ambiente_circostante_giuField As String

        Private t_ambiente_circostante_lugField As String

        Private t_ambiente_circostante_agoField As String

        Private t_ambiente_circostante_setField As String

        Private t_ambiente_circostante_ottField As String

        Private t_ambiente_circostante_novField As String

        Private t_ambiente_circostante_dicField As String

        Private descrizione_zonaField As String

        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property

        ''' <summary>
        ''' The twelve properties are declared in suffix order from gen to dic, which is also their
        ''' output order. A missing element among them leaves only that one Nothing.
        ''' </summary>
        Public Property t_ambiente_circostante_gen() As String
            Get
                Return Me.t_ambiente_circostante_genField
            End Get
            Set
                Me.t_ambiente_circostante_genField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_feb() As String
            Get
                Return Me.t_ambiente_circostante_febField
            End Get
            Set
                Me.t_ambiente_circostante_febField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_mar() As String
            Get
                Return Me.t_ambiente_circostante_marField
            End Get
            Set
                Me.t_ambiente_circostante_marField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_apr() As String
            Get
                Return Me.t_ambiente_circostante_aprField
            End Get
            Set
                Me.t_ambiente_circostante_aprField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_mag() As String
            Get
                Return Me.t_ambiente_circostante_magField
            End Get
            Set
                Me.t_ambiente_circostante_magField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_giu() As String
            Get
                Return Me.t_ambiente_circostante_giuField
            End Get
            Set
                Me.t_ambiente_circostante_giuField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_lug() As String
            Get
                Return Me.t_ambiente_circostante_lugField
            End Get
            Set
                Me.t_ambiente_circostante_lugField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_ago() As String
            Get
                Return Me.t_ambiente_circostante_agoField
            End Get
            Set
                Me.t_ambiente_circostante_agoField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_set() As String
            Get
                Return Me.t_ambiente_circostante_setField
            End Get
            Set
                Me.t_ambiente_circostante_setField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_ott() As String
            Get
                Return Me.t_ambiente_circostante_ottField
            End Get
            Set
                Me.t_ambiente_circostante_ottField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_nov() As String
            Get
                Return Me.t_ambiente_circostante_novField
            End Get
            Set
                Me.t_ambiente_circostante_novField = value
            End Set
        End Property

        Public Property t_ambiente_circostante_dic() As String
            Get
                Return Me.t_ambiente_circostante_dicField
            End Get
            Set
                Me.t_ambiente_circostante_dicField = value
            End Set
        End Property

        ''' <summary>
        ''' Declared after the twelve values, so it is written last even though it applies to the
        ''' whole record.
        ''' </summary>
        Public Property descrizione_zona() As String
            Get
                Return Me.descrizione_zonaField
            End Get
            Set
                Me.descrizione_zonaField = value
            End Set
        End Property
    End Class
End Namespace

' Holds record classes that XmlSerializer turns into XML and reads back, with class and property
' names used as element names and no XML namespace. dati_sistema_impiantistico and
' dati_ramificazione are the aggregating records. They hold references to distribuzione, accumulo
' and other sub-records, and dati_sistema_impiantistico also holds a list of tratto_rete segments.
' strutture and serra_elementi carry ordered lists of mixed object types, where each element name
' comes from the item's runtime type. distribuzione and accumulo instead pair a String array with
' a parallel choice array that names each value's element. No logic runs here, and every leaf
' value is a String, so parsing, validation and consistency checks fall to the code that reads or
' fills these objects.
Imports System.Xml.Serialization

Namespace CENED_1_2

    '''<remarks/>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot(Namespace:="", IsNullable:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    Public Class tratto_rete

        ''' <summary>
        ''' tratto_rete is a flat record of string values, each private field backing one public
        ''' property. No property carries an XmlElement attribute, so the property name itself is
        ''' the element name; renaming a property changes the document format and stops existing
        ''' files from mapping onto it. Instances appear as &lt;tratto_rete&gt; children inside
        ''' dati_sistema_impiantistico.tratti_rete, or as a root element with no namespace.
        ''' </summary>
        Private codice_trattoField As String

        Private descrizioneField As String

        Private tipologiaField As String

        ''' <summary>
        ''' lunghezza and trasmittanza keep their text exactly as read; nothing here converts them
        ''' to numbers, so a value like "12,5" is carried as those four characters and any numeric
        ''' parsing is up to the consumer.
        ''' </summary>
        Private lunghezzaField As String

        Private trasmittanzaField As String

        Private ubicazioneField As String

        ''' <summary>
        ''' These two temperature fields are independent of the twelve temp_ fields that follow;
        ''' nothing in the class keeps them consistent with one another.
        ''' </summary>
        Private temperatura_media_circuito_primarioField As String

        Private temperatura_fluido_termovettoreField As String

        ''' <summary>
        ''' Twelve temp_ fields follow, each serialized as its own element. An unset one (Nothing)
        ''' is left out of the written XML entirely, while an empty string produces an empty
        ''' element.
        ''' </summary>
        Private temp_genField As String

        Private temp_febField As String

        Private temp_marField As String

        Private temp_aprField As String

        Private temp_magField As String

        Private temp_giuField As String

        Private temp_lugField As String

        Private temp_agoField As String

        Private temp_setField As String

        Private temp_ottField As String

        Private temp_novField As String

        Private temp_dicField As String

        '''<remarks/>
        Public Property codice_tratto() As String
            Get
                ' Returns the stored reference as is; after deserialization it is Nothing when the
                ' source XML had no codice_tratto element.
                Return Me.codice_trattoField
            End Get
            Set(ByVal value As String)
                ' Stores any string without checks, including Nothing or an empty string; every
                ' setter in this class follows the same rule.
                Me.codice_trattoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property tipologia() As String
            Get
                Return Me.tipologiaField
            End Get
            Set(ByVal value As String)
                Me.tipologiaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property lunghezza() As String
            Get
                Return Me.lunghezzaField
            End Get
            Set(ByVal value As String)
                Me.lunghezzaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanza() As String
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As String)
                Me.trasmittanzaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ubicazione() As String
            Get
                Return Me.ubicazioneField
            End Get
            Set(ByVal value As String)
                Me.ubicazioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temperatura_media_circuito_primario() As String
            Get
                Return Me.temperatura_media_circuito_primarioField
            End Get
            Set(ByVal value As String)
                Me.temperatura_media_circuito_primarioField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temperatura_fluido_termovettore() As String
            Get
                Return Me.temperatura_fluido_termovettoreField
            End Get
            Set(ByVal value As String)
                Me.temperatura_fluido_termovettoreField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_gen() As String
            Get
                Return Me.temp_genField
            End Get
            Set(ByVal value As String)
                ' Changing temp_gen replaces only this field; the other temp_ values and the two
                ' temperature fields above stay as they were.
                Me.temp_genField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_feb() As String
            Get
                Return Me.temp_febField
            End Get
            Set(ByVal value As String)
                Me.temp_febField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_mar() As String
            Get
                Return Me.temp_marField
            End Get
            Set(ByVal value As String)
                Me.temp_marField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_apr() As String
            Get
                Return Me.temp_aprField
            End Get
            Set(ByVal value As String)
                Me.temp_aprField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_mag() As String
            Get
                Return Me.temp_magField
            End Get
            Set(ByVal value As String)
                Me.temp_magField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_giu() As String
            Get
                Return Me.temp_giuField
            End Get
            Set(ByVal value As String)
                Me.temp_giuField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_lug() As String
            Get
                Return Me.temp_lugField
            End Get
            Set(ByVal value As String)
                Me.temp_lugField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_ago() As String
            Get
                Return Me.temp_agoField
            End Get
            Set(ByVal value As String)
                Me.temp_agoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_set() As String
            Get
                Return Me.temp_setField
            End Get
            Set(ByVal value As String)
                Me.temp_setField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_ott() As String
            Get
                Return Me.temp_ottField
            End Get
            Set(ByVal value As String)
                Me.temp_ottField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_nov() As String
            Get
                Return Me.temp_novField
            End Get
            Set(ByVal value As String)
                Me.temp_novField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temp_dic() As String
            Get
                Return Me.temp_dicField
            End Get
            Set(ByVal value As String)
                ' This is the last of the twelve temp_ setters. tratto_rete has no constructor, so
                ' every field starts as Nothing until it is assigned or read from XML.
                Me.temp_dicField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot(Namespace:="", IsNullable:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    Public Class teleriscaldamento

        ''' <summary>
        ''' teleriscaldamento is another flat string record with the same mapping rules as
        ''' tratto_rete: element names come from property names, and a missing element leaves its
        ''' field Nothing. No class in this file has a teleriscaldamento property.
        ''' </summary>
        Private codice_generatoreField As String

        ''' <summary>
        ''' indice is text, not an integer, so ordering objects by it compares strings, e.g. "10"
        ''' sorts before "9", unless the caller parses it first.
        ''' </summary>
        Private indiceField As String

        Private descrizioneField As String

        Private combustibileField As String

        ''' <summary>
        ''' potenza_termica_nominale and the two fattore_ fields are raw text; no range check here
        ''' stops a negative, empty or non-numeric value.
        ''' </summary>
        Private potenza_termica_nominaleField As String

        Private fattore_di_perditaField As String

        Private fattore_conversione_energia_primariaField As String

        Private kssField As String

        Private ubicazioneField As String

        Private temperatura_mediaField As String

        '''<remarks/>
        Public Property codice_generatore() As String
            Get
                ' Returns Nothing until either the setter runs or the serializer fills the field
                ' from a codice_generatore element.
                Return Me.codice_generatoreField
            End Get
            Set(ByVal value As String)
                Me.codice_generatoreField = value
            End Set
        End Property

        '''<remarks/>
        Public Property indice() As String
            Get
                Return Me.indiceField
            End Get
            Set(ByVal value As String)
                Me.indiceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property combustibile() As String
            Get
                Return Me.combustibileField
            End Get
            Set(ByVal value As String)
                Me.combustibileField = value
            End Set
        End Property

        '''<remarks/>
        Public Property potenza_termica_nominale() As String
            Get
                Return Me.potenza_termica_nominaleField
            End Get
            Set(ByVal value As String)
                ' Stores the caller's text unchanged; any unit or decimal separator in it travels
                ' into the XML as written.
                Me.potenza_termica_nominaleField = value
            End Set
        End Property

        '''<remarks/>
        Public Property fattore_di_perdita() As String
            Get
                Return Me.fattore_di_perditaField
            End Get
            Set(ByVal value As String)
                Me.fattore_di_perditaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property fattore_conversione_energia_primaria() As String
            Get
                Return Me.fattore_conversione_energia_primariaField
            End Get
            Set(ByVal value As String)
                Me.fattore_conversione_energia_primariaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property kss() As String
            Get
                Return Me.kssField
            End Get
            Set(ByVal value As String)
                Me.kssField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ubicazione() As String
            Get
                Return Me.ubicazioneField
            End Get
            Set(ByVal value As String)
                Me.ubicazioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property temperatura_media() As String
            Get
                Return Me.temperatura_mediaField
            End Get
            Set(ByVal value As String)
                ' Setting temperatura_media touches no other field; each value in
                ' teleriscaldamento is stored independently.
                Me.temperatura_mediaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot(Namespace:="", IsNullable:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    Public Class strutture

        ''' <summary>
        ''' Holds an ordered, mixed list of structure objects. The three XmlElement attributes on
        ''' Items map each allowed runtime type to an element name, so the serializer picks the name
        ''' from each item's actual type: a struttura_utente instance is written as
        ''' &lt;struttura_utente&gt;. On reading, each of those three elements becomes an object of
        ''' the matching type, kept in document order.
        ''' </summary>
        Private itemsField As Object()

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("struttura_cened", GetType(struttura_cened)), _
         System.Xml.Serialization.XmlElementAttribute("struttura_da_scheda_tecnica", GetType(struttura_da_scheda_tecnica)), _
         System.Xml.Serialization.XmlElementAttribute("struttura_utente", GetType(struttura_utente))> _
        Public Property Items() As Object()
            Get
                ' The array is typed As Object, so callers test each entry's type (TypeOf ... Is)
                ' before casting it to one of the three mapped types.
                Return Me.itemsField
            End Get
            Set(ByVal value As Object())
                ' Any object can be stored, but serializing throws InvalidOperationException if an
                ' entry's type is not one of the three mapped on Items.
                Me.itemsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot(Namespace:="", IsNullable:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    Public Class dati_sistema_impiantistico

        ''' <summary>
        ''' Groups three string headers with four sub-records and a list of network segments. Each
        ''' sub-record property becomes a child element named after the property, with that object's
        ''' own members nested inside; a sub-record left Nothing is simply omitted.
        ''' </summary>
        Private sistema_impiantisticoField As String

        Private descrizioneField As String

        Private servizioField As String

        ''' <summary>
        ''' These four fields hold object references, not copies. Assigning the same distribuzione
        ''' or accumulo instance to two parents makes them share it, so an edit through one parent
        ''' shows through the other.
        ''' </summary>
        Private emissioneField As emissione

        Private controlloField As controllo

        Private distribuzioneField As distribuzione

        Private accumuloField As accumulo

        ''' <summary>
        ''' If this is Nothing, no &lt;tratti_rete&gt; wrapper is written at all; an empty array
        ''' writes an empty wrapper element.
        ''' </summary>
        Private tratti_reteField As tratto_rete()

        '''<remarks/>
        Public Property sistema_impiantistico() As String
            Get
                Return Me.sistema_impiantisticoField
            End Get
            Set(ByVal value As String)
                Me.sistema_impiantisticoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property servizio() As String
            Get
                Return Me.servizioField
            End Get
            Set(ByVal value As String)
                Me.servizioField = value
            End Set
        End Property

        '''<remarks/>
        Public Property emissione() As emissione
            Get
                Return Me.emissioneField
            End Get
            Set(ByVal value As emissione)
                Me.emissioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property controllo() As controllo
            Get
                Return Me.controlloField
            End Get
            Set(ByVal value As controllo)
                Me.controlloField = value
            End Set
        End Property

        '''<remarks/>
        Public Property distribuzione() As distribuzione
            Get
                Return Me.distribuzioneField
            End Get
            Set(ByVal value As distribuzione)
                Me.distribuzioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property accumulo() As accumulo
            Get
                Return Me.accumuloField
            End Get
            Set(ByVal value As accumulo)
                Me.accumuloField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("tratto_rete", IsNullable:=False)> _
        Public Property tratti_rete() As tratto_rete()
            Get
                ' Because of XmlArrayItem, the XML is a <tratti_rete> wrapper whose children are
                ' each <tratto_rete>. With IsNullable False, a Nothing entry in the array is
                ' skipped rather than written with xsi:nil.
                Return Me.tratti_reteField
            End Get
            Set(ByVal value As tratto_rete())
                ' Stores the caller's array itself, so later edits to its elements show through
                ' this property; adding a segment means assigning a new, longer array.
                Me.tratti_reteField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot(Namespace:="", IsNullable:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    Public Class distribuzione

        ''' <summary>
        ''' Holds the values of distribuzione as strings, while the element name for each value
        ''' comes from the parallel ItemsElementName array. All ten allowed elements share the type
        ''' String, so the serializer cannot infer a name from the value's type. XmlChoiceIdentifier
        ''' on Items therefore directs it to ItemsElementName.
        ''' </summary>
        Private itemsField() As String

        ''' <summary>
        ''' Must have the same length as itemsField and line up with it index by index: entry i
        ''' names the element written for itemsField(i).
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType1

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("anno_installazione_acs", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("circuito_primario", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("elettropompa", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("impianto_temp_variabile", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("isolamento", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("potenza_elettrica", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("rendimento", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("tipo_funzionamento", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("tipo_impianto", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("tipologia", GetType(String)), _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")> _
        Public Property Items() As String()
            Get
                ' Example: Items = {"0.9", "1"} with ItemsElementName = {rendimento, isolamento}
                ' (the ItemsChoiceType1 members of those names) writes
                ' <rendimento>0.9</rendimento> followed by <isolamento>1</isolamento>, in array
                ' order.
                Return Me.itemsField
            End Get
            Set(ByVal value As String())
                ' Replacing Items alone breaks the pairing, so ItemsElementName must be set to a
                ' matching array at the same time. Nothing here rejects a name used twice, so
                ' duplicate elements are written as given.
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"), _
         System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemsElementName() As ItemsChoiceType1()
            Get
                ' Because of XmlIgnore, this never appears in the XML as its own element; on
                ' reading, the serializer fills it in step with Items from the names of the
                ' elements it meets.
                Return Me.itemsElementNameField
            End Get
            Set(ByVal value As ItemsChoiceType1())
                ' Stores the array reference only; leaving it shorter than Items leaves some
                ' values without an element name for the next serialization.
                Me.itemsElementNameField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot(Namespace:="", IsNullable:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    Public Class accumulo

        ''' <summary>
        ''' Uses the same choice pattern as distribuzione, but with ItemsChoiceType2 and
        ''' twenty-three allowed element names, twelve of them temp_ names. A single value is found
        ''' by scanning ItemsElementName for the wanted name and reading Items at that index.
        ''' </summary>
        Private itemsField() As String

        ''' <summary>
        ''' Parallel to itemsField: entry i gives the element name for itemsField(i), so the two
        ''' arrays are built and replaced together.
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType2

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("anno_installazione", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("coefficiente_perdita", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("conduttivita_isolante", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("dispersione_termica", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("potenza_elettrica", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("resistenza_back_up", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("spessore_isolante", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("superficie_serbatoio", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_ago", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_apr", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_dic", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_feb", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_gen", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_giu", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_lug", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_mag", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_mar", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_nov", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_ott", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temp_set", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("temperatura_media", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("ubicazione", GetType(String)), _
         System.Xml.Serialization.XmlElementAttribute("volume", GetType(String)), _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")> _
        Public Property Items() As String()
            Get
                ' An element the document omits is simply absent from both arrays, so a lookup by
                ' name must handle not finding it rather than assume a fixed position.
                Return Me.itemsField
            End Get
            Set(ByVal value As String())
                ' Like the setter in distribuzione, this replaces only the values; the names in
                ' ItemsElementName are not adjusted to match.
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"), _
         System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemsElementName() As ItemsChoiceType2()
            Get
                ' Not serialized itself; it only tells the serializer which of the twenty-three
                ' names to use for each value in Items.
                Return Me.itemsElementNameField
            End Get
            Set(ByVal value As ItemsChoiceType2())
                Me.itemsElementNameField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot(Namespace:="", IsNullable:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    Public Class serra_elementi

        ''' <summary>
        ''' Works like strutture: an ordered, mixed list in which each entry's element name is taken
        ''' from its runtime type, with serra_elemento_opaco, serra_elemento_trasparente_doppio and
        ''' serra_elemento_trasparente_singolo as the three mapped types.
        ''' </summary>
        Private itemsField() As Object

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("serra_elemento_opaco", GetType(serra_elemento_opaco)), _
         System.Xml.Serialization.XmlElementAttribute("serra_elemento_trasparente_doppio", GetType(serra_elemento_trasparente_doppio)), _
         System.Xml.Serialization.XmlElementAttribute("serra_elemento_trasparente_singolo", GetType(serra_elemento_trasparente_singolo))> _
        Public Property Items() As Object()
            Get
                ' Entries come back in document order as instances of those three types; callers
                ' check each entry's type before casting.
                Return Me.itemsField
            End Get
            Set(ByVal value As Object())
                ' An entry of any other type makes serialization throw; Nothing for the whole
                ' array means no item elements are written.
                Me.itemsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot(Namespace:="", IsNullable:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    Public Class risultati

        ''' <summary>
        ''' A flat record of twenty string values, each written as an element named after its
        ''' property. Figures such as eph or co2 are stored exactly as supplied, so any arithmetic
        ''' on them needs parsing first.
        ''' </summary>
        Private ephField As String

        Private epwField As String

        Private eplField As String

        Private eghField As String

        Private egwField As String

        Private eglField As String

        Private eghwField As String

        Private ethField As String

        Private etwField As String

        Private etcField As String

        Private solare_riscaldamentoField As String

        Private solare_acsField As String

        Private solare_fotovoltaicoField As String

        Private classeField As String

        ''' <summary>
        ''' key is an ordinary element named key; nothing in this class computes it or checks it
        ''' against the other values.
        ''' </summary>
        Private keyField As String

        Private co2Field As String

        Private superficieutileField As String

        Private superficieinvolucroField As String

        Private volumelordoField As String

        ''' <summary>
        ''' No property in risultati is derived from another; each setter changes only its own
        ''' field, so keeping the values consistent is the caller's job.
        ''' </summary>
        Private rapportosvField As String

        '''<remarks/>
        Public Property eph() As String
            Get
                Return Me.ephField
            End Get
            Set(ByVal value As String)
                Me.ephField = value
            End Set
        End Property

        '''<remarks/>
        Public Property epw() As String
            Get
                Return Me.epwField
            End Get
            Set(ByVal value As String)
                Me.epwField = value
            End Set
        End Property

        '''<remarks/>
        Public Property epl() As String
            Get
                Return Me.eplField
            End Get
            Set(ByVal value As String)
                Me.eplField = value
            End Set
        End Property

        '''<remarks/>
        Public Property egh() As String
            Get
                Return Me.eghField
            End Get
            Set(ByVal value As String)
                Me.eghField = value
            End Set
        End Property

        '''<remarks/>
        Public Property egw() As String
            Get
                Return Me.egwField
            End Get
            Set(ByVal value As String)
                Me.egwField = value
            End Set
        End Property

        '''<remarks/>
        Public Property egl() As String
            Get
                Return Me.eglField
            End Get
            Set(ByVal value As String)
                Me.eglField = value
            End Set
        End Property

        '''<remarks/>
        Public Property eghw() As String
            Get
                Return Me.eghwField
            End Get
            Set(ByVal value As String)
                Me.eghwField = value
            End Set
        End Property

        '''<remarks/>
        Public Property eth() As String
            Get
                Return Me.ethField
            End Get
            Set(ByVal value As String)
                Me.ethField = value
            End Set
        End Property

        '''<remarks/>
        Public Property etw() As String
            Get
                Return Me.etwField
            End Get
            Set(ByVal value As String)
                Me.etwField = value
            End Set
        End Property

        '''<remarks/>
        Public Property etc() As String
            Get
                ' The property named etc is a legal VB identifier and maps to an element named etc
                ' like any other.
                Return Me.etcField
            End Get
            Set(ByVal value As String)
                Me.etcField = value
            End Set
        End Property

        '''<remarks/>
        Public Property solare_riscaldamento() As String
            Get
                Return Me.solare_riscaldamentoField
            End Get
            Set(ByVal value As String)
                Me.solare_riscaldamentoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property solare_acs() As String
            Get
                Return Me.solare_acsField
            End Get
            Set(ByVal value As String)
                Me.solare_acsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property solare_fotovoltaico() As String
            Get
                Return Me.solare_fotovoltaicoField
            End Get
            Set(ByVal value As String)
                Me.solare_fotovoltaicoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property classe() As String
            Get
                Return Me.classeField
            End Get
            Set(ByVal value As String)
                ' classe is kept as text, so any comparison between two results' classe values is
                ' a string comparison unless the caller converts them.
                Me.classeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property key() As String
            Get
                Return Me.keyField
            End Get
            Set(ByVal value As String)
                Me.keyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property co2() As String
            Get
                Return Me.co2Field
            End Get
            Set(ByVal value As String)
                Me.co2Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property superficieutile() As String
            Get
                Return Me.superficieutileField
            End Get
            Set(ByVal value As String)
                Me.superficieutileField = value
            End Set
        End Property

        '''<remarks/>
        Public Property superficieinvolucro() As String
            Get
                Return Me.superficieinvolucroField
            End Get
            Set(ByVal value As String)
                Me.superficieinvolucroField = value
            End Set
        End Property

        '''<remarks/>
        Public Property volumelordo() As String
            Get
                Return Me.volumelordoField
            End Get
            Set(ByVal value As String)
                Me.volumelordoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property rapportosv() As String
            Get
                Return Me.rapportosvField
            End Get
            Set(ByVal value As String)
                ' risultati has no constructor, so a new instance has all twenty fields Nothing
                ' and serializes as an empty <risultati /> element.
                Me.rapportosvField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot(Namespace:="", IsNullable:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    Public Class dati_ramificazione

        ''' <summary>
        ''' Combines three string headers with five sub-record references. Compared with
        ''' dati_sistema_impiantistico, it adds trattamento_aria and distribuzione_av and has no
        ''' servizio, controllo or tratti_rete.
        ''' </summary>
        Private ramificazioneField As String

        Private codice_sistemaField As String

        Private descrizioneField As String

        ''' <summary>
        ''' Each sub-record field left Nothing is omitted on write, and a missing element leaves it
        ''' Nothing on read, so callers check for Nothing before reaching into a sub-record.
        ''' </summary>
        Private trattamento_ariaField As trattamento_aria

        Private emissioneField As emissione

        ''' <summary>
        ''' These are the same distribuzione and accumulo classes used by
        ''' dati_sistema_impiantistico, so their rule that Items and ItemsElementName stay aligned
        ''' applies here too.
        ''' </summary>
        Private distribuzioneField As distribuzione

        Private distribuzione_avField As distribuzione_av

        Private accumuloField As accumulo

        '''<remarks/>
        Public Property ramificazione() As String
            Get
                ' Returns Nothing until set or until read from a ramificazione element.
                Return Me.ramificazioneField
            End Get
            Set(ByVal value As String)
                Me.ramificazioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property codice_sistema() As String
            Get
                Return Me.codice_sistemaField
            End Get
            Set(ByVal value As String)
                Me.codice_sistemaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trattamento_aria() As trattamento_aria
            Get
                Return Me.trattamento_ariaField
            End Get
            Set(ByVal value As trattamento_aria)
                Me.trattamento_ariaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property emissione() As emissione
            Get
                Return Me.emissioneField
            End Get
            Set(ByVal value As emissione)
                Me.emissioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property distribuzione() As distribuzione
            Get
                Return Me.distribuzioneField
            End Get
            Set(ByVal value As distribuzione)
                Me.distribuzioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property distribuzione_av() As distribuzione_av
            Get
                Return Me.distribuzione_avField
            End Get
            Set(ByVal value As distribuzione_av)
                ' distribuzione_av is a separate type from distribuzione, written under its own
                ' element name distribuzione_av.
                Me.distribuzione_avField = value
            End Set
        End Property

        '''<remarks/>
        Public Property accumulo() As accumulo
            Get
                Return Me.accumuloField
            End Get
            Set(ByVal value As accumulo)
                ' Stores the reference only; the accumulo object is not cloned, so one instance
                ' may be shared with another parent.
                Me.accumuloField = value
            End Set
        End Property
    End Class

End Namespace

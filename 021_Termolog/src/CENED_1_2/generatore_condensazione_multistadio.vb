' Describes one multi-stage condensing generator with 24 string properties that XmlSerializer maps
' to same-named child elements under an unqualified root. The values cover efficiencies and powers
' at maximum and minimum output, water temperatures in operation and under test, and several
' casing and chimney loss figures. Every accessor only stores or returns its field, so
' interpreting the text, and relating one value to another, never happens inside this class.
Imports System.Xml

Namespace CENED_1_2
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class generatore_condensazione_multistadio
    
    ''' <summary>
    ''' Binary serialization through the Serializable attribute stores these private field names,
    ''' while XML uses the property names. Keep both in mind when renaming.
    ''' </summary>
    Private codice_generatoreField As String
    
    Private indiceField As String
    
    Private descrizioneField As String
    
    Private combustibileField As String
    
    ''' <summary>
    ''' installazione_generatore and ubicazione_generatore are separate elements; setting one leaves
    ''' the other untouched.
    ''' </summary>
    Private installazione_generatoreField As String
    
    ''' <summary>
    ''' This is efficiency at maximum output. Its minimum counterpart is declared two fields later,
    ''' after temperatura_riferimento, and nothing checks that the minimum stays at or below the
    ''' maximum.
    ''' </summary>
    Private rendimento_maxField As String
    
    ''' <summary>
    ''' The reference temperature sits between the two efficiencies. With XmlSerializer's usual
    ''' declaration-order output, the XML therefore shows rendimento_max, temperatura_riferimento
    ''' and rendimento_min in that sequence.
    ''' </summary>
    Private temperatura_riferimentoField As String
    
    Private rendimento_minField As String
    
    ''' <summary>
    ''' This thermal power range is two independent strings, again with no consistency check between
    ''' them.
    ''' </summary>
    Private potenza_termica_massimaField As String
    
    Private potenza_termica_minimaField As String
    
    ''' <summary>
    ''' Burner electric power has both max and min, but the pump electric power below has only a
    ''' max; there is no pump minimum element.
    ''' </summary>
    Private potenza_totale_elettrica_bruciatori_maxField As String
    
    Private potenza_totale_elettrica_bruciatori_minField As String
    
    Private potenza_totale_elettrica_pompe_maxField As String
    
    Private ubicazione_generatoreField As String
    
    ''' <summary>
    ''' tipo_per_peso and eta are free text; what values they accept is not enforced here.
    ''' </summary>
    Private tipo_per_pesoField As String
    
    Private etaField As String
    
    ''' <summary>
    ''' These are two loss type strings, one per burner state, each named to match a
    ''' perdite_nominali_camino value further down. The class does not link a type to its value.
    ''' </summary>
    Private tipo_perdite_camino_bruciatore_accesoField As String
    
    Private tipo_perdite_camino_bruciatore_spentoField As String
    
    ''' <summary>
    ''' Operating and test water temperatures are kept side by side as strings; no correction
    ''' between them is computed here.
    ''' </summary>
    Private temperatura_media_acquaField As String
    
    Private temperatura_media_acqua_condizioni_testField As String
    
    ''' <summary>
    ''' Casing loss has a single value, while chimney losses come in three: burner off, burner on,
    ''' and burner on at minimum.
    ''' </summary>
    Private perdite_nominali_attraverso_mantelloField As String
    
    Private perdite_nominali_camino_bruciatore_spentoField As String
    
    Private perdite_nominali_camino_bruciatore_accesoField As String
    
    ''' <summary>
    ''' The _min variant is a separate element. Leaving it Nothing simply omits it on write; the
    ''' acceso value is not copied into it.
    ''' </summary>
    Private perdite_nominali_camino_bruciatore_acceso_minField As String
    
    '''<remarks/>
    Public Property codice_generatore() As String
        Get
            ' The generator key is held as text, and this class does not check its uniqueness
            ' against other generators.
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
    Public Property installazione_generatore() As String
        Get
            Return Me.installazione_generatoreField
        End Get
        Set(ByVal value As String)
            Me.installazione_generatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property rendimento_max() As String
        Get
            Return Me.rendimento_maxField
        End Get
        Set(ByVal value As String)
            Me.rendimento_maxField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property temperatura_riferimento() As String
        Get
            Return Me.temperatura_riferimentoField
        End Get
        Set(ByVal value As String)
            Me.temperatura_riferimentoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property rendimento_min() As String
        Get
            Return Me.rendimento_minField
        End Get
        Set(ByVal value As String)
            Me.rendimento_minField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_termica_massima() As String
        Get
            Return Me.potenza_termica_massimaField
        End Get
        Set(ByVal value As String)
            Me.potenza_termica_massimaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_termica_minima() As String
        Get
            Return Me.potenza_termica_minimaField
        End Get
        Set(ByVal value As String)
            Me.potenza_termica_minimaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_totale_elettrica_bruciatori_max() As String
        Get
            Return Me.potenza_totale_elettrica_bruciatori_maxField
        End Get
        Set(ByVal value As String)
            Me.potenza_totale_elettrica_bruciatori_maxField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_totale_elettrica_bruciatori_min() As String
        Get
            Return Me.potenza_totale_elettrica_bruciatori_minField
        End Get
        Set(ByVal value As String)
            Me.potenza_totale_elettrica_bruciatori_minField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_totale_elettrica_pompe_max() As String
        Get
            Return Me.potenza_totale_elettrica_pompe_maxField
        End Get
        Set(ByVal value As String)
            Me.potenza_totale_elettrica_pompe_maxField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ubicazione_generatore() As String
        Get
            Return Me.ubicazione_generatoreField
        End Get
        Set(ByVal value As String)
            Me.ubicazione_generatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipo_per_peso() As String
        Get
            Return Me.tipo_per_pesoField
        End Get
        Set(ByVal value As String)
            Me.tipo_per_pesoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property eta() As String
        Get
            ' Returns the raw string. An empty string and Nothing differ in XML: the first becomes
            ' an empty element, the second no element at all.
            Return Me.etaField
        End Get
        Set(ByVal value As String)
            Me.etaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipo_perdite_camino_bruciatore_acceso() As String
        Get
            Return Me.tipo_perdite_camino_bruciatore_accesoField
        End Get
        Set(ByVal value As String)
            Me.tipo_perdite_camino_bruciatore_accesoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipo_perdite_camino_bruciatore_spento() As String
        Get
            Return Me.tipo_perdite_camino_bruciatore_spentoField
        End Get
        Set(ByVal value As String)
            Me.tipo_perdite_camino_bruciatore_spentoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property temperatura_media_acqua() As String
        Get
            Return Me.temperatura_media_acquaField
        End Get
        Set(ByVal value As String)
            Me.temperatura_media_acquaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property temperatura_media_acqua_condizioni_test() As String
        Get
            Return Me.temperatura_media_acqua_condizioni_testField
        End Get
        Set(ByVal value As String)
            Me.temperatura_media_acqua_condizioni_testField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property perdite_nominali_attraverso_mantello() As String
        Get
            Return Me.perdite_nominali_attraverso_mantelloField
        End Get
        Set(ByVal value As String)
            Me.perdite_nominali_attraverso_mantelloField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property perdite_nominali_camino_bruciatore_spento() As String
        Get
            Return Me.perdite_nominali_camino_bruciatore_spentoField
        End Get
        Set(ByVal value As String)
            Me.perdite_nominali_camino_bruciatore_spentoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property perdite_nominali_camino_bruciatore_acceso() As String
        Get
            Return Me.perdite_nominali_camino_bruciatore_accesoField
        End Get
        Set(ByVal value As String)
            Me.perdite_nominali_camino_bruciatore_accesoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property perdite_nominali_camino_bruciatore_acceso_min() As String
        Get
            Return Me.perdite_nominali_camino_bruciatore_acceso_minField
        End Get
        Set(ByVal value As String)
            ' The text is stored as given, with no rounding, trimming or unit conversion.
            Me.perdite_nominali_camino_bruciatore_acceso_minField = value
        End Set
    End Property
End Class


End Namespace

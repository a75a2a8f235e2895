' Holds one biomass generator record as twenty string properties that XmlSerializer maps to
' same-named child elements. Besides the identifying fields, it carries thermal power figures at
' several load points, an efficiency, a return temperature, an installation date and several
' condition properties, all kept as raw text. The class never parses them, relates them to each
' other or supplies defaults, so interpreting each string is left to callers.
Imports System.Xml

Namespace CENED_1_2
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class generatore_a_biomassa
    
    ''' <summary>
    ''' codice_generatore, indice, descrizione and combustibile also appear in cogenerazione,
    ''' generatore_acs, generatore_ad_aria_calda, generatore_condensazione_multistadio and
    ''' generatore_infrarossi. No base type or interface is declared, so code that treats generators
    ''' generically has to branch on each concrete class.
    ''' </summary>
    Private codice_generatoreField As String
    
    Private indiceField As String
    
    Private descrizioneField As String
    
    Private combustibileField As String
    
    Private funzionamentoField As String
    
    Private tipologiaField As String
    
    Private serbatoio_inerzialeField As String
    
    ''' <summary>
    ''' Nominal and design thermal power are stored separately; neither is derived from the other.
    ''' </summary>
    Private potenza_termica_nominaleField As String
    
    Private potenza_termica_di_progettoField As String
    
    Private potenza_pieno_caricoField As String
    
    ''' <summary>
    ''' Full, intermediate and zero load powers are three unrelated strings. No ordering between
    ''' them is enforced, so a full-load value smaller than the intermediate one is stored
    ''' unchanged.
    ''' </summary>
    Private potenza_carico_intermedioField As String
    
    Private potenza_carico_nulloField As String
    
    ''' <summary>
    ''' The installation date is a String, not a Date, so its format is whatever the XML holds and
    ''' no calendar check happens on read or write.
    ''' </summary>
    Private data_installazioneField As String
    
    Private rendimentoField As String
    
    Private temperatura_di_ritornoField As String
    
    Private installazione_esternoField As String
    
    ''' <summary>
    ''' camino_superiore_10_m and camino_superiore_10_m_assenza_chiusura are independent; setting
    ''' one neither clears nor implies the other.
    ''' </summary>
    Private camino_superiore_10_mField As String
    
    Private temperatura_media_maggiore_65Field As String
    
    ''' <summary>
    ''' A plain string like the rest; it does not switch which power properties are expected to be
    ''' filled.
    ''' </summary>
    Private generatore_monostadioField As String
    
    Private camino_superiore_10_m_assenza_chiusuraField As String
    
    '''<remarks/>
    Public Property codice_generatore() As String
        Get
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
    Public Property funzionamento() As String
        Get
            Return Me.funzionamentoField
        End Get
        Set(ByVal value As String)
            Me.funzionamentoField = value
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
    Public Property serbatoio_inerziale() As String
        Get
            Return Me.serbatoio_inerzialeField
        End Get
        Set(ByVal value As String)
            Me.serbatoio_inerzialeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_termica_nominale() As String
        Get
            Return Me.potenza_termica_nominaleField
        End Get
        Set(ByVal value As String)
            Me.potenza_termica_nominaleField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_termica_di_progetto() As String
        Get
            Return Me.potenza_termica_di_progettoField
        End Get
        Set(ByVal value As String)
            Me.potenza_termica_di_progettoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_pieno_carico() As String
        Get
            Return Me.potenza_pieno_caricoField
        End Get
        Set(ByVal value As String)
            Me.potenza_pieno_caricoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_carico_intermedio() As String
        Get
            Return Me.potenza_carico_intermedioField
        End Get
        Set(ByVal value As String)
            Me.potenza_carico_intermedioField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_carico_nullo() As String
        Get
            Return Me.potenza_carico_nulloField
        End Get
        Set(ByVal value As String)
            Me.potenza_carico_nulloField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property data_installazione() As String
        Get
            Return Me.data_installazioneField
        End Get
        Set(ByVal value As String)
            Me.data_installazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property rendimento() As String
        Get
            Return Me.rendimentoField
        End Get
        Set(ByVal value As String)
            Me.rendimentoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property temperatura_di_ritorno() As String
        Get
            ' Returns the text as read. An absent element gives Nothing, not zero, so numeric code
            ' must handle that case before parsing.
            Return Me.temperatura_di_ritornoField
        End Get
        Set(ByVal value As String)
            Me.temperatura_di_ritornoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property installazione_esterno() As String
        Get
            Return Me.installazione_esternoField
        End Get
        Set(ByVal value As String)
            Me.installazione_esternoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property camino_superiore_10_m() As String
        Get
            Return Me.camino_superiore_10_mField
        End Get
        Set(ByVal value As String)
            Me.camino_superiore_10_mField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property temperatura_media_maggiore_65() As String
        Get
            Return Me.temperatura_media_maggiore_65Field
        End Get
        Set(ByVal value As String)
            Me.temperatura_media_maggiore_65Field = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property generatore_monostadio() As String
        Get
            Return Me.generatore_monostadioField
        End Get
        Set(ByVal value As String)
            Me.generatore_monostadioField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property camino_superiore_10_m_assenza_chiusura() As String
        Get
            Return Me.camino_superiore_10_m_assenza_chiusuraField
        End Get
        Set(ByVal value As String)
            Me.camino_superiore_10_m_assenza_chiusuraField = value
        End Set
    End Property
    
End Class

End Namespace

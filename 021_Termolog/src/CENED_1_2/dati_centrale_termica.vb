' Describes one central thermal plant as text values named for heating, cooling, ventilation and
' hot-water service, plus two nested members typed accumulo and generatori. XmlSerializer writes
' and reads those nested members as child elements through those types' own mappings. Every
' property, nested ones included, just stores or returns its backing field with no checks. When a
' nested element is absent on read, the property keeps its default value, so consumers must not
' assume it was filled.
Namespace CENED_1_2

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
    Public Class dati_centrale_termica

        ''' <summary>
        ''' Text key of the plant; this class does not check it for uniqueness across plants.
        ''' </summary>
        Private centrale_termicaField As String

        Private descrizioneField As String

        ''' <summary>
        ''' The service fields from here through acqua_calda_sanitaria are independent strings.
        ''' Nothing enforces any combination of them, so each can be set or left empty on its own.
        ''' </summary>
        Private riscaldamentoField As String

        Private climatizzazione_invernaleField As String

        Private climatizzazione_estivaField As String

        Private ventilazione_pre_riscaldamentoField As String

        Private raffrescamentoField As String

        Private ventilazione_pre_raffrescamentoField As String

        Private acqua_calda_sanitariaField As String

        ''' <summary>
        ''' Typed as the accumulo class that shares this property's name; its contents are mapped by
        ''' that type, not here.
        ''' </summary>
        Private accumuloField As accumulo

        Private tipo_funzionamento_generatoriField As String

        ''' <summary>
        ''' Stored apart from tipo_funzionamento_generatori. Updating one never adjusts the other,
        ''' so the two can disagree.
        ''' </summary>
        Private funzionamento_paralleloField As String

        ''' <summary>
        ''' Totals are kept as text exactly as read or assigned; they are not computed from the
        ''' generators, and any arithmetic needs explicit parsing by the caller.
        ''' </summary>
        Private volume_totaleField As String

        Private fabbisogno_totaleField As String

        ''' <summary>
        ''' A new dati_centrale_termica starts with this field at its default. Nothing in the class
        ''' creates or fills a generatori value.
        ''' </summary>
        Private generatoriField As generatori

        '''<remarks/>
        Public Property centrale_termica() As String
            Get
                Return Me.centrale_termicaField
            End Get
            Set(ByVal value As String)
                Me.centrale_termicaField = value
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
        Public Property riscaldamento() As String
            Get
                Return Me.riscaldamentoField
            End Get
            Set(ByVal value As String)
                Me.riscaldamentoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property climatizzazione_invernale() As String
            Get
                Return Me.climatizzazione_invernaleField
            End Get
            Set(ByVal value As String)
                Me.climatizzazione_invernaleField = value
            End Set
        End Property

        '''<remarks/>
        Public Property climatizzazione_estiva() As String
            Get
                Return Me.climatizzazione_estivaField
            End Get
            Set(ByVal value As String)
                Me.climatizzazione_estivaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ventilazione_pre_riscaldamento() As String
            Get
                Return Me.ventilazione_pre_riscaldamentoField
            End Get
            Set(ByVal value As String)
                Me.ventilazione_pre_riscaldamentoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property raffrescamento() As String
            Get
                Return Me.raffrescamentoField
            End Get
            Set(ByVal value As String)
                Me.raffrescamentoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ventilazione_pre_raffrescamento() As String
            Get
                Return Me.ventilazione_pre_raffrescamentoField
            End Get
            Set(ByVal value As String)
                Me.ventilazione_pre_raffrescamentoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property acqua_calda_sanitaria() As String
            Get
                Return Me.acqua_calda_sanitariaField
            End Get
            Set(ByVal value As String)
                Me.acqua_calda_sanitariaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property accumulo() As accumulo
            Get
                ' The getter returns the stored field unchanged and never builds an accumulo on
                ' demand.
                Return Me.accumuloField
            End Get
            Set(ByVal value As accumulo)
                Me.accumuloField = value
            End Set
        End Property

        '''<remarks/>
        Public Property tipo_funzionamento_generatori() As String
            Get
                Return Me.tipo_funzionamento_generatoriField
            End Get
            Set(ByVal value As String)
                Me.tipo_funzionamento_generatoriField = value
            End Set
        End Property

        '''<remarks/>
        Public Property funzionamento_parallelo() As String
            Get
                Return Me.funzionamento_paralleloField
            End Get
            Set(ByVal value As String)
                Me.funzionamento_paralleloField = value
            End Set
        End Property

        '''<remarks/>
        Public Property volume_totale() As String
            Get
                Return Me.volume_totaleField
            End Get
            Set(ByVal value As String)
                Me.volume_totaleField = value
            End Set
        End Property

        '''<remarks/>
        Public Property fabbisogno_totale() As String
            Get
                Return Me.fabbisogno_totaleField
            End Get
            Set(ByVal value As String)
                Me.fabbisogno_totaleField = value
            End Set
        End Property

        '''<remarks/>
        Public Property generatori() As generatori
            Get
                Return Me.generatoriField
            End Get
            Set(ByVal value As generatori)
                ' The setter replaces the stored value outright; nothing is merged with an earlier
                ' generatori.
                Me.generatoriField = value
            End Set
        End Property
    End Class

    End Namespace

' Records one solar collector installation as 22 string properties that XmlSerializer maps to
' same-named child elements of an unqualified root. The names cover the collector itself, its
' circuit, and its storage and distribution, but the class keeps them flat. No accessor reads
' another property, converts units or applies ranges, so each value is exactly the text last
' assigned or read.
Imports System.Xml

Namespace CENED_1_2
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class dati_collettore_solare
    
    ''' <summary>
    ''' Identifying text for the collector; this class does not check it for uniqueness or format.
    ''' </summary>
    Private collettore_solareField As String
    
    Private descrizioneField As String
    
    Private utilizzoField As String
    
    Private tipologia_impiantoField As String
    
    Private tipologia_collettoreField As String
    
    ''' <summary>
    ''' Orientation and tilt are stored as given. No unit, range or angle normalisation is applied
    ''' here.
    ''' </summary>
    Private esposizioneField As String
    
    Private inclinazioneField As String
    
    ''' <summary>
    ''' First- and second-order coefficients are separate strings. Combining them with the zero-loss
    ''' efficiency into any performance curve is left to callers.
    ''' </summary>
    Private coeff_del_primo_ordineField As String
    
    Private coeff_del_secondo_ordineField As String
    
    ''' <summary>
    ''' Spelled efficenza here and efficienza in efficienza_circuito. The XML element name follows
    ''' the property name exactly, so changing either spelling changes which element is read and
    ''' written.
    ''' </summary>
    Private efficenza_perdite_nulleField As String
    
    Private coefficiente_iamField As String
    
    ''' <summary>
    ''' The aperture area is text, so a value with a decimal comma or dot is kept verbatim and
    ''' parsed only by whoever needs the number.
    ''' </summary>
    Private superficie_aperturaField As String
    
    Private coeff_globale_perdita_tubazioniField As String
    
    Private efficienza_circuitoField As String
    
    Private potenza_nominaleField As String
    
    ''' <summary>
    ''' tipologia_impianto_accumulo, ubicazione_accumulo, capacita_nominale and tipo_accumulo are
    ''' independent. The class does not require them to be all set or all empty.
    ''' </summary>
    Private tipologia_impianto_accumuloField As String
    
    Private ubicazione_accumuloField As String
    
    Private ubicazione_sistema_distribuzioneField As String
    
    Private coeff_perdita_globaleField As String
    
    Private capacita_nominaleField As String
    
    ''' <summary>
    ''' sistema_distribuzione and ubicazione_sistema_distribuzione are separate elements; setting
    ''' one leaves the other untouched.
    ''' </summary>
    Private sistema_distribuzioneField As String
    
    Private tipo_accumuloField As String
    
    '''<remarks/>
    Public Property collettore_solare() As String
        Get
            ' Nothing after deserialization means the element was missing from the input, not that
            ' it was empty.
            Return Me.collettore_solareField
        End Get
        Set(ByVal value As String)
            Me.collettore_solareField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set(ByVal value As String)
            ' There is no trimming or normalisation, so whitespace in the assigned text is written
            ' back out as is.
            Me.descrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property utilizzo() As String
        Get
            Return Me.utilizzoField
        End Get
        Set(ByVal value As String)
            Me.utilizzoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipologia_impianto() As String
        Get
            Return Me.tipologia_impiantoField
        End Get
        Set(ByVal value As String)
            Me.tipologia_impiantoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipologia_collettore() As String
        Get
            Return Me.tipologia_collettoreField
        End Get
        Set(ByVal value As String)
            Me.tipologia_collettoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property esposizione() As String
        Get
            Return Me.esposizioneField
        End Get
        Set(ByVal value As String)
            Me.esposizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property inclinazione() As String
        Get
            Return Me.inclinazioneField
        End Get
        Set(ByVal value As String)
            Me.inclinazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property coeff_del_primo_ordine() As String
        Get
            Return Me.coeff_del_primo_ordineField
        End Get
        Set(ByVal value As String)
            Me.coeff_del_primo_ordineField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property coeff_del_secondo_ordine() As String
        Get
            Return Me.coeff_del_secondo_ordineField
        End Get
        Set(ByVal value As String)
            Me.coeff_del_secondo_ordineField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property efficenza_perdite_nulle() As String
        Get
            Return Me.efficenza_perdite_nulleField
        End Get
        Set(ByVal value As String)
            Me.efficenza_perdite_nulleField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property coefficiente_iam() As String
        Get
            Return Me.coefficiente_iamField
        End Get
        Set(ByVal value As String)
            Me.coefficiente_iamField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property superficie_apertura() As String
        Get
            Return Me.superficie_aperturaField
        End Get
        Set(ByVal value As String)
            Me.superficie_aperturaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property coeff_globale_perdita_tubazioni() As String
        Get
            Return Me.coeff_globale_perdita_tubazioniField
        End Get
        Set(ByVal value As String)
            Me.coeff_globale_perdita_tubazioniField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property efficienza_circuito() As String
        Get
            Return Me.efficienza_circuitoField
        End Get
        Set(ByVal value As String)
            Me.efficienza_circuitoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_nominale() As String
        Get
            Return Me.potenza_nominaleField
        End Get
        Set(ByVal value As String)
            Me.potenza_nominaleField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipologia_impianto_accumulo() As String
        Get
            Return Me.tipologia_impianto_accumuloField
        End Get
        Set(ByVal value As String)
            Me.tipologia_impianto_accumuloField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ubicazione_accumulo() As String
        Get
            Return Me.ubicazione_accumuloField
        End Get
        Set(ByVal value As String)
            Me.ubicazione_accumuloField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ubicazione_sistema_distribuzione() As String
        Get
            Return Me.ubicazione_sistema_distribuzioneField
        End Get
        Set(ByVal value As String)
            Me.ubicazione_sistema_distribuzioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property coeff_perdita_globale() As String
        Get
            Return Me.coeff_perdita_globaleField
        End Get
        Set(ByVal value As String)
            Me.coeff_perdita_globaleField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property capacita_nominale() As String
        Get
            Return Me.capacita_nominaleField
        End Get
        Set(ByVal value As String)
            Me.capacita_nominaleField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property sistema_distribuzione() As String
        Get
            Return Me.sistema_distribuzioneField
        End Get
        Set(ByVal value As String)
            Me.sistema_distribuzioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipo_accumulo() As String
        Get
            Return Me.tipo_accumuloField
        End Get
        Set(ByVal value As String)
            Me.tipo_accumuloField = value
        End Set
    End Property
    

End Class

End Namespace

' Provides the data classes that XmlSerializer maps to and from an XML document: each class only
' stores values, and each public property becomes a child element named exactly after the
' property. The classes nest into one tree. typeRisultatiCalcolo holds a period, two
' typeRisultatiEdificioRiferimento instances and a real-building section. That section holds
' general results, indices, CO2 figures, renewable shares, electricity and needs, while
' typeComponentiVetrata, typeIdentificativo and typeStrato describe components. No member computes
' or checks anything, so totals and consistency between fields depend on whoever fills them.
' Decimal fields read as 0 when their element is absent, and only SPF and
' trasmittanzaDistanziatore have a Specified flag that separates absent from zero. This Imports
' line lets the two XmlIgnore attributes below be written without the namespace prefix.
Imports System.Xml.Serialization

Namespace APEV5
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiRegolazione

    ''' <summary>
    ''' The class is Partial, so another declaration of the same class may add members, and
    ''' XmlSerializer would write any public read/write property added there as well. Qlr has no
    ''' Specified companion, so it is always written; an object that was never filled serializes as
    ''' 0 rather than leaving the element out.
    ''' </summary>
    Private qlrField As Decimal

    ''' <summary>
    ''' The property name ETAr, capitals included, is the element name. XML names are
    ''' case-sensitive, and XmlSerializer skips unknown elements by default, so a document spelling
    ''' it etar would leave this field at 0 with no error.
    ''' </summary>
    Private eTArField As Decimal

    '''<remarks/>
    Public Property Qlr() As Decimal
        Get
            ' Returns the stored value as is; no sign or range check exists, so a negative result
            ' passes straight through to the XML.
            Return Me.qlrField
        End Get
        Set(ByVal value As Decimal)
            ' Decimal is a value type, so the caller's value is copied and later changes to the
            ' caller's variable do not reach this field.
            Me.qlrField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ETAr() As Decimal
        Get
            Return Me.eTArField
        End Get
        Set(ByVal value As Decimal)
            Me.eTArField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiAusiliariElettrici

    ''' <summary>
    ''' The three auxiliary figures are independent fields with no stored total. A caller needing
    ''' the sum adds them itself, e.g. 1.2 + 0.8 + 2.0 = 4.0.
    ''' </summary>
    Private ausiliariEmissioneField As Decimal

    ''' <summary>
    ''' Element order in the written XML follows declaration order: ausiliariEmissione, then
    ''' ausiliariDistribuzione, then ausiliariGenerazione. Reordering these properties changes the
    ''' output sequence.
    ''' </summary>
    Private ausiliariDistribuzioneField As Decimal

    Private ausiliariGenerazioneField As Decimal

    '''<remarks/>
    Public Property ausiliariEmissione() As Decimal
        Get
            ' The Serializable attribute on this class also allows runtime serialization of the
            ' private fields, so renaming a field can affect that form as well as the XML one.
            Return Me.ausiliariEmissioneField
        End Get
        Set(ByVal value As Decimal)
            Me.ausiliariEmissioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ausiliariDistribuzione() As Decimal
        Get
            Return Me.ausiliariDistribuzioneField
        End Get
        Set(ByVal value As Decimal)
            Me.ausiliariDistribuzioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ausiliariGenerazione() As Decimal
        Get
            Return Me.ausiliariGenerazioneField
        End Get
        Set(ByVal value As Decimal)
            Me.ausiliariGenerazioneField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiRaffrescamento

    ''' <summary>
    ''' The six fields from extraFlusso to apportiLatenti have the same names as in
    ''' typeRisultatiRiscaldamento, but the two classes are unrelated types. Values move between
    ''' them only by copying property by property.
    ''' </summary>
    Private extraFlussoField As Decimal

    Private trasmissioneField As Decimal

    Private ventilazioneField As Decimal

    Private apportiSolariField As Decimal

    Private apportiInterniField As Decimal

    Private apportiLatentiField As Decimal

    ''' <summary>
    ''' QCnd and QCimp sit where typeRisultatiRiscaldamento has QHnd and QHimp, one letter apart.
    ''' Code handling both classes must use the right names per class, because a mismatched element
    ''' is silently ignored on reading.
    ''' </summary>
    Private qCndField As Decimal

    ''' <summary>
    ''' This class has no Qlr field, unlike typeRisultatiRiscaldamento. It therefore writes two
    ''' elements fewer, not counting the six shared ones.
    ''' </summary>
    Private qCimpField As Decimal

    '''<remarks/>
    Public Property extraFlusso() As Decimal
        Get
            ' Trivial accessor; the DebuggerStepThrough attribute on the class makes the debugger
            ' step over bodies like this one instead of into them.
            Return Me.extraFlussoField
        End Get
        Set(ByVal value As Decimal)
            Me.extraFlussoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property trasmissione() As Decimal
        Get
            Return Me.trasmissioneField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmissioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ventilazione() As Decimal
        Get
            Return Me.ventilazioneField
        End Get
        Set(ByVal value As Decimal)
            Me.ventilazioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property apportiSolari() As Decimal
        Get
            Return Me.apportiSolariField
        End Get
        Set(ByVal value As Decimal)
            Me.apportiSolariField = value
        End Set
    End Property

    '''<remarks/>
    Public Property apportiInterni() As Decimal
        Get
            Return Me.apportiInterniField
        End Get
        Set(ByVal value As Decimal)
            Me.apportiInterniField = value
        End Set
    End Property

    '''<remarks/>
    Public Property apportiLatenti() As Decimal
        Get
            Return Me.apportiLatentiField
        End Get
        Set(ByVal value As Decimal)
            Me.apportiLatentiField = value
        End Set
    End Property

    '''<remarks/>
    Public Property QCnd() As Decimal
        Get
            Return Me.qCndField
        End Get
        Set(ByVal value As Decimal)
            Me.qCndField = value
        End Set
    End Property

    '''<remarks/>
    Public Property QCimp() As Decimal
        Get
            Return Me.qCimpField
        End Get
        Set(ByVal value As Decimal)
            Me.qCimpField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiImpiantoRiscaldamento

    ''' <summary>
    ''' Every section of this class is an object reference that starts as Nothing. XmlSerializer
    ''' writes no element for Nothing and, on reading, creates a section only when its element is
    ''' present. Code walking down, e.g. to emissione, must test for Nothing first.
    ''' </summary>
    Private emissioneField As typeRisultatiEmissione

    Private regolazioneField As typeRisultatiRegolazione

    Private distribuzioneField As typeRisultatiDistribuzione

    Private accumuloField As typeRisultatiAccumulo

    Private generazioneField As typeRisultatiGenerazione

    Private ausiliariElettriciField As typeRisultatiAusiliariElettrici

    ''' <summary>
    ''' energiaPrimaria is stored, not derived from the other sections; nothing here links it to
    ''' generazione or ausiliariElettrici.
    ''' </summary>
    Private energiaPrimariaField As typeRisultatiEnergiaPrimaria

    ''' <summary>
    ''' Holds fuel entries. Because of the XmlElement attribute on its property, each item is
    ''' written as a repeated combustibile element directly under this element, with no wrapper
    ''' around them. A Nothing array writes nothing. On reading, the array is built from the
    ''' elements found, so three combustibile elements give an array of length 3.
    ''' </summary>
    Private combustibileField() As typeRisultatiCombustibili

    '''<remarks/>
    Public Property emissione() As typeRisultatiEmissione
        Get
            Return Me.emissioneField
        End Get
        Set(ByVal value As typeRisultatiEmissione)
            Me.emissioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property regolazione() As typeRisultatiRegolazione
        Get
            Return Me.regolazioneField
        End Get
        Set(ByVal value As typeRisultatiRegolazione)
            Me.regolazioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property distribuzione() As typeRisultatiDistribuzione
        Get
            Return Me.distribuzioneField
        End Get
        Set(ByVal value As typeRisultatiDistribuzione)
            Me.distribuzioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property accumulo() As typeRisultatiAccumulo
        Get
            Return Me.accumuloField
        End Get
        Set(ByVal value As typeRisultatiAccumulo)
            Me.accumuloField = value
        End Set
    End Property

    '''<remarks/>
    Public Property generazione() As typeRisultatiGenerazione
        Get
            Return Me.generazioneField
        End Get
        Set(ByVal value As typeRisultatiGenerazione)
            Me.generazioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ausiliariElettrici() As typeRisultatiAusiliariElettrici
        Get
            Return Me.ausiliariElettriciField
        End Get
        Set(ByVal value As typeRisultatiAusiliariElettrici)
            Me.ausiliariElettriciField = value
        End Set
    End Property

    '''<remarks/>
    Public Property energiaPrimaria() As typeRisultatiEnergiaPrimaria
        Get
            Return Me.energiaPrimariaField
        End Get
        Set(ByVal value As typeRisultatiEnergiaPrimaria)
            Me.energiaPrimariaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("combustibile")> _
    Public Property combustibile() As typeRisultatiCombustibili()
        Get
            ' Returns the array reference itself, not a copy, so changing an item through the
            ' result changes this object.
            Return Me.combustibileField
        End Get
        Set(ByVal value As typeRisultatiCombustibili())
            ' Stores the caller's array reference; if the caller later edits that array, the
            ' change is visible here.
            Me.combustibileField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiRiscaldamento

    ''' <summary>
    ''' Nine independent Decimal fields. The first six repeat names from
    ''' typeRisultatiRaffrescamento; QHnd, Qlr and QHimp are specific to this class. None of them is
    ''' computed from the others.
    ''' </summary>
    Private extraFlussoField As Decimal

    Private trasmissioneField As Decimal

    Private ventilazioneField As Decimal

    Private apportiSolariField As Decimal

    Private apportiInterniField As Decimal

    Private apportiLatentiField As Decimal

    ''' <summary>
    ''' QHnd and QHimp are both stored figures. Any relation between them, such as a ratio, is not
    ''' kept here and is the caller's concern.
    ''' </summary>
    Private qHndField As Decimal

    ''' <summary>
    ''' Qlr also exists in typeRisultatiRegolazione. These are separate fields on separate objects,
    ''' and nothing keeps them equal.
    ''' </summary>
    Private qlrField As Decimal

    Private qHimpField As Decimal

    '''<remarks/>
    Public Property extraFlusso() As Decimal
        Get
            ' The element name comes from this property. The name of the parent property under
            ' which an instance hangs decides the enclosing element, not the class name.
            Return Me.extraFlussoField
        End Get
        Set(ByVal value As Decimal)
            Me.extraFlussoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property trasmissione() As Decimal
        Get
            Return Me.trasmissioneField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmissioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ventilazione() As Decimal
        Get
            Return Me.ventilazioneField
        End Get
        Set(ByVal value As Decimal)
            Me.ventilazioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property apportiSolari() As Decimal
        Get
            Return Me.apportiSolariField
        End Get
        Set(ByVal value As Decimal)
            Me.apportiSolariField = value
        End Set
    End Property

    '''<remarks/>
    Public Property apportiInterni() As Decimal
        Get
            Return Me.apportiInterniField
        End Get
        Set(ByVal value As Decimal)
            Me.apportiInterniField = value
        End Set
    End Property

    '''<remarks/>
    Public Property apportiLatenti() As Decimal
        Get
            Return Me.apportiLatentiField
        End Get
        Set(ByVal value As Decimal)
            Me.apportiLatentiField = value
        End Set
    End Property

    '''<remarks/>
    Public Property QHnd() As Decimal
        Get
            Return Me.qHndField
        End Get
        Set(ByVal value As Decimal)
            Me.qHndField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Qlr() As Decimal
        Get
            Return Me.qlrField
        End Get
        Set(ByVal value As Decimal)
            Me.qlrField = value
        End Set
    End Property

    '''<remarks/>
    Public Property QHimp() As Decimal
        Get
            Return Me.qHimpField
        End Get
        Set(ByVal value As Decimal)
            Me.qHimpField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiFabbisogni

    ''' <summary>
    ''' Six section references, each Nothing until assigned and then written as a child element
    ''' named after its property.
    ''' </summary>
    Private riscaldamentoField As typeRisultatiFabbisogniRiscaldamento

    Private raffrescamentoField As typeRisultatiFabbisogniRaffrescamento

    Private acsField As typeRisultatiFabbisogniAcs

    ''' <summary>
    ''' The ventilazione section is typed as typeRisultatiImpiantoVentilazione, not a type named
    ''' after this class, so its elements follow that type's properties.
    ''' </summary>
    Private ventilazioneField As typeRisultatiImpiantoVentilazione

    Private illuminazioneField As typeRisultatiIlluminazione

    ''' <summary>
    ''' An unset trasporto leaves no trasporto element in the output, while an empty object writes
    ''' an empty element; readers can tell the two apart only by testing for Nothing.
    ''' </summary>
    Private trasportoField As typeRisultatiTrasporto

    '''<remarks/>
    Public Property riscaldamento() As typeRisultatiFabbisogniRiscaldamento
        Get
            Return Me.riscaldamentoField
        End Get
        Set(ByVal value As typeRisultatiFabbisogniRiscaldamento)
            Me.riscaldamentoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property raffrescamento() As typeRisultatiFabbisogniRaffrescamento
        Get
            Return Me.raffrescamentoField
        End Get
        Set(ByVal value As typeRisultatiFabbisogniRaffrescamento)
            Me.raffrescamentoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property acs() As typeRisultatiFabbisogniAcs
        Get
            Return Me.acsField
        End Get
        Set(ByVal value As typeRisultatiFabbisogniAcs)
            Me.acsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ventilazione() As typeRisultatiImpiantoVentilazione
        Get
            Return Me.ventilazioneField
        End Get
        Set(ByVal value As typeRisultatiImpiantoVentilazione)
            Me.ventilazioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property illuminazione() As typeRisultatiIlluminazione
        Get
            Return Me.illuminazioneField
        End Get
        Set(ByVal value As typeRisultatiIlluminazione)
            Me.illuminazioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property trasporto() As typeRisultatiTrasporto
        Get
            Return Me.trasportoField
        End Get
        Set(ByVal value As typeRisultatiTrasporto)
            Me.trasportoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiEnergiaElettrica

    ''' <summary>
    ''' Four separate electricity figures. No balance between them, such as a difference between
    ''' Qelrete and Qelexp, is computed or enforced.
    ''' </summary>
    Private qelreteField As Decimal

    Private qelPLField As Decimal

    Private qrdelField As Decimal

    Private qelexpField As Decimal

    '''<remarks/>
    Public Property Qelrete() As Decimal
        Get
            ' The getter returns 0 both when Qelrete was set to 0 and when its element was
            ' missing; there is no Specified flag to tell the two cases apart.
            Return Me.qelreteField
        End Get
        Set(ByVal value As Decimal)
            Me.qelreteField = value
        End Set
    End Property

    '''<remarks/>
    Public Property QelPL() As Decimal
        Get
            Return Me.qelPLField
        End Get
        Set(ByVal value As Decimal)
            Me.qelPLField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Qrdel() As Decimal
        Get
            Return Me.qrdelField
        End Get
        Set(ByVal value As Decimal)
            Me.qrdelField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Qelexp() As Decimal
        Get
            Return Me.qelexpField
        End Get
        Set(ByVal value As Decimal)
            Me.qelexpField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiFontiRinnovabili

    ''' <summary>
    ''' Each share is a stored Decimal. The scale is whatever the caller supplies, so 45.5 and 0.455
    ''' are kept exactly as given and nothing converts between them.
    ''' </summary>
    Private riscaldamentoField As Decimal

    Private raffrescamentoField As Decimal

    Private acsField As Decimal

    ''' <summary>
    ''' riscaldamentoACS and riscaldamentoRaffrescamentoAcs are fields in their own right, not
    ''' derived from riscaldamento, raffrescamento and acs, so each must be filled explicitly or it
    ''' is written as 0.
    ''' </summary>
    Private riscaldamentoACSField As Decimal

    Private riscaldamentoRaffrescamentoAcsField As Decimal

    '''<remarks/>
    Public Property riscaldamento() As Decimal
        Get
            ' The element this class sits under is named by the parent property
            ' percentualiFontiRinnovabili in typeRisultatiCalcoloEdificioReale, not by this
            ' class's name.
            Return Me.riscaldamentoField
        End Get
        Set(ByVal value As Decimal)
            Me.riscaldamentoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property raffrescamento() As Decimal
        Get
            Return Me.raffrescamentoField
        End Get
        Set(ByVal value As Decimal)
            Me.raffrescamentoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property acs() As Decimal
        Get
            Return Me.acsField
        End Get
        Set(ByVal value As Decimal)
            Me.acsField = value
        End Set
    End Property

    '''<remarks/>
    Public Property riscaldamentoACS() As Decimal
        Get
            Return Me.riscaldamentoACSField
        End Get
        Set(ByVal value As Decimal)
            Me.riscaldamentoACSField = value
        End Set
    End Property

    '''<remarks/>
    Public Property riscaldamentoRaffrescamentoAcs() As Decimal
        Get
            Return Me.riscaldamentoRaffrescamentoAcsField
        End Get
        Set(ByVal value As Decimal)
            Me.riscaldamentoRaffrescamentoAcsField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiIndiciPrestazione

    ''' <summary>
    ''' classe is a reference that is Nothing until set; if left unset, the classe element is
    ''' omitted.
    ''' </summary>
    Private classeField As typeRisultatiClasseEnergetica

    ''' <summary>
    ''' NZEB defaults to False and, being a value type with no Specified flag, is always written as
    ''' true or false. On reading, the XML boolean form also accepts 1 and 0.
    ''' </summary>
    Private nZEBField As Boolean

    Private ePhndField As Decimal

    Private ePcndField As Decimal

    ''' <summary>
    ''' EP holds a typeEPTotali, which itself has a property named EP, so the full path to one
    ''' figure is EP.EP.EPh. The same name appears at two levels with different types.
    ''' </summary>
    Private epField As typeEPTotali

    Private eTAhField As Decimal

    Private eTAcField As Decimal

    Private eTAwField As Decimal

    ''' <summary>
    ''' HT and Asol sit after the nested EP object, so in the written XML they come after the whole
    ''' EP subtree.
    ''' </summary>
    Private htField As Decimal

    Private asolField As Decimal

    '''<remarks/>
    Public Property classe() As typeRisultatiClasseEnergetica
        Get
            ' Returns the reference, not a copy; changes made through it affect this object.
            Return Me.classeField
        End Get
        Set(ByVal value As typeRisultatiClasseEnergetica)
            Me.classeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property NZEB() As Boolean
        Get
            Return Me.nZEBField
        End Get
        Set(ByVal value As Boolean)
            Me.nZEBField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPhnd() As Decimal
        Get
            Return Me.ePhndField
        End Get
        Set(ByVal value As Decimal)
            Me.ePhndField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPcnd() As Decimal
        Get
            Return Me.ePcndField
        End Get
        Set(ByVal value As Decimal)
            Me.ePcndField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EP() As typeEPTotali
        Get
            Return Me.epField
        End Get
        Set(ByVal value As typeEPTotali)
            Me.epField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ETAh() As Decimal
        Get
            Return Me.eTAhField
        End Get
        Set(ByVal value As Decimal)
            Me.eTAhField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ETAc() As Decimal
        Get
            Return Me.eTAcField
        End Get
        Set(ByVal value As Decimal)
            Me.eTAcField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ETAw() As Decimal
        Get
            Return Me.eTAwField
        End Get
        Set(ByVal value As Decimal)
            Me.eTAwField = value
        End Set
    End Property

    '''<remarks/>
    Public Property HT() As Decimal
        Get
            Return Me.htField
        End Get
        Set(ByVal value As Decimal)
            Me.htField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Asol() As Decimal
        Get
            Return Me.asolField
        End Get
        Set(ByVal value As Decimal)
            Me.asolField = value
        End Set
    End Property

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeEPTotali

    ''' <summary>
    ''' Three references of the same typeEP shape. Each must be created on its own, e.g. setting
    ''' EP.EPh leaves EPr and EPnr untouched and possibly Nothing, and none of the three is derived
    ''' from the others.
    ''' </summary>
    Private epField As typeEP

    Private ePrField As typeEP

    Private ePnrField As typeEP

    '''<remarks/>
    Public Property EP() As typeEP
        Get
            ' The property name EP repeats the enclosing property name in
            ' typeRisultatiIndiciPrestazione and typeRisultatiEdificioRiferimento, so the XML
            ' contains an EP element nested inside another EP element.
            Return Me.epField
        End Get
        Set(ByVal value As typeEP)
            Me.epField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPr() As typeEP
        Get
            Return Me.ePrField
        End Get
        Set(ByVal value As typeEP)
            Me.ePrField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPnr() As typeEP
        Get
            Return Me.ePnrField
        End Get
        Set(ByVal value As typeEP)
            Me.ePnrField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeEP

    ''' <summary>
    ''' Seven Decimal figures, each written as its own element in the order EPh, EPc, EPw, EPv, EPl,
    ''' EPt, EPgl.
    ''' </summary>
    Private ePhField As Decimal

    Private ePcField As Decimal

    Private ePwField As Decimal

    Private ePvField As Decimal

    Private ePlField As Decimal

    Private ePtField As Decimal

    ''' <summary>
    ''' EPgl is stored independently. No code here adds EPh through EPt into it, so whatever total
    ''' it holds comes from the caller; with values 50, 10, 20, 0, 0, 0, EPgl stays 0 unless set to
    ''' 80.
    ''' </summary>
    Private ePglField As Decimal

    '''<remarks/>
    Public Property EPh() As Decimal
        Get
            Return Me.ePhField
        End Get
        Set(ByVal value As Decimal)
            Me.ePhField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPc() As Decimal
        Get
            Return Me.ePcField
        End Get
        Set(ByVal value As Decimal)
            Me.ePcField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPw() As Decimal
        Get
            Return Me.ePwField
        End Get
        Set(ByVal value As Decimal)
            Me.ePwField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPv() As Decimal
        Get
            Return Me.ePvField
        End Get
        Set(ByVal value As Decimal)
            Me.ePvField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPl() As Decimal
        Get
            Return Me.ePlField
        End Get
        Set(ByVal value As Decimal)
            Me.ePlField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPt() As Decimal
        Get
            Return Me.ePtField
        End Get
        Set(ByVal value As Decimal)
            Me.ePtField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPgl() As Decimal
        Get
            Return Me.ePglField
        End Get
        Set(ByVal value As Decimal)
            Me.ePglField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiGenerali

    ''' <summary>
    ''' Backing for SPF. Whether its element is written depends on sPFFieldSpecified, not on whether
    ''' the value is zero.
    ''' </summary>
    Private sPFField As Decimal

    ''' <summary>
    ''' Companion flag for SPF. XmlSerializer writes SPF only when this is True, and sets it to True
    ''' when a document it reads contains SPF. Setting SPF to 3.5 alone therefore produces no SPF
    ''' element until SPFSpecified is also set True.
    ''' </summary>
    Private sPFFieldSpecified As Boolean

    Private cmField As Decimal

    Private ricambiAriaField As Decimal

    Private rapportoSVField As Decimal

    '''<remarks/>
    Public Property SPF() As Decimal
        Get
            Return Me.sPFField
        End Get
        Set(ByVal value As Decimal)
            Me.sPFField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer links it to SPF by the name
    ''' pattern SPF plus Specified, so renaming either property breaks that link and SPF becomes
    ''' always written.
    ''' </summary>
    <XmlIgnore()> _
    Public Property SPFSpecified() As Boolean
        Get
            Return Me.sPFFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sPFFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property Cm() As Decimal
        Get
            ' Cm has no Specified flag and is always written; a never-set value appears as 0.
            Return Me.cmField
        End Get
        Set(ByVal value As Decimal)
            Me.cmField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ricambiAria() As Decimal
        Get
            Return Me.ricambiAriaField
        End Get
        Set(ByVal value As Decimal)
            Me.ricambiAriaField = value
        End Set
    End Property

    '''<remarks/>
    Public Property rapportoSV() As Decimal
        Get
            ' The Decimal keeps the scale it was given, so 1.50 read from XML is written back as
            ' 1.50. Numbers are read and written in invariant form with a dot separator regardless
            ' of the machine culture.
            Return Me.rapportoSVField
        End Get
        Set(ByVal value As Decimal)
            Me.rapportoSVField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiEmissioniCO2

    ''' <summary>
    ''' Six CO2 figures with the same h, c, w, v, l, t suffixes as typeEP, but there is no seventh
    ''' total field here. Any overall figure must be computed by callers.
    ''' </summary>
    Private cO2hField As Decimal

    Private cO2cField As Decimal

    Private cO2wField As Decimal

    Private cO2vField As Decimal

    Private cO2lField As Decimal

    Private cO2tField As Decimal

    '''<remarks/>
    Public Property CO2h() As Decimal
        Get
            ' Trivial accessor; no unit conversion or rounding happens between the stored field
            ' and what is serialized.
            Return Me.cO2hField
        End Get
        Set(ByVal value As Decimal)
            Me.cO2hField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CO2c() As Decimal
        Get
            Return Me.cO2cField
        End Get
        Set(ByVal value As Decimal)
            Me.cO2cField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CO2w() As Decimal
        Get
            Return Me.cO2wField
        End Get
        Set(ByVal value As Decimal)
            Me.cO2wField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CO2v() As Decimal
        Get
            Return Me.cO2vField
        End Get
        Set(ByVal value As Decimal)
            Me.cO2vField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CO2l() As Decimal
        Get
            Return Me.cO2lField
        End Get
        Set(ByVal value As Decimal)
            Me.cO2lField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CO2t() As Decimal
        Get
            Return Me.cO2tField
        End Get
        Set(ByVal value As Decimal)
            Me.cO2tField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiEdificioRiferimento

    ''' <summary>
    ''' One class serves both edificioRiferimentoCL and edificioRiferimentoRM in
    ''' typeRisultatiCalcolo. The two are separate instances told apart only by the parent property
    ''' name that becomes their element name.
    ''' </summary>
    Private qhField As Decimal

    Private qcField As Decimal

    Private ePhndField As Decimal

    Private ePcndField As Decimal

    ''' <summary>
    ''' Reuses typeEPTotali, the same nested structure as in typeRisultatiIndiciPrestazione, so code
    ''' that reads EP figures can be shared between the two, given a Nothing check at each level.
    ''' </summary>
    Private epField As typeEPTotali

    Private eTAhField As Decimal

    Private eTAcField As Decimal

    Private eTAwField As Decimal

    ''' <summary>
    ''' Unlike the simple Decimal fields above it, this is a reference that stays Nothing, and its
    ''' element is omitted, until an object is assigned.
    ''' </summary>
    Private emissioniCO2Field As typeRisultatiEmissioniCO2

    '''<remarks/>
    Public Property Qh() As Decimal
        Get
            ' Qh and Qc have no Specified flags and are always written, so a reference building
            ' that was never filled still produces Qh and Qc elements with value 0.
            Return Me.qhField
        End Get
        Set(ByVal value As Decimal)
            Me.qhField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Qc() As Decimal
        Get
            Return Me.qcField
        End Get
        Set(ByVal value As Decimal)
            Me.qcField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPhnd() As Decimal
        Get
            Return Me.ePhndField
        End Get
        Set(ByVal value As Decimal)
            Me.ePhndField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EPcnd() As Decimal
        Get
            Return Me.ePcndField
        End Get
        Set(ByVal value As Decimal)
            Me.ePcndField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EP() As typeEPTotali
        Get
            Return Me.epField
        End Get
        Set(ByVal value As typeEPTotali)
            Me.epField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ETAh() As Decimal
        Get
            Return Me.eTAhField
        End Get
        Set(ByVal value As Decimal)
            Me.eTAhField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ETAc() As Decimal
        Get
            Return Me.eTAcField
        End Get
        Set(ByVal value As Decimal)
            Me.eTAcField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ETAw() As Decimal
        Get
            Return Me.eTAwField
        End Get
        Set(ByVal value As Decimal)
            Me.eTAwField = value
        End Set
    End Property

    '''<remarks/>
    Public Property emissioniCO2() As typeRisultatiEmissioniCO2
        Get
            Return Me.emissioniCO2Field
        End Get
        Set(ByVal value As typeRisultatiEmissioniCO2)
            Me.emissioniCO2Field = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiPeriodo

    ''' <summary>
    ''' inizio and fine are kept as raw strings. No date parsing and no check that inizio comes
    ''' before fine happens here, so any text read from XML is accepted. Nothing omits the element,
    ''' while an empty string writes an empty one.
    ''' </summary>
    Private inizioField As String

    Private fineField As String

    '''<remarks/>
    Public Property inizio() As String
        Get
            ' Whatever format the source document used is returned unchanged; parsing, if needed,
            ' is left to the caller.
            Return Me.inizioField
        End Get
        Set(ByVal value As String)
            Me.inizioField = value
        End Set
    End Property

    '''<remarks/>
    Public Property fine() As String
        Get
            Return Me.fineField
        End Get
        Set(ByVal value As String)
            Me.fineField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeRisultatiCalcolo

    ''' <summary>
    ''' periodo is typed as typeRisultatiCalcoloPeriodo, a different class from typeRisultatiPeriodo
    ''' declared above, so objects of the latter cannot be assigned here.
    ''' </summary>
    Private periodoField As typeRisultatiCalcoloPeriodo

    ''' <summary>
    ''' The CL and RM reference results share one type, and the only thing keeping them apart is
    ''' which of the two properties holds the object. Assigning the same instance to both writes it
    ''' twice.
    ''' </summary>
    Private edificioRiferimentoCLField As typeRisultatiEdificioRiferimento

    Private edificioRiferimentoRMField As typeRisultatiEdificioRiferimento

    ''' <summary>
    ''' Written last among the four children because it is declared last; readers find edificioReale
    ''' after both reference-building elements.
    ''' </summary>
    Private edificioRealeField As typeRisultatiCalcoloEdificioReale

    '''<remarks/>
    Public Property periodo() As typeRisultatiCalcoloPeriodo
        Get
            Return Me.periodoField
        End Get
        Set(ByVal value As typeRisultatiCalcoloPeriodo)
            Me.periodoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property edificioRiferimentoCL() As typeRisultatiEdificioRiferimento
        Get
            Return Me.edificioRiferimentoCLField
        End Get
        Set(ByVal value As typeRisultatiEdificioRiferimento)
            Me.edificioRiferimentoCLField = value
        End Set
    End Property

    '''<remarks/>
    Public Property edificioRiferimentoRM() As typeRisultatiEdificioRiferimento
        Get
            Return Me.edificioRiferimentoRMField
        End Get
        Set(ByVal value As typeRisultatiEdificioRiferimento)
            Me.edificioRiferimentoRMField = value
        End Set
    End Property

    '''<remarks/>
    Public Property edificioReale() As typeRisultatiCalcoloEdificioReale
        Get
            Return Me.edificioRealeField
        End Get
        Set(ByVal value As typeRisultatiCalcoloEdificioReale)
            Me.edificioRealeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class typeRisultatiCalcoloEdificioReale

    ''' <summary>
    ''' The AnonymousType setting on this class means its content is described inline under its
    ''' parent element rather than as a separately named XML type. XmlSerializer maps it through the
    ''' edificioReale property only.
    ''' </summary>
    Private risultatiGeneraliField As typeRisultatiGenerali

    Private indiciPrestazioneField As typeRisultatiIndiciPrestazione

    Private emissioniCO2Field As typeRisultatiEmissioniCO2

    ''' <summary>
    ''' The property name percentualiFontiRinnovabili, not the class name
    ''' typeRisultatiFontiRinnovabili, becomes the element name.
    ''' </summary>
    Private percentualiFontiRinnovabiliField As typeRisultatiFontiRinnovabili

    Private energiaElettricaField As typeRisultatiEnergiaElettrica

    ''' <summary>
    ''' fabbisogni is typed as typeRisultatiCalcoloEdificioRealeFabbisogni, not
    ''' typeRisultatiFabbisogni. Code that builds this section must create that specific type.
    ''' </summary>
    Private fabbisogniField As typeRisultatiCalcoloEdificioRealeFabbisogni

    '''<remarks/>
    Public Property risultatiGenerali() As typeRisultatiGenerali
        Get
            Return Me.risultatiGeneraliField
        End Get
        Set(ByVal value As typeRisultatiGenerali)
            Me.risultatiGeneraliField = value
        End Set
    End Property

    '''<remarks/>
    Public Property indiciPrestazione() As typeRisultatiIndiciPrestazione
        Get
            Return Me.indiciPrestazioneField
        End Get
        Set(ByVal value As typeRisultatiIndiciPrestazione)
            Me.indiciPrestazioneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property emissioniCO2() As typeRisultatiEmissioniCO2
        Get
            Return Me.emissioniCO2Field
        End Get
        Set(ByVal value As typeRisultatiEmissioniCO2)
            Me.emissioniCO2Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property percentualiFontiRinnovabili() As typeRisultatiFontiRinnovabili
        Get
            Return Me.percentualiFontiRinnovabiliField
        End Get
        Set(ByVal value As typeRisultatiFontiRinnovabili)
            Me.percentualiFontiRinnovabiliField = value
        End Set
    End Property

    '''<remarks/>
    Public Property energiaElettrica() As typeRisultatiEnergiaElettrica
        Get
            Return Me.energiaElettricaField
        End Get
        Set(ByVal value As typeRisultatiEnergiaElettrica)
            Me.energiaElettricaField = value
        End Set
    End Property

    '''<remarks/>
    Public Property fabbisogni() As typeRisultatiCalcoloEdificioRealeFabbisogni
        Get
            Return Me.fabbisogniField
        End Get
        Set(ByVal value As typeRisultatiCalcoloEdificioRealeFabbisogni)
            ' Accepts Nothing, which removes the fabbisogni element from the next serialization.
            Me.fabbisogniField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeComponentiVetrata

    ''' <summary>
    ''' Three references that start as Nothing: an identificativo, then the glass part and the frame
    ''' part. Each is written only when set.
    ''' </summary>
    Private identificativoField As typeIdentificativo

    Private vetroField As typeComponentiVetrataVetro

    Private telaioField As typeComponentiVetrataTelaio

    '''<remarks/>
    Public Property identificativo() As typeIdentificativo
        Get
            Return Me.identificativoField
        End Get
        Set(ByVal value As typeIdentificativo)
            Me.identificativoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property vetro() As typeComponentiVetrataVetro
        Get
            Return Me.vetroField
        End Get
        Set(ByVal value As typeComponentiVetrataVetro)
            Me.vetroField = value
        End Set
    End Property

    '''<remarks/>
    Public Property telaio() As typeComponentiVetrataTelaio
        Get
            Return Me.telaioField
        End Get
        Set(ByVal value As typeComponentiVetrataTelaio)
            Me.telaioField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeIdentificativo

    ''' <summary>
    ''' id is a free string. No uniqueness check exists, so two components can carry the same id,
    ''' and an empty id is accepted.
    ''' </summary>
    Private idField As String

    Private descrizioneField As String

    ''' <summary>
    ''' noteSoftware is free text stored and written unchanged; characters that are special in XML
    ''' are escaped by the serializer, not here.
    ''' </summary>
    Private noteSoftwareField As String

    '''<remarks/>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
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
    Public Property noteSoftware() As String
        Get
            Return Me.noteSoftwareField
        End Get
        Set(ByVal value As String)
            Me.noteSoftwareField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class typeComponentiVetrataVetro

    ''' <summary>
    ''' The AnonymousType setting means this class exists only as the inline content of the vetro
    ''' element of typeComponentiVetrata, with no named XML type of its own.
    ''' </summary>
    Private descrizioneField As String

    ''' <summary>
    ''' tipoVetro is a Byte, so only whole numbers from 0 to 255 fit. An XML value outside that
    ''' range or with a fraction makes deserialization throw. Any code within the range is stored as
    ''' is, without checking it against a list.
    ''' </summary>
    Private tipoVetroField As Byte

    Private trasmittanzaDistanziatoreField As Decimal

    ''' <summary>
    ''' Companion flag for trasmittanzaDistanziatore. The element is written only when this is True
    ''' and is set True on reading when the element is present. A spacer value of 0.08 with the flag
    ''' False leaves no element in the output.
    ''' </summary>
    Private trasmittanzaDistanziatoreFieldSpecified As Boolean

    Private trasmittanzaVetroField As Decimal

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
    Public Property tipoVetro() As Byte
        Get
            Return Me.tipoVetroField
        End Get
        Set(ByVal value As Byte)
            Me.tipoVetroField = value
        End Set
    End Property

    '''<remarks/>
    Public Property trasmittanzaDistanziatore() As Decimal
        Get
            Return Me.trasmittanzaDistanziatoreField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmittanzaDistanziatoreField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML. XmlSerializer pairs it with
    ''' trasmittanzaDistanziatore by name, so both names must change together.
    ''' </summary>
    <XmlIgnore()> _
    Public Property trasmittanzaDistanziatoreSpecified() As Boolean
        Get
            Return Me.trasmittanzaDistanziatoreFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.trasmittanzaDistanziatoreFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property trasmittanzaVetro() As Decimal
        Get
            ' trasmittanzaVetro has no flag and is always written, so unlike the spacer value its
            ' absence in a source document reads as 0.
            Return Me.trasmittanzaVetroField
        End Get
        Set(ByVal value As Decimal)
            Me.trasmittanzaVetroField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class typeStrato

    Private descrizioneField As String

    ''' <summary>
    ''' tipoStrato is a Byte code from 0 to 255. Out-of-range or fractional values in the XML make
    ''' deserialization fail, and valid values are not checked further.
    ''' </summary>
    Private tipoStratoField As Byte

    Private spessoreField As Decimal

    Private conduttivitaTermicaField As Decimal

    ''' <summary>
    ''' caloreSpecifico is an unsigned whole number, unlike the Decimal fields of this class. 840
    ''' reads fine, but 840.5 or a negative value in the XML makes deserialization throw.
    ''' </summary>
    Private caloreSpecificoField As ULong

    Private densitaField As Decimal

    ''' <summary>
    ''' resistenzaTermica is stored, not derived from spessore or conduttivitaTermica. The class
    ''' does no arithmetic, so the caller must supply every field, including resistenzaTermica.
    ''' </summary>
    Private resistenzaTermicaField As Decimal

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
    Public Property tipoStrato() As Byte
        Get
            Return Me.tipoStratoField
        End Get
        Set(ByVal value As Byte)
            Me.tipoStratoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property spessore() As Decimal
        Get
            Return Me.spessoreField
        End Get
        Set(ByVal value As Decimal)
            Me.spessoreField = value
        End Set
    End Property

    '''<remarks/>
    Public Property conduttivitaTermica() As Decimal
        Get
            Return Me.conduttivitaTermicaField
        End Get
        Set(ByVal value As Decimal)
            Me.conduttivitaTermicaField = value
        End Set
    End Property

    '''<remarks/>
    Public Property caloreSpecifico() As ULong
        Get
            Return Me.caloreSpecificoField
        End Get
        Set(ByVal value As ULong)
            Me.caloreSpecificoField = value
        End Set
    End Property

    '''<remarks/>
    Public Property densita() As Decimal
        Get
            Return Me.densitaField
        End Get
        Set(ByVal value As Decimal)
            Me.densitaField = value
        End Set
    End Property

    '''<remarks/>
    Public Property resistenzaTermica() As Decimal
        Get
            Return Me.resistenzaTermicaField
        End Get
        Set(ByVal value As Decimal)
            ' Stores the value with no check; zero and negative values are kept and written as
            ' given.
            Me.resistenzaTermicaField = value
        End Set
    End Property
End Class
End Namespace

' Holds, as plain XML-serializable records, the heat-transmission boundary data of a room: opaque
' surfaces (SuperficieOpaca), glazed surfaces (SuperficieVetrata) and PonteTermico entries,
' grouped by what lies beyond them. Two container classes gather arrays of these records as
' flattened sibling elements, one for the AmbienteClimatizzato group and one for the Terreno
' group. XmlSerializer maps each public property, except the XmlIgnore flags, to an element named
' after it in the XML namespace set on each class, so renaming or recasing a property changes the
' XML that is read and written. No member validates, derives or copies anything: each accessor
' only stores or returns its backing field. Optional decimals follow the Specified pattern, where
' a paired Boolean flag decides whether the value is written.
Imports System.Xml.Serialization

Namespace SACE2016

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieOpaca

        ''' <summary>
        ''' Free text with no length limit or check; when it is Nothing the serializer leaves the
        ''' descrizione element out rather than writing an empty one.
        ''' </summary>
        Private descrizioneField As String

        ''' <summary>
        ''' Names the adjoining space as plain text; no member of these classes looks it up or
        ''' checks it against any other record, so a mistyped value is stored and written unchanged.
        ''' </summary>
        Private idAmbienteConfinanteField As String

        ''' <summary>
        ''' The explicit 0 is the value a Byte already starts with, so a new record reports tipo 0;
        ''' with no Specified flag the element is always written, and an XML value above 255 cannot
        ''' be read into this Byte.
        ''' </summary>
        Private tipoField As Byte = 0

        ''' <summary>
        ''' Decimal keeps base-10 digits exactly, so 12.35 read from the XML comes back as 12.35;
        ''' the serializer writes it with a dot separator whatever the machine culture, and writes 0
        ''' when it was never set.
        ''' </summary>
        Private superficieDisperdenteField As Decimal

        ''' <summary>
        ''' With no companion Specified flag, a never-assigned value and a real zero both serialize
        ''' as 0, so readers of the XML cannot tell them apart.
        ''' </summary>
        Private trasmittanzaField As Decimal

        ''' <summary>
        ''' A numeric code kept as a Byte; no member gives its values a meaning or narrows them
        ''' below the 0 to 255 the type allows.
        ''' </summary>
        Private fonteTrasmittanzaField As Byte

        ''' <summary>
        ''' Text reference, omitted from the XML when Nothing; nothing in these classes resolves it
        ''' to another record.
        ''' </summary>
        Private idComponenteStratigrafiaField As String

        ''' <summary>
        ''' Stored exactly as assigned; no range is enforced, so negative or very large values are
        ''' kept and written like any other.
        ''' </summary>
        Private inclinazioneField As Decimal

        Private capacitaTermicaField As Decimal

        ''' <summary>
        ''' Written only while EmissivitaSuperficieEsternaSpecified is True, because the serializer
        ''' pairs a member with the Boolean property carrying the same name plus Specified.
        ''' </summary>
        Private emissivitaSuperficieEsternaField As Decimal

        ''' <summary>
        ''' Backs an XmlIgnore flag, so the flag itself never appears in the XML. Example: assigning
        ''' 0.9 to EmissivitaSuperficieEsterna but leaving this False writes no element, and reading
        ''' that XML back gives 0 with the flag still False.
        ''' </summary>
        Private emissivitaSuperficieEsternaFieldSpecified As Boolean

        ''' <summary>
        ''' Optional in the same way as the emissivity: its value reaches the XML only when
        ''' FattoreAssorbimentoSolareSpecified is True.
        ''' </summary>
        Private fattoreAssorbimentoSolareField As Decimal

        ''' <summary>
        ''' On reading, the serializer sets this to True when a FattoreAssorbimentoSolare element is
        ''' present, so after a load it tells whether the value came from the document or is just
        ''' the default 0.
        ''' </summary>
        Private fattoreAssorbimentoSolareFieldSpecified As Boolean

        ''' <summary>
        ''' The property over this field starts with a capital S, so its element is
        ''' StrutturaChiusuraOpaca while most neighbouring elements start lower case; documents must
        ''' match that casing exactly.
        ''' </summary>
        Private strutturaChiusuraOpacaField As typeStrutturaChiusuraOpaca

        ''' <summary>
        ''' Mapped to a wrapper element extraFlusso with one valore child per entry: the array {1.5,
        ''' 2.5} becomes two valore children holding 1.5 and 2.5. Nothing omits the wrapper, while
        ''' an empty array writes an empty wrapper.
        ''' </summary>
        Private extraFlussoField As Decimal()

        ''' <summary>
        ''' Uses the same wrapper layout as extraFlusso; no member ties the lengths of the two
        ''' arrays to each other or to any fixed count.
        ''' </summary>
        Private apportiSolariField As Decimal()

        '''<remarks/>
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                ' Accepts Nothing without complaint; the next serialization then simply drops the
                ' descrizione element.
                Me.descrizioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As Byte)
                ' Any Byte is accepted; no member restricts tipo to particular codes.
                Me.tipoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieDisperdenteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property fonteTrasmittanza() As Byte
            Get
                Return Me.fonteTrasmittanzaField
            End Get
            Set(ByVal value As Byte)
                Me.fonteTrasmittanzaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property idComponenteStratigrafia() As String
            Get
                Return Me.idComponenteStratigrafiaField
            End Get
            Set(ByVal value As String)
                Me.idComponenteStratigrafiaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property capacitaTermica() As Decimal
            Get
                Return Me.capacitaTermicaField
            End Get
            Set(ByVal value As Decimal)
                Me.capacitaTermicaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EmissivitaSuperficieEsterna() As Decimal
            Get
                Return Me.emissivitaSuperficieEsternaField
            End Get
            Set(ByVal value As Decimal)
                ' Assigning here does not set EmissivitaSuperficieEsternaSpecified; a caller that
                ' wants the value written must set that flag as well.
                Me.emissivitaSuperficieEsternaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EmissivitaSuperficieEsternaSpecified() As Boolean
            Get
                ' Queried by the serializer before it writes EmissivitaSuperficieEsterna; a False
                ' result suppresses that element.
                Return Me.emissivitaSuperficieEsternaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Also called by the serializer with True when the element is found while reading.
                Me.emissivitaSuperficieEsternaFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property FattoreAssorbimentoSolare() As Decimal
            Get
                Return Me.fattoreAssorbimentoSolareField
            End Get
            Set(ByVal value As Decimal)
                ' Like the emissivity setter, this leaves FattoreAssorbimentoSolareSpecified
                ' untouched, so the value stays out of the XML until the flag is set.
                Me.fattoreAssorbimentoSolareField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property FattoreAssorbimentoSolareSpecified() As Boolean
            Get
                Return Me.fattoreAssorbimentoSolareFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fattoreAssorbimentoSolareFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property StrutturaChiusuraOpaca() As typeStrutturaChiusuraOpaca
            Get
                Return Me.strutturaChiusuraOpacaField
            End Get
            Set(ByVal value As typeStrutturaChiusuraOpaca)
                Me.strutturaChiusuraOpacaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property extraFlusso() As Decimal()
            Get
                ' Returns the stored array itself rather than a copy, so editing an entry through
                ' the result changes this record.
                Return Me.extraFlussoField
            End Get
            Set(ByVal value As Decimal())
                ' Keeps the caller's array reference, so later edits the caller makes to that
                ' array show up here and in the next serialization.
                Me.extraFlussoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property apportiSolari() As Decimal()
            Get
                Return Me.apportiSolariField
            End Get
            Set(ByVal value As Decimal())
                Me.apportiSolariField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoSuperficieVetrata

        ''' <summary>
        ''' Parallels the opaque record beside it but has no tipo, and keeps separate glass and
        ''' frame values in place of a single transmittance.
        ''' </summary>
        Private descrizioneField As String

        Private idAmbienteConfinanteField As String

        Private superficieDisperdenteField As Decimal

        ''' <summary>
        ''' Stored independently of areaTelaio and superficieDisperdente; no member checks that
        ''' glass and frame areas add up to the total, so inconsistent figures are kept as given.
        ''' </summary>
        Private areaVetroField As Decimal

        ''' <summary>
        ''' Plain stored length; nothing here derives it from areaVetro or checks it against that
        ''' area.
        ''' </summary>
        Private perimetroVetroField As Decimal

        ''' <summary>
        ''' Optional value, written only while TrasmittanzaEnergiaSolareTotaleSpecified is True.
        ''' </summary>
        Private trasmittanzaEnergiaSolareTotaleField As Decimal

        ''' <summary>
        ''' Starts False, so a new record omits TrasmittanzaEnergiaSolareTotale from the XML until a
        ''' caller or the serializer sets the flag.
        ''' </summary>
        Private trasmittanzaEnergiaSolareTotaleFieldSpecified As Boolean

        ''' <summary>
        ''' Same optional pattern as the solar transmittance: without its flag this value never
        ''' reaches the XML.
        ''' </summary>
        Private emissivitaSuperficieTrasparenteField As Decimal

        ''' <summary>
        ''' Becomes True on reading only when the EmissivitaSuperficieTrasparente element is present
        ''' in the document.
        ''' </summary>
        Private emissivitaSuperficieTrasparenteFieldSpecified As Boolean

        ''' <summary>
        ''' Exposed through a property with a capital S, so the element name is
        ''' StrutturaChiusuraTrasparente; the field's lower-case spelling does not affect the XML.
        ''' </summary>
        Private strutturaChiusuraTrasparenteField As typeStrutturaChiusuraTrasparente

        ''' <summary>
        ''' Held apart from areaVetro; changing one does not adjust the other.
        ''' </summary>
        Private areaTelaioField As Decimal

        Private trasmittanzaInfissoField As Decimal

        ''' <summary>
        ''' Kept beside trasmittanzaInfisso rather than computed from it; changing
        ''' trasmittanzaInfisso or deltaR leaves this value as it was, so callers must keep the
        ''' three consistent themselves.
        ''' </summary>
        Private trasmittanzaInfissoCorrettaField As Decimal

        ''' <summary>
        ''' Byte code with no companion flag, so 0 is written whenever it was never set.
        ''' </summary>
        Private fonteTrasmittanzaInfissoField As Byte

        ''' <summary>
        ''' Text reference, omitted from the XML when Nothing and not resolved by any member here.
        ''' </summary>
        Private idComponenteVetrataField As String

        ''' <summary>
        ''' Stored value whose assignment has no effect on any other member.
        ''' </summary>
        Private deltaRField As Decimal

        Private inclinazioneField As Decimal

        ''' <summary>
        ''' Decimal without a Specified flag, so it always appears in the XML, as 0 if never
        ''' assigned.
        ''' </summary>
        Private schermatureMobiliField As Decimal

        ''' <summary>
        ''' Same valore wrapper layout as on the opaque record; the glazed record in the
        ''' AmbienteClimatizzato group has no such array.
        ''' </summary>
        Private extraFlussoField As Decimal()

        ''' <summary>
        ''' Separate array from extraFlusso with the same layout; its length is not checked against
        ''' extraFlusso.
        ''' </summary>
        Private apportiSolariField As Decimal()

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
        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieDisperdenteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property areaVetro() As Decimal
            Get
                Return Me.areaVetroField
            End Get
            Set(ByVal value As Decimal)
                Me.areaVetroField = value
            End Set
        End Property

        '''<remarks/>
        Public Property perimetroVetro() As Decimal
            Get
                Return Me.perimetroVetroField
            End Get
            Set(ByVal value As Decimal)
                Me.perimetroVetroField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TrasmittanzaEnergiaSolareTotale() As Decimal
            Get
                Return Me.trasmittanzaEnergiaSolareTotaleField
            End Get
            Set(ByVal value As Decimal)
                ' Setting the value leaves TrasmittanzaEnergiaSolareTotaleSpecified alone; both
                ' must be set for the value to be written.
                Me.trasmittanzaEnergiaSolareTotaleField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property TrasmittanzaEnergiaSolareTotaleSpecified() As Boolean
            Get
                ' The serializer reads this before writing TrasmittanzaEnergiaSolareTotale and
                ' skips the element when it is False.
                Return Me.trasmittanzaEnergiaSolareTotaleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.trasmittanzaEnergiaSolareTotaleFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property EmissivitaSuperficieTrasparente() As Decimal
            Get
                Return Me.emissivitaSuperficieTrasparenteField
            End Get
            Set(ByVal value As Decimal)
                Me.emissivitaSuperficieTrasparenteField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EmissivitaSuperficieTrasparenteSpecified() As Boolean
            Get
                Return Me.emissivitaSuperficieTrasparenteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.emissivitaSuperficieTrasparenteFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property StrutturaChiusuraTrasparente() As typeStrutturaChiusuraTrasparente
            Get
                Return Me.strutturaChiusuraTrasparenteField
            End Get
            Set(ByVal value As typeStrutturaChiusuraTrasparente)
                Me.strutturaChiusuraTrasparenteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property areaTelaio() As Decimal
            Get
                Return Me.areaTelaioField
            End Get
            Set(ByVal value As Decimal)
                Me.areaTelaioField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanzaInfisso() As Decimal
            Get
                Return Me.trasmittanzaInfissoField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaInfissoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanzaInfissoCorretta() As Decimal
            Get
                Return Me.trasmittanzaInfissoCorrettaField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaInfissoCorrettaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property fonteTrasmittanzaInfisso() As Byte
            Get
                Return Me.fonteTrasmittanzaInfissoField
            End Get
            Set(ByVal value As Byte)
                Me.fonteTrasmittanzaInfissoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property idComponenteVetrata() As String
            Get
                Return Me.idComponenteVetrataField
            End Get
            Set(ByVal value As String)
                Me.idComponenteVetrataField = value
            End Set
        End Property

        '''<remarks/>
        Public Property deltaR() As Decimal
            Get
                Return Me.deltaRField
            End Get
            Set(ByVal value As Decimal)
                Me.deltaRField = value
            End Set
        End Property

        '''<remarks/>
        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property schermatureMobili() As Decimal
            Get
                Return Me.schermatureMobiliField
            End Get
            Set(ByVal value As Decimal)
                Me.schermatureMobiliField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property extraFlusso() As Decimal()
            Get
                ' Hands back the stored array itself; because arrays have a fixed length, a caller
                ' that builds a longer array must assign it back through the setter to change this
                ' record.
                Return Me.extraFlussoField
            End Get
            Set(ByVal value As Decimal())
                ' A Nothing value is accepted and makes the extraFlusso wrapper vanish from the
                ' output.
                Me.extraFlussoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property apportiSolari() As Decimal()
            Get
                Return Me.apportiSolariField
            End Get
            Set(ByVal value As Decimal())
                Me.apportiSolariField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoPonteTermico

        ''' <summary>
        ''' PonteTermico entry with a description, the adjoining space, a Byte category and two
        ''' decimals, and no optional flags, so every value-type member is always written.
        ''' </summary>
        Private descrizioneField As String

        Private idAmbienteConfinanteField As String

        ''' <summary>
        ''' Byte category with no mapping to meanings in these classes; values above 255 in the XML
        ''' cannot be read.
        ''' </summary>
        Private categoriaField As Byte

        ''' <summary>
        ''' Stored separately from lunghezza; no member multiplies the two, so for 0.05 and 10 only
        ''' those two numbers are kept, never their product 0.5.
        ''' </summary>
        Private trasmittanzaLineareField As Decimal

        ''' <summary>
        ''' Written as 0 when unset, which the XML cannot distinguish from a bridge of zero length.
        ''' </summary>
        Private lunghezzaField As Decimal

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
        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property categoria() As Byte
            Get
                Return Me.categoriaField
            End Get
            Set(ByVal value As Byte)
                ' Accepts any Byte value without checking.
                Me.categoriaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanzaLineare() As Decimal
            Get
                Return Me.trasmittanzaLineareField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaLineareField = value
            End Set
        End Property

        '''<remarks/>
        Public Property lunghezza() As Decimal
            Get
                Return Me.lunghezzaField
            End Get
            Set(ByVal value As Decimal)
                Me.lunghezzaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato

        ''' <summary>
        ''' XmlElementAttribute flattens the array: each entry becomes its own superficieOpaca
        ''' element directly inside the parent, with no wrapper, so two entries give two sibling
        ''' elements and Nothing gives none.
        ''' </summary>
        Private superficieOpacaField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca()

        ''' <summary>
        ''' Flattened like superficieOpaca, each entry written as a superficieVetrata element
        ''' directly under the parent.
        ''' </summary>
        Private superficieVetrataField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata()

        ''' <summary>
        ''' The attribute fixes the element name PonteTermico with a capital P; the lower-case field
        ''' name plays no part in the XML.
        ''' </summary>
        Private ponteTermicoField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico()

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("superficieOpaca")> _
        Public Property superficieOpaca() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca()
            Get
                ' Returns the live array, so callers can replace entries in place but must assign
                ' a new array to change the count.
                Return Me.superficieOpacaField
            End Get
            Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca())
                ' Storing Nothing here removes every superficieOpaca element from the next
                ' serialization.
                Me.superficieOpacaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("superficieVetrata")> _
        Public Property superficieVetrata() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata()
            Get
                Return Me.superficieVetrataField
            End Get
            Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata())
                ' Keeps the reference passed in; no copy is made.
                Me.superficieVetrataField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("PonteTermico")> _
        Public Property PonteTermico() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico()
            Get
                ' The serializer walks this array to write PonteTermico elements in array order.
                Return Me.ponteTermicoField
            End Get
            Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico())
                Me.ponteTermicoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca

        ''' <summary>
        ''' Same members as the opaque record that carries extraFlusso and apportiSolari, minus
        ''' those two arrays, so code moving data between the two must drop or supply them.
        ''' </summary>
        Private descrizioneField As String

        ''' <summary>
        ''' Adjoining-space reference kept as text with no lookup.
        ''' </summary>
        Private idAmbienteConfinanteField As String

        ''' <summary>
        ''' The = 0 initializer matches the Byte default, so tipo reads 0 on a new record and is
        ''' always serialized.
        ''' </summary>
        Private tipoField As Byte = 0

        Private superficieDisperdenteField As Decimal

        ''' <summary>
        ''' Always written; an unassigned value shows up in the XML as 0.
        ''' </summary>
        Private trasmittanzaField As Decimal

        Private fonteTrasmittanzaField As Byte

        Private idComponenteStratigrafiaField As String

        ''' <summary>
        ''' No range is enforced on this value.
        ''' </summary>
        Private inclinazioneField As Decimal

        Private capacitaTermicaField As Decimal

        Private emissivitaSuperficieEsternaField As Decimal

        ''' <summary>
        ''' Both this flag and EmissivitaSuperficieEsterna must be set for the emissivity to appear;
        ''' the value alone gives no element.
        ''' </summary>
        Private emissivitaSuperficieEsternaFieldSpecified As Boolean

        Private fattoreAssorbimentoSolareField As Decimal

        ''' <summary>
        ''' Starts False; only the serializer on reading, or an explicit assignment, turns it True.
        ''' </summary>
        Private fattoreAssorbimentoSolareFieldSpecified As Boolean

        ''' <summary>
        ''' Element name StrutturaChiusuraOpaca comes from the capitalized property, not from this
        ''' field.
        ''' </summary>
        Private strutturaChiusuraOpacaField As typeStrutturaChiusuraOpaca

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
        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As Byte)
                Me.tipoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieDisperdenteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property fonteTrasmittanza() As Byte
            Get
                Return Me.fonteTrasmittanzaField
            End Get
            Set(ByVal value As Byte)
                Me.fonteTrasmittanzaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property idComponenteStratigrafia() As String
            Get
                Return Me.idComponenteStratigrafiaField
            End Get
            Set(ByVal value As String)
                Me.idComponenteStratigrafiaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property capacitaTermica() As Decimal
            Get
                Return Me.capacitaTermicaField
            End Get
            Set(ByVal value As Decimal)
                Me.capacitaTermicaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EmissivitaSuperficieEsterna() As Decimal
            Get
                Return Me.emissivitaSuperficieEsternaField
            End Get
            Set(ByVal value As Decimal)
                ' Does not touch the Specified flag.
                Me.emissivitaSuperficieEsternaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EmissivitaSuperficieEsternaSpecified() As Boolean
            Get
                ' A False result here makes the serializer skip EmissivitaSuperficieEsterna
                ' entirely.
                Return Me.emissivitaSuperficieEsternaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.emissivitaSuperficieEsternaFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property FattoreAssorbimentoSolare() As Decimal
            Get
                Return Me.fattoreAssorbimentoSolareField
            End Get
            Set(ByVal value As Decimal)
                Me.fattoreAssorbimentoSolareField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property FattoreAssorbimentoSolareSpecified() As Boolean
            Get
                Return Me.fattoreAssorbimentoSolareFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Set to True by the serializer when FattoreAssorbimentoSolare is present in the
                ' document being read.
                Me.fattoreAssorbimentoSolareFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property StrutturaChiusuraOpaca() As typeStrutturaChiusuraOpaca
            Get
                Return Me.strutturaChiusuraOpacaField
            End Get
            Set(ByVal value As typeStrutturaChiusuraOpaca)
                Me.strutturaChiusuraOpacaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata

        ''' <summary>
        ''' Mirrors the glazed record that carries extraFlusso and apportiSolari, minus those two
        ''' arrays; every other member has the same name, type and XML behaviour.
        ''' </summary>
        Private descrizioneField As String

        Private idAmbienteConfinanteField As String

        Private superficieDisperdenteField As Decimal

        ''' <summary>
        ''' No member checks areaVetro against areaTelaio or superficieDisperdente.
        ''' </summary>
        Private areaVetroField As Decimal

        Private perimetroVetroField As Decimal

        Private trasmittanzaEnergiaSolareTotaleField As Decimal

        ''' <summary>
        ''' False by default, so TrasmittanzaEnergiaSolareTotale is left out of freshly built
        ''' records until the flag is set.
        ''' </summary>
        Private trasmittanzaEnergiaSolareTotaleFieldSpecified As Boolean

        Private emissivitaSuperficieTrasparenteField As Decimal

        ''' <summary>
        ''' Pairs with EmissivitaSuperficieTrasparente by name; renaming either breaks the pairing,
        ''' after which the serializer writes the value unconditionally.
        ''' </summary>
        Private emissivitaSuperficieTrasparenteFieldSpecified As Boolean

        Private strutturaChiusuraTrasparenteField As typeStrutturaChiusuraTrasparente

        Private areaTelaioField As Decimal

        Private trasmittanzaInfissoField As Decimal

        ''' <summary>
        ''' Not recalculated from trasmittanzaInfisso or deltaR; it keeps whatever was last
        ''' assigned.
        ''' </summary>
        Private trasmittanzaInfissoCorrettaField As Decimal

        Private fonteTrasmittanzaInfissoField As Byte

        Private idComponenteVetrataField As String

        ''' <summary>
        ''' Independent stored value; assigning it changes no other member.
        ''' </summary>
        Private deltaRField As Decimal

        Private inclinazioneField As Decimal

        ''' <summary>
        ''' Always serialized, as 0 when never assigned.
        ''' </summary>
        Private schermatureMobiliField As Decimal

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
        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieDisperdenteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property areaVetro() As Decimal
            Get
                Return Me.areaVetroField
            End Get
            Set(ByVal value As Decimal)
                Me.areaVetroField = value
            End Set
        End Property

        '''<remarks/>
        Public Property perimetroVetro() As Decimal
            Get
                Return Me.perimetroVetroField
            End Get
            Set(ByVal value As Decimal)
                Me.perimetroVetroField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TrasmittanzaEnergiaSolareTotale() As Decimal
            Get
                Return Me.trasmittanzaEnergiaSolareTotaleField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaEnergiaSolareTotaleField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property TrasmittanzaEnergiaSolareTotaleSpecified() As Boolean
            Get
                Return Me.trasmittanzaEnergiaSolareTotaleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' The serializer calls this with True on reading when the element exists.
                Me.trasmittanzaEnergiaSolareTotaleFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property EmissivitaSuperficieTrasparente() As Decimal
            Get
                Return Me.emissivitaSuperficieTrasparenteField
            End Get
            Set(ByVal value As Decimal)
                Me.emissivitaSuperficieTrasparenteField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EmissivitaSuperficieTrasparenteSpecified() As Boolean
            Get
                Return Me.emissivitaSuperficieTrasparenteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.emissivitaSuperficieTrasparenteFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property StrutturaChiusuraTrasparente() As typeStrutturaChiusuraTrasparente
            Get
                Return Me.strutturaChiusuraTrasparenteField
            End Get
            Set(ByVal value As typeStrutturaChiusuraTrasparente)
                Me.strutturaChiusuraTrasparenteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property areaTelaio() As Decimal
            Get
                Return Me.areaTelaioField
            End Get
            Set(ByVal value As Decimal)
                Me.areaTelaioField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanzaInfisso() As Decimal
            Get
                Return Me.trasmittanzaInfissoField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaInfissoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanzaInfissoCorretta() As Decimal
            Get
                ' Returns the stored corrected value, not one derived from the other members.
                Return Me.trasmittanzaInfissoCorrettaField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaInfissoCorrettaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property fonteTrasmittanzaInfisso() As Byte
            Get
                Return Me.fonteTrasmittanzaInfissoField
            End Get
            Set(ByVal value As Byte)
                Me.fonteTrasmittanzaInfissoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property idComponenteVetrata() As String
            Get
                Return Me.idComponenteVetrataField
            End Get
            Set(ByVal value As String)
                Me.idComponenteVetrataField = value
            End Set
        End Property

        '''<remarks/>
        Public Property deltaR() As Decimal
            Get
                Return Me.deltaRField
            End Get
            Set(ByVal value As Decimal)
                Me.deltaRField = value
            End Set
        End Property

        '''<remarks/>
        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property schermatureMobili() As Decimal
            Get
                Return Me.schermatureMobiliField
            End Get
            Set(ByVal value As Decimal)
                Me.schermatureMobiliField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico

        ''' <summary>
        ''' Same layout as the other PonteTermico record that names an adjoining space; nothing
        ''' links the two classes, so a change to one must be repeated in the other by hand.
        ''' </summary>
        Private descrizioneField As String

        Private idAmbienteConfinanteField As String

        ''' <summary>
        ''' Byte category; accepted without range checks.
        ''' </summary>
        Private categoriaField As Byte

        ''' <summary>
        ''' Kept apart from lunghezza, with no stored product.
        ''' </summary>
        Private trasmittanzaLineareField As Decimal

        ''' <summary>
        ''' An unset length serializes as 0.
        ''' </summary>
        Private lunghezzaField As Decimal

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
        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property categoria() As Byte
            Get
                Return Me.categoriaField
            End Get
            Set(ByVal value As Byte)
                Me.categoriaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanzaLineare() As Decimal
            Get
                Return Me.trasmittanzaLineareField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaLineareField = value
            End Set
        End Property

        '''<remarks/>
        Public Property lunghezza() As Decimal
            Get
                Return Me.lunghezzaField
            End Get
            Set(ByVal value As Decimal)
                Me.lunghezzaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno

        ''' <summary>
        ''' Flattened array of superficieOpaca elements; this group has no glazed surface array, so
        ''' there is nowhere to hold glazed entries for this boundary.
        ''' </summary>
        Private superficieOpacaField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca()

        ''' <summary>
        ''' Flattened under the element name PonteTermico; Nothing writes no bridge elements.
        ''' </summary>
        Private ponteTermicoField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoPonteTermico()

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("superficieOpaca")> _
        Public Property superficieOpaca() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca()
            Get
                ' Hands out the live array, not a copy.
                Return Me.superficieOpacaField
            End Get
            Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca())
                Me.superficieOpacaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("PonteTermico")> _
        Public Property PonteTermico() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoPonteTermico()
            Get
                Return Me.ponteTermicoField
            End Get
            Set(ByVal value As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoPonteTermico())
                ' Stores the given reference; replacing the array is the only way to change how
                ' many bridges are held.
                Me.ponteTermicoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca

        ''' <summary>
        ''' Like the other opaque records but with no idAmbienteConfinante member; such an element
        ''' in XML for this type has no property to land in, and the serializer skips unknown
        ''' elements by default, reporting them through its UnknownElement event.
        ''' </summary>
        Private descrizioneField As String

        ''' <summary>
        ''' Initialized to the Byte default 0 and always written.
        ''' </summary>
        Private tipoField As Byte = 0

        Private superficieDisperdenteField As Decimal

        ''' <summary>
        ''' Written as 0 when never set, like the other unflagged decimals.
        ''' </summary>
        Private trasmittanzaField As Decimal

        Private fonteTrasmittanzaField As Byte

        Private idComponenteStratigrafiaField As String

        ''' <summary>
        ''' Stored as given, with no range check.
        ''' </summary>
        Private inclinazioneField As Decimal

        Private capacitaTermicaField As Decimal

        Private emissivitaSuperficieEsternaField As Decimal

        ''' <summary>
        ''' Gates the EmissivitaSuperficieEsterna element: False omits it on writing, and reading
        ''' sets it True only if the element is present.
        ''' </summary>
        Private emissivitaSuperficieEsternaFieldSpecified As Boolean

        Private fattoreAssorbimentoSolareField As Decimal

        ''' <summary>
        ''' Same gate for FattoreAssorbimentoSolare; after loading a document without that element,
        ''' the value is 0 and this flag is False.
        ''' </summary>
        Private fattoreAssorbimentoSolareFieldSpecified As Boolean

        ''' <summary>
        ''' Serialized as StrutturaChiusuraOpaca, following the property's capital letter.
        ''' </summary>
        Private strutturaChiusuraOpacaField As typeStrutturaChiusuraOpaca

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
        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As Byte)
                Me.tipoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieDisperdenteField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property fonteTrasmittanza() As Byte
            Get
                Return Me.fonteTrasmittanzaField
            End Get
            Set(ByVal value As Byte)
                Me.fonteTrasmittanzaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property idComponenteStratigrafia() As String
            Get
                Return Me.idComponenteStratigrafiaField
            End Get
            Set(ByVal value As String)
                Me.idComponenteStratigrafiaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazioneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property capacitaTermica() As Decimal
            Get
                Return Me.capacitaTermicaField
            End Get
            Set(ByVal value As Decimal)
                Me.capacitaTermicaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EmissivitaSuperficieEsterna() As Decimal
            Get
                Return Me.emissivitaSuperficieEsternaField
            End Get
            Set(ByVal value As Decimal)
                ' Leaves EmissivitaSuperficieEsternaSpecified unchanged.
                Me.emissivitaSuperficieEsternaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EmissivitaSuperficieEsternaSpecified() As Boolean
            Get
                Return Me.emissivitaSuperficieEsternaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.emissivitaSuperficieEsternaFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property FattoreAssorbimentoSolare() As Decimal
            Get
                Return Me.fattoreAssorbimentoSolareField
            End Get
            Set(ByVal value As Decimal)
                ' Leaves FattoreAssorbimentoSolareSpecified unchanged, so the value is not written
                ' until the flag is set.
                Me.fattoreAssorbimentoSolareField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property FattoreAssorbimentoSolareSpecified() As Boolean
            Get
                Return Me.fattoreAssorbimentoSolareFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fattoreAssorbimentoSolareFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property StrutturaChiusuraOpaca() As typeStrutturaChiusuraOpaca
            Get
                Return Me.strutturaChiusuraOpacaField
            End Get
            Set(ByVal value As typeStrutturaChiusuraOpaca)
                Me.strutturaChiusuraOpacaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoPonteTermico

        ''' <summary>
        ''' Bridge record without idAmbienteConfinante, otherwise matching the other PonteTermico
        ''' records member for member.
        ''' </summary>
        Private descrizioneField As String

        ''' <summary>
        ''' Byte category; any value from 0 to 255 is accepted.
        ''' </summary>
        Private categoriaField As Byte

        ''' <summary>
        ''' No product with lunghezza is stored; both values are written separately.
        ''' </summary>
        Private trasmittanzaLineareField As Decimal

        ''' <summary>
        ''' 0 when unset, and always written since no Specified flag exists.
        ''' </summary>
        Private lunghezzaField As Decimal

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
        Public Property categoria() As Byte
            Get
                Return Me.categoriaField
            End Get
            Set(ByVal value As Byte)
                Me.categoriaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property trasmittanzaLineare() As Decimal
            Get
                Return Me.trasmittanzaLineareField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaLineareField = value
            End Set
        End Property

        '''<remarks/>
        Public Property lunghezza() As Decimal
            Get
                Return Me.lunghezzaField
            End Get
            Set(ByVal value As Decimal)
                ' Stores the length without checking its sign.
                Me.lunghezzaField = value
            End Set
        End Property
    End Class

End Namespace

' Declares XML-serializable record classes for a calculation exchange; they only store values.
' pontiServiceType nests one pontiInputType and one pontiOutputType under an integer id, and
' portataServiceType does the same for its own input and output types. terrenoOutputType is a
' separate result record. Every scalar is read and written as an XML attribute, while a wrapper's
' input and output become child elements. Most numeric attributes are optional through a companion
' Boolean flag, which XmlSerializer reads when writing and sets when reading, so any code that
' fills an instance must set the value and its flag together.
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.ComponentModel

Namespace CENED_2_0
    
    
    ''' <summary>
    ''' XmlType ties this type to the schema namespace given here. Serializable lets runtime
    ''' serializers copy the private fields, the flags included. DebuggerStepThrough makes the
    ''' debugger step over every accessor below. No constructor is declared, so VB supplies the
    ''' public parameterless one that XmlSerializer needs, and every field starts as Nothing, 0 or
    ''' False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class pontiInputType
        
        ''' <summary>
        ''' The three string attributes need no flag. A Nothing value is left out of the XML, and an
        ''' attribute that is absent when reading leaves the property Nothing.
        ''' </summary>
        Private nomeField As String
        
        Private codiceField As String
        
        Private codiceTipologiaPonteField As String
        
        ''' <summary>
        ''' Every optional value-type field in this class follows this pattern: the value field is
        ''' followed by a Boolean with the same stem ending in FieldSpecified. An Integer or Double
        ''' cannot be Nothing, so only the flag records whether the attribute is present. Without
        ''' the flag, a stored 0 could not be told apart from a missing attribute.
        ''' </summary>
        Private rifMaterialiSioField As Integer
        
        ''' <summary>
        ''' Starts False, like every flag here. A newly built instance therefore writes none of the
        ''' flagged attributes until each flag is switched on.
        ''' </summary>
        Private rifMaterialiSioFieldSpecified As Boolean
        
        ''' <summary>
        ''' XmlSerializer formats Doubles with XmlConvert in invariant form, so 0.13 is written as
        ''' "0.13" whatever the decimal separator of the current culture is.
        ''' </summary>
        Private r_si_oField As Double
        
        Private r_si_oFieldSpecified As Boolean
        
        ''' <summary>
        ''' The four rifMaterialiS integers (Sio, Seo, Siv, Sev) each sit just before a Double with
        ''' a matching suffix (r_si_o, r_se_o, r_si_v, r_se_v). Nothing in this class links the
        ''' members of a pair, so keeping them consistent is left to the caller.
        ''' </summary>
        Private rifMaterialiSeoField As Integer
        
        Private rifMaterialiSeoFieldSpecified As Boolean
        
        Private r_se_oField As Double
        
        Private r_se_oFieldSpecified As Boolean
        
        Private rifMaterialiSivField As Integer
        
        Private rifMaterialiSivFieldSpecified As Boolean
        
        Private r_si_vField As Double
        
        Private r_si_vFieldSpecified As Boolean
        
        Private rifMaterialiSevField As Integer
        
        Private rifMaterialiSevFieldSpecified As Boolean
        
        Private r_se_vField As Double
        
        Private r_se_vFieldSpecified As Boolean
        
        ''' <summary>
        ''' The five Doubles with _pil in their names are each flagged separately, so any subset of
        ''' them can be present in one element.
        ''' </summary>
        Private lambda_pilField As Double
        
        Private lambda_pilFieldSpecified As Boolean
        
        Private lambda_iso_pilField As Double
        
        Private lambda_iso_pilFieldSpecified As Boolean
        
        Private l_pilField As Double
        
        Private l_pilFieldSpecified As Boolean
        
        Private s_pilField As Double
        
        Private s_pilFieldSpecified As Boolean
        
        Private l_iso_pilField As Double
        
        Private l_iso_pilFieldSpecified As Boolean
        
        ''' <summary>
        ''' Apart from the rifMaterialiS group, rifOpachePar and rifOpacheSol are the only Integer
        ''' fields. An attribute holding non-numeric text or a number outside the Int32 range makes
        ''' deserialization fail with an exception instead of falling back to 0.
        ''' </summary>
        Private rifOpacheParField As Integer
        
        Private rifOpacheParFieldSpecified As Boolean
        
        Private r_parField As Double
        
        Private r_parFieldSpecified As Boolean
        
        Private lambda_iso_parField As Double
        
        Private lambda_iso_parFieldSpecified As Boolean
        
        ''' <summary>
        ''' l1 and l2 differ only by their digit. XML attribute names are case-sensitive, and
        ''' XmlSerializer skips an attribute it does not recognise, such as "L1", without raising an
        ''' error. The property then stays at 0 and its flag stays False.
        ''' </summary>
        Private l1Field As Double
        
        Private l1FieldSpecified As Boolean
        
        Private l_isoField As Double
        
        Private l_isoFieldSpecified As Boolean
        
        Private l2Field As Double
        
        Private l2FieldSpecified As Boolean
        
        ''' <summary>
        ''' The three _tr_bal fields are flagged separately, like every other Double in this class
        ''' except none, so a document may carry r_tr_bal without lambda_iso_tr_bal or l_iso_tr_bal.
        ''' </summary>
        Private r_tr_balField As Double
        
        Private r_tr_balFieldSpecified As Boolean
        
        Private lambda_iso_tr_balField As Double
        
        Private lambda_iso_tr_balFieldSpecified As Boolean
        
        Private l_iso_tr_balField As Double
        
        Private l_iso_tr_balFieldSpecified As Boolean
        
        Private l_pinField As Double
        
        Private l_pinFieldSpecified As Boolean
        
        ''' <summary>
        ''' lambda_eq_tel is the only lambda_eq_ value on the input side. The other lambda_eq_ names
        ''' (par, tr, sol) are fields of pontiOutputType.
        ''' </summary>
        Private lambda_eq_telField As Double
        
        Private lambda_eq_telFieldSpecified As Boolean
        
        Private l_telField As Double
        
        Private l_telFieldSpecified As Boolean
        
        ''' <summary>
        ''' pontiOutputType also has an alfa field with its own flag. The two are independent
        ''' storage, and nothing here copies one into the other.
        ''' </summary>
        Private alfaField As Double
        
        Private alfaFieldSpecified As Boolean
        
        Private rifOpacheSolField As Integer
        
        Private rifOpacheSolFieldSpecified As Boolean
        
        Private r_solField As Double
        
        Private r_solFieldSpecified As Boolean
        
        Private l_solField As Double
        
        Private l_solFieldSpecified As Boolean
        
        Private lambda_iso_solField As Double
        
        Private lambda_iso_solFieldSpecified As Boolean
        
        Private l_iso_solField As Double
        
        Private l_iso_solFieldSpecified As Boolean
        
        ''' <summary>
        ''' custom has no flag, so it is written on every serialization. A new instance therefore
        ''' produces custom="false" even if no one set it.
        ''' </summary>
        Private customField As Boolean
        
        ''' <summary>
        ''' psi_e_utente and psi_i_utente are optional here. By contrast, psi_e and psi_i on
        ''' pontiOutputType have no flag and are always written.
        ''' </summary>
        Private psi_e_utenteField As Double
        
        Private psi_e_utenteFieldSpecified As Boolean
        
        Private psi_i_utenteField As Double
        
        Private psi_i_utenteFieldSpecified As Boolean
        
        ''' <summary>
        ''' XmlAttribute is given no name argument, so each attribute takes the name of its
        ''' property. Renaming a property renames the XML attribute, and documents that use the old
        ''' name would then be read as if the attribute were missing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(ByVal value As String)
                Me.nomeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores the reference exactly as passed, with no trimming, length check or
        ''' validation; the same holds for every setter in this file.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set(ByVal value As String)
                Me.codiceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property codiceTipologiaPonte() As String
            Get
                Return Me.codiceTipologiaPonteField
            End Get
            Set(ByVal value As String)
                Me.codiceTipologiaPonteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the stored number even when the flag is False. A reader must check
        ''' rifMaterialiSioSpecified to tell a real 0 from an absent attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifMaterialiSio() As Integer
            Get
                Return Me.rifMaterialiSioField
            End Get
            Set(ByVal value As Integer)
                Me.rifMaterialiSioField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds the flag by its
        ''' name, the property name followed by "Specified". Example: with the flag False, no
        ''' rifMaterialiSio attribute is written; reading rifMaterialiSio="7" sets the value to 7
        ''' and the flag to True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifMaterialiSioSpecified() As Boolean
            Get
                Return Me.rifMaterialiSioFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rifMaterialiSioFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter accepts any Double, including negatives, NaN and infinities. XmlConvert
        ''' writes the last two as "NaN", "INF" and "-INF", and reads them back the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property r_si_o() As Double
            Get
                Return Me.r_si_oField
            End Get
            Set(ByVal value As Double)
                Me.r_si_oField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: r_si_o = 0.13 with this flag left False serializes with no r_si_o attribute.
        ''' Reading that XML back gives 0.0 and False, so the value is lost without any error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property r_si_oSpecified() As Boolean
            Get
                Return Me.r_si_oFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.r_si_oFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Integer plus flag pairing as rifMaterialiSio. The getter reports 0 both for an
        ''' explicit zero and for a missing attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifMaterialiSeo() As Integer
            Get
                Return Me.rifMaterialiSeoField
            End Get
            Set(ByVal value As Integer)
                Me.rifMaterialiSeoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifMaterialiSeoSpecified() As Boolean
            Get
                Return Me.rifMaterialiSeoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rifMaterialiSeoFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only while r_se_oSpecified is True. The value and flag are separate fields, so
        ''' clearing the flag hides the number from the XML but keeps it in memory.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property r_se_o() As Double
            Get
                Return Me.r_se_oField
            End Get
            Set(ByVal value As Double)
                Me.r_se_oField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property r_se_oSpecified() As Boolean
            Get
                Return Me.r_se_oFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.r_se_oFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other rifMaterialiS integers, the XML value must be a whole number; text such
        ''' as "2.0" is rejected during deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifMaterialiSiv() As Integer
            Get
                Return Me.rifMaterialiSivField
            End Get
            Set(ByVal value As Integer)
                Me.rifMaterialiSivField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifMaterialiSivSpecified() As Boolean
            Get
                Return Me.rifMaterialiSivFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rifMaterialiSivFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The r_si_v value reaches the XML only if r_si_vSpecified is also set; both setters are
        ''' independent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property r_si_v() As Double
            Get
                Return Me.r_si_vField
            End Get
            Set(ByVal value As Double)
                Me.r_si_vField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property r_si_vSpecified() As Boolean
            Get
                Return Me.r_si_vFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.r_si_vFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifMaterialiSev() As Integer
            Get
                Return Me.rifMaterialiSevField
            End Get
            Set(ByVal value As Integer)
                Me.rifMaterialiSevField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifMaterialiSevSpecified() As Boolean
            Get
                Return Me.rifMaterialiSevFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rifMaterialiSevFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property r_se_v() As Double
            Get
                Return Me.r_se_vField
            End Get
            Set(ByVal value As Double)
                Me.r_se_vField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property r_se_vSpecified() As Boolean
            Get
                Return Me.r_se_vFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.r_se_vFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Parsing uses invariant XmlConvert rules, so an attribute such as "0,5" written with a
        ''' comma decimal makes deserialization throw instead of reading 0.5.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lambda_pil() As Double
            Get
                Return Me.lambda_pilField
            End Get
            Set(ByVal value As Double)
                Me.lambda_pilField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lambda_pilSpecified() As Boolean
            Get
                Return Me.lambda_pilFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_pilFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored and written independently of lambda_pil. No ratio or relation between the two
        ''' values is checked here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lambda_iso_pil() As Double
            Get
                Return Me.lambda_iso_pilField
            End Get
            Set(ByVal value As Double)
                Me.lambda_iso_pilField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lambda_iso_pilSpecified() As Boolean
            Get
                Return Me.lambda_iso_pilFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_iso_pilFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l_pil() As Double
            Get
                Return Me.l_pilField
            End Get
            Set(ByVal value As Double)
                Me.l_pilField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l_pilSpecified() As Boolean
            Get
                Return Me.l_pilFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l_pilFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' pontiOutputType also has an s_pil field. Moving a value from output to input means
        ''' copying both parts: for output s_pil 2.5 with flag True, set input s_pil to 2.5 and
        ''' s_pilSpecified to True, or the value will not appear in the input XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property s_pil() As Double
            Get
                Return Me.s_pilField
            End Get
            Set(ByVal value As Double)
                Me.s_pilField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property s_pilSpecified() As Boolean
            Get
                Return Me.s_pilFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.s_pilFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l_iso_pil() As Double
            Get
                Return Me.l_iso_pilField
            End Get
            Set(ByVal value As Double)
                Me.l_iso_pilField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l_iso_pilSpecified() As Boolean
            Get
                Return Me.l_iso_pilFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l_iso_pilFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer attribute that is absent on read leaves this at 0 with the flag False. An
        ''' attribute present as "0" gives 0 with the flag True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifOpachePar() As Integer
            Get
                Return Me.rifOpacheParField
            End Get
            Set(ByVal value As Integer)
                Me.rifOpacheParField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifOpacheParSpecified() As Boolean
            Get
                Return Me.rifOpacheParFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rifOpacheParFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' r_par is flagged independently of rifOpachePar, so a document may hold either one, both
        ''' or neither.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property r_par() As Double
            Get
                Return Me.r_parField
            End Get
            Set(ByVal value As Double)
                Me.r_parField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property r_parSpecified() As Boolean
            Get
                Return Me.r_parFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.r_parFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lambda_iso_par() As Double
            Get
                Return Me.lambda_iso_parField
            End Get
            Set(ByVal value As Double)
                Me.lambda_iso_parField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lambda_iso_parSpecified() As Boolean
            Get
                Return Me.lambda_iso_parFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_iso_parFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized under the exact name "l1". See the note on the l1 field about misspelled or
        ''' differently cased names being skipped silently.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l1() As Double
            Get
                Return Me.l1Field
            End Get
            Set(ByVal value As Double)
                Me.l1Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l1Specified() As Boolean
            Get
                Return Me.l1FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l1FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as attribute l_iso. It shares the _iso naming with l_iso_pil, l_iso_tr_bal and
        ''' l_iso_sol, but each is a separate attribute with its own flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l_iso() As Double
            Get
                Return Me.l_isoField
            End Get
            Set(ByVal value As Double)
                Me.l_isoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l_isoSpecified() As Boolean
            Get
                Return Me.l_isoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l_isoFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as attribute "l2". Like l1, it is kept only when l2Specified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l2() As Double
            Get
                Return Me.l2Field
            End Get
            Set(ByVal value As Double)
                Me.l2Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l2Specified() As Boolean
            Get
                Return Me.l2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the raw stored Double. No unit conversion or defaulting is applied
        ''' anywhere in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property r_tr_bal() As Double
            Get
                Return Me.r_tr_balField
            End Get
            Set(ByVal value As Double)
                Me.r_tr_balField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property r_tr_balSpecified() As Boolean
            Get
                Return Me.r_tr_balFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.r_tr_balFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lambda_iso_tr_bal() As Double
            Get
                Return Me.lambda_iso_tr_balField
            End Get
            Set(ByVal value As Double)
                Me.lambda_iso_tr_balField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lambda_iso_tr_balSpecified() As Boolean
            Get
                Return Me.lambda_iso_tr_balFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_iso_tr_balFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Part of the _tr_bal trio. Each member of the trio must have its own flag set to be
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l_iso_tr_bal() As Double
            Get
                Return Me.l_iso_tr_balField
            End Get
            Set(ByVal value As Double)
                Me.l_iso_tr_balField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l_iso_tr_balSpecified() As Boolean
            Get
                Return Me.l_iso_tr_balFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l_iso_tr_balFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Double with its own flag. When the flag is False, the value stays in memory and is not
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l_pin() As Double
            Get
                Return Me.l_pinField
            End Get
            Set(ByVal value As Double)
                Me.l_pinField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l_pinSpecified() As Boolean
            Get
                Return Me.l_pinFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l_pinFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as lambda_eq_tel. There is no matching output field in pontiOutputType, which
        ''' has lambda_eq_tr instead.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lambda_eq_tel() As Double
            Get
                Return Me.lambda_eq_telField
            End Get
            Set(ByVal value As Double)
                Me.lambda_eq_telField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lambda_eq_telSpecified() As Boolean
            Get
                Return Me.lambda_eq_telFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_eq_telFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l_tel() As Double
            Get
                Return Me.l_telField
            End Get
            Set(ByVal value As Double)
                Me.l_telField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l_telSpecified() As Boolean
            Get
                Return Me.l_telFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l_telFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The alfa attribute of the input element. It is written only when alfaSpecified on this
        ''' instance is True, regardless of the flag on pontiOutputType.alfa.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property alfa() As Double
            Get
                Return Me.alfaField
            End Get
            Set(ByVal value As Double)
                Me.alfaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property alfaSpecified() As Boolean
            Get
                Return Me.alfaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.alfaFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' XML integers only. A missing rifOpacheSol attribute leaves 0, which callers must tell
        ''' apart from a real 0 through rifOpacheSolSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifOpacheSol() As Integer
            Get
                Return Me.rifOpacheSolField
            End Get
            Set(ByVal value As Integer)
                Me.rifOpacheSolField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifOpacheSolSpecified() As Boolean
            Get
                Return Me.rifOpacheSolFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rifOpacheSolFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The _sol Doubles (r_sol, l_sol, lambda_iso_sol, l_iso_sol) are each flagged, so any
        ''' subset can be sent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property r_sol() As Double
            Get
                Return Me.r_solField
            End Get
            Set(ByVal value As Double)
                Me.r_solField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property r_solSpecified() As Boolean
            Get
                Return Me.r_solFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.r_solFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l_sol() As Double
            Get
                Return Me.l_solField
            End Get
            Set(ByVal value As Double)
                Me.l_solField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l_solSpecified() As Boolean
            Get
                Return Me.l_solFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l_solFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lambda_iso_sol() As Double
            Get
                Return Me.lambda_iso_solField
            End Get
            Set(ByVal value As Double)
                Me.lambda_iso_solField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lambda_iso_solSpecified() As Boolean
            Get
                Return Me.lambda_iso_solFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_iso_solFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l_iso_sol() As Double
            Get
                Return Me.l_iso_solField
            End Get
            Set(ByVal value As Double)
                Me.l_iso_solField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l_iso_solSpecified() As Boolean
            Get
                Return Me.l_iso_solFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l_iso_solFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' On read, XmlSerializer accepts "true", "false", "1" or "0". A missing custom attribute
        ''' leaves False, and any other text makes deserialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set(ByVal value As Boolean)
                Me.customField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Optional. It is written only when psi_e_utenteSpecified is True, so a stored value with
        ''' a False flag never leaves the object.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property psi_e_utente() As Double
            Get
                Return Me.psi_e_utenteField
            End Get
            Set(ByVal value As Double)
                Me.psi_e_utenteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property psi_e_utenteSpecified() As Boolean
            Get
                Return Me.psi_e_utenteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.psi_e_utenteFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The psi_i_utente Double pairs with the flag below exactly as psi_e_utente does with its
        ''' own.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property psi_i_utente() As Double
            Get
                Return Me.psi_i_utenteField
            End Get
            Set(ByVal value As Double)
                Me.psi_i_utenteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set automatically to True when an incoming element carries psi_i_utente. Otherwise it
        ''' stays False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property psi_i_utenteSpecified() As Boolean
            Get
                Return Me.psi_i_utenteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.psi_i_utenteFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Ponti termici - Informazioni di Servizio
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class pontiServiceType
        
        ''' <summary>
        ''' A Nothing reference means no input child element is written. When reading an element
        ''' without an input child, this stays Nothing, so code that dereferences input must check
        ''' for it first.
        ''' </summary>
        Private inputField As pontiInputType
        
        ''' <summary>
        ''' Independent of inputField. A wrapper may hold an input without an output, or the
        ''' reverse, and XmlSerializer handles either one being Nothing.
        ''' </summary>
        Private outputField As pontiOutputType
        
        ''' <summary>
        ''' id has no flag, so it is always written. A wrapper whose id was never set serializes
        ''' with id="0".
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' It carries no XmlAttribute, so the serializer writes it as a child element named input.
        ''' The attributes of that child come from the pontiInputType members above.
        ''' </summary>
        Public Property input() As pontiInputType
            Get
                Return Me.inputField
            End Get
            Set(ByVal value As pontiInputType)
                Me.inputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a child element named output, holding the pontiOutputType attributes. It is
        ''' omitted when the reference is Nothing.
        ''' </summary>
        Public Property output() As pontiOutputType
            Get
                Return Me.outputField
            End Get
            Set(ByVal value As pontiOutputType)
                Me.outputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The only attribute on the wrapper element itself. It must be a whole number within the
        ''' Int32 range when read back.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set(ByVal value As Integer)
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same serializer attributes and namespace as pontiInputType. No constructor is declared, so
    ''' each new instance starts with every Double at 0.0 and every flag at False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class terrenoOutputType
        
        ''' <summary>
        ''' u_b is the only field in this class without a flag, so it is written every time. Each of
        ''' the other eight values is optional.
        ''' </summary>
        Private u_bField As Double
        
        ''' <summary>
        ''' u_be and u_bi are flagged separately from u_b, so a document can carry u_b alone.
        ''' </summary>
        Private u_beField As Double
        
        Private u_beFieldSpecified As Boolean
        
        Private u_biField As Double
        
        Private u_biFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional like every field in this class except u_b; delta_psi is written only with
        ''' delta_psiSpecified True.
        ''' </summary>
        Private delta_psiField As Double
        
        Private delta_psiFieldSpecified As Boolean
        
        Private d_tField As Double
        
        Private d_tFieldSpecified As Boolean
        
        Private dprimoField As Double
        
        Private dprimoFieldSpecified As Boolean
        
        Private d_wField As Double
        
        Private d_wFieldSpecified As Boolean
        
        Private k_i_bField As Double
        
        Private k_i_bFieldSpecified As Boolean
        
        Private s_primo_disp_bField As Double
        
        Private s_primo_disp_bFieldSpecified As Boolean
        
        ''' <summary>
        ''' It has no flag, so a never-set u_b is still serialized as u_b="0".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property u_b() As Double
            Get
                Return Me.u_bField
            End Get
            Set(ByVal value As Double)
                Me.u_bField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns 0.0 when the attribute was absent on read. u_beSpecified tells the
        ''' two cases apart.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property u_be() As Double
            Get
                Return Me.u_beField
            End Get
            Set(ByVal value As Double)
                Me.u_beField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property u_beSpecified() As Boolean
            Get
                Return Me.u_beFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_beFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property u_bi() As Double
            Get
                Return Me.u_biField
            End Get
            Set(ByVal value As Double)
                Me.u_biField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property u_biSpecified() As Boolean
            Get
                Return Me.u_biFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_biFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property delta_psi() As Double
            Get
                Return Me.delta_psiField
            End Get
            Set(ByVal value As Double)
                Me.delta_psiField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property delta_psiSpecified() As Boolean
            Get
                Return Me.delta_psiFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.delta_psiFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property d_t() As Double
            Get
                Return Me.d_tField
            End Get
            Set(ByVal value As Double)
                Me.d_tField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property d_tSpecified() As Boolean
            Get
                Return Me.d_tFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.d_tFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as attribute dprimo only while dprimoSpecified is True; the value and flag can
        ''' be set in either order.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property dprimo() As Double
            Get
                Return Me.dprimoField
            End Get
            Set(ByVal value As Double)
                Me.dprimoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dprimoSpecified() As Boolean
            Get
                Return Me.dprimoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dprimoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property d_w() As Double
            Get
                Return Me.d_wField
            End Get
            Set(ByVal value As Double)
                Me.d_wField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property d_wSpecified() As Boolean
            Get
                Return Me.d_wFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.d_wFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property k_i_b() As Double
            Get
                Return Me.k_i_bField
            End Get
            Set(ByVal value As Double)
                Me.k_i_bField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property k_i_bSpecified() As Boolean
            Get
                Return Me.k_i_bFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.k_i_bFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The longest attribute name here, s_primo_disp_b. It follows the same flag rule as the
        ''' other optional values.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property s_primo_disp_b() As Double
            Get
                Return Me.s_primo_disp_bField
            End Get
            Set(ByVal value As Double)
                Me.s_primo_disp_bField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property s_primo_disp_bSpecified() As Boolean
            Get
                Return Me.s_primo_disp_bFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.s_primo_disp_bFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Ponti termici - Dati in uscita
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class pontiOutputType
        
        ''' <summary>
        ''' In this class only psi_e and psi_i are unflagged. Every other value, psi_1 and psi_2
        ''' included, needs its flag set to be written.
        ''' </summary>
        Private psi_1Field As Double
        
        Private psi_1FieldSpecified As Boolean
        
        Private psi_2Field As Double
        
        Private psi_2FieldSpecified As Boolean
        
        ''' <summary>
        ''' psi_eField has no flag, so psi_e is always present in the output XML. An unset value
        ''' appears as psi_e="0".
        ''' </summary>
        Private psi_eField As Double
        
        Private psi_iField As Double
        
        ''' <summary>
        ''' Shares its name with the s_pil input field, but the two are separate storage, each with
        ''' its own flag.
        ''' </summary>
        Private s_pilField As Double
        
        Private s_pilFieldSpecified As Boolean
        
        Private alfaField As Double
        
        Private alfaFieldSpecified As Boolean
        
        ''' <summary>
        ''' The input record has no l_par; it carries r_par and lambda_iso_par instead. This field
        ''' exists only on the output side.
        ''' </summary>
        Private l_parField As Double
        
        Private l_parFieldSpecified As Boolean
        
        Private lambda_eq_parField As Double
        
        Private lambda_eq_parFieldSpecified As Boolean
        
        ''' <summary>
        ''' Six u_ values live in this class (par, tel, star, pil, tr, sol), and each is flagged
        ''' separately.
        ''' </summary>
        Private u_parField As Double
        
        Private u_parFieldSpecified As Boolean
        
        Private lambda_eq_trField As Double
        
        Private lambda_eq_trFieldSpecified As Boolean
        
        Private u_telField As Double
        
        Private u_telFieldSpecified As Boolean
        
        Private lambda_eq_solField As Double
        
        Private lambda_eq_solFieldSpecified As Boolean
        
        Private u_starField As Double
        
        Private u_starFieldSpecified As Boolean
        
        Private u_pilField As Double
        
        Private u_pilFieldSpecified As Boolean
        
        Private u_trField As Double
        
        Private u_trFieldSpecified As Boolean
        
        Private u_solField As Double
        
        Private u_solFieldSpecified As Boolean
        
        ''' <summary>
        ''' Serialized as psi_1 only while psi_1Specified is True. A reader sees 0.0 when the
        ''' attribute was missing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property psi_1() As Double
            Get
                Return Me.psi_1Field
            End Get
            Set(ByVal value As Double)
                Me.psi_1Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property psi_1Specified() As Boolean
            Get
                Return Me.psi_1FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.psi_1FieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property psi_2() As Double
            Get
                Return Me.psi_2Field
            End Get
            Set(ByVal value As Double)
                Me.psi_2Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property psi_2Specified() As Boolean
            Get
                Return Me.psi_2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.psi_2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Always written because it has no flag. The attribute appears even when psi_e holds the
        ''' default 0.0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property psi_e() As Double
            Get
                Return Me.psi_eField
            End Get
            Set(ByVal value As Double)
                Me.psi_eField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like psi_e, psi_i is unflagged and always written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property psi_i() As Double
            Get
                Return Me.psi_iField
            End Get
            Set(ByVal value As Double)
                Me.psi_iField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property s_pil() As Double
            Get
                Return Me.s_pilField
            End Get
            Set(ByVal value As Double)
                Me.s_pilField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property s_pilSpecified() As Boolean
            Get
                Return Me.s_pilFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.s_pilFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The output-side alfa, distinct from pontiInputType.alfa. Its flag alfaSpecified must be
        ''' set for it to appear.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property alfa() As Double
            Get
                Return Me.alfaField
            End Get
            Set(ByVal value As Double)
                Me.alfaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property alfaSpecified() As Boolean
            Get
                Return Me.alfaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.alfaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l_par() As Double
            Get
                Return Me.l_parField
            End Get
            Set(ByVal value As Double)
                Me.l_parField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property l_parSpecified() As Boolean
            Get
                Return Me.l_parFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.l_parFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lambda_eq_par() As Double
            Get
                Return Me.lambda_eq_parField
            End Get
            Set(ByVal value As Double)
                Me.lambda_eq_parField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lambda_eq_parSpecified() As Boolean
            Get
                Return Me.lambda_eq_parFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_eq_parFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property u_par() As Double
            Get
                Return Me.u_parField
            End Get
            Set(ByVal value As Double)
                Me.u_parField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property u_parSpecified() As Boolean
            Get
                Return Me.u_parFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_parFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lambda_eq_tr() As Double
            Get
                Return Me.lambda_eq_trField
            End Get
            Set(ByVal value As Double)
                Me.lambda_eq_trField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lambda_eq_trSpecified() As Boolean
            Get
                Return Me.lambda_eq_trFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_eq_trFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property u_tel() As Double
            Get
                Return Me.u_telField
            End Get
            Set(ByVal value As Double)
                Me.u_telField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property u_telSpecified() As Boolean
            Get
                Return Me.u_telFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_telFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lambda_eq_sol() As Double
            Get
                Return Me.lambda_eq_solField
            End Get
            Set(ByVal value As Double)
                Me.lambda_eq_solField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lambda_eq_solSpecified() As Boolean
            Get
                Return Me.lambda_eq_solFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.lambda_eq_solFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' u_star is written only while u_starSpecified is True; setting the value alone is not
        ''' enough.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property u_star() As Double
            Get
                Return Me.u_starField
            End Get
            Set(ByVal value As Double)
                Me.u_starField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property u_starSpecified() As Boolean
            Get
                Return Me.u_starFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_starFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property u_pil() As Double
            Get
                Return Me.u_pilField
            End Get
            Set(ByVal value As Double)
                Me.u_pilField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property u_pilSpecified() As Boolean
            Get
                Return Me.u_pilFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_pilFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property u_tr() As Double
            Get
                Return Me.u_trField
            End Get
            Set(ByVal value As Double)
                Me.u_trField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property u_trSpecified() As Boolean
            Get
                Return Me.u_trFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_trFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property u_sol() As Double
            Get
                Return Me.u_solField
            End Get
            Set(ByVal value As Double)
                Me.u_solField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property u_solSpecified() As Boolean
            Get
                Return Me.u_solFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.u_solFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout and serializer attributes as pontiServiceType, but typed with portataInputType
    ''' and portataOutputType. An instance of one wrapper cannot be used where the other is
    ''' expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class portataServiceType
        
        ''' <summary>
        ''' Nothing omits the input child element on write. A missing child leaves this Nothing on
        ''' read.
        ''' </summary>
        Private inputField As portataInputType
        
        Private outputField As portataOutputType
        
        ''' <summary>
        ''' No flag, so id is always written, with 0 as the default.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Written as a child element named input. Its content is whatever attributes
        ''' portataInputType defines.
        ''' </summary>
        Public Property input() As portataInputType
            Get
                Return Me.inputField
            End Get
            Set(ByVal value As portataInputType)
                Me.inputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a child element named output. It is omitted when Nothing, as in
        ''' pontiServiceType.
        ''' </summary>
        Public Property output() As portataOutputType
            Get
                Return Me.outputField
            End Get
            Set(ByVal value As portataOutputType)
                Me.outputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Read from and written to the id attribute of the wrapper element. A non-integer value
        ''' there makes deserialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set(ByVal value As Integer)
                Me.idField = value
            End Set
        End Property
    End Class
End Namespace

' Holds the calculation part of a certificate as a tree of plain objects that
' System.Xml.Serialization.XmlSerializer fills from an XML document or writes back out. It covers
' room surfaces, ventilation, internal loads, lighting and zone membership, building-wide summary
' figures, plant descriptions and the zone lists. Every class is a set of private fields behind
' public properties with no logic, so values pass through unchanged and nothing is checked,
' derived or kept consistent here. Nesting follows the property types: Cert2016DatiCalcoloImpianto
' reaches its services, generator lists, circuits and auxiliaries, and a room's zone membership
' goes through Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZone to one class per zone kind.
' Element names come from property names or attribute arguments, so renaming a property or
' changing its case changes the XML format.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports System

Imports TERMOLOG.CENED
Imports Termolog.strutture
Imports Termolog.varie
Imports Termolog.Fisica
Imports termolog.umidita

Namespace SACE2016

    ''' <summary>
    ''' One opaque surface of a room. AnonymousType:=true makes the serializer treat this class as
    ''' the inline content of the element that refers to it, not as a named schema type, and its
    ''' child elements are qualified with the namespace given in XmlTypeAttribute. Serializable lets
    ''' runtime serialization copy the private fields. DebuggerStepThrough makes the debugger step
    ''' over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca
        
        ''' <summary>
        ''' A Nothing value writes no element, and an empty string writes an empty element. Reading
        ''' an empty element gives an empty string, not Nothing.
        ''' </summary>
        Private descrizioneField As String
        
        ''' <summary>
        ''' The explicit zero equals Byte's default. A new instance and a document without this
        ''' element both leave tipo at 0. The element text must parse into 0..255: a value of 256
        ''' makes deserialization throw an InvalidOperationException wrapping the overflow.
        ''' </summary>
        Private tipoField As Byte = 0
        
        ''' <summary>
        ''' This Decimal has no Specified partner, so the element is always written, and a value of
        ''' 0 is written as "0". After a read, a stored zero cannot be told apart from an element
        ''' that was absent. Decimal keeps text such as "12.35" exactly, with no binary rounding.
        ''' </summary>
        Private superficieDisperdenteField As Decimal
        
        Private trasmittanzaField As Decimal
        
        ''' <summary>
        ''' Byte code stored beside trasmittanza. Nothing here links the two values or limits the
        ''' code beyond the 0..255 range of Byte.
        ''' </summary>
        Private fonteTrasmittanzaField As Byte
        
        ''' <summary>
        ''' Plain identifier string. It is not resolved or checked against any other object in these
        ''' classes.
        ''' </summary>
        Private idComponenteStratigrafiaField As String
        
        ''' <summary>
        ''' No range is enforced. Whatever number the document carries, for example 90 or -5, is
        ''' stored as is.
        ''' </summary>
        Private inclinazioneField As Decimal
        
        Private capacitaTermicaField As Decimal
        
        Private emissivitaSuperficieEsternaField As Decimal
        
        ''' <summary>
        ''' XmlSerializer pairs a Boolean named &lt;member&gt;Specified with &lt;member&gt;: on
        ''' write the value element appears only when the flag is True, and on read the flag becomes
        ''' True when the element is present. For example, setting EmissivitaSuperficieEsterna = 0.9
        ''' but leaving this flag False writes no element, so a reread object shows 0 with the flag
        ''' False.
        ''' </summary>
        Private emissivitaSuperficieEsternaFieldSpecified As Boolean
        
        Private fattoreAssorbimentoSolareField As Decimal
        
        ''' <summary>
        ''' Independent of the emissivity flag. Either optional value can be present without the
        ''' other, and each needs its own flag set to True before writing.
        ''' </summary>
        Private fattoreAssorbimentoSolareFieldSpecified As Boolean
        
        ''' <summary>
        ''' Nested structure object. When it is Nothing, no element is written, and a document
        ''' without it leaves the property Nothing.
        ''' </summary>
        Private strutturaChiusuraOpacaField As typeStrutturaChiusuraOpaca
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = Value
            End Set
        End Property
        
        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = Value
            End Set
        End Property
        
        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set
                Me.superficieDisperdenteField = Value
            End Set
        End Property
        
        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set
                Me.trasmittanzaField = Value
            End Set
        End Property
        
        Public Property fonteTrasmittanza() As Byte
            Get
                Return Me.fonteTrasmittanzaField
            End Get
            Set
                Me.fonteTrasmittanzaField = Value
            End Set
        End Property
        
        Public Property idComponenteStratigrafia() As String
            Get
                Return Me.idComponenteStratigrafiaField
            End Get
            Set
                Me.idComponenteStratigrafiaField = Value
            End Set
        End Property
        
        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set
                Me.inclinazioneField = Value
            End Set
        End Property
        
        Public Property capacitaTermica() As Decimal
            Get
                Return Me.capacitaTermicaField
            End Get
            Set
                Me.capacitaTermicaField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike most members here, this name starts with a capital letter, and the serializer
        ''' uses it as the element name exactly. An input element spelled
        ''' emissivitaSuperficieEsterna would not match and would be skipped as unknown.
        ''' </summary>
        Public Property EmissivitaSuperficieEsterna() As Decimal
            Get
                Return Me.emissivitaSuperficieEsternaField
            End Get
            Set
                Me.emissivitaSuperficieEsternaField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore stops the flag from being written as an element of its own. The serializer
        ''' still recognises the Specified naming pattern and uses it to decide whether the matching
        ''' value is read or written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EmissivitaSuperficieEsternaSpecified() As Boolean
            Get
                Return Me.emissivitaSuperficieEsternaFieldSpecified
            End Get
            Set
                Me.emissivitaSuperficieEsternaFieldSpecified = Value
            End Set
        End Property
        
        ''' <summary>
        ''' The capital F must match the element name exactly, and it must also match the
        ''' FattoreAssorbimentoSolareSpecified name for the Specified pairing to work.
        ''' </summary>
        Public Property FattoreAssorbimentoSolare() As Decimal
            Get
                Return Me.fattoreAssorbimentoSolareField
            End Get
            Set
                Me.fattoreAssorbimentoSolareField = Value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FattoreAssorbimentoSolareSpecified() As Boolean
            Get
                Return Me.fattoreAssorbimentoSolareFieldSpecified
            End Get
            Set
                Me.fattoreAssorbimentoSolareFieldSpecified = Value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name is taken with its capital S. The type comes from one of the imported
        ''' namespaces.
        ''' </summary>
        Public Property StrutturaChiusuraOpaca() As typeStrutturaChiusuraOpaca
            Get
                Return Me.strutturaChiusuraOpacaField
            End Get
            Set
                Me.strutturaChiusuraOpacaField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A room's ventilation figures. Both decimals are always written, so a zero written by default
    ''' and a real zero look the same in the output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleVentilazione
        
        ''' <summary>
        ''' Stored exactly as given. This class does not relate it to portataAria or to any room
        ''' volume.
        ''' </summary>
        Private ricambiAriaField As Decimal
        
        Private portataAriaField As Decimal
        
        Public Property ricambiAria() As Decimal
            Get
                Return Me.ricambiAriaField
            End Get
            Set
                Me.ricambiAriaField = Value
            End Set
        End Property
        
        Public Property portataAria() As Decimal
            Get
                Return Me.portataAriaField
            End Get
            Set
                Me.portataAriaField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A room's internal loads as three independent decimals. None of them is computed from the
    ''' others, and all of them are written even when zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleApportiInterni
        
        Private caricoSensibileField As Decimal
        
        Private caricoLatenteField As Decimal
        
        ''' <summary>
        ''' No sign or range check. A negative value in the document is kept.
        ''' </summary>
        Private produzioneVaporeField As Decimal
        
        Public Property caricoSensibile() As Decimal
            Get
                Return Me.caricoSensibileField
            End Get
            Set
                Me.caricoSensibileField = Value
            End Set
        End Property
        
        Public Property caricoLatente() As Decimal
            Get
                Return Me.caricoLatenteField
            End Get
            Set
                Me.caricoLatenteField = Value
            End Set
        End Property
        
        Public Property produzioneVapore() As Decimal
            Get
                Return Me.produzioneVaporeField
            End Get
            Set
                Me.produzioneVaporeField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A room's lighting data. Both values are always serialized and are stored without validation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleIlluminazione
        
        Private potenzaInstallataField As Decimal
        
        Private fattoreLuceDiurnaField As Decimal
        
        Public Property potenzaInstallata() As Decimal
            Get
                Return Me.potenzaInstallataField
            End Get
            Set
                Me.potenzaInstallataField = Value
            End Set
        End Property
        
        Public Property fattoreLuceDiurna() As Decimal
            Get
                Return Me.fattoreLuceDiurnaField
            End Get
            Set
                Me.fattoreLuceDiurnaField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A room's membership in zones of five kinds, one property per letter. The letters match the
    ''' zonaH, zonaC, zonaW, zonaV and zonaL items of Cert2016DatiCalcoloZone. Any member left
    ''' Nothing writes no element, so a room can list only the kinds it belongs to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZone
        
        ''' <summary>
        ''' Only the H and C holders carry arrays of ids. The W, V and L holders each carry a single
        ''' string.
        ''' </summary>
        Private zoneHField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneH
        
        Private zoneCField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneC
        
        Private zoneWField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneW
        
        Private zoneVField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneV
        
        Private zoneLField As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneL
        
        Public Property zoneH() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneH
            Get
                Return Me.zoneHField
            End Get
            Set
                Me.zoneHField = Value
            End Set
        End Property
        
        Public Property zoneC() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneC
            Get
                Return Me.zoneCField
            End Get
            Set
                Me.zoneCField = Value
            End Set
        End Property
        
        Public Property zoneW() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneW
            Get
                Return Me.zoneWField
            End Get
            Set
                Me.zoneWField = Value
            End Set
        End Property
        
        Public Property zoneV() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneV
            Get
                Return Me.zoneVField
            End Get
            Set
                Me.zoneVField = Value
            End Set
        End Property
        
        Public Property zoneL() As Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneL
            Get
                Return Me.zoneLField
            End Get
            Set
                Me.zoneLField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the heating-zone ids a room belongs to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneH
        
        ''' <summary>
        ''' Several ids can be stored here, and the order of the elements in the document is kept in
        ''' the array.
        ''' </summary>
        Private idZonaHField() As String
        
        ''' <summary>
        ''' XmlElementAttribute on an array gives unwrapped repetition.
        ''' &lt;idZonaH&gt;Z1&lt;/idZonaH&gt;&lt;idZonaH&gt;Z2&lt;/idZonaH&gt; placed directly
        ''' inside zoneH reads as a two-item array, with no extra wrapper element around them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("idZonaH")>  _
        Public Property idZonaH() As String()
            Get
                ' The getter returns the stored array reference itself, so a caller that changes
                ' an element of it changes this object's state.
                Return Me.idZonaHField
            End Get
            Set
                Me.idZonaHField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same unwrapped layout as the H holder, repeated idZonaC elements with no wrapper element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneC
        
        Private idZonaCField() As String
        
        <System.Xml.Serialization.XmlElementAttribute("idZonaC")>  _
        Public Property idZonaC() As String()
            Get
                Return Me.idZonaCField
            End Get
            Set
                Me.idZonaCField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single-string holder, so a room refers to at most one zone of this kind. The same holds for
    ''' the V and L holders below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneW
        
        ''' <summary>
        ''' A Nothing value writes no idZonaW element, leaving an empty zoneW element in the output.
        ''' </summary>
        Private idZonaWField As String
        
        Public Property idZonaW() As String
            Get
                Return Me.idZonaWField
            End Get
            Set
                Me.idZonaWField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single id holder with the same rules as the W holder.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneV
        
        Private idZonaVField As String
        
        Public Property idZonaV() As String
            Get
                Return Me.idZonaVField
            End Get
            Set
                Me.idZonaVField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single id holder. The element name idZonaL comes from the property name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoSubEdificioLocaleZoneZoneL
        
        Private idZonaLField As String
        
        Public Property idZonaL() As String
            Get
                Return Me.idZonaLField
            End Get
            Set
                Me.idZonaLField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Building-wide summary figures. They are stored values, not computed from the room or surface
    ''' objects, so changing a surface does not update them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoAltriDatiSintetici
        
        ''' <summary>
        ''' Each decimal here has no Specified partner and is always written.
        ''' </summary>
        Private superficieOpacaTotaleField As Decimal
        
        Private superficieVetrataTotaleField As Decimal
        
        ''' <summary>
        ''' Stored mean value. These classes do not derive it from the surfaces' trasmittanza values
        ''' or from the surface totals.
        ''' </summary>
        Private superficieOpacaTrasmittanzaMediaField As Decimal
        
        Private superficieVetrataTrasmittanzaMediaField As Decimal
        
        Private portataVentilazioneEffettivaTotaleField As Decimal
        
        ''' <summary>
        ''' Byte code, so only 0..255 survives a read. Other values make deserialization fail.
        ''' </summary>
        Private tipologiaVentilazioneField As Byte
        
        Private efficienzaRecuperoMediaField As Decimal
        
        ''' <summary>
        ''' This flag decides whether efficienzaRecuperoMedia is written at all. It must be set to
        ''' True along with the value, or the element is left out.
        ''' </summary>
        Private efficienzaRecuperoMediaFieldSpecified As Boolean
        
        Public Property superficieOpacaTotale() As Decimal
            Get
                Return Me.superficieOpacaTotaleField
            End Get
            Set
                Me.superficieOpacaTotaleField = Value
            End Set
        End Property
        
        Public Property superficieVetrataTotale() As Decimal
            Get
                Return Me.superficieVetrataTotaleField
            End Get
            Set
                Me.superficieVetrataTotaleField = Value
            End Set
        End Property
        
        Public Property superficieOpacaTrasmittanzaMedia() As Decimal
            Get
                Return Me.superficieOpacaTrasmittanzaMediaField
            End Get
            Set
                Me.superficieOpacaTrasmittanzaMediaField = Value
            End Set
        End Property
        
        Public Property superficieVetrataTrasmittanzaMedia() As Decimal
            Get
                Return Me.superficieVetrataTrasmittanzaMediaField
            End Get
            Set
                Me.superficieVetrataTrasmittanzaMediaField = Value
            End Set
        End Property
        
        Public Property portataVentilazioneEffettivaTotale() As Decimal
            Get
                Return Me.portataVentilazioneEffettivaTotaleField
            End Get
            Set
                Me.portataVentilazioneEffettivaTotaleField = Value
            End Set
        End Property
        
        Public Property tipologiaVentilazione() As Byte
            Get
                Return Me.tipologiaVentilazioneField
            End Get
            Set
                Me.tipologiaVentilazioneField = Value
            End Set
        End Property
        
        Public Property efficienzaRecuperoMedia() As Decimal
            Get
                Return Me.efficienzaRecuperoMediaField
            End Get
            Set
                Me.efficienzaRecuperoMediaField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' Ignored as an element itself, but the serializer recognises the Specified name pattern
        ''' to control the optional efficienzaRecuperoMedia element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property efficienzaRecuperoMediaSpecified() As Boolean
            Get
                Return Me.efficienzaRecuperoMediaFieldSpecified
            End Get
            Set
                Me.efficienzaRecuperoMediaFieldSpecified = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has no members, so it is written as an empty element. Any child content in an input document
    ''' is skipped as unknown and not kept.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloFabbricatoTrasporto
    End Class
    
    ''' <summary>
    ''' One plant. It gathers a description, the services it covers, generator groups, storage, air
    ''' handling units, a solar thermal part, distribution circuits and electric auxiliaries. Each
    ''' reference left Nothing writes no element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpianto
        
        Private descrizioneField As String
        
        Private servizioField As Cert2016DatiCalcoloImpiantoServizio
        
        ''' <summary>
        ''' Jagged array: each outer entry is one generator list. For example, two listaGeneratori
        ''' elements holding two and one generatore give a Length of 2 for the outer array, a Length
        ''' of 2 for the first inner array and a Length of 1 for the second.
        ''' </summary>
        Private generazioneField As Cert2016DatiCalcoloImpiantoListaGeneratoriGeneratore()()
        
        Private accumuloField() As typeAccumulo
        
        Private uTAField() As typeUTA
        
        Private solareTermicoField As typeSolareTermico
        
        Private distribuzioneField() As Cert2016DatiCalcoloImpiantoCircuito
        
        Private ausiliariElettriciField As Cert2016DatiCalcoloImpiantoAusiliariElettrici
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = Value
            End Set
        End Property
        
        Public Property servizio() As Cert2016DatiCalcoloImpiantoServizio
            Get
                Return Me.servizioField
            End Get
            Set
                Me.servizioField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' The first attribute names the outer items and the second, with NestingLevel:=1, names
        ''' the items of each inner array. The property name generazione becomes the wrapper
        ''' element. IsNullable:=false means no xsi:nil marker is written for null items.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("listaGeneratori", IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("generatore", IsNullable:=false, NestingLevel:=1)>  _
        Public Property generazione() As Cert2016DatiCalcoloImpiantoListaGeneratoriGeneratore()()
            Get
                Return Me.generazioneField
            End Get
            Set
                Me.generazioneField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' Wrapped array: an accumulo element containing serbatoio items, one per entry.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("serbatoio", IsNullable:=false)>  _
        Public Property accumulo() As typeAccumulo()
            Get
                Return Me.accumuloField
            End Get
            Set
                Me.accumuloField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' The wrapper element is named UTA after the property, while the field name starts with a
        ''' lower-case u. Items are written as unitaTrattamentoAria.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("unitaTrattamentoAria", IsNullable:=false)>  _
        Public Property UTA() As typeUTA()
            Get
                Return Me.uTAField
            End Get
            Set
                Me.uTAField = Value
            End Set
        End Property
        
        Public Property solareTermico() As typeSolareTermico
            Get
                Return Me.solareTermicoField
            End Get
            Set
                Me.solareTermicoField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' Each circuito item is a Cert2016DatiCalcoloImpiantoCircuito, whose single Item picks one
        ''' of three circuit types by element name.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("circuito", IsNullable:=false)>  _
        Public Property distribuzione() As Cert2016DatiCalcoloImpiantoCircuito()
            Get
                Return Me.distribuzioneField
            End Get
            Set
                Me.distribuzioneField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' Auxiliary electric consumptions of this plant, split into monthly and annual values.
        ''' </summary>
        Public Property ausiliariElettrici() As Cert2016DatiCalcoloImpiantoAusiliariElettrici
            Get
                Return Me.ausiliariElettriciField
            End Get
            Set
                Me.ausiliariElettriciField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The services a plant covers. Each of the four may be Nothing, and only the services that are
    ''' set appear in the output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoServizio
        
        ''' <summary>
        ''' Heating, cooling and hot water share the same shape, a zone list plus a needs object.
        ''' Ventilation adds tipoFlusso.
        ''' </summary>
        Private riscaldamentoField As Cert2016DatiCalcoloImpiantoServizioRiscaldamento
        
        Private raffrescamentoField As Cert2016DatiCalcoloImpiantoServizioRaffrescamento
        
        Private acsField As Cert2016DatiCalcoloImpiantoServizioAcs
        
        Private ventilazioneField As Cert2016DatiCalcoloImpiantoServizioVentilazione
        
        Public Property riscaldamento() As Cert2016DatiCalcoloImpiantoServizioRiscaldamento
            Get
                Return Me.riscaldamentoField
            End Get
            Set
                Me.riscaldamentoField = Value
            End Set
        End Property
        
        Public Property raffrescamento() As Cert2016DatiCalcoloImpiantoServizioRaffrescamento
            Get
                Return Me.raffrescamentoField
            End Get
            Set
                Me.raffrescamentoField = Value
            End Set
        End Property
        
        Public Property acs() As Cert2016DatiCalcoloImpiantoServizioAcs
            Get
                Return Me.acsField
            End Get
            Set
                Me.acsField = Value
            End Set
        End Property
        
        Public Property ventilazione() As Cert2016DatiCalcoloImpiantoServizioVentilazione
            Get
                Return Me.ventilazioneField
            End Get
            Set
                Me.ventilazioneField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Heating service: the zones served and the needs in a monthly-and-annual value object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoServizioRiscaldamento
        
        Private listaZoneField() As String
        
        Private fabbisognoField As typeValoriMensiliAnnuale
        
        ''' <summary>
        ''' Wrapped list: a listaZone element containing idZona strings. The ids are not checked
        ''' here against the zone arrays of Cert2016DatiCalcoloZone.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("idZona", IsNullable:=false)>  _
        Public Property listaZone() As String()
            Get
                Return Me.listaZoneField
            End Get
            Set
                Me.listaZoneField = Value
            End Set
        End Property
        
        Public Property fabbisogno() As typeValoriMensiliAnnuale
            Get
                Return Me.fabbisognoField
            End Get
            Set
                Me.fabbisognoField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Cooling service, with the same zone list and needs layout as the heating service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoServizioRaffrescamento
        
        Private listaZoneField() As String
        
        Private fabbisognoField As typeValoriMensiliAnnuale
        
        <System.Xml.Serialization.XmlArrayItemAttribute("idZona", IsNullable:=false)>  _
        Public Property listaZone() As String()
            Get
                Return Me.listaZoneField
            End Get
            Set
                Me.listaZoneField = Value
            End Set
        End Property
        
        Public Property fabbisogno() As typeValoriMensiliAnnuale
            Get
                Return Me.fabbisognoField
            End Get
            Set
                Me.fabbisognoField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Hot-water service with the same layout. Its zone ids appear as idZona items inside
    ''' listaZone.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoServizioAcs
        
        Private listaZoneField() As String
        
        Private fabbisognoField As typeValoriMensiliAnnuale
        
        <System.Xml.Serialization.XmlArrayItemAttribute("idZona", IsNullable:=false)>  _
        Public Property listaZone() As String()
            Get
                Return Me.listaZoneField
            End Get
            Set
                Me.listaZoneField = Value
            End Set
        End Property
        
        Public Property fabbisogno() As typeValoriMensiliAnnuale
            Get
                Return Me.fabbisognoField
            End Get
            Set
                Me.fabbisognoField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Ventilation service. Besides the zone list and needs it carries a Byte code, which is always
    ''' written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoServizioVentilazione
        
        Private listaZoneField() As String
        
        Private fabbisognoField As typeValoriMensiliAnnuale
        
        ''' <summary>
        ''' Defaults to 0 when the element is absent, and must fit 0..255 on read.
        ''' </summary>
        Private tipoFlussoField As Byte
        
        <System.Xml.Serialization.XmlArrayItemAttribute("idZona", IsNullable:=false)>  _
        Public Property listaZone() As String()
            Get
                Return Me.listaZoneField
            End Get
            Set
                Me.listaZoneField = Value
            End Set
        End Property
        
        Public Property fabbisogno() As typeValoriMensiliAnnuale
            Get
                Return Me.fabbisognoField
            End Get
            Set
                Me.fabbisognoField = Value
            End Set
        End Property
        
        Public Property tipoFlusso() As Byte
            Get
                Return Me.tipoFlussoField
            End Get
            Set
                Me.tipoFlussoField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One generator: shared data in datiGeneratore plus exactly one typed element held in Item.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoListaGeneratoriGeneratore
        
        Private datiGeneratoreField As typeGeneratore
        
        ''' <summary>
        ''' Typed as Object because the actual element can be any of nine generator kinds. The
        ''' attributes on Item map each kind to its element name.
        ''' </summary>
        Private itemField As Object
        
        Public Property datiGeneratore() As typeGeneratore
            Get
                Return Me.datiGeneratoreField
            End Get
            Set
                Me.datiGeneratoreField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' On read, the element name picks the type: a pompaDiCalore element becomes a
        ''' typePompaDiCalore in Item. On write, the runtime type picks the name. Assigning an
        ''' object of a type not listed here makes serialization throw InvalidOperationException.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("bollitoreAdAccumulo", GetType(typeBollitoreElettrico)),  _
         System.Xml.Serialization.XmlElementAttribute("caldaiaElettrica", GetType(typeCaldaiaElettrica)),  _
         System.Xml.Serialization.XmlElementAttribute("cogeneratore", GetType(typeCogeneratore)),  _
         System.Xml.Serialization.XmlElementAttribute("generatoreCombustione", GetType(typeGeneratoreCombustione)),  _
         System.Xml.Serialization.XmlElementAttribute("macchinaFrigorifera", GetType(typeMacchinaFrigorifera)),  _
         System.Xml.Serialization.XmlElementAttribute("pompaDiCalore", GetType(typePompaDiCalore)),  _
         System.Xml.Serialization.XmlElementAttribute("resistenzaElettrica", GetType(typeResistenzaElettrica)),  _
         System.Xml.Serialization.XmlElementAttribute("scaldaAcquaGas", GetType(typeScaldaAcquaGas)),  _
         System.Xml.Serialization.XmlElementAttribute("teleriscaldamento", GetType(typeTeleriscaldamento))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One distribution circuit, holding a single element of one of three circuit kinds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoCircuito
        
        Private itemField As Object
        
        ''' <summary>
        ''' The circuitoACS, circuitoAeraulico or circuitoIdraulico element name decides the object
        ''' type stored in Item, and the reverse applies on write. Other types fail at
        ''' serialization.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("circuitoACS", GetType(typeCircuitoACS)),  _
         System.Xml.Serialization.XmlElementAttribute("circuitoAeraulico", GetType(typeCircuitoAeraulico)),  _
         System.Xml.Serialization.XmlElementAttribute("circuitoIdraulico", GetType(typeCircuitoIdraulico))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Electric auxiliary consumptions: a list of monthly entries and one annual entry, stored
    ''' separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoAusiliariElettrici
        
        Private valoriMensiliField() As Cert2016DatiCalcoloImpiantoAusiliariElettriciMese
        
        Private valoriAnnualiField As Cert2016DatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
        
        ''' <summary>
        ''' Wrapped array of mese items kept in document order. No count of months is enforced, so a
        ''' document with 11 or 13 entries reads without error.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
        Public Property valoriMensili() As Cert2016DatiCalcoloImpiantoAusiliariElettriciMese()
            Get
                ' Returns the stored array, not a copy.
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = Value
            End Set
        End Property
        
        Public Property valoriAnnuali() As Cert2016DatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
            Get
                Return Me.valoriAnnualiField
            End Get
            Set
                Me.valoriAnnualiField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One month's auxiliary consumptions, split by subsystem into four always-written decimals.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoAusiliariElettriciMese
        
        ''' <summary>
        ''' Has the same name as Cert2016DatiCalcoloImpianto.generazione but is a Decimal. The two
        ''' live in different classes, so their element names never meet in one parent element.
        ''' </summary>
        Private generazioneField As Decimal
        
        Private utaField As Decimal
        
        Private distribuzioneField As Decimal
        
        Private emissioneField As Decimal
        
        Public Property generazione() As Decimal
            Get
                Return Me.generazioneField
            End Get
            Set
                Me.generazioneField = Value
            End Set
        End Property
        
        Public Property uta() As Decimal
            Get
                Return Me.utaField
            End Get
            Set
                Me.utaField = Value
            End Set
        End Property
        
        Public Property distribuzione() As Decimal
            Get
                Return Me.distribuzioneField
            End Get
            Set
                Me.distribuzioneField = Value
            End Set
        End Property
        
        Public Property emissione() As Decimal
            Get
                Return Me.emissioneField
            End Get
            Set
                Me.emissioneField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Annual auxiliary consumptions with the same four members as a monthly entry. These values
    ''' are set independently: if monthly generazione values of 10 and 15 are stored, the annual
    ''' generazione stays whatever was assigned and is not 25 unless set to 25.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
        
        Private generazioneField As Decimal
        
        Private utaField As Decimal
        
        Private distribuzioneField As Decimal
        
        Private emissioneField As Decimal
        
        Public Property generazione() As Decimal
            Get
                Return Me.generazioneField
            End Get
            Set
                Me.generazioneField = Value
            End Set
        End Property
        
        Public Property uta() As Decimal
            Get
                Return Me.utaField
            End Get
            Set
                Me.utaField = Value
            End Set
        End Property
        
        Public Property distribuzione() As Decimal
            Get
                Return Me.distribuzioneField
            End Get
            Set
                Me.distribuzioneField = Value
            End Set
        End Property
        
        Public Property emissione() As Decimal
            Get
                Return Me.emissioneField
            End Get
            Set
                Me.emissioneField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The zones of the calculation, one wrapped array per zone kind. Room zone holders and service
    ''' zone lists refer to them through id strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Public Class Cert2016DatiCalcoloZone
        
        ''' <summary>
        ''' Each array left Nothing writes no wrapper element for that kind.
        ''' </summary>
        Private zoneHeatingField() As typeZonaHeating
        
        Private zoneCoolingField() As typeZonaCooling
        
        Private zoneWaterField() As typeZonaWater
        
        Private zoneVentilationField() As typeZonaVentilation
        
        Private zoneLithingField() As typeZonaLithing
        
        ''' <summary>
        ''' Written as a zoneHeating wrapper containing zonaH items. The H letter matches idZonaH in
        ''' the room zone holder.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("zonaH", IsNullable:=false)>  _
        Public Property zoneHeating() As typeZonaHeating()
            Get
                Return Me.zoneHeatingField
            End Get
            Set
                Me.zoneHeatingField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' zoneCooling wrapper with zonaC items.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("zonaC", IsNullable:=false)>  _
        Public Property zoneCooling() As typeZonaCooling()
            Get
                Return Me.zoneCoolingField
            End Get
            Set
                Me.zoneCoolingField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' zoneWater wrapper with zonaW items. Here several zones can be listed, while a room's W
        ''' holder refers to one id.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("zonaW", IsNullable:=false)>  _
        Public Property zoneWater() As typeZonaWater()
            Get
                Return Me.zoneWaterField
            End Get
            Set
                Me.zoneWaterField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' zoneVentilation wrapper with zonaV items.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("zonaV", IsNullable:=false)>  _
        Public Property zoneVentilation() As typeZonaVentilation()
            Get
                Return Me.zoneVentilationField
            End Get
            Set
                Me.zoneVentilationField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' The property name, spelled as it stands, is the wrapper element name, so input must use
        ''' zoneLithing exactly for these zonaL items to be read.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("zonaL", IsNullable:=false)>  _
        Public Property zoneLithing() As typeZonaLithing()
            Get
                Return Me.zoneLithingField
            End Get
            Set
                Me.zoneLithingField = Value
            End Set
        End Property
    End Class
    
End Namespace

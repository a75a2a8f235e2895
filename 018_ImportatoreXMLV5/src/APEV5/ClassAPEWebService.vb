' Mirrors a family of nested XML elements as plain classes so that XmlSerializer can turn an input
' document into an object graph and write it back. The classes hold no logic: every property only
' reads or writes its private backing field, and nothing here computes, validates or cross-checks
' values. Data moves top-down. An element maps to a class, its child elements map to properties,
' and repeated children map to arrays. A climatized boundary holds arrays of superficieOpaca,
' superficieVetrata and PonteTermico records, and an impianto holds its servizio, generator lists,
' tanks, air units, circuits and ausiliariElettrici. No call order is required, but callers must
' allow for any reference or array being Nothing.
Namespace APEV5

    ''' <summary>
    ''' Holds one PonteTermico entry under a boundary with a non-climatized space as five values
    ''' copied straight from the XML. It has the same members as the Climatizzato PonteTermico class
    ''' further down but is a distinct type, so values move between the two only property by
    ''' property. AnonymousType:=True tells XmlSerializer the type has no schema name of its own, so
    ''' its element name comes from whichever property holds it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzatoPonteTermico

        ''' <summary>
        ''' Holds Nothing when the element is absent and an empty string when it is present but
        ''' empty; no trimming or length check happens here.
        ''' </summary>
        Private descrizioneField As String

        ''' <summary>
        ''' Kept as plain text; nothing in this class checks it against the id of any other record,
        ''' so a dangling reference passes through unchanged.
        ''' </summary>
        Private idAmbienteConfinanteField As String

        ''' <summary>
        ''' Declared as Byte, so the XML value must be a whole number from 0 to 255; a value such as
        ''' 300 or -1 makes deserialization fail rather than being clamped.
        ''' </summary>
        Private categoriaField As Byte

        ''' <summary>
        ''' XmlSerializer parses decimals culture-independently, so the XML must use a dot: 0.15
        ''' reads as 0.15, while 0,15 makes deserialization fail even on an Italian-locale machine.
        ''' </summary>
        Private trasmittanzaLineareField As Decimal

        ''' <summary>
        ''' Stored apart from trasmittanzaLineare; no product of the two is computed or cached, so a
        ''' caller wanting it works it out, e.g. 0.15 × 8 = 1.2.
        ''' </summary>
        Private lunghezzaField As Decimal

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        Public Property categoria() As Byte
            Get
                Return Me.categoriaField
            End Get
            Set(ByVal value As Byte)
                Me.categoriaField = value
            End Set
        End Property

        ''' <summary>
        ''' With no Specified companion, this value is always written on output, as 0 when never
        ''' set, and reads as 0 when the element is missing, so absent and zero look the same.
        ''' </summary>
        Public Property trasmittanzaLineare() As Decimal
            Get
                Return Me.trasmittanzaLineareField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaLineareField = value
            End Set
        End Property

        Public Property lunghezza() As Decimal
            Get
                Return Me.lunghezzaField
            End Get
            Set(ByVal value As Decimal)
                Me.lunghezzaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups the three kinds of boundary element for a climatized neighbour. Each array holds the
    ''' repeated child elements of one name in document order, with no wrapper element around them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato

        ''' <summary>
        ''' Can be Nothing, for example on an object built in code and never assigned, so loops over
        ''' it should test for Nothing first.
        ''' </summary>
        Private superficieOpacaField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca

        Private superficieVetrataField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata

        Private ponteTermicoField() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico

        ''' <summary>
        ''' Flattened array: two superficieOpaca siblings in the XML become an array of length 2,
        ''' and writing an array of 3 emits three sibling elements directly under the parent with no
        ''' enclosing list element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("superficieOpaca")> _
        Public Property superficieOpaca() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca()
            Get
                Return Me.superficieOpacaField
            End Get
            Set(ByVal value() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca)
                Me.superficieOpacaField = value
            End Set
        End Property

        ''' <summary>
        ''' Same flattened mapping as superficieOpaca, but for superficieVetrata siblings; the two
        ''' arrays are filled independently, so their lengths have no relation to each other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("superficieVetrata")> _
        Public Property superficieVetrata() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata()
            Get
                Return Me.superficieVetrataField
            End Get
            Set(ByVal value() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata)
                Me.superficieVetrataField = value
            End Set
        End Property

        ''' <summary>
        ''' The XML name is PonteTermico with a capital P, unlike the field. Element matching is
        ''' case-sensitive, so a child spelled ponteTermico is not mapped here and XmlSerializer
        ''' skips it as an unknown element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PonteTermico")> _
        Public Property PonteTermico() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico()
            Get
                Return Me.ponteTermicoField
            End Get
            Set(ByVal value() As documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico)
                Me.ponteTermicoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Of the three superficieOpaca classes, only this variant carries idAmbienteConfinante.
    ''' Otherwise its members match the ConfineTerreno and Trasmissione variants, but as separate
    ''' types they cannot be assigned to one another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieOpaca

        Private descrizioneField As String

        Private idAmbienteConfinanteField As String

        ''' <summary>
        ''' The explicit 0 equals the Byte default, so a record read without a tipo element and one
        ''' with tipo set to 0 cannot be told apart.
        ''' </summary>
        Private tipoField As Byte = 0

        ''' <summary>
        ''' Stored exactly as read; the class never multiplies this by trasmittanza, so a caller
        ''' needing the product computes it, e.g. 12.5 × 0.30 = 3.75.
        ''' </summary>
        Private superficieDisperdenteField As Decimal

        Private trasmittanzaField As Decimal

        ''' <summary>
        ''' A Byte code whose meanings are not defined in this class; any value from 0 to 255 is
        ''' accepted without checking.
        ''' </summary>
        Private fonteTrasmittanzaField As Byte

        ''' <summary>
        ''' Held as an identifier string only; nothing here resolves it to another record or
        ''' verifies that it exists.
        ''' </summary>
        Private idComponenteStratigrafiaField As String

        ''' <summary>
        ''' Accepts any decimal with no range check, so negative or very large values pass through
        ''' unchanged.
        ''' </summary>
        Private inclinazioneField As Decimal

        ''' <summary>
        ''' Like the other Decimal members, it reads as 0 when the element is missing and is always
        ''' written on output.
        ''' </summary>
        Private capacitaTermicaField As Decimal

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As Byte)
                Me.tipoField = value
            End Set
        End Property

        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieDisperdenteField = value
            End Set
        End Property

        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaField = value
            End Set
        End Property

        Public Property fonteTrasmittanza() As Byte
            Get
                Return Me.fonteTrasmittanzaField
            End Get
            Set(ByVal value As Byte)
                Me.fonteTrasmittanzaField = value
            End Set
        End Property

        Public Property idComponenteStratigrafia() As String
            Get
                Return Me.idComponenteStratigrafiaField
            End Get
            Set(ByVal value As String)
                Me.idComponenteStratigrafiaField = value
            End Set
        End Property

        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazioneField = value
            End Set
        End Property

        Public Property capacitaTermica() As Decimal
            Get
                Return Me.capacitaTermicaField
            End Get
            Set(ByVal value As Decimal)
                Me.capacitaTermicaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one superficieVetrata entry. areaVetro, areaTelaio and superficieDisperdente are
    ''' stored independently, so nothing enforces that glass plus frame equals the total; 1.2 + 0.4
    ''' against a superficieDisperdente of 1.7 is kept as given.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoSuperficieVetrata

        Private descrizioneField As String

        Private idAmbienteConfinanteField As String

        Private superficieDisperdenteField As Decimal

        Private areaVetroField As Decimal

        ''' <summary>
        ''' perimetroVetro is kept alongside areaVetro with no consistency check between the two.
        ''' </summary>
        Private perimetroVetroField As Decimal

        Private areaTelaioField As Decimal

        ''' <summary>
        ''' Holds the value exactly as read; no correction is applied here to produce
        ''' trasmittanzaInfissoCorretta.
        ''' </summary>
        Private trasmittanzaInfissoField As Decimal

        ''' <summary>
        ''' Stored side by side with trasmittanzaInfisso and deltaR, each copied as read; the class
        ''' derives none of them from the others, so they can disagree.
        ''' </summary>
        Private trasmittanzaInfissoCorrettaField As Decimal

        ''' <summary>
        ''' A Byte code like fonteTrasmittanza in the opaque classes, limited to 0 to 255 and
        ''' otherwise unchecked.
        ''' </summary>
        Private fonteTrasmittanzaInfissoField As Byte

        ''' <summary>
        ''' An identifier string that is not resolved or validated here.
        ''' </summary>
        Private idComponenteVetrataField As String

        Private deltaRField As Decimal

        Private inclinazioneField As Decimal

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieDisperdenteField = value
            End Set
        End Property

        Public Property areaVetro() As Decimal
            Get
                Return Me.areaVetroField
            End Get
            Set(ByVal value As Decimal)
                Me.areaVetroField = value
            End Set
        End Property

        Public Property perimetroVetro() As Decimal
            Get
                Return Me.perimetroVetroField
            End Get
            Set(ByVal value As Decimal)
                Me.perimetroVetroField = value
            End Set
        End Property

        Public Property areaTelaio() As Decimal
            Get
                Return Me.areaTelaioField
            End Get
            Set(ByVal value As Decimal)
                Me.areaTelaioField = value
            End Set
        End Property

        Public Property trasmittanzaInfisso() As Decimal
            Get
                Return Me.trasmittanzaInfissoField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaInfissoField = value
            End Set
        End Property

        Public Property trasmittanzaInfissoCorretta() As Decimal
            Get
                Return Me.trasmittanzaInfissoCorrettaField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaInfissoCorrettaField = value
            End Set
        End Property

        Public Property fonteTrasmittanzaInfisso() As Byte
            Get
                Return Me.fonteTrasmittanzaInfissoField
            End Get
            Set(ByVal value As Byte)
                Me.fonteTrasmittanzaInfissoField = value
            End Set
        End Property

        Public Property idComponenteVetrata() As String
            Get
                Return Me.idComponenteVetrataField
            End Get
            Set(ByVal value As String)
                Me.idComponenteVetrataField = value
            End Set
        End Property

        Public Property deltaR() As Decimal
            Get
                Return Me.deltaRField
            End Get
            Set(ByVal value As Decimal)
                Me.deltaRField = value
            End Set
        End Property

        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazioneField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one PonteTermico entry for a climatized boundary, filled from elements named
    ''' PonteTermico in the parent. It has the same five members as the NonClimatizzato variant but
    ''' is a separate type, so data moves between them only property by property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzatoPonteTermico

        Private descrizioneField As String

        Private idAmbienteConfinanteField As String

        ''' <summary>
        ''' A Byte, so values outside 0 to 255 in the XML make deserialization fail.
        ''' </summary>
        Private categoriaField As Byte

        Private trasmittanzaLineareField As Decimal

        Private lunghezzaField As Decimal

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        Public Property idAmbienteConfinante() As String
            Get
                Return Me.idAmbienteConfinanteField
            End Get
            Set(ByVal value As String)
                Me.idAmbienteConfinanteField = value
            End Set
        End Property

        Public Property categoria() As Byte
            Get
                Return Me.categoriaField
            End Get
            Set(ByVal value As Byte)
                Me.categoriaField = value
            End Set
        End Property

        Public Property trasmittanzaLineare() As Decimal
            Get
                Return Me.trasmittanzaLineareField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaLineareField = value
            End Set
        End Property

        Public Property lunghezza() As Decimal
            Get
                Return Me.lunghezzaField
            End Get
            Set(ByVal value As Decimal)
                Me.lunghezzaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one superficieOpaca entry for a boundary with the ground. It has no
    ''' idAmbienteConfinante, so such a child element in the XML has no property to land in and
    ''' XmlSerializer ignores it as unknown.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca

        Private descrizioneField As String

        ''' <summary>
        ''' The explicit initializer gives the same 0 as the Byte default, so an absent tipo reads
        ''' back as 0.
        ''' </summary>
        Private tipoField As Byte = 0

        Private superficieDisperdenteField As Decimal

        Private trasmittanzaField As Decimal

        Private fonteTrasmittanzaField As Byte

        Private idComponenteStratigrafiaField As String

        Private inclinazioneField As Decimal

        Private capacitaTermicaField As Decimal

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As Byte)
                Me.tipoField = value
            End Set
        End Property

        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieDisperdenteField = value
            End Set
        End Property

        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaField = value
            End Set
        End Property

        Public Property fonteTrasmittanza() As Byte
            Get
                Return Me.fonteTrasmittanzaField
            End Get
            Set(ByVal value As Byte)
                Me.fonteTrasmittanzaField = value
            End Set
        End Property

        Public Property idComponenteStratigrafia() As String
            Get
                Return Me.idComponenteStratigrafiaField
            End Get
            Set(ByVal value As String)
                Me.idComponenteStratigrafiaField = value
            End Set
        End Property

        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazioneField = value
            End Set
        End Property

        Public Property capacitaTermica() As Decimal
            Get
                Return Me.capacitaTermicaField
            End Get
            Set(ByVal value As Decimal)
                Me.capacitaTermicaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one superficieOpaca entry directly under trasmissione, with the same member set as the
    ''' ConfineTerreno variant but as its own type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca

        Private descrizioneField As String

        ''' <summary>
        ''' Reads as 0 when tipo is absent, the same as an explicit 0.
        ''' </summary>
        Private tipoField As Byte = 0

        Private superficieDisperdenteField As Decimal

        Private trasmittanzaField As Decimal

        Private fonteTrasmittanzaField As Byte

        Private idComponenteStratigrafiaField As String

        Private inclinazioneField As Decimal

        Private capacitaTermicaField As Decimal

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As Byte)
                Me.tipoField = value
            End Set
        End Property

        Public Property superficieDisperdente() As Decimal
            Get
                Return Me.superficieDisperdenteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieDisperdenteField = value
            End Set
        End Property

        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set(ByVal value As Decimal)
                Me.trasmittanzaField = value
            End Set
        End Property

        Public Property fonteTrasmittanza() As Byte
            Get
                Return Me.fonteTrasmittanzaField
            End Get
            Set(ByVal value As Byte)
                Me.fonteTrasmittanzaField = value
            End Set
        End Property

        Public Property idComponenteStratigrafia() As String
            Get
                Return Me.idComponenteStratigrafiaField
            End Get
            Set(ByVal value As String)
                Me.idComponenteStratigrafiaField = value
            End Set
        End Property

        Public Property inclinazione() As Decimal
            Get
                Return Me.inclinazioneField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazioneField = value
            End Set
        End Property

        Public Property capacitaTermica() As Decimal
            Get
                Return Me.capacitaTermicaField
            End Get
            Set(ByVal value As Decimal)
                Me.capacitaTermicaField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Holds up to five single zone objects, each mapped from one child element named after its
    ''' property. Any of them may be Nothing when its element is missing, so callers test each one
    ''' before use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloFabbricatoSubEdificioLocaleZone

        ''' <summary>
        ''' Holds a single object rather than an array, so the XML is expected to carry at most one
        ''' zoneH child here.
        ''' </summary>
        Private zoneHField As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneH

        Private zoneCField As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneC

        Private zoneWField As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneW

        Private zoneVField As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneV

        Private zoneLField As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneL

        Public Property zoneH() As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneH
            Get
                Return Me.zoneHField
            End Get
            Set(ByVal value As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneH)
                Me.zoneHField = value
            End Set
        End Property

        Public Property zoneC() As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneC
            Get
                Return Me.zoneCField
            End Get
            Set(ByVal value As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneC)
                Me.zoneCField = value
            End Set
        End Property

        Public Property zoneW() As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneW
            Get
                Return Me.zoneWField
            End Get
            Set(ByVal value As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneW)
                Me.zoneWField = value
            End Set
        End Property

        Public Property zoneV() As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneV
            Get
                Return Me.zoneVField
            End Get
            Set(ByVal value As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneV)
                Me.zoneVField = value
            End Set
        End Property

        Public Property zoneL() As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneL
            Get
                Return Me.zoneLField
            End Get
            Set(ByVal value As documentoDatiCalcoloFabbricatoSubEdificioLocaleZoneZoneL)
                Me.zoneLField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds summary values read as-is from the XML. Nothing here computes them from the
    ''' per-surface records, so a superficieOpacaTotale can disagree with the sum of the individual
    ''' superficieDisperdente values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloFabbricatoAltriDatiSintetici

        Private superficieOpacaTotaleField As Decimal

        Private superficieVetrataTotaleField As Decimal

        ''' <summary>
        ''' Stored as read; no area-weighted averaging over the surface arrays happens in this
        ''' class.
        ''' </summary>
        Private superficieOpacaTrasmittanzaMediaField As Decimal

        Private superficieVetrataTrasmittanzaMediaField As Decimal

        Private portataVentilazioneEffettivaTotaleField As Decimal

        ''' <summary>
        ''' A Byte code accepted without checking; values outside 0 to 255 make deserialization
        ''' fail.
        ''' </summary>
        Private tipologiaVentilazioneField As Byte

        ''' <summary>
        ''' Optional in the XML. Whether it was present is tracked by
        ''' efficienzaRecuperoMediaSpecified, not by this value, because 0 is a legal decimal.
        ''' </summary>
        Private efficienzaRecuperoMediaField As Decimal

        ''' <summary>
        ''' Backs the Specified flag; it starts False, so a newly built object omits
        ''' efficienzaRecuperoMedia on output until the flag is set.
        ''' </summary>
        Private efficienzaRecuperoMediaFieldSpecified As Boolean

        Public Property superficieOpacaTotale() As Decimal
            Get
                Return Me.superficieOpacaTotaleField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieOpacaTotaleField = value
            End Set
        End Property

        Public Property superficieVetrataTotale() As Decimal
            Get
                Return Me.superficieVetrataTotaleField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieVetrataTotaleField = value
            End Set
        End Property

        Public Property superficieOpacaTrasmittanzaMedia() As Decimal
            Get
                Return Me.superficieOpacaTrasmittanzaMediaField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieOpacaTrasmittanzaMediaField = value
            End Set
        End Property

        Public Property superficieVetrataTrasmittanzaMedia() As Decimal
            Get
                Return Me.superficieVetrataTrasmittanzaMediaField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieVetrataTrasmittanzaMediaField = value
            End Set
        End Property

        Public Property portataVentilazioneEffettivaTotale() As Decimal
            Get
                Return Me.portataVentilazioneEffettivaTotaleField
            End Get
            Set(ByVal value As Decimal)
                Me.portataVentilazioneEffettivaTotaleField = value
            End Set
        End Property

        Public Property tipologiaVentilazione() As Byte
            Get
                Return Me.tipologiaVentilazioneField
            End Get
            Set(ByVal value As Byte)
                Me.tipologiaVentilazioneField = value
            End Set
        End Property

        Public Property efficienzaRecuperoMedia() As Decimal
            Get
                Return Me.efficienzaRecuperoMediaField
            End Get
            Set(ByVal value As Decimal)
                Me.efficienzaRecuperoMediaField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. By the XmlSerializer Specified
        ''' convention it is set True on reading when efficienzaRecuperoMedia is present, and on
        ''' writing the element is emitted only when it is True, so 0.75 with the flag False is
        ''' silently dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property efficienzaRecuperoMediaSpecified() As Boolean
            Get
                Return Me.efficienzaRecuperoMediaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.efficienzaRecuperoMediaFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one impianto: its servizio, generator lists, tanks, air units, solar-thermal data,
    ''' distribution circuits and auxiliaries. Every array and reference can be Nothing when its
    ''' element is absent or was never assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloImpianto

        Private descrizioneField As String

        Private servizioField As documentoDatiCalcoloImpiantoServizio

        ''' <summary>
        ''' A jagged array. The outer index picks a listaGeneratori and the inner index picks a
        ''' generatore within it, so generazioneField(1)(0) is the first generatore of the second
        ''' list.
        ''' </summary>
        Private generazioneField()() As documentoDatiCalcoloImpiantoListaGeneratoriGeneratore

        Private accumuloField() As typeAccumulo

        Private uTAField() As typeUTA

        Private solareTermicoField As typeSolareTermico

        Private distribuzioneField() As documentoDatiCalcoloImpiantoCircuito

        Private ausiliariElettriciField As documentoDatiCalcoloImpiantoAusiliariElettrici

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set(ByVal value As String)
                Me.descrizioneField = value
            End Set
        End Property

        Public Property servizio() As documentoDatiCalcoloImpiantoServizio
            Get
                Return Me.servizioField
            End Get
            Set(ByVal value As documentoDatiCalcoloImpiantoServizio)
                Me.servizioField = value
            End Set
        End Property

        ''' <summary>
        ''' The two item attributes map the nesting. The generazione wrapper holds listaGeneratori
        ''' elements (level 0), each holding generatore elements (level 1). Two lists with 2 and 1
        ''' generators read as arrays of lengths 2 and 1. IsNullable:=False means Nothing entries
        ''' are skipped on write rather than emitted as nil.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("listaGeneratori", IsNullable:=False), _
         System.Xml.Serialization.XmlArrayItemAttribute("generatore", IsNullable:=False, NestingLevel:=1)> _
        Public Property generazione() As documentoDatiCalcoloImpiantoListaGeneratoriGeneratore()()
            Get
                Return Me.generazioneField
            End Get
            Set(ByVal value()() As documentoDatiCalcoloImpiantoListaGeneratoriGeneratore)
                Me.generazioneField = value
            End Set
        End Property

        ''' <summary>
        ''' Wrapped array: the XML has an accumulo element containing serbatoio children, and each
        ''' serbatoio becomes one typeAccumulo entry in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("serbatoio", IsNullable:=False)> _
        Public Property accumulo() As typeAccumulo()
            Get
                Return Me.accumuloField
            End Get
            Set(ByVal value() As typeAccumulo)
                Me.accumuloField = value
            End Set
        End Property

        ''' <summary>
        ''' The wrapper element is named UTA after the property, not uTA after the field, and holds
        ''' unitaTrattamentoAria children, one per typeUTA entry.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("unitaTrattamentoAria", IsNullable:=False)> _
        Public Property UTA() As typeUTA()
            Get
                Return Me.uTAField
            End Get
            Set(ByVal value() As typeUTA)
                Me.uTAField = value
            End Set
        End Property

        ''' <summary>
        ''' A single optional object, left Nothing when the element is missing and omitted on output
        ''' while Nothing.
        ''' </summary>
        Public Property solareTermico() As typeSolareTermico
            Get
                Return Me.solareTermicoField
            End Get
            Set(ByVal value As typeSolareTermico)
                Me.solareTermicoField = value
            End Set
        End Property

        ''' <summary>
        ''' Wrapped array: a distribuzione element containing circuito children, each mapped to one
        ''' documentoDatiCalcoloImpiantoCircuito.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("circuito", IsNullable:=False)> _
        Public Property distribuzione() As documentoDatiCalcoloImpiantoCircuito()
            Get
                Return Me.distribuzioneField
            End Get
            Set(ByVal value() As documentoDatiCalcoloImpiantoCircuito)
                Me.distribuzioneField = value
            End Set
        End Property

        Public Property ausiliariElettrici() As documentoDatiCalcoloImpiantoAusiliariElettrici
            Get
                Return Me.ausiliariElettriciField
            End Get
            Set(ByVal value As documentoDatiCalcoloImpiantoAusiliariElettrici)
                Me.ausiliariElettriciField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds which services the impianto provides as a mixed, ordered list of acs, raffrescamento
    ''' and riscaldamento objects, plus an optional ventilazione object kept separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Public Class documentoDatiCalcoloImpiantoServizio

        ''' <summary>
        ''' Typed as Object because the entries come from three different element types. Callers
        ''' must test each entry with TypeOf before using it.
        ''' </summary>
        Private itemsField() As Object

        Private ventilazioneField As documentoDatiCalcoloImpiantoServizioVentilazione

        ''' <summary>
        ''' Each attribute pairs an element name with a type. A riscaldamento element becomes a
        ''' documentoDatiCalcoloImpiantoServizioRiscaldamento in Items, keeping document order. On
        ''' write, an entry of any other type makes XmlSerializer throw an
        ''' InvalidOperationException.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("acs", GetType(documentoDatiCalcoloImpiantoServizioAcs)), _
         System.Xml.Serialization.XmlElementAttribute("raffrescamento", GetType(documentoDatiCalcoloImpiantoServizioRaffrescamento)), _
         System.Xml.Serialization.XmlElementAttribute("riscaldamento", GetType(documentoDatiCalcoloImpiantoServizioRiscaldamento))> _
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept outside Items, so a ventilazione element never appears in the mixed list. It is
        ''' Nothing when absent and omitted on output while Nothing.
        ''' </summary>
        Public Property ventilazione() As documentoDatiCalcoloImpiantoServizioVentilazione
            Get
                Return Me.ventilazioneField
            End Get
            Set(ByVal value As documentoDatiCalcoloImpiantoServizioVentilazione)
                Me.ventilazioneField = value
            End Set
        End Property
    End Class

End Namespace

' Defines the object graph that XmlSerializer reads and writes for a results document, with every
' type in one shared XML namespace. The classes hold only auto-properties and contain no logic,
' and the nesting of properties sets the nesting of elements. The monthly-and-annual wrapper holds
' need records that split into heating, cooling and hot-water branches, each pairing an envelope
' part with a plant part built from stage classes. Heating and cooling plants reuse the same stage
' types, and the hot-water plant uses subclasses of three of them, so one change to a stage class
' reaches several branches. Decimal and Boolean values are always written, so unset values appear
' as 0 or false, while unset object, string and array properties produce no element.
Imports System.Xml.Serialization

Namespace SACE2016

#Region "TermologXML"


    ''' <summary>
    ''' Holds the performance-index results. Its Decimal and Boolean members are always written, as
    ''' 0 or false if never assigned. The classe and EP references stay Nothing until they are set,
    ''' and while Nothing they write no element. Elements come out in property order, so reordering
    ''' the properties changes the document layout. Because the root is marked IsNullable,
    ''' serializing a Nothing instance as the root writes an xsi:nil element rather than nothing.
    ''' </summary>
    <System.SerializableAttribute(), _
      System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
      System.Diagnostics.DebuggerStepThroughAttribute(), _
      System.ComponentModel.DesignerCategoryAttribute("code"), _
      System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
      System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiIndiciPrestazione

        ''' <remarks/>
        Public Property classe() As typeRisultatiClasseEnergetica

        ''' <remarks/>
        Public Property NZEB() As Boolean

        ''' <remarks/>
        Public Property EPhnd() As Decimal

        ''' <remarks/>
        Public Property EPcnd() As Decimal

        ''' <remarks/>
        Public Property EP() As typeEPTotali

        ''' <remarks/>
        Public Property ETAh() As Decimal

        ''' <remarks/>
        Public Property ETAc() As Decimal

        ''' <remarks/>
        Public Property ETAw() As Decimal

        ''' <remarks/>
        Public Property HT() As Decimal

        ''' <remarks/>
        Public Property Asol() As Decimal
    End Class

    ''' <summary>
    ''' Holds five Decimal values with no link between them. The class derives none of them from the
    ''' others, so each is written exactly as the caller assigned it. A value that was never set
    ''' comes out as 0 rather than being left out, because Decimal is a value type.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiFontiRinnovabili

        ''' <remarks/>
        Public Property riscaldamento() As Decimal

        ''' <remarks/>
        Public Property raffrescamento() As Decimal

        ''' <remarks/>
        Public Property acs() As Decimal

        ''' <remarks/>
        Public Property riscaldamentoACS() As Decimal

        ''' <remarks/>
        Public Property riscaldamentoRaffrescamentoAcs() As Decimal
    End Class

    ''' <summary>
    ''' Holds four independent Decimal values filled in by the caller. Being value types, they are
    ''' never omitted from the output. A reader therefore cannot tell a computed zero from a value
    ''' that was never assigned.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiEnergiaElettrica

        ''' <remarks/>
        Public Property Qelrete() As Decimal

        ''' <remarks/>
        Public Property QelPL() As Decimal

        ''' <remarks/>
        Public Property Qrdel() As Decimal

        ''' <remarks/>
        Public Property Qelexp() As Decimal
    End Class

    ''' <summary>
    ''' Wraps the monthly entries and the annual entry in one element. As an anonymous type it has
    ''' no named schema type and no root attribute, so it appears only as a property of another
    ''' class. valoriMensili is written as a wrapper element with one mese child for each array
    ''' entry, and Nothing entries are skipped because IsNullable is False. The class puts no limit
    ''' on the number of entries. valoriAnnuali uses the same record type, so monthly and annual
    ''' data share one shape.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class typeRisultatiCalcoloEdificioRealeFabbisogni

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=False)> _
        Public Property valoriMensili() As typeRisultatiFabbisogni()

        ''' <remarks/>
        Public Property valoriAnnuali() As typeRisultatiFabbisogni
    End Class

    ''' <summary>
    ''' Holds one need record, used both for each mese entry and for the annual total. It has six
    ''' branch references. The first three branch types are declared below, and ventilazione,
    ''' illuminazione and trasporto use types not shown here. Each branch stays Nothing until
    ''' assigned and is then omitted, so a record can carry only some branches.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiFabbisogni

        ''' <remarks/>
        Public Property riscaldamento() As typeRisultatiFabbisogniRiscaldamento

        ''' <remarks/>
        Public Property raffrescamento() As typeRisultatiFabbisogniRaffrescamento

        ''' <remarks/>
        Public Property acs() As typeRisultatiFabbisogniAcs

        ''' <remarks/>
        Public Property ventilazione() As typeRisultatiImpiantoVentilazione

        ''' <remarks/>
        Public Property illuminazione() As typeRisultatiIlluminazione

        ''' <remarks/>
        Public Property trasporto() As typeRisultatiTrasporto
    End Class

    ''' <summary>
    ''' Pairs the heating envelope result with the heating plant result. Because it is an anonymous
    ''' type, its element is nested inline under its parent's riscaldamento element. The cooling
    ''' pairing has the same two property names but different types, so code cannot pass one in
    ''' place of the other.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class typeRisultatiFabbisogniRiscaldamento

        ''' <remarks/>
        Public Property involucro() As typeRisultatiRiscaldamento

        ''' <remarks/>
        Public Property impianto() As typeRisultatiImpiantoRiscaldamento
    End Class

    ''' <summary>
    ''' Holds nine Decimal heating envelope values, all written even when zero. The cooling envelope
    ''' class repeats the first six property names but ends with different members and has no base
    ''' class in common with this one. A method written for one therefore will not accept the other,
    ''' and values must be copied one property at a time.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiRiscaldamento

        ''' <remarks/>
        Public Property extraFlusso() As Decimal

        ''' <remarks/>
        Public Property trasmissione() As Decimal

        ''' <remarks/>
        Public Property ventilazione() As Decimal

        ''' <remarks/>
        Public Property apportiSolari() As Decimal

        ''' <remarks/>
        Public Property apportiInterni() As Decimal

        ''' <remarks/>
        Public Property apportiLatenti() As Decimal

        ''' <remarks/>
        Public Property QHnd() As Decimal

        ''' <remarks/>
        Public Property Qlr() As Decimal

        ''' <remarks/>
        Public Property QHimp() As Decimal
    End Class

    ''' <summary>
    ''' Holds the heating plant results as seven single stage records plus a combustibile array. The
    ''' XmlElement attribute writes each array entry as a sibling combustibile element with no
    ''' wrapper, and a Nothing or empty array writes none. On reading, the array is rebuilt from
    ''' those repeated elements. The cooling plant class has an identical member list but is a
    ''' separate type, so its instances cannot be used here.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiImpiantoRiscaldamento

        ''' <remarks/>
        Public Property emissione() As typeRisultatiEmissione

        ''' <remarks/>
        Public Property regolazione() As typeRisultatiRegolazione

        ''' <remarks/>
        Public Property distribuzione() As typeRisultatiDistribuzione

        ''' <remarks/>
        Public Property accumulo() As typeRisultatiAccumulo

        ''' <remarks/>
        Public Property generazione() As typeRisultatiGenerazione

        ''' <remarks/>
        Public Property ausiliariElettrici() As typeRisultatiAusiliariElettrici

        ''' <remarks/>
        Public Property energiaPrimaria() As typeRisultatiEnergiaPrimaria

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute("combustibile")> _
        Public Property combustibile() As typeRisultatiCombustibili()
    End Class

    ''' <summary>
    ''' Holds three Decimal emission-stage values. The heating plant and the cooling plant both use
    ''' this class. Adding or renaming a property here therefore changes the element layout in both
    ''' branches at once.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiEmissione

        ''' <remarks/>
        Public Property QeOut() As Decimal

        ''' <remarks/>
        Public Property Qle() As Decimal

        ''' <remarks/>
        Public Property ETAe() As Decimal
    End Class

    ''' <summary>
    ''' Holds two Decimal regulation-stage values and is shared by the heating and cooling plants.
    ''' Its Qlr property is separate from the Qlr property of the heating envelope class. The two
    ''' elements share a local name but sit under different parents, so they do not clash.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiRegolazione

        ''' <remarks/>
        Public Property Qlr() As Decimal

        ''' <remarks/>
        Public Property ETAr() As Decimal
    End Class

    ''' <summary>
    ''' Holds three Decimal distribution-stage values and is shared by the heating and cooling
    ''' plants. It is also the base of the hot-water distribution subclass. A property added here
    ''' therefore appears in all three branches, and the serializer writes inherited members before
    ''' any members a subclass adds.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiDistribuzione

        ''' <remarks/>
        Public Property QdOut() As Decimal

        ''' <remarks/>
        Public Property Qld() As Decimal

        ''' <remarks/>
        Public Property ETAd() As Decimal
    End Class

    ''' <summary>
    ''' Holds a single Decimal, so its element always contains exactly one Qla child. It is used by
    ''' the heating and cooling plants and is the base of the hot-water storage subclass. Any change
    ''' here therefore reaches all three branches.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiAccumulo

        ''' <remarks/>
        Public Property Qla() As Decimal
    End Class

    ''' <summary>
    ''' Holds four independent Decimal generation-stage values. It is used directly by the heating
    ''' and cooling plants and is the base of the hot-water generation subclass. A member added here
    ''' therefore shows up under all three plant branches.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiGenerazione

        ''' <remarks/>
        Public Property QgOut() As Decimal

        ''' <remarks/>
        Public Property Qlg() As Decimal

        ''' <remarks/>
        Public Property ETAg() As Decimal

        ''' <remarks/>
        Public Property Qintegrazione() As Decimal
    End Class

    ''' <summary>
    ''' Holds three Decimal auxiliary values for the heating and cooling plants. The hot-water plant
    ''' uses typeRisultatiAusiliariACS instead, which has no ausiliariEmissione and does not inherit
    ''' from this class. Code that fills both kinds needs separate paths.
    ''' </summary>
    <System.SerializableAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code"), _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
         System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiAusiliariElettrici

        ''' <remarks/>
        Public Property ausiliariEmissione() As Decimal

        ''' <remarks/>
        Public Property ausiliariDistribuzione() As Decimal

        ''' <remarks/>
        Public Property ausiliariGenerazione() As Decimal
    End Class

    ''' <summary>
    ''' Holds three Decimal values and is shared by the heating, cooling and hot-water plant
    ''' classes. No member is derived from another, and each is stored and written as assigned. The
    ''' class is the one stage type that all three branches use without a subclass.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiEnergiaPrimaria

        ''' <remarks/>
        Public Property QPnr() As Decimal

        ''' <remarks/>
        Public Property QPr() As Decimal

        ''' <remarks/>
        Public Property QP() As Decimal
    End Class


    ''' <summary>
    ''' Holds one fuel entry and is used as the item type of the combustibile arrays in all three
    ''' plant classes. The two String members are references: Nothing writes no element, while an
    ''' empty string writes an empty element. The Decimal cmb is always written.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiCombustibili

        ''' <remarks/>
        Public Property tipoCombustibile() As String

        ''' <remarks/>
        Public Property cmb() As Decimal

        ''' <remarks/>
        Public Property unMisura() As String
    End Class

    ''' <summary>
    ''' Pairs the cooling envelope result with the cooling plant result. As an anonymous type, it is
    ''' nested inline under its parent's raffrescamento element. It mirrors the heating pairing in
    ''' shape but not in type, so neither can stand in for the other.
    ''' </summary>
    <System.SerializableAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class typeRisultatiFabbisogniRaffrescamento

        ''' <remarks/>
        Public Property involucro() As typeRisultatiRaffrescamento

        ''' <remarks/>
        Public Property impianto() As typeRisultatiImpiantoRaffrescamento
    End Class

    ''' <summary>
    ''' Holds eight Decimal cooling envelope values. Compared with the heating envelope class, it
    ''' lacks Qlr and has QCnd and QCimp where heating has QHnd and QHimp. The two classes therefore
    ''' do not line up one to one past their first six properties.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiRaffrescamento

        ''' <remarks/>
        Public Property extraFlusso() As Decimal

        ''' <remarks/>
        Public Property trasmissione() As Decimal

        ''' <remarks/>
        Public Property ventilazione() As Decimal

        ''' <remarks/>
        Public Property apportiSolari() As Decimal

        ''' <remarks/>
        Public Property apportiInterni() As Decimal

        ''' <remarks/>
        Public Property apportiLatenti() As Decimal

        ''' <remarks/>
        Public Property QCnd() As Decimal

        ''' <remarks/>
        Public Property QCimp() As Decimal
    End Class

    ''' <summary>
    ''' Holds the cooling plant results, with the same seven stage types and combustibile array as
    ''' the heating plant. Because the stage types are shared, a stage change affects both plants
    ''' alike. The plant classes themselves are distinct types, so a heating plant object cannot be
    ''' assigned here.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiImpiantoRaffrescamento

        ''' <remarks/>
        Public Property emissione() As typeRisultatiEmissione

        ''' <remarks/>
        Public Property regolazione() As typeRisultatiRegolazione

        ''' <remarks/>
        Public Property distribuzione() As typeRisultatiDistribuzione

        ''' <remarks/>
        Public Property accumulo() As typeRisultatiAccumulo

        ''' <remarks/>
        Public Property generazione() As typeRisultatiGenerazione

        ''' <remarks/>
        Public Property ausiliariElettrici() As typeRisultatiAusiliariElettrici

        ''' <remarks/>
        Public Property energiaPrimaria() As typeRisultatiEnergiaPrimaria

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute("combustibile")> _
        Public Property combustibile() As typeRisultatiCombustibili()
    End Class

    ''' <summary>
    ''' Pairs the hot-water consumption result with the hot-water plant result. As an anonymous
    ''' type, it is nested inline under its parent's acs element. Unlike the heating and cooling
    ''' pairings, its first property is consumi rather than involucro.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class typeRisultatiFabbisogniAcs

        ''' <remarks/>
        Public Property consumi() As typeRisultatiAcs

        ''' <remarks/>
        Public Property impianto() As typeRisultatiImpiantoAcs
    End Class

    ''' <summary>
    ''' Holds two independent Decimal hot-water consumption values. Both are always written, as 0
    ''' when never assigned. Nothing in the class relates one value to the other.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiAcs
        ''' <remarks/>
        Public Property VolAcs() As Decimal

        ''' <remarks/>
        Public Property Qw() As Decimal
    End Class

    ''' <summary>
    ''' Holds the hot-water plant results. Its two Decimal members come first in the element,
    ''' followed by the stage records, the energy record and the combustibile array. It has no
    ''' emission or regulation stage records. Its distribution, storage and generation properties
    ''' are typed as subclasses, so callers must create those subclasses rather than the shared base
    ''' types.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiImpiantoAcs

        ''' <remarks/>
        Public Property QerOut() As Decimal

        ''' <remarks/>
        Public Property Qler() As Decimal

        ''' <remarks/>
        Public Property distribuzione() As typeRisultatiImpiantoAcsDistribuzione

        ''' <remarks/>
        Public Property accumulo() As typeRisultatiImpiantoAcsAccumulo

        ''' <remarks/>
        Public Property generazione() As typeRisultatiImpiantoAcsGenerazione

        ''' <remarks/>
        Public Property ausiliariElettrici() As typeRisultatiAusiliariACS

        ''' <remarks/>
        Public Property energiaPrimaria() As typeRisultatiEnergiaPrimaria

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute("combustibile")> _
        Public Property combustibile() As typeRisultatiCombustibili()
    End Class

    ''' <summary>
    ''' Adds no members to typeRisultatiDistribuzione. Because the hot-water property is declared
    ''' with this subclass, the serializer writes it with no xsi:type and with the same child
    ''' elements as the base. A plain base-class instance cannot be stored in that property, since a
    ''' cast to the subclass would fail at run time.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class typeRisultatiImpiantoAcsDistribuzione
        Inherits typeRisultatiDistribuzione

    End Class

    ''' <summary>
    ''' Adds no members to typeRisultatiAccumulo, so its element holds the single inherited Qla
    ''' child. The hot-water storage property is declared as this subclass. Assigning a base
    ''' typeRisultatiAccumulo instance there fails when the value is converted to the subclass.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class typeRisultatiImpiantoAcsAccumulo
        Inherits typeRisultatiAccumulo

    End Class

    ''' <summary>
    ''' Adds no members to typeRisultatiGenerazione, so its element carries the four inherited
    ''' Decimal values in base order. The hot-water generation property is declared as this
    ''' subclass, so callers must create it here instead of reusing a heating or cooling generation
    ''' object.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class typeRisultatiImpiantoAcsGenerazione
        Inherits typeRisultatiGenerazione

    End Class

    ''' <summary>
    ''' Holds two Decimal auxiliary values for the hot-water plant. It has no ausiliariEmissione and
    ''' is not related by inheritance to typeRisultatiAusiliariElettrici. Values therefore move
    ''' between the two classes only by copying matching properties one at a time.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Public Class typeRisultatiAusiliariACS

        ''' <remarks/>
        Public Property ausiliariDistribuzione() As Decimal

        ''' <remarks/>
        Public Property ausiliariGenerazione() As Decimal
    End Class

#End Region

End Namespace

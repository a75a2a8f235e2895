' With Option Explicit and Option Strict both off, undeclared variables and late-bound calls
' compile, and a property declared without an As clause is typed Object.
Option Explicit Off
Option Strict Off

Imports System.Xml.Serialization

Imports ImportatoreXMLV5.APEV5


Namespace APEV5

    ''' <summary>
    ''' AnonymousType:=True makes XmlSerializer treat this class as an unnamed type nested in the
    ''' schema, so its XML element name comes from the parent that holds it rather than from the
    ''' class name.
    ''' </summary>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Class documentoDatiCalcoloImpiantoListaGeneratoriGeneratore

        Private datiGeneratoreField As typeGeneratore

        ''' <summary>
        ''' Holds exactly one generator-detail object whose runtime type is one of the nine types
        ''' mapped on the Item property.
        ''' </summary>
        Private itemField As Object

        Public Property datiGeneratore() As typeGeneratore
            Get
                Return Me.datiGeneratoreField
            End Get
            Set(value As typeGeneratore)
                Me.datiGeneratoreField = value
            End Set
        End Property

        ''' <summary>
        ''' On reading, XmlSerializer uses the element name to choose the type: a pompaDiCalore
        ''' element becomes a typePompaDiCalore instance. On writing, the object's runtime type
        ''' chooses the element name. A value of any type not listed here makes serialization throw
        ''' InvalidOperationException.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("bollitoreAdAccumulo", GetType(typeBollitoreElettrico)),
         System.Xml.Serialization.XmlElementAttribute("caldaiaElettrica", GetType(typeCaldaiaElettrica)),
         System.Xml.Serialization.XmlElementAttribute("cogeneratore", GetType(typeCogeneratore)),
         System.Xml.Serialization.XmlElementAttribute("generatoreCombustione", GetType(typeGeneratoreCombustione)),
         System.Xml.Serialization.XmlElementAttribute("macchinaFrigorifera", GetType(typeMacchinaFrigorifera)),
         System.Xml.Serialization.XmlElementAttribute("pompaDiCalore", GetType(typePompaDiCalore)),
         System.Xml.Serialization.XmlElementAttribute("resistenzaElettrica", GetType(typeResistenzaElettrica)),
         System.Xml.Serialization.XmlElementAttribute("scaldaAcquaGas", GetType(typeScaldaAcquaGas)),
         System.Xml.Serialization.XmlElementAttribute("teleriscaldamento", GetType(typeTeleriscaldamento))>
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set(value As Object)
                Me.itemField = value
            End Set
        End Property
    End Class

#Region " 9 zone "

    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Class documentoDatiCalcoloZone

        ''' <summary>
        ''' Each array is written as a wrapper element named after its property, holding one child
        ''' per entry. When a wrapper is absent from the input, the array stays Nothing.
        ''' </summary>
        Private zoneHeatingField() As typeZonaHeating

        Private zoneCoolingField() As typeZonaCooling

        Private zoneWaterField() As typeZonaWater

        Private zoneVentilationField() As typeZonaVentilation

        Private zoneLightingField() As typeZonaLighting

        ''' <summary>
        ''' With IsNullable:=False, a Nothing entry in the array is skipped when writing rather than
        ''' emitted as an xsi:nil element. Each entry inside zoneHeating is named zonaH, and the
        ''' four arrays below follow the same pattern.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("zonaH", IsNullable:=False)>
        Public Property zoneHeating() As typeZonaHeating()
            Get
                Return Me.zoneHeatingField
            End Get
            Set(value() As typeZonaHeating)
                Me.zoneHeatingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("zonaC", IsNullable:=False)>
        Public Property zoneCooling() As typeZonaCooling()
            Get
                Return Me.zoneCoolingField
            End Get
            Set(value() As typeZonaCooling)
                Me.zoneCoolingField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("zonaW", IsNullable:=False)>
        Public Property zoneWater() As typeZonaWater()
            Get
                Return Me.zoneWaterField
            End Get
            Set(value() As typeZonaWater)
                Me.zoneWaterField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("zonaV", IsNullable:=False)>
        Public Property zoneVentilation() As typeZonaVentilation()
            Get
                Return Me.zoneVentilationField
            End Get
            Set(value() As typeZonaVentilation)
                Me.zoneVentilationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("zonaL", IsNullable:=False)>
        Public Property zoneLighting() As typeZonaLighting()
            Get
                Return Me.zoneLightingField
            End Get
            Set(value() As typeZonaLighting)
                Me.zoneLightingField = value
            End Set
        End Property
    End Class

#End Region

End Namespace

#Region " altro... "

''' <summary>
''' Unlike the classes above, these classes carry no XML attributes. They are plain containers, and
''' any XmlSerializer use of them would take element names from the property names.
''' </summary>
Public Class centrale

    Public Property descrizione As String
    Public Property serveH As Boolean
    Public Property serveW As Boolean
    Public Property serveC As Boolean
    Public Property generatori As generatore()
    Public Property accumulo As accumulo()
    Public Property solareTermico As solareTermico
    Public Property distribuzione As circuito()
    Public Property uta As uta()

    ''' <summary>
    ''' The H, W, C and V suffixes match the zonaH, zonaW, zonaC and zonaV item names used in
    ''' documentoDatiCalcoloZone. Each list holds strings and is Nothing until assigned.
    ''' </summary>
    Public Property listaZoneH As String()
    Public Property listaZoneW As String()
    Public Property listaZoneC As String()
    Public Property listaZoneV As String()

End Class

Public Class accumulo
    Public Property dispersioneTermica As Single
    Public Property temperaturaMedia As Single
    Public Property volume As Single
    Public Property ubicazione As Integer
End Class

Public Class circuito
    ''' <summary>
    ''' Because this property has no As clause, Option Strict Off types it as Object, so any value
    ''' can be stored in it.
    ''' </summary>
    Public Property descrizione

    ''' <summary>
    ''' The members take the implicit values IDRONICO = 0, ACS = 1 and AERAULICO = 2. A new circuito
    ''' therefore reports IDRONICO as its tipologia until the property is set.
    ''' </summary>
    Public Enum e_tipo_circuito
        IDRONICO
        ACS
        AERAULICO
    End Enum

    Public Property tipologia As e_tipo_circuito
    Public Property rendimento As Single
    Public Property fonteRendimento As Integer
End Class

''' <summary>
''' The measurements in this class are Double, whereas accumulo stores its own volume and
''' temperatures as Single. Values copied between the two classes are narrowed or widened
''' accordingly.
''' </summary>
Public Class solareTermico
    Public Property tipoCollettori As Integer
    Public Property superficieCollettori As Double
    Public Property inclinazioneCollettori As Double
    Public Property orientamentoCollettori As Double
    Public Property circolazione As Integer
    Public Property volumeAccumulo As Double
    Public Property serveH As Boolean
    Public Property serveW As Boolean
End Class
#End Region

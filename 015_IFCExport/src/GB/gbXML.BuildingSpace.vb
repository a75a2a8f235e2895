' Defines XmlSerializer classes for part of the gbXML schema: a Building whose children include
' Space and Lighting entries, a Space, a Lighting block, a CoefficientOfUtilization value and a
' PeakDomesticHotWaterFlow value. Each class only stores data in private fields behind plain
' properties, and the serialization attributes decide the XML shape. Children that may repeat and
' interleave go into an Object array. Where several element names share one .NET type, that array
' is paired with a parallel array of element names. Optional value-type attributes pair with a
' Boolean Specified flag that decides whether the attribute is written at all.
Namespace TERMOLOG.IG.GB_XML


''' <summary>
''' Building element: its children live in one heterogeneous Items array, and id, buildingType and
''' ifcGUID are written as attributes. AnonymousType means the schema type has no name of its own,
''' and XmlRoot lets an instance be serialized directly as a document root.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Public Class Building

    ''' <summary>
    ''' Child objects in document order; each entry's runtime type must be one of the types listed
    ''' on Items.
    ''' </summary>
    Private itemsField() As Object

    ''' <summary>
    ''' Holds the element name for the Items entry at the same index, so both arrays must keep the
    ''' same length and be changed together.
    ''' </summary>
    Private itemsElementNameField() As ItemsChoiceType3

    Private idField As String

    Private buildingTypeField As buildingTypeEnum

    Private ifcGUIDField As String

    ''' <summary>
    ''' The choice identifier is needed because Description, Name and StreetAddress are all String,
    ''' so the serializer cannot pick a tag for a string from its type alone. For example, Items =
    ''' {"Block A", 3.5D} with ItemsElementName holding the Name and AverageNumberOfFloors members
    ''' writes &lt;Name&gt;Block
    ''' A&lt;/Name&gt;&lt;AverageNumberOfFloors&gt;3.5&lt;/AverageNumberOfFloors&gt;. The chosen
    ''' name must map to the value's type, and reading a document fills both arrays together.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("Area", GetType(Area)),
     System.Xml.Serialization.XmlElement("AverageNumberOfFloors", GetType(Decimal)),
     System.Xml.Serialization.XmlElement("BuildingStorey", GetType(BuildingStorey)),
     System.Xml.Serialization.XmlElement("Description", GetType(String)),
     System.Xml.Serialization.XmlElement("InfiltrationFlow", GetType(InfiltrationFlow)),
     System.Xml.Serialization.XmlElement("IntEquipId", GetType(IntEquipId)),
     System.Xml.Serialization.XmlElement("Lighting", GetType(Lighting)),
     System.Xml.Serialization.XmlElement("MeterId", GetType(MeterId)),
     System.Xml.Serialization.XmlElement("Name", GetType(String)),
     System.Xml.Serialization.XmlElement("PeakDomesticHotWaterFlow", GetType(PeakDomesticHotWaterFlow)),
     System.Xml.Serialization.XmlElement("ShellGeometry", GetType(ShellGeometry)),
     System.Xml.Serialization.XmlElement("Space", GetType(Space)),
     System.Xml.Serialization.XmlElement("SpaceBoundary", GetType(SpaceBoundary)),
     System.Xml.Serialization.XmlElement("StreetAddress", GetType(String)),
     System.Xml.Serialization.XmlChoiceIdentifier("ItemsElementName")>
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set
            Me.itemsField = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this array out of the XML itself; it only steers how Items is written and is
    ''' filled back in when Items is read.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("ItemsElementName"),
     System.Xml.Serialization.XmlIgnore()>
    Public Property ItemsElementName() As ItemsChoiceType3()
        Get
            Return Me.itemsElementNameField
        End Get
        Set
            Me.itemsElementNameField = Value
        End Set
    End Property

    ''' <summary>
    ''' Written as an xsd:ID attribute, so the value must be unique within the document and a valid
    ''' XML name for the file to validate. IDREF attributes elsewhere point at values of this kind,
    ''' and nothing in this class checks either rule.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(DataType:="ID")>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = Value
        End Set
    End Property

    ''' <summary>
    ''' This attribute has no Specified companion, so it is written every time, carrying the enum's
    ''' zero-valued member if never set.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property buildingType() As buildingTypeEnum
        Get
            Return Me.buildingTypeField
        End Get
        Set
            Me.buildingTypeField = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain string attribute, not typed as ID, so no XML name rule applies; left Nothing, it is
    ''' omitted from the output.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property ifcGUID() As String
        Get
            Return Me.ifcGUIDField
        End Get
        Set
            Me.ifcGUIDField = Value
        End Set
    End Property
End Class


''' <summary>
''' Lighting element. Unlike Building and Space it has no choice identifier, because each of its
''' four child element names maps to a distinct type, and the serializer picks the tag from each
''' object's runtime type alone.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Public Class Lighting

    ''' <summary>
    ''' Children in document order; an entry of any type other than the four listed on Items cannot
    ''' be serialized.
    ''' </summary>
    Private itemsField() As Object

    Private idField As String

    Private lightingSystemIdRefField As String

    Private lightingControlIdRefField As String

    Private meterIdRefField As String

    Private programIdField As String

    <System.Xml.Serialization.XmlElement("CoefficientOfUtilization", GetType(CoefficientOfUtilization)),
     System.Xml.Serialization.XmlElement("GeneralGeometry", GetType(GeneralGeometry)),
     System.Xml.Serialization.XmlElement("PhotometryOrientation", GetType(PhotometryOrientation)),
     System.Xml.Serialization.XmlElement("ShellGeometry", GetType(ShellGeometry))>
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set
            Me.itemsField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute(DataType:="ID")>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = Value
        End Set
    End Property

    ''' <summary>
    ''' Each IdRef-style attribute in this class holds xsd:IDREF text that must equal the id of
    ''' another element in the same document. The class stores the text without checking that the
    ''' target exists, and a Nothing value omits the attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property lightingSystemIdRef() As String
        Get
            Return Me.lightingSystemIdRefField
        End Get
        Set
            Me.lightingSystemIdRefField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property lightingControlIdRef() As String
        Get
            Return Me.lightingControlIdRefField
        End Get
        Set
            Me.lightingControlIdRefField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property meterIdRef() As String
        Get
            Return Me.meterIdRefField
        End Get
        Set
            Me.meterIdRefField = Value
        End Set
    End Property

    ''' <summary>
    ''' Despite its name, programId is typed IDREF too, so it must also name an existing id.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property programId() As String
        Get
            Return Me.programIdField
        End Get
        Set
            Me.programIdField = Value
        End Set
    End Property
End Class


''' <summary>
''' CoefficientOfUtilization element: a decimal text value with four optional decimal attributes.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Public Class CoefficientOfUtilization

    Private wallReflectanceField As Decimal

    ''' <summary>
    ''' Each FieldSpecified flag gates the attribute field just before it; a Decimal cannot be
    ''' Nothing, so the flag is the only way to tell an absent attribute from 0.
    ''' </summary>
    Private wallReflectanceFieldSpecified As Boolean

    Private ceilingCavityReflectanceField As Decimal

    Private ceilingCavityReflectanceFieldSpecified As Boolean

    Private floorReflectanceField As Decimal

    Private floorReflectanceFieldSpecified As Boolean

    Private roomCavityRatioField As Decimal

    Private roomCavityRatioFieldSpecified As Boolean

    Private valueField As Decimal

    ''' <summary>
    ''' Written only when wallReflectanceSpecified is True, and setting this property alone does not
    ''' set the flag. For example, wallReflectance = 0.5 with the flag False writes no attribute,
    ''' and reading a document that lacks the attribute leaves 0 with the flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property wallReflectance() As Decimal
        Get
            Return Me.wallReflectanceField
        End Get
        Set
            Me.wallReflectanceField = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer recognizes the property-name-plus-Specified pattern. It reads this flag to
    ''' decide whether to write wallReflectance and sets it True when the attribute is read.
    ''' XmlIgnore keeps the flag itself out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property wallReflectanceSpecified() As Boolean
        Get
            Return Me.wallReflectanceFieldSpecified
        End Get
        Set
            Me.wallReflectanceFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Specified rule as wallReflectance, here with
    ''' ceilingCavityReflectanceSpecified; floorReflectance and roomCavityRatio below work the same
    ''' way with their own flags.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property ceilingCavityReflectance() As Decimal
        Get
            Return Me.ceilingCavityReflectanceField
        End Get
        Set
            Me.ceilingCavityReflectanceField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property ceilingCavityReflectanceSpecified() As Boolean
        Get
            Return Me.ceilingCavityReflectanceFieldSpecified
        End Get
        Set
            Me.ceilingCavityReflectanceFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute()>
    Public Property floorReflectance() As Decimal
        Get
            Return Me.floorReflectanceField
        End Get
        Set
            Me.floorReflectanceField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property floorReflectanceSpecified() As Boolean
        Get
            Return Me.floorReflectanceFieldSpecified
        End Get
        Set
            Me.floorReflectanceFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute()>
    Public Property roomCavityRatio() As Decimal
        Get
            Return Me.roomCavityRatioField
        End Get
        Set
            Me.roomCavityRatioField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property roomCavityRatioSpecified() As Boolean
        Get
            Return Me.roomCavityRatioFieldSpecified
        End Get
        Set
            Me.roomCavityRatioFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlText makes the decimal the element's text content rather than an attribute. For example,
    ''' Value = 0.72 with roomCavityRatio = 2 and its flag True gives &lt;CoefficientOfUtilization
    ''' roomCavityRatio="2"&gt;0.72&lt;/CoefficientOfUtilization&gt;. There is no Specified flag
    ''' here, so the text is always written, as 0 if never set.
    ''' </summary>
    <System.Xml.Serialization.XmlText()>
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


''' <summary>
''' PeakDomesticHotWaterFlow element: a decimal flow given as text, a unit attribute, and IDREF
''' attributes for a hydronic loop, a water use schedule and a program.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Public Class PeakDomesticHotWaterFlow

    Private unitField As flowUnitEnum

    Private hydronicLoopIdRefField As String

    Private waterUseScheduleIdRefField As String

    Private programIdField As String

    Private valueField As Decimal

    ''' <summary>
    ''' There is no Specified flag, so unit is always written, using the enum's zero-valued member
    ''' if never set; it states the unit in which the text Value is read.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property unit() As flowUnitEnum
        Get
            Return Me.unitField
        End Get
        Set
            Me.unitField = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the other IDREF attributes here, this must equal an id elsewhere in the same document,
    ''' and Nothing omits it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property hydronicLoopIdRef() As String
        Get
            Return Me.hydronicLoopIdRefField
        End Get
        Set
            Me.hydronicLoopIdRefField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property waterUseScheduleIdRef() As String
        Get
            Return Me.waterUseScheduleIdRefField
        End Get
        Set
            Me.waterUseScheduleIdRefField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property programId() As String
        Get
            Return Me.programIdField
        End Get
        Set
            Me.programIdField = Value
        End Set
    End Property

    ''' <summary>
    ''' Text content of the element; for example, Value = 2.5 writes 2.5 between the tags, with unit
    ''' beside it as an attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlText()>
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = Value
        End Set
    End Property
End Class


''' <summary>
''' Space element: mixed child elements in Items and ItemsElementName as in Building, plus
''' attributes for identity, references to a zone, schedules and a storey, and two optional enum
''' attributes.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Public Class Space

    ''' <summary>
    ''' Child objects in document order, each of a type listed on Items and named by the
    ''' ItemsElementName entry at the same index.
    ''' </summary>
    Private itemsField() As Object

    Private itemsElementNameField() As ItemsChoiceType2

    Private idField As String

    Private spaceTypeField As spaceTypeEnum

    Private spaceTypeFieldSpecified As Boolean

    Private zoneIdRefField As String

    Private scheduleIdRefField As String

    Private lightScheduleIdRefField As String

    Private equipmentScheduleIdRefField As String

    Private peopleScheduleIdRefField As String

    Private conditionTypeField As conditionTypeEnum

    Private conditionTypeFieldSpecified As Boolean

    Private buildingStoreyIdRefField As String

    Private ifcGUIDField As String

    ''' <summary>
    ''' Description, Name and TypeCode all map to String, so ItemsElementName must say which tag
    ''' each string gets. AirChangesPerHour is the only Decimal child, but it still needs its own
    ''' name entry. For example, Items = {"Office 1", 4D} paired with the Name and AirChangesPerHour
    ''' members writes &lt;Name&gt;Office
    ''' 1&lt;/Name&gt;&lt;AirChangesPerHour&gt;4&lt;/AirChangesPerHour&gt;.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("AirChangesPerHour", GetType(Decimal)),
     System.Xml.Serialization.XmlElement("AirLoopEquipmentId", GetType(AirLoopEquipmentId)),
     System.Xml.Serialization.XmlElement("AirLoopId", GetType(AirLoopId)),
     System.Xml.Serialization.XmlElement("Area", GetType(Area)),
     System.Xml.Serialization.XmlElement("CADObjectId", GetType(CADObjectId)),
     System.Xml.Serialization.XmlElement("Description", GetType(String)),
     System.Xml.Serialization.XmlElement("EquipPowerPerArea", GetType(EquipPowerPerArea)),
     System.Xml.Serialization.XmlElement("HydronicLoopEquipmentId", GetType(HydronicLoopEquipmentId)),
     System.Xml.Serialization.XmlElement("HydronicLoopId", GetType(HydronicLoopId)),
     System.Xml.Serialization.XmlElement("InfiltrationFlow", GetType(InfiltrationFlow)),
     System.Xml.Serialization.XmlElement("IntEquipId", GetType(IntEquipId)),
     System.Xml.Serialization.XmlElement("LightPowerPerArea", GetType(LightPowerPerArea)),
     System.Xml.Serialization.XmlElement("Lighting", GetType(Lighting)),
     System.Xml.Serialization.XmlElement("LightingControl", GetType(LightingControl)),
     System.Xml.Serialization.XmlElement("MeterId", GetType(MeterId)),
     System.Xml.Serialization.XmlElement("Name", GetType(String)),
     System.Xml.Serialization.XmlElement("PeopleHeatGain", GetType(PeopleHeatGain)),
     System.Xml.Serialization.XmlElement("PeopleNumber", GetType(PeopleNumber)),
     System.Xml.Serialization.XmlElement("PlanarGeometry", GetType(PlanarGeometry)),
     System.Xml.Serialization.XmlElement("ShellGeometry", GetType(ShellGeometry)),
     System.Xml.Serialization.XmlElement("SpaceBoundary", GetType(SpaceBoundary)),
     System.Xml.Serialization.XmlElement("Temperature", GetType(Temperature)),
     System.Xml.Serialization.XmlElement("TypeCode", GetType(String)),
     System.Xml.Serialization.XmlElement("Volume", GetType(Volume)),
     System.Xml.Serialization.XmlChoiceIdentifier("ItemsElementName")>
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set
            Me.itemsField = Value
        End Set
    End Property

    ''' <summary>
    ''' Not written as XML itself; it must match Items in length and order, or the serializer cannot
    ''' name the children.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("ItemsElementName"),
     System.Xml.Serialization.XmlIgnore()>
    Public Property ItemsElementName() As ItemsChoiceType2()
        Get
            Return Me.itemsElementNameField
        End Get
        Set
            Me.itemsElementNameField = Value
        End Set
    End Property

    ''' <summary>
    ''' An xsd:ID value, unique within the document, that other elements' IDREF attributes can point
    ''' at.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(DataType:="ID")>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute()>
    Public Property spaceType() As spaceTypeEnum
        Get
            Return Me.spaceTypeField
        End Get
        Set
            Me.spaceTypeField = Value
        End Set
    End Property

    ''' <summary>
    ''' The flag exists because spaceType is a value-type enum. While it is False, the spaceType
    ''' attribute is omitted however spaceType is set, and reading a document that has the attribute
    ''' sets it True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property spaceTypeSpecified() As Boolean
        Get
            Return Me.spaceTypeFieldSpecified
        End Get
        Set
            Me.spaceTypeFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' Each IdRef attribute on Space holds IDREF text that must equal an id elsewhere in the same
    ''' document; Nothing omits the attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property zoneIdRef() As String
        Get
            Return Me.zoneIdRefField
        End Get
        Set
            Me.zoneIdRefField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property scheduleIdRef() As String
        Get
            Return Me.scheduleIdRefField
        End Get
        Set
            Me.scheduleIdRefField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property lightScheduleIdRef() As String
        Get
            Return Me.lightScheduleIdRefField
        End Get
        Set
            Me.lightScheduleIdRefField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property equipmentScheduleIdRef() As String
        Get
            Return Me.equipmentScheduleIdRefField
        End Get
        Set
            Me.equipmentScheduleIdRefField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property peopleScheduleIdRef() As String
        Get
            Return Me.peopleScheduleIdRefField
        End Get
        Set
            Me.peopleScheduleIdRefField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttribute()>
    Public Property conditionType() As conditionTypeEnum
        Get
            Return Me.conditionTypeField
        End Get
        Set
            Me.conditionTypeField = Value
        End Set
    End Property

    ''' <summary>
    ''' Gates conditionType the same way spaceTypeSpecified gates spaceType: it must be set True for
    ''' the attribute to be written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property conditionTypeSpecified() As Boolean
        Get
            Return Me.conditionTypeFieldSpecified
        End Get
        Set
            Me.conditionTypeFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' A reference by id only: where a Space sits in a Building's Items does not set or check this
    ''' attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(DataType:="IDREF")>
    Public Property buildingStoreyIdRef() As String
        Get
            Return Me.buildingStoreyIdRefField
        End Get
        Set
            Me.buildingStoreyIdRefField = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain string rather than an ID, so it is neither checked for uniqueness nor for XML name
    ''' rules; Nothing omits it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property ifcGUID() As String
        Get
            Return Me.ifcGUIDField
        End Get
        Set
            Me.ifcGUIDField = Value
        End Set
    End Property
End Class

End Namespace

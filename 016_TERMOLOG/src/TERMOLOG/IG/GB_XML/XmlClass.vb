' Defines the enumerations that XmlSerializer uses to map gbXML element and attribute text to
' typed values when a gbXML document is read or written. The attributes put each type in the gbXML
' schema namespace. AnonymousType marks enums taken from simple types declared inline in the
' schema. The ItemsChoiceType enums carry IncludeInSchema:=False, so they are left out of any
' schema exported from these types. Each of their member names stands for an XML element name.
' XmlSerializer writes and reads enum members by name, or by their XmlEnum text, never by the
' integer value. Renaming a member therefore changes the XML, while reordering members changes
' only the implicit integers 0, 1, 2 and so on.
Imports System.Xml.Serialization

Namespace TERMOLOG.IG.GB_XML

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum AgeUnit
    ''' <summary>
    ''' Years is the only accepted value, so deserializing any other text for this type makes
    ''' XmlSerializer throw an InvalidOperationException.
    ''' </summary>
    Years
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum AltEnergySourceAltEnergyType
    ''' <summary>
    ''' The members are matched against the XML text case-sensitively, so "solar" in a document
    ''' would not map to Solar.
    ''' </summary>
    Solar
    Wind
    Geothermal
    HeatRecovery
    NaturalGas
    Electrical
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType
    ''' <summary>
    ''' Member names must equal the element local names exactly, because the serializer picks the
    ''' element name from the member name.
    ''' </summary>
    ClosedShell
    Description
    Name
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType1
    ''' <summary>
    ''' The members run in alphabetical order, which is the order the generator emits them in;
    ''' adding a member in the middle shifts the implicit integer values of every later member.
    ''' </summary>
    CartesianPoint
    GeneralGeometry
    Illuminance
    MinLightFrac
    MinPowerFrac
    PercentAreaDaylitControlled
    ShellGeometry
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType10
    ''' <summary>
    ''' Several choice enums share names such as Description and Name but are distinct types, so
    ''' their values cannot be assigned across types without a conversion.
    ''' </summary>
    Absorptance
    Albedo
    Cost
    Description
    Emittance
    ExtEquipId
    FireFace
    LayerId
    LoadCalcInputParameters
    Name
    PercentExisting
    Reflectance
    Roughness
    Transmittance
    ''' <summary>
    ''' A hyphen is not legal in a VB identifier, so XmlEnum maps the XML text "U-value" onto the
    ''' member Uvalue in both directions.
    ''' </summary>
    <System.Xml.Serialization.XmlEnumAttribute("U-value")>  _
    Uvalue
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType11
    ''' <summary>
    ''' Any element name not listed here cannot be represented by this choice type.
    ''' </summary>
    Cost
    Description
    HOutside
    InsideAirFilmResistance
    MaterialId
    Name
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType12
    Absorptance
    Albedo
    CADMaterialId
    Conductivity
    Cost
    Density
    Description
    Emittance
    Fire
    ImageTexture
    IndoorAirQuality
    Name
    Permeance
    Porosity
    ''' <summary>
    ''' XmlEnum maps the XML text "R-value" onto the member Rvalue, the same mapping used for
    ''' U-value elsewhere in this file.
    ''' </summary>
    <System.Xml.Serialization.XmlEnumAttribute("R-value")>  _
    Rvalue
    RecycledContent
    Reference
    Reflectance
    Roughness
    SpecificHeat
    Thickness
    Transmittance
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType13
    ''' <summary>
    ''' The member set is a plain list of element names with no ranges or defaults; for example,
    ''' Thickness has the implicit value 5 because it is sixth in the list.
    ''' </summary>
    Conductivity
    Description
    Emittance
    Name
    Reflectance
    Thickness
    Transmittance
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType14
    Description
    Name
    Width
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType15
    ''' <summary>
    ''' Each name ending in FofT is a separate element name from its base name, so Density and
    ''' DensityFofT select different elements.
    ''' </summary>
    Conductivity
    ConductivityFofT
    Density
    DensityFofT
    Description
    Name
    PrandtlNumber
    PrandtlNumberFofT
    Thickness
    Viscosity
    ViscosityFofT
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType16
    Conductivity
    Description
    Emittance
    Name
    Reference
    Reflectance
    Thickness
    Transmittance
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType17
    Blind
    Cost
    Description
    Emittance
    ExtEquipId
    Frame
    Gap
    Glaze
    Name
    Reflectance
    ShadingCoeff
    SolarHeatGainCoeff
    Transmittance
    <System.Xml.Serialization.XmlEnumAttribute("U-value")>  _
    Uvalue
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType18
    ''' <summary>
    ''' Member names here must equal the element names exactly, including case.
    ''' </summary>
    BeginDate
    Description
    EndDate
    Name
    WeekScheduleId
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType19
    Description
    Name
    YearSchedule
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType2
    ''' <summary>
    ''' This is the largest choice set in the file; any new element added to the schema needs a
    ''' matching member here before it can be serialized.
    ''' </summary>
    AirChangesPerHour
    AirLoopEquipmentId
    AirLoopId
    Area
    CADObjectId
    Description
    EquipPowerPerArea
    HydronicLoopEquipmentId
    HydronicLoopId
    InfiltrationFlow
    IntEquipId
    LightPowerPerArea
    Lighting
    LightingControl
    MeterId
    Name
    PeopleHeatGain
    PeopleNumber
    PlanarGeometry
    ShellGeometry
    SpaceBoundary
    Temperature
    TypeCode
    Volume
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType20
    Day
    Description
    Name
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType21
    Description
    Name
    ScheduleValue
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType22
    ''' <summary>
    ''' The spelling of each member is the XML element name, so a rename here changes the XML that
    ''' is written.
    ''' </summary>
    AirChangesPerHour
    AirLoopId
    BaseboardHeatingCapacity
    BaseboardHeatingType
    CADObjectId
    CoolingSizingFactor
    Description
    DesignCoolT
    DesignHeatT
    Flow
    FlowPerArea
    FlowPerPerson
    HeatingSizingFactor
    HydronicLoopId
    IndoorAirQuality
    MaxOAFlowPerZone
    MinOAFlowPerZone
    MinimumOutdoorAirControlType
    Name
    OAFlowPerArea
    OAFlowPerPerson
    OAFlowPerZone
    SecondaryFlow
    TypeCode
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType23
    ''' <summary>
    ''' The members match those of ItemsChoiceType24, but the two remain distinct types bound to
    ''' different places in the schema.
    ''' </summary>
    Description
    Name
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType24
    Description
    Name
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType25
    ''' <summary>
    ''' The choice is between exactly two element names, DependentValue and IndependentValue.
    ''' </summary>
    DependentValue
    IndependentValue
End Enum

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.gbxml.org/schema", IncludeInSchema:=False)>  _
Public Enum ItemsChoiceType26
    ''' <summary>
    ''' Equation and PointData are the only two element names this choice can hold.
    ''' </summary>
    Equation
    PointData
End Enum

End Namespace

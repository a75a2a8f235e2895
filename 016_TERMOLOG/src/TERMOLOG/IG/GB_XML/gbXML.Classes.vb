' The gbXML schema's elements that the importer and the schema classes name and no part holds:
' plain XmlSerializer classes with the members the importer reads.
Imports System.Xml.Serialization

Namespace TERMOLOG.IG.GB_XML

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Absorptance

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class AdjacentSpaceId
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property spaceIdRef As String


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Age

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class AirLoop

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class AirLoopEquipmentId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class AirLoopId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Albedo

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Area
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As areaUnitEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class BaseboardHeatingType
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As baseboardHeatingTypeEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class BuildingStorey
    <System.Xml.Serialization.XmlElementAttribute("Level", GetType(Level)),  _
     System.Xml.Serialization.XmlElementAttribute("Name", GetType(String))>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id As String


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class CADMaterialId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class CADModelId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class CADObjectId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Capacity

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class CartesianPoint
    <System.Xml.Serialization.XmlElementAttribute("Coordinate", GetType(Coordinate))>  _
    Public Property Items As Object()


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ClosedShell
    <System.Xml.Serialization.XmlElementAttribute("PolyLoop", GetType(PolyLoop))>  _
    Public Property Items As Object()


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Conductivity
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As conductivityUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ConductivityFofT

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Coordinate
    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Cost

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class DaySchedule
    <System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("ScheduleValue", GetType(ScheduleValue)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemsElementName As ItemsChoiceType21()

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property scheduleType As scheduleTypeEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class DeltaP

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class DeltaT

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Density
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As densityUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class DensityFofT

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class DependentVariable

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class DesignCoolT

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class DesignHeatT

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class DesignPressure

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class DesignTemp

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Efficiency

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ElecLoad

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Elevation
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As lengthUnitEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class EmissionRate

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Emittance

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class EquipPowerPerArea
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As powerPerAreaUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ExtEquip

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ExtEquipId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Flow
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As flowUnitEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class FlowPerArea
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As flowPerAreaUnitEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class FlowPerPerson
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As flowUnitEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Frame
    <System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("Width", GetType(Width)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemsElementName As ItemsChoiceType14()

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id As String


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class FuelLoad

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class GeneralGeometry

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Glaze
    <System.Xml.Serialization.XmlElementAttribute("Conductivity", GetType(Conductivity)),  _
     System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("Emittance", GetType(Emittance)),  _
     System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("Reflectance", GetType(Reflectance)),  _
     System.Xml.Serialization.XmlElementAttribute("Thickness", GetType(Thickness)),  _
     System.Xml.Serialization.XmlElementAttribute("Transmittance", GetType(Transmittance)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemsElementName As ItemsChoiceType13()


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class HeatRejectedtoSpace

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Height
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As lengthUnitEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class HighLimit

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class HydronicLoop

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class HydronicLoopEquipmentId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ImageTexture

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class IndependentVariable

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class IndoorAirQuality
    <System.Xml.Serialization.XmlElementAttribute("EmissionRate", GetType(EmissionRate)),  _
     System.Xml.Serialization.XmlElementAttribute("HighLimit", GetType(HighLimit)),  _
     System.Xml.Serialization.XmlElementAttribute("SinkRate", GetType(SinkRate))>  _
    Public Property Items As Object()


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class InfiltrationFlow

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class InputWatts

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class InsideAirFilmResistance

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class IntEquipId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class LatentLoad

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Layer
    <System.Xml.Serialization.XmlElementAttribute("Cost", GetType(Cost)),  _
     System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("HOutside", GetType(HOutside)),  _
     System.Xml.Serialization.XmlElementAttribute("InsideAirFilmResistance", GetType(InsideAirFilmResistance)),  _
     System.Xml.Serialization.XmlElementAttribute("MaterialId", GetType(MaterialId)),  _
     System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemsElementName As ItemsChoiceType11()

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id As String

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property DOELibIdRef As String


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class LayerId
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property layerIdRef As String


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Length
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As lengthUnitEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Level
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As lengthUnitEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Life

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class LightControlId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class LightPowerPerArea
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As powerPerAreaUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class LightingControl

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Location
    Public Property ZipcodeOrPostalCode As String

    Public Property Latitude As Decimal

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property LatitudeSpecified As Boolean

    Public Property Longitude As Decimal

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property LongitudeSpecified As Boolean

    Public Property CADModelAzimuth As Decimal

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property CADModelAzimuthSpecified As Boolean

    Public Property Name As String

    Public Property Elevation As Elevation

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class MaxOAFlowPerZone
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As flowUnitEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class MaxPressure

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class MaxTemp

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Meter

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class MeterId

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class MinOAFlowPerZone
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As flowUnitEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class MinPressure

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class MinTemp

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class MinimumOutdoorAirControlType
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As minimumOutdoorAirControlTypeEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class OAFlowPerArea
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As flowPerAreaUnitEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class OAFlowPerPerson
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As flowUnitEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class OAFlowPerZone
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As flowUnitEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Opening
    <System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("PlanarGeometry", GetType(PlanarGeometry)),  _
     System.Xml.Serialization.XmlElementAttribute("RectangularGeometry", GetType(RectangularGeometry)),  _
     System.Xml.Serialization.XmlElementAttribute("Reflectance", GetType(Reflectance)),  _
     System.Xml.Serialization.XmlElementAttribute("ShadingCoeff", GetType(ShadingCoeff)),  _
     System.Xml.Serialization.XmlElementAttribute("SolarHeatGainCoeff", GetType(SolarHeatGainCoeff)),  _
     System.Xml.Serialization.XmlElementAttribute("Transmittance", GetType(Transmittance)),  _
     System.Xml.Serialization.XmlElementAttribute("Uvalue", GetType(Uvalue)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemsElementName As ItemsChoiceType5()

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id As String

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property openingType As openingTypeEnum

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property constructionIdRef As String

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property windowTypeIdRef As String


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class OperationRange

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class PeopleHeatGain
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As peopleHeatGainUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class PeopleNumber
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As peopleNumberUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class PercentExisting

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Performance

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Permeance
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As permUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class PersonInfo
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id As String


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class PhotometryOrientation

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class PlanarGeometry
    <System.Xml.Serialization.XmlElementAttribute("PolyLoop", GetType(PolyLoop))>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As lengthUnitEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class PolyLoop
    <System.Xml.Serialization.XmlElementAttribute("CartesianPoint", GetType(CartesianPoint))>  _
    Public Property Items As Object()


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Porosity

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class PrandtlNumberFofT

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ProgramInfo
    <System.Xml.Serialization.XmlElementAttribute("ProductName", GetType(String))>  _
    Public Property Items As Object()


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class RectangularGeometry
    <System.Xml.Serialization.XmlElementAttribute("Azimuth", GetType(Decimal)),  _
     System.Xml.Serialization.XmlElementAttribute("CartesianPoint", GetType(CartesianPoint)),  _
     System.Xml.Serialization.XmlElementAttribute("Height", GetType(Height)),  _
     System.Xml.Serialization.XmlElementAttribute("PolyLoop", GetType(PolyLoop)),  _
     System.Xml.Serialization.XmlElementAttribute("Tilt", GetType(Decimal)),  _
     System.Xml.Serialization.XmlElementAttribute("Width", GetType(Width)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemsElementName As ItemsChoiceType4()


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class RecycledContent
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As unitlessUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Reflectance

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ResetTemperature

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Results

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Roughness

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Rvalue
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As resistanceUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Schedule

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class SecondaryFlow
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As flowUnitEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ShadingCoeff

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ShellGeometry
    <System.Xml.Serialization.XmlElementAttribute("ClosedShell", GetType(ClosedShell)),  _
     System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemsElementName As ItemsChoiceType()


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class SimulationParameters

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class SinkRate

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class SolarHeatGainCoeff

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class SpaceBoundary

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class SpecificHeat
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As specificHeatUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Surface
    <System.Xml.Serialization.XmlElementAttribute("AdjacentSpaceId", GetType(AdjacentSpaceId)),  _
     System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("FamilyName", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("Opening", GetType(Opening)),  _
     System.Xml.Serialization.XmlElementAttribute("PlanarGeometry", GetType(PlanarGeometry)),  _
     System.Xml.Serialization.XmlElementAttribute("RectangularGeometry", GetType(RectangularGeometry)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemsElementName As ItemsChoiceType6()

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id As String

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property surfaceType As surfaceTypeEnum

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property constructionIdRef As String


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Temp

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Temperature

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Thickness
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As lengthUnitEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Transmittance

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Transportation

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Uvalue
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As uValueUnitEnum

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Vegetation

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Viscosity

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ViscosityFofT

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Volume
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As volumeUnitEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class WasteWaterHREff

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class WaterUsePerCycle

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Weather

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class WeekSchedule

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Weight

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Width
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit As lengthUnitEnum

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property unitSpecified As Boolean

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value As Decimal

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class YearModeled

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Zone
    <System.Xml.Serialization.XmlElementAttribute("AirChangesPerHour", GetType(Decimal)),  _
     System.Xml.Serialization.XmlElementAttribute("AirLoopId", GetType(AirLoopId)),  _
     System.Xml.Serialization.XmlElementAttribute("BaseboardHeatingCapacity", GetType(Decimal)),  _
     System.Xml.Serialization.XmlElementAttribute("BaseboardHeatingType", GetType(BaseboardHeatingType)),  _
     System.Xml.Serialization.XmlElementAttribute("CADObjectId", GetType(CADObjectId)),  _
     System.Xml.Serialization.XmlElementAttribute("CoolingSizingFactor", GetType(Decimal)),  _
     System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("DesignCoolT", GetType(DesignCoolT)),  _
     System.Xml.Serialization.XmlElementAttribute("DesignHeatT", GetType(DesignHeatT)),  _
     System.Xml.Serialization.XmlElementAttribute("Flow", GetType(Flow)),  _
     System.Xml.Serialization.XmlElementAttribute("FlowPerArea", GetType(FlowPerArea)),  _
     System.Xml.Serialization.XmlElementAttribute("FlowPerPerson", GetType(FlowPerPerson)),  _
     System.Xml.Serialization.XmlElementAttribute("HeatingSizingFactor", GetType(Decimal)),  _
     System.Xml.Serialization.XmlElementAttribute("HydronicLoopId", GetType(HydronicLoopId)),  _
     System.Xml.Serialization.XmlElementAttribute("IndoorAirQuality", GetType(IndoorAirQuality)),  _
     System.Xml.Serialization.XmlElementAttribute("MaxOAFlowPerZone", GetType(MaxOAFlowPerZone)),  _
     System.Xml.Serialization.XmlElementAttribute("MinOAFlowPerZone", GetType(MinOAFlowPerZone)),  _
     System.Xml.Serialization.XmlElementAttribute("MinimumOutdoorAirControlType", GetType(MinimumOutdoorAirControlType)),  _
     System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("OAFlowPerArea", GetType(OAFlowPerArea)),  _
     System.Xml.Serialization.XmlElementAttribute("OAFlowPerPerson", GetType(OAFlowPerPerson)),  _
     System.Xml.Serialization.XmlElementAttribute("OAFlowPerZone", GetType(OAFlowPerZone)),  _
     System.Xml.Serialization.XmlElementAttribute("SecondaryFlow", GetType(SecondaryFlow)),  _
     System.Xml.Serialization.XmlElementAttribute("TypeCode", GetType(String)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
     System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemsElementName As ItemsChoiceType22()

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id As String


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class gbXML
    <System.Xml.Serialization.XmlElementAttribute("AirLoop", GetType(AirLoop)),  _
     System.Xml.Serialization.XmlElementAttribute("Campus", GetType(Campus)),  _
     System.Xml.Serialization.XmlElementAttribute("Construction", GetType(Construction)),  _
     System.Xml.Serialization.XmlElementAttribute("DaySchedule", GetType(DaySchedule)),  _
     System.Xml.Serialization.XmlElementAttribute("DocumentHistory", GetType(DocumentHistory)),  _
     System.Xml.Serialization.XmlElementAttribute("ExtEquip", GetType(ExtEquip)),  _
     System.Xml.Serialization.XmlElementAttribute("HydronicLoop", GetType(HydronicLoop)),  _
     System.Xml.Serialization.XmlElementAttribute("IntEquip", GetType(IntEquip)),  _
     System.Xml.Serialization.XmlElementAttribute("Layer", GetType(Layer)),  _
     System.Xml.Serialization.XmlElementAttribute("LightingControl", GetType(LightingControl)),  _
     System.Xml.Serialization.XmlElementAttribute("LightingSystem", GetType(LightingSystem)),  _
     System.Xml.Serialization.XmlElementAttribute("Material", GetType(Material)),  _
     System.Xml.Serialization.XmlElementAttribute("Meter", GetType(Meter)),  _
     System.Xml.Serialization.XmlElementAttribute("Results", GetType(Results)),  _
     System.Xml.Serialization.XmlElementAttribute("Schedule", GetType(Schedule)),  _
     System.Xml.Serialization.XmlElementAttribute("SimulationParameters", GetType(SimulationParameters)),  _
     System.Xml.Serialization.XmlElementAttribute("Weather", GetType(Weather)),  _
     System.Xml.Serialization.XmlElementAttribute("WeekSchedule", GetType(WeekSchedule)),  _
     System.Xml.Serialization.XmlElementAttribute("WindowType", GetType(WindowType)),  _
     System.Xml.Serialization.XmlElementAttribute("Zone", GetType(Zone))>  _
    Public Property Items As Object()

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property temperatureUnit As temperatureUnitEnum

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property lengthUnit As lengthUnitEnum

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property areaUnit As areaUnitEnum

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property volumeUnit As volumeUnitEnum

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property useSIUnitsForResults As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property version As versionEnum

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property SurfaceReferenceLocation As surfaceReferenceLocationEnum


End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class Data

End Class

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>  _
Public Class ProductName

End Class

End Namespace

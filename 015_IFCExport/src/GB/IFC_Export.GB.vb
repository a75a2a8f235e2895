' Maps several gbXML elements onto classes that XmlSerializer reads and writes, each class
' standing for one element in the gbXML namespace and usable as a document root. Child elements
' whose names and order vary are held in an Object array. Where several element names share one
' .NET type, a parallel enum array records which name each entry carries, so both arrays must be
' filled together, index by index. Identifiers and cross-references live in string attributes
' typed as xs:ID or xs:IDREF, which link equipment, material and lighting data to loops,
' schedules, meters and programs declared elsewhere in the document. Properties only store and
' return their backing fields, so nothing is checked at assignment and any mismatch surfaces only
' when the serializer runs.
Option Strict On
Option Explicit On


Namespace TERMOLOG.IG.GB_XML
    
    ''' <summary>
    ''' Holds one piece of hydronic loop equipment. The root attribute gives only a namespace, so
    ''' the element name comes from the class name. IsNullable false means a Nothing instance is not
    ''' written with xsi:nil, and DebuggerStepThrough makes the debugger step over these plain
    ''' accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class HydronicLoopEquipment
        
        ''' <summary>
        ''' Child element values in document order. Each entry's runtime type must be one of the
        ''' types listed on Items, and String entries are told apart only by the matching slot of
        ''' itemsElementNameField.
        ''' </summary>
        Private itemsField() As Object
        
        ''' <summary>
        ''' Parallel to itemsField: entry i names the element written for Items(i), so both arrays
        ''' need the same length and the same order for the serializer to pair them correctly.
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType29
        
        Private idField As String
        
        ''' <summary>
        ''' Value type with no Specified companion, so the attribute is always emitted; an object
        ''' whose equipment type was never assigned writes the enum's default zero value.
        ''' </summary>
        Private equipmentTypeField As hydronicEquipTypeEnum
        
        Private waterMeterIdRefField As String
        
        Private waterScheduleIdRefField As String
        
        Private primaryLoopIdField As String
        
        Private programIdField As String
        
        ''' <summary>
        ''' Description, Manufacturer, Model, Name, Reference and RefrigerantType all map to String,
        ''' so the type alone cannot pick the element and XmlChoiceIdentifier makes the serializer
        ''' read the name from ItemsElementName. Example: to write a Model of "X", put "X" in
        ''' Items(k) and the ItemsChoiceType29 member for Model in ItemsElementName(k).
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Age", GetType(Age)),  _
         System.Xml.Serialization.XmlElementAttribute("CADObjectId", GetType(CADObjectId)),  _
         System.Xml.Serialization.XmlElementAttribute("Capacity", GetType(Capacity)),  _
         System.Xml.Serialization.XmlElementAttribute("Control", GetType(Control)),  _
         System.Xml.Serialization.XmlElementAttribute("Cost", GetType(Cost)),  _
         System.Xml.Serialization.XmlElementAttribute("DeltaP", GetType(DeltaP)),  _
         System.Xml.Serialization.XmlElementAttribute("DeltaT", GetType(DeltaT)),  _
         System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Efficiency", GetType(Efficiency)),  _
         System.Xml.Serialization.XmlElementAttribute("Energy", GetType(Energy)),  _
         System.Xml.Serialization.XmlElementAttribute("GeneralGeometry", GetType(GeneralGeometry)),  _
         System.Xml.Serialization.XmlElementAttribute("HydronicLoopId", GetType(HydronicLoopId)),  _
         System.Xml.Serialization.XmlElementAttribute("Life", GetType(Life)),  _
         System.Xml.Serialization.XmlElementAttribute("Manufacturer", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("MinFlow", GetType(MinFlow)),  _
         System.Xml.Serialization.XmlElementAttribute("Model", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("OperationSchedule", GetType(OperationSchedule)),  _
         System.Xml.Serialization.XmlElementAttribute("Performance", GetType(Performance)),  _
         System.Xml.Serialization.XmlElementAttribute("Power", GetType(Power)),  _
         System.Xml.Serialization.XmlElementAttribute("RatedFlow", GetType(RatedFlow)),  _
         System.Xml.Serialization.XmlElementAttribute("Reference", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("RefrigerantType", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("ResetTemperature", GetType(ResetTemperature)),  _
         System.Xml.Serialization.XmlElementAttribute("ShellGeometry", GetType(ShellGeometry)),  _
         System.Xml.Serialization.XmlElementAttribute("Temp", GetType(Temp)),  _
         System.Xml.Serialization.XmlElementAttribute("Weight", GetType(Weight)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Object()
            Get
                ' Returns the stored array itself, so edits made through the returned reference
                ' show up on this object.
                Return Me.itemsField
            End Get
            Set
                ' Stores the reference as given, without checking item types or comparing length
                ' with ItemsElementName.
                Me.itemsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the names from being written as data of their own; the serializer fills
        ''' this array while reading and consults it while writing Items.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType29()
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as xs:ID, so the value must be a valid XML name and unique among all ID
        ''' attributes in the document, since IDREF attributes elsewhere point to it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property equipmentType() As hydronicEquipTypeEnum
            Get
                Return Me.equipmentTypeField
            End Get
            Set
                Me.equipmentTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing value leaves the attribute out; a set value is written as xs:IDREF and is
        ''' meant to match the id of the meter element it refers to.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property waterMeterIdRef() As String
            Get
                Return Me.waterMeterIdRefField
            End Get
            Set
                Me.waterMeterIdRefField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only the id text of the referenced schedule is stored, so renaming that element's id
        ''' requires updating this value as well.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property waterScheduleIdRef() As String
            Get
                Return Me.waterScheduleIdRefField
            End Get
            Set
                Me.waterScheduleIdRefField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Points by id to the primary loop; like every IDREF here, nothing in this class checks
        ''' that the target exists.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property primaryLoopId() As String
            Get
                Return Me.primaryLoopIdField
            End Get
            Set
                Me.primaryLoopIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property programId() As String
            Get
                Return Me.programIdField
            End Get
            Set
                Me.programIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes internal equipment using the same paired Items and ItemsElementName scheme, with
    ''' ItemsChoiceType31 naming the String and other shared-type entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class IntEquip
        
        ''' <summary>
        ''' Child values in document order, each matched by index to a name in
        ''' itemsElementNameField.
        ''' </summary>
        Private itemsField() As Object
        
        ''' <summary>
        ''' Must stay the same length as itemsField, with entry i naming the element for Items(i).
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType31
        
        Private idField As String
        
        ''' <summary>
        ''' Operating schedule reference; Nothing omits the attribute.
        ''' </summary>
        Private scheduleIdRefField As String
        
        Private waterTempScheduleIdRefField As String
        
        ''' <summary>
        ''' Links this equipment to a hydronic loop by that loop's id.
        ''' </summary>
        Private hydronicLoopIdRefField As String
        
        Private waterScheduleIdRefField As String
        
        Private waterMeterIdRefField As String
        
        ''' <summary>
        ''' An enum value type with no Specified flag, so the type attribute is written on every
        ''' serialization.
        ''' </summary>
        Private typeField As intEquipTypeEnum
        
        ''' <summary>
        ''' Links the equipment to an air loop by id; it can be set alongside hydronicLoopIdRef,
        ''' since the class places no limit on which links coexist.
        ''' </summary>
        Private airLoopIdRefField As String
        
        Private programIdField As String
        
        ''' <summary>
        ''' Description, Manufacturer, Model, Name and Reference share String, which forces the
        ''' choice identifier. CyclesPerWeek is the one plain Decimal item, written as a bare number
        ''' element with no unit wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Age", GetType(Age)),  _
         System.Xml.Serialization.XmlElementAttribute("CADObjectId", GetType(CADObjectId)),  _
         System.Xml.Serialization.XmlElementAttribute("Cost", GetType(Cost)),  _
         System.Xml.Serialization.XmlElementAttribute("CyclesPerWeek", GetType(Decimal)),  _
         System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Efficiency", GetType(Efficiency)),  _
         System.Xml.Serialization.XmlElementAttribute("ElecLoad", GetType(ElecLoad)),  _
         System.Xml.Serialization.XmlElementAttribute("Energy", GetType(Energy)),  _
         System.Xml.Serialization.XmlElementAttribute("FuelLoad", GetType(FuelLoad)),  _
         System.Xml.Serialization.XmlElementAttribute("GeneralGeometry", GetType(GeneralGeometry)),  _
         System.Xml.Serialization.XmlElementAttribute("HeatRejectedtoSpace", GetType(HeatRejectedtoSpace)),  _
         System.Xml.Serialization.XmlElementAttribute("IndoorAirQuality", GetType(IndoorAirQuality)),  _
         System.Xml.Serialization.XmlElementAttribute("LatentLoad", GetType(LatentLoad)),  _
         System.Xml.Serialization.XmlElementAttribute("Manufacturer", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Model", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Performance", GetType(Performance)),  _
         System.Xml.Serialization.XmlElementAttribute("Power", GetType(Power)),  _
         System.Xml.Serialization.XmlElementAttribute("RatedFlow", GetType(RatedFlow)),  _
         System.Xml.Serialization.XmlElementAttribute("Reference", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("ShellGeometry", GetType(ShellGeometry)),  _
         System.Xml.Serialization.XmlElementAttribute("WasteWaterHREff", GetType(WasteWaterHREff)),  _
         System.Xml.Serialization.XmlElementAttribute("WaterUsePerCycle", GetType(WaterUsePerCycle)),  _
         System.Xml.Serialization.XmlElementAttribute("Weight", GetType(Weight)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Ignored as XML content and read by the serializer only to choose each Items entry's
        ''' element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType31()
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property scheduleIdRef() As String
            Get
                Return Me.scheduleIdRefField
            End Get
            Set
                Me.scheduleIdRefField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property waterTempScheduleIdRef() As String
            Get
                Return Me.waterTempScheduleIdRefField
            End Get
            Set
                Me.waterTempScheduleIdRefField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property hydronicLoopIdRef() As String
            Get
                Return Me.hydronicLoopIdRefField
            End Get
            Set
                Me.hydronicLoopIdRefField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property waterScheduleIdRef() As String
            Get
                Return Me.waterScheduleIdRefField
            End Get
            Set
                Me.waterScheduleIdRefField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property waterMeterIdRef() As String
            Get
                Return Me.waterMeterIdRefField
            End Get
            Set
                Me.waterMeterIdRefField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized under the attribute name type, taken from the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property type() As intEquipTypeEnum
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property airLoopIdRef() As String
            Get
                Return Me.airLoopIdRefField
            End Get
            Set
                Me.airLoopIdRefField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property programId() As String
            Get
                Return Me.programIdField
            End Get
            Set
                Me.programIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' References one material by id and can state its share of a layer; it carries attributes only
    ''' and no child elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class MaterialId
        
        Private materialIdRefField As String
        
        ''' <summary>
        ''' Double defaults to 0, which cannot be told apart from an explicit zero without
        ''' percentOfLayerFieldSpecified.
        ''' </summary>
        Private percentOfLayerField As Double
        
        ''' <summary>
        ''' Follows the XmlSerializer Specified convention: when False, percentOfLayer is left out
        ''' on write, and on read it becomes True only if the attribute was present.
        ''' </summary>
        Private percentOfLayerFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property materialIdRef() As String
            Get
                Return Me.materialIdRefField
            End Get
            Set
                Me.materialIdRefField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this value alone writes nothing. Example: percentOfLayer = 50 with
        ''' percentOfLayerSpecified still False yields an element with only materialIdRef.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property percentOfLayer() As Double
            Get
                Return Me.percentOfLayerField
            End Get
            Set
                Me.percentOfLayerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore stops the flag itself from being written as an attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property percentOfLayerSpecified() As Boolean
            Get
                Return Me.percentOfLayerFieldSpecified
            End Get
            Set
                Me.percentOfLayerFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a lighting system through paired Items and ItemsChoiceType9 name arrays, plus its
    ''' own id and a program reference.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class LightingSystem
        
        Private itemsField() As Object
        
        ''' <summary>
        ''' Entry i gives the element name for itemsField(i); both arrays must be kept aligned.
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType9
        
        Private idField As String
        
        Private programIdField As String
        
        ''' <summary>
        ''' Ballast, Lamp, Luminaire, Manufacturer, Photometry, Reference and NumberOfLamps all map
        ''' to String and need names from ItemsChoiceType9. NumberOfLamps is typed String with
        ''' DataType integer because xs:integer has no fixed size, so it should hold integer text
        ''' such as "4", not "4.0"; LumensPerLamp is a Decimal.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Ballast", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("CoefficientOfUtilization", GetType(CoefficientOfUtilization)),  _
         System.Xml.Serialization.XmlElementAttribute("Cost", GetType(Cost)),  _
         System.Xml.Serialization.XmlElementAttribute("Dimensions", GetType(Dimensions)),  _
         System.Xml.Serialization.XmlElementAttribute("GeneralGeometry", GetType(GeneralGeometry)),  _
         System.Xml.Serialization.XmlElementAttribute("InputWatts", GetType(InputWatts)),  _
         System.Xml.Serialization.XmlElementAttribute("Lamp", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("LumensPerLamp", GetType(Decimal)),  _
         System.Xml.Serialization.XmlElementAttribute("Luminaire", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Manufacturer", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("NumberOfLamps", GetType(String), DataType:="integer"),  _
         System.Xml.Serialization.XmlElementAttribute("Photometry", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Reference", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("ShellGeometry", GetType(ShellGeometry)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType9()
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be unique among all xs:ID values in the document.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Optional program reference; Nothing leaves the attribute out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property programId() As String
            Get
                Return Me.programIdField
            End Get
            Set
                Me.programIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds Height, Length and Width children. Each child has its own type, so no name array is
    ''' needed and the serializer picks each element name from the entry's runtime type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class Dimensions
        
        ''' <summary>
        ''' Order and repeats are kept as given; an entry whose type is not Height, Length or Width
        ''' makes the serializer throw instead of writing it.
        ''' </summary>
        Private itemsField() As Object
        
        <System.Xml.Serialization.XmlElementAttribute("Height", GetType(Height)),  _
         System.Xml.Serialization.XmlElementAttribute("Length", GetType(Length)),  _
         System.Xml.Serialization.XmlElementAttribute("Width", GetType(Width))>  _
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a building material with paired Items and ItemsChoiceType12 name arrays, an id and
    ''' a library reference attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class Material
        
        ''' <summary>
        ''' Property values in document order, matched by index to itemsElementNameField.
        ''' </summary>
        Private itemsField() As Object
        
        ''' <summary>
        ''' Must match itemsField in length and order, because Description, Name and Reference share
        ''' the String type.
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType12
        
        Private idField As String
        
        Private dOELibIdRefField As String
        
        ''' <summary>
        ''' The R-value element name contains a hyphen, so it maps to the Rvalue class. Description,
        ''' Name and Reference share String and rely on ItemsChoiceType12 to choose their element
        ''' names.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Absorptance", GetType(Absorptance)),  _
         System.Xml.Serialization.XmlElementAttribute("Albedo", GetType(Albedo)),  _
         System.Xml.Serialization.XmlElementAttribute("CADMaterialId", GetType(CADMaterialId)),  _
         System.Xml.Serialization.XmlElementAttribute("Conductivity", GetType(Conductivity)),  _
         System.Xml.Serialization.XmlElementAttribute("Cost", GetType(Cost)),  _
         System.Xml.Serialization.XmlElementAttribute("Density", GetType(Density)),  _
         System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Emittance", GetType(Emittance)),  _
         System.Xml.Serialization.XmlElementAttribute("Fire", GetType(Fire)),  _
         System.Xml.Serialization.XmlElementAttribute("ImageTexture", GetType(ImageTexture)),  _
         System.Xml.Serialization.XmlElementAttribute("IndoorAirQuality", GetType(IndoorAirQuality)),  _
         System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Permeance", GetType(Permeance)),  _
         System.Xml.Serialization.XmlElementAttribute("Porosity", GetType(Porosity)),  _
         System.Xml.Serialization.XmlElementAttribute("R-value", GetType(Rvalue)),  _
         System.Xml.Serialization.XmlElementAttribute("RecycledContent", GetType(RecycledContent)),  _
         System.Xml.Serialization.XmlElementAttribute("Reference", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Reflectance", GetType(Reflectance)),  _
         System.Xml.Serialization.XmlElementAttribute("Roughness", GetType(Roughness)),  _
         System.Xml.Serialization.XmlElementAttribute("SpecificHeat", GetType(SpecificHeat)),  _
         System.Xml.Serialization.XmlElementAttribute("Thickness", GetType(Thickness)),  _
         System.Xml.Serialization.XmlElementAttribute("Transmittance", GetType(Transmittance)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType12()
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Target for the MaterialId.materialIdRef references defined above, so changing this value
        ''' breaks those links unless they change with it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A plain string attribute with no IDREF type, so its value is not tied to any id in the
        ''' document; it is written under the name DOELibIdRef.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DOELibIdRef() As String
            Get
                Return Me.dOELibIdRefField
            End Get
            Set
                Me.dOELibIdRefField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds exactly one child chosen from Conductivity, Density, SpecificHeat or Thickness, and
    ''' the runtime type of Item picks the element name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class Fire
        
        ''' <summary>
        ''' A single Object rather than an array, so at most one child is written; Nothing produces
        ''' an empty Fire element.
        ''' </summary>
        Private itemField As Object
        
        ''' <summary>
        ''' These four types are distinct, so no choice identifier is needed; assigning an object of
        ''' any other type makes serialization throw.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Conductivity", GetType(Conductivity)),  _
         System.Xml.Serialization.XmlElementAttribute("Density", GetType(Density)),  _
         System.Xml.Serialization.XmlElementAttribute("SpecificHeat", GetType(SpecificHeat)),  _
         System.Xml.Serialization.XmlElementAttribute("Thickness", GetType(Thickness))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
    End Class
    
End Namespace

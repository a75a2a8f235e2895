' Maps gbXML elements to classes that System.Xml.Serialization can read and write: point data,
' power, rated flow, pressure and temperature controls, a campus and alternative energy sources.
' Each class only keeps private fields behind plain get/set properties, so no value is checked or
' changed on the way in or out. The attributes on each property decide the XML shape. XmlAttribute
' members become attributes on the element, XmlText members become its text, and Items arrays
' become ordered runs of child elements named after each item's runtime type. Campus adds a
' parallel array of element names because two of its choices share the String type, and the two
' arrays must be kept in step.
Namespace TERMOLOG.IG.GB_XML

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class PointData

        ''' <summary>
        ''' Holds the Data, DependentVariable and IndependentVariable children in document order. On
        ''' writing, the serializer picks each element name from the item's runtime type, so array
        ''' order is element order. An item of any other type makes serialization fail. A null array
        ''' writes no children, and reading a PointData with no children leaves it null.
        ''' </summary>
        Private itemsField As Object()

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Data", GetType(Data)),
         System.Xml.Serialization.XmlElementAttribute("DependentVariable", GetType(DependentVariable)),
         System.Xml.Serialization.XmlElementAttribute("IndependentVariable", GetType(IndependentVariable))>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(value As Object())
                Me.itemsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class Power

        ''' <summary>
        ''' No Specified flag pairs with unit, powerType or useType, so all three attributes are
        ''' always written. A field that was never set is written as its enum's zero value rather
        ''' than being left out.
        ''' </summary>
        Private unitField As powerUnitEnum

        Private powerTypeField As powerTypeEnum

        Private useTypeField As powerUseTypeEnum

        ''' <summary>
        ''' As an XML IDREF, this value is meant to equal the ID-typed id attribute of some element
        ''' elsewhere in the same document. A null string leaves the attribute out entirely.
        ''' </summary>
        Private meterIdRefField As String

        ''' <summary>
        ''' Serialized as the element's text content, not as an attribute or child. XmlSerializer
        ''' formats decimals with XmlConvert, so 12.5 is written as "12.5" whatever the current
        ''' culture, and reading it back yields 12.5 exactly.
        ''' </summary>
        Private valueField As Decimal

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property unit() As powerUnitEnum
            Get
                Return Me.unitField
            End Get
            Set(value As powerUnitEnum)
                Me.unitField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property powerType() As powerTypeEnum
            Get
                Return Me.powerTypeField
            End Get
            Set(value As powerTypeEnum)
                Me.powerTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property useType() As powerUseTypeEnum
            Get
                Return Me.useTypeField
            End Get
            Set(value As powerUseTypeEnum)
                Me.useTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>
        Public Property meterIdRef() As String
            Get
                Return Me.meterIdRefField
            End Get
            Set(value As String)
                Me.meterIdRefField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>
        Public Property Value() As Decimal
            Get
                Return Me.valueField
            End Get
            Set(value As Decimal)
                Me.valueField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class RatedFlow

        ''' <summary>
        ''' As in Power, unit has no Specified flag and is therefore always written, falling back to
        ''' the enum's zero value if never assigned.
        ''' </summary>
        Private unitField As flowUnitEnum

        ''' <summary>
        ''' An IDREF pointing at the id of a hydronic loop element elsewhere in the document; null
        ''' omits the attribute.
        ''' </summary>
        Private hydronicLoopIdRefField As String

        ''' <summary>
        ''' Written only while hydronicLoopTypeFieldSpecified is True. Otherwise the attribute is
        ''' left out and the stored enum value is ignored on output.
        ''' </summary>
        Private hydronicLoopTypeField As loopTypeEnum

        ''' <summary>
        ''' The serializer reads this through the matching hydronicLoopTypeSpecified property by
        ''' naming convention. It sets the flag to True when the attribute is present on input, and
        ''' it checks the flag before writing.
        ''' </summary>
        Private hydronicLoopTypeFieldSpecified As Boolean

        ''' <summary>
        ''' The element's text content, formatted culture-invariantly like Power's Value.
        ''' </summary>
        Private valueField As Decimal

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property unit() As flowUnitEnum
            Get
                Return Me.unitField
            End Get
            Set(value As flowUnitEnum)
                Me.unitField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>
        Public Property hydronicLoopIdRef() As String
            Get
                Return Me.hydronicLoopIdRefField
            End Get
            Set(value As String)
                Me.hydronicLoopIdRefField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property hydronicLoopType() As loopTypeEnum
            Get
                Return Me.hydronicLoopTypeField
            End Get
            Set(value As loopTypeEnum)
                Me.hydronicLoopTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property hydronicLoopTypeSpecified() As Boolean
            Get
                Return Me.hydronicLoopTypeFieldSpecified
            End Get
            Set(value As Boolean)
                ' Assigning hydronicLoopType does not touch this flag. To emit the attribute, set
                ' the flag to True as well; setting it to False drops the attribute even when a
                ' loop type is stored.
                Me.hydronicLoopTypeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>
        Public Property Value() As Decimal
            Get
                Return Me.valueField
            End Get
            Set(value As Decimal)
                Me.valueField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class PressureControl

        ''' <summary>
        ''' Holds DesignPressure, MaxPressure and MinPressure children in any order and number. Each
        ''' element name comes from the item's type, so only instances of those three classes can be
        ''' serialized.
        ''' </summary>
        Private itemsField As Object()

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("DesignPressure", GetType(DesignPressure)),
         System.Xml.Serialization.XmlElementAttribute("MaxPressure", GetType(MaxPressure)),
         System.Xml.Serialization.XmlElementAttribute("MinPressure", GetType(MinPressure))>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(value As Object())
                Me.itemsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class TemperatureControl

        ''' <summary>
        ''' Same scheme as PressureControl, with four allowed child types. ResetTemperature sits
        ''' alongside the design, maximum and minimum temperatures in one array, so code that reads
        ''' this must test each item's type rather than rely on its position.
        ''' </summary>
        Private itemsField As Object()

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("DesignTemp", GetType(DesignTemp)),
         System.Xml.Serialization.XmlElementAttribute("MaxTemp", GetType(MaxTemp)),
         System.Xml.Serialization.XmlElementAttribute("MinTemp", GetType(MinTemp)),
         System.Xml.Serialization.XmlElementAttribute("ResetTemperature", GetType(ResetTemperature))>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(value As Object())
                Me.itemsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class Campus

        ''' <summary>
        ''' Mixed child content in document order. Description and Name both map to String, so the
        ''' type of a string item cannot say which element it is. For that reason the serializer
        ''' takes every element name from ItemsElementName at the same index instead of from the
        ''' item's type. Booleans are written as DaylightSavings with the text "true" or "false".
        ''' </summary>
        Private itemsField As Object()

        ''' <summary>
        ''' Parallel to Items: entry i names the element for Items(i). Both arrays must have the
        ''' same length and matching entries. For example, a Name string followed by a Building
        ''' needs the Name choice at index 0 and the Building choice at index 1. On reading, the
        ''' serializer fills both arrays together.
        ''' </summary>
        Private itemsElementNameField As ItemsChoiceType8()

        ''' <summary>
        ''' An XML ID, which other elements' IDREF attributes such as those in Power and RatedFlow
        ''' can target. It should be unique within the document for those references to resolve;
        ''' null omits the attribute.
        ''' </summary>
        Private idField As String

        ''' <summary>
        ''' The heating and cooling design weather references are separate IDREF attributes, so they
        ''' may point at different elements. Either is omitted when null.
        ''' </summary>
        Private designHeatWeathIdRefField As String

        Private designCoolWeathIdRefField As String

        ''' <summary>
        ''' A plain string attribute with no ID or IDREF data type, so it takes part in no
        ''' in-document reference matching.
        ''' </summary>
        Private ifcGUIDField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AltEnergySource", GetType(AltEnergySource)),
         System.Xml.Serialization.XmlElementAttribute("Building", GetType(Building)),
         System.Xml.Serialization.XmlElementAttribute("DaylightSavings", GetType(Boolean)),
         System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),
         System.Xml.Serialization.XmlElementAttribute("ExtEquipId", GetType(ExtEquipId)),
         System.Xml.Serialization.XmlElementAttribute("Life", GetType(Life)),
         System.Xml.Serialization.XmlElementAttribute("LightControlId", GetType(LightControlId)),
         System.Xml.Serialization.XmlElementAttribute("Lighting", GetType(Lighting)),
         System.Xml.Serialization.XmlElementAttribute("Location", GetType(Location)),
         System.Xml.Serialization.XmlElementAttribute("MeterId", GetType(MeterId)),
         System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),
         System.Xml.Serialization.XmlElementAttribute("ShellGeometry", GetType(ShellGeometry)),
         System.Xml.Serialization.XmlElementAttribute("Surface", GetType(Surface)),
         System.Xml.Serialization.XmlElementAttribute("Transportation", GetType(Transportation)),
         System.Xml.Serialization.XmlElementAttribute("Vegetation", GetType(Vegetation)),
         System.Xml.Serialization.XmlElementAttribute("YearModeled", GetType(YearModeled)),
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(value As Object())
                ' Replacing Items alone leaves ItemsElementName describing the old contents.
                ' Assign both arrays together whenever children are added, removed or reordered.
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"), System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ItemsElementName() As ItemsChoiceType8()
            Get
                Return Me.itemsElementNameField
            End Get
            Set(value As ItemsChoiceType8())
                ' Must be assigned together with Items, as described above, or the element names
                ' will no longer match the items.
                Me.itemsElementNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>
        Public Property designHeatWeathIdRef() As String
            Get
                Return Me.designHeatWeathIdRefField
            End Get
            Set(value As String)
                Me.designHeatWeathIdRefField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>
        Public Property designCoolWeathIdRef() As String
            Get
                Return Me.designCoolWeathIdRefField
            End Get
            Set(value As String)
                Me.designCoolWeathIdRefField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ifcGUID() As String
            Get
                Return Me.ifcGUIDField
            End Get
            Set(value As String)
                Me.ifcGUIDField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class AltEnergySource

        ''' <summary>
        ''' Typed as MeterId() with a single element name, so each entry is written as a MeterId
        ''' child and no choice array is needed. A null or empty array writes no children.
        ''' </summary>
        Private itemsField() As MeterId

        Private idField As String

        ''' <summary>
        ''' Neither altEnergyType nor resourceType has a Specified flag, so both attributes are
        ''' always emitted, using the enum's zero value when unset.
        ''' </summary>
        Private altEnergyTypeField As AltEnergySourceAltEnergyType

        Private resourceTypeField As resourceTypeEnum

        ''' <summary>
        ''' Although named like an id, this is typed IDREF, so its value is meant to match the ID of
        ''' another element rather than to identify this one; null omits it.
        ''' </summary>
        Private programIdField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("MeterId")>
        Public Property Items() As MeterId()
            Get
                Return Me.itemsField
            End Get
            Set(value As MeterId())
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property altEnergyType() As AltEnergySourceAltEnergyType
            Get
                Return Me.altEnergyTypeField
            End Get
            Set(value As AltEnergySourceAltEnergyType)
                Me.altEnergyTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property resourceType() As resourceTypeEnum
            Get
                Return Me.resourceTypeField
            End Get
            Set(value As resourceTypeEnum)
                Me.resourceTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>
        Public Property programId() As String
            Get
                Return Me.programIdField
            End Get
            Set(value As String)
                Me.programIdField = value
            End Set
        End Property
    End Class

End Namespace

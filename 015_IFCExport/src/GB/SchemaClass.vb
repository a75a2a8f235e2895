' Defines classes that XmlSerializer maps to three gbXML elements in the gbxml.org namespace: a
' window type, a blind and a gas gap, where a window type can hold blinds and gaps among its
' children. Each class keeps its mixed child elements in an Items object array that is paired,
' index by index, with an ItemsElementName enum array; the serializer uses that second array to
' name each child it writes and fills it for each child it reads. Simple values map to XML
' attributes. Callers must set or read both arrays together so their lengths and order stay
' matched.
Namespace TERMOLOG.IG.GB_XML
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>
    <System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class WindowType

        ''' <summary>
        ''' Child elements in document order; each entry's runtime type must be one of the types
        ''' listed on Items, and its element name comes from the same index of
        ''' itemsElementNameField.
        ''' </summary>
        Private itemsField() As Object

        ''' <summary>
        ''' Parallel to itemsField, with one enum value per child naming the element that child is
        ''' written as; the two arrays must have equal length.
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType17

        ''' <summary>
        ''' Written as the id attribute; a null value leaves the attribute out of the output.
        ''' </summary>
        Private idField As String

        Private dOELibIdRefField As String

        Private programIdField As String

        ''' <summary>
        ''' The element name cannot be taken from the type alone, because Description and Name both
        ''' carry a String. For example, Items = {"Clear", aGlaze} with ItemsElementName = {the
        ''' member named Name, the member named Glaze} writes a Name element holding Clear followed
        ''' by a Glaze element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Blind", GetType(Blind))>
        <System.Xml.Serialization.XmlElementAttribute("Cost", GetType(Cost))>
        <System.Xml.Serialization.XmlElementAttribute("Description", GetType(String))>
        <System.Xml.Serialization.XmlElementAttribute("Emittance", GetType(Emittance))>
        <System.Xml.Serialization.XmlElementAttribute("ExtEquipId", GetType(ExtEquipId))>
        <System.Xml.Serialization.XmlElementAttribute("Frame", GetType(Frame))>
        <System.Xml.Serialization.XmlElementAttribute("Gap", GetType(Gap))>
        <System.Xml.Serialization.XmlElementAttribute("Glaze", GetType(Glaze))>
        <System.Xml.Serialization.XmlElementAttribute("Name", GetType(String))>
        <System.Xml.Serialization.XmlElementAttribute("Reflectance", GetType(Reflectance))>
        <System.Xml.Serialization.XmlElementAttribute("ShadingCoeff", GetType(ShadingCoeff))>
        <System.Xml.Serialization.XmlElementAttribute("SolarHeatGainCoeff", GetType(SolarHeatGainCoeff))>
        <System.Xml.Serialization.XmlElementAttribute("Transmittance", GetType(Transmittance))>
        <System.Xml.Serialization.XmlElementAttribute("U-value", GetType(Uvalue))>
        <System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(value As Object())
                Me.itemsField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this array from being written as its own element; it exists only as the
        ''' choice identifier that Items points to by name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName")>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ItemsElementName() As ItemsChoiceType17()
            Get
                Return Me.itemsElementNameField
            End Get
            Set(value As ItemsChoiceType17())
                Me.itemsElementNameField = value
            End Set
        End Property

        ''' <summary>
        ''' DataType ID marks the value as an xs:ID, so it should be a valid XML name that other
        ''' elements can reference through IDREF attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string attribute with no XML data type restriction, unlike id and programId.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property DOELibIdRef() As String
            Get
                Return Me.dOELibIdRefField
            End Get
            Set(value As String)
                Me.dOELibIdRefField = value
            End Set
        End Property

        ''' <summary>
        ''' DataType IDREF marks the value as a reference to an id attribute elsewhere in the same
        ''' document.
        ''' </summary>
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


    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>
    <System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class Blind

        ''' <summary>
        ''' Same pairing rule as in WindowType: each Items entry needs a matching ItemsChoiceType13
        ''' value at the same index.
        ''' </summary>
        Private itemsField() As Object

        Private itemsElementNameField() As ItemsChoiceType13

        Private idField As String

        ''' <summary>
        ''' Description and Name share the String type here too, so ItemsElementName decides which
        ''' of them each string becomes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Conductivity", GetType(Conductivity))>
        <System.Xml.Serialization.XmlElementAttribute("Description", GetType(String))>
        <System.Xml.Serialization.XmlElementAttribute("Emittance", GetType(Emittance))>
        <System.Xml.Serialization.XmlElementAttribute("Name", GetType(String))>
        <System.Xml.Serialization.XmlElementAttribute("Reflectance", GetType(Reflectance))>
        <System.Xml.Serialization.XmlElementAttribute("Thickness", GetType(Thickness))>
        <System.Xml.Serialization.XmlElementAttribute("Transmittance", GetType(Transmittance))>
        <System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(value As Object())
                Me.itemsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName")>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ItemsElementName() As ItemsChoiceType13()
            Get
                Return Me.itemsElementNameField
            End Get
            Set(value As ItemsChoiceType13())
                Me.itemsElementNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property
    End Class


    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>
    <System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
    Public Class Gap

        ''' <summary>
        ''' Holds the gap's child elements; the property and constant versions of conductivity,
        ''' density, Prandtl number and viscosity are separate choices, each with its own element
        ''' name.
        ''' </summary>
        Private itemsField() As Object

        Private itemsElementNameField() As ItemsChoiceType15

        Private idField As String

        ''' <summary>
        ''' A value-type enum with no matching Specified flag, so the gas attribute is written on
        ''' every serialization, showing the enum's default value when never set.
        ''' </summary>
        Private gasField As gasTypeEnum

        Private dOELibIdRefField As String

        ''' <summary>
        ''' PrandtlNumber is held as a boxed Decimal rather than a wrapper class, so code reading
        ''' Items must test for Decimal when handling that entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Conductivity", GetType(Conductivity))>
        <System.Xml.Serialization.XmlElementAttribute("ConductivityFofT", GetType(ConductivityFofT))>
        <System.Xml.Serialization.XmlElementAttribute("Density", GetType(Density))>
        <System.Xml.Serialization.XmlElementAttribute("DensityFofT", GetType(DensityFofT))>
        <System.Xml.Serialization.XmlElementAttribute("Description", GetType(String))>
        <System.Xml.Serialization.XmlElementAttribute("Name", GetType(String))>
        <System.Xml.Serialization.XmlElementAttribute("PrandtlNumber", GetType(Decimal))>
        <System.Xml.Serialization.XmlElementAttribute("PrandtlNumberFofT", GetType(PrandtlNumberFofT))>
        <System.Xml.Serialization.XmlElementAttribute("Thickness", GetType(Thickness))>
        <System.Xml.Serialization.XmlElementAttribute("Viscosity", GetType(Viscosity))>
        <System.Xml.Serialization.XmlElementAttribute("ViscosityFofT", GetType(ViscosityFofT))>
        <System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(value As Object())
                Me.itemsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName")>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ItemsElementName() As ItemsChoiceType15()
            Get
                Return Me.itemsElementNameField
            End Get
            Set(value As ItemsChoiceType15())
                Me.itemsElementNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an xs:ID, the same way as the id attribute on WindowType and Blind.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' On deserialization, an absent gas attribute leaves this field at the enum's default
        ''' value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property gas() As gasTypeEnum
            Get
                Return Me.gasField
            End Get
            Set(value As gasTypeEnum)
                Me.gasField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when non-null, like the other string attributes in these classes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property DOELibIdRef() As String
            Get
                Return Me.dOELibIdRefField
            End Get
            Set(value As String)
                Me.dOELibIdRefField = value
            End Set
        End Property
    End Class


End Namespace

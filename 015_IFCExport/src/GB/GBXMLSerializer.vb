' These classes map gbXML elements in the gbXML schema namespace to objects that XmlSerializer
' reads and writes. Each property only stores and returns its own backing field, with no checks
' and no state shared between classes. The serializer attributes decide the XML shape:
' XmlAttribute properties become attributes, XmlText becomes the element's text, and XmlElement
' arrays become repeated child elements. Each class carries XmlRoot, so any of them can be
' serialized as a document's top element on its own.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace TERMOLOG.IG.GB_XML


<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Partial Public Class Energy
    Inherits System.Object

    ''' <summary>
    ''' Enum-typed attributes here have no Specified companion, so XmlSerializer writes them on
    ''' every serialization, even when they were never assigned.
    ''' </summary>
    Private unitField As energyUnitEnum

    Private valueTypeField As valueTypeEnum

    Private timePeriodField As timePeriodEnum

    Private resourceTypeField As resourceTypeEnum

    ''' <summary>
    ''' Holds the id of a meter defined elsewhere in the same gbXML document. The IDREF data type
    ''' marks it as a cross-reference rather than free text.
    ''' </summary>
    Private meterIdRefField As String

    ''' <summary>
    ''' A Decimal keeps the element text exactly as written. For example, text of 0.1 reads back as
    ''' 0.1, not as a binary approximation.
    ''' </summary>
    Private valueField As Decimal

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit() As energyUnitEnum
        Get
            Return Me.unitField
        End Get
        Set(ByVal value As energyUnitEnum)
            Me.unitField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property valueType() As valueTypeEnum
        Get
            Return Me.valueTypeField
        End Get
        Set(ByVal value As valueTypeEnum)
            Me.valueTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property timePeriod() As timePeriodEnum
        Get
            Return Me.timePeriodField
        End Get
        Set(ByVal value As timePeriodEnum)
            Me.timePeriodField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property resourceType() As resourceTypeEnum
        Get
            Return Me.resourceTypeField
        End Get
        Set(ByVal value As resourceTypeEnum)
            Me.resourceTypeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>
    Public Property meterIdRef() As String
        Get
            Return Me.meterIdRefField
        End Get
        Set(ByVal value As String)
            Me.meterIdRefField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlText makes this number the element's content, so an element with text 12.5 yields Value =
    ''' 12.5 once its attributes are read.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As Decimal)
            Me.valueField = value
        End Set
    End Property
End Class

<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Partial Public Class HydronicLoopId
    Inherits System.Object

    ''' <summary>
    ''' Refers by id to a hydronic loop element elsewhere in the document. Null leaves the attribute
    ''' out.
    ''' </summary>
    Private hydronicLoopIdRefField As String

    ''' <summary>
    ''' Unlike in MinFlow, this loop type has no Specified flag, so it is always written.
    ''' </summary>
    Private hydronicLoopTypeField As loopTypeEnum

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>
    Public Property hydronicLoopIdRef() As String
        Get
            Return Me.hydronicLoopIdRefField
        End Get
        Set(ByVal value As String)
            Me.hydronicLoopIdRefField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property hydronicLoopType() As loopTypeEnum
        Get
            Return Me.hydronicLoopTypeField
        End Get
        Set(ByVal value As loopTypeEnum)
            Me.hydronicLoopTypeField = value
        End Set
    End Property
End Class

<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Partial Public Class MinFlow
    Inherits System.Object

    ''' <summary>
    ''' A plain String rather than an enum, so any unit text is accepted on read, and null omits the
    ''' attribute on write.
    ''' </summary>
    Private unitField As String

    Private hydronicLoopIdRefField As String

    Private hydronicLoopTypeField As loopTypeEnum

    ''' <summary>
    ''' Backs the XmlSerializer "Specified" pattern for hydronicLoopType.
    ''' </summary>
    Private hydronicLoopTypeFieldSpecified As Boolean

    Private valueField As Decimal

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property unit() As String
        Get
            Return Me.unitField
        End Get
        Set(ByVal value As String)
            Me.unitField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>
    Public Property hydronicLoopIdRef() As String
        Get
            Return Me.hydronicLoopIdRefField
        End Get
        Set(ByVal value As String)
            Me.hydronicLoopIdRefField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property hydronicLoopType() As loopTypeEnum
        Get
            Return Me.hydronicLoopTypeField
        End Get
        Set(ByVal value As loopTypeEnum)
            Me.hydronicLoopTypeField = value
        End Set
    End Property

    ''' <summary>
    ''' When this flag is False, the serializer leaves the hydronicLoopType attribute out. On read,
    ''' it sets the flag to True if the attribute is present. Code that assigns hydronicLoopType
    ''' must also set this to True, or the value is silently dropped on write. XmlIgnore keeps the
    ''' flag itself out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property hydronicLoopTypeSpecified() As Boolean
        Get
            Return Me.hydronicLoopTypeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.hydronicLoopTypeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlTextAttribute()>
    Public Property Value() As Decimal
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As Decimal)
            Me.valueField = value
        End Set
    End Property
End Class

<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Partial Public Class OperationSchedule
    Inherits System.Object

    ''' <summary>
    ''' Null and an empty array both produce no OperationRange children.
    ''' </summary>
    Private itemsField() As OperationRange

    Private scheduleIdRefField As String

    ''' <summary>
    ''' Each array entry becomes a sibling OperationRange element directly under OperationSchedule,
    ''' with no wrapper element. On read, the array is built from all such children in document
    ''' order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("OperationRange")>
    Public Property Items() As OperationRange()
        Get
            Return Me.itemsField
        End Get
        Set(ByVal value() As OperationRange)
            Me.itemsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>
    Public Property scheduleIdRef() As String
        Get
            Return Me.scheduleIdRefField
        End Get
        Set(ByVal value As String)
            Me.scheduleIdRefField = value
        End Set
    End Property

End Class



<System.Serializable(),
System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
System.Diagnostics.DebuggerStepThrough(),
System.ComponentModel.DesignerCategory("code"),
System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema"),
System.Xml.Serialization.XmlRoot([Namespace]:="http://www.gbxml.org/schema", IsNullable:=False)>
Partial Public Class Equation
    Inherits Object

    ''' <summary>
    ''' Holds a mix of DependentVariable, IndependentVariable and String entries in document order,
    ''' so their interleaving survives a round trip.
    ''' </summary>
    Private itemsField() As Object

    ''' <summary>
    ''' XmlSerializer picks each child's element name from the runtime type of the entry. A
    ''' DependentVariable is written as DependentVariable, a String as Expression and an
    ''' IndependentVariable as IndependentVariable. An entry of any other type cannot be serialized.
    ''' On read, the element name decides which type is created.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("DependentVariable", GetType(DependentVariable))>
    <System.Xml.Serialization.XmlElementAttribute("Expression", GetType(String))>
    <System.Xml.Serialization.XmlElementAttribute("IndependentVariable", GetType(IndependentVariable))>
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set(value As Object())
            Me.itemsField = value
        End Set
    End Property

End Class

End Namespace

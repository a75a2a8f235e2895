' Option Strict Off lets late-bound calls and implicit narrowing conversions compile in this file.
' The classes in this namespace map part of the gbXML schema onto objects for XmlSerializer:
' constructions and their surface properties, load-calculation input parameters, schedule values
' and document history. Parents hold children in object arrays or typed properties, so a tree of
' these objects is written and read as nested elements in the gbXML namespace. Value-typed
' attributes that are optional are each paired with an XmlIgnore'd Specified flag, and the
' serializer only writes the attribute when that flag is True. Construction pairs its Items array
' with a parallel ItemsElementName array, and the two must be kept in step.
Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace TERMOLOG.IG.GB_XML

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class Construction
        
        ''' <summary>
        ''' Child elements of Construction, kept in one array in document order. Each entry's
        ''' runtime type must be one of the types listed on Items, or serialization fails with an
        ''' InvalidOperationException. Two names, Description and Name, both map to String, so the
        ''' type alone cannot pick the element name.
        ''' </summary>
        Private itemsField() As Object
        
        ''' <summary>
        ''' Parallel to itemsField: entry i names the element that itemsField entry i is written as.
        ''' It is the only way to tell a Description string from a Name string, so both arrays need
        ''' the same length and matching order.
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType10
        
        ''' <summary>
        ''' Backing store for the id attribute, which the XML Schema ID type expects to be unique
        ''' within the document.
        ''' </summary>
        Private idField As String
        
        ''' <summary>
        ''' Stored as a plain string attribute with no ID or IDREF typing, so the serializer applies
        ''' no name rules to it.
        ''' </summary>
        Private dOELibIdRefField As String
        
        ''' <summary>
        ''' Holds an IDREF value, meant to match the id of some other element in the same document.
        ''' </summary>
        Private programIdField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Absorptance", GetType(Absorptance)),  _
         System.Xml.Serialization.XmlElementAttribute("Albedo", GetType(Albedo)),  _
         System.Xml.Serialization.XmlElementAttribute("Cost", GetType(Cost)),  _
         System.Xml.Serialization.XmlElementAttribute("Description", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("Emittance", GetType(Emittance)),  _
         System.Xml.Serialization.XmlElementAttribute("ExtEquipId", GetType(ExtEquipId)),  _
         System.Xml.Serialization.XmlElementAttribute("FireFace", GetType(FireFace)),  _
         System.Xml.Serialization.XmlElementAttribute("LayerId", GetType(LayerId)),  _
         System.Xml.Serialization.XmlElementAttribute("LoadCalcInputParameters", GetType(LoadCalcInputParameters)),  _
         System.Xml.Serialization.XmlElementAttribute("Name", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("PercentExisting", GetType(PercentExisting)),  _
         System.Xml.Serialization.XmlElementAttribute("Reflectance", GetType(Reflectance)),  _
         System.Xml.Serialization.XmlElementAttribute("Roughness", GetType(Roughness)),  _
         System.Xml.Serialization.XmlElementAttribute("Transmittance", GetType(Transmittance)),  _
         System.Xml.Serialization.XmlElementAttribute("U-value", GetType(Uvalue)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Object()
            Get
                ' Returns the stored array itself, not a copy. Replacing an element through the
                ' returned array changes this object, and it can leave ItemsElementName out of
                ' step.
                Return Me.itemsField
            End Get
            Set
                ' Replacing this array alone does not touch ItemsElementName. Assign both
                ' together. For example, Items = {"Wall A", uValue} needs ItemsElementName = {the
                ' Name choice, the Uvalue choice} so the output reads <Name>Wall A</Name> followed
                ' by <U-value>.
                Me.itemsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType10()
            Get
                ' Marked XmlIgnore, so it never appears in the XML itself. The serializer reads it
                ' only through the XmlChoiceIdentifier on Items, and fills it in alongside Items
                ' when deserializing.
                Return Me.itemsElementNameField
            End Get
            Set
                ' Setting a shorter array than Items leaves some items with no element name to be
                ' written under.
                Me.itemsElementNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property id() As String
            Get
                ' A null value means the id attribute is left out of the output.
                Return Me.idField
            End Get
            Set
                ' With DataType ID the value should be an XML name. For example "cons-1" fits, but
                ' text with spaces or a leading digit does not.
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DOELibIdRef() As String
            Get
                ' A null value omits the DOELibIdRef attribute.
                Return Me.dOELibIdRefField
            End Get
            Set
                ' Stored as given, with no check against any library.
                Me.dOELibIdRefField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property programId() As String
            Get
                ' Returns the IDREF text as it was read. The serializer does not resolve it to an
                ' object.
                Return Me.programIdField
            End Get
            Set
                ' Nothing here checks that a matching ID exists; a dangling reference is written
                ' unchanged.
                Me.programIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class FireFace
        
        ''' <summary>
        ''' Each of the three element names maps to its own distinct type, so the serializer picks
        ''' the element name from each entry's runtime type, and no choice array is needed. Element
        ''' order follows array order.
        ''' </summary>
        Private itemsField() As Object
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Absorptance", GetType(Absorptance)),  _
         System.Xml.Serialization.XmlElementAttribute("Emittance", GetType(Emittance)),  _
         System.Xml.Serialization.XmlElementAttribute("Reflectance", GetType(Reflectance))>  _
        Public Property Items() As Object()
            Get
                ' Returns the live array; edits through it change this FireFace.
                Return Me.itemsField
            End Get
            Set
                ' A null array writes FireFace with no child elements.
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class LoadCalcInputParameters
        
        ''' <summary>
        ''' Holds any mix of the four parameter blocks, told apart by runtime type. Nothing stops
        ''' the same block type from appearing more than once.
        ''' </summary>
        Private itemsField() As Object
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CLTDParameters", GetType(CLTDParameters)),  _
         System.Xml.Serialization.XmlElementAttribute("FloorSlabHeatLossCoefficient", GetType(FloorSlabHeatLossCoefficient)),  _
         System.Xml.Serialization.XmlElementAttribute("ManualJ8Parameters", GetType(ManualJ8Parameters)),  _
         System.Xml.Serialization.XmlElementAttribute("RTSParameters", GetType(RTSParameters))>  _
        Public Property Items() As Object()
            Get
                ' Returns the stored array, so callers see later changes to its elements.
                Return Me.itemsField
            End Get
            Set
                ' An entry of a type not in the attribute list makes serialization fail.
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class CLTDParameters
        
        ''' <summary>
        ''' The enum member is written as the attribute text only when
        ''' roofASHRAENumberFieldSpecified is True.
        ''' </summary>
        Private roofASHRAENumberField As roofASHRAENumberEnum
        
        ''' <summary>
        ''' Value types cannot be null, so this flag records whether the attribute is present.
        ''' Deserializing sets it True when the attribute appears in the XML. Setting the value
        ''' alone leaves it False and the attribute is dropped on output.
        ''' </summary>
        Private roofASHRAENumberFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written as the wallASHRAEGroup attribute, gated by the flag below.
        ''' </summary>
        Private wallASHRAEGroupField As wallASHRAEGroupEnum
        
        Private wallASHRAEGroupFieldSpecified As Boolean
        
        ''' <summary>
        ''' Enum value for the roofColor attribute, emitted only with roofColorFieldSpecified True.
        ''' </summary>
        Private roofColorField As roofColorEnum
        
        Private roofColorFieldSpecified As Boolean
        
        ''' <summary>
        ''' False here is ambiguous on its own. Only the Specified flag below tells an explicit
        ''' "false" from a missing attribute.
        ''' </summary>
        Private roofHasSuspendedCeilingField As Boolean
        
        ''' <summary>
        ''' Worked case: roofHasSuspendedCeiling False with this flag True writes
        ''' roofHasSuspendedCeiling="false". With this flag False, nothing is written, whatever the
        ''' value.
        ''' </summary>
        Private roofHasSuspendedCeilingFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written as the wallColor attribute, gated by wallColorFieldSpecified.
        ''' </summary>
        Private wallColorField As wallColorEnum
        
        Private wallColorFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property roofASHRAENumber() As roofASHRAENumberEnum
            Get
                Return Me.roofASHRAENumberField
            End Get
            Set
                ' Does not set roofASHRAENumberSpecified. Callers must also set that to True for
                ' the value to reach the XML.
                Me.roofASHRAENumberField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property roofASHRAENumberSpecified() As Boolean
            Get
                Return Me.roofASHRAENumberFieldSpecified
            End Get
            Set
                ' Setting this True while the value was never assigned writes the enum's default
                ' member.
                Me.roofASHRAENumberFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wallASHRAEGroup() As wallASHRAEGroupEnum
            Get
                Return Me.wallASHRAEGroupField
            End Get
            Set
                Me.wallASHRAEGroupField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wallASHRAEGroupSpecified() As Boolean
            Get
                Return Me.wallASHRAEGroupFieldSpecified
            End Get
            Set
                ' Turning this off suppresses wallASHRAEGroup on output but keeps the stored enum
                ' value.
                Me.wallASHRAEGroupFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property roofColor() As roofColorEnum
            Get
                Return Me.roofColorField
            End Get
            Set
                ' Setting roofColor alone leaves roofColorSpecified unchanged.
                Me.roofColorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property roofColorSpecified() As Boolean
            Get
                Return Me.roofColorFieldSpecified
            End Get
            Set
                Me.roofColorFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property roofHasSuspendedCeiling() As Boolean
            Get
                Return Me.roofHasSuspendedCeilingField
            End Get
            Set
                ' The stored Boolean persists even when roofHasSuspendedCeilingSpecified is False;
                ' it is just not written.
                Me.roofHasSuspendedCeilingField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property roofHasSuspendedCeilingSpecified() As Boolean
            Get
                Return Me.roofHasSuspendedCeilingFieldSpecified
            End Get
            Set
                Me.roofHasSuspendedCeilingFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wallColor() As wallColorEnum
            Get
                Return Me.wallColorField
            End Get
            Set
                ' Remember to set wallColorSpecified as well, or the attribute is omitted.
                Me.wallColorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wallColorSpecified() As Boolean
            Get
                Return Me.wallColorFieldSpecified
            End Get
            Set
                Me.wallColorFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class FloorSlabHeatLossCoefficient
        
        ''' <summary>
        ''' The unit attribute for the coefficient; it is optional and gated by the flag below.
        ''' </summary>
        Private floorSlabPerimeterHeatLossCoefficientUnitTypeEnumField As floorSlabPerimeterHeatLossCoefficientUnitTypeEnum
        
        ''' <summary>
        ''' When False, the element carries only its numeric text and no unit attribute.
        ''' </summary>
        Private floorSlabPerimeterHeatLossCoefficientUnitTypeEnumFieldSpecified As Boolean
        
        ''' <summary>
        ''' The element's text content, held as a Single, so about seven significant digits survive
        ''' a round trip.
        ''' </summary>
        Private valueField As Single
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property floorSlabPerimeterHeatLossCoefficientUnitTypeEnum() As floorSlabPerimeterHeatLossCoefficientUnitTypeEnum
            Get
                Return Me.floorSlabPerimeterHeatLossCoefficientUnitTypeEnumField
            End Get
            Set
                ' Changing the unit does not rescale Value; the two are stored independently.
                Me.floorSlabPerimeterHeatLossCoefficientUnitTypeEnumField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property floorSlabPerimeterHeatLossCoefficientUnitTypeEnumSpecified() As Boolean
            Get
                Return Me.floorSlabPerimeterHeatLossCoefficientUnitTypeEnumFieldSpecified
            End Get
            Set
                ' Set True together with the unit, or the unit is lost on output.
                Me.floorSlabPerimeterHeatLossCoefficientUnitTypeEnumFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Single
            Get
                ' Written as text inside the element. For example 0.5 with a unit set gives an
                ' element with that unit attribute and text 0.5.
                Return Me.valueField
            End Get
            Set
                ' No range check: negative or NaN values are stored and written as given.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class ManualJ8Parameters
        
        ''' <summary>
        ''' Enum for the wallGroupManualJ attribute, written only when its Specified flag is True.
        ''' </summary>
        Private wallGroupManualJField As wallGroupManualJEnum
        
        Private wallGroupManualJFieldSpecified As Boolean
        
        ''' <summary>
        ''' Enum for the roofCLTDIndex attribute, gated by roofCLTDIndexFieldSpecified.
        ''' </summary>
        Private roofCLTDIndexField As roofCLTDIndexEnum
        
        Private roofCLTDIndexFieldSpecified As Boolean
        
        ''' <summary>
        ''' The Specified flag below is needed to tell an explicit false from an absent attribute.
        ''' </summary>
        Private floorIsRadiantField As Boolean
        
        Private floorIsRadiantFieldSpecified As Boolean
        
        ''' <summary>
        ''' A Single attribute, so it is written in the serializer's float text form. With its flag
        ''' False, even a non-zero value is dropped.
        ''' </summary>
        Private floorCrawlSpaceWallUValueField As Single
        
        Private floorCrawlSpaceWallUValueFieldSpecified As Boolean
        
        ''' <summary>
        ''' Boolean attribute, meaningful in the output only together with its Specified flag.
        ''' </summary>
        Private floorCrawlSpaceIsSealedField As Boolean
        
        Private floorCrawlSpaceIsSealedFieldSpecified As Boolean
        
        ''' <summary>
        ''' Enum value for floorCategory, written only when floorCategoryFieldSpecified is True.
        ''' </summary>
        Private floorCategoryField As floorCategoryEnum
        
        Private floorCategoryFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wallGroupManualJ() As wallGroupManualJEnum
            Get
                Return Me.wallGroupManualJField
            End Get
            Set
                ' Assigning a wall group does not switch on wallGroupManualJSpecified.
                Me.wallGroupManualJField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wallGroupManualJSpecified() As Boolean
            Get
                Return Me.wallGroupManualJFieldSpecified
            End Get
            Set
                Me.wallGroupManualJFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property roofCLTDIndex() As roofCLTDIndexEnum
            Get
                Return Me.roofCLTDIndexField
            End Get
            Set
                ' Set roofCLTDIndexSpecified True as well for this to appear in the XML.
                Me.roofCLTDIndexField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property roofCLTDIndexSpecified() As Boolean
            Get
                Return Me.roofCLTDIndexFieldSpecified
            End Get
            Set
                Me.roofCLTDIndexFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property floorIsRadiant() As Boolean
            Get
                Return Me.floorIsRadiantField
            End Get
            Set
                ' With floorIsRadiantSpecified False, False and True both produce no attribute.
                Me.floorIsRadiantField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property floorIsRadiantSpecified() As Boolean
            Get
                Return Me.floorIsRadiantFieldSpecified
            End Get
            Set
                Me.floorIsRadiantFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property floorCrawlSpaceWallUValue() As Single
            Get
                Return Me.floorCrawlSpaceWallUValueField
            End Get
            Set
                ' No unit is stored with this value and no range is enforced.
                Me.floorCrawlSpaceWallUValueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property floorCrawlSpaceWallUValueSpecified() As Boolean
            Get
                Return Me.floorCrawlSpaceWallUValueFieldSpecified
            End Get
            Set
                ' Deserialization sets this True only when the attribute is present in the source
                ' XML.
                Me.floorCrawlSpaceWallUValueFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property floorCrawlSpaceIsSealed() As Boolean
            Get
                Return Me.floorCrawlSpaceIsSealedField
            End Get
            Set
                ' The value is kept even when floorCrawlSpaceIsSealedSpecified is False; it is
                ' just not emitted.
                Me.floorCrawlSpaceIsSealedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property floorCrawlSpaceIsSealedSpecified() As Boolean
            Get
                Return Me.floorCrawlSpaceIsSealedFieldSpecified
            End Get
            Set
                Me.floorCrawlSpaceIsSealedFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property floorCategory() As floorCategoryEnum
            Get
                Return Me.floorCategoryField
            End Get
            Set
                ' Pair this with floorCategorySpecified = True to emit the attribute.
                Me.floorCategoryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property floorCategorySpecified() As Boolean
            Get
                Return Me.floorCategoryFieldSpecified
            End Get
            Set
                Me.floorCategoryFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class RTSParameters
        
        ''' <summary>
        ''' The single HOutside child element. When it is Nothing, no HOutside element is written.
        ''' </summary>
        Private itemField As HOutside
        
        ''' <summary>
        ''' Enum for the roofCTSType attribute, gated by roofCTSTypeFieldSpecified.
        ''' </summary>
        Private roofCTSTypeField As roofCTSTypeEnum
        
        Private roofCTSTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Enum for the wallCTSType attribute, gated by wallCTSTypeFieldSpecified.
        ''' </summary>
        Private wallCTSTypeField As wallCTSTypeEnum
        
        Private wallCTSTypeFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("HOutside")>  _
        Public Property Item() As HOutside
            Get
                ' Returns the shared HOutside instance, not a copy.
                Return Me.itemField
            End Get
            Set
                ' Assigning Nothing removes the HOutside element from later output.
                Me.itemField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property roofCTSType() As roofCTSTypeEnum
            Get
                Return Me.roofCTSTypeField
            End Get
            Set
                ' Does not set roofCTSTypeSpecified; both are needed for the attribute to be
                ' written.
                Me.roofCTSTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property roofCTSTypeSpecified() As Boolean
            Get
                Return Me.roofCTSTypeFieldSpecified
            End Get
            Set
                Me.roofCTSTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wallCTSType() As wallCTSTypeEnum
            Get
                Return Me.wallCTSTypeField
            End Get
            Set
                ' Remember to set wallCTSTypeSpecified True too.
                Me.wallCTSTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wallCTSTypeSpecified() As Boolean
            Get
                Return Me.wallCTSTypeFieldSpecified
            End Get
            Set
                Me.wallCTSTypeFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class HOutside
        
        ''' <summary>
        ''' Optional unit attribute of HOutside, written only with its Specified flag True.
        ''' </summary>
        Private hOutsideUnitTypeEnumField As hOutsideUnitTypeEnum
        
        ''' <summary>
        ''' Without this flag the unit is omitted and only the numeric text remains.
        ''' </summary>
        Private hOutsideUnitTypeEnumFieldSpecified As Boolean
        
        ''' <summary>
        ''' Element text content as a Single, so precision beyond about seven digits is lost.
        ''' </summary>
        Private valueField As Single
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property hOutsideUnitTypeEnum() As hOutsideUnitTypeEnum
            Get
                Return Me.hOutsideUnitTypeEnumField
            End Get
            Set
                ' Changing the unit leaves Value untouched; no conversion happens.
                Me.hOutsideUnitTypeEnumField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hOutsideUnitTypeEnumSpecified() As Boolean
            Get
                Return Me.hOutsideUnitTypeEnumFieldSpecified
            End Get
            Set
                Me.hOutsideUnitTypeEnumFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Single
            Get
                Return Me.valueField
            End Get
            Set
                ' Any Single, including negative values, is stored and written without a check.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class ScheduleValue
        
        ''' <summary>
        ''' Decimal keeps the exact decimal text on a round trip, unlike the Single values elsewhere
        ''' in this file.
        ''' </summary>
        Private outsideHighResetField As Decimal
        
        ''' <summary>
        ''' Governs whether OutsideHighReset is written. Each of the four reset values has its own
        ''' independent flag.
        ''' </summary>
        Private outsideHighResetFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written as the OutsideLowReset attribute only when its flag is True.
        ''' </summary>
        Private outsideLowResetField As Decimal
        
        Private outsideLowResetFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written as SupplyHighReset, gated by supplyHighResetFieldSpecified.
        ''' </summary>
        Private supplyHighResetField As Decimal
        
        Private supplyHighResetFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written as SupplyLowReset, gated by supplyLowResetFieldSpecified.
        ''' </summary>
        Private supplyLowResetField As Decimal
        
        Private supplyLowResetFieldSpecified As Boolean
        
        ''' <summary>
        ''' Element text content. It has no Specified flag, so it is always written, as 0 when never
        ''' set.
        ''' </summary>
        Private valueField As Decimal
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property OutsideHighReset() As Decimal
            Get
                Return Me.outsideHighResetField
            End Get
            Set
                ' Nothing checks the high and low resets against each other. For example, a high
                ' of 10 with a low of 20 is stored and written unchanged.
                Me.outsideHighResetField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property OutsideHighResetSpecified() As Boolean
            Get
                Return Me.outsideHighResetFieldSpecified
            End Get
            Set
                ' Setting this alone, with no value assigned, writes OutsideHighReset as 0.
                Me.outsideHighResetFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property OutsideLowReset() As Decimal
            Get
                Return Me.outsideLowResetField
            End Get
            Set
                Me.outsideLowResetField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property OutsideLowResetSpecified() As Boolean
            Get
                Return Me.outsideLowResetFieldSpecified
            End Get
            Set
                ' Turning this off hides OutsideLowReset in output but keeps the stored Decimal.
                Me.outsideLowResetFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SupplyHighReset() As Decimal
            Get
                Return Me.supplyHighResetField
            End Get
            Set
                Me.supplyHighResetField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SupplyHighResetSpecified() As Boolean
            Get
                Return Me.supplyHighResetFieldSpecified
            End Get
            Set
                ' Needed alongside SupplyHighReset for that attribute to appear.
                Me.supplyHighResetFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SupplyLowReset() As Decimal
            Get
                Return Me.supplyLowResetField
            End Get
            Set
                Me.supplyLowResetField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SupplyLowResetSpecified() As Boolean
            Get
                Return Me.supplyLowResetFieldSpecified
            End Get
            Set
                ' Needed alongside SupplyLowReset for that attribute to appear.
                Me.supplyLowResetFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Decimal
            Get
                Return Me.valueField
            End Get
            Set
                ' Becomes the element text, independent of whichever reset attributes are
                ' specified.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class DocumentHistory
        
        ''' <summary>
        ''' Mixed history entries told apart by runtime type, in document order. Repeats of any
        ''' entry type are allowed by this mapping.
        ''' </summary>
        Private itemsField() As Object
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CreatedBy", GetType(CreatedBy)),  _
         System.Xml.Serialization.XmlElementAttribute("ModifiedBy", GetType(ModifiedBy)),  _
         System.Xml.Serialization.XmlElementAttribute("PersonInfo", GetType(PersonInfo)),  _
         System.Xml.Serialization.XmlElementAttribute("ProgramInfo", GetType(ProgramInfo))>  _
        Public Property Items() As Object()
            Get
                ' Returns the live array.
                Return Me.itemsField
            End Get
            Set
                ' An entry of an unlisted type makes serialization throw.
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class CreatedBy
        
        ''' <summary>
        ''' Zero or more CADModelId children. A null array writes none.
        ''' </summary>
        Private itemsField() As CADModelId
        
        ''' <summary>
        ''' IDREF text meant to match a PersonInfo-style ID elsewhere in the document. It is not
        ''' resolved here.
        ''' </summary>
        Private personIdField As String
        
        ''' <summary>
        ''' IDREF text for the program that created the document, stored unresolved.
        ''' </summary>
        Private programIdField As String
        
        ''' <summary>
        ''' Date has no Specified flag and no null value, so a date attribute is always written, as
        ''' the default Date when never set.
        ''' </summary>
        Private dateField As Date
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CADModelId")>  _
        Public Property Items() As CADModelId()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property personId() As String
            Get
                Return Me.personIdField
            End Get
            Set
                Me.personIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property programId() As String
            Get
                Return Me.programIdField
            End Get
            Set
                Me.programIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property [date]() As Date
            Get
                ' Brackets are needed because Date is a Visual Basic keyword; the XML attribute
                ' name is still date.
                Return Me.dateField
            End Get
            Set
                ' The stored Date keeps its Kind, which affects any time-zone part of the
                ' serialized dateTime text.
                Me.dateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.gbxml.org/schema"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.gbxml.org/schema", IsNullable:=false)>  _
    Public Class ModifiedBy
        
        ''' <summary>
        ''' IDREF text naming the person who made the change, not resolved to an object.
        ''' </summary>
        Private personIdField As String
        
        ''' <summary>
        ''' IDREF text naming the program used for the change.
        ''' </summary>
        Private programIdField As String
        
        ''' <summary>
        ''' Always serialized, because a Date cannot be null and nothing gates it.
        ''' </summary>
        Private dateField As Date
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property personId() As String
            Get
                Return Me.personIdField
            End Get
            Set
                Me.personIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="IDREF")>  _
        Public Property programId() As String
            Get
                Return Me.programIdField
            End Get
            Set
                Me.programIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property [date]() As Date
            Get
                ' Same keyword bracketing as in CreatedBy; the attribute is written as date.
                Return Me.dateField
            End Get
            Set
                ' Nothing orders this against CreatedBy's date. An earlier modification date is
                ' accepted as given.
                Me.dateField = value
            End Set
        End Property
    End Class
    
End Namespace

' Holds plain data objects that XmlSerializer turns into XML and back, all in one XML namespace;
' the classes store values in private fields behind public read/write properties and do no checks
' or calculations. The objects nest by reference: a cooling zone holds emission, control and
' result objects, and each result part pairs an array of monthly entries with one annual object of
' the same type. When writing, the serializer emits one child element per property in the order
' the properties are declared, so moving a property changes the element order in the output. When
' reading, the serializer creates each object with its parameterless constructor and then sets
' whichever properties have matching elements, so properties with no element keep their default
' values.
Namespace SACE2016
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeZonaHeatingRisultatiInvolucro
        
        ''' <summary>
        ''' A Decimal has no companion "Specified" flag, so the serializer always writes this value,
        ''' even when it is 0. When reading, a missing element leaves 0, and that looks the same as
        ''' an explicit 0.
        ''' </summary>
        Private capacitaTermicaField As Decimal
        
        ''' <summary>
        ''' Backing array for the monthly entries. Nothing means the serializer leaves out the whole
        ''' wrapper element. An empty array writes an empty wrapper. Nothing in the shown code
        ''' limits how many entries there are, so twelve is not enforced.
        ''' </summary>
        Private valoriMensiliField() As typeRisultatiZona
        
        Private valoriAnnualiField As typeRisultatiZona
        
        ''' <summary>
        ''' This is declared first, so it is written as the first child element. The monthly and
        ''' annual results come after it in declaration order.
        ''' </summary>
        Public Property capacitaTermica() As Decimal
            Get
                Return Me.capacitaTermicaField
            End Get
            Set
                Me.capacitaTermicaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each array item becomes a "mese" element inside a wrapper named after the property.
        ''' IsNullable false means Nothing items are skipped, not written as nil. Example: an array
        ''' of 3 with the middle item Nothing writes two "mese" elements, and reading them back
        ''' gives an array of length 2, so the month positions shift.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
        Public Property valoriMensili() As typeRisultatiZona()
            Get
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A reference property. If it is Nothing, no element is written, and reading a document
        ''' without this element leaves it Nothing. Code that reads the annual totals must check for
        ''' Nothing first.
        ''' </summary>
        Public Property valoriAnnuali() As typeRisultatiZona
            Get
                Return Me.valoriAnnualiField
            End Get
            Set
                Me.valoriAnnualiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeZonaHeatingRisultatiEmissione
        
        ''' <summary>
        ''' Emission and control results use the subsystem result type, but the envelope results use
        ''' the zone result type. The two have different shapes, so values cannot be moved between
        ''' those parts directly.
        ''' </summary>
        Private valoriMensiliField() As typeRisultatiSottosistema
        
        Private valoriAnnualiField As typeRisultatiSottosistema
        
        ''' <summary>
        ''' Same "mese" wrapping rule as the envelope monthly array: Nothing items are dropped when
        ''' writing, so the array read back can be shorter than the one written.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
        Public Property valoriMensili() As typeRisultatiSottosistema()
            Get
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Can be Nothing on its own, whatever the monthly array holds. No code here builds the
        ''' annual object from the months.
        ''' </summary>
        Public Property valoriAnnuali() As typeRisultatiSottosistema
            Get
                Return Me.valoriAnnualiField
            End Get
            Set
                Me.valoriAnnualiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeZonaHeatingRisultatiRegolazione
        
        ''' <summary>
        ''' This class has the same fields as the heating emission results but is a separate type,
        ''' so one cannot be assigned to the other. Copying means copying each property.
        ''' </summary>
        Private valoriMensiliField() As typeRisultatiSottosistema
        
        Private valoriAnnualiField As typeRisultatiSottosistema
        
        ''' <summary>
        ''' Writes the wrapper element valoriMensili with one "mese" child per non-Nothing item. The
        ''' element names come from the property name and this attribute, not from the item type.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
        Public Property valoriMensili() As typeRisultatiSottosistema()
            Get
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = value
            End Set
        End Property
        
        ''' <summary>
        ''' As with the other annual results, Nothing means the element is left out when writing.
        ''' </summary>
        Public Property valoriAnnuali() As typeRisultatiSottosistema
            Get
                Return Me.valoriAnnualiField
            End Get
            Set
                Me.valoriAnnualiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeZonaCooling
        
        ''' <summary>
        ''' The class has XmlRoot with IsNullable true, so serializing Nothing as the root object
        ''' writes an element marked xsi:nil instead of writing no element. This identifier is a
        ''' reference and is left out when Nothing.
        ''' </summary>
        Private identificativoField As typeIdentificativo
        
        ''' <summary>
        ''' Surface, volume and average height are stored separately and the class never derives one
        ''' from another.
        ''' </summary>
        Private superficieNettaField As Decimal
        
        Private volumeNettoField As Decimal
        
        ''' <summary>
        ''' No code keeps this consistent with the other two measures. For example, setting
        ''' volumeNetto to 300 and superficieNetta to 100 leaves this value unchanged rather than 3,
        ''' so callers must set all three themselves.
        ''' </summary>
        Private altezzaNettaMediaField As Decimal
        
        ''' <summary>
        ''' Nested emission settings. If this is Nothing, the whole emission element is left out.
        ''' </summary>
        Private emissioneField As typeZonaCoolingEmissione
        
        Private regolazioneField As typeZonaCoolingRegolazione
        
        ''' <summary>
        ''' The results tree for this zone: envelope, emission and control parts, each with its own
        ''' monthly and annual values. Any of them can be Nothing.
        ''' </summary>
        Private risultatiField As typeZonaCoolingRisultati
        
        Public Property identificativo() As typeIdentificativo
            Get
                Return Me.identificativoField
            End Get
            Set
                Me.identificativoField = value
            End Set
        End Property
        
        Public Property superficieNetta() As Decimal
            Get
                Return Me.superficieNettaField
            End Get
            Set
                Me.superficieNettaField = value
            End Set
        End Property
        
        Public Property volumeNetto() As Decimal
            Get
                Return Me.volumeNettoField
            End Get
            Set
                Me.volumeNettoField = value
            End Set
        End Property
        
        Public Property altezzaNettaMedia() As Decimal
            Get
                Return Me.altezzaNettaMediaField
            End Get
            Set
                Me.altezzaNettaMediaField = value
            End Set
        End Property
        
        Public Property emissione() As typeZonaCoolingEmissione
            Get
                Return Me.emissioneField
            End Get
            Set
                Me.emissioneField = value
            End Set
        End Property
        
        Public Property regolazione() As typeZonaCoolingRegolazione
            Get
                Return Me.regolazioneField
            End Get
            Set
                Me.regolazioneField = value
            End Set
        End Property
        
        Public Property risultati() As typeZonaCoolingRisultati
            Get
                Return Me.risultatiField
            End Get
            Set
                Me.risultatiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeZonaCoolingEmissione
        
        ''' <summary>
        ''' Stored as a Byte code, so only 0 to 255 fit. A value outside that range in the XML makes
        ''' the whole Deserialize call fail instead of clipping the value.
        ''' </summary>
        Private tipoEmettitoreField As Byte
        
        ''' <summary>
        ''' Thermal and electrical power are independent Decimals. Nothing links them, and both are
        ''' always written even when 0.
        ''' </summary>
        Private potenzaTermicaField As Decimal
        
        Private potenzaElettricaField As Decimal
        
        Public Property tipoEmettitore() As Byte
            Get
                Return Me.tipoEmettitoreField
            End Get
            Set
                Me.tipoEmettitoreField = value
            End Set
        End Property
        
        Public Property potenzaTermica() As Decimal
            Get
                Return Me.potenzaTermicaField
            End Get
            Set
                Me.potenzaTermicaField = value
            End Set
        End Property
        
        Public Property potenzaElettrica() As Decimal
            Get
                Return Me.potenzaElettricaField
            End Get
            Set
                Me.potenzaElettricaField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeZonaCoolingRegolazione
        
        ''' <summary>
        ''' A Byte code like the emitter type. The serializer writes it as a decimal number, and a
        ''' non-integer or out-of-range value in the input fails the read.
        ''' </summary>
        Private tipoRegolazioneField As Byte
        
        ''' <summary>
        ''' Also a Byte, so the same 0 to 255 limit and the same read failure on bad input apply.
        ''' </summary>
        Private caratteristicheField As Byte
        
        Public Property tipoRegolazione() As Byte
            Get
                Return Me.tipoRegolazioneField
            End Get
            Set
                Me.tipoRegolazioneField = value
            End Set
        End Property
        
        Public Property caratteristiche() As Byte
            Get
                Return Me.caratteristicheField
            End Get
            Set
                Me.caratteristicheField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeZonaCoolingRisultati
        
        ''' <summary>
        ''' The three result parts are declared in this order, so they appear in the XML as
        ''' envelope, then emission, then control.
        ''' </summary>
        Private involucroField As typeZonaCoolingRisultatiInvolucro
        
        Private emissioneField As typeZonaCoolingRisultatiEmissione
        
        Private regolazioneField As typeZonaCoolingRisultatiRegolazione
        
        ''' <summary>
        ''' Points to the cooling-specific envelope result type. Its shape matches the heating one,
        ''' but it is a separate class.
        ''' </summary>
        Public Property involucro() As typeZonaCoolingRisultatiInvolucro
            Get
                Return Me.involucroField
            End Get
            Set
                Me.involucroField = value
            End Set
        End Property
        
        Public Property emissione() As typeZonaCoolingRisultatiEmissione
            Get
                Return Me.emissioneField
            End Get
            Set
                Me.emissioneField = value
            End Set
        End Property
        
        Public Property regolazione() As typeZonaCoolingRisultatiRegolazione
            Get
                Return Me.regolazioneField
            End Get
            Set
                Me.regolazioneField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeZonaCoolingRisultatiInvolucro
        
        ''' <summary>
        ''' Same layout as the heating envelope results: a capacity value, then monthly zone
        ''' results, then annual zone results. A change to one usually needs the same change to the
        ''' other so the XML stays in step.
        ''' </summary>
        Private capacitaTermicaField As Decimal
        
        ''' <summary>
        ''' Nothing leaves out the monthly wrapper. On reading, a wrapper with no "mese" children
        ''' gives an empty array, not Nothing.
        ''' </summary>
        Private valoriMensiliField() As typeRisultatiZona
        
        Private valoriAnnualiField As typeRisultatiZona
        
        Public Property capacitaTermica() As Decimal
            Get
                Return Me.capacitaTermicaField
            End Get
            Set
                Me.capacitaTermicaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
        Public Property valoriMensili() As typeRisultatiZona()
            Get
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = value
            End Set
        End Property
        
        Public Property valoriAnnuali() As typeRisultatiZona
            Get
                Return Me.valoriAnnualiField
            End Get
            Set
                Me.valoriAnnualiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeZonaCoolingRisultatiEmissione
        
        ''' <summary>
        ''' Cooling emission results, with the same shape as the heating emission results.
        ''' </summary>
        Private valoriMensiliField() As typeRisultatiSottosistema
        
        Private valoriAnnualiField As typeRisultatiSottosistema
        
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
        Public Property valoriMensili() As typeRisultatiSottosistema()
            Get
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = value
            End Set
        End Property
        
        Public Property valoriAnnuali() As typeRisultatiSottosistema
            Get
                Return Me.valoriAnnualiField
            End Get
            Set
                Me.valoriAnnualiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeZonaCoolingRisultatiRegolazione
        
        ''' <summary>
        ''' Cooling control results, with the same shape as the heating control results and the same
        ''' "mese" wrapping rule.
        ''' </summary>
        Private valoriMensiliField() As typeRisultatiSottosistema
        
        Private valoriAnnualiField As typeRisultatiSottosistema
        
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
        Public Property valoriMensili() As typeRisultatiSottosistema()
            Get
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = value
            End Set
        End Property
        
        Public Property valoriAnnuali() As typeRisultatiSottosistema
            Get
                Return Me.valoriAnnualiField
            End Get
            Set
                Me.valoriAnnualiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeZonaWater
        
        ''' <summary>
        ''' Also a possible root element that is written as nil when Nothing. The identifier is left
        ''' out when Nothing.
        ''' </summary>
        Private identificativoField As typeIdentificativo
        
        ''' <summary>
        ''' A single daily Decimal. No code here derives the monthly and annual values in fabbisogno
        ''' from it, so the two can disagree.
        ''' </summary>
        Private fabbisognoGiornalieroField As Decimal
        
        ''' <summary>
        ''' Delivery and supply temperatures are stored separately, and there is no check on which
        ''' one is higher.
        ''' </summary>
        Private temperaturaErogazioneField As Decimal
        
        Private temperaturaReteField As Decimal
        
        ''' <summary>
        ''' Unlike the result classes, the monthly and annual values here are one nested object
        ''' rather than an array property plus an annual property, so there is no "mese" wrapper at
        ''' this level.
        ''' </summary>
        Private fabbisognoField As typeValoriMensiliAnnuale
        
        Public Property identificativo() As typeIdentificativo
            Get
                Return Me.identificativoField
            End Get
            Set
                Me.identificativoField = value
            End Set
        End Property
        
        Public Property fabbisognoGiornaliero() As Decimal
            Get
                Return Me.fabbisognoGiornalieroField
            End Get
            Set
                Me.fabbisognoGiornalieroField = value
            End Set
        End Property
        
        Public Property temperaturaErogazione() As Decimal
            Get
                Return Me.temperaturaErogazioneField
            End Get
            Set
                Me.temperaturaErogazioneField = value
            End Set
        End Property
        
        Public Property temperaturaRete() As Decimal
            Get
                Return Me.temperaturaReteField
            End Get
            Set
                Me.temperaturaReteField = value
            End Set
        End Property
        
        Public Property fabbisogno() As typeValoriMensiliAnnuale
            Get
                Return Me.fabbisognoField
            End Get
            Set
                Me.fabbisognoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeZonaLithing
        
        Private identificativoField As typeIdentificativo
        
        ''' <summary>
        ''' A String. Nothing leaves the element out, while an empty string writes an empty element,
        ''' so the two can be told apart after a round trip.
        ''' </summary>
        Private tipoLampadaField As String
        
        ''' <summary>
        ''' UInteger, so a negative or fractional value in the XML makes the read fail. 0 is always
        ''' written when nothing was set.
        ''' </summary>
        Private luxField As UInteger
        
        ''' <summary>
        ''' A single Decimal here, although the water zone's property with the same name is a nested
        ''' monthly and annual object. Code that handles both must not treat them alike.
        ''' </summary>
        Private fabbisognoField As Decimal
        
        Public Property identificativo() As typeIdentificativo
            Get
                Return Me.identificativoField
            End Get
            Set
                Me.identificativoField = value
            End Set
        End Property
        
        Public Property tipoLampada() As String
            Get
                Return Me.tipoLampadaField
            End Get
            Set
                Me.tipoLampadaField = value
            End Set
        End Property
        
        Public Property lux() As UInteger
            Get
                Return Me.luxField
            End Get
            Set
                Me.luxField = value
            End Set
        End Property
        
        Public Property fabbisogno() As Decimal
            Get
                Return Me.fabbisognoField
            End Get
            Set
                Me.fabbisognoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeAmbientiNonClimatizzati
        
        Private identificativoField As typeIdentificativo
        
        ''' <summary>
        ''' Boolean, written as "true" or "false". On reading, the XML forms "1" and "0" are
        ''' accepted too.
        ''' </summary>
        Private serraField As Boolean
        
        ''' <summary>
        ''' A Decimal with no range check, so values outside any expected bounds are stored and
        ''' written as given.
        ''' </summary>
        Private btrField As Decimal
        
        ''' <summary>
        ''' A Byte code next to btr. Nothing in the class ties the two values together.
        ''' </summary>
        Private fonteBtrField As Byte
        
        ''' <summary>
        ''' Each item becomes a "mese" element, and Nothing items are skipped when writing. The item
        ''' type holds temperature and flow values that the annual type does not have.
        ''' </summary>
        Private valoriMensiliField() As typeAmbientiNonClimatizzatiMese
        
        ''' <summary>
        ''' The name is singular here, unlike the plural annual properties elsewhere, so the XML
        ''' element is valoreAnnuale. Renaming the property would change the element name and break
        ''' reading of existing documents.
        ''' </summary>
        Private valoreAnnualeField As typeAmbientiNonClimatizzatiValoreAnnuale
        
        Public Property identificativo() As typeIdentificativo
            Get
                Return Me.identificativoField
            End Get
            Set
                Me.identificativoField = value
            End Set
        End Property
        
        Public Property serra() As Boolean
            Get
                Return Me.serraField
            End Get
            Set
                Me.serraField = value
            End Set
        End Property
        
        Public Property btr() As Decimal
            Get
                Return Me.btrField
            End Get
            Set
                Me.btrField = value
            End Set
        End Property
        
        Public Property fonteBtr() As Byte
            Get
                Return Me.fonteBtrField
            End Get
            Set
                Me.fonteBtrField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
        Public Property valoriMensili() As typeAmbientiNonClimatizzatiMese()
            Get
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = value
            End Set
        End Property
        
        Public Property valoreAnnuale() As typeAmbientiNonClimatizzatiValoreAnnuale
            Get
                Return Me.valoreAnnualeField
            End Get
            Set
                Me.valoreAnnualeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeAmbientiNonClimatizzatiMese
        
        ''' <summary>
        ''' Only the monthly entry has a temperature. The annual type leaves it out, so an annual
        ''' value cannot be built by reusing a monthly object.
        ''' </summary>
        Private temperaturaField As Decimal
        
        Private apportiSolariField As Decimal
        
        ''' <summary>
        ''' The monthly entry lists solar gains before extra flow, but the annual type lists extra
        ''' flow first. Because element order follows declaration order, the two write their
        ''' children in a different order.
        ''' </summary>
        Private extraFlussoField As Decimal
        
        Private apportiInterniSensibiliField As Decimal
        
        Public Property temperatura() As Decimal
            Get
                Return Me.temperaturaField
            End Get
            Set
                Me.temperaturaField = value
            End Set
        End Property
        
        Public Property apportiSolari() As Decimal
            Get
                Return Me.apportiSolariField
            End Get
            Set
                Me.apportiSolariField = value
            End Set
        End Property
        
        Public Property extraFlusso() As Decimal
            Get
                Return Me.extraFlussoField
            End Get
            Set
                Me.extraFlussoField = value
            End Set
        End Property
        
        Public Property apportiInterniSensibili() As Decimal
            Get
                Return Me.apportiInterniSensibiliField
            End Get
            Set
                Me.apportiInterniSensibiliField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeAmbientiNonClimatizzatiValoreAnnuale
        
        ''' <summary>
        ''' Declared first here, so it is written before solar and internal gains. The order is the
        ''' reverse of the monthly entry for these two values.
        ''' </summary>
        Private extraFlussoField As Decimal
        
        Private apportiSolariField As Decimal
        
        Private apportiInterniSensibiliField As Decimal
        
        Public Property extraFlusso() As Decimal
            Get
                Return Me.extraFlussoField
            End Get
            Set
                Me.extraFlussoField = value
            End Set
        End Property
        
        Public Property apportiSolari() As Decimal
            Get
                Return Me.apportiSolariField
            End Get
            Set
                Me.apportiSolariField = value
            End Set
        End Property
        
        Public Property apportiInterniSensibili() As Decimal
            Get
                Return Me.apportiInterniSensibiliField
            End Get
            Set
                Me.apportiInterniSensibiliField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeAmbienteClimatizzato
        
        ''' <summary>
        ''' A possible root element, written as nil when Nothing. The identifier reference is left
        ''' out when Nothing.
        ''' </summary>
        Private identificativoField As typeIdentificativo
        
        ''' <summary>
        ''' A Byte classification code. A value outside 0 to 255 in the input makes Deserialize
        ''' fail.
        ''' </summary>
        Private classificazioneDPR412Field As Byte
        
        ''' <summary>
        ''' The nested summer and winter temperatures. If this is Nothing, both are left out
        ''' together.
        ''' </summary>
        Private temperatureField As typeAmbienteClimatizzatoTemperature
        
        Public Property identificativo() As typeIdentificativo
            Get
                Return Me.identificativoField
            End Get
            Set
                Me.identificativoField = value
            End Set
        End Property
        
        Public Property classificazioneDPR412() As Byte
            Get
                Return Me.classificazioneDPR412Field
            End Get
            Set
                Me.classificazioneDPR412Field = value
            End Set
        End Property
        
        Public Property temperature() As typeAmbienteClimatizzatoTemperature
            Get
                Return Me.temperatureField
            End Get
            Set
                Me.temperatureField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeAmbienteClimatizzatoTemperature
        
        ''' <summary>
        ''' Summer and winter set-points are separate Decimals, and nothing checks one against the
        ''' other. Both are always written, including 0.
        ''' </summary>
        Private estivaField As Decimal
        
        Private invernaleField As Decimal
        
        Public Property estiva() As Decimal
            Get
                Return Me.estivaField
            End Get
            Set
                Me.estivaField = value
            End Set
        End Property
        
        Public Property invernale() As Decimal
            Get
                Return Me.invernaleField
            End Get
            Set
                Me.invernaleField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeFotovoltaico
        
        ''' <summary>
        ''' The array items are written as "pannelli" elements, not "mese", inside a listaPannelli
        ''' wrapper. Nothing items are skipped, so the list read back can be shorter than the one
        ''' written.
        ''' </summary>
        Private listaPannelliField() As typeFotovoltaicoPannelli
        
        Private risultatiField As typeFotovoltaicoRisultati
        
        <System.Xml.Serialization.XmlArrayItemAttribute("pannelli", IsNullable:=false)>  _
        Public Property listaPannelli() As typeFotovoltaicoPannelli()
            Get
                Return Me.listaPannelliField
            End Get
            Set
                Me.listaPannelliField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The results sit beside the panel list and are never worked out from it here. Changing
        ''' the panels leaves the stored results unchanged.
        ''' </summary>
        Public Property risultati() As typeFotovoltaicoRisultati
            Get
                Return Me.risultatiField
            End Get
            Set
                Me.risultatiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeFotovoltaicoPannelli
        
        ''' <summary>
        ''' Area and tilt are Decimals, while orientation and type are Byte codes. A Byte value
        ''' outside 0 to 255 in the XML makes the read fail.
        ''' </summary>
        Private superficiePannelliField As Decimal
        
        Private inclinazionePannelliField As Decimal
        
        Private orientamentoPannelliField As Byte
        
        Private tipologiaField As Byte
        
        Public Property superficiePannelli() As Decimal
            Get
                Return Me.superficiePannelliField
            End Get
            Set
                Me.superficiePannelliField = value
            End Set
        End Property
        
        Public Property inclinazionePannelli() As Decimal
            Get
                Return Me.inclinazionePannelliField
            End Get
            Set
                Me.inclinazionePannelliField = value
            End Set
        End Property
        
        Public Property orientamentoPannelli() As Byte
            Get
                Return Me.orientamentoPannelliField
            End Get
            Set
                Me.orientamentoPannelliField = value
            End Set
        End Property
        
        Public Property tipologia() As Byte
            Get
                Return Me.tipologiaField
            End Get
            Set
                Me.tipologiaField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeFotovoltaicoRisultati
        
        ''' <summary>
        ''' Each "mese" item and the annual object share one type, so the same seven energy values
        ''' appear at both levels.
        ''' </summary>
        Private valoriMensiliField() As typeFotovoltaicoRisultatiValori
        
        Private valoriAnnualiField As typeFotovoltaicoRisultatiValori
        
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=false)>  _
        Public Property valoriMensili() As typeFotovoltaicoRisultatiValori()
            Get
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = value
            End Set
        End Property
        
        Public Property valoriAnnuali() As typeFotovoltaicoRisultatiValori
            Get
                Return Me.valoriAnnualiField
            End Get
            Set
                Me.valoriAnnualiField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeFotovoltaicoRisultatiValori
        
        ''' <summary>
        ''' Seven independent Decimals. No code links the produced, used and exported values, so for
        ''' example the export is not worked out as production minus use.
        ''' </summary>
        Private energiaUtileLField As Decimal
        
        Private energiaUtileWField As Decimal
        
        Private energiaUtileCField As Decimal
        
        Private energiaProdottaField As Decimal
        
        Private energiaUtileHField As Decimal
        
        Private energiaUtileVField As Decimal
        
        Private energiaEsportataField As Decimal
        
        ''' <summary>
        ''' Written first among the seven values. The properties are not in any grouped order, and
        ''' the element order follows this declaration sequence exactly.
        ''' </summary>
        Public Property energiaUtileL() As Decimal
            Get
                Return Me.energiaUtileLField
            End Get
            Set
                Me.energiaUtileLField = value
            End Set
        End Property
        
        Public Property energiaUtileW() As Decimal
            Get
                Return Me.energiaUtileWField
            End Get
            Set
                Me.energiaUtileWField = value
            End Set
        End Property
        
        Public Property energiaUtileC() As Decimal
            Get
                Return Me.energiaUtileCField
            End Get
            Set
                Me.energiaUtileCField = value
            End Set
        End Property
        
        Public Property energiaProdotta() As Decimal
            Get
                Return Me.energiaProdottaField
            End Get
            Set
                Me.energiaProdottaField = value
            End Set
        End Property
        
        Public Property energiaUtileH() As Decimal
            Get
                Return Me.energiaUtileHField
            End Get
            Set
                Me.energiaUtileHField = value
            End Set
        End Property
        
        Public Property energiaUtileV() As Decimal
            Get
                Return Me.energiaUtileVField
            End Get
            Set
                Me.energiaUtileVField = value
            End Set
        End Property
        
        Public Property energiaEsportata() As Decimal
            Get
                Return Me.energiaEsportataField
            End Get
            Set
                Me.energiaEsportataField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeComponentiVetrata
        
        ''' <summary>
        ''' A possible root element, written as nil when Nothing. The glass and frame parts are
        ''' separate references, and each is left out when Nothing.
        ''' </summary>
        Private identificativoField As typeIdentificativo
        
        Private vetroField As typeComponentiVetrataVetro
        
        Private telaioField As typeComponentiVetrataTelaio
        
        Public Property identificativo() As typeIdentificativo
            Get
                Return Me.identificativoField
            End Get
            Set
                Me.identificativoField = value
            End Set
        End Property
        
        Public Property vetro() As typeComponentiVetrataVetro
            Get
                Return Me.vetroField
            End Get
            Set
                Me.vetroField = value
            End Set
        End Property
        
        Public Property telaio() As typeComponentiVetrataTelaio
            Get
                Return Me.telaioField
            End Get
            Set
                Me.telaioField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeComponentiVetrataVetro
        
        ''' <summary>
        ''' A free-text String. Nothing leaves it out, and an empty string writes an empty element.
        ''' </summary>
        Private descrizioneField As String
        
        ''' <summary>
        ''' A Byte code, so only 0 to 255 can be read.
        ''' </summary>
        Private tipoVetroField As Byte
        
        ''' <summary>
        ''' The spacer and glass transmittances are stored separately. Nothing here combines them
        ''' into an overall value.
        ''' </summary>
        Private trasmittanzaDistanziatoreField As Decimal
        
        Private trasmittanzaVetroField As Decimal
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property
        
        Public Property tipoVetro() As Byte
            Get
                Return Me.tipoVetroField
            End Get
            Set
                Me.tipoVetroField = value
            End Set
        End Property
        
        Public Property trasmittanzaDistanziatore() As Decimal
            Get
                Return Me.trasmittanzaDistanziatoreField
            End Get
            Set
                Me.trasmittanzaDistanziatoreField = value
            End Set
        End Property
        
        Public Property trasmittanzaVetro() As Decimal
            Get
                Return Me.trasmittanzaVetroField
            End Get
            Set
                Me.trasmittanzaVetroField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://simatica.it/SaCe")>  _
    Partial Public Class typeComponentiVetrataTelaio
        
        ''' <summary>
        ''' The frame also has its own description String with the same Nothing and empty-string
        ''' behaviour as the glass description.
        ''' </summary>
        Private descrizioneField As String
        
        Private tipoTelaioField As Byte
        
        ''' <summary>
        ''' The frame transmittance is a single Decimal, kept apart from the glass values. No
        ''' overall value is derived.
        ''' </summary>
        Private trasmittanzaField As Decimal
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property
        
        Public Property tipoTelaio() As Byte
            Get
                Return Me.tipoTelaioField
            End Get
            Set
                Me.tipoTelaioField = value
            End Set
        End Property
        
        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set
                Me.trasmittanzaField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeStrato
        
        ''' <summary>
        ''' A possible root element, written as nil when Nothing. Each property below becomes one
        ''' child element, in this declaration order.
        ''' </summary>
        Private descrizioneField As String
        
        Private tipoStratoField As Byte
        
        ''' <summary>
        ''' Thickness, conductivity and resistance are all stored rather than derived. For example,
        ''' with spessore 0.2 and conduttivita 0.5, resistenzaTermica keeps whatever value was set
        ''' instead of becoming 0.4.
        ''' </summary>
        Private spessoreField As Decimal
        
        Private conduttivitaTermicaField As Decimal
        
        ''' <summary>
        ''' A percentage stored as a plain Decimal. Nothing here applies it to the conductivity, so
        ''' readers must apply it themselves if they need to.
        ''' </summary>
        Private maggiorazioneConduttivitaTermicaPercentualeField As Decimal
        
        ''' <summary>
        ''' ULong, unlike the Decimal fields around it, so a fractional or negative value in the XML
        ''' makes Deserialize fail. The value can only be a whole number.
        ''' </summary>
        Private caloreSpecificoField As ULong
        
        Private densitaField As Decimal
        
        ''' <summary>
        ''' Stored separately from the thickness and conductivity, with its own percentage increase
        ''' that is also not applied here.
        ''' </summary>
        Private resistenzaTermicaField As Decimal
        
        Private maggiorazioneResistenzaTermicaPercentualeField As Decimal
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property
        
        Public Property tipoStrato() As Byte
            Get
                Return Me.tipoStratoField
            End Get
            Set
                Me.tipoStratoField = value
            End Set
        End Property
        
        Public Property spessore() As Decimal
            Get
                Return Me.spessoreField
            End Get
            Set
                Me.spessoreField = value
            End Set
        End Property
        
        Public Property conduttivitaTermica() As Decimal
            Get
                Return Me.conduttivitaTermicaField
            End Get
            Set
                Me.conduttivitaTermicaField = value
            End Set
        End Property
        
        Public Property maggiorazioneConduttivitaTermicaPercentuale() As Decimal
            Get
                Return Me.maggiorazioneConduttivitaTermicaPercentualeField
            End Get
            Set
                Me.maggiorazioneConduttivitaTermicaPercentualeField = value
            End Set
        End Property
        
        Public Property caloreSpecifico() As ULong
            Get
                Return Me.caloreSpecificoField
            End Get
            Set
                Me.caloreSpecificoField = value
            End Set
        End Property
        
        Public Property densita() As Decimal
            Get
                Return Me.densitaField
            End Get
            Set
                Me.densitaField = value
            End Set
        End Property
        
        Public Property resistenzaTermica() As Decimal
            Get
                Return Me.resistenzaTermicaField
            End Get
            Set
                Me.resistenzaTermicaField = value
            End Set
        End Property
        
        Public Property maggiorazioneResistenzaTermicaPercentuale() As Decimal
            Get
                Return Me.maggiorazioneResistenzaTermicaPercentualeField
            End Get
            Set
                Me.maggiorazioneResistenzaTermicaPercentualeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeInfo
        
        ''' <summary>
        ''' Two strings that the constructor fills with defaults. The serializer calls that
        ''' constructor before reading, so the defaults stay whenever the input has no matching
        ''' elements.
        ''' </summary>
        Private copyrightField As String
        
        Private versioneField As String
        
        ''' <summary>
        ''' Sets the defaults in the constructor so that every new instance writes both elements
        ''' without the caller setting them, and so that a document read without them still has
        ''' values.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' A fixed default text. It is written as it is unless a caller or an input document
            ' replaces it.
            Me.copyrightField = "FORMATO XML APE2015 STANDARD NAEVLARIX"
            ' The default is a String, not a number, so it is written exactly as stored, including
            ' the trailing zeros.
            Me.versioneField = "9.00"
        End Sub
        
        Public Property copyright() As String
            Get
                Return Me.copyrightField
            End Get
            Set
                Me.copyrightField = value
            End Set
        End Property
        
        Public Property versione() As String
            Get
                Return Me.versioneField
            End Get
            Set
                Me.versioneField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)>  _
    Partial Public Class typeDatiAttestato
        
        ''' <summary>
        ''' The identifier is a String and is left out when Nothing. Nothing here checks its format.
        ''' </summary>
        Private codiceIdentificativoField As String
        
        ''' <summary>
        ''' Date is a value type, so it is always written. An unset field writes the earliest value
        ''' Date can hold rather than leaving the element out.
        ''' </summary>
        Private dataScadenzaField As Date
        
        Public Property codiceIdentificativo() As String
            Get
                Return Me.codiceIdentificativoField
            End Get
            Set
                Me.codiceIdentificativoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date writes only the date part, so any time of day is dropped. A value with a
        ''' time reads back as midnight of the same day.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dataScadenza() As Date
            Get
                Return Me.dataScadenzaField
            End Get
            Set
                Me.dataScadenzaField = value
            End Set
        End Property
    End Class
    
End Namespace

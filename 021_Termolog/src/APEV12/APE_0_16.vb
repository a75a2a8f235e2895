' Holds the APEV12 classes that make up nested sections of the certificate XML: recommended
' interventions with their energy class, yearly consumption per source with global indices,
' catasto records, the general data block with its identifying data and services flags, and the
' datiAttestato block. Almost every class is a passive property bag that XmlSerializer reads and
' writes through its public properties and default constructor. Attributes decide element names,
' date-only formatting and whether arrays get a wrapper element. typeDatiCatastaliSubalterni is
' the exception: it implements IXmlSerializable and writes and parses its paired subDA and subA
' lists by hand. Its ReadXml must leave the reader just past its own end tag so the outer
' serializer can carry on with the next sibling.
Imports System.Xml.Serialization

Namespace APEV12
''' <summary>
''' One recommended intervention, repeated inside typeRaccomandazioni. codice,
''' ristrutturazioneImportante and tempoRitornoInvestimento are value types, so they are written
''' with their starting values when never assigned.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeInterventoRaccomandato

    Private codiceField As Byte

    Private tipoInterventoRaccomandatoField As String

    Private ristrutturazioneImportanteField As Boolean = False

    ''' <summary>
    ''' Starts at 1 rather than 0, so an intervention created without setting it serializes as 1.
    ''' XML lacking this element also reads back as 1.
    ''' </summary>
    Private tempoRitornoInvestimentoField As Decimal = 1

    Private classificazioneRaggiungibileField As typeClasseEnergetica

    Public Property codice() As Byte
        Get
            Return Me.codiceField
        End Get
        Set(ByVal value As Byte)
            Me.codiceField = value
        End Set
    End Property

    Public Property tipoInterventoRaccomandato() As String
        Get
            Return Me.tipoInterventoRaccomandatoField
        End Get
        Set(ByVal value As String)
            Me.tipoInterventoRaccomandatoField = value
        End Set
    End Property

    Public Property ristrutturazioneImportante() As Boolean
        Get
            Return Me.ristrutturazioneImportanteField
        End Get
        Set(ByVal value As Boolean)
            Me.ristrutturazioneImportanteField = value
        End Set
    End Property

    Public Property tempoRitornoInvestimento() As Decimal
        Get
            Return Me.tempoRitornoInvestimentoField
        End Get
        Set(ByVal value As Decimal)
            Me.tempoRitornoInvestimentoField = value
        End Set
    End Property

    ''' <summary>
    ''' A reference member: left Nothing, no classificazioneRaggiungibile element is written, and on
    ''' reading it stays Nothing if the element is absent.
    ''' </summary>
    Public Property classificazioneRaggiungibile() As typeClasseEnergetica
        Get
            Return Me.classificazioneRaggiungibileField
        End Get
        Set(ByVal value As typeClasseEnergetica)
            Me.classificazioneRaggiungibileField = value
        End Set
    End Property
End Class

''' <summary>
''' Pairs a class value with an epglnren decimal. It is used both for the reachable class of each
''' intervention and for classificazione in typeRaccomandazioni, so a change here alters both
''' elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeClasseEnergetica

    Private classeEnergeticaField As typeClasseEnergeticaClasseEnergetica

    Private epglnrenField As Decimal

    Public Property classeEnergetica() As typeClasseEnergeticaClasseEnergetica
        Get
            Return Me.classeEnergeticaField
        End Get
        Set(ByVal value As typeClasseEnergeticaClasseEnergetica)
            Me.classeEnergeticaField = value
        End Set
    End Property

    Public Property epglnren() As Decimal
        Get
            Return Me.epglnrenField
        End Get
        Set(ByVal value As Decimal)
            Me.epglnrenField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeRaccomandazioni

    Private interventoRaccomandatoField() As typeInterventoRaccomandato

    Private classificazioneField As typeClasseEnergetica

    ''' <summary>
    ''' XmlElement turns the array into repeated interventoRaccomandato siblings directly under the
    ''' parent, with no wrapper element. A Nothing or empty array writes none, and on reading the
    ''' serializer gathers any such siblings into a new array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("interventoRaccomandato")> _
    Public Property interventoRaccomandato() As typeInterventoRaccomandato()
        Get
            Return Me.interventoRaccomandatoField
        End Get
        Set(ByVal value As typeInterventoRaccomandato())
            Me.interventoRaccomandatoField = value
        End Set
    End Property

    Public Property classificazione() As typeClasseEnergetica
        Get
            Return Me.classificazioneField
        End Get
        Set(ByVal value As typeClasseEnergetica)
            Me.classificazioneField = value
        End Set
    End Property
End Class

''' <summary>
''' Same two members as typeConsumoImpianto plus a free-text description. It is a separate class,
''' not a subclass, so a member added to typeConsumoImpianto does not appear here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeConsumoImpiantoAltro

    Private consumoAnnuoField As Decimal

    ''' <summary>
    ''' Unit code held as an unsigned byte, 0 to 255. This class only stores the number and checks
    ''' nothing about it.
    ''' </summary>
    Private consumoAnnuoUMField As Byte

    Private descrizioneFonteEnergeticaField As String

    Public Property consumoAnnuo() As Decimal
        Get
            Return Me.consumoAnnuoField
        End Get
        Set(ByVal value As Decimal)
            Me.consumoAnnuoField = value
        End Set
    End Property

    Public Property consumoAnnuoUM() As Byte
        Get
            Return Me.consumoAnnuoUMField
        End Get
        Set(ByVal value As Byte)
            Me.consumoAnnuoUMField = value
        End Set
    End Property

    Public Property descrizioneFonteEnergetica() As String
        Get
            Return Me.descrizioneFonteEnergeticaField
        End Get
        Set(ByVal value As String)
            Me.descrizioneFonteEnergeticaField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeConsumoImpianto

    Private consumoAnnuoField As Decimal

    Private consumoAnnuoUMField As Byte

    Public Property consumoAnnuo() As Decimal
        Get
            Return Me.consumoAnnuoField
        End Get
        Set(ByVal value As Decimal)
            Me.consumoAnnuoField = value
        End Set
    End Property

    Public Property consumoAnnuoUM() As Byte
        Get
            Return Me.consumoAnnuoUMField
        End Get
        Set(ByVal value As Byte)
            Me.consumoAnnuoUMField = value
        End Set
    End Property
End Class

''' <summary>
''' Fourteen sources share typeConsumoImpianto and the last, altro, uses typeConsumoImpiantoAltro.
''' Each is an optional element written only when its property holds an object. The three trailing
''' decimals are value types and are always written, as 0 when never set.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typePrestazioneImpianti

    Private energiaElettricaReteField As typeConsumoImpianto

    Private gasNaturaleField As typeConsumoImpianto

    Private gplField As typeConsumoImpianto

    Private carboneField As typeConsumoImpianto

    Private gasolioField As typeConsumoImpianto

    Private olioCombustibileField As typeConsumoImpianto

    Private biomasseSolideField As typeConsumoImpianto

    Private biomasseLiquideField As typeConsumoImpianto

    Private biomasseGassoseField As typeConsumoImpianto

    Private solareFotovoltaicoField As typeConsumoImpianto

    Private solareTermicoField As typeConsumoImpianto

    Private eolicoField As typeConsumoImpianto

    Private teleriscaldamentoField As typeConsumoImpianto

    Private teleraffrescamentoField As typeConsumoImpianto

    Private altroField As typeConsumoImpiantoAltro

    Private epglnrenField As Decimal

    Private epglrenField As Decimal

    Private emissioniCO2Field As Decimal

    Public Property energiaElettricaRete() As typeConsumoImpianto
        Get
            Return Me.energiaElettricaReteField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.energiaElettricaReteField = value
        End Set
    End Property

    Public Property gasNaturale() As typeConsumoImpianto
        Get
            Return Me.gasNaturaleField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.gasNaturaleField = value
        End Set
    End Property

    Public Property gpl() As typeConsumoImpianto
        Get
            Return Me.gplField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.gplField = value
        End Set
    End Property

    Public Property carbone() As typeConsumoImpianto
        Get
            Return Me.carboneField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.carboneField = value
        End Set
    End Property

    Public Property gasolio() As typeConsumoImpianto
        Get
            Return Me.gasolioField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.gasolioField = value
        End Set
    End Property

    Public Property olioCombustibile() As typeConsumoImpianto
        Get
            Return Me.olioCombustibileField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.olioCombustibileField = value
        End Set
    End Property

    Public Property biomasseSolide() As typeConsumoImpianto
        Get
            Return Me.biomasseSolideField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.biomasseSolideField = value
        End Set
    End Property

    Public Property biomasseLiquide() As typeConsumoImpianto
        Get
            Return Me.biomasseLiquideField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.biomasseLiquideField = value
        End Set
    End Property

    Public Property biomasseGassose() As typeConsumoImpianto
        Get
            Return Me.biomasseGassoseField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.biomasseGassoseField = value
        End Set
    End Property

    Public Property solareFotovoltaico() As typeConsumoImpianto
        Get
            Return Me.solareFotovoltaicoField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.solareFotovoltaicoField = value
        End Set
    End Property

    Public Property solareTermico() As typeConsumoImpianto
        Get
            Return Me.solareTermicoField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.solareTermicoField = value
        End Set
    End Property

    Public Property eolico() As typeConsumoImpianto
        Get
            Return Me.eolicoField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.eolicoField = value
        End Set
    End Property

    Public Property teleriscaldamento() As typeConsumoImpianto
        Get
            Return Me.teleriscaldamentoField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.teleriscaldamentoField = value
        End Set
    End Property

    Public Property teleraffrescamento() As typeConsumoImpianto
        Get
            Return Me.teleraffrescamentoField
        End Get
        Set(ByVal value As typeConsumoImpianto)
            Me.teleraffrescamentoField = value
        End Set
    End Property

    Public Property altro() As typeConsumoImpiantoAltro
        Get
            Return Me.altroField
        End Get
        Set(ByVal value As typeConsumoImpiantoAltro)
            Me.altroField = value
        End Set
    End Property

    Public Property epglnren() As Decimal
        Get
            Return Me.epglnrenField
        End Get
        Set(ByVal value As Decimal)
            Me.epglnrenField = value
        End Set
    End Property

    Public Property epglren() As Decimal
        Get
            Return Me.epglrenField
        End Get
        Set(ByVal value As Decimal)
            Me.epglrenField = value
        End Set
    End Property

    Public Property emissioniCO2() As Decimal
        Get
            Return Me.emissioniCO2Field
        End Get
        Set(ByVal value As Decimal)
            Me.emissioniCO2Field = value
        End Set
    End Property
End Class

''' <summary>
''' Groups three sub-objects, each written only while its property is not Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typePrestazioneGlobale

    Private prestazioneEnergeticaFabbricatoField As typePrestazioneGlobalePrestazioneEnergeticaFabbricato

    Private prestazioneEnergeticaGlobaleField As typePrestazioneGlobalePrestazioneEnergeticaGlobale

    Private riferimentiField As typePrestazioneGlobaleRiferimenti

    Public Property prestazioneEnergeticaFabbricato() As typePrestazioneGlobalePrestazioneEnergeticaFabbricato
        Get
            Return Me.prestazioneEnergeticaFabbricatoField
        End Get
        Set(ByVal value As typePrestazioneGlobalePrestazioneEnergeticaFabbricato)
            Me.prestazioneEnergeticaFabbricatoField = value
        End Set
    End Property

    Public Property prestazioneEnergeticaGlobale() As typePrestazioneGlobalePrestazioneEnergeticaGlobale
        Get
            Return Me.prestazioneEnergeticaGlobaleField
        End Get
        Set(ByVal value As typePrestazioneGlobalePrestazioneEnergeticaGlobale)
            Me.prestazioneEnergeticaGlobaleField = value
        End Set
    End Property

    Public Property riferimenti() As typePrestazioneGlobaleRiferimenti
        Get
            Return Me.riferimentiField
        End Get
        Set(ByVal value As typePrestazioneGlobaleRiferimenti)
            Me.riferimentiField = value
        End Set
    End Property
End Class

''' <summary>
''' One record of the catasto list in typeDatiGeneraliDatiIdentificativi. sezione, foglio and
''' particella are strings, so leading zeros or letters pass through unchanged. subalterni takes its
''' layout from the custom code of typeDatiCatastaliSubalterni, while altriSubalterni is a flat list
''' of strings.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeDatiCatastali

    Private codiceCatastaleField As String

    Private comuneCatastaleField As String

    ''' <summary>
    ''' Starts at 1, so a record built in code writes 1 unless it is changed, and XML lacking this
    ''' element reads back as 1.
    ''' </summary>
    Private tipoCatastoField As Byte = 1

    Private sezioneField As String

    Private foglioField As String

    Private particellaField As String

    Private subalterniField As typeDatiCatastaliSubalterni

    Private altriSubalterniField() As String

    Public Property codiceCatastale() As String
        Get
            Return Me.codiceCatastaleField
        End Get
        Set(ByVal value As String)
            Me.codiceCatastaleField = value
        End Set
    End Property

    Public Property comuneCatastale() As String
        Get
            Return Me.comuneCatastaleField
        End Get
        Set(ByVal value As String)
            Me.comuneCatastaleField = value
        End Set
    End Property

    Public Property tipoCatasto() As Byte
        Get
            Return Me.tipoCatastoField
        End Get
        Set(ByVal value As Byte)
            Me.tipoCatastoField = value
        End Set
    End Property

    Public Property sezione() As String
        Get
            Return Me.sezioneField
        End Get
        Set(ByVal value As String)
            Me.sezioneField = value
        End Set
    End Property

    Public Property foglio() As String
        Get
            Return Me.foglioField
        End Get
        Set(ByVal value As String)
            Me.foglioField = value
        End Set
    End Property

    Public Property particella() As String
        Get
            Return Me.particellaField
        End Get
        Set(ByVal value As String)
            Me.particellaField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as a subalterni element, named after this property, whose content comes from the
    ''' WriteXml and ReadXml of typeDatiCatastaliSubalterni. The XmlRoot name on that class applies
    ''' only when it is serialized on its own.
    ''' </summary>
    Public Property subalterni() As typeDatiCatastaliSubalterni
        Get
            Return Me.subalterniField
        End Get
        Set(ByVal value As typeDatiCatastaliSubalterni)
            Me.subalterniField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated altriSubalterni siblings with no wrapper element; Nothing writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("altriSubalterni")> _
    Public Property altriSubalterni() As String()
        Get
            Return Me.altriSubalterniField
        End Get
        Set(ByVal value As String())
            Me.altriSubalterniField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds parallel subDA and subA string arrays, where item i of one is paired with item i of the
''' other, and serializes them by hand as alternating elements. Because it implements
''' IXmlSerializable, the serializer calls WriteXml and ReadXml instead of reflecting over members.
''' A new property therefore reaches the XML only if these methods handle it.
''' </summary>
<System.Xml.Serialization.XmlRoot("typeDatiCatastaliSubalterni")> _
Public Class typeDatiCatastaliSubalterni
    Implements System.Xml.Serialization.IXmlSerializable

    <System.Xml.Serialization.XmlIgnore()> _
    Private subDAField() As String

    <System.Xml.Serialization.XmlIgnore()> _
    Private subAField() As String


    <System.Xml.Serialization.XmlIgnore()> _
    Public Property subDA() As String()
        Get
            Return Me.subDAField
        End Get
        Set(ByVal value As String())
            Me.subDAField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property subA() As String()
        Get
            Return Me.subAField
        End Get
        Set(ByVal value As String())
            Me.subAField = value
        End Set
    End Property

    ''' <summary>
    ''' Writes only the content of the wrapper element, which the serializer opens before the call
    ''' and closes after it. subDA must be set, since its Count is taken. subA must have an item for
    ''' every pair written, because both arrays are indexed with the same i.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        For i As Integer = 0 To subDA.Count - 1
            ' Caps the output at four pairs: indices 0 through 3 are written and the rest are
            ' skipped, though the loop still runs to the end. With six subDA items, pairs 0 to 3
            ' are written and items 4 and 5 never appear, even though ReadXml accepts any number
            ' of pairs.
            If i > 3 Then Continue For
            ' Each pass writes subDA and then subA, so two pairs come out as subDA, subA, subDA,
            ' subA. ReadXml relies on this alternation because it reads by position, not by
            ' element name.
            writer.WriteElementString("subDA", subDA(i))
            writer.WriteElementString("subA", subA(i))
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds both arrays from the children of the wrapper element and leaves the reader after
    ''' the wrapper's end tag, where the serializer expects it.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        ' Clears any earlier contents so the arrays reflect only this element. If the wrapper
        ' holds no pairs, both stay Nothing afterwards.
        subDA = Nothing
        subA = Nothing
        ' Step into the wrapper element. An empty wrapper holds no pairs.
        Dim isEmpty As Boolean = reader.IsEmptyElement
        ' IsEmptyElement has to be captured before ReadStartElement moves past the start tag. A
        ' self-closing element has no end tag, so returning before ReadEndElement keeps the reader
        ' from consuming the parent's content.
        reader.ReadStartElement()
        If isEmpty Then Exit Sub
        ' Each pass consumes two elements. The loop ends at the end tag of this element.
        Do While reader.MoveToContent() <> System.Xml.XmlNodeType.EndElement

            ' The first pass creates one-slot arrays, and later passes grow each by one, since
            ' ReDim Preserve takes an upper bound and the old Length is one past the last index.
            ' Example: after two pairs both have Length 2, so the third pass ReDims to upper bound
            ' 2, giving Length 3 and a free slot at index 2.
            If IsNothing(subDA) Then
                ReDim subDA(0)
                ReDim subA(0)
            Else
                ReDim Preserve subDA(subDA.Length)
                ReDim Preserve subA(subA.Length)
            End If

            ' ReadElementString returns the text of whatever element comes next without checking
            ' its name, so the first element of each pass goes to subDA and the second to subA.
            ' With an odd number of children, the second call meets the end tag and throws an
            ' XmlException.
            subDA(subDA.Length - 1) = reader.ReadElementString()
            ' Both arrays always have the same length at this point, so subDA.Length - 1 is also
            ' the last index of subA.
            subA(subDA.Length - 1) = reader.ReadElementString()


        Loop
        ' Consumes the wrapper's end tag. Without it, the outer serializer would resume inside
        ' this element and misread the siblings that follow.
        reader.ReadEndElement()

    End Sub

    ''' <summary>
    ''' Returns Nothing, so no schema is supplied; the element layout is set entirely by WriteXml
    ''' and ReadXml.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class

''' <summary>
''' Its Byte members hold codes limited to 0 through 255 by their type. altraMotivazione is a flag
''' beside the free-text descrizioneAltraMotivazione. The two nested objects are written only when
''' assigned.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeDatiGenerali

    Private destinazioneUsoField As Byte

    Private classificazioneDPR412Field As Byte

    Private oggettoAttestatoField As Byte

    Private numeroUnitaImmobiliariField As UInteger

    Private motivazioneField As Byte

    Private altraMotivazioneField As Boolean

    Private descrizioneAltraMotivazioneField As String

    Private datiIdentificativiField As typeDatiGeneraliDatiIdentificativi

    Private serviziEnergeticiPresentiField As typeDatiGeneraliServiziEnergeticiPresenti

    Public Property destinazioneUso() As Byte
        Get
            Return Me.destinazioneUsoField
        End Get
        Set(ByVal value As Byte)
            Me.destinazioneUsoField = value
        End Set
    End Property

    Public Property classificazioneDPR412() As Byte
        Get
            Return Me.classificazioneDPR412Field
        End Get
        Set(ByVal value As Byte)
            Me.classificazioneDPR412Field = value
        End Set
    End Property

    Public Property oggettoAttestato() As Byte
        Get
            Return Me.oggettoAttestatoField
        End Get
        Set(ByVal value As Byte)
            Me.oggettoAttestatoField = value
        End Set
    End Property

    Public Property numeroUnitaImmobiliari() As UInteger
        Get
            Return Me.numeroUnitaImmobiliariField
        End Get
        Set(ByVal value As UInteger)
            Me.numeroUnitaImmobiliariField = value
        End Set
    End Property

    Public Property motivazione() As Byte
        Get
            Return Me.motivazioneField
        End Get
        Set(ByVal value As Byte)
            Me.motivazioneField = value
        End Set
    End Property

    Public Property altraMotivazione() As Boolean
        Get
            Return Me.altraMotivazioneField
        End Get
        Set(ByVal value As Boolean)
            Me.altraMotivazioneField = value
        End Set
    End Property

    Public Property descrizioneAltraMotivazione() As String
        Get
            Return Me.descrizioneAltraMotivazioneField
        End Get
        Set(ByVal value As String)
            Me.descrizioneAltraMotivazioneField = value
        End Set
    End Property

    Public Property datiIdentificativi() As typeDatiGeneraliDatiIdentificativi
        Get
            Return Me.datiIdentificativiField
        End Get
        Set(ByVal value As typeDatiGeneraliDatiIdentificativi)
            Me.datiIdentificativiField = value
        End Set
    End Property

    Public Property serviziEnergeticiPresenti() As typeDatiGeneraliServiziEnergeticiPresenti
        Get
            Return Me.serviziEnergeticiPresentiField
        End Get
        Set(ByVal value As typeDatiGeneraliServiziEnergeticiPresenti)
            Me.serviziEnergeticiPresentiField = value
        End Set
    End Property
End Class

''' <summary>
''' AnonymousType marks it as a type defined inside its parent's schema element rather than as a
''' named type. Location and unit fields are strings, coordinates and sizes are decimals, and
''' catasto lists the typeDatiCatastali records.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class typeDatiGeneraliDatiIdentificativi

    Private fotoEdificioField As typeDatiGeneraliDatiIdentificativiFotoEdificio

    Private codiceISTATField As String

    Private indirizzoField As String

    Private pianoField As String

    Private internoField As String

    Private latitudineGISField As Decimal

    Private longitudineGISField As Decimal

    Private zonaClimaticaField As String

    Private annoCostruzioneField As UInteger

    Private superficieUtileRiscaldataField As Decimal

    Private superficieUtileRaffrescataField As Decimal

    Private volumeLordoRiscaldatoField As Decimal

    Private volumeLordoRaffrescatoField As Decimal

    Private catastoField() As typeDatiCatastali

    Public Property fotoEdificio() As typeDatiGeneraliDatiIdentificativiFotoEdificio
        Get
            Return Me.fotoEdificioField
        End Get
        Set(ByVal value As typeDatiGeneraliDatiIdentificativiFotoEdificio)
            Me.fotoEdificioField = value
        End Set
    End Property

    Public Property codiceISTAT() As String
        Get
            Return Me.codiceISTATField
        End Get
        Set(ByVal value As String)
            Me.codiceISTATField = value
        End Set
    End Property

    Public Property indirizzo() As String
        Get
            Return Me.indirizzoField
        End Get
        Set(ByVal value As String)
            Me.indirizzoField = value
        End Set
    End Property

    Public Property piano() As String
        Get
            Return Me.pianoField
        End Get
        Set(ByVal value As String)
            Me.pianoField = value
        End Set
    End Property

    Public Property interno() As String
        Get
            Return Me.internoField
        End Get
        Set(ByVal value As String)
            Me.internoField = value
        End Set
    End Property

    ''' <summary>
    ''' The property starts with a capital letter, so the element is LatitudineGIS, unlike the
    ''' lower-case field; the same holds for LongitudineGIS. XML matching is case-sensitive, so
    ''' these names must stay as they are to read existing files.
    ''' </summary>
    Public Property LatitudineGIS() As Decimal
        Get
            Return Me.latitudineGISField
        End Get
        Set(ByVal value As Decimal)
            Me.latitudineGISField = value
        End Set
    End Property

    Public Property LongitudineGIS() As Decimal
        Get
            Return Me.longitudineGISField
        End Get
        Set(ByVal value As Decimal)
            Me.longitudineGISField = value
        End Set
    End Property

    Public Property zonaClimatica() As String
        Get
            Return Me.zonaClimaticaField
        End Get
        Set(ByVal value As String)
            Me.zonaClimaticaField = value
        End Set
    End Property

    ''' <summary>
    ''' Unsigned, so a negative year in the input makes reading fail, and 0 is written when the year
    ''' is never set.
    ''' </summary>
    Public Property annoCostruzione() As UInteger
        Get
            Return Me.annoCostruzioneField
        End Get
        Set(ByVal value As UInteger)
            Me.annoCostruzioneField = value
        End Set
    End Property

    Public Property superficieUtileRiscaldata() As Decimal
        Get
            Return Me.superficieUtileRiscaldataField
        End Get
        Set(ByVal value As Decimal)
            Me.superficieUtileRiscaldataField = value
        End Set
    End Property

    Public Property superficieUtileRaffrescata() As Decimal
        Get
            Return Me.superficieUtileRaffrescataField
        End Get
        Set(ByVal value As Decimal)
            Me.superficieUtileRaffrescataField = value
        End Set
    End Property

    Public Property volumeLordoRiscaldato() As Decimal
        Get
            Return Me.volumeLordoRiscaldatoField
        End Get
        Set(ByVal value As Decimal)
            Me.volumeLordoRiscaldatoField = value
        End Set
    End Property

    Public Property volumeLordoRaffrescato() As Decimal
        Get
            Return Me.volumeLordoRaffrescatoField
        End Get
        Set(ByVal value As Decimal)
            Me.volumeLordoRaffrescatoField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlArrayItem makes catasto a wrapper element named catasto with one datiCatastali child per
    ''' record. This differs from the unwrapped arrays in typeRaccomandazioni and typeDatiCatastali.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("datiCatastali", IsNullable:=False)> _
    Public Property catasto() As typeDatiCatastali()
        Get
            Return Me.catastoField
        End Get
        Set(ByVal value As typeDatiCatastali())
            Me.catastoField = value
        End Set
    End Property
End Class

''' <summary>
''' Six Boolean flags, all value types and so always written. Only climatizzazioneInvernale starts
''' True, so a new object reports that service as present until it is cleared.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class typeDatiGeneraliServiziEnergeticiPresenti

    Private climatizzazioneInvernaleField As Boolean = True

    Private climatizzazioneEstivaField As Boolean

    Private ventilazioneMeccanicaField As Boolean

    Private produzioneAcquaCaldaSanitariaField As Boolean

    Private illuminazioneField As Boolean

    Private trasportoPersoneCoseField As Boolean

    Public Property climatizzazioneInvernale() As Boolean
        Get
            Return Me.climatizzazioneInvernaleField
        End Get
        Set(ByVal value As Boolean)
            Me.climatizzazioneInvernaleField = value
        End Set
    End Property

    Public Property climatizzazioneEstiva() As Boolean
        Get
            Return Me.climatizzazioneEstivaField
        End Get
        Set(ByVal value As Boolean)
            Me.climatizzazioneEstivaField = value
        End Set
    End Property

    Public Property ventilazioneMeccanica() As Boolean
        Get
            Return Me.ventilazioneMeccanicaField
        End Get
        Set(ByVal value As Boolean)
            Me.ventilazioneMeccanicaField = value
        End Set
    End Property

    Public Property produzioneAcquaCaldaSanitaria() As Boolean
        Get
            Return Me.produzioneAcquaCaldaSanitariaField
        End Get
        Set(ByVal value As Boolean)
            Me.produzioneAcquaCaldaSanitariaField = value
        End Set
    End Property

    Public Property illuminazione() As Boolean
        Get
            Return Me.illuminazioneField
        End Get
        Set(ByVal value As Boolean)
            Me.illuminazioneField = value
        End Set
    End Property

    Public Property trasportoPersoneCose() As Boolean
        Get
            Return Me.trasportoPersoneCoseField
        End Get
        Set(ByVal value As Boolean)
            Me.trasportoPersoneCoseField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeDatiAttestato

    Private codiceISTATRegioneField As String

    Private codiceIdentificativoField As String

    Private dataScadenzaField As Date

    Public Property codiceISTATRegione() As String
        Get
            Return Me.codiceISTATRegioneField
        End Get
        Set(ByVal value As String)
            Me.codiceISTATRegioneField = value
        End Set
    End Property

    Public Property codiceIdentificativo() As String
        Get
            Return Me.codiceIdentificativoField
        End Get
        Set(ByVal value As String)
            Me.codiceIdentificativoField = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other dates marked date, only the date part is written and the time of day is lost
    ''' on a round trip.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property dataScadenza() As Date
        Get
            Return Me.dataScadenzaField
        End Get
        Set(ByVal value As Date)
            Me.dataScadenzaField = value
        End Set
    End Property
End Class

End Namespace

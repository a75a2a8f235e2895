' Holds a flat set of wizard settings as Boolean, Integer and Double properties, and stores them
' as the attributes of a single empty XML element named W. WriteXml and ReadXml must stay paired:
' every attribute name written must be the one read back, including the attributes whose names
' differ from their property names. Numbers go out through Str and come back through Val, and both
' use a period as the decimal separator, so the text does not depend on the current culture. The
' later attributes are read only if they are present, so a W element without them leaves those
' properties at the values the instance already holds.
Imports System.Xml.Serialization

Namespace PontiTermici

''' <summary>
''' Serializable lets formatter-based serialization copy the auto-property backing fields, while XML
''' goes through the IXmlSerializable members below.
''' </summary>
<Serializable()> _
Public Class PonteTermicoFEM_Wizard
    Implements IXmlSerializable
    Implements ICloneable

    ''' <summary>
    ''' Emits one W element that carries every setting as an attribute and has no child nodes, and
    ''' ReadXml depends on that shape to consume it with a single ReadStartElement.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' If one write throws, execution moves on to the next statement, so that attribute is
        ' missing from W and the remaining attributes are still written.
        On Error Resume Next
        With Me
            writer.WriteStartElement("W")
            ' Booleans go through implicit conversion to "True" or "False", and ReadXml turns them
            ' back by assigning the string to the Boolean property.
            writer.WriteAttributeString("Pilastro", .Pilastro)
            ' Str puts a leading space before non-negative numbers, drops a leading zero and
            ' always uses a period, so 0.3 becomes " .3" and Val(" .3") gives 0.3 again in any
            ' locale.
            writer.WriteAttributeString("LStruttura", Str(.LStruttura))
            writer.WriteAttributeString("HStruttura", Str(.HStruttura))
            writer.WriteAttributeString("idMatStruttura", Str(.idMatStruttura))
            writer.WriteAttributeString("LIsolante1", Str(.LIsolante1))
            writer.WriteAttributeString("LAggIsolante1", Str(.LAggIsolante1))
            writer.WriteAttributeString("idMatIsolante1", Str(.idMatIsolante1))
            writer.WriteAttributeString("PosIsolante1", Str(.PosIsolante1))
            writer.WriteAttributeString("Fasciatura1", Str(.Fasciatura1))
            writer.WriteAttributeString("LIsolante2", Str(.LIsolante2))
            writer.WriteAttributeString("LAggIsolante2", Str(.LAggIsolante2))
            writer.WriteAttributeString("idMatIsolante2", Str(.idMatIsolante2))
            writer.WriteAttributeString("PosIsolante2", Str(.PosIsolante2))
            writer.WriteAttributeString("Fasciatura2", Str(.Fasciatura2))
            writer.WriteAttributeString("LStratoEst", Str(.LStratoEst))
            writer.WriteAttributeString("idMatStratoEst", Str(.idMatStratoEst))
            writer.WriteAttributeString("LStratoInt", Str(.LStratoInt))
            writer.WriteAttributeString("idMatStratoInt", Str(.idMatStratoInt))
            writer.WriteAttributeString("AngoloStrutturaPrincipale", Str(.AngoloStrutturaPrincipale))
            writer.WriteAttributeString("LBalcone", Str(.LBalcone))
            writer.WriteAttributeString("posizioneFinestra", Str(.posizioneFinestra))
            writer.WriteAttributeString("idMatTelaio", Str(.idMatTelaio))
            writer.WriteAttributeString("idVetroFinestra", Str(.idVetroFinestra))
            writer.WriteAttributeString("idSogliaFinestra", Str(.idSogliaFinestra))
            writer.WriteAttributeString("idIsolanteFinestra", Str(.idIsolanteFinestra))
            writer.WriteAttributeString("SSogliaFinestra", Str(.SSogliaFinestra))
            writer.WriteAttributeString("SIsolanteFinestra", Str(.SIsolanteFinestra))
            writer.WriteAttributeString("LTelFinestra", Str(.LTelFinestra))
            writer.WriteAttributeString("HTelFinestra", Str(.HTelFinestra))
            writer.WriteAttributeString("AngoloRientrante", .AngoloRientrante)
            writer.WriteAttributeString("LMensolaCopertura", Str(.LMensolaCopertura))
            writer.WriteAttributeString("Htrave", Str(.Htrave))
            writer.WriteAttributeString("LTrave", Str(.LTrave))
            writer.WriteAttributeString("idMAtTrave", Str(.idMAtTrave))
            writer.WriteAttributeString("Trave", .Trave)
            writer.WriteAttributeString("AngoloCopertura", Str(.AngoloCopertura))
            ' idTerreno is stored under the attribute name idMatTerra, and the next six attributes
            ' also use names that differ from their properties; ReadXml looks up these same names,
            ' so renaming only one side loses the value.
            writer.WriteAttributeString("idMatTerra", Str(.idTerreno))
            writer.WriteAttributeString("idMatTraveTerra", Str(.idMatFondazione))
            writer.WriteAttributeString("TraveTerra", .Fondazione)
            writer.WriteAttributeString("LTraveTerra", Str(.LFondazione))
            writer.WriteAttributeString("HTraveTerra", Str(.HFondazione))
            writer.WriteAttributeString("lMensolaTerreno", Str(.lMensolaSuTerra))
            writer.WriteAttributeString("ProfonditaTerreno", Str(.hTerra))
            ' parmb is left out when the value is 0, and on read its absence leaves
            ' parametro_b_Terreno unchanged, which equals 0 only on a freshly constructed
            ' instance.
            If .parametro_b_Terreno <> 0 Then
                writer.WriteAttributeString("parmb", Str(.parametro_b_Terreno))
            End If
            'oline 7.3
            If .ZNR Then
                ' These three attributes are written only while ZNR is True, so ZNRPosizione and
                ' AmbienteEsterno are not stored when ZNR is False, whatever values they hold.
                writer.WriteAttributeString("znr", .ZNR)
                writer.WriteAttributeString("znrp", Str(.ZNRPosizione))
                writer.WriteAttributeString("amb", Str(.AmbienteEsterno))
            End If
            'online 8.0.7
            writer.WriteAttributeString("ttr", Str(.TipoTrave))
            writer.WriteAttributeString("str", Str(.StratoTrave))
            writer.WriteAttributeString("comp", Str(.compenetrazione))
            writer.WriteAttributeString("str2", Str(.StratoParete))
            writer.WriteAttributeString("str3", Str(.StratoBalcone))

            'online 8.1.1
            writer.WriteAttributeString("ltrl", .LtraveLock)
            ' From here on the attribute names are short codes, and each one must match the name
            ' that ReadXml tests with MoveToAttribute.
            writer.WriteAttributeString("l2", Str(.LFondazioneSup))
            writer.WriteAttributeString("h2", Str(.HFondazioneSup))
            writer.WriteAttributeString("df", Str(.DeltaYFondazione))
            writer.WriteAttributeString("al", Str(.AllineamentoHFondazione))
            writer.WriteAttributeString("v1", .Vespaio)
            writer.WriteAttributeString("v2", Str(.HVespaio))
            writer.WriteAttributeString("v3", Str(.HMagrone))
            writer.WriteAttributeString("v4", Str(.idMatMagrone))
            writer.WriteAttributeString("v5", Str(.TipoFondazione))
            writer.WriteAttributeString("v6", Str(.HMuretto))
            writer.WriteAttributeString("v7", .haMensola)
            writer.WriteAttributeString("v8", .HaMuretto)
            ' Integer settings such as TipoSerramento are written through implicit conversion
            ' instead of Str, so they carry no leading space, and ReadXml assigns the string
            ' straight back to the Integer property.
            writer.WriteAttributeString("v9", .TipoSerramento)
            writer.WriteAttributeString("v10", .TipoDavanzale)
            writer.WriteAttributeString("v11", .PosIsolanteFinestra)
            writer.WriteAttributeString("v12", Str(.LIsolanteFinestra))
            writer.WriteAttributeString("v13", Str(.SSogliaFinestraEsterno))
            writer.WriteAttributeString("v14", Str(.idSogliaFinestraEsterno))
            writer.WriteAttributeString("v15", .LIsolanteFinestraBloccato)
            writer.WriteAttributeString("v16", .PosTrave)

            writer.WriteAttributeString("v17", .idCassonetto)
            writer.WriteAttributeString("v18", .CassonettoIsolato)
            ' Trim removes the leading space that Str adds, and Val reads the value back the same
            ' way with or without that space.
            writer.WriteAttributeString("v19", Str(.CassonettoSisolamento).Trim)
            writer.WriteAttributeString("v20", .Cassonettoidsolamento)
            writer.WriteAttributeString("v21", .CassonettoidAria)


            writer.WriteAttributeString("v22", .idMatTaglioTermico)
            writer.WriteAttributeString("v23", Str(.spessoretagliotermico).Trim)
            ' No child nodes are written before this, so W is an empty element.
            writer.WriteEndElement()
        End With
    End Sub
    ''' <summary>
    ''' Acts only when the reader is on an element named W, the element WriteXml produces; on any
    ''' other node nothing is assigned and the reader is not advanced.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' If a value fails to convert, that property keeps its previous value and the remaining
        ' attributes are still read.
        On Error Resume Next
        If reader.Name = "W" Then
            Pilastro = reader.GetAttribute("Pilastro")
            ' Val reads the leading numeric part of the text and skips spaces, so the space added
            ' by Str does no harm and "12abc" would give 12; when a Double result is assigned to
            ' an Integer property such as idMatStruttura, it is rounded by the conversion.
            LStruttura = Val(reader.GetAttribute("LStruttura"))
            HStruttura = Val(reader.GetAttribute("HStruttura"))
            idMatStruttura = Val(reader.GetAttribute("idMatStruttura"))
            LIsolante1 = Val(reader.GetAttribute("LIsolante1"))
            LAggIsolante1 = Val(reader.GetAttribute("LAggIsolante1"))
            idMatIsolante1 = reader.GetAttribute("idMatIsolante1")
            PosIsolante1 = reader.GetAttribute("PosIsolante1")
            Fasciatura1 = reader.GetAttribute("Fasciatura1")
            LIsolante2 = Val(reader.GetAttribute("LIsolante2"))
            LAggIsolante2 = Val(reader.GetAttribute("LAggIsolante2"))
            idMatIsolante2 = reader.GetAttribute("idMatIsolante2")
            PosIsolante2 = reader.GetAttribute("PosIsolante2")
            Fasciatura2 = reader.GetAttribute("Fasciatura2")

            ' The two ids are assigned from the attribute text without Val, so the conversion
            ' happens when the text is assigned to the property.
            LStratoEst = Val(reader.GetAttribute("LStratoEst"))
            idMatStratoEst = reader.GetAttribute("idMatStratoEst")
            LStratoInt = Val(reader.GetAttribute("LStratoInt"))
            idMatStratoInt = reader.GetAttribute("idMatStratoInt")

            AngoloStrutturaPrincipale = Val(reader.GetAttribute("AngoloStrutturaPrincipale"))
            LBalcone = Val(reader.GetAttribute("LBalcone"))
            posizioneFinestra = Val(reader.GetAttribute("posizioneFinestra"))
            idMatTelaio = Val(reader.GetAttribute("idMatTelaio"))
            idVetroFinestra = Val(reader.GetAttribute("idVetroFinestra"))
            idSogliaFinestra = Val(reader.GetAttribute("idSogliaFinestra"))
            idIsolanteFinestra = Val(reader.GetAttribute("idIsolanteFinestra"))
            SSogliaFinestra = Val(reader.GetAttribute("SSogliaFinestra"))
            SIsolanteFinestra = Val(reader.GetAttribute("SIsolanteFinestra"))
            LTelFinestra = Val(reader.GetAttribute("LTelFinestra"))
            HTelFinestra = Val(reader.GetAttribute("HTelFinestra"))
            AngoloRientrante = reader.GetAttribute("AngoloRientrante")
            LMensolaCopertura = Val(reader.GetAttribute("LMensolaCopertura"))
            Htrave = Val(reader.GetAttribute("Htrave"))
            LTrave = Val(reader.GetAttribute("LTrave"))
            idMAtTrave = Val(reader.GetAttribute("idMAtTrave"))
            Trave = reader.GetAttribute("Trave")
            AngoloCopertura = Val(reader.GetAttribute("AngoloCopertura"))
            ' Uses the same renamed attribute names that WriteXml writes for the soil and
            ' foundation properties.
            idTerreno = Val(reader.GetAttribute("idMatTerra"))
            idMatFondazione = Val(reader.GetAttribute("idMatTraveTerra"))
            Fondazione = reader.GetAttribute("TraveTerra")
            LFondazione = Val(reader.GetAttribute("LTraveTerra"))
            HFondazione = Val(reader.GetAttribute("HTraveTerra"))
            lMensolaSuTerra = Val(reader.GetAttribute("lMensolaTerreno"))
            hTerra = Val(reader.GetAttribute("ProfonditaTerreno"))
            ' MoveToAttribute returns False when the attribute is absent, so the property keeps
            ' its current value; when it returns True it also leaves the reader on that attribute,
            ' which GetAttribute by name still handles.
            If reader.MoveToAttribute("parmb") Then parametro_b_Terreno = Val(reader.GetAttribute("parmb"))

            'oline 7.3
            If reader.MoveToAttribute("znr") Then ZNR = reader.GetAttribute("znr")
            ' znrp and amb exist only when ZNR was True at write time, so reading a W without them
            ' leaves ZNRPosizione and AmbienteEsterno at whatever this instance already holds.
            If reader.MoveToAttribute("znrp") Then ZNRPosizione = Val(reader.GetAttribute("znrp"))
            If reader.MoveToAttribute("amb") Then AmbienteEsterno = Val(reader.GetAttribute("amb"))

            'online 8.0.7
            If reader.MoveToAttribute("ttr") Then TipoTrave = Val(reader.GetAttribute("ttr"))
            If reader.MoveToAttribute("str") Then StratoTrave = Val(reader.GetAttribute("str"))
            If reader.MoveToAttribute("comp") Then compenetrazione = Val(reader.GetAttribute("comp"))
            If reader.MoveToAttribute("str2") Then StratoParete = Val(reader.GetAttribute("str2"))
            If reader.MoveToAttribute("str3") Then StratoBalcone = Val(reader.GetAttribute("str3"))

            'online 8.1.1
            If reader.MoveToAttribute("ltrl") Then LtraveLock = reader.GetAttribute("ltrl")
            If reader.MoveToAttribute("l2") Then LFondazioneSup = Val(reader.GetAttribute("l2"))
            If reader.MoveToAttribute("h2") Then HFondazioneSup = Val(reader.GetAttribute("h2"))
            If reader.MoveToAttribute("df") Then DeltaYFondazione = Val(reader.GetAttribute("df"))
            If reader.MoveToAttribute("al") Then AllineamentoHFondazione = Val(reader.GetAttribute("al"))
            If reader.MoveToAttribute("v1") Then Vespaio = reader.GetAttribute("v1")
            If reader.MoveToAttribute("v2") Then HVespaio = Val(reader.GetAttribute("v2"))
            If reader.MoveToAttribute("v3") Then HMagrone = Val(reader.GetAttribute("v3"))
            If reader.MoveToAttribute("v4") Then idMatMagrone = Val(reader.GetAttribute("v4"))
            If reader.MoveToAttribute("v5") Then TipoFondazione = Val(reader.GetAttribute("v5"))
            If reader.MoveToAttribute("v6") Then HMuretto = Val(reader.GetAttribute("v6"))
            If reader.MoveToAttribute("v7") Then haMensola = reader.GetAttribute("v7")
            If reader.MoveToAttribute("v8") Then HaMuretto = reader.GetAttribute("v8")
            If reader.MoveToAttribute("v9") Then TipoSerramento = reader.GetAttribute("v9")
            If reader.MoveToAttribute("v10") Then TipoDavanzale = reader.GetAttribute("v10")
            If reader.MoveToAttribute("v11") Then PosIsolanteFinestra = reader.GetAttribute("v11")
            If reader.MoveToAttribute("v12") Then LIsolanteFinestra = Val(reader.GetAttribute("v12"))
            If reader.MoveToAttribute("v13") Then SSogliaFinestraEsterno = Val(reader.GetAttribute("v13"))
            If reader.MoveToAttribute("v14") Then idSogliaFinestraEsterno = Val(reader.GetAttribute("v14"))
            If reader.MoveToAttribute("v15") Then LIsolanteFinestraBloccato = reader.GetAttribute("v15")
            If reader.MoveToAttribute("v16") Then PosTrave = reader.GetAttribute("v16")

            If reader.MoveToAttribute("v17") Then idCassonetto = reader.GetAttribute("v17")
            If reader.MoveToAttribute("v18") Then CassonettoIsolato = reader.GetAttribute("v18")
            If reader.MoveToAttribute("v19") Then CassonettoSisolamento = Val(reader.GetAttribute("v19"))
            If reader.MoveToAttribute("v20") Then Cassonettoidsolamento = reader.GetAttribute("v20")
            If reader.MoveToAttribute("v21") Then CassonettoidAria = reader.GetAttribute("v21")

            If reader.MoveToAttribute("v22") Then idMatTaglioTermico = reader.GetAttribute("v22")
            If reader.MoveToAttribute("v23") Then spessoretagliotermico = Val(reader.GetAttribute("v23"))

            ' ReadStartElement first moves the reader back from the attribute where the last
            ' successful MoveToAttribute left it to W, then reads past W; because W is written
            ' empty, this steps over the whole element.
            reader.ReadStartElement("W")
        End If
    End Sub
    ''' <summary>
    ''' Returning Nothing is the usual result for IXmlSerializable.GetSchema, and the XML shape is
    ''' defined only by WriteXml and ReadXml.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Property Pilastro As Boolean
    Public Property LStruttura As Double
    Public Property HStruttura As Double
    Public Property idMatStruttura As Integer
    Public Property LIsolante1 As Double
    Public Property Fasciatura1 As Integer
    Public Property LAggIsolante1 As Double
    ''' <summary>
    ''' idMatIsolante1 and the other Integer settings that WriteXml passes through Str reach the
    ''' property from the attribute text with the leading space still present.
    ''' </summary>
    Public Property idMatIsolante1 As Integer
    Public Property PosIsolante1 As Integer
    Public Property LIsolante2 As Double
    Public Property Fasciatura2 As Integer
    Public Property LAggIsolante2 As Double
    Public Property idMatIsolante2 As Integer
    Public Property PosIsolante2 As Integer
    Public Property LStratoEst As Double
    Public Property idMatStratoEst As Integer
    Public Property LStratoInt As Double
    Public Property idMatStratoInt As Integer
    Public Property compenetrazione As Double
    Public Property AngoloStrutturaPrincipale As Double

    Public Property LBalcone As Double

    Public Property TipoSerramento As Integer
    Public Property posizioneFinestra As Integer
    Public Property idMatTelaio As Integer
    Public Property idMatTaglioTermico As Integer
    Public Property idVetroFinestra As Integer
    ''' <summary>
    ''' idSogliaFinestra, idSogliaFinestraEsterno and idIsolanteFinestra are Double, unlike the
    ''' other ids, and they round-trip through Str and Val like the lengths do.
    ''' </summary>
    Public Property idSogliaFinestra As Double
    Public Property idSogliaFinestraEsterno As Double ' Definito da v14
    Public Property idIsolanteFinestra As Double
    Public Property SSogliaFinestra As Double
    Public Property SSogliaFinestraEsterno As Double ' Definito da v13
    Public Property SIsolanteFinestra As Double
    Public Property LIsolanteFinestra As Double
    Public Property PosIsolanteFinestra As Integer
    Public Property LTelFinestra As Double
    Public Property HTelFinestra As Double

    Public Property TipoDavanzale As Integer
    Public Property LIsolanteFinestraBloccato As Boolean ' Definito da v15
    Public Property AngoloRientrante As Boolean
    Public Property LMensolaCopertura As Double

    Public Property Trave As Boolean
    Public Property Htrave As Double
    Public Property spessoretagliotermico As Double
    Public Property LTrave As Double
    Public Property idMAtTrave As Integer
    Public Property PosTrave As Integer
    Public Property AngoloCopertura As Double
    Public Property TipoTrave As Integer
    Public Property StratoTrave As Integer
    Public Property StratoParete As Integer
    ''' <summary>
    ''' LtraveLock is an Integer, but it is written and read like the Boolean flags, through
    ''' implicit string conversion without Str or Val.
    ''' </summary>
    Public Property LtraveLock As Integer
    Public Property StratoBalcone As Integer

    ''' <summary>
    ''' idTerreno, idMatFondazione, Fondazione, LFondazione, HFondazione, lMensolaSuTerra and hTerra
    ''' are stored as idMatTerra, idMatTraveTerra, TraveTerra, LTraveTerra, HTraveTerra,
    ''' lMensolaTerreno and ProfonditaTerreno respectively.
    ''' </summary>
    Public Property idTerreno As Integer
    Public Property idMatFondazione As Integer
    Public Property Fondazione As Boolean
    Public Property LFondazione As Double
    Public Property HFondazione As Double
    Public Property HMuretto As Double
    Public Property HaMuretto As Boolean
    Public Property LFondazioneSup As Double
    Public Property HFondazioneSup As Double
    Public Property lMensolaSuTerra As Double
    Public Property hTerra As Double
    ''' <summary>
    ''' Stored as parmb, and only when the value is nonzero.
    ''' </summary>
    Public Property parametro_b_Terreno As Double


    Public Property DeltaYFondazione As Double
    Public Property AllineamentoHFondazione As Integer
    Public Property Vespaio As Boolean
    Public Property HVespaio As Double
    Public Property HMagrone As Double
    Public Property idMatMagrone As Integer
    Public Property TipoFondazione As Integer
    Public Property haMensola As Boolean

    ''' <summary>
    ''' ZNR decides whether ZNRPosizione and AmbienteEsterno are written at all.
    ''' </summary>
    Public Property ZNR As Boolean
    Public Property ZNRPosizione As Integer
    Public Property AmbienteEsterno As Integer

    ''' <summary>
    ''' The five values in this group are stored as v17 to v21, and only CassonettoSisolamento goes
    ''' through Str and Val.
    ''' </summary>
    Public Property idCassonetto As Integer
    Public Property CassonettoIsolato As Boolean
    Public Property CassonettoSisolamento As Double
    Public Property Cassonettoidsolamento As Integer
    Public Property CassonettoidAria As Integer
    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor; it leaves every property at 0 or
    ''' False, and those are the values any attribute missing from the XML will keep after ReadXml
    ''' on a new instance.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' MemberwiseClone copies every backing field, and since each one is a Boolean, Integer or
    ''' Double, the copy shares no state with the original and changing one never affects the other.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim objCopy As PonteTermicoFEM_Wizard
        objCopy = CType(Me.MemberwiseClone(),
                        PonteTermicoFEM_Wizard)

        Return objCopy
    End Function
End Class

End Namespace

' Gathers, for one building or one property unit, its identity and classification data plus one
' MassimaleIntervento per work type. The parameterless constructor fills Interventi with an entry
' for every enum value. The other two constructors chain to it before copying their source data,
' so a lookup by any defined type finds an entry. Costs are summed in with AddCostoIntervento and
' reset with Clear. WriteXml stores the header as attributes and each intervention with a positive
' cost as a child element "i". ReadXml overlays those children onto the pre-built entries.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi.Certificazione
<Serializable>
<Xml.Serialization.XmlRoot("MassimaleUI")>
Public Class MassimaleUI
    Implements ICloneable, Xml.Serialization.IXmlSerializable

    Public Property GUID As String
    Public Property Nome As String
    Public Property IRPEF As Boolean
    Public Property ONLUS As Boolean
    Public Property Classificazione As clProgetto.E_CLASSIFICAZIONE
    ''' <summary>
    ''' Turns the enum name into a dotted class, e.g. E_1_1 becomes "E.1.1".
    ''' </summary>
    Public ReadOnly Property Classe As String
        Get
            Return Classificazione.ToString.Replace("_", ".")
        End Get
    End Property
    Public ReadOnly Property Residenziale As Boolean
        Get
            ' Only classes E_1_1 and E_1_2 count as residential.
            Return Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1 OrElse Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_2
        End Get
    End Property
    Public Property NrUI As Integer
    Public Property NrPertinenze As Integer
    ''' <summary>
    ''' Units plus appurtenances, e.g. 4 units and 3 appurtenances give 7.
    ''' </summary>
    Public ReadOnly Property NrUI_Pertinenze As Integer
        Get
            Return NrUI + NrPertinenze
        End Get
    End Property
    Public Property Interventi As Dictionary(Of MassimaleIntervento.TipoInterventoMassimale, MassimaleIntervento)

    ''' <summary>
    ''' Default indexer, so ui(tipo) returns that type's Presente flag. It looks at the flag only,
    ''' never at an amount.
    ''' </summary>
    Default Public ReadOnly Property InterventoPresente(tipo As MassimaleIntervento.TipoInterventoMassimale) As Boolean
        Get
            Return Me.InterventoPresenteIgnoraCosto(tipo)
        End Get
    End Property

    Public ReadOnly Property InterventoPresenteIgnoraCosto(tipo As MassimaleIntervento.TipoInterventoMassimale) As Boolean
        Get
            ' The constructor adds a key for every enum value, so any defined type is found here.
            Return Me.Interventi(tipo).Presente
        End Get
    End Property
    Public Sub New()
        Interventi = New Dictionary(Of MassimaleIntervento.TipoInterventoMassimale, MassimaleIntervento)
        For Each tipo As MassimaleIntervento.TipoInterventoMassimale In [Enum].GetValues(GetType(MassimaleIntervento.TipoInterventoMassimale))
            Interventi.Add(tipo, New MassimaleIntervento(tipo))
        Next
    End Sub

    ''' <summary>
    ''' Amounts are added to what is already stored, so two calls for the same type sum up, and only
    ''' Clear sets them back to zero. SpesaMassima and PercentualeBonus are not touched.
    ''' </summary>
    Public Sub AddCostoIntervento(tipo As MassimaleIntervento.TipoInterventoMassimale, Costo As Single, IVA As Single, Optional AltriCosti As Single = 0, Optional RimanenzaMiTE As Single = 0, Optional Compenso As Single = 0)
        On Error Resume Next
        With Me.Interventi(tipo)
            .Costo += Costo
            .IVA += IVA
            .AltriCosti += AltriCosti
            .RimanenzaMiTE += RimanenzaMiTE
            .Compenso += Compenso
        End With
    End Sub

    Public Sub New(edificio As TERMOLOG.Archivi.Edificio.Edificio, detrazioni As ValutazioneDetrazioni)
        Me.New
        With edificio
            Me.GUID = .GUID
            ' The name comes from the first contained building when one exists, otherwise from a
            ' fixed resource text.
            If .Edifici.Count > 0 Then
                Me.Nome = .Edifici(0).Nome
            Else
                Me.Nome = My.Resources.Intero_edificio
            End If
            Me.IRPEF = detrazioni.DatiInput.IRPEF
            Me.ONLUS = detrazioni.DatiInput.ONLUS
            Me.Classificazione = detrazioni.DatiInput.Classificazione
            Me.NrUI = detrazioni.DatiInput.NrUI
            Me.NrPertinenze = detrazioni.DatiInput.NrPertinenze
        End With
    End Sub

    Public Sub New(UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare)
        Me.New
        With UI
            Me.GUID = .GUID
            Me.Nome = .Nome
            Me.IRPEF = .Dati_Aggiuntivi.SoggettoIRPEF
            Me.ONLUS = .BeneficiariBonus.ONLUS
            Me.Classificazione = .function_DestinazioneUso(ClGlobal.prog)
            ' A single unit counts as one, together with its own number of appurtenances.
            Me.NrUI = 1
            Me.NrPertinenze = .Dati_Aggiuntivi.Pertinenze
        End With
    End Sub

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        ' The header is read while the reader sits on the start tag. If isOnlus is missing, ONLUS
        ' keeps its current value.
        Me.GUID = reader.GetAttribute("g")
        Me.Nome = reader.GetAttribute("n")
        Me.IRPEF = CBool(reader.GetAttribute("isIrpef"))
        If reader.MoveToAttribute("isOnlus") Then
            Me.ONLUS = CBool(reader.GetAttribute("isOnlus"))
        End If

        ' dest and the counts are stored as numbers, so Val followed by CInt restores them.
        Me.Classificazione = CInt(Val(reader.GetAttribute("dest")))
        Me.NrUI = CInt(Val(reader.GetAttribute("nrUI")))
        Me.NrPertinenze = CInt(Val(reader.GetAttribute("nrPert")))
        ' Consumes the start tag so the loop begins on the first child.
        reader.ReadStartElement()

        While reader.Name = "i"
            ' The type given here is a placeholder, because ReadXml overwrites it from the tipo
            ' attribute.
            Dim int As New MassimaleIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture)

            int.ReadXml(reader)
            ' The child's ReadXml may leave the reader on an attribute. ReadStartElement moves
            ' back to the element and consumes its start tag, which for an empty <i/> consumes the
            ' whole element.
            reader.ReadStartElement("i")
            ' A non-empty "i" element also needs its end tag consumed before the next sibling can
            ' be tested.
            If reader.Name = "i" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            ' Replaces the pre-built entry of the same type. Types absent from the XML keep their
            ' zeroed entries.
            Me.Interventi(int.TipoIntervento) = int
        End While

        If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteAttributeString("g", Me.GUID)
        writer.WriteAttributeString("n", Me.Nome)
        writer.WriteAttributeString("isIrpef", Str(Me.IRPEF))
        writer.WriteAttributeString("isOnlus", Str(Me.ONLUS))
        writer.WriteAttributeString("dest", Me.Classificazione)
        writer.WriteAttributeString("nrUI", Str(Me.NrUI))
        writer.WriteAttributeString("nrPert", Str(Me.NrPertinenze))

        For Each int As MassimaleIntervento In Me.Interventi.Values
            ' Only interventions with a positive Costo are written. On reading, the rest come back
            ' as the constructor's zeroed entries, so their other amounts and flags are not
            ' stored.
            If int.Costo > 0 Then
                writer.WriteStartElement("i")
                int.WriteXml(writer)
                writer.WriteEndElement()
            End If
        Next
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim UI As New MassimaleUI
        UI.GUID = Me.GUID
        UI.Nome = Me.Nome
        UI.IRPEF = Me.IRPEF
        UI.ONLUS = Me.ONLUS
        UI.Classificazione = Me.Classificazione
        UI.NrUI = Me.NrUI
        UI.NrPertinenze = Me.NrPertinenze
        For Each tipo As MassimaleIntervento.TipoInterventoMassimale In Me.Interventi.Keys
            ' Each intervention is cloned, so the copy shares no MassimaleIntervento object with
            ' the original.
            UI.Interventi(tipo) = Me.Interventi(tipo).Clone
        Next
        Return UI
    End Function

    Public Sub Clear()
        ' Clears each entry in place, so the dictionary keeps all its keys.
        For Each int As MassimaleIntervento In Me.Interventi.Values
            int.Clear()
        Next
    End Sub
End Class

End Namespace

' Holds the amounts for one kind of work and derives from them the capped spending, the deduction
' and what is left to pay. The stored amounts (cost, other costs, VAT, fee, MiTE remainder,
' spending cap, bonus percentage) feed a chain of read-only properties: total cost, then capped
' spending, then deduction, then remainder. ReadXml and WriteXml handle only attributes on an
' element that the caller opens and closes. Clone copies the same stored fields into a new
' instance. The constructor zeroes the amounts through Clear.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi.Certificazione
<Serializable>
<Xml.Serialization.XmlRoot("MassimaleIntervento")>
Public Class MassimaleIntervento
    Implements ICloneable, Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Values 0 to 14 follow declaration order, and the last four are fixed at 15 to 18, so no two
    ''' members share a value. MassimaleUI builds one entry for every value.
    ''' </summary>
    Enum TipoInterventoMassimale
        Strutture
        Serramenti
        Schermature
        Strutture_Serramenti
        Serramenti_Schermature
        Generatore
        SolareTermico
        Fotovoltaico
        Batterie
        Colonnine
        BACS
        Barriere
        Illuminazione
        StruttureZNR
        Totale
        ' named by part 021 (the spending-cap page: the building's driving Superbonus work, the building's and the unit's other works)
        SUPER_EDIFICIO = 15
        SDF_EDIFICIO = 16
        SDF_UI = 17
        ' named by 021's Ecobonus code list (frmTermolog: IM04, mechanical ventilation)
        Ventilazione = 18
    End Enum

    ''' <summary>
    ''' Returns the display label of a work type. The labels contain &lt;br/&gt; breaks, so they are
    ''' meant for HTML output. Types from SUPER_EDIFICIO onward fall to Case Else and get an empty
    ''' string.
    ''' </summary>
    Public Shared Function TipoInterventoToString(tipo As TipoInterventoMassimale) As String
        On Error Resume Next
        Select Case tipo
            Case TipoInterventoMassimale.Strutture
                Return "Isolamento delle strutture opache"
            Case TipoInterventoMassimale.Serramenti
                Return "Sostituzione serramenti"
            Case TipoInterventoMassimale.Schermature
                Return "Installazione di schermature e<br/>chiusure oscuranti"
            Case TipoInterventoMassimale.Strutture_Serramenti
                Return "Isolamento delle strutture opache e<br/>Sostituzione serramenti"
            Case TipoInterventoMassimale.Serramenti_Schermature
                Return "Sostituzione serramenti e<br/>installazione di schermature"
            Case TipoInterventoMassimale.Generatore
                Return "Sostituzione della centrale termica"
            Case TipoInterventoMassimale.SolareTermico
                Return "Installazione di pannelli solari termici"
            Case TipoInterventoMassimale.Fotovoltaico
                Return "Installazione di pannelli fotovoltaici"
            Case TipoInterventoMassimale.Batterie
                Return "Installazione di batterie di accumulo"
            Case TipoInterventoMassimale.Colonnine
                Return "Installazione di colonnine di ricarica"
            Case TipoInterventoMassimale.BACS
                Return "Installazione BACS"
            Case TipoInterventoMassimale.Barriere
                Return "Eliminazione barriere architettoniche"
            Case TipoInterventoMassimale.Illuminazione
                Return "Intervento di relamping"
            Case TipoInterventoMassimale.StruttureZNR
                Return "Isolamento delle strutture di ZNR"
            Case TipoInterventoMassimale.Totale
                Return "Totale degli interventi"
            Case Else
                Return String.Empty
        End Select
    End Function

    Public Sub New(tipo As TipoInterventoMassimale)
        Me.TipoIntervento = tipo
        Me.Clear()
    End Sub

    Public Property TipoIntervento As TipoInterventoMassimale
    Public ReadOnly Property Intervento As String
        Get
            Return MassimaleIntervento.TipoInterventoToString(Me.TipoIntervento)
        End Get
    End Property

    Public Property Costo As Single
    Public Property AltriCosti As Single
    Public Property IVA As Single
    Public Property Compenso As Single
    ''' <summary>
    ''' Remainder that is supplied from outside and stored as given, not derived. Rimanenza adds it
    ''' unchanged to the derived RimanenzaNonMiTE.
    ''' </summary>
    Public Property RimanenzaMiTE As Single
    ''' <summary>
    ''' Sum of the four stored amounts, e.g. 10000 + 500 + 2200 + 300 = 13000.
    ''' </summary>
    Public ReadOnly Property CostoComplessivo As Single
        Get
            Return Me.Costo + Me.AltriCosti + Me.IVA + Me.Compenso
        End Get
    End Property
    Public Property SpesaMassima As Single
    Public ReadOnly Property SpesaDetraibile As Single
        Get
            ' Spending counted for the bonus is capped by SpesaMassima: with a total of 13000 and
            ' a cap of 12000 it is 12000, and with a cap of 15000 it is 13000.
            Return Math.Min(Me.CostoComplessivo, Me.SpesaMassima)
        End Get
    End Property
    Public ReadOnly Property Detrazione As Single
        Get
            ' PercentualeBonus is a percentage, not a fraction. For example, 65 on 12000 gives
            ' 7800. Nothing here limits it to 100.
            Return Me.SpesaDetraibile * Me.PercentualeBonus / 100.0
        End Get
    End Property
    Public ReadOnly Property RimanenzaNonMiTE As Single
        Get
            ' The deduction is capped by the eligible spending. At 110 percent on 12000 the
            ' deduction is 13200, so detr becomes 12000 and the remainder is 13000 - 12000 = 1000.
            Dim detr As Single = Math.Min(Me.Detrazione, Me.SpesaDetraibile)
            ' Returns zero instead of a negative remainder when the deduction covers the whole
            ' cost. With the 65 percent example the result is 13000 - 7800 = 5200.
            If Me.CostoComplessivo <= detr Then Return 0
            Return Me.CostoComplessivo - detr
        End Get
    End Property
    Public ReadOnly Property Rimanenza As Single
        Get
            Return Me.RimanenzaMiTE + Me.RimanenzaNonMiTE
        End Get
    End Property
    ''' <summary>
    ''' Flag read by MassimaleUI's indexer. It is separate from the amounts, so a type can be
    ''' present with zero cost.
    ''' </summary>
    Public Property Presente As Boolean
    Public Property PercentualeBonus As Single

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        ' Attributes tested with MoveToAttribute may be absent, and then keep their current
        ' values. The other attributes are read unconditionally. MoveToAttribute leaves the reader
        ' on an attribute, so the caller must return to content before reading on.
        On Error Resume Next
        ' tipo holds the enum's number, as WriteXml writes it.
        Me.TipoIntervento = CInt(reader.GetAttribute("tipo"))
        Me.Costo = Val(reader.GetAttribute("c"))
        If reader.MoveToAttribute("ac") Then Me.AltriCosti = Val(reader.GetAttribute("ac"))
        If reader.MoveToAttribute("iva") Then Me.IVA = Val(reader.GetAttribute("iva"))
        Me.Compenso = Val(reader.GetAttribute("comp"))
        If reader.MoveToAttribute("rm") Then Me.RimanenzaMiTE = Val(reader.GetAttribute("rm"))
        Me.SpesaMassima = Val(reader.GetAttribute("spesaMax"))
        ' p holds the text that Str gives for a Boolean, and CBool turns it back.
        Me.Presente = CBool(reader.GetAttribute("p"))
        If reader.MoveToAttribute("b") Then Me.PercentualeBonus = Val(reader.GetAttribute("b"))

        If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        ' The enum goes out as its number. The amounts go through Str, which always uses a period
        ' as decimal separator, and ReadXml's Val parses them the same way in any culture.
        writer.WriteAttributeString("tipo", Me.TipoIntervento)
        writer.WriteAttributeString("c", Str(Me.Costo))
        writer.WriteAttributeString("ac", Str(Me.AltriCosti))
        writer.WriteAttributeString("iva", Str(Me.IVA))
        writer.WriteAttributeString("comp", Str(Me.Compenso))
        writer.WriteAttributeString("rm", Str(Me.RimanenzaMiTE))
        writer.WriteAttributeString("spesaMax", Str(Me.SpesaMassima))
        writer.WriteAttributeString("p", Str(Me.Presente))
        writer.WriteAttributeString("b", Str(Me.PercentualeBonus))
    End Sub

    ''' <summary>
    ''' Only stored fields are copied. The derived properties recompute from them in the copy.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim int As New MassimaleIntervento(Me.TipoIntervento)
        int.Costo = Me.Costo
        int.AltriCosti = Me.AltriCosti
        int.IVA = Me.IVA
        int.Compenso = Me.Compenso
        int.RimanenzaMiTE = Me.RimanenzaMiTE
        int.SpesaMassima = Me.SpesaMassima
        int.Presente = Me.Presente
        int.PercentualeBonus = Me.PercentualeBonus
        Return int
    End Function

    ''' <summary>
    ''' Resets the amounts and the Presente flag. TipoIntervento and PercentualeBonus are left as
    ''' they are.
    ''' </summary>
    Public Sub Clear()
        Costo = 0
        AltriCosti = 0
        IVA = 0
        Compenso = 0
        RimanenzaMiTE = 0
        SpesaMassima = 0
        Presente = False
    End Sub
End Class

End Namespace

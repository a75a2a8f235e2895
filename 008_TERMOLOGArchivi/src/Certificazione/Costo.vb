' Holds cost records for a certification calculation and saves them as hand-written XML. clCosto
' describes one cost item with maintenance and disposal parts, and clCosti keeps a list of them
' under a wrapper element the caller names. clCosto_Calcolo and clCosti_Calcolo do the same for
' typed cost rows under a fixed CostiCalcolo element. Each list's ReadXml creates fresh items and
' lets each item read its own sibling elements in sequence, so writer and reader must use the same
' element order. clCostoIntervento stands apart: it derives several totals from unit prices,
' counts and extras, and has no XML methods of its own.
Imports System.Xml.Serialization

Namespace Certificazione

    ''' <summary>
    ''' One cost item. Numbers are written with Str and read back with Val, which both use a period
    ''' as the decimal separator whatever the culture, so a file reads the same on any machine.
    ''' </summary>
    Public Class clCosto
        Implements ICloneable
        Implements IXmlSerializable

        Public Property GUID As String
        Public Property Descrizione As String
        Private pco As Double
        Public Property Costo As Double
            Get
                Return pco
            End Get
            Set(value As Double)
                pco = value
                If Double.IsInfinity(pco) Then pco = pco
            End Set
        End Property
        Public Property Quantita As Double
        Public Property VitaUtile As Integer

        Public Property Anno As Integer
        Public Property TassoCrescita As Double
        Public Property CostoManutenzione_Fisso As Double
        Public Property CostoManutenzione_Perc As Double
        Public Property CostoManutenzione_Incremento As Double
        Public Property CostoSmaltimento_Fisso As Double
        Public Property CostoSmaltimento_Perc As Double
        Public Property CostoSmaltimento_Incremento As Double
        Public Property Detraibile As Boolean
        Public Property Eliminabile As Boolean
        ''' <summary>
        ''' True when either maintenance amount is non-zero; CostoManutenzione_Incremento alone does
        ''' not count, so an item with only an increment reports no maintenance.
        ''' </summary>
        Public ReadOnly Property HaManutenzione As Boolean
            Get
                Return CostoManutenzione_Fisso <> 0 OrElse CostoManutenzione_Perc <> 0
            End Get
        End Property
        ''' <summary>
        ''' Same test for disposal: only the fixed and percentage amounts count, not the increment.
        ''' </summary>
        Public ReadOnly Property HaSmaltimento As Boolean
            Get
                Return CostoSmaltimento_Fisso <> 0 OrElse CostoSmaltimento_Perc <> 0
            End Get
        End Property

        ''' <summary>
        ''' These defaults matter to ReadXml, because optional elements that are absent keep them.
        ''' New items start with Eliminabile True, so RimuoviNonEliminabile and TrovaNonEliminabile
        ''' ignore them until it is set to False.
        ''' </summary>
        Public Sub New()
            GUID = System.Guid.NewGuid.ToString
            Descrizione = ""
            Costo = 0
            Quantita = 1
            VitaUtile = 20 ' anni

            Anno = 0
            TassoCrescita = 0
            CostoManutenzione_Fisso = 0
            CostoManutenzione_Perc = 0
            CostoManutenzione_Incremento = 0
            CostoSmaltimento_Fisso = 0
            CostoSmaltimento_Perc = 0
            CostoSmaltimento_Incremento = 0
            Detraibile = False
            Eliminabile = True


        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
        ''' <summary>
        ''' Reads one item's elements as siblings at the current reader position; the item has no
        ''' wrapper element of its own. The first five elements and the last two are always read.
        ''' The eight middle ones are optional, and each is read only when the reader is on that
        ''' exact name, so they must arrive in the order WriteXml emits them. With On Error Resume
        ''' Next, a failed read skips to the next statement and leaves that property at its earlier
        ''' value.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

            On Error Resume Next
            GUID = reader.ReadElementString("GUID")
            Descrizione = reader.ReadElementString("Descrizione")
            Costo = Val(reader.ReadElementString("Costo"))
            Quantita = Val(reader.ReadElementString("Quantita"))
            ' Val returns a Double, which is converted implicitly to the Integer VitaUtile.
            VitaUtile = Val(reader.ReadElementString("VitaUtile"))

            ' Example: if Anno was 0 when written, there is no Anno element. The reader is then on
            ' TassoCrescita or a later element, this test fails, and Anno keeps the constructor's
            ' 0.
            If reader.Name = "Anno" Then Anno = Val(reader.ReadElementString("Anno"))
            If reader.Name = "TassoCrescita" Then TassoCrescita = Val(reader.ReadElementString("TassoCrescita"))
            If reader.Name = "CostoManutenzione_Fisso" Then CostoManutenzione_Fisso = Val(reader.ReadElementString("CostoManutenzione_Fisso"))
            If reader.Name = "CostoManutenzione_Perc" Then CostoManutenzione_Perc = Val(reader.ReadElementString("CostoManutenzione_Perc"))
            If reader.Name = "CostoManutenzione_Incremento" Then CostoManutenzione_Incremento = Val(reader.ReadElementString("CostoManutenzione_Incremento"))
            If reader.Name = "CostoSmaltimento_Fisso" Then CostoSmaltimento_Fisso = Val(reader.ReadElementString("CostoSmaltimento_Fisso"))
            If reader.Name = "CostoSmaltimento_Perc" Then CostoSmaltimento_Perc = Val(reader.ReadElementString("CostoSmaltimento_Perc"))
            If reader.Name = "CostoSmaltimento_Incremento" Then CostoSmaltimento_Incremento = Val(reader.ReadElementString("CostoSmaltimento_Incremento"))
            ' The element text, such as "True", is converted to Boolean implicitly.
            Detraibile = reader.ReadElementString("Detraibile")
            Eliminabile = reader.ReadElementString("Eliminabile")
        End Sub
        ''' <summary>
        ''' Writes the elements ReadXml expects, in the same order. The eight optional fields are
        ''' left out when they are zero, and reading restores them as 0 from the constructor.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteElementString("GUID", GUID)
            writer.WriteElementString("Descrizione", Descrizione)
            ' Str puts a leading space before non-negative numbers, so 12.5 becomes " 12.5"; Val
            ' ignores that space on read.
            writer.WriteElementString("Costo", Str(Costo))
            writer.WriteElementString("Quantita", Str(Quantita))
            writer.WriteElementString("VitaUtile", Str(VitaUtile))

            If Anno <> 0 Then writer.WriteElementString("Anno", Str(Anno))
            If TassoCrescita <> 0 Then writer.WriteElementString("TassoCrescita", Str(TassoCrescita))
            If CostoManutenzione_Fisso <> 0 Then writer.WriteElementString("CostoManutenzione_Fisso", Str(CostoManutenzione_Fisso))
            If CostoManutenzione_Perc <> 0 Then writer.WriteElementString("CostoManutenzione_Perc", Str(CostoManutenzione_Perc))
            If CostoManutenzione_Incremento <> 0 Then writer.WriteElementString("CostoManutenzione_Incremento", Str(CostoManutenzione_Incremento))
            If CostoSmaltimento_Fisso <> 0 Then writer.WriteElementString("CostoSmaltimento_Fisso", Str(CostoSmaltimento_Fisso))
            If CostoSmaltimento_Perc <> 0 Then writer.WriteElementString("CostoSmaltimento_Perc", Str(CostoSmaltimento_Perc))
            If CostoSmaltimento_Incremento <> 0 Then writer.WriteElementString("CostoSmaltimento_Incremento", Str(CostoSmaltimento_Incremento))
            writer.WriteElementString("Detraibile", Str(Detraibile))
            writer.WriteElementString("Eliminabile", Str(Eliminabile))
        End Sub
        ''' <summary>
        ''' Copies every stored field into a new clCosto, including the GUID, so the clone carries
        ''' the same identity string as its source.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            Dim c As New clCosto
            c.GUID = GUID
            c.Descrizione = Descrizione
            c.Costo = Costo
            c.Quantita = Quantita
            c.VitaUtile = VitaUtile
            c.Anno = Anno
            c.TassoCrescita = TassoCrescita
            c.CostoManutenzione_Fisso = CostoManutenzione_Fisso
            c.CostoManutenzione_Perc = CostoManutenzione_Perc
            c.CostoManutenzione_Incremento = CostoManutenzione_Incremento
            c.CostoSmaltimento_Fisso = CostoSmaltimento_Fisso
            c.CostoSmaltimento_Perc = CostoSmaltimento_Perc
            c.CostoSmaltimento_Incremento = CostoSmaltimento_Incremento
            c.Detraibile = Detraibile
            c.Eliminabile = Eliminabile
            Return c
        End Function
    End Class


    ''' <summary>
    ''' A list of clCosto stored under an element whose name the caller passes as chiave, so one
    ''' document can hold several separate cost lists.
    ''' </summary>
    Public Class clCosti
        Inherits List(Of clCosto)

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Expects the reader on the chiave start element; otherwise the list is only cleared.
        ''' Items have no wrapper, so each GUID element marks the start of the next item. The loop
        ''' stops at the first other name, normally the closing chiave tag that ReadEndElement
        ''' consumes.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader, ByVal chiave As String)

            On Error Resume Next
            Me.Clear()
            If reader.Name = chiave Then
                reader.ReadStartElement(chiave)
                Do While reader.Name = "GUID"
                    Dim c As New clCosto
                    c.ReadXml(reader)
                    Add(c)
                Loop
                reader.ReadEndElement()
            End If

        End Sub
        Public Sub WriteXml(writer As System.Xml.XmlWriter, ByVal chiave As String)
            On Error Resume Next
            ' An empty list writes nothing, not even an empty wrapper. On read, the reader is then
            ' not on chiave and the list stays empty.
            If Me.Count = 0 Then Exit Sub

            writer.WriteStartElement(chiave)

            For Each c As clCosto In Me
                c.WriteXml(writer)
            Next

            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Removes only the first item whose Descrizione matches exactly and whose Eliminabile is
        ''' False. Items with Eliminabile True are never removed here, even with the same
        ''' description, and no match leaves the list unchanged.
        ''' </summary>
        Public Sub RimuoviNonEliminabile(ByVal descrizione As String)
            ' rimuove un costo non eliminabile
            On Error Resume Next
            ' i stays -1 when nothing matches, and the guard below then skips the removal.
            Dim i As Integer = -1
            For k As Integer = 0 To Count - 1
                If Me.Item(k).Descrizione = descrizione AndAlso Not Me.Item(k).Eliminabile Then
                    i = k
                    Exit For
                End If
            Next
            If i >= 0 Then Me.RemoveAt(i)
        End Sub
    
        ''' <summary>
        ''' Returns the instance held in the list, so changes the caller makes show up in the list.
        ''' Returns Nothing when no item matches.
        ''' </summary>
        Public Function TrovaNonEliminabile(ByVal descrizione As String) As clCosto
            ' trova un costo non eliminabile
            On Error Resume Next
            For Each c As clCosto In Me
                If c.Descrizione = descrizione AndAlso Not c.Eliminabile Then
                    Return c
                End If
            Next
            Return Nothing
        End Function
    End Class


    ''' <summary>
    ''' A typed calculation row: a description, a category from E_TIPO_COSTO, an amount, a range of
    ''' years and a growth rate.
    ''' </summary>
    Public Class clCosto_Calcolo
        Implements ICloneable
        Implements IXmlSerializable

        ''' <summary>
        ''' Stored in XML as its integer value, so reordering or renumbering the members changes
        ''' what existing files mean; ValoriFinali is fixed at 6.
        ''' </summary>
        Public Enum E_TIPO_COSTO
            <ComponentModel.Description("Costi iniziali")> CostiIniziali
            <ComponentModel.Description("Costi periodici")> CostiPeriodici
            <ComponentModel.Description("Ricavi periodici")> RicaviPeriodici
            <ComponentModel.Description("Costi una tantum")> CostiUnaTantum
            <ComponentModel.Description("Costi di smaltimento")> CostiSmaltimento
            <ComponentModel.Description("Incentivi-Prestiti-Flussi di cassa")> Incentivi
            ' named by part 024 (PDC)
            <ComponentModel.Description("Valori finali")> ValoriFinali = 6
        End Enum

        Public Property Descrizione As String
        Public Property Tipo As E_TIPO_COSTO

        Public Property Costo As Double
        Public Property AnnoFine As Integer
        Public Property AnnoInizio As Integer
        Public Property TassoCrescita As Double

        Public Sub New()
            Descrizione = ""
            Tipo = E_TIPO_COSTO.CostiIniziali
            Costo = 0
            AnnoFine = 0
            AnnoInizio = 0
            TassoCrescita = 0
        End Sub
       
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
        ''' <summary>
        ''' Descrizione and Tipo are required and come first. The four numeric fields are optional
        ''' and are read only in this order. Tipo goes through Val and an implicit conversion, so
        ''' the text "3" becomes CostiUnaTantum.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

            On Error Resume Next
            Descrizione = reader.ReadElementString("Descrizione")
            Tipo = Val(reader.ReadElementString("Tipo"))

            If reader.Name = "Costo" Then Costo = Val(reader.ReadElementString("Costo"))
            If reader.Name = "AnnoFine" Then AnnoFine = Val(reader.ReadElementString("AnnoFine"))
            If reader.Name = "AnnoInizio" Then AnnoInizio = Val(reader.ReadElementString("AnnoInizio"))
            If reader.Name = "TassoCrescita" Then TassoCrescita = Val(reader.ReadElementString("TassoCrescita"))

        End Sub
        ''' <summary>
        ''' Tipo is always written as its integer value. Zero numeric fields are left out, and
        ''' reading into a fresh instance restores them as 0 from the constructor.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteElementString("Descrizione", Descrizione)
            writer.WriteElementString("Tipo", CInt(Tipo).ToString)
            If Costo <> 0 Then writer.WriteElementString("Costo", Str(Costo))
            If AnnoFine <> 0 Then writer.WriteElementString("AnnoFine", Str(AnnoFine))
            If AnnoInizio <> 0 Then writer.WriteElementString("AnnoInizio", Str(AnnoInizio))
            If TassoCrescita <> 0 Then writer.WriteElementString("TassoCrescita", Str(TassoCrescita))
           
        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            Dim c As New clCosto_Calcolo
            c.Descrizione = Descrizione
            c.Tipo = Tipo
            c.Costo = Costo
            c.AnnoFine = AnnoFine
            c.AnnoInizio = AnnoInizio
            c.TassoCrescita = TassoCrescita
            Return c
        End Function

    End Class


    ''' <summary>
    ''' Same pattern as clCosti, but the wrapper name is fixed as CostiCalcolo.
    ''' </summary>
    Public Class clCosti_Calcolo
        Inherits List(Of clCosto_Calcolo)

        Public Sub New()
        End Sub
        Public Sub ReadXml(reader As System.Xml.XmlReader)

            On Error Resume Next
            Me.Clear()
            If reader.Name = "CostiCalcolo" Then
                reader.ReadStartElement("CostiCalcolo")
                ' Descrizione is the first element each row writes, so it marks where the next row
                ' starts.
                Do While reader.Name = "Descrizione"
                    Dim c As New clCosto_Calcolo
                    c.ReadXml(reader)
                    Add(c)
                Loop
                reader.ReadEndElement()
            End If

        End Sub
        Public Sub WriteXml(writer As System.Xml.XmlWriter)
            On Error Resume Next
            If Me.Count = 0 Then Exit Sub

            writer.WriteStartElement("CostiCalcolo")

            For Each c As clCosto_Calcolo In Me
                c.WriteXml(writer)
            Next

            writer.WriteEndElement()
        End Sub

    End Class


    ''' <summary>
    ''' One intervention cost, built from unit price times quantity plus element price times element
    ''' count. It is marked Serializable and can be cloned.
    ''' </summary>
    <Serializable>
    Public Class clCostoIntervento ' Costo
        Implements System.ICloneable

        Public Property CostoUnitario As Single
        Public Property Quantita As Single
        Public Property CostoElemento As Single
        Public Property NrElementi As Single
        Public Property CostoAggiuntivo As Single
        Public Property CategoriaMiTE As BonusFiscali.MiTE.E_CATEGORIA_MITE
        ''' <summary>
        ''' True both for NC, which the constructor sets, and for NonPrevisto.
        ''' </summary>
        Public ReadOnly Property CategoriaMiTE_NonPrevista As Boolean
            Get
                Return CategoriaMiTE = BonusFiscali.MiTE.E_CATEGORIA_MITE.NC OrElse CategoriaMiTE = BonusFiscali.MiTE.E_CATEGORIA_MITE.NonPrevisto
            End Get
        End Property
        Public Property CostoNonMiTE As Single
        Public Property IVA As Single

        ''' <summary>
        ''' Base cost without extras, the non-MiTE part or IVA. Example: CostoUnitario 10, Quantita
        ''' 3, CostoElemento 50, NrElementi 2 gives 30 + 100 = 130.
        ''' </summary>
        Public ReadOnly Property Costo As Single
            Get
                Return CostoUnitario * Quantita + CostoElemento * NrElementi
            End Get
        End Property
        ''' <summary>
        ''' Base cost plus CostoAggiuntivo; with CostoAggiuntivo 5, the example above gives 135.
        ''' </summary>
        Public ReadOnly Property CostoMiTE As Single
            Get
                Return CostoUnitario * Quantita + CostoElemento * NrElementi + CostoAggiuntivo
            End Get
        End Property
        ''' <summary>
        ''' CostoAggiuntivo is counted here and also in CostoMiTE. With CostoNonMiTE 20 and
        ''' CostoAggiuntivo 5, this gives 25.
        ''' </summary>
        Public ReadOnly Property CostoAltri As Single
            Get
                Return CostoAggiuntivo + CostoNonMiTE
            End Get
        End Property
        ''' <summary>
        ''' Continuing the example: 135 + 20 + IVA 22 = 177.
        ''' </summary>
        Public ReadOnly Property CostoTotale As Single
            Get
                Return CostoMiTE + CostoNonMiTE + IVA
            End Get
        End Property
        ''' <summary>
        ''' Quantita and NrElementi start at 1, so setting only CostoUnitario makes Costo equal to
        ''' it: 100 * 1 + 0 * 1 = 100.
        ''' </summary>
        Public Sub New()
            Quantita = 1
            NrElementi = 1
            CategoriaMiTE = BonusFiscali.MiTE.E_CATEGORIA_MITE.NC
        End Sub
        ''' <summary>
        ''' Copies only the stored fields; the derived totals are recomputed from them in the copy.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            Dim c As New clCostoIntervento
            c.CostoUnitario = CostoUnitario
            c.Quantita = Quantita
            c.CostoElemento = CostoElemento
            c.NrElementi = NrElementi
            c.CostoAggiuntivo = CostoAggiuntivo
            c.CategoriaMiTE = CategoriaMiTE
            c.CostoNonMiTE = CostoNonMiTE
            c.IVA = IVA
            Return c
        End Function
    End Class

End Namespace

' Classifies an energy renovation for tax-bonus purposes by comparing the dispersing area touched
' by replaced structures with the total dispersing area of the building or of one property unit.
' PreparaPerVerifica fills the total area, the generator and solar flags and a list of
' CongruitàStruttura entries from a scenario's replacements, then builds two sets of
' HTML-formatted Italian notes. The percentage, threshold and intervention-type properties are
' recomputed on every read from that list and total, so they reflect whatever the last preparation
' or XML load left. Both classes implement IXmlSerializable by hand, writing numbers as attributes
' with Str and reading them back with Val.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Strumenti
Namespace BonusFiscali
''' <summary>
''' Serialized under a root element named Congruità; its attributes and child list are produced and
''' consumed only by WriteXml and ReadXml below.
''' </summary>
<Serializable()> _
<XmlRoot("Congruità")> _
Public Class clCongruitàIntervento
    Implements IXmlSerializable

    ''' <summary>
    ''' Superficie disperdente totale
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property SupDispTOT As Double = 0
    ''' <summary>
    ''' Superficie totale interventi
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property SuperficieIntervento() As Double
        Get
            ' With no list, or an empty one, the intervention area is 0, which makes
            ' PercentualeIntervento 0 and Minore25 true.
            If CongruitàStrutture Is Nothing OrElse CongruitàStrutture.Count = 0 Then Return 0

            Dim _tot As Double = 0

            For Each st As CongruitàStruttura In CongruitàStrutture
                ' Only entries with Perc above 0 are counted; PreparaPerVerifica sets Perc only
                ' for horizontal replaced structures, so vertical ones and inner glass-pack
                ' entries add nothing to this sum.
                If st.Perc > 0 Then _tot += st.Sup
            Next

            Return _tot
        End Get
    End Property
    ''' <summary>
    ''' Superficie totale interventi (SOLO OPACHE)
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property SuperficieInterventoOpache() As Double
        Get
            If CongruitàStrutture Is Nothing OrElse CongruitàStrutture.Count = 0 Then Return 0

            Dim _tot As Double = 0

            For Each st As CongruitàStruttura In CongruitàStrutture
                ' Same filter as SuperficieIntervento plus IsOpaca, so an opaque entry of 60 and a
                ' horizontal window of 30 give 90 there but 60 here.
                If st.Perc > 0 AndAlso st.IsOpaca Then _tot += st.Sup
            Next

            Return _tot
        End Get
    End Property
    ''' <summary>
    ''' Percentuale interventi su superficie disperdente totale
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property PercentualeIntervento() As Double
        Get
            ' A non-positive total area yields 0 instead of dividing by zero or by a negative; for
            ' example 100 over 400 gives 25.
            If Me.SupDispTOT <= 0 Then Return 0
            Return (Me.SuperficieIntervento / Me.SupDispTOT) * 100
        End Get
    End Property
    ''' <summary>
    ''' Percentuale interventi su superficie disperdente totale (SOLO OPACHE)
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property PercentualeInterventoOpache() As Double
        Get
            If Me.SupDispTOT <= 0 Then Return 0
            Return (Me.SuperficieInterventoOpache / Me.SupDispTOT) * 100
        End Get
    End Property
    ''' <summary>
    ''' Interventi su strutture &lt; 25%
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Minore25() As Boolean
        Get
            ' Strictly below, so exactly 25% is not minor and the 100 over 400 case is classed as
            ' a second-level major renovation.
            Return (Me.PercentualeIntervento < 25)
        End Get
    End Property
    ''' <summary>
    ''' Interventi su strutture (solo opache) &lt; 25%
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Minore25Opache() As Boolean
        Get
            ' Decides between TRAINATO and TRAINANTE both in GetTipoInterventoOpache and in the
            ' opaque notes.
            Return (Me.PercentualeInterventoOpache < 25)
        End Get
    End Property
    ''' <summary>
    ''' Congruita sulle strutture (Tipo: sostituzione)
    ''' </summary>
    ''' <remarks></remarks>
    Public CongruitàStrutture As List(Of CongruitàStruttura)

    ''' <summary>
    ''' True as soon as any counted entry (Perc above 0) has a positive area; entries with Perc 0
    ''' never make it true.
    ''' </summary>
    Public ReadOnly Property haSostituzioneDiStrutture() As Boolean
        Get
            Return (Me.SuperficieIntervento > 0)
        End Get
    End Property

    Public ReadOnly Property haSostituzioneDelGeneratore() As Boolean
        Get
            Return pHaGen
        End Get
    End Property

    Public ReadOnly Property haSolareTermicoPerH() As Boolean
        Get
            Return pHaSolareH
        End Get
    End Property

    ''' <summary>
    ''' Copied from the scenario in PreparaPerVerifica or restored from the HaGen and HaSolH
    ''' attributes in ReadXml.
    ''' </summary>
    Dim pHaGen As Boolean
    Dim pHaSolareH As Boolean

    ''' <summary>
    ''' Rebuilt from scratch by PreparaNote on each preparation; Note hands out an array built from
    ''' it, so callers cannot add lines to it.
    ''' </summary>
    Private commento As New List(Of String)
    ''' <summary>
    ''' Commenti
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Note() As String()
        Get
            Return commento.ToArray
        End Get
    End Property

    Private commentoOpache As New List(Of String)
    ''' <summary>
    ''' Commenti (EVIDENZIA OPACHE)
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property NoteOpache() As String()
        Get
            Return commentoOpache.ToArray
        End Get
    End Property

    ''' <summary>
    ''' Generator replacement is reported only when no counted structure was replaced and a
    ''' generator or solar-thermal-for-heating install exists; otherwise the 25% threshold decides,
    ''' so a scenario with nothing at all reads as envelope requalification because 0 is below 25.
    ''' </summary>
    Public ReadOnly Property GetTipoIntervento As String
        Get
            If Not Me.haSostituzioneDiStrutture Then
                If Me.haSostituzioneDelGeneratore OrElse haSolareTermicoPerH Then
                    Return "Sostituzione del generatore di calore"
                End If
            End If

            If Me.Minore25 Then
                Return "Riqualificazione energetica di involucro"
            Else
                Return "Ristrutturazione importante di secondo livello"
            End If
        End Get
    End Property

    Public ReadOnly Property GetTipoInterventoOpache As String
        Get
            If Me.Minore25Opache Then
                Return "Intervento trainato"
            Else
                Return "Intervento trainante"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Sets the total area first because each entry's Perc divides by it, rebuilds the list from
    ''' the scenario's SOSTITUZIONE and SOSTITUZIONE_VETRO_PACCHETTO_INTERNO replacements, and only
    ''' then builds the notes that read the list. GUID_UI selects the whole building when it equals
    ''' edificio.GUID, else the matching property unit.
    ''' </summary>
    Public Sub PreparaPerVerifica(ByVal GUID_UI As String, ByVal scenario As TERMOLOG.Archivi.Certificazione.Scenario)
        ' Any statement that raises an error is skipped and execution continues with the next one,
        ' so a failed lookup leaves the earlier value in place.
        On Error Resume Next

        If GUID_UI = edificio.GUID Then
            Me._SupDispTOT = edificio.Superficie_2013
        Else
            Me._SupDispTOT = edificio.UnitàImmobiliari.Find(GUID_UI).Superficie_2013
        End If

        Me.pHaGen = scenario.HaSostituzioneDiGeneratore
        Me.pHaSolareH = scenario.HaInstallazioneSoloTermicoPerH
        ' A new list replaces any earlier one, so repeated calls do not accumulate entries.
        Me.CongruitàStrutture = New List(Of CongruitàStruttura)

        Dim [cStr] As CongruitàStruttura

        For i = 0 To scenario.Sostituzioni.Count - 1
            With scenario.Sostituzioni(i)
                If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SOSTITUZIONE Then
                    Select Case .TipoStruttura
                        ' Murature plus the enum range from FINESTRE_VERTICALI through
                        ' VETRATE_ORIZZONTALI3 in declaration order; other structure types add no
                        ' entry.
                        Case Sostituzione.E_TIPO_STRUTTURAS.MURATURE_VERTICALI,
                             Sostituzione.E_TIPO_STRUTTURAS.FINESTRE_VERTICALI To Sostituzione.E_TIPO_STRUTTURAS.VETRATE_ORIZZONTALI3

                            Dim strut As clProprietaProgetto.STRUTTURA_STRUTTURE
                            Dim _isTerra As Boolean
                            Dim _isOrizzontale As Boolean

                            ' A positive IdPrima selects a structure from the archive of its type;
                            ' zero or negative selects a precalculated structure by its absolute
                            ' value.
                            If .IdPrima > 0 Then
                                Select Case .TipoStruttura
                                    Case Sostituzione.E_TIPO_STRUTTURAS.MURATURE_VERTICALI
                                        strut = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.MURATURA_VERTICALI, .IdPrima, Nothing)
                                        ' _isTerra becomes the entry's IsOpaca, so walls are
                                        ' opaque and windows and glazing are not.
                                        _isTerra = True
                                    Case Sostituzione.E_TIPO_STRUTTURAS.FINESTRE_VERTICALI
                                        strut = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA_VERTICALI, .IdPrima, Nothing)
                                        _isTerra = False
                                    Case Sostituzione.E_TIPO_STRUTTURAS.VETRATE_VERTICALI
                                        strut = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.VETRATA, .IdPrima, Nothing)
                                        _isTerra = False
                                    Case Else
                                        strut = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, .IdPrima, Nothing)
                                        ' Opaque structures count as opaque unless TipoOpaca is
                                        ' one of the two CONF_NON_RISCALDATO kinds.
                                        _isTerra = (strut.TipoOpaca <> clProprietaProgetto.E_TIPO_OPACA.VERTICALE_CONF_NON_RISCALDATO AndAlso
                                                    strut.TipoOpaca <> clProprietaProgetto.E_TIPO_OPACA.ORIZZONTALE_T_CONF_NON_RISCALDATO)
                                End Select
                            Else
                                strut = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Math.Abs(.IdPrima), Nothing)
                                _isTerra = (strut.TipoPrecalcolata <> clProprietaProgetto.E_TIPO_PRECALCOLATA.VERTICALE_T_CONF_NON_RISCALDATO)
                            End If

                            ' Anything not oriented VERTICALE_N or VERTICALE_S counts as
                            ' horizontal; a missing structure is treated as not horizontal, so its
                            ' entry keeps Perc 0.
                            _isOrizzontale = (strut IsNot Nothing AndAlso strut.versoEnum <> E_VERSO.VERTICALE_N AndAlso strut.versoEnum <> E_VERSO.VERTICALE_S)
                            If _isTerra Then
                                ' For opaque kinds with a post-replacement structure, that
                                ' structure is looked up; in a scenario with more than one unit,
                                ' Insufflaggio equal to 2 drops the entry from the opaque total.
                                If .IdDopo > 0 Then
                                    Select Case .TipoStruttura
                                        Case Sostituzione.E_TIPO_STRUTTURAS.MURATURE_VERTICALI,
                                             Sostituzione.E_TIPO_STRUTTURAS.FINESTRE_VERTICALI,
                                             Sostituzione.E_TIPO_STRUTTURAS.VETRATE_VERTICALI
                                        Case Else
                                            strut = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, .IdDopo, Nothing)
                                            If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 AndAlso strut.Insufflaggio = 2 Then _isTerra = False
                                    End Select
                                End If
                            End If

                            [cStr] = New CongruitàStruttura
                            [cStr].Nome = .DescPrima
                            [cStr].Sup = .Area
                            [cStr].IsOpaca = _isTerra
                            ' Perc is set only for horizontal entries when the total is positive,
                            ' e.g. 60 over 400 gives 15; otherwise it stays 0 and the entry is
                            ' left out of both area sums.
                            If Me.SupDispTOT > 0 AndAlso _isOrizzontale Then
                                [cStr].Perc = .Area / Me.SupDispTOT * 100
                            End If
                            Me.CongruitàStrutture.Add([cStr])
                            strut = Nothing
                    End Select
                End If

                ' Inner glass-pack replacements of horizontal windows are listed as opaque with
                ' Perc 0, so they appear in the list but never in the area sums.
                If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SOSTITUZIONE_VETRO_PACCHETTO_INTERNO Then
                    Select Case .TipoStruttura
                        Case Sostituzione.E_TIPO_STRUTTURAS.FINESTRE_ORIZZONTALI,
                             Sostituzione.E_TIPO_STRUTTURAS.VETRATE_ORIZZONTALI3
                            [cStr] = New CongruitàStruttura
                            [cStr].Nome = .DescPrima
                            [cStr].Sup = .Area
                            [cStr].Perc = 0
                            [cStr].IsOpaca = True
                            Me.CongruitàStrutture.Add([cStr])
                    End Select
                End If
            End With
        Next

        ' Notes come last because both read the list and the flags just set.
        Call PreparaNote()
        Call PreparaNoteOpache()
    End Sub

    ''' <summary>
    ''' Writes either a three-line generator-replacement message or a percentage line, a plant line
    ''' and a classification line; the strings carry HTML tags for display.
    ''' </summary>
    Private Sub PreparaNote()
        On Error Resume Next

        ' Pulizia
        Me.commento.Clear()

        ' Non ha sostituito strutture
        If Not Me.haSostituzioneDiStrutture AndAlso (Me.haSostituzioneDelGeneratore OrElse Me.haSolareTermicoPerH) Then
            Me.commento.Add("L’intervento non riguarda l’involucro dell’edificio.")
            Me.commento.Add("Si tratta quindi di un intervento di <b>sostituzione del generatore di calore</b>.")
            Me.commento.Add("E’ richiesta la verifica di efficienza per i nuovi generatori installati.")

            Exit Sub
        End If

        ' {0} is a hex colour and {1} the percentage rounded to one decimal, so 24.96 is shown as
        ' 25 while Minore25 still picks colore_NO.
        Dim str As String = "La superficie disperdente su cui sei intervenuto è pari al <b><font color='{0}'>{1}%</font></b> della superficie disperdente totale"
        ' Colore percentuale
        Dim percColor As String = IIf(Me.Minore25, CostantiColori.ColorToHEX(clGriglia_Base.colore_NO), CostantiColori.ColorToHEX(clGriglia_Base.colore_SI))
        ' Aggiunge commento
        Me.commento.Add(String.Format(str, percColor, Math.Round(Me.PercentualeIntervento, 1).ToString))


        ' Only the generator flag is checked here; the solar-thermal flag does not change this
        ' line.
        Dim _int As String = IIf(Me.haSostituzioneDelGeneratore, "hai sostituito il generatore di calore, ma non l’intero impianto", "non sei intervenuto sull’impianto termico")
        ' Aggiunge commento
        Me.commento.Add(String.Format("e <b>{0}</b>.", _int))

        str = "Il tuo progetto è considerato una <b>{0}</b>."

        ' Aggiunge commento
        If Me.Minore25 Then
            Me.commento.Add(String.Format(str, "riqualificazione energetica di involucro"))
        Else
            Me.commento.Add(String.Format(str, "ristrutturazione importante di secondo livello"))
        End If
    End Sub

    ''' <summary>
    ''' Produces four lines: the opaque percentage, whether 25% was exceeded, TRAINATO or TRAINANTE,
    ''' and either the area still missing or the CAM reminder.
    ''' </summary>
    Private Sub PreparaNoteOpache()
        On Error Resume Next

        ' Pulizia
        Me.commentoOpache.Clear()

        Dim str As String = "L’intervento riguarda il <b><font color='{0}'>{1}%</font></b> della superficie disperdente lorda opaca totale"
        ' Colore percentuale
        Dim percColor As String = IIf(Me.Minore25Opache, CostantiColori.ColorToHEX(clGriglia_Base.colore_NO), CostantiColori.ColorToHEX(clGriglia_Base.colore_SI))
        ' Aggiunge commento
        Me.commentoOpache.Add(String.Format(str, percColor, Math.Round(Me.PercentualeInterventoOpache, 1).ToString))

        str = "{0} superato il <b>25%</b> minimo richiesto dall’Art. 119 comma 1a della Legge 77/2020."

        ' Aggiunge commento
        If Me.Minore25Opache Then
            Me.commentoOpache.Add(String.Format(str, "Non hai"))
        Else
            Me.commentoOpache.Add(String.Format(str, "Hai"))
        End If


        str = "Questo intervento è considerato <b>{0}</b>."

        ' Aggiunge commento
        If Me.Minore25Opache Then
            Me.commentoOpache.Add(String.Format(str, "TRAINATO"))
        Else
            Me.commentoOpache.Add(String.Format(str, "TRAINANTE"))
        End If

        ' Se Minore di 25 
        If Me.Minore25Opache Then
            str = "Devi isolare ancora <b>{0}{1}</b> per poter considerare l’intervento TRAINANTE"

            ' Area still needed to reach 25% of the total, e.g. 400 × 0.25 − 60 = 40, shown with
            ' two decimals and the square-metre suffix.
            Dim area As Double = (Me.SupDispTOT * 0.25) - Me.SuperficieInterventoOpache

            ' Aggiunge commento
            Me.commentoOpache.Add(String.Format(str, Math.Round(area, 2).ToString, ControlliStringhe.MetroQuadro))
        Else
            Me.commentoOpache.Add("Attenzione: è necessario che i materiali isolanti rispettino i <b>requisiti CAM</b>")
        End If
    End Sub

#Region " Metodi Interfaccia IXmlSerializable "

    ''' <summary>
    ''' Attributes are read while the reader is still on the root element; MoveToAttribute guards
    ''' the flags so files without them keep the current values, and ReadStartElement then returns
    ''' to the owning element before entering it.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' Attributo
        Me._SupDispTOT = Val(reader.GetAttribute("SupDispTOT"))

        If reader.MoveToAttribute("HaGen") Then Me.pHaGen = reader.GetAttribute("HaGen")
        If reader.MoveToAttribute("HaSolH") Then Me.pHaSolareH = reader.GetAttribute("HaSolH")

        ' Legge l'elemento
        reader.ReadStartElement()
        Me.CongruitàStrutture = New List(Of CongruitàStruttura)

        reader.ReadStartElement("CongruitàStrutture")

        ' Each CongruitàStruttura.ReadXml consumes its own cStr element, so the loop ends at the
        ' first node with another name.
        While reader.Name = "cStr"
            Dim str As New CongruitàStruttura
            str.ReadXml(reader)
            CongruitàStrutture.Add(str)
            str = Nothing
        End While

        ' When the list was written empty it is self-closing, ReadStartElement has already
        ' consumed it whole and there is no end tag to read here.
        If reader.Name = "CongruitàStrutture" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()


        ' Consumes the root end tag so the caller's reader is left after this object.
        If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
    End Sub

    ''' <summary>
    ''' The serializer has already opened the root element, so attributes must be written before the
    ''' child element starts; Str writes a dot separator and a leading space for positives, which
    ''' Val reads back regardless of culture.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        ' Attributo
        writer.WriteAttributeString("SupDispTOT", Str(Me.SupDispTOT))
        ' HaGen
        writer.WriteAttributeString("HaGen", Me.pHaGen)
        ' HaSolH
        writer.WriteAttributeString("HaSolH", Me.pHaSolareH)

        ' Scrive strutture
        writer.WriteStartElement("CongruitàStrutture")

        ' A Nothing list is written as an empty CongruitàStrutture element, which ReadXml restores
        ' as an empty list.
        If Me.CongruitàStrutture IsNot Nothing Then
            For Each str As CongruitàStruttura In Me.CongruitàStrutture
                str.WriteXml(writer)
            Next
        End If

        writer.WriteEndElement()

    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

#End Region

End Class

''' <summary>
''' One replaced structure: name, area, its percentage of the total dispersing area and whether it
''' counts as opaque, stored as a cStr element with attributes n, s, p and o.
''' </summary>
<Serializable()> _
Public Class CongruitàStruttura
    Implements IXmlSerializable

    Public Property Nome As String

    Public Property Sup As Double

    Public Property Perc As Double

    Public Property IsOpaca As Boolean

#Region " Metodi Interfaccia IXmlSerializable "
    Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' Attributes are read before ReadStartElement moves past the element; o is optional and
        ' leaves IsOpaca unchanged when absent.
        If reader.Name = "cStr" Then

            Nome = reader.GetAttribute("n")
            Sup = Val(reader.GetAttribute("s"))
            Perc = Val(reader.GetAttribute("p"))

            If reader.MoveToAttribute("o") Then
                IsOpaca = reader.GetAttribute("o")
            End If

            reader.ReadStartElement("cStr")

            ' WriteXml produces an element with no content, which ReadStartElement consumes whole;
            ' this only acts when a cStr has a separate end tag.
            If reader.Name = "cStr" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("cStr")

        writer.WriteAttributeString("n", Me.Nome)
        writer.WriteAttributeString("s", Str(Me.Sup))
        writer.WriteAttributeString("p", Str(Me.Perc))
        ' The Boolean is written in its text form, which ReadXml converts back when assigning it
        ' to IsOpaca.
        writer.WriteAttributeString("o", Me.IsOpaca)

        writer.WriteEndElement()
    End Sub

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
#End Region
End Class

End Namespace

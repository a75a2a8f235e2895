' Holds a building-automation assessment as six subsystem objects (ImpiantoH, ImpiantoW,
' ImpiantoC, ImpiantoV, ImpiantoL, ImpiantoAltro) plus a BACS_Output result, and converts between
' class letters, numeric scores, colours and labels. The constructor creates every subsystem.
' SettaDefaultsSeNecessario can switch controls on when none are active. Calcola then copies each
' subsystem's total and active-control count into Output, scores it and builds the certification
' image. Persistence uses XmlSerializer attributes for one path and hand-written ReadXml/WriteXml
' for another, and the two must keep the same element order. Clone goes through Serializzatore.
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra.Serializzatore
Imports TERMOLOG.Archivi.TAB_COORDINATE_GPS


Namespace BACS
''' <summary>
''' Creating every subsystem and Output in the constructor lets the other members use them without
''' null checks, except where a property can later be set to Nothing.
''' </summary>
<Serializable()>
<XmlRoot("BACS")>
Public Class BACS
    Implements ICloneable

    ''' <summary>
    ''' NC is explicitly 0, so A to D take 1 to 4 implicitly, the same numbers
    ''' CLASSE_BACS_ToPunteggio returns.
    ''' </summary>
    Public Enum E_CLASSE_BACS As Integer
        NC = 0
        A
        B
        C
        D
    End Enum

    ''' <summary>
    ''' Values are explicit because they are written to XML as numbers under "s1"; renumbering would
    ''' change how saved files load.
    ''' </summary>
    Public Enum E_INTERVENTO_BACS As Integer
        NuovoEdificio = 0
        Ristrutturazione = 1
        ModificaEsistente = 2
        Altro = 3
    End Enum

    Public Sub New()
        ImpiantoH = New BACS_H()
        ImpiantoW = New BACS_W()
        ImpiantoC = New BACS_C()
        ImpiantoV = New BACS_V()
        ImpiantoL = New BACS_L()
        ImpiantoAltro = New BACS_Altro()
        Output = New BACS_Output()
    End Sub

    ''' <summary>
    ''' Maps a class to its score: NC gives 0, A gives 1, up to D giving 4. Any value outside the
    ''' enum is scored like D, which matches CLASSE_BACS_ToString.
    ''' </summary>
    Public Shared Function CLASSE_BACS_ToPunteggio(E As E_CLASSE_BACS) As Integer
        Select Case E
            Case E_CLASSE_BACS.NC
                Return 0
            Case E_CLASSE_BACS.A
                Return 1
            Case E_CLASSE_BACS.B
                Return 2
            Case E_CLASSE_BACS.C
                Return 3
            Case E_CLASSE_BACS.D
                Return 4
            Case Else
                Return 4
        End Select

    End Function

    ''' <summary>
    ''' Inverse of CLASSE_BACS_ToPunteggio for fractional scores, rounding up: 0.3 becomes ceiling
    ''' 1, so A; 1.2 becomes 2, so B; 3.0 stays 3, so C; 3.1 and anything above becomes 4 or more,
    ''' so D. Zero or negative gives NC.
    ''' </summary>
    Public Shared Function Punteggio_ToCLASSE_BACS(p As Single) As E_CLASSE_BACS
        If p <= 0 Then
            Return E_CLASSE_BACS.NC
        End If

        Dim b As Double = Math.Ceiling(p)
        If b = 1 Then
            Return E_CLASSE_BACS.A
        ElseIf b = 2 Then
            Return E_CLASSE_BACS.B
        ElseIf b = 3 Then
            Return E_CLASSE_BACS.C
        Else
            Return E_CLASSE_BACS.D
        End If
    End Function

    ''' <summary>
    ''' NC and any unknown value fall to black; only A to D have their own colour.
    ''' </summary>
    Public Shared Function CLASSE_BACS_ToColor(E As E_CLASSE_BACS) As Color
        Select Case E
            Case E_CLASSE_BACS.A
                Return Color.FromArgb(28, 135, 81)
            Case E_CLASSE_BACS.B
                Return Color.FromArgb(37, 162, 55)
            Case E_CLASSE_BACS.C
                Return Color.FromArgb(238, 184, 0)
            Case E_CLASSE_BACS.D
                Return Color.FromArgb(194, 35, 45)
            Case Else
                Return Color.Black
        End Select
    End Function

    ''' <summary>
    ''' NC is shown as the text "Non attivo"; out-of-range values show as "D", the same as their
    ''' score.
    ''' </summary>
    Public Shared Function CLASSE_BACS_ToString(E As E_CLASSE_BACS) As String
        Select Case E
            Case E_CLASSE_BACS.NC
                Return "Non attivo"
            Case E_CLASSE_BACS.A
                Return "A"
            Case E_CLASSE_BACS.B
                Return "B"
            Case E_CLASSE_BACS.C
                Return "C"
            Case E_CLASSE_BACS.D
                Return "D"
            Case Else
                Return "D"
        End Select
    End Function

    ''' <summary>
    ''' Backing field defaults to True, so a new object counts as residential before any setter
    ''' runs.
    ''' </summary>
    Private Res As Boolean = True
    <XmlAttribute("res")> Public Property Residenziale As Boolean
        Get
            Return Res
        End Get
        Set(value As Boolean)
            Res = value
            If ImpiantoH IsNot Nothing Then
                ImpiantoH.Residenziale = value
            End If
            If ImpiantoC IsNot Nothing Then
                ImpiantoC.Residenziale = value
            End If
            If ImpiantoL IsNot Nothing Then
                ImpiantoL.Residenziale = value
            End If
            If ImpiantoAltro IsNot Nothing Then
                ImpiantoAltro.Residenziale = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short element names b1 to b6 and "out" are the serialized form; renaming them stops existing
    ''' XML from loading into these properties.
    ''' </summary>
    <XmlElement("b1")>
    Public Property ImpiantoH As BACS_H

    <XmlElement("b2")>
    Public Property ImpiantoW As BACS_W

    <XmlElement("b3")>
    Public Property ImpiantoC As BACS_C

    <XmlElement("b4")>
    Public Property ImpiantoV As BACS_V

    <XmlElement("b5")>
    Public Property ImpiantoL As BACS_L

    <XmlElement("b6")>
    Public Property ImpiantoAltro As BACS_Altro

    <XmlElement("out")>
    Public Property Output As BACS_Output

    ''' <summary>
    ''' Defaults to NuovoEdificio, so an object read from XML without "s1" keeps that value.
    ''' </summary>
    <XmlAttribute("s1")>
    Public Property TipologiaIntervento As E_INTERVENTO_BACS = E_INTERVENTO_BACS.NuovoEdificio

    <XmlAttribute("s2")>
    Public Property InterventoAltro As String = String.Empty

    <XmlAttribute("s3")>
    Public Property NoteAggiuntive As String = String.Empty

    ''' <summary>
    ''' Acts only when every subsystem reports zero active controls (for Altro both the Fin and TBM
    ''' counts). If even one control is on, nothing is touched, so user choices are never
    ''' overwritten. Needs all six subsystems to be non-null and ClGlobal.prog to be set.
    ''' </summary>
    Public Sub SettaDefaultsSeNecessario()

        If ImpiantoH.ControlliAttivi = 0 AndAlso ImpiantoW.ControlliAttivi = 0 AndAlso ImpiantoC.ControlliAttivi = 0 AndAlso ImpiantoV.ControlliAttivi = 0 AndAlso ImpiantoL.ControlliAttivi = 0 AndAlso ImpiantoAltro.ControlliAttiviFin = 0 AndAlso ImpiantoAltro.ControlliAttiviTBM = 0 Then
            ImpiantoH.AttivaTuttiIControlli()
            ' W, C, L and V are enabled only when the global project does not mark the building as
            ' lacking that plant. H and Altro are enabled unconditionally.
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                ImpiantoW.AttivaTuttiIControlli()
            End If
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                ImpiantoC.AttivaTuttiIControlli()
            End If
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                ImpiantoL.AttivaTuttiIControlli()
            End If
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                ImpiantoV.AttivaTuttiIControlli()
            End If

            ImpiantoAltro.AttivaTuttiIControlli()
        End If

    End Sub

    ''' <summary>
    ''' On Error Resume Next means a failure in one subsystem's ImpostaClasse does not stop the
    ''' others, and no error reaches the caller.
    ''' </summary>
    Public Sub ImpostaClasse(classe As E_CLASSE_BACS)
        On Error Resume Next
        ImpiantoH.ImpostaClasse(classe)
        ImpiantoW.ImpostaClasse(classe)
        ImpiantoC.ImpostaClasse(classe)
        ImpiantoV.ImpostaClasse(classe)
        ImpiantoL.ImpostaClasse(classe)
        ImpiantoAltro.ImpostaClasse(classe)
    End Sub

    ''' <summary>
    ''' Output fields must be filled before Output.CalcolaPunteggio runs, because that call scores
    ''' from them. Under On Error Resume Next, an assignment that throws is skipped, and that Output
    ''' field keeps its previous value.
    ''' </summary>
    Public Sub Calcola(progettoCorrente As clProgetto)
        On Error Resume Next

        Output.TotaleH = ImpiantoH.PunteggioTotale
        Output.ControlliH = ImpiantoH.ControlliAttivi

        Output.TotaleW = ImpiantoW.PunteggioTotale
        Output.ControlliW = ImpiantoW.ControlliAttivi

        Output.TotaleC = ImpiantoC.PunteggioTotale
        Output.ControlliC = ImpiantoC.ControlliAttivi

        Output.TotaleV = ImpiantoV.PunteggioTotale
        Output.ControlliV = ImpiantoV.ControlliAttivi

        Output.TotaleL = ImpiantoL.PunteggioTotale
        Output.ControlliL = ImpiantoL.ControlliAttivi

        ' Altro contributes two separate pairs, Fin and TBM, instead of one total and count.
        Output.TotaleFin = ImpiantoAltro.PunteggioTotaleFin
        Output.ControlliFin = ImpiantoAltro.ControlliAttiviFin

        Output.TotaleTBM = ImpiantoAltro.PunteggioTotaleTBM
        Output.ControlliTBM = ImpiantoAltro.ControlliAttiviTBM

        Output.CalcolaPunteggio(progettoCorrente)

        ' The image is built from Output only after scoring, so it reflects the values just
        ' computed.
        Dim img As New BACS_Immagini(Output)
        img.Certificazione()
    End Sub

    ''' <summary>
    ''' Dispatches on the enum's Type to the subsystem that owns it and returns that subsystem's
    ''' display list. The order of Case lines does not matter, because each Type appears once.
    ''' </summary>
    Public Shared Function GetListaENUM(enumType As Type) As List(Of String)
        On Error Resume Next

        Select Case enumType
            Case GetType(BACS_H.E_CONTROLLO_EMISSIONE_H)
                Return BACS_H.GetListaCONTROLLO_EMISSIONE()
            Case GetType(BACS_H.E_CONTROLLO_EMISSIONE_TABS_H)
                Return BACS_H.GetListaCONTROLLO_EMISSIONE_TABS()
            Case GetType(BACS_H.E_REGOLAZIONE_T_ACQUA_H)
                Return BACS_H.GetListaREGOLAZIONE_T_ACQUA()
            Case GetType(BACS_H.E_CONTROLLO_POMPE_CIRCOLAZIONE_H)
                Return BACS_H.GetListaCONTROLLO_POMPE_CIRCOLAZIONE()
            Case GetType(BACS_H.E_CONTROLLO_INTERMITTENTE_H)
                Return BACS_H.GetListaCONTROLLO_INTERMITTENTE()
            Case GetType(BACS_H.E_GENERAZIONE_CALDAIE)
                Return BACS_H.GetListaGENERAZIONE_CALDAIE()
            Case GetType(BACS_H.E_GENERAZIONE_PDC)
                Return BACS_H.GetListaGENERAZIONE_PDC()
            Case GetType(BACS_H.E_GENERAZIONE_UNITA)
                Return BACS_H.GetListaGENERAZIONE_UNITA()
            Case GetType(BACS_H.E_GESTIONE_GENERATORI_H)
                Return BACS_H.GetListaGESTIONE_GENERATORI()
            Case GetType(BACS_H.E_CONTROLLO_TES)
                Return BACS_H.GetListaCONTROLLO_TES()
            Case GetType(BACS_H.E_DISTRIBUZIONE_BILANCIAMENTO)
                Return BACS_H.GetListaDISTRIBUZIONE_BILANCIAMENTO()

            Case GetType(BACS_W.E_CONTROLLO_T_PDC)
                Return BACS_W.GetListaCONTROLLO_T_PDC()
            Case GetType(BACS_W.E_CONTROLLO_T_GENERATORE)
                Return BACS_W.GetListaCONTROLLO_T_GENERATORE()
            Case GetType(BACS_W.E_CONTROLLO_T_COLLETTORE)
                Return BACS_W.GetListaCONTROLLO_T_COLLETTORE()
            Case GetType(BACS_W.E_CONTROLLO_POMPE_CIRCOLAZIONE_W)
                Return BACS_W.GetListaCONTROLLO_POMPE_CIRCOLAZIONE()

            Case GetType(BACS_C.E_CONTROLLO_EMISSIONE_C)
                Return BACS_C.GetListaCONTROLLO_EMISSIONE()
            Case GetType(BACS_C.E_CONTROLLO_EMISSIONE_TABS_C)
                Return BACS_C.GetListaCONTROLLO_EMISSIONE_TABS()
            Case GetType(BACS_C.E_REGOLAZIONE_T_ACQUA_C)
                Return BACS_C.GetListaREGOLAZIONE_T_ACQUA()
            Case GetType(BACS_C.E_CONTROLLO_POMPE_DISTRIBUZIONE)
                Return BACS_C.GetListaCONTROLLO_POMPE_DISTRIBUZIONE()
            Case GetType(BACS_C.E_CONTROLLO_INTERMITTENTE_C)
                Return BACS_C.GetListaCONTROLLO_INTERMITTENTE()
            Case GetType(BACS_C.E_INTERLOCK_SISTEMI)
                Return BACS_C.GetListaINTERLOCK_SISTEMI()
            Case GetType(BACS_C.E_CONTOLLO_GENERATORI)
                Return BACS_C.GetListaCONTOLLO_GENERATORI()
            Case GetType(BACS_C.E_GESTIONE_GENERATORI_C)
                Return BACS_C.GetListaGESTIONE_GENERATORI()
            Case GetType(BACS_C.E_CONTROLLO_TES_C)
                Return BACS_C.GetListaCONTROLLO_TES()
            Case GetType(BACS_C.E_DISTRIBUZIONE_BILANCIAMENTO_C)
                Return BACS_C.GetListaDISTRIBUZIONE_BILANCIAMENTO()

            Case GetType(BACS_V.E_CONTROLLO_PORTATA_AMBIENTI)
                Return BACS_V.GetListaCONTROLLO_PORTATA_AMBIENTI()
            Case GetType(BACS_V.E_CONTROLLO_T_TUTTARIA)
                Return BACS_V.GetListaCONTROLLO_T_TUTTARIA()
            Case GetType(BACS_V.E_CONTROLLO_T_MISTO)
                Return BACS_V.GetListaCONTROLLO_T_MISTO()
            Case GetType(BACS_V.E_CONTROLLO_PORTATA)
                Return BACS_V.GetListaCONTROLLO_PORTATA()
            Case GetType(BACS_V.E_CONTROLLO_PORTATA_UTA)
                Return BACS_V.GetListaCONTROLLO_PORTATA_UTA()
            Case GetType(BACS_V.E_CONTROLLO_ANTI_GHIACCIO)
                Return BACS_V.GetListaCONTROLLO_ANTI_GHIACCIO()
            Case GetType(BACS_V.E_CONTROLLO_RECUPERATORE)
                Return BACS_V.GetListaCONTROLLO_RECUPERATORE()
            Case GetType(BACS_V.E_MODALITA_FREECOOLING)
                Return BACS_V.GetListaMODALITA_FREECOOLING()
            Case GetType(BACS_V.E_CONTROLLO_T_ARIA)
                Return BACS_V.GetListaCONTROLLO_T_ARIA()
            Case GetType(BACS_V.E_CONTROLLO_UMIDITA)
                Return BACS_V.GetListaCONTROLLO_UMIDITA()

            Case GetType(BACS_L.E_CONTROLLO_OCCUPANTI)
                Return BACS_L.GetListaCONTROLLO_OCCUPANTI()
            Case GetType(BACS_L.E_CONTROLLO_NATURALE)
                Return BACS_L.GetListaCONTROLLO_NATURALE()

            Case GetType(BACS_Altro.E_CONTROLLO_APERTURE)
                Return BACS_Altro.GetListaCONTROLLO_APERTURE()
            Case GetType(BACS_Altro.E_GESTIONE_SETPOINT)
                Return BACS_Altro.GetListaGESTIONE_SETPOINT()
            Case GetType(BACS_Altro.E_GESTIONE_T_EXE)
                Return BACS_Altro.GetListaGESTIONE_T_EXE()
            Case GetType(BACS_Altro.E_RILEVAMENTO_GUASTI)
                Return BACS_Altro.GetListaRILEVAMENTO_GUASTI()
            Case GetType(BACS_Altro.E_REPORT_CONSUMI)
                Return BACS_Altro.GetListaREPORT_CONSUMI()
            Case GetType(BACS_Altro.E_PRODUZIONE_ENERGIA)
                Return BACS_Altro.GetListaPRODUZIONE_ENERGIA()
            Case GetType(BACS_Altro.E_RECUPERO_CALORE)
                Return BACS_Altro.GetListaRECUPERO_CALORE()
            Case GetType(BACS_Altro.E_SMARTGRID)
                Return BACS_Altro.GetListaSMARTGRID()

        End Select

        ' Any Type not matched above, including Nothing, yields an empty list rather than Nothing,
        ' so callers can bind or iterate without a null check.
        Return New List(Of String)

    End Function

    ''' <summary>
    ''' Does nothing unless the reader is positioned on a "BACS" element. Optional children are
    ''' tested by name in the same fixed order WriteXml emits them. A missing child is skipped and
    ''' leaves the current value, except "res", which resets Residenziale to True.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next

        If reader.Name = "BACS" Then
            reader.ReadStartElement("BACS")

            If reader.Name = "res" Then
                ' ReadElementString returns text, and late-bound conversion turns it into Boolean
                ' or enum ("True" back to True, "2" back to ModificaEsistente). A bad value raises
                ' an error that Resume Next skips, keeping the old value. Setting Residenziale
                ' here also pushes it to the subsystems.
                Residenziale = reader.ReadElementString("res")
            Else
                Residenziale = True
            End If

            If reader.Name = "s1" Then
                TipologiaIntervento = reader.ReadElementString("s1")
            End If
            If reader.Name = "s2" Then
                InterventoAltro = reader.ReadElementString("s2")
            End If
            If reader.Name = "s3" Then
                NoteAggiuntive = reader.ReadElementString("s3")
            End If

            ' The subsystem's ReadXml starts on the "H" wrapper. The two checks afterwards handle
            ' a reader left on either the wrapper's start tag or its end tag, moving past it so
            ' the next sibling's name test sees its own element. The same pattern repeats for W,
            ' C, V, L, A and out.
            If reader.Name = "H" Then
                ImpiantoH.ReadXml(reader)

                If reader.Name = "H" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.ReadStartElement("H")
                End If
                If reader.Name = "H" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
            If reader.Name = "W" Then
                ImpiantoW.ReadXml(reader)

                If reader.Name = "W" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.ReadStartElement("W")
                End If
                If reader.Name = "W" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
            If reader.Name = "C" Then
                ImpiantoC.ReadXml(reader)

                If reader.Name = "C" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.ReadStartElement("C")
                End If
                If reader.Name = "C" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
            If reader.Name = "V" Then
                ImpiantoV.ReadXml(reader)

                If reader.Name = "V" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.ReadStartElement("V")
                End If
                If reader.Name = "V" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
            If reader.Name = "L" Then
                ImpiantoL.ReadXml(reader)

                If reader.Name = "L" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.ReadStartElement("L")
                End If
                If reader.Name = "L" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
            If reader.Name = "A" Then
                ImpiantoAltro.ReadXml(reader)

                If reader.Name = "A" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.ReadStartElement("A")
                End If
                If reader.Name = "A" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If

            If reader.Name = "out" Then
                Output.ReadXml(reader)

                If reader.Name = "out" AndAlso reader.NodeType = XmlNodeType.Element Then
                    reader.ReadStartElement("out")
                End If
                If reader.Name = "out" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If

            ' The closing BACS tag is consumed only if the reader actually sits on it, so a partly
            ' read document does not raise here.
            If reader.Name = "BACS" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes its own "BACS" wrapper and wraps each subsystem in an H, W, C, V, L, A or out
    ''' element, in the order ReadXml expects. Subsystems write only their contents inside these
    ''' wrappers.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("BACS")
        ' The Boolean is converted implicitly to "True" or "False", which ReadXml's conversion
        ' accepts back.
        writer.WriteElementString("res", Residenziale)
        ' Converting the enum to String gives its numeric text, so the explicit values of
        ' E_INTERVENTO_BACS are what end up in the file.
        writer.WriteElementString("s1", TipologiaIntervento)
        writer.WriteElementString("s2", InterventoAltro)
        writer.WriteElementString("s3", NoteAggiuntive)
        writer.WriteStartElement("H")
        ImpiantoH.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("W")
        ImpiantoW.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("C")
        ImpiantoC.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("V")
        ImpiantoV.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("L")
        ImpiantoL.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("A")
        ImpiantoAltro.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("out")
        Output.WriteXml(writer)
        writer.WriteEndElement()
        ' Closes the outer BACS element opened at the start. If a subsystem write failed under
        ' Resume Next, the remaining writes still run.
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Returns what Serializzatore.Clone produces for this instance and the BACS type, typed as
    ''' Object as ICloneable requires.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return Serializzatore.Clone(Me, GetType(BACS))
    End Function
End Class
End Namespace

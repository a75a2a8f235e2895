' Explains why the solar transmission checks failed and suggests a fix, based on the movable
' shading of the windows involved. New_Load clears the per-load caches, may load the shading
' substitutions of a collective intervention scenario, and calls CercaSoluzione. CercaSoluzione
' opens the connection, keeps the worst failing element per window, then tests those windows
' against an ordered series of shading faults. The first fault found picks a message code:
' SetMessaggio lists the window names, or SetMessaggioScenario names the intervention when the
' faulty shading came from it. Windows are loaded lazily into a shared cache that the intervention
' substitution changes before the shading is read, so Cerca_Gglsh_Peggiori must run before the
' shading checks.
Imports System.Linq
Imports System.Text
Imports System.Collections.Generic

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.ClGlobal.prog

Namespace VerificheDiLegge
Public Class ctrAnalisiVerifiche_Gglsh
    Inherits ctrAnalisiVerifiche_Base

    ''' <summary>
    ''' Verifications to analyse, keyed by string and supplied by the caller before New_Load. The
    ''' attributes keep the property out of the designer's property grid and out of the serialized
    ''' form code.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property TrasmissioneSolare_Gglsh As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' Maps each window id to its failing element with the highest Valore. It is rebuilt by
    ''' Cerca_Gglsh_Peggiori, and its keys drive every shading check and supply the names shown in
    ''' the lists.
    ''' </summary>
    Dim Gglsh_Peggiori As Dictionary(Of Integer, clElementoVerificato)

    ''' <summary>
    ''' Cache of windows read from the database, keyed by id. New_Load sets it to Nothing so each
    ''' analysis reloads fresh data.
    ''' </summary>
    Dim DictSerramenti As Dictionary(Of Integer, Finestra)
    ''' <summary>
    ''' Default indexer that returns the cached window for an id, reading it through NomeDB and the
    ''' current connection on first access. The connection must already be open, which
    ''' CercaSoluzione ensures with ApriConnessione. Later reads return the same instance, so
    ''' substitutions applied to it stay visible to Schermatura.
    ''' </summary>
    Default Friend ReadOnly Property Finestra(ByVal idfinestra As Integer) As Finestra
        Get
            If DictSerramenti Is Nothing Then
                DictSerramenti = New Dictionary(Of Integer, Finestra)
            End If

            If (DictSerramenti.ContainsKey(idfinestra) = False) Then
                Dim fin As New Finestra
                fin.RetrieveFromId(NomeDB, idfinestra, connection)
                DictSerramenti.Add(idfinestra, fin)
            End If

            Return DictSerramenti(idfinestra)
        End Get
    End Property

    Dim DictSchermature As Dictionary(Of Integer, SostituzioneSchermatura)
    ''' <summary>
    ''' Returns the movable shading of a window, or Nothing when the window declares none. The
    ''' Nothing result is cached too, so the window is inspected only once per load.
    ''' </summary>
    Private ReadOnly Property Schermatura(ByVal idfinestra As Integer) As SostituzioneSchermatura
        Get
            If DictSchermature Is Nothing Then
                DictSchermature = New Dictionary(Of Integer, SostituzioneSchermatura)
            End If

            If (DictSchermature.ContainsKey(idfinestra) = False) Then

                ' Goes through the shared window cache, so if ApplicaSchermaturaDiIntervento
                ' already ran for this id, the shading text and type read here are the
                ' intervention's ones.
                Dim serramento = Me.Finestra(idfinestra)

                ' SerramentiSenzaSchermatura relies on this Nothing entry to detect windows with
                ' no movable shading.
                If serramento.boolNessunaSchermaturaMobile Then
                    DictSchermature.Add(idfinestra, Nothing)
                Else
                    Dim sostSchermatura As New SostituzioneSchermatura
                    sostSchermatura.CaricaTesto(serramento.testoSchermatureMobili)
                    sostSchermatura.TipoSchermatura = serramento.cmbTipoSchermaturaSolare

                    DictSchermature.Add(idfinestra, sostSchermatura)
                End If
            End If

            Return DictSchermature(idfinestra)
        End Get
    End Property

    ''' <summary>
    ''' Shading substitutions of the collective scenario, keyed by window GUID. A String.Empty key
    ''' serves as the fallback entry when no GUID-specific one exists. It stays Nothing outside
    ''' certification-only mode or without a scenario, which turns off every intervention check.
    ''' </summary>
    Dim SchermatureIntervento As Dictionary(Of String, SostituzioneSchermatura)

    ''' <summary>
    ''' The DesignMode check keeps init_Form from running while the designer builds the control.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If (Me.DesignMode) Then Return

        init_Form()

    End Sub

    Protected Overrides Sub init_Form()

        ' Errors are suppressed, so a failure in the base setup does not stop the label
        ' initialisation that follows.
        On Error Resume Next

        MyBase.init_Form()

        InitLabelAnalisi(Me.lblAnalisi)
        InitLabelSoluzione(Me.lblSoluzione)

    End Sub

    ''' <summary>
    ''' Runs one analysis each time the control is loaded. The base load runs first; nothing is
    ''' computed when no verifications were supplied.
    ''' </summary>
    Public Overrides Sub New_Load()

        On Error Resume Next

        MyBase.New_Load()

        If Me.TrasmissioneSolare_Gglsh Is Nothing Then Exit Sub

        ' All three caches are cleared before the scenario is read. Otherwise windows already
        ' modified by an earlier intervention substitution, and the shading derived from them,
        ' would leak into this run.
        Me.SchermatureIntervento = Nothing
        Me.DictSerramenti = Nothing
        Me.DictSchermature = Nothing
        ' Intervention substitutions are used only in certification-only mode and only when a
        ' collective scenario exists. In any other case SchermatureIntervento stays Nothing.
        If (TERMOLOG.Archivi.ClGlobal.prog.SoloCERTIFICAZIONE) Then
            If (Me.ScenarioCollettivo IsNot Nothing) Then Me.SchermatureIntervento = Me.ScenarioCollettivo.GetSchermature()
        End If

        'Esegui il calcolo
        Me.CercaSoluzione()

    End Sub

    ''' <summary>
    ''' Opens the connection, builds the worst-element map, then stops at the first matching fault
    ''' in a fixed order. The order is: missing shading (1), internal shading (2), curtain (6),
    ''' medium or dark colour (3), non-opaque (4), and otherwise a generic hint (5). Finally always
    ''' closes the connection, even after an early Exit Sub or an exception.
    ''' </summary>
    Private Sub CercaSoluzione()

        Try

            Me.ApriConnessione()

            Dim serramenti As List(Of String) = Nothing
            Dim intervento As Boolean = False

            ' Must run first: it fills Gglsh_Peggiori and applies the intervention substitutions
            ' to the cached windows that the checks below read.
            Me.Cerca_Gglsh_Peggiori()

            If (Me.SerramentiSenzaSchermatura(serramenti)) Then
                Me.SetMessaggio(1, serramenti)
                Exit Sub

            ElseIf (Me.SchermaturaInterna(serramenti, intervento)) Then
                ' When the matching shading belongs to the intervention, the message names the
                ' scenario with code "S2" instead of listing windows.
                If (intervento = True) Then
                    Me.SetMessaggioScenario(2)
                Else
                    Me.SetMessaggio(2, serramenti)
                End If
                Exit Sub

            ElseIf (Me.SchermaturaTenda(serramenti, intervento)) Then
                If (intervento = True) Then
                    Me.SetMessaggioScenario(6)
                Else
                    Me.SetMessaggio(6, serramenti)
                End If
                Exit Sub

            ElseIf (Me.SchermaturaScura(serramenti, intervento)) Then
                If (intervento = True) Then
                    Me.SetMessaggioScenario(3)
                Else
                    Me.SetMessaggio(3, serramenti)
                End If
                Exit Sub

            ElseIf (Me.SchermaturaTraslucida(serramenti, intervento)) Then
                If (intervento = True) Then
                    Me.SetMessaggioScenario(4)
                Else
                    Me.SetMessaggio(4, serramenti)
                End If
                Exit Sub

            Else
                ' No window matched any specific fault, so only generic advice is shown.
                Me.SetMessaggio(5)
                Exit Sub
            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            Me.ChiudiConnessione()
        End Try

    End Sub

    ''' <summary>
    ''' Scans only the verifications and elements that failed. For each window it keeps the element
    ''' with the largest Valore; for example, values 0.30 and 0.45 for window 42 leave the 0.45
    ''' element. The substitution is applied only on the first insertion of a window, so each window
    ''' is substituted once.
    ''' </summary>
    Private Sub Cerca_Gglsh_Peggiori()

        On Error Resume Next

        Me.Gglsh_Peggiori = New Dictionary(Of Integer, clElementoVerificato)

        Dim idfinestra As Integer
        For Each verifica As clVerifica In Me.TrasmissioneSolare_Gglsh.Values
            If (verifica.Verificata) Then Continue For

            For i As UInt16 = 0 To verifica.ElementiVerificati.Count - 1 Step 1
                Const idx_idfinestra As Integer = 1

                Dim EV As clElementoVerificato = verifica.ElementiVerificati(i)
                If (EV.Verificato) Then Continue For

                ' The window id is the second '|'-separated field of the Tag, so a Tag whose
                ' second field is 42 yields window 42.
                idfinestra = CInt(EV.Tag.Split("|"c)(idx_idfinestra))

                If (Me.Gglsh_Peggiori.ContainsKey(idfinestra) = True) Then
                    If (EV.Valore > Me.Gglsh_Peggiori(idfinestra).Valore) Then

                        Me.Gglsh_Peggiori(idfinestra) = verifica.ElementiVerificati(i)

                    End If
                Else
                    Me.Gglsh_Peggiori.Add(idfinestra, verifica.ElementiVerificati(i))
                    ' Must precede any Schermatura call for this window, because Schermatura
                    ' caches the shading read from the window as modified here.
                    Me.ApplicaSchermaturaDiIntervento(idfinestra)
                End If

                EV = Nothing
            Next
        Next

    End Sub

    ''' <summary>
    ''' Collects the names of the windows whose shading is cached as Nothing. It returns True when
    ''' at least one exists, which makes fault 1 take priority over all the others.
    ''' </summary>
    Private Function SerramentiSenzaSchermatura(ByRef serramenti As List(Of String)) As Boolean

        On Error Resume Next

        serramenti = New List(Of String)

        Dim sost As SostituzioneSchermatura
        For Each idfinestra As Integer In Me.Gglsh_Peggiori.Keys
            sost = Me.Schermatura(idfinestra)

            If (sost Is Nothing) Then
                serramenti.Add(Me.Gglsh_Peggiori(idfinestra).Nome)
            End If
        Next

        Return (serramenti.Count > 0)

    End Function

    ''' <summary>
    ''' Collects the windows whose shading is internal. It returns True at once when a matching
    ''' window's shading came from the intervention, so in that case the list may be partial and
    ''' intervento tells the caller to use the scenario message.
    ''' </summary>
    Private Function SchermaturaInterna(ByRef serramenti As List(Of String), ByRef intervento As Boolean) As Boolean

        On Error Resume Next

        serramenti = New List(Of String)

        intervento = False

        Dim sost As SostituzioneSchermatura
        For Each idfinestra As Integer In Me.Gglsh_Peggiori.Keys
            sost = Me.Schermatura(idfinestra)

            If (sost IsNot Nothing) Then
                If (sost.SchermatureMobili_Interna) Then

                    serramenti.Add(Me.Gglsh_Peggiori(idfinestra).Nome)
                    intervento = Me.SchermaturaDiIntervento(idfinestra)

                End If
            End If

            ' intervento changes only on matching windows, and a True value leaves immediately, so
            ' a later window can never reset it.
            If (intervento) Then Return True
        Next

        Return (serramenti.Count > 0)

    End Function

    ''' <summary>
    ''' Same scheme as SchermaturaInterna, but it matches curtain-type shading.
    ''' </summary>
    Private Function SchermaturaTenda(ByRef serramenti As List(Of String), ByRef intervento As Boolean) As Boolean

        On Error Resume Next

        serramenti = New List(Of String)

        intervento = False

        Dim sost As SostituzioneSchermatura
        For Each idfinestra As Integer In Me.Gglsh_Peggiori.Keys
            sost = Me.Schermatura(idfinestra)

            If (sost IsNot Nothing) Then
                If (sost.SchermatureMobili_Tenda) Then

                    serramenti.Add(Me.Gglsh_Peggiori(idfinestra).Nome)
                    intervento = Me.SchermaturaDiIntervento(idfinestra)

                End If
            End If

            If (intervento) Then Return True
        Next

        Return (serramenti.Count > 0)

    End Function

    ''' <summary>
    ''' Curtains are skipped because they are handled by SchermaturaTenda. Select Case does not fall
    ''' through, so the empty nessunColore and chiaro cases add nothing: only medio and scuro
    ''' colours are reported.
    ''' </summary>
    Private Function SchermaturaScura(ByRef serramenti As List(Of String), ByRef intervento As Boolean) As Boolean

        On Error Resume Next

        serramenti = New List(Of String)

        intervento = False

        Dim sost As SostituzioneSchermatura
        For Each idfinestra As Integer In Me.Gglsh_Peggiori.Keys
            sost = Me.Schermatura(idfinestra)

            If (sost IsNot Nothing) Then
                If (sost.SchermatureMobili_Tenda) Then Continue For

                Select Case sost.Colore
                    Case Colori_Schermatura.nessunColore ' = 0
                    Case Colori_Schermatura.chiaro ' = 1
                    Case Colori_Schermatura.medio ' = 2
                        serramenti.Add(Me.Gglsh_Peggiori(idfinestra).Nome)
                        intervento = Me.SchermaturaDiIntervento(idfinestra)

                    Case Colori_Schermatura.scuro ' = 3
                        serramenti.Add(Me.Gglsh_Peggiori(idfinestra).Nome)
                        intervento = Me.SchermaturaDiIntervento(idfinestra)

                End Select
            End If

            If (intervento) Then Return True
        Next

        Return (serramenti.Count > 0)

    End Function

    ''' <summary>
    ''' Curtains are skipped here as well; opaco adds nothing, while traslucido and trasparente
    ''' shading is reported.
    ''' </summary>
    Private Function SchermaturaTraslucida(ByRef serramenti As List(Of String), ByRef intervento As Boolean) As Boolean

        On Error Resume Next

        serramenti = New List(Of String)

        intervento = False

        Dim sost As SostituzioneSchermatura
        For Each idfinestra As Integer In Me.Gglsh_Peggiori.Keys
            sost = Me.Schermatura(idfinestra)

            If (sost IsNot Nothing) Then
                If (sost.SchermatureMobili_Tenda) Then Continue For

                Select Case sost.Trasparenza
                    Case Trasparenze_Schermatura.opaco ' = 0
                    Case Trasparenze_Schermatura.traslucido ' = 1
                        serramenti.Add(Me.Gglsh_Peggiori(idfinestra).Nome)
                        intervento = Me.SchermaturaDiIntervento(idfinestra)

                    Case Trasparenze_Schermatura.trasparente ' = 2
                        serramenti.Add(Me.Gglsh_Peggiori(idfinestra).Nome)
                        intervento = Me.SchermaturaDiIntervento(idfinestra)

                End Select
            End If

            If (intervento) Then Return True
        Next

        Return (serramenti.Count > 0)

    End Function

    ''' <summary>
    ''' Applies the intervention's shading to the cached window. A GUID-specific entry wins and
    ''' returns early; otherwise the String.Empty fallback entry applies. It does nothing when no
    ''' scenario substitutions were loaded.
    ''' </summary>
    Private Sub ApplicaSchermaturaDiIntervento(ByVal idFinestra As Integer)

        On Error Resume Next

        If Me.SchermatureIntervento Is Nothing Then Exit Sub

        Dim fin As Finestra = Me.Finestra(idFinestra)

        If (Me.SchermatureIntervento.ContainsKey(fin.GUID)) Then
            Me.SchermatureIntervento(fin.GUID).ApplicaSostituzione(fin)
            Return
        End If

        If (Me.SchermatureIntervento.ContainsKey(String.Empty)) Then
            Me.SchermatureIntervento(String.Empty).ApplicaSostituzione(fin)
        End If

    End Sub

    ''' <summary>
    ''' Tells whether a window's current shading text equals the text of its GUID entry or of the
    ''' fallback entry. A match means the fault comes from the intervention rather than from the
    ''' window's own data.
    ''' </summary>
    Private Function SchermaturaDiIntervento(ByVal idFinestra As Integer) As Boolean

        On Error Resume Next

        If Me.SchermatureIntervento Is Nothing Then Return False

        Dim fin As Finestra = Me.Finestra(idFinestra)
        Dim sost As SostituzioneSchermatura

        If (Me.SchermatureIntervento.ContainsKey(fin.GUID)) Then
            sost = Me.SchermatureIntervento(fin.GUID)
            If (sost.testoSchermatureMobili = fin.testoSchermatureMobili) Then Return True
        End If

        If (Me.SchermatureIntervento.ContainsKey(String.Empty)) Then
            sost = Me.SchermatureIntervento(String.Empty)
            If (sost.testoSchermatureMobili = fin.testoSchermatureMobili) Then Return True
        End If

        Return False

    End Function

    'se passo un elemento in i > 0 c'è una soluzione
    Private Sub SetMessaggio(ByVal i As Integer, Optional ByVal serramenti As List(Of String) = Nothing)

        On Error Resume Next

        ' Stores the plain numeric code, for example "3" for dark shading, as the result of the
        ' analysis.
        Me.CodiceRispostaAnalisi = CStr(i)

        ' Every label is blanked and hidden first, so text from an earlier message never remains
        ' and SetMessaggio5 shows only the solution text.
        Me.lblTestoSoluzione.Text = String.Empty
        Me.lblElenco.Text = String.Empty
        Me.lblElenco.Visible = False
        Me.lblCalcola.Text = String.Empty
        Me.lblCalcola.Visible = False
        Me.lblElencoSerramenti.Text = String.Empty
        Me.lblElencoSerramenti.Visible = False

        Select Case i

            Case 1
                Me.SetMessaggio1(serramenti)

            Case 2
                Me.SetMessaggio2(serramenti)

            Case 3
                Me.SetMessaggio3(serramenti)

            Case 4
                Me.SetMessaggio4(serramenti)

            Case 5
                Me.SetMessaggio5()

            Case 6
                Me.SetMessaggio6(serramenti)

        End Select

    End Sub

    Private Sub SetMessaggioScenario(ByVal i As Integer)

        On Error Resume Next

        ' Scenario codes carry an "S" prefix, for example "S4", to set them apart from the
        ' per-window codes.
        Me.CodiceRispostaAnalisi = "S" & CStr(i)

        Me.lblTestoSoluzione.Text = String.Empty
        Me.lblElenco.Text = String.Empty
        Me.lblElenco.Visible = False
        Me.lblCalcola.Text = String.Empty
        Me.lblCalcola.Visible = False
        Me.lblElencoSerramenti.Text = String.Empty
        Me.lblElencoSerramenti.Visible = False

        ' ScenarioCollettivo is not Nothing here, because intervento can only be True when
        ' SchermatureIntervento was loaded from it.
        Dim sScenario As String = Me.ScenarioCollettivo.Descrizione

        Select Case i

            ' Codes 1 and 5 never reach this method, since CercaSoluzione calls it only from the
            ' intervention branches, so these cases show nothing.
            Case 1
                'non gestito non ci sono schermature interniì
            Case 2
                Me.SetMessaggioScenario2(sScenario)

            Case 3
                Me.SetMessaggioScenario3(sScenario)

            Case 4
                Me.SetMessaggioScenario4(sScenario)

            Case 5

            Case 6
                Me.SetMessaggioScenario6(sScenario)

        End Select

    End Sub


    'Preambolo
    'su alcuni serramenti non sono state inserite schermature mobili (tende, avvolgibili, persiane o frangisole)

    Private Sub SetMessaggio1(ByVal serramenti As List(Of String))

        On Error Resume Next

        'Messaggio
        Me.lblTestoSoluzione.Text = String.Concat("Sui seguenti serramenti <b>non sono state inserite schermature mobili</b> quali tende, avvolgibili, persiane o frangisole:", ControlliStringhe.HTML_BreakLine)

        ' The label text is HTML; ControlliStringhe.HTML_BreakLine separates the lines.
        Me.lblElenco.Text = String.Concat("Ricordati che se sono presenti delle chiusure oscuranti devi modellare anche la relativa schermatura solare.", ControlliStringhe.HTML_BreakLine, _
                                          "Le prime incidono riducendo la dispersione (Uw,corr) del serramento (rif. UNI 10077), mentre le seconde riducono l'apporto solare entrante (rif. UNI TS 11300-1).")
        Me.lblElenco.Visible = True

        ' Each window becomes an indented bullet line appended to the label, which SetMessaggio
        ' cleared beforehand.
        For Each serr As String In serramenti
            Me.lblElencoSerramenti.Text &= String.Concat(String.Format(String.Concat(ControlliStringhe.HTML_Spaces(2 * 2), "{0}  {1}"), ControlliStringhe.ElencoPuntato, serr), ControlliStringhe.HTML_BreakLine)
        Next serr
        Me.lblElencoSerramenti.Visible = True

        'Come risolverlo
        Me.lblCalcola.Text = String.Concat("Torna nel menu Strutture e completa le informazioni sulle schermature mobili prediligendo elementi <b>posizionati all’esterno, di colore chiaro e opachi</b>.", ControlliStringhe.HTML_BreakLine, _
                                           "Riesegui poi il calcolo completo e le verifiche.")
        Me.lblCalcola.Visible = True

    End Sub

    ''' <summary>
    ''' Lists the windows with internal shading and asks the user to revise the shading in the
    ''' Strutture menu.
    ''' </summary>
    Private Sub SetMessaggio2(ByVal serramenti As List(Of String))

        On Error Resume Next

        'Messaggio
        Me.lblTestoSoluzione.Text = String.Concat("Sui seguenti serramenti sono state inserite <b>schermature mobili collocate in posizione interna</b>:", ControlliStringhe.HTML_BreakLine)

        Me.lblElenco.Text = "Per <b>ridurre il valore del fattore di trasmissione solare devi privilegiare elementi posizionati all’esterno, di colore chiaro e opachi</b>."
        Me.lblElenco.Visible = True

        For Each serr As String In serramenti
            Me.lblElencoSerramenti.Text &= String.Concat(String.Format(String.Concat(ControlliStringhe.HTML_Spaces(2 * 2), "{0}  {1}"), ControlliStringhe.ElencoPuntato, serr), ControlliStringhe.HTML_BreakLine)
        Next serr
        Me.lblElencoSerramenti.Visible = True

        'Come risolverlo
        Me.lblCalcola.Text = String.Concat("Torna nel menu Strutture e rivedi le informazioni inserite sulle schermature mobili.", ControlliStringhe.HTML_BreakLine, _
                                           "Riesegui poi il calcolo completo e le verifiche.")
        Me.lblCalcola.Visible = True

    End Sub

    ''' <summary>
    ''' Names the intervention instead of listing windows, so lblElenco and lblElencoSerramenti stay
    ''' hidden.
    ''' </summary>
    Private Sub SetMessaggioScenario2(ByVal scenario As String)

        On Error Resume Next

        'Messaggio
        Me.lblTestoSoluzione.Text = String.Format(String.Concat("L’intervento [{0}] creato nel menu Interventi prevede delle <b>schermature mobili collocate in posizione interna</b>.", ControlliStringhe.HTML_BreakLine, _
                                                                "Per <b>ridurre il valore del fattore di trasmissione solare devi privilegiare elementi posizionati all’esterno, di colore chiaro e opachi</b>."), scenario)

        'Come risolverlo
        Me.lblCalcola.Text = String.Concat("Torna nel menu Interventi e rivedi le informazioni inserite sulle schermature mobili.", ControlliStringhe.HTML_BreakLine, _
                                           "Riesegui poi il calcolo completo e le verifiche.")
        Me.lblCalcola.Visible = True

    End Sub

    ''' <summary>
    ''' Lists the windows with medium or dark shading reported by SchermaturaScura.
    ''' </summary>
    Private Sub SetMessaggio3(ByVal serramenti As List(Of String))

        On Error Resume Next

        'Messaggio
        Me.lblTestoSoluzione.Text = String.Concat("Sui seguenti serramenti sono state inserite <b>schermature mobili di colorazione scura</b>:", ControlliStringhe.HTML_BreakLine)

        Me.lblElenco.Text = "Per <b>ridurre il valore del fattore di trasmissione solare devi privilegiare elementi posizionati all’esterno, di colore chiaro e opachi</b>."
        Me.lblElenco.Visible = True

        For Each serr As String In serramenti
            Me.lblElencoSerramenti.Text &= String.Concat(String.Format(String.Concat(ControlliStringhe.HTML_Spaces(2 * 2), "{0}  {1}"), ControlliStringhe.ElencoPuntato, serr), ControlliStringhe.HTML_BreakLine)
        Next serr
        Me.lblElencoSerramenti.Visible = True

        'Come risolverlo
        Me.lblCalcola.Text = String.Concat("Torna nel menu Strutture e rivedi le informazioni inserite sulle schermature mobili.", ControlliStringhe.HTML_BreakLine, _
                                           "Riesegui poi il calcolo completo e le verifiche.")

        Me.lblCalcola.Visible = True

    End Sub

    Private Sub SetMessaggioScenario3(ByVal scenario As String)

        On Error Resume Next

        'Messaggio
        Me.lblTestoSoluzione.Text = String.Format(String.Concat("L’intervento [{0}] creato nel menu Interventi prevede delle <b>schermature mobili di colorazione scura</b>.", ControlliStringhe.HTML_BreakLine, _
                                                                "Per <b>ridurre il valore del fattore di trasmissione solare devi privilegiare elementi posizionati all’esterno, di colore chiaro e opachi</b>."), scenario)

        'Come risolverlo
        Me.lblCalcola.Text = String.Concat("Torna nel menu Interventi e rivedi le informazioni inserite sulle schermature mobili.", ControlliStringhe.HTML_BreakLine, _
                                           "Riesegui poi il calcolo completo e le verifiche.")
        Me.lblCalcola.Visible = True

    End Sub

    ''' <summary>
    ''' Lists the non-opaque windows reported by SchermaturaTraslucida.
    ''' </summary>
    Private Sub SetMessaggio4(ByVal serramenti As List(Of String))

        On Error Resume Next

        'Messaggio
        Me.lblTestoSoluzione.Text = String.Concat("Sui seguenti serramenti sono state inserite <b>schermature mobili con un grado di trasparenza non opaco</b>:", ControlliStringhe.HTML_BreakLine)

        Me.lblElenco.Text = "Per <b>ridurre il valore del fattore di trasmissione solare devi privilegiare elementi posizionati all’esterno, di colore chiaro e opachi</b>."
        Me.lblElenco.Visible = True

        For Each serr As String In serramenti
            Me.lblElencoSerramenti.Text &= String.Concat(String.Format(String.Concat(ControlliStringhe.HTML_Spaces(2 * 2), "{0}  {1}"), ControlliStringhe.ElencoPuntato, serr), ControlliStringhe.HTML_BreakLine)
        Next serr
        Me.lblElencoSerramenti.Visible = True

        'Come risolverlo
        Me.lblCalcola.Text = String.Concat("Torna nel menu Strutture e rivedi le informazioni inserite sulle schermature mobili.", ControlliStringhe.HTML_BreakLine, _
                                           "Riesegui poi il calcolo completo e le verifiche.")
        Me.lblCalcola.Visible = True

    End Sub

    Private Sub SetMessaggioScenario4(ByVal scenario As String)

        On Error Resume Next

        'Messaggio
        Me.lblTestoSoluzione.Text = String.Format(String.Concat("L’intervento [{0}] creato nel menu Interventi prevede delle <b>schermature mobili con un grado di trasparenza non opaco</b>.", ControlliStringhe.HTML_BreakLine, _
                                                                "Per <b>ridurre il valore del fattore di trasmissione solare devi privilegiare elementi posizionati all’esterno, di colore chiaro e opachi</b>."), scenario)

        'Come risolverlo
        Me.lblCalcola.Text = String.Concat("Torna nel menu Interventi e rivedi le informazioni inserite sulle schermature mobili.", ControlliStringhe.HTML_BreakLine, _
                                           "Riesegui poi il calcolo completo e le verifiche.")
        Me.lblCalcola.Visible = True

    End Sub

    ''' <summary>
    ''' Only lblTestoSoluzione is filled; the other labels keep the hidden, empty state set by
    ''' SetMessaggio.
    ''' </summary>
    Private Sub SetMessaggio5()

        On Error Resume Next

        'Soluzione
        Me.lblTestoSoluzione.Text = String.Concat("Per superare la verifica cerca di:", ControlliStringhe.HTML_BreakLine, ControlliStringhe.ElencoPuntato, "  <b>inserire</b> una <b>schermatura mobile</b> su ogni serramento dotato di chiusura oscurante", ControlliStringhe.HTML_BreakLine, _
                                             ControlliStringhe.ElencoPuntato, "  <b>migliorare le caratteristiche della schermatura mobile</b> già inserita", ControlliStringhe.HTML_BreakLine, _
                                             ControlliStringhe.ElencoPuntato, "  controllare il <b>fattore solare g</b> del vetro ed eventualmente <b>ridurlo</b>")

    End Sub

    ''' <summary>
    ''' Lists the curtain-shaded windows; the advice differs from the others because curtains may
    ''' not allow an external or opaque position.
    ''' </summary>
    Private Sub SetMessaggio6(ByVal serramenti As List(Of String))

        On Error Resume Next

        'Messaggio
        Me.lblTestoSoluzione.Text = String.Concat("Sui seguenti serramenti sono state inserite <b>schermature mobili di tipo tenda con un grado di trasmissione elevato</b>:", ControlliStringhe.HTML_BreakLine)

        Me.lblElenco.Text = "Se il tipo di tendaggio lo prevede, <b>privilegia elementi posizionati all’esterno e opachi o poco traslucidi</b>. Altrimenti cambia il tipo di schermatura."
        Me.lblElenco.Visible = True

        For Each serr As String In serramenti
            Me.lblElencoSerramenti.Text &= String.Concat(String.Format(String.Concat(ControlliStringhe.HTML_Spaces(2 * 2), "{0}  {1}"), ControlliStringhe.ElencoPuntato, serr), ControlliStringhe.HTML_BreakLine)
        Next serr
        Me.lblElencoSerramenti.Visible = True

        'Come risolverlo
        Me.lblCalcola.Text = String.Concat("Torna nel menu Strutture e rivedi le informazioni inserite sulle schermature mobili.", ControlliStringhe.HTML_BreakLine, _
                                           "Riesegui poi il calcolo completo e le verifiche.")
        Me.lblCalcola.Visible = True

    End Sub

    ''' <summary>
    ''' Curtain variant of the scenario message; it points back to the Interventi menu.
    ''' </summary>
    Private Sub SetMessaggioScenario6(ByVal scenario As String)

        On Error Resume Next

        'Messaggio
        Me.lblTestoSoluzione.Text = String.Format(String.Concat("L’intervento [{0}] creato nel menu Interventi prevede delle <b>schermature mobili di tipo tenda con un grado di trasmissione elevato</b>.", ControlliStringhe.HTML_BreakLine, _
                                                                "Se il tipo di tendaggio lo prevede, <b>privilegia elementi posizionati all’esterno e opachi o poco traslucidi</b>. Altrimenti cambia il tipo di schermatura."), scenario)

        'Come risolverlo
        Me.lblCalcola.Text = String.Concat("Torna nel menu Interventi e rivedi le informazioni inserite sulle schermature mobili.", ControlliStringhe.HTML_BreakLine, _
                                           "Riesegui poi il calcolo completo e le verifiche.")
        Me.lblCalcola.Visible = True

    End Sub


    ''' <summary>
    ''' Saves a screenshot of the control to a fixed file name in the user's Pictures folder,
    ''' overwriting any earlier one, and returns that path.
    ''' </summary>
    Public Overrides Function GetImmagine() As String

        Dim file As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_EP.jpg")
        Me.FotografaSchermo(file)
        Return file

    End Function
    ''' <summary>
    ''' Joins the label texts in display order, with blank lines after the description and the
    ''' solution text.
    ''' </summary>
    Public Overrides Function GetTesto() As String

        Dim sb As New StringBuilder

        sb.AppendLine(Me.lblDescrizione.Text)
        sb.AppendLine("")
        sb.AppendLine(Me.lblTestoSoluzione.Text)
        sb.AppendLine("")
        sb.AppendLine(Me.lblElencoSerramenti.Text)
        sb.AppendLine(Me.lblElenco.Text)
        sb.AppendLine(Me.lblCalcola.Text)

        ' The labels hold HTML markup such as bold tags and break lines, so the joined text is
        ' passed through PulisciTestoHtml before being returned.
        Return Me.PulisciTestoHtml(sb.ToString)

    End Function

End Class
End Namespace

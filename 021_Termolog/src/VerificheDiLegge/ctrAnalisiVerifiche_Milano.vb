' A Windows Forms control that works through the City of Milan building-regulation checks. It lets
' the user pick a building unit that still has a failing check and one of its failing check types,
' then shows an explanation and a suggested remedy as HTML text. New_Load fills cmbUI from the
' Trasmittanza keys. CaricaUI then fills cmbTipo for that unit, CaricaTipologia writes the
' description, and CercaSoluzione sends the work to a per-type analysis that sets
' CodiceRispostaAnalisi and lblTestoSoluzione. The result dictionaries are all read with the same
' unit GUID keys. A Tag of "A" on a combo makes its change handler ignore events while it is
' refilled.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace VerificheDiLegge
Public Class ctrAnalisiVerifiche_Milano
    Inherits ctrAnalisiVerifiche_Base

    ''' <summary>
    ''' The integer value of each member is stored as the InfoAggiuntiva string of a cmbTipo item
    ''' and is cast back in TipoVerifica, so the order of the members must match those stored
    ''' strings.
    ''' </summary>
    Private Enum TipologiaVerifica
        Ep
        Trasmittanza
        Sfasamento
        Attenuazione
    End Enum

    ''' <summary>
    ''' These attributes keep the result dictionaries out of the Properties window and out of
    ''' designer-generated code, so they only ever hold values assigned at run time.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property IndiciPrestazioneEP As Generic.Dictionary(Of String, clVerifica)
    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property EfficienzaEta As Generic.Dictionary(Of String, clVerifica)
    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Trasmittanza As Generic.Dictionary(Of String, clVerificaValorePrima)
    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Sfasamento As Generic.Dictionary(Of String, clVerifica)
    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Attenuazione As Generic.Dictionary(Of String, clVerifica)
    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property RisultatiCertificazione As Generic.Dictionary(Of String, clCertificazione_OUTPUT)


    ''' <summary>
    ''' When no unit is selected, for example before cmbUI is filled or when it stayed empty, every
    ''' lookup uses the building's own GUID as the key.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            If cmbUI.SelectedItem Is Nothing Then
                Return ClGlobal.edificio.GUID
            Else
                Return DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
            End If
        End Get
    End Property


    ''' <summary>
    ''' Falls back to Ep when cmbTipo has no selection, so an empty type list still leads to the Ep
    ''' description and analysis.
    ''' </summary>
    Private ReadOnly Property TipoVerifica As TipologiaVerifica
        Get
            If cmbTipo.SelectedItem Is Nothing Then
                Return TipologiaVerifica.Ep
            Else
                ' InfoAggiuntiva holds a string such as "1", which CInt turns into 1 and the cast
                ' turns into TipologiaVerifica.Trasmittanza.
                Return CType(CInt(DirectCast(cmbTipo.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva), TipologiaVerifica)
            End If
        End Get
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Runtime setup is skipped inside the designer, where the base initialisation and labels
        ' should not run.
        If Not Me.DesignMode Then init_Form()

        ' Aggiungi il codice dopo la chiamata a InitializeComponent().
    End Sub

    Protected Overrides Sub init_Form()
        ' Any failing statement is skipped and the method carries on with the next one.
        On Error Resume Next
        MyBase.init_Form()

        ' The unit panel stays hidden until New_Load finds more than one unit to choose from.
        PanelUI.Visible = False

        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)
    End Sub

    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()

        ' Without these two dictionaries no unit can be listed, so the control stays as init_Form
        ' left it.
        If Trasmittanza Is Nothing OrElse IndiciPrestazioneEP Is Nothing Then Exit Sub

        ' Tag "A" makes cmbUI_SelectedIndexChanged return at once, so refilling the list does not
        ' call CaricaUI. CaricaUI is called once, explicitly, further down.
        cmbUI.Tag = "A"
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        Dim I As clElementoComboInfoAggiuntiva
        For Each GUID As String In Trasmittanza.Keys

            ' Units that have none of the four checks required are left out.
            If Not (IndiciPrestazioneEP(GUID).VerificaRichiesta OrElse Trasmittanza(GUID).VerificaRichiesta OrElse Sfasamento(GUID).VerificaRichiesta OrElse Attenuazione(GUID).VerificaRichiesta) Then Continue For

            ' Units where all four checks are verified are left out too. A unit is listed only
            ' when at least one check is required and at least one of the four is not verified.
            If IndiciPrestazioneEP(GUID).Verificata AndAlso Trasmittanza(GUID).Verificata AndAlso Sfasamento(GUID).Verificata AndAlso Attenuazione(GUID).Verificata Then Continue For

            I = CreaInfoAggiuntivaUI(GUID)
            cmbUI.Items.Add(I)
        Next

        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        ' If no unit was added, this assignment raises an error that On Error Resume Next skips,
        ' and GUID_UI then falls back to the building GUID.
        cmbUI.SelectedIndex = 0
        ' The panel is shown only when there is a real choice. With a single unit, the prompt asks
        ' only for the check type.
        If cmbUI.Items.Count > 1 Then
            PanelUI.Visible = True
        Else
            lblSeleziona.Text = "Seleziona la tipologia di verifica che devo analizzare"
        End If
        cmbUI.Tag = ""
        ' Blocks the cmbTipo handler while CaricaUI refills the list. CaricaTipologia and
        ' CercaSoluzione are then run once, explicitly, after the Tag is cleared.
        cmbTipo.Tag = "A"

        CaricaUI()
        cmbTipo.Tag = ""

        CaricaTipologia()

        CercaSoluzione()

    End Sub

    ''' <summary>
    ''' Rebuilds cmbTipo for the current unit, with one entry for each check that is required but
    ''' not verified, in the order Ep, Trasmittanza, Sfasamento, Attenuazione. It then sets whether
    ''' the prompt is shown and what it says.
    ''' </summary>
    Private Sub CaricaUI()
        On Error Resume Next
        Dim GUID As String = GUID_UI
        Dim I As clElementoComboInfoAggiuntiva

        If RisultatiCertificazione Is Nothing Then RisultatiCertificazione = New Generic.Dictionary(Of String, clCertificazione_OUTPUT)
        ' The certification is loaded only once per GUID, so switching back to a unit already seen
        ' reuses the cached result.
        If Not RisultatiCertificazione.ContainsKey(GUID) Then RisultatiCertificazione.Add(GUID, CaricaCertificazione(GUID))

        cmbTipo.BeginUpdate()
        cmbTipo.Items.Clear()

        If IndiciPrestazioneEP(GUID).VerificaRichiesta AndAlso Not IndiciPrestazioneEP(GUID).Verificata Then
            I = New clElementoComboInfoAggiuntiva With {
                .InfoAggiuntiva = CInt(TipologiaVerifica.Ep).ToString,
                .Text = "Indice di prestazione globale edificio"
            }
            cmbTipo.Items.Add(I)
        End If

        If Trasmittanza(GUID).VerificaRichiesta AndAlso Not Trasmittanza(GUID).Verificata Then
            I = New clElementoComboInfoAggiuntiva With {
                .InfoAggiuntiva = CInt(TipologiaVerifica.Trasmittanza).ToString,
                .Text = "Trasmittanza media pesata dell’elemento"
            }
            cmbTipo.Items.Add(I)
        End If

        If Sfasamento(GUID).VerificaRichiesta AndAlso Not Sfasamento(GUID).Verificata Then
            I = New clElementoComboInfoAggiuntiva With {
                .InfoAggiuntiva = CInt(TipologiaVerifica.Sfasamento).ToString,
                .Text = "Sfasamento termico dell’involucro"
            }
            cmbTipo.Items.Add(I)
        End If

        If Attenuazione(GUID).VerificaRichiesta AndAlso Not Attenuazione(GUID).Verificata Then
            I = New clElementoComboInfoAggiuntiva With {
                .InfoAggiuntiva = CInt(TipologiaVerifica.Attenuazione).ToString,
                .Text = "Fattore di attenuazione dell’involucro"
            }
            cmbTipo.Items.Add(I)
        End If

        cmbTipo.DisplayMember = "Text"
        cmbTipo.EndUpdate()
        ' When the user changes unit, cmbTipo.Tag is empty, so this selection fires
        ' cmbTipo_SelectedIndexChanged, which refreshes the description and the solution.
        cmbTipo.SelectedIndex = 0

        PanelTipo.Visible = (cmbTipo.Items.Count > 1)

        ' The prompt and its separator appear only when at least one of the two combos offers more
        ' than one item.
        lblSeleziona.Visible = (cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1)
        Line2.Visible = (cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1)

        ' For example, with three units and one check type, the third branch asks only for the
        ' unit. When neither combo has more than one item, the text is set but stays hidden.
        If cmbUI.Items.Count > 1 AndAlso cmbTipo.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona l’unità immobiliare e la tipologia di verifica che devo analizzare"
        ElseIf cmbTipo.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona la tipologia di verifica che devo analizzare"
        Else
            lblSeleziona.Text = "Seleziona l’unità immobiliare che devo analizzare"
        End If

    End Sub

    ''' <summary>
    ''' Sfasamento and Attenuazione share one description, because both concern summer behaviour of
    ''' the opaque envelope.
    ''' </summary>
    Private Sub CaricaTipologia()
        On Error Resume Next

        Select Case TipoVerifica
            Case TipologiaVerifica.Ep
                lblDescrizione.Text = "Il Regolamento edilizio del Comune di Milano richiede la verifica dell’indice di prestazione globale edificio per ottenere il riconoscimento della maggiorazione della s.l.p. secondo la progressione indicata nel Paragrafo II del RE del Comune di Milano." & ControlliStringhe.HTML_BreakLine & "L’indice EPgl,tot <b>dipende sia dall’involucro che dall’impianto</b> ed è l’indice di prestazione energetica globale dell’edificio totale (ovvero sia rinnovabile che non rinnovabile) relativo a tutti i servizi presenti nell’edificio."
            Case TipologiaVerifica.Trasmittanza
                lblDescrizione.Text = "Il Regolamento edilizio del Comune di Milano per ottenere il riconoscimento della maggiorazione della s.l.p. richiede la verifica di <b>trasmittanza media pesata dell’elemento</b>, che è riferita alla media della trasmittanza dell’elemento presente nelle dispersioni dell’edificio <b>comprensivo di ponti termici</b> scelti."
            Case TipologiaVerifica.Sfasamento, TipologiaVerifica.Attenuazione
                lblDescrizione.Text = "Il Regolamento edilizio del Comune di Milano richiede di determinare <b>condizioni di benessere durante il periodo estivo</b>, grazie alla capacità delle componenti opache dell’involucro edilizio di <b>attenuare e ritardare gli effetti della variazione della temperatura esterna</b>."
        End Select

    End Sub


    ''' <summary>
    ''' Exceptions from any analysis are written to the log and are not passed on, so the UI keeps
    ''' whatever message was set before the failure.
    ''' </summary>
    Private Sub CercaSoluzione()
        Try

            Select Case TipoVerifica
                Case TipologiaVerifica.Trasmittanza
                    CercaSoluzioneTrasmittanza()
                Case TipologiaVerifica.Sfasamento
                    CercaSoluzioneSfasamento()
                Case TipologiaVerifica.Attenuazione
                    CercaSoluzioneAttenuazione()
                Case TipologiaVerifica.Ep
                    CercaSoluzioneEpGL()
            End Select
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reports only the first failing structure of the unit. If no structure fails on its own, it
    ''' points the user at the thermal bridges instead.
    ''' </summary>
    Private Sub CercaSoluzioneTrasmittanza()
        Dim GUID As String = GUID_UI
        Dim Trasmittanza As clVerificaValorePrima = Me.Trasmittanza(GUID)
        Dim Struttura As clElementoVerificatoValorePrima = Nothing

        ' Sets the code "U0" and the placeholder text, which stay in place if neither branch below
        ' replaces them.
        SetMessaggio(0)

        If StrutturaMaggioreLimite(Trasmittanza, Struttura) Then
            ' Structures whose Tag is 4 get the warning but no thickness suggestion.
            If CInt(Struttura.Tag) = 4 Then
                SetMessaggio(1, Struttura.Nome)
            Else
                ' The extra resistance needed, 1/Limite − 1/Valore, is multiplied by the
                ' conductivity 0.035 W/mK to get metres, then by 100 to get cm. For example, with
                ' Valore 0.5 and Limite 0.3: (3.333 − 2) × 0.035 × 100 ≈ 4.67, which is rounded up
                ' to 5 cm.
                Dim spessore As Single = (1 / Struttura.Limite - 1 / Struttura.Valore) * 0.035 * 100
                SetMessaggio(1, Struttura.Nome, CStr(CInt(Math.Ceiling(spessore))))
            End If
        Else
            ' The check fails while every structure passes on its own, so the message sends the
            ' user to the thermal bridges instead.
            SetMessaggio(2)
        End If

    End Sub

    ''' <summary>
    ''' Returns True together with the first element, in enumeration order, whose Verificato is
    ''' False. When there is none, struttura is left unchanged.
    ''' </summary>
    Private Function StrutturaMaggioreLimite(verifica As clVerificaValorePrima, ByRef struttura As clElementoVerificatoValorePrima) As Boolean
        On Error Resume Next
        For Each St As clElementoVerificatoValorePrima In verifica.ElementiVerificati
            If St.Verificato = False Then
                struttura = St
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Stores "U" followed by the number in CodiceRispostaAnalisi. Number 0 leaves only the
    ''' placeholder text, and the strutture list is used only by number 3.
    ''' </summary>
    Private Sub SetMessaggio(i As Integer, Optional struttura As String = "", Optional spessore As String = "", Optional strutture As List(Of String) = Nothing)
        On Error Resume Next
        CodiceRispostaAnalisi = "U" & i
        lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                SetMessaggio1(struttura, spessore)
            Case 2
                SetMessaggio2()
            Case 3
                SetMessaggio3(strutture)
        End Select

    End Sub

    Private Sub SetMessaggio1(struttura As String, spessore As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("<b>{0}</b>" & ControlliStringhe.HTML_BreakLine & "ha una <b>trasmittanza termica superiore al limite di verifica</b>." & ControlliStringhe.HTML_BreakLine & "Riduci la trasmittanza termica della struttura.", struttura)
        ' The insulation paragraph is added only when a thickness was computed, so it is absent
        ' for structures whose Tag is 4.
        If Not String.IsNullOrEmpty(spessore) Then lblTestoSoluzione.Text &= String.Format(ControlliStringhe.HTML_BreakLine & ControlliStringhe.HTML_BreakLine & "Potresti <b>aggiungere {0} cm di isolante</b> con lambda pari a 0,035 W/mK per rientrare nei limiti di legge." & ControlliStringhe.HTML_BreakLine & "Ricordati di ricalcolare anche i ponti termici associati a questa struttura.", spessore)
    End Sub

    Private Sub SetMessaggio2()
        On Error Resume Next
        lblTestoSoluzione.Text = "Controlla i ponti termici associati alla struttura." & ControlliStringhe.HTML_BreakLine &
            "Se l’intervento riguarda solo la parte opaca senza sostituire nessun serramento ti consiglio di <b>escludere dalla verifica il ponte termico del serramento</b>: per farlo, premi il pulsante ‘Regole’ qui sopra e togli la spunta dalla colonna U." & ControlliStringhe.HTML_BreakLine &
            "Altrimenti controlla le lunghezze assegnate ai ponti termici nel modello in Involucro e la percentuale di ripartizione dei ponti rispetto alle strutture disperdenti che lo determinano." & ControlliStringhe.HTML_BreakLine &
            "Se la lunghezza e la ripartizione sono corrette riduci la trasmittanza dei ponti inseriti negli interventi migliorativi."
    End Sub

    Private Sub SetMessaggio3(strutture As List(Of String))
        On Error Resume Next
        lblTestoSoluzione.Text = "I seguenti elementi non hanno un adeguato fattore di attenuazione:" & ControlliStringhe.HTML_BreakLine

        Dim s As String

        ' Each failing element becomes an indented bullet line in the order it was collected.
        For Each s In strutture
            lblTestoSoluzione.Text &= String.Format(ControlliStringhe.HTML_Spaces(4) & "{0}  {1}", ControlliStringhe.ElencoPuntato, s) & ControlliStringhe.HTML_BreakLine
        Next
        lblTestoSoluzione.Text &= "Devi scegliere materiali che possiedano una elevata inerzia termica." & ControlliStringhe.HTML_BreakLine &
            "Per superare la verifica puoi:" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & " Inserire <b>elementi a maggiore densità sul lato interno</b> della struttura opaca" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & " <b>Aumentare lo spessore dell’isolamento sul lato esterno</b> della struttura opaca" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & " Nelle strutture leggere l’isolamento deve essere realizzato con materiali capacitivi"

    End Sub

    ''' <summary>
    ''' Calls the overload of StrutturaMaggioreLimite that takes a clVerifica and a List. If nothing
    ''' fails, the code "U0" and the placeholder text remain.
    ''' </summary>
    Private Sub CercaSoluzioneSfasamento()
        Dim GUID As String = GUID_UI
        Dim Trasmittanza As clVerifica = Me.Sfasamento(GUID)
        Dim strutture As List(Of String) = Nothing

        SetMessaggio(0)

        If StrutturaMaggioreLimite(Trasmittanza, strutture) Then
            SetMessaggio(3, strutture:=strutture)
        End If

    End Sub

    ''' <summary>
    ''' Works exactly like CercaSoluzioneSfasamento, but on the Attenuazione check of the current
    ''' unit.
    ''' </summary>
    Private Sub CercaSoluzioneAttenuazione()
        Dim GUID As String = GUID_UI
        Dim Trasmittanza As clVerifica = Me.Attenuazione(GUID)
        Dim strutture As List(Of String) = Nothing

        SetMessaggio(0)

        If StrutturaMaggioreLimite(Trasmittanza, strutture) Then
            SetMessaggio(3, strutture:=strutture)
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other overload, this one collects the names of every failing element. It always
    ''' assigns a new list, so callers get an empty list rather than Nothing when everything passes.
    ''' </summary>
    Private Function StrutturaMaggioreLimite(verifica As clVerifica, ByRef strutture As List(Of String)) As Boolean
        On Error Resume Next
        strutture = New List(Of String)

        For Each St As clElementoVerificato In verifica.ElementiVerificati
            If St.Verificato = False Then strutture.Add(St.Nome)
        Next
        Return strutture.Count > 0
    End Function

    ''' <summary>
    ''' Tests possible causes in a fixed priority order: winter envelope, summer envelope, then
    ''' heating (H), hot water (W) and cooling (C) efficiency. The first failure found decides the
    ''' message, and message 6 is used when none is found.
    ''' </summary>
    Private Sub CercaSoluzioneEpGL()
        Dim GUID As String = GUID_UI

        SetMessaggioGL(0)

        ' The envelope tests run only when ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 is
        ' set and a certification result exists for the unit.
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 AndAlso RisultatiCertificazione(GUID) IsNot Nothing Then
            With RisultatiCertificazione(GUID)
                ' Summer is tested only when the winter value is within its limit.
                If .Ep_invol_H > .Ep_invol_H_limite_PRO Then
                    SetMessaggioGL(1)
                    Exit Sub
                ElseIf .Ep_invol_C > .Ep_invol_C_limite_PRO Then
                    SetMessaggioGL(2)
                    Exit Sub
                End If
            End With
        End If

        Dim E As clElementoVerificato = Nothing

        ' GetEta returns Nothing when the unit has no element for that service, and the service is
        ' then skipped.
        E = GetEta(EfficienzaEta(GUID), ClGlobal.E_SERVIZIO.H)
        If E IsNot Nothing Then
            If E.Verificato = False Then
                SetMessaggioGL(3)
                Exit Sub
            End If
        End If

        E = GetEta(EfficienzaEta(GUID), ClGlobal.E_SERVIZIO.W)
        If E IsNot Nothing Then
            If E.Verificato = False Then
                SetMessaggioGL(4)
                Exit Sub
            End If
        End If

        E = GetEta(EfficienzaEta(GUID), ClGlobal.E_SERVIZIO.C)
        If E IsNot Nothing Then
            If E.Verificato = False Then
                SetMessaggioGL(5)
                Exit Sub
            End If
        End If

        SetMessaggioGL(6)
    End Sub

    ''' <summary>
    ''' Finds the first element whose Tag begins with the service number followed by "|". For a
    ''' service with value 1, the prefix is "1|"; the pipe stops it from matching a tag that begins
    ''' with "12|".
    ''' </summary>
    Private Function GetEta(verificaEta As clVerifica, servizio As ClGlobal.E_SERVIZIO) As clElementoVerificato
        On Error Resume Next
        Dim str As String = CInt(servizio) & "|"

        For i As Integer = 0 To verificaEta.ElementiVerificati.Count - 1
            If verificaEta.ElementiVerificati(i).Tag.StartsWith(str) Then Return verificaEta.ElementiVerificati(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Stores "GL" followed by the number in CodiceRispostaAnalisi, in the same way SetMessaggio
    ''' does for the "U" codes.
    ''' </summary>
    Private Sub SetMessaggioGL(i As Integer)
        On Error Resume Next
        CodiceRispostaAnalisi = "GL" & i
        lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                SetMessaggioGL1()
            Case 2
                SetMessaggioGL2()
            Case 3
                SetMessaggioGL3()
            Case 4
                SetMessaggioGL4()
            Case 5
                SetMessaggioGL5()
            Case 6
                SetMessaggioGL6()
        End Select

    End Sub

    Private Sub SetMessaggioGL1()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’<b>involucro</b> dell’edificio nel <b>periodo invernale</b> ha una <b>prestazione peggiore</b> rispetto all’edificio di riferimento." & ControlliStringhe.HTML_BreakLine &
            "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di EPH,nd</b>."
    End Sub

    Private Sub SetMessaggioGL2()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’<b>involucro</b> dell’edificio nel <b>periodo estivo</b> ha una <b>prestazione peggiore</b> rispetto all’edificio di riferimento." & ControlliStringhe.HTML_BreakLine &
            "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di EPC,nd</b>."
    End Sub

    Private Sub SetMessaggioGL3()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’<b>efficienza globale media stagionale</b> dell’edificio per il <b>servizio di riscaldamento</b> risulta inferiore rispetto al limite previsto per l’edificio di riferimento." & ControlliStringhe.HTML_BreakLine &
            "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di " & ControlliStringhe.Eta & "H</b>."
    End Sub

    Private Sub SetMessaggioGL4()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’<b>efficienza globale media stagionale</b> dell’edificio per il <b>servizio di acqua calda sanitaria</b> risulta inferiore rispetto al limite previsto per l’edificio di riferimento." & ControlliStringhe.HTML_BreakLine &
            "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di " & ControlliStringhe.Eta & "W</b>."
    End Sub

    Private Sub SetMessaggioGL5()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’<b>efficienza globale media stagionale</b> dell’edificio per il <b>servizio di raffrescamento</b> risulta inferiore rispetto al limite previsto per l’edificio di riferimento." & ControlliStringhe.HTML_BreakLine &
            "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di " & ControlliStringhe.Eta & "C</b>."
    End Sub

    Private Sub SetMessaggioGL6()
        On Error Resume Next
        lblTestoSoluzione.Text = "Per risolvere la verifica analizza quale servizio dell’edificio reale più si discosta dall’edificio di riferimento e:" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & " cerca di <b>ridurre la quantità di energia rinnovabile</b>" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & " cerca di <b>ridurre il fabbisogno termico dell’edificio</b>"
    End Sub

    ''' <summary>
    ''' Captures the control to a fixed file name in the user's Pictures folder and returns that
    ''' path.
    ''' </summary>
    Public Overrides Function GetImmagine() As String
        Dim PathImmagine As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_Milano.jpg")
        FotografaSchermo(PathImmagine)
        Return PathImmagine
    End Function

    ''' <summary>
    ''' Builds the text in this order: unit, check type, description, solution and lblCalcola. The
    ''' joined text goes through PulisciTestoHtml, because the labels hold HTML markup.
    ''' </summary>
    Public Overrides Function GetTesto() As String
        Dim Testo As New Text.StringBuilder
        Testo.AppendLine(cmbUI.Text)
        Testo.AppendLine(cmbTipo.Text)
        Testo.AppendLine("")
        Testo.AppendLine("")
        Testo.AppendLine(lblDescrizione.Text)
        Testo.AppendLine("")
        Testo.AppendLine(lblTestoSoluzione.Text)
        Testo.AppendLine("")
        Testo.AppendLine(lblCalcola.Text)
        Return PulisciTestoHtml(Testo.ToString)
    End Function

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        ' Ignores the events raised while New_Load refills the list.
        If cmbUI.Tag = "A" Then Exit Sub

        ' Refilling cmbTipo inside CaricaUI fires its handler, which then recomputes the
        ' description and the solution for the new unit.
        CaricaUI()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        If cmbTipo.Tag = "A" Then Exit Sub
        ' Shows the wait cursor while the description and the analysis are recomputed.
        Me.UseWaitCursor = True

        CaricaTipologia()
        CercaSoluzione()

        Me.UseWaitCursor = False
    End Sub
End Class
End Namespace

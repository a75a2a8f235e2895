' Edits one smoke-and-heat-control section through paired input and deroga widgets. Init_Controllo
' builds the widgets, and SettaSezione binds the edited record together with sections V.6.3 and
' V.6.5.2, which are fetched from the practice archive and only read here. ReLoad copies stored
' values into the widgets and loads each deroga panel with a V.6.5.7 paragraph key. The WithEvents
' handlers then recompute notes and panel visibility, using classifications, floor area and fire
' load from the other two sections. Controlla copies the inputs back before base validation.
' ReLoad and every handler dereference Sezione6_3 and Sezione6_5_2, so SettaSezione has to have
' run first.
Imports Allegati
Imports LOGICAL.ArchivioBase
Imports TERMOLOG.Archivi.Antincendio
Public Class ctr75_Sezione_6_5_7_old
    Inherits ctrCompilazioneBase

#Region " Controlli "

    ''' <summary>
    ''' Only the inputs whose changes drive recalculation are WithEvents. txtAltezzaTA,
    ''' chkRoffset20, chkRoffset30 and chkQuadroComando have no handlers here.
    ''' </summary>
    Private WithEvents cmbPrestazioneFumo As CompilaCombo
    Private txtAltezzaTA As CompilaNumero
    Private WithEvents txtAltezzaLocali As CompilaNumero
    Private WithEvents cmbSmaltimento As CompilaCombo
    Private WithEvents txtSuperficieAperture As CompilaNumero
    Private WithEvents cmbRealizzazione As CompilaCombo
    Private chkRoffset20 As CompilaCheckBox
    Private chkRoffset30 As CompilaCheckBox
    Private WithEvents chkControlloFumo As CompilaCheckBox
    Private chkQuadroComando As CompilaCheckBox

    ''' <summary>
    ''' Each panel is attached to one input through Aggiungi and gets its paragraph key in ReLoad.
    ''' The aperture-surface field owns two panels: "7" for the absolute minimum and "6.e" for the
    ''' minimum derived from floor area and load.
    ''' </summary>
    Private derogaPrestazioneFumo As ctrDeroga
    Private derogaAltezzaTA As ctrDeroga
    Private derogaSmaltimento As ctrDeroga
    Private derogaSuperficieAperture7 As ctrDeroga
    Private derogaSuperficieAperture6 As ctrDeroga
    Private derogaRealizzazione As ctrDeroga
    Private derogaRoffset20 As ctrDeroga
    Private derogaRoffset30 As ctrDeroga
    Private derogaQuadroComando As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' The combo is built from the enum type, and the deroga rules below compare its
        ' SelectedValue with Is < against enum members, so they depend on the enum's numeric
        ' order.
        cmbPrestazioneFumo = New CompilaCombo(GetType(CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old))
        cmbPrestazioneFumo.Testo = "Livelli di prestazione per controllo fumo e calore"
        derogaPrestazioneFumo = New ctrDeroga
        Aggiungi(cmbPrestazioneFumo, derogaPrestazioneFumo)

        txtAltezzaTA = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 2)
        txtAltezzaTA.Testo = "Altezza media delle aree TA"
        txtAltezzaTA.UnitàDiMisura = "m"
        ' Starts disabled; ReLoad enables it only when the V.6.3 activity classification is
        ' RifugioAlpino.
        txtAltezzaTA.Enabled = False
        derogaAltezzaTA = New ctrDeroga
        Aggiungi(txtAltezzaTA, derogaAltezzaTA)

        ' Room height has no deroga panel of its own. It only feeds the 2.2 m and 2.4 m limits in
        ' SetDerogaRealizzazione.
        txtAltezzaLocali = New CompilaNumero
        txtAltezzaLocali.Testo = "Altezza media dei locali"
        txtAltezzaLocali.UnitàDiMisura = "m"
        Aggiungi(txtAltezzaLocali)

        cmbSmaltimento = New CompilaCombo(GetType(CompilazioneSezione75_6_5_7_old.TIPO_APERTURA_SMALTIMENTO_old))
        cmbSmaltimento.Testo = "Tipo apertura di smaltimento"
        derogaSmaltimento = New ctrDeroga
        Aggiungi(cmbSmaltimento, derogaSmaltimento)

        txtSuperficieAperture = New CompilaNumero
        txtSuperficieAperture.Testo = "Superficie totale aperture"
        txtSuperficieAperture.UnitàDiMisura = "mq"
        derogaSuperficieAperture7 = New ctrDeroga
        derogaSuperficieAperture6 = New ctrDeroga
        ' Both panels are added for the same input. Which one appears is decided by the codes that
        ' SetDerogaSuperficieAperture writes into the field's Tag.
        Aggiungi(txtSuperficieAperture, derogaSuperficieAperture7, derogaSuperficieAperture6)

        cmbRealizzazione = New CompilaCombo(GetType(CompilazioneSezione75_6_5_7_old.TIPO_REALIZZAZIONE_APERTURE_old))
        cmbRealizzazione.Testo = "Tipo di realizzazione aperture"
        derogaRealizzazione = New ctrDeroga
        Aggiungi(cmbRealizzazione, derogaRealizzazione)

        chkRoffset20 = New CompilaCheckBox(False)
        chkRoffset20.Testo = "L’uniforme distribuzione in pianta delle aperture di smaltimento è verificata con raggio di influenza roffset pari a 20 m"
        derogaRoffset20 = New ctrDeroga
        Aggiungi(chkRoffset20, derogaRoffset20)
        ' Starts disabled; cmbRealizzazione_SelectedIndexChanged enables it only for realization
        ' values up to and including Camini.
        chkRoffset30 = New CompilaCheckBox(False)
        chkRoffset30.Testo = "L’uniforme distribuzione in pianta delle aperture di smaltimento è verificata con raggio di influenza roffset pari a 30 m"
        chkRoffset30.Enabled = False
        derogaRoffset30 = New ctrDeroga
        Aggiungi(chkRoffset30, derogaRoffset30)

        chkControlloFumo = New CompilaCheckBox
        chkControlloFumo.Testo = "Presenza di sistema di controllo di fumo e calore"
        Aggiungi(chkControlloFumo)
        chkQuadroComando = New CompilaCheckBox(False)
        chkQuadroComando.Testo = "Presenza di quadro di comando e controllo in posizione protetta e segnalata"
        ' Stays disabled until chkControlloFumo is checked.
        chkQuadroComando.Enabled = False
        derogaQuadroComando = New ctrDeroga
        Aggiungi(chkQuadroComando, derogaQuadroComando)

    End Sub

#End Region

    ''' <summary>
    ''' Sezione is the record written back by LeggiCampiDalControllo. The other two sections are
    ''' only read, as thresholds for the deroga rules.
    ''' </summary>
    Private Sezione As CompilazioneSezione75_6_5_7_old
    Private Sezione6_3 As CompilazioneSezione75_6_3
    Private Sezione6_5_2 As CompilazioneSezione75_6_5_2_old

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' The general CompilazioneSezione is narrowed to the specific section type by an implicit
        ' conversion, so a record of any other type raises an InvalidCastException here.
        Sezione = SezioneInCompilazione
        Sezione6_3 = clPratica.Archivio.Sezioni.Find_Codice("V.6.3").CompilazioneSezione
        Sezione6_5_2 = clPratica.Archivio.Sezioni.Find_Codice("V.6.5.2").CompilazioneSezione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' The HasValue guard makes a missing activity classification leave the field disabled
        ' instead of comparing against Nothing.
        txtAltezzaTA.Enabled = Sezione6_3.ClassificazioneAttivita.HasValue AndAlso Sezione6_3.ClassificazioneAttivita = CompilazioneSezione75_6_3.TIPO_CLASSE_ATTIVITA.RifugioAlpino

        ScriviCampiNelControllo()

        ' Each panel is keyed by section V.6.5.7 plus the paragraph that matches its input: 1
        ' level, 2 TA height, 5 opening type, 7 and 6.e surface, 6.f realization, 8.g and 8.h
        ' roffset, 9 control panel.
        derogaPrestazioneFumo.New_Load("V.6.5.7", "1")
        derogaAltezzaTA.New_Load("V.6.5.7", "2")
        derogaSmaltimento.New_Load("V.6.5.7", "5")
        derogaSuperficieAperture7.New_Load("V.6.5.7", "7")
        derogaSuperficieAperture6.New_Load("V.6.5.7", "6.e")
        derogaRealizzazione.New_Load("V.6.5.7", "6.f")
        derogaRoffset20.New_Load("V.6.5.7", "8.g")
        derogaRoffset30.New_Load("V.6.5.7", "8.h")
        derogaQuadroComando.New_Load("V.6.5.7", "9")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The widget values are copied into Sezione first, so the base validation checks what is
        ' currently on screen, not what was last loaded.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        ' Adds nothing to the base. The field values reach Sezione only through
        ' LeggiCampiDalControllo, which runs in Controlla.
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With Resume Next, a failing assignment, such as an empty nullable going into a property
        ' that rejects it, is skipped. That widget keeps its previous value and the following
        ' fields are still copied.
        On Error Resume Next
        With Sezione
            cmbPrestazioneFumo.SelectedValue = .PrestazioneFumo
            txtAltezzaTA.Value = .AltezzaTA
            txtAltezzaLocali.Value = .AltezzaLocali
            cmbSmaltimento.SelectedValue = .Smaltimento
            txtSuperficieAperture.Value = .SuperficieAperture
            cmbRealizzazione.SelectedValue = .Realizzazione
            chkRoffset20.Checked = .Roffset20
            chkRoffset30.Checked = .Roffset30
            chkControlloFumo.Checked = .ControlloFumo
            chkQuadroComando.Checked = .QuadroComando
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' As in the write direction, a failing field is skipped and the rest are still stored in
        ' Sezione.
        On Error Resume Next
        With Sezione
            .PrestazioneFumo = cmbPrestazioneFumo.SelectedValue
            .AltezzaTA = txtAltezzaTA.Value
            .AltezzaLocali = txtAltezzaLocali.Value
            .Smaltimento = cmbSmaltimento.SelectedValue
            .SuperficieAperture = txtSuperficieAperture.Value
            .Realizzazione = cmbRealizzazione.SelectedValue
            .Roffset20 = chkRoffset20.Checked
            .Roffset30 = chkRoffset30.Checked
            .ControlloFumo = chkControlloFumo.Checked
            .QuadroComando = chkQuadroComando.Checked
        End With
    End Sub


    ''' <summary>
    ''' Clears the note first, so any path that finds no shortfall leaves no stale message.
    ''' </summary>
    Private Sub SetDerogaPrestazioneFumo()
        cmbPrestazioneFumo.SettaDeroga(String.Empty)

        ' With no level selected or no V.6.3 service classification, the note stays empty.
        If cmbPrestazioneFumo.SelectedValue.HasValue AndAlso
           Sezione6_3.ClassificazioneServizio.HasValue Then

            Dim Prestazione = CType(cmbPrestazioneFumo.SelectedValue.Value, CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old)

            ' For a rifugio alpino, any level below III gets the note, whatever the compartments
            ' or quotes.
            If Sezione6_3.ClassificazioneServizio = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.RifugioAlpino Then
                ' ∑ V.6.3.7-A: RIFUGI ALPINI
                Select Case Prestazione
                    Case Is < CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old.III
                        cmbPrestazioneFumo.SettaDeroga("Previsto livello di prestazione III")
                End Select
            Else
                ' V.6.3.7-B 
                If Sezione6_5_2.Compartimenti.HasValue AndAlso Sezione6_3.ClassificazioneQuote.HasValue Then
                    Select Case Sezione6_5_2.Compartimenti.Value
                        ' Without compartments, only Sottosuolo and NeiPressi quotes require at
                        ' least level II. Other quotes get no note.
                        Case CompilazioneSezione75_6_5_2_old.TIPO_COPARTIMENTI_old.No
                            ' ∑ TUTTO
                            Select Case Sezione6_3.ClassificazioneQuote.Value
                                Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.Sottosuolo, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.NeiPressi
                                    Select Case Prestazione
                                        Case Is < CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old.II
                                            cmbPrestazioneFumo.SettaDeroga("Previsto livello di prestazione almeno II")
                                    End Select
                            End Select

                        ' With compartments, the requirement depends on quote and surface.
                        ' Sottosuolo/NeiPressi with surface Minore1000 or Minore3000 need II. With
                        ' Minore10000 they need II when the service is NonRiconducibile, otherwise
                        ' III. Oltre10000 needs III. Every other quote needs III. For example,
                        ' Sottosuolo, Minore10000, a different service and level II gives "almeno
                        ' III".
                        Case CompilazioneSezione75_6_5_2_old.TIPO_COPARTIMENTI_old.Si
                            ' ∑ Con Compartimenti
                            Select Case Sezione6_3.ClassificazioneQuote.Value
                                Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.Sottosuolo, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.NeiPressi
                                    ' A missing surface classification with a Sottosuolo or
                                    ' NeiPressi quote sets no note.
                                    If Sezione6_3.ClassificazioneSuperficie.HasValue Then
                                        Select Case Sezione6_3.ClassificazioneSuperficie.Value
                                            Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.Minore1000, CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.Minore3000
                                                Select Case Prestazione
                                                    Case Is < CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old.II
                                                        cmbPrestazioneFumo.SettaDeroga("Previsto livello di prestazione almeno II")
                                                End Select

                                            Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.Minore10000
                                                If Sezione6_3.ClassificazioneServizio = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.NonRiconducibile Then
                                                    Select Case Prestazione
                                                        Case Is < CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old.II
                                                            cmbPrestazioneFumo.SettaDeroga("Previsto livello di prestazione almeno II")
                                                    End Select
                                                Else
                                                    Select Case Prestazione
                                                        Case Is < CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old.III
                                                            cmbPrestazioneFumo.SettaDeroga("Previsto livello di prestazione almeno III")
                                                    End Select
                                                End If

                                            Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.Oltre10000
                                                Select Case Prestazione
                                                    Case Is < CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old.III
                                                        cmbPrestazioneFumo.SettaDeroga("Previsto livello di prestazione almeno III")
                                                End Select

                                        End Select
                                    End If
                                Case Else
                                    Select Case Prestazione
                                        Case Is < CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old.III
                                            cmbPrestazioneFumo.SettaDeroga("Previsto livello di prestazione almeno III")
                                    End Select
                            End Select
                    End Select
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' The paragraph-5 panel shows only when an opening type other than NonRichiesto is chosen and
    ''' the level is exactly II. For example, Diurno with level III hides it, and so does a missing
    ''' selection on either combo.
    ''' </summary>
    Private Sub SetDerogaSmaltimento()
        If Not cmbSmaltimento.SelectedValue.HasValue OrElse
            Not cmbPrestazioneFumo.SelectedValue.HasValue Then
            derogaSmaltimento.Visible = False
        Else
            derogaSmaltimento.Visible = cmbSmaltimento.SelectedValue.Value <> CompilazioneSezione75_6_5_7_old.TIPO_APERTURA_SMALTIMENTO_old.NonRichiesto AndAlso
                                        cmbPrestazioneFumo.SelectedValue.Value = CompilazioneSezione75_6_5_7_old.TIPO_PRESTAZIONE_FUMO_old.II
        End If
    End Sub

    Private Sub SetDerogaSuperficieAperture()
        ' Tag collects the failed-rule codes "7" and "6" for txtSuperficieAperture_Deroga. It is
        ' reset on every pass so codes from earlier values do not accumulate.
        txtSuperficieAperture.Tag = String.Empty

        ' An empty surface clears the note but leaves both panels' visibility as it was.
        If Not txtSuperficieAperture.Value.HasValue Then
            txtSuperficieAperture.SettaDeroga(String.Empty)
        Else
            ' Messages from both rules are joined into one string, with "<br/>" between them when
            ' both fail.
            Dim Deroga As String = String.Empty

            Select Case txtSuperficieAperture.Value.Value
                ' Below 0.02 mq, code 7 is recorded and its message added. In every other case
                ' panel 7 is hidden here; only the Deroga handler ever shows it.
                Case Is < 0.02
                    txtSuperficieAperture.Tag &= "7"
                    Deroga &= IIf(String.IsNullOrEmpty(Deroga), "", "<br/>") & "La superficie deve essere superiore a 0.02 mq"
                Case Else
                    derogaSuperficieAperture7.Visible = False
            End Select

            ' Without the fire load, the gross floor area or an opening type, panel 6 is hidden,
            ' but the 0.02 mq rule above still applies.
            If Not Sezione6_5_2.Carico.HasValue OrElse
               Not Sezione6_3.SupLordaPiano.HasValue OrElse
               Not cmbSmaltimento.SelectedValue.HasValue Then
                derogaSuperficieAperture6.Visible = False
            Else
                Dim SupLorda = Sezione6_3.SupLordaPiano.Value
                Dim Carico = Sezione6_5_2.Carico.Value

                Select Case CType(cmbSmaltimento.SelectedValue.Value, CompilazioneSezione75_6_5_7_old.TIPO_APERTURA_SMALTIMENTO_old)
                    Case CompilazioneSezione75_6_5_7_old.TIPO_APERTURA_SMALTIMENTO_old.Diurno
                        ' For Diurno openings, loads below 600 require SupLorda/40 and loads above
                        ' 1200 require SupLorda/25. Loads from 600 to 1200 inclusive impose no
                        ' minimum. Example: 1000 mq with load 500 gives 25 mq, so a 20 mq surface
                        ' records code 6.
                        If Carico < 600 Then
                            Dim Min As Single = SupLorda / 40
                            If (txtSuperficieAperture.Value.Value < Min) Then
                                txtSuperficieAperture.Tag &= "6"
                                Deroga &= IIf(String.IsNullOrEmpty(Deroga), "", "<br/>") & String.Format("La superficie deve essere superiore a {0} mq", Min)
                            Else
                                derogaSuperficieAperture6.Visible = False
                            End If
                        ElseIf Carico > 1200 Then
                            Dim Min As Single = SupLorda / 25
                            If (txtSuperficieAperture.Value.Value < Min) Then
                                txtSuperficieAperture.Tag &= "6"
                                Deroga &= IIf(String.IsNullOrEmpty(Deroga), "", "<br/>") & String.Format("La superficie deve essere superiore a {0} mq", Min)
                            Else
                                derogaSuperficieAperture6.Visible = False
                            End If
                        Else
                            derogaSuperficieAperture6.Visible = False
                        End If

                    Case CompilazioneSezione75_6_5_7_old.TIPO_APERTURA_SMALTIMENTO_old.Notturno
                        ' For Notturno openings the minimum is SupLorda*Carico/40000 +
                        ' SupLorda/100, enforced only when the load is below 1200. Example: 1000
                        ' mq with load 800 gives 20 + 10 = 30 mq.
                        Dim Min As Single = (SupLorda * Carico) / 40000 + SupLorda / 100
                        If (Carico) < 1200 AndAlso (txtSuperficieAperture.Value.Value < Min) Then
                            txtSuperficieAperture.Tag &= "6"
                            Deroga &= IIf(String.IsNullOrEmpty(Deroga), "", "<br/>") & String.Format("La superficie deve essere superiore a {0} mq", Min)
                        Else
                            derogaSuperficieAperture6.Visible = False
                        End If

                    Case CompilazioneSezione75_6_5_7_old.TIPO_APERTURA_SMALTIMENTO_old.NonRichiesto
                        derogaSuperficieAperture6.Visible = False

                End Select
            End If

            ' Passes the combined text, which stays empty when neither rule fails.
            txtSuperficieAperture.SettaDeroga(Deroga)
        End If
    End Sub

    Private Sub SetDerogaRealizzazione()
        If Not cmbRealizzazione.SelectedValue.HasValue Then
            derogaRealizzazione.Visible = False
        Else
            ' The panel is hidden up front. The exits below leave it hidden, and it can only be
            ' shown by the surface-class checks.
            derogaRealizzazione.Visible = False
            'Albo-Parete–Tetto-Lunotto
            Select Case cmbRealizzazione.SelectedValue.Value
                ' Only realization values above Camini are examined; Camini and lower values keep
                ' the panel hidden.
                Case Is > CompilazioneSezione75_6_5_7_old.TIPO_REALIZZAZIONE_APERTURE_old.Camini

                    If Not txtSuperficieAperture.Value.HasValue OrElse
                       Not Sezione6_5_2.Carico.HasValue OrElse
                       Not Sezione6_3.SupLordaPiano.HasValue Then
                        Exit Sub
                    End If

                    Dim Superficie As Single = txtSuperficieAperture.Value.Value
                    Dim Carico As Single = Sezione6_5_2.Carico.Value
                    Dim SupLorda As Single = Sezione6_3.SupLordaPiano.Value

                    ' The threshold is SupLorda*Carico/20000 + SupLorda/100. Example: 1000 mq with
                    ' load 800 gives 40 + 10 = 50 mq, so a 45 mq surface goes on to the class
                    ' checks.
                    If Superficie < (SupLorda * Carico) / 20000 + SupLorda / 100 Then
                        If Not Sezione6_3.ClassificazioneSuperficie.HasValue OrElse
                           Not Sezione6_3.ClassificazioneQuote.HasValue OrElse
                           Not txtAltezzaLocali.Value.HasValue Then
                            Exit Sub
                        End If

                        ' Surface Minore1000 shows the panel for Sottosuolo quotes with rooms
                        ' higher than 2.2 m. Minore3000 shows it for NeiPressi quotes with rooms
                        ' higher than 2.4 m. Any other class keeps it hidden.
                        Select Case Sezione6_3.ClassificazioneSuperficie.Value
                            Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.Minore1000
                                derogaRealizzazione.Visible = Sezione6_3.ClassificazioneQuote.Value = CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.Sottosuolo AndAlso txtAltezzaLocali.Value.Value > 2.2

                            Case CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE.Minore3000
                                derogaRealizzazione.Visible = Sezione6_3.ClassificazioneQuote.Value = CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.NeiPressi AndAlso txtAltezzaLocali.Value.Value > 2.4

                        End Select
                    End If
            End Select
        End If
    End Sub

    Private Sub cmbPrestazioneFumo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPrestazioneFumo.SelectedIndexChanged
        ' A level change can alter both the level note and the paragraph-5 panel, which tests for
        ' level II.
        SetDerogaPrestazioneFumo()
        SetDerogaSmaltimento()
    End Sub

    Private Sub cmbSmaltimento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSmaltimento.SelectedIndexChanged
        ' The opening type affects the paragraph-5 panel and picks the formula for the minimum
        ' surface.
        SetDerogaSmaltimento()
        SetDerogaSuperficieAperture()
    End Sub

    Private Sub txtAltezzaLocali_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltezzaLocali.ValueChanged
        SetDerogaRealizzazione()
    End Sub

    Private Sub txtSuperficieAperture_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuperficieAperture.ValueChanged
        ' The surface feeds both the minimum-area rules and the realization threshold, so both are
        ' recomputed.
        SetDerogaSuperficieAperture()
        SetDerogaRealizzazione()
    End Sub

    Private Sub txtSuperficieAperture_Deroga(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuperficieAperture.Deroga
        ' Shows the panels named by the codes that SetDerogaSuperficieAperture wrote into Tag. It
        ' never hides a panel; hiding is done only in that method.
        If txtSuperficieAperture.Tag.ToString.Contains("7") Then
            derogaSuperficieAperture7.Visible = True
        End If

        If txtSuperficieAperture.Tag.ToString.Contains("6") Then
            derogaSuperficieAperture6.Visible = True
        End If

    End Sub

    Private Sub cmbRealizzazione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRealizzazione.SelectedIndexChanged
        ' The realization panel is evaluated first. chkRoffset30 is then enabled only for values
        ' up to Camini, and disabled for higher values or no selection; its checked state is not
        ' cleared.
        SetDerogaRealizzazione()
        If Not cmbRealizzazione.SelectedValue.HasValue Then
            chkRoffset30.Enabled = False
        Else
            Select Case cmbRealizzazione.SelectedValue.Value
                Case Is <= CompilazioneSezione75_6_5_7_old.TIPO_REALIZZAZIONE_APERTURE_old.Camini
                    chkRoffset30.Enabled = True
                Case Else
                    chkRoffset30.Enabled = False
            End Select
        End If
    End Sub

    Private Sub chkControlloFumo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkControlloFumo.CheckedChanged
        ' Checked is nullable, so an indeterminate state disables the control panel checkbox just
        ' as an unchecked one does.
        chkQuadroComando.Enabled = chkControlloFumo.Checked.HasValue AndAlso chkControlloFumo.Checked.Value
    End Sub

End Class

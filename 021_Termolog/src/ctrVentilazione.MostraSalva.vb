' Shows and stores one ventilation service record of a locale in a WinForms user control, for the
' service held in QualeServizio_Attivo (Riscaldamento, Raffrescamento or Ventilazione). NewLoad
' stores the zone, the service and the locale, and reads the flow flags from cmbTipoVent. It then
' calls Inizializza_Mostra, which sets the icon, fills the combos and runs Mostra to copy the
' stored record into the controls. Salva goes the other way: it writes the controls back into the
' locale's service records, looping over all three services when Semplificato is set, and then
' saves the locale-level fields. Every record lookup goes through FindBy_Servizio with the active
' service, so that value must be set before any show or save; Modificato is set by key presses and
' cleared after each load and save. Most methods run under On Error Resume Next, so a failing
' statement is skipped and execution carries on.
Partial Public Class ctrVentilazione
    Inherits System.Windows.Forms.UserControl

    Public WithEvents txtT_ImmissioneFlussoAriac As RensaTra.Controlli.LogicalTextBox
    Public WithEvents txtEtahru_eff_V As RensaTra.Controlli.LogicalTextBox
    Public WithEvents txtEtahru_eff_C As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents lblEta_V As System.Windows.Forms.Label
    Public WithEvents lblEta_H As System.Windows.Forms.Label
    Public WithEvents lblEta_C As System.Windows.Forms.Label

#Region "Dichiarazioni"
    Private boolLabelClick As Boolean
    Private HO_Diretta As Boolean = False
    Private HO_Indiretta As Boolean = False
    ''' <summary>
    ''' When True, Mostra forces mechanical ventilation and disables the type, flow and index
    ''' controls, so the panel stays read-only for that choice.
    ''' </summary>
    Public Property Confronta As Boolean = False
    Private boolSempliceFlusso As Boolean = True
    Public Property VisibileAiuto As Boolean = True
    ''' <summary>
    ''' Starts as Riscaldamento, so a control that is never loaded looks up the Riscaldamento
    ''' record.
    ''' </summary>
    Private _QualeServizio_Attivo As Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento

    Public Property QualeServizio_Attivo() As Termolog.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione
        Get
            Return _QualeServizio_Attivo
        End Get
        Set(ByVal value As Termolog.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione)
            _QualeServizio_Attivo = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' InitializeComponent must run first because initForm sets up controls that it creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    ''' <summary>
    ''' Characters 46 ('.') and 44 (',') are both replaced by the program's decimal separator, so
    ''' either key types the same separator. Any key press, including these, marks the control as
    ''' modified.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If (Asc(e.KeyChar) = 46) Or (Asc(e.KeyChar) = 44) Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
            End If
        End If
        Modificato = True
    End Sub
    Public VisibileInizialeVentilazione As Boolean()
    Private messPortataImmElevata As Boolean = True
    Private messPortataEstrElevata As Boolean = True
    Public Sub NewLoad(ByVal _ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByVal _QualeServizio As Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione,
                       ByVal locale As Archivi.Edificio.clLocale_11300
    )

        ' Under Resume Next a failing lookup, such as a service missing from the collection,
        ' leaves the remaining steps to run against whatever state is already there.
        On Error Resume Next
        ZR = _ZR
        Me.SuspendLayout()
        ' The active service must be set before the title and the FindBy_Servizio lookups below,
        ' because both depend on it.
        QualeServizio_Attivo = _QualeServizio

        If Semplificato Then
            lblTitolo.Text = "H - C - V"
        Else
            Select Case QualeServizio_Attivo
                Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                    lblTitolo.Text = My.Resources.Periodo_riscaldamento0
                Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                    lblTitolo.Text = My.Resources.Periodo_raffrescamento0
                Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                    lblTitolo.Text = My.Resources.Periodo_ventilazione0
            End Select
        End If
        ilLocale = locale
        ' Both flags come from the combo's current selection: index 1 gives boolDiretta and index
        ' 0 gives boolNaturale. The items are added in that order by initForm, and Mostra branches
        ' on these flags.
        boolDiretta = cmbTipoVent.SelectedIndex = 1
        boolNaturale = cmbTipoVent.SelectedIndex = 0

        txtNome.Text = Archivi.Edificio.clLocale_Ventilazione_Portata.CreaNome_Default_PortataDiretta(ilLocale.Descrizione, QualeServizio_Attivo)
        PortataDirettaMeccanica = ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo).PortataDiretta
        Inizializza_Mostra()

        ' The two supply-temperature boxes are exclusive unless Semplificato is set. With
        ' Raffrescamento only the "c" box shows, with the other services only the "h" box shows,
        ' and in simplified mode the "c" box shows as well.
        txtT_ImmissioneFlussoAriah.Visible = Not QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
        txtT_ImmissioneFlussoAriac.Visible = QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento Or Semplificato

        Me.ResumeLayout()
        ' Cleared last so that the values written while loading do not count as user edits.
        Modificato = False
    End Sub
    Private Sub initForm()
        On Error Resume Next
        txtVentAux.TextBox.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        txtVentAux.TextBox.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        txtVentAux.TextBox.TextAlign = HorizontalAlignment.Right
        txtVentAux.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000038_Zone_PotenzaVentilatori", Strumenti.Programma.Folder_ImmaginiHelp())

        ' The Count guards keep a repeated call from adding the items twice; each list's order
        ' fixes the index of each entry.
        If cmbTipoVent.Items.Count = 0 Then
            cmbTipoVent.Items.Add(My.Resources.Ventilazione_naturale)
            cmbTipoVent.Items.Add(My.Resources.Ventilazione_meccanica)
            cmbTipoVent.SelectedIndex = 0
        End If
        If cmbUM.Items.Count = 0 Then
            cmbUM.Items.Clear()
            cmbUM.Items.Add("m³/s")
            cmbUM.Items.Add("m³/h")
            ' Tag holds "A" only while the default index 1 (m³/h) is assigned, and it is emptied
            ' right after; cmbUM2 follows the same pattern.
            cmbUM.Tag = "A"
            cmbUM.SelectedIndex = 1
            cmbUM.Tag = ""

            cmbUM2.Items.Clear()
            cmbUM2.Items.Add("m³/s")
            cmbUM2.Items.Add("m³/h")
            cmbUM2.Tag = "A"
            cmbUM2.SelectedIndex = 1
            cmbUM2.Tag = ""

            ' Items are matched by position, so inserting an entry in the middle shifts the index
            ' of every later entry.
            cmbTipologiaDiffusore.Items.Clear()
            cmbTipologiaDiffusore.Items.Add("Informazione non nota")
            cmbTipologiaDiffusore.Items.Add("Diffusore a effetto elicoidale o turbolento")
            cmbTipologiaDiffusore.Items.Add("Diffusore a ugello (per lunga gittata)")
            cmbTipologiaDiffusore.Items.Add("Diffusore lineare a feritoia con lancio a getto non tangenziale")
            cmbTipologiaDiffusore.Items.Add("Diffusore (circolari o quadrati) a coni o settori concentrici")
            cmbTipologiaDiffusore.Items.Add("Diffusore lineare a feritoia con lancio tangenziale")
            cmbTipologiaDiffusore.Items.Add("Bocchetta a singolo o doppio filare di alette (a parete)")
            cmbTipologiaDiffusore.Items.Add("Diffusore a micro-ugelli")
            cmbTipologiaDiffusore.Items.Add("Diffusore a dislocamento, versioni cilindriche o piane")
            cmbTipologiaDiffusore.Items.Add("Diffusore a dislocamento per installazione sotto poltrona o a gradino (o similari)")
            cmbTipologiaDiffusore.Items.Add("Diffusore ad alta induzione da pavimento")

            cmbDescrizioneImpiantoMisto.Items.Clear()

            cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria separata dalla primaria e diffusore discorde")
            cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria separata dalla primaria e diffusore concorde")
            cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria separata dalla primaria e diffusore centrale")
            cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria combinata alla primaria non attraversante la batteria")
            cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria combinata alla primaria attraversante la batteria")
            cmbDescrizioneImpiantoMisto.Items.Add("Pannelli radianti con diffusori a soffitto")
            cmbDescrizioneImpiantoMisto.Items.Add("Pannelli radianti con diffusori a pavimento")
            cmbDescrizioneImpiantoMisto.Items.Add("Pannelli radianti con diffusori in altra posizione")

            cmbTipoSensore.Items.Clear()
            cmbTipoSensore.Items.Add("Presenza")
            cmbTipoSensore.Items.Add("Movimento")
            cmbTipoSensore.Items.Add("CO2")

        End If
        ' The first two tip boxes share one help key and the next two share another.
        LogicalTipBox1.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000017_Zone_ventilazionesuggerisci", Strumenti.Programma.Folder_ImmaginiHelp())
        LogicalTipBox2.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000017_Zone_ventilazionesuggerisci", Strumenti.Programma.Folder_ImmaginiHelp())
        LogicalTipBox3.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000018_Zone_ventilazionemassima", Strumenti.Programma.Folder_ImmaginiHelp())
        LogicalTipBox4.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000018_Zone_ventilazionemassima", Strumenti.Programma.Folder_ImmaginiHelp())
        pctImponi.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000130_Zone_portateMinime", Strumenti.Programma.Folder_ImmaginiHelp())

    End Sub

#Region "Ventilazioni semplificate infisso e aria indici"
    ''' <summary>
    ''' Metodo base per ripetere l'inizializzazione del form.
    ''' </summary>
    Private Sub Inizializza_Mostra()
        ' The order matters: the icon and combos are prepared before Mostra overwrites the
        ' controls with stored data.
        On Error Resume Next
        settaIconaVentilazione()
        CaricaCombo()

        Mostra()
    End Sub
    ''' <summary>
    ''' The icon comes from a three-level decision. If the building is flagged without a system, the
    ''' natural icon is used. In simplified mode it depends only on index 0 or 1. Otherwise index 1
    ''' picks a per-service icon, e.g. not flagged, not simplified, index 1 and Raffrescamento gives
    ''' aeraulico_freddo_16.
    ''' </summary>
    Private Sub settaIconaVentilazione()
        If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            pctServizio.Image = Archivi.My.Resources.Resources.ventilazione_naturale_16
        Else
            If Semplificato Then
                ' This reads cmbTipoVent as it stands before Mostra sets it from the stored
                ' record.
                If cmbTipoVent.SelectedIndex = 0 Then
                    pctServizio.Image = Archivi.My.Resources.Resources.ventilazione_naturale_16
                Else
                    pctServizio.Image = Archivi.My.Resources.Resources.aeraulico_ventilazione
                End If
            Else
                If cmbTipoVent.SelectedIndex = 0 Then
                    pctServizio.Image = Archivi.My.Resources.Resources.ventilazione_naturale_16
                Else
                    Select Case QualeServizio_Attivo
                        Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                            pctServizio.Image = Archivi.My.Resources.Resources.aeraulico_freddo_16
                        Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                            pctServizio.Image = Archivi.My.Resources.Resources.aeraulico_caldo_16
                        Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                            pctServizio.Image = Archivi.My.Resources.Resources.aeraulico_ventilazione
                    End Select
                End If


            End If
        End If
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        Me.SuspendLayout()
        ' Inside this block every unqualified member belongs to the active service's record.
        With ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo)

            ' A building flagged without a ventilation system always shows natural ventilation,
            ' unless Confronta is set; otherwise the stored boolVentilazioneMeccanica picks index
            ' 1 or 0.
            If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 AndAlso Not Confronta Then
                cmbTipoVent.SelectedIndex = 0
            Else
                cmbTipoVent.SelectedIndex = IIf(.boolVentilazioneMeccanica, 1, 0)
            End If

            'Messaggio di tipo ventilazione meccanica o naturale
            Scelta_Naturale_Meccanica(True)

            cmbTipoVent.Enabled = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013
            cmbTipoVent.Visible = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013

            chkPresente_PortataDiretta.Checked = .boolHoPortataDiretta
            chkPresenti_PortateIndirette.Checked = .boolHoPortateIndirette
            ' Called after both check boxes are set, since it works from their state.
            HO_Diretta_Indirette()

            'Portata Ausiliaria
            txtVentAux.TextBox.Value = .Waux

            ' These three boxes are reset to 0 and the two temperatures to the fixed values 20 and
            ' 26 on every show, whatever the record holds; qve_night may be refilled below.
            txtqve_ext.Text = 0
            txtqve_night.Text = 0
            txtqve_sup.Text = 0


            txtT_ImmissioneFlussoAriah.Text = 20
            txtT_ImmissioneFlussoAriac.Text = 26
        End With


        ' Natural ventilation shows no mechanical data. A non-direct mechanical flow shows
        ' PortataIndiretta. A direct mechanical flow shows PortataDirettaMeccanica plus its
        ' direct-flow details.
        If Not boolDiretta Then
            'Portata Meccanica
            If Not boolNaturale Then
                Mostra_DatiVentilazioneMeccanica(PortataIndiretta.PortataMeccanica)
            End If
        Else
            If Not boolNaturale Then
                Mostra_DatiVentilazioneMeccanica(PortataDirettaMeccanica.PortataMeccanica)


                Mostra_DatiPortataDiretta_VentilazioneMeccanica()

                If Semplificato Then 'Mostra qve_night

                    ' In simplified mode qve_night always comes from the Raffrescamento record,
                    ' whichever service is active.
                    With ilLocale.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento).PortataDiretta
                        chkFreeCooling.Checked = .PortataMeccanica.boolFreeCooling
                        ' With mch set, the stored value is multiplied by 3600 and shown with one
                        ' decimal (0.5 gives 1,800.0); otherwise it is shown as stored with four
                        ' decimals (0.5000).
                        If .PortataMeccanica.mch Then
                            txtqve_night.Text = Format(.PortataMeccanica.qve_night * 3600, "#,##0.0")
                        Else
                            txtqve_night.Text = Format(.PortataMeccanica.qve_night, "#,##0.0000")
                        End If
                    End With
                End If
            End If
        End If
        ' Mostra_DatiLocale fills the index boxes from the locale. When DiZonaVent is set, the
        ' block below overwrites the same boxes with the Riscaldamento record, so the record's
        ' values win.
        Mostra_DatiLocale()

        If DiZonaVent Then
            With ilLocale.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                txtA.Value = .A_Finestre
                chkImponiPortateAriaIndici.Checked = .boolImponiPortateAriaIndici
                txtQos.Value = .qos_UserInput
                txtQop.Value = .qop_UserInput
                txtNBase.Value = .nBase_UserInput
                txtIndiceAffollamento.Value = .ns_UserInput
                txtfve_t_k.Value = .fve_t_k_UserInput

            End With
        End If

        With Archivi.ClGlobal.prog.IstanzaProprieta
            ' The panel for flows to adjacent spaces is shown only when the project has at least
            ' one zone counted by gb_numZoneNon.
            PanelTop_FlussiAmbConfinanti.Visible = .gb_numZoneNon > 0
        End With
        vMax()
        Modificato = False

        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the handler is
        ' called directly to apply the mechanical choice. The combo is then made visible even if
        ' it was hidden above.
        If Confronta Then
            cmbTipoVent.Enabled = False
            cmbTipoVent.SelectedIndex = 1
            cmbTipoVent_SelectionChangeCommitted(cmbTipoVent, New System.EventArgs)
            cmbTipologiaVentilazione.SelectedIndex = 0
            cmbTipoVent.Visible = True
            chkPresente_PortataDiretta.Enabled = False
            cmbTipologiaVentilazione.Enabled = False
            chkPresenti_PortateIndirette.Enabled = False
            chkImponiPortateAriaIndici.Enabled = False
        End If

        chkPresente_PortataDiretta.Visible = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013

        Me.ResumeLayout()

    End Sub
    Private Sub Mostra_DatiLocale()
        On Error Resume Next

        ' Both panels appear only for Riscaldamento; the index panel also needs the locale's
        ' boolImponiPortateAriaIndici flag.
        Panel6.Visible = QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
        PanelImponiPortateAriaIndici.Visible = QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento And ilLocale.boolImponiPortateAriaIndici


        txtA.Value = ilLocale.A_Finestre
        chkImponiPortateAriaIndici.Checked = ilLocale.boolImponiPortateAriaIndici
        txtQos.Value = ilLocale.qos_UserInput
        txtQop.Value = ilLocale.qop_UserInput
        txtNBase.Value = ilLocale.nBase_UserInput
        txtIndiceAffollamento.Value = ilLocale.ns_UserInput
        txtfve_t_k.Value = ilLocale.fve_t_k_UserInput

    End Sub

    ''' <summary>
    ''' Service data is written into the records of ilLocale; the localeDaRegistrare argument is
    ''' only passed on to Salva_DatiLocale at the end.
    ''' </summary>
    Private Sub Salva(ByVal localeDaRegistrare As Archivi.Edificio.clLocale_11300)
        On Error Resume Next
        If Semplificato Then 'Salva per riscaldamento raffrescamento ventilazione
            ' Choose maps i = 1, 2, 3 to Riscaldamento, Raffrescamento and Ventilazione, so one
            ' set of controls is saved into all three records.
            For i As Integer = 1 To 3
                Dim QualeServizio As Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione = _
                    CType(Choose(i,
                                 Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento,
                                 Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento,
                                 Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione), Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione)

                ' The active service is switched each iteration and reset to Riscaldamento after
                ' the loop, not to the value it had before Salva.
                QualeServizio_Attivo = QualeServizio

                Salva_DatiServizioVentilazione(ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio))

                ' When the flow is not direct, mechanical data is saved only for mechanical
                ' ventilation. The direct branch saves the mechanical data and the direct-flow
                ' ratio without checking boolNaturale.
                If Not boolDiretta Then
                    'Portata Meccanica
                    If Not boolNaturale Then
                        ' The second argument is True for every service whose enum value is not
                        ' zero; the non-simplified path below always passes False.
                        Salva_DatiVentilazioneMeccanica(ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio).PortataDiretta.PortataMeccanica, QualeServizio <> 0)
                    End If
                Else
                    Salva_DatiVentilazioneMeccanica(ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio).PortataDiretta.PortataMeccanica, QualeServizio <> 0)
                    'Portata Meccanica (rapporto)
                    Salva_DatiPortataDiretta_VentilazioneMeccanica(ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio).PortataDiretta)

                End If
                ' For Ventilazione the fixed ventilation type and the efficiency from
                ' txtEtahru_eff_V are written after the generic save, so they replace whatever it
                ' stored in those two fields.
                If QualeServizio = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione Then
                    ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio).PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione
                    ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio).PortataDiretta.PortataMeccanica.Eta_hru_eff = txtEtahru_eff_V.Value
                End If
            Next i
            QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento

        Else

            Salva_DatiServizioVentilazione(ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo))

            If Not boolDiretta Then
                'Portata Meccanica
                If Not boolNaturale Then
                    Salva_DatiVentilazioneMeccanica(ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo).PortataDiretta.PortataMeccanica, False)
                End If
            Else
                Salva_DatiVentilazioneMeccanica(ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo).PortataDiretta.PortataMeccanica, False)
                'Portata Meccanica (rapporto)
                Salva_DatiPortataDiretta_VentilazioneMeccanica(ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo).PortataDiretta)
            End If
        End If
        ' This mirrors Mostra: the zone-level index values are always kept in the Riscaldamento
        ' record, whichever service was active.
        If DiZonaVent Then
            With ilLocale.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                .A_Finestre = txtA.Value
                .boolImponiPortateAriaIndici = chkImponiPortateAriaIndici.Checked
                .qos_UserInput = txtQos.Value
                .qop_UserInput = txtQop.Value
                .nBase_UserInput = txtNBase.Value
                .ns_UserInput = txtIndiceAffollamento.Value
                .fve_t_k_UserInput = txtfve_t_k.Value

            End With
        End If
        Salva_DatiLocale(localeDaRegistrare)
        ' Cleared only after both the service records and the locale fields have been written.
        Modificato = False
    End Sub

#End Region

End Class

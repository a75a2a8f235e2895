' A user control that collects settings for three kinds of cooling plant: hydronic (panels or fan
' coils), ducted air and direct expansion. It then turns those settings into systems, zone
' branches and heat-pump generators of the building. New_Load must run first. It stores the
' project, building and temp folder, fills the three generator combos from the generator archive,
' decides which panels can be used and restores the last saved choices. Each combo keeps a
' parallel list of generator IDs, so the selected index maps to the ID used later. Registra saves
' the choices, then, for each property unit and each ticked family, builds a system, one branch
' per heated zone and a generator; Controlla checks that every ticked family has a terminal type.
Imports DevComponents.DotNetBar.Controls
Imports RensaTra
Imports TERMOLOG.Strumenti
Public Class ctrImpianto_Wizard_C
    ''' <summary>
    ''' Project, building and temp folder handed in by New_Load; every Registra_* method reads
    ''' pEdificio, so New_Load must have run before Registra.
    ''' </summary>
    Private pProgettoCorrente As TERMOLOG.Archivi.clProgetto
    Private pEdificio As TERMOLOG.Archivi.Edificio.Edificio
    Private pFolderTemp As String = ""

    ''' <summary>
    ''' ID and name of the generator chosen for the hydronic family, kept in step with
    ''' cmbRaff_Idronica by its SelectedIndexChanged handler and by Button3; Registra_GENERAZIONE_C
    ''' writes nothing when the ID is 0 or less.
    ''' </summary>
    Private ID_GenC_selezionato As Integer = 0
    Private nome_GenC_selezionato As String = ""
    Private Tipo_GENC_selezionato_idronico As Integer

    ''' <summary>
    ''' ID, type and name of the generator chosen for the direct family, set from cmbRaff_Diretto
    ''' and Button2.
    ''' </summary>
    Private ID_GenCselezionato_diretto As Integer = 0
    Private Tipo_GENC_selezionato_diretto As Integer
    Private nome_GenC_selezionato_diretto As String = ""

    ''' <summary>
    ''' ID, type and name of the generator chosen for the ducted-air family, set from cmbRaff_Aria
    ''' and Button1.
    ''' </summary>
    Private ID_GenC_selezionato_aeraulico As Integer = 0
    Private Tipo_GENC_selezionato_aeraulico As Integer
    Private nome_GenC_selezionato_aeraulico As String = ""

    ''' <summary>
    ''' Generator IDs in the same order as the items of the matching combo, so combo item i has ID
    ''' lista(i); the AggiornaGeneratori_* methods rebuild each list together with its combo to keep
    ''' that match.
    ''' </summary>
    Private lista_ID_genC_idronico As New List(Of Integer)
    Private lista_ID_genC_aria As New List(Of Integer)
    Private lista_ID_genC_diretto As New List(Of Integer)
    ''' <summary>
    ''' Generator collection shared by the three combos; hidden from the designer, so it is set only
    ''' in code, by AggiornaGeneratori or by the pick buttons when they reload it.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
    ''' <summary>
    ''' Heated zones of the building; Registra loads them for the whole building when still Nothing,
    ''' and every Registra_SI_* method adds branches to each zone in it.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ZoneRiscaldate As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate


    ''' <summary>
    ''' Zone IDs ticked in each zone list control, copied by SalvaImpostazioni; the Registra_SI_*
    ''' methods decide from these lists which zones get an active branch, so the lists are only
    ''' current after SalvaImpostazioni has run.
    ''' </summary>
    Private ZoneAttive_idronico As List(Of Integer)
    Private ZoneAttive_aria As List(Of Integer)
    Private ZoneAttive_diretto As List(Of Integer)


    ''' <summary>
    ''' Terminal kind for a hydronic branch; NIENTE marks an unused second branch in
    ''' Registra_SI_Ramificazioni_C_Idronica, and Crea_Ramificazione_C_Idronica gives such a branch
    ''' no terminal.
    ''' </summary>
    Private Enum TIPO_IDRONICO
        NIENTE = 0
        RADIATORE = 1
        PANNELLO = 2
        FANCOIL = 3
    End Enum
    ''' <summary>
    ''' Keyed by property-unit index (nUI): the GUID of a reversible heat pump and of an existing
    ''' central plant to reuse, for the hydronic and direct families. Registra passes them to
    ''' Registra_GENERAZIONE_C when the key exists and an empty string otherwise.
    ''' </summary>
    Public guidRevIdro As New Dictionary(Of Integer, String)
    Public guidRevDir As New Dictionary(Of Integer, String)
    Public guidAltraCTIdro As New Dictionary(Of Integer, String)
    Public guidAltraCTDir As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' When both mantieniCIbrido and the matching modalitàPDCRev* flag are True, Registra skips
    ''' that family, hydronic or direct, for every unit.
    ''' </summary>
    Public mantieniCIbrido As Boolean = False
    Public nonDaiWarning As Boolean
    ''' <summary>
    ''' In reversible mode the panel/fan-coil exclusion in chkC_CheckedChanged is lifted, Button3
    ''' lists reversible generators instead of cooling-only ones, and New_Load shows the lblPDCRev
    ''' labels.
    ''' </summary>
    Public modalitàPDCRevIdro As Boolean = False
    Public modalitàPDCRevDir As Boolean = False
    Private pPotenzaPerDiretto As Single


    ''' <summary>
    ''' Maps the combo index to a generator ID through lista_ID_genC_idronico. When the index is -1,
    ''' for example while items are cleared, the lookup raises; On Error Resume Next skips that
    ''' line, so the previous ID stays while the name takes the combo text.
    ''' </summary>
    Private Sub cmbRaff_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRaff_Idronica.SelectedIndexChanged
        On Error Resume Next
        ID_GenC_selezionato = lista_ID_genC_idronico(Me.cmbRaff_Idronica.SelectedIndex)
        nome_GenC_selezionato = Me.cmbRaff_Idronica.Text
    End Sub


    ''' <summary>
    ''' Handles the four terminal check boxes: it refreshes the icon, then keeps panels and fan
    ''' coils mutually exclusive unless modalitàPDCRevIdro is set.
    ''' </summary>
    Private Sub chkC_CheckedChanged(sender As Object, e As EventArgs) Handles chkSPLIT_C.CheckedChanged, chkPAN_C.CheckedChanged, chkFAN_C.CheckedChanged, chkARIA_C.CheckedChanged
        On Error Resume Next
        If sender Is Me.chkARIA_C Then
            chkARIA_C.Image = IIf(DirectCast(sender, CheckBox).Checked, My.Resources.aria_, My.Resources.aria_)
        End If
        If sender Is Me.chkFAN_C Then
            chkFAN_C.Image = IIf(DirectCast(sender, CheckBox).Checked, My.Resources.fancoil_, My.Resources.fancoil_)
        End If
        If sender Is Me.chkPAN_C Then
            chkPAN_C.Image = IIf(DirectCast(sender, CheckBox).Checked, My.Resources.pannelli_, My.Resources.pannelli_)
        End If
        If sender Is Me.chkSPLIT_C Then
            chkSPLIT_C.Image = IIf(DirectCast(sender, CheckBox).Checked, My.Resources.split, My.Resources.split)
        End If

        ' A non-empty Tag marks a change made by this handler itself. Unchecking the other box
        ' below raises this event again, and the Tag "A" set before it stops that nested call
        ' here, so it cannot act on the first box.
        If sender.tag <> "" Then Exit Sub

        ' Example: with fan coils ticked, ticking panels gives sender chkPAN_C, so fan coils are
        ' cleared and only panels stay; the box ticked last wins.
        If Me.chkPAN_C.Checked And Me.chkFAN_C.Checked And Not modalitàPDCRevIdro Then
            If sender Is Me.chkPAN_C Then
                Me.chkFAN_C.Tag = "A"
                Me.chkFAN_C.Checked = False
                Me.chkFAN_C.Tag = ""
            End If
            If sender Is Me.chkFAN_C Then
                Me.chkPAN_C.Tag = "A"
                Me.chkPAN_C.Checked = False
                Me.chkPAN_C.Tag = ""
            End If
        End If


    End Sub

    ''' <summary>
    ''' Excluding the service disables the whole panel; Registra and Controlla return at once while
    ''' chkEscludiC is ticked, and the Registra_SI_* methods return False while PanelRAFF is
    ''' disabled.
    ''' </summary>
    Private Sub chkEscludiC_CheckedChanged(sender As Object, e As EventArgs) Handles chkEscludiC.CheckedChanged
        PanelRAFF.Enabled = Not chkEscludiC.Checked
    End Sub

    Private Sub cmbRaff_Diretto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRaff_Diretto.SelectedIndexChanged
        On Error Resume Next
        ID_GenCselezionato_diretto = lista_ID_genC_diretto(Me.cmbRaff_Diretto.SelectedIndex)
        nome_GenC_selezionato_diretto = Me.cmbRaff_Diretto.Text
    End Sub

    Private Sub cmbRaff_Aria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRaff_Aria.SelectedIndexChanged
        On Error Resume Next
        ID_GenC_selezionato_aeraulico = lista_ID_genC_aria(Me.cmbRaff_Aria.SelectedIndex)
        nome_GenC_selezionato_aeraulico = Me.cmbRaff_Aria.Text
    End Sub

    ''' <summary>
    ''' Ticking the direct family also ticks its only terminal, split units, so Controlla passes;
    ''' unticking it clears that box, which makes Registra_SI_Ramificazioni_C_Diretta return False.
    ''' </summary>
    Private Sub chkDiretto_CheckedChanged(sender As Object, e As EventArgs) Handles chkDiretto.CheckedChanged
        PanelDiretto.Enabled = chkDiretto.Checked
        CtrElencoZoneDiretto.Enabled = chkDiretto.Checked

        If Not chkDiretto.Checked Then
            Me.chkSPLIT_C.Checked = False
        Else
            Me.chkSPLIT_C.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Unticking the ducted family clears its terminal box; unlike the direct family, ticking it
    ''' leaves that box as it was.
    ''' </summary>
    Private Sub chkAria_CheckedChanged(sender As Object, e As EventArgs) Handles chkAria.CheckedChanged

        PanelAriaCanalizzata.Enabled = chkAria.Checked
        CtrElencoZoneAriaCanalizzata.Enabled = chkAria.Checked
        If Not chkAria.Checked Then
            Me.chkARIA_C.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Unticking the hydronic family clears both of its terminal boxes; each cleared box raises
    ''' chkC_CheckedChanged, which then only changes icons because the two boxes are no longer both
    ''' checked.
    ''' </summary>
    Private Sub chkIdronico_CheckedChanged(sender As Object, e As EventArgs) Handles chkIdronico.CheckedChanged
        PanelIdronico.Enabled = chkIdronico.Checked
        CtrElencoZoneIdronico.Enabled = chkIdronico.Checked
        If Not chkIdronico.Checked Then
            Me.chkFAN_C.Checked = False
            Me.chkPAN_C.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' Opens the generator archive as a picker limited to air-side heat pumps for cooling only, for
    ''' the direct family; an idSelezione of 0 means nothing was picked and nothing changes.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        Dim frm As New ArchiviUI.frmGeneratoriNew(True,
                                                  ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE,
                                                  TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ARIA,
                                                  False, False, Nothing, False)
        frm.SoloRaffrescamento = True

        frm.StoSelezionandoGeneratore = True
        frm.ShowDialog()
        If frm.idSelezione <> 0 Then
            ' A generator not yet in the combo, such as one just added in the dialog, forces a
            ' reload of the collection and a rebuild of the direct list only; the hydronic and
            ' ducted combos keep their items from the earlier collection.
            If Not lista_ID_genC_diretto.Contains(frm.idSelezione) Then
                Generatori = New Archivi.Elementi.clCollezioneGeneratori
                Generatori.retrieveFromDBFastWizard(Programma.Nome_db, True, Programma.Get_WizardSoloGeneratoriPreferiti)
                AggiornaGeneratori_Aria_Dir()
            End If

            ' Selecting the matching index raises cmbRaff_Diretto_SelectedIndexChanged. The lines
            ' after the loop set the picked ID again, so it is kept even when no item matched,
            ' while the name then stays that of the current item.
            For i As Integer = 0 To lista_ID_genC_diretto.Count - 1
                If lista_ID_genC_diretto(i) = frm.idSelezione Then
                    Me.cmbRaff_Diretto.SelectedIndex = i
                    Exit For
                End If
            Next
            ID_GenCselezionato_diretto = frm.idSelezione
            nome_GenC_selezionato_diretto = Me.cmbRaff_Diretto.Text
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button2_Click, for the ducted-air combo and its ID list.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim frm As New ArchiviUI.frmGeneratoriNew(True,
                                                  ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE,
                                                  TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ARIA,
                                                  False, False, Nothing, False)
        frm.SoloRaffrescamento = True
        frm.StoSelezionandoGeneratore = True
        frm.ShowDialog()
        If frm.idSelezione <> 0 Then
            If Not lista_ID_genC_aria.Contains(frm.idSelezione) Then
                Generatori = New Archivi.Elementi.clCollezioneGeneratori
                Generatori.retrieveFromDBFastWizard(Programma.Nome_db, True, Programma.Get_WizardSoloGeneratoriPreferiti)
                Me.AggiornaGerenatori_Aria_Aer()
            End If

            For i As Integer = 0 To lista_ID_genC_aria.Count - 1
                If lista_ID_genC_aria(i) = frm.idSelezione Then
                    Me.cmbRaff_Aria.SelectedIndex = i
                    Exit For
                End If
            Next
            ID_GenC_selezionato_aeraulico = frm.idSelezione
            nome_GenC_selezionato_aeraulico = Me.cmbRaff_Aria.Text
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button2_Click for the hydronic combo, but the picker lists water-side heat
    ''' pumps; in reversible mode it shows reversible units instead of cooling-only ones.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error Resume Next
        Dim frm As New ArchiviUI.frmGeneratoriNew(True,
                                                  ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE,
                                                  TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA,
                                                  False, False, Nothing, False)

        frm.StoSelezionandoGeneratore = True
        If modalitàPDCRevIdro Then
            frm.SoloRaffrescamento = False
            frm.SoloReversibili = True
        Else
            frm.SoloRaffrescamento = True
            frm.SoloReversibili = False
        End If
        frm.ShowDialog()
        If frm.idSelezione <> 0 Then
            If Not lista_ID_genC_idronico.Contains(frm.idSelezione) Then
                Generatori = New Archivi.Elementi.clCollezioneGeneratori
                Generatori.retrieveFromDBFastWizard(Programma.Nome_db, True, Programma.Get_WizardSoloGeneratoriPreferiti)
                AggiornaGeneratori_Idro()
            End If

            For i As Integer = 0 To lista_ID_genC_idronico.Count - 1
                If lista_ID_genC_idronico(i) = frm.idSelezione Then
                    Me.cmbRaff_Idronica.SelectedIndex = i
                    Exit For
                End If
            Next
            ID_GenC_selezionato = frm.idSelezione
            nome_GenC_selezionato = Me.cmbRaff_Idronica.Text
        End If
    End Sub
    ''' <summary>
    ''' The millesimi box is editable only while repartition is ticked; SettaRipartizione copies
    ''' both values onto each central plant that Registra_GENERAZIONE_C uses.
    ''' </summary>
    Private Sub chkRipartisci_CheckedChanged(sender As Object, e As EventArgs) Handles chkRipartisci.CheckedChanged
        lblMillesimi.Enabled = chkRipartisci.Checked
        txtMillesimi.Enabled = chkRipartisci.Checked
    End Sub

    ''' <summary>
    ''' Fills a branch just added to zone ZR with its name, active flag, one emission terminal and
    ''' the design temperature difference. The terminal's supply and return temperatures are copied
    ''' from the branch, so they are whatever the branch holds after its constructor.
    ''' </summary>
    Private Sub Crea_Ramificazione_C_Idronica(ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300,
                                              Ram_C As TERMOLOG.Archivi.cl_Ramificazione_C,
                                              attivo As Boolean,
                                              TipoRam_IDRO As ctrImpianto_Wizard_C.TIPO_IDRONICO)
        On Error Resume Next
        With Ram_C
            ' The name index is the zone's branch count, which already includes Ram_C because the
            ' caller adds it before calling.
            .Nome = TERMOLOG.Archivi.cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_C.Count,
                                                                      TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            .boolAttiva_2013 = attivo


            Dim TerminaleC As New TERMOLOG.Archivi.cl_Ramificazione_TerminaleEmissione
            TerminaleC.Nome = TERMOLOG.Archivi.cl_Ramificazione_TerminaleEmissione.CreaNome_Default(
                .coll_TerminaliEmissione.Count
            )
            TerminaleC.T_mandata = .Teta_f_des
            TerminaleC.T_ritorno = .Teta_r_des
            TerminaleC.boolSenzaRegolazione = True

            ' NIENTE matches neither case: the branch gets no terminal and no Fi_des, only its
            ' name, active flag and DeltaTeta_des.
            Select Case TipoRam_IDRO
                Case TIPO_IDRONICO.PANNELLO
                    .cmbTerminaleErogazione = TERMOLOG.Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_pavimento
                    .cmbCategorieTerminali = Archivi.cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore
                    TerminaleC.Esponente_curva = 1.1
                    TerminaleC.Potenza_termica_nominale = 80
                    ' Mean fluid temperature is measured against a 26 degree room, the same value
                    ' passed to Calcola; for example, supply 7 and return 12 give 26 - 9.5 = 16.5.
                    TerminaleC.Differenza_T_media_fluido_ambiente = 26 - (TerminaleC.T_mandata + TerminaleC.T_ritorno) / 2

                    ' Output scales with useful floor area: Fi_des is the unit output already held
                    ' in Fi_primo_des times SupUtile.
                    TerminaleC.CoeffMolt = ZR.SupUtile '--- Tipologia Termorisc = PB - EMISSIONE DATA DAL VALORE DI B
                    TerminaleC.Fi_des = TerminaleC.Fi_primo_des * TerminaleC.CoeffMolt

                    TerminaleC.Calcola(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C, 26)

                    ' The branch takes the terminal's Fi_des as it stands after Calcola, not the
                    ' value set before it.
                    .Fi_des = TerminaleC.Fi_des
                    .coll_TerminaliEmissione.Add(TerminaleC)

                Case TIPO_IDRONICO.FANCOIL
                    .cmbTerminaleErogazione = TERMOLOG.Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici
                    .cmbCategorieTerminali = Archivi.cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore
                    TerminaleC.Esponente_curva = 1.0 '--- Tipologia Termorisc = PC - EMISSIONE RICAVATA A PARTIRE DA B
                    TerminaleC.boolRicavaB = True

                    TerminaleC.Potenza_termica_nominale = 65
                    TerminaleC.Differenza_T_media_fluido_ambiente = 26 - (TerminaleC.T_mandata + TerminaleC.T_ritorno) / 2
                    ' B is derived from the nominal 65 and then used to rebuild Fi_primo_des, so
                    ' Fi_primo_des comes back as 65 whatever the temperature difference. With ΔT
                    ' 16.5 and exponent 1, B = 65 / 16.5 ≈ 3.94 and 3.94 × 16.5 = 65; with
                    ' SupUtile 100, Fi_des is 6500.
                    TerminaleC.B = TerminaleC.Potenza_termica_nominale / (TerminaleC.Differenza_T_media_fluido_ambiente ^ TerminaleC.Esponente_curva)
                    TerminaleC.Fi_primo_des = TerminaleC.B * (TerminaleC.Differenza_T_media_fluido_ambiente ^ TerminaleC.Esponente_curva)
                    TerminaleC.CoeffMolt = ZR.SupUtile '--- Tipologia Termorisc = PB - EMISSIONE DATA DAL VALORE DI B
                    TerminaleC.Fi_des = TerminaleC.Fi_primo_des * TerminaleC.CoeffMolt

                    TerminaleC.Calcola(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C, 26)

                    .Fi_des = TerminaleC.Fi_des
                    .coll_TerminaliEmissione.Add(TerminaleC)

            End Select
            ' Computed for every kind, NIENTE included, from the branch's design supply and return
            ' temperatures and the zone's cooling indoor temperature.
            .DeltaTeta_des = TERMOLOG.Archivi.cl_Ramificazione_C.Calcola_DetaTetaDes(.Teta_f_des,
                                                                                     .Teta_r_des,
                                                                                     ZR.TempIntRaffrescamento)

        End With
    End Sub

    ''' <summary>
    ''' Creates one hydronic system for property unit nUI and a branch for it in every heated zone.
    ''' Returns True only when a system was added, which tells Registra to add its generator;
    ''' returns False when the service is excluded, the family or both terminals are unticked, or
    ''' none of the unit's zones is ticked.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_C_Idronica(nUI As Integer) As Boolean
        On Error Resume Next
        If Not Me.PanelRAFF.Enabled Then Return False
        If Not chkIdronico.Checked Then Return False
        If Not chkFAN_C.Checked AndAlso Not chkPAN_C.Checked Then Return False

        ' With a centralised plant only the first unit (nUI 0) builds the system, and that system
        ' serves every zone of the building.
        If pEdificio.CENTRALIZZATO_Raffrescamento AndAlso nUI > 0 Then Return False

        Dim IDRamificazione As String = ""

        Dim attivaZona As Boolean = False
        If pEdificio.CENTRALIZZATO_Raffrescamento Then
            attivaZona = True
        Else
            ' For a single unit, at least one of its own zones must be ticked in the hydronic zone
            ' list, otherwise no system is created.
            For Each zona In ZoneRiscaldate.Get_Zone_DiUI(pEdificio.UnitàImmobiliari(nUI).GUID)
                If ZoneAttive_idronico.Contains(zona.Id) Then
                    attivaZona = True
                    Exit For
                End If
            Next
        End If
        If Not attivaZona Then Return False


        Dim SI_C As New TERMOLOG.Archivi.cl_SistemaImpiantistico_C(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO)
        SI_C.Codice = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaCodice_Default(pEdificio, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H)
        SI_C.Nome = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaNome_Default(pEdificio,
                                                                              TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H,
                                                                              Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO)
        SI_C.RipartizioneAutomaticaCENED = chkRipartisci.Checked
        ' The system's GUID links each branch made below back to it; Registra_GENERAZIONE_C also
        ' relies on this system being the last entry of SistemiImpiantistici_C.
        IDRamificazione = SI_C.GUID
        pEdificio.SistemiImpiantistici_C.Add(SI_C)
        SI_C = Nothing


        ' Both boxes ticked, which only reversible mode allows, gives two branches per zone, panel
        ' first and then fan coil; one box gives a single branch, and TipoRam2 stays NIENTE.
        Dim TipoRam1_IDRO As TIPO_IDRONICO = TIPO_IDRONICO.NIENTE
        Dim TipoRam2_IDRO As TIPO_IDRONICO = TIPO_IDRONICO.NIENTE
        If chkPAN_C.Checked And chkFAN_C.Checked Then
            TipoRam1_IDRO = TIPO_IDRONICO.PANNELLO
            TipoRam2_IDRO = TIPO_IDRONICO.FANCOIL
        Else
            If Not chkPAN_C.Checked And chkFAN_C.Checked Then
                TipoRam1_IDRO = TIPO_IDRONICO.FANCOIL
            ElseIf chkPAN_C.Checked And Not chkFAN_C.Checked Then
                TipoRam1_IDRO = TIPO_IDRONICO.PANNELLO
            End If
        End If

        ' Every zone of the building gets a branch, not only the unit's zones, but the branch is
        ' active only when the zone belongs to unit nUI (or the plant is centralised) and is
        ' ticked. Example: zone A in unit 0 and zone B in unit 1, both ticked. After two calls
        ' each zone has two branches, and A is active only in the unit 0 system while B is active
        ' only in the unit 1 system.
        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            attivaZona = False
            If ZR.GUID_UI = pEdificio.UnitàImmobiliari(nUI).GUID OrElse pEdificio.CENTRALIZZATO_Raffrescamento Then
                attivaZona = ZoneAttive_idronico.Contains(ZR.Id)
            End If
            ZR.Ramificazioni_C.Add(New TERMOLOG.Archivi.cl_Ramificazione_C(IDRamificazione))
            Crea_Ramificazione_C_Idronica(ZR, ZR.Ramificazioni_C(ZR.Ramificazioni_C.Count - 1), attivaZona, TipoRam1_IDRO)
            If TipoRam2_IDRO <> TIPO_IDRONICO.NIENTE Then
                ZR.Ramificazioni_C.Add(New TERMOLOG.Archivi.cl_Ramificazione_C(IDRamificazione))
                Crea_Ramificazione_C_Idronica(ZR, ZR.Ramificazioni_C(ZR.Ramificazioni_C.Count - 1), attivaZona, TipoRam2_IDRO)
            End If

        Next
        Return True
    End Function

    ''' <summary>
    ''' Same gating and per-zone pattern as the hydronic version, using ZoneAttive_aria and giving
    ''' one branch per zone with grille terminals (Bocchette).
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_C_Aeraulica(nUI As Integer) As Boolean
        On Error Resume Next
        If Not Me.PanelRAFF.Enabled Then Return False
        If Not chkAria.Checked Then Return False
        If Not chkARIA_C.Checked Then Return False

        If pEdificio.CENTRALIZZATO_Raffrescamento AndAlso nUI > 0 Then Return False

        Dim IDRamificazione As String = ""

        Dim attivaZona As Boolean = False
        If pEdificio.CENTRALIZZATO_Raffrescamento Then
            attivaZona = True
        Else
            For Each zona In ZoneRiscaldate.Get_Zone_DiUI(pEdificio.UnitàImmobiliari(nUI).GUID)
                If ZoneAttive_aria.Contains(zona.Id) Then
                    attivaZona = True
                    Exit For
                End If
            Next
        End If
        If Not attivaZona Then Return False


        Dim SI_C As New TERMOLOG.Archivi.cl_SistemaImpiantistico_C(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        SI_C.Codice = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaCodice_Default(pEdificio, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H)
        SI_C.Nome = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaNome_Default(pEdificio,
                                                                              TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H,
                                                                              Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        SI_C.RipartizioneAutomaticaCENED = chkRipartisci.Checked
        IDRamificazione = SI_C.GUID
        pEdificio.SistemiImpiantistici_C.Add(SI_C)
        SI_C = Nothing

        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            attivaZona = False
            If ZR.GUID_UI = pEdificio.UnitàImmobiliari(nUI).GUID OrElse pEdificio.CENTRALIZZATO_Raffrescamento Then
                attivaZona = ZoneAttive_aria.Contains(ZR.Id)
            End If
            ' No Fi_des is set here; Registra_GENERAZIONE_C later sets it on active Bocchette
            ' branches from the generator's power.
            ZR.Ramificazioni_C.Add(New TERMOLOG.Archivi.cl_Ramificazione_C(IDRamificazione))
            With ZR.Ramificazioni_C(ZR.Ramificazioni_C.Count - 1)
                .Nome = TERMOLOG.Archivi.cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_C.Count,
                                                                          TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H)
                .boolAttiva_2013 = attivaZona

                .cmbTerminaleErogazione = TERMOLOG.Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette
                .cmbCategorieTerminali = Archivi.cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore

                .DeltaTeta_des = TERMOLOG.Archivi.cl_Ramificazione_C.Calcola_DetaTetaDes(.Teta_f_des,
                                                                                         .Teta_r_des,
                                                                                         ZR.TempIntRaffrescamento)

            End With
        Next
        Return True
    End Function


    ''' <summary>
    ''' Direct family, built like the ducted one with Bocchette terminals but using
    ''' ZoneAttive_diretto and chkSPLIT_C.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_C_Diretta(nUI As Integer) As Boolean
        On Error Resume Next
        If Not Me.PanelRAFF.Enabled Then Return False
        If Not chkDiretto.Checked Then Return False
        If Not chkSPLIT_C.Checked Then Return False

        If pEdificio.CENTRALIZZATO_Raffrescamento AndAlso nUI > 0 Then Return False

        Dim IDRamificazione As String = ""

        Dim attivaZona As Boolean = False
        If pEdificio.CENTRALIZZATO_Raffrescamento Then
            attivaZona = True
        Else
            For Each zona In ZoneRiscaldate.Get_Zone_DiUI(pEdificio.UnitàImmobiliari(nUI).GUID)
                If ZoneAttive_diretto.Contains(zona.Id) Then
                    attivaZona = True
                    Exit For
                End If
            Next
        End If
        If Not attivaZona Then Return False

        Dim SI_C As New TERMOLOG.Archivi.cl_SistemaImpiantistico_C(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.DIRETTO)
        SI_C.Codice = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaCodice_Default(pEdificio, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H)
        SI_C.Nome = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaNome_Default(pEdificio,
                                                                              TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H,
                                                                              Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.DIRETTO)
        SI_C.RipartizioneAutomaticaCENED = chkRipartisci.Checked
        IDRamificazione = SI_C.GUID
        pEdificio.SistemiImpiantistici_C.Add(SI_C)
        SI_C = Nothing


        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            attivaZona = False
            If ZR.GUID_UI = pEdificio.UnitàImmobiliari(nUI).GUID OrElse pEdificio.CENTRALIZZATO_Raffrescamento Then
                attivaZona = ZoneAttive_diretto.Contains(ZR.Id)
            End If
            ZR.Ramificazioni_C.Add(New TERMOLOG.Archivi.cl_Ramificazione_C(IDRamificazione))
            With ZR.Ramificazioni_C(ZR.Ramificazioni_C.Count - 1)
                .Nome = TERMOLOG.Archivi.cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_C.Count,
                                                                          TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H)

                .boolAttiva_2013 = attivaZona

                .cmbTerminaleErogazione = TERMOLOG.Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette
                .cmbCategorieTerminali = Archivi.cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore
                .DeltaTeta_des = TERMOLOG.Archivi.cl_Ramificazione_C.Calcola_DetaTetaDes(.Teta_f_des,
                                                                                         .Teta_r_des,
                                                                                         ZR.TempIntRaffrescamento)

                ' Fi_des starts as known at 1000; Registra_GENERAZIONE_C replaces it on active
                ' branches with the generator power once a generator is written.
                .conoscoDato_Fi_des = True
                .Fi_des = 1000

            End With
        Next
        Return True
    End Function
    ''' <summary>
    ''' Adds one heat-pump generator, chosen by archive ID idgeneratore, to a central plant for the
    ''' system just created. It must follow a Registra_SI_* call that returned True, since it links
    ''' the plant to the last entry of SistemiImpiantistici_C. nGeneratore is passed by reference
    ''' and shared by every call in one Registra run, so it numbers generator names.
    ''' </summary>
    Private Sub Registra_GENERAZIONE_C(nUI As Integer, ByRef nGeneratore As Integer, idgeneratore As Integer, targa As String, Optional guidCentrale As String = "", Optional guidPDCRev As String = "")
        On Error Resume Next
        ' With no generator chosen (ID 0) or with the service disabled nothing is written. As in
        ' the Registra_SI_* methods, a centralised plant is handled only for unit 0.
        If Not Me.PanelRAFF.Enabled Or idgeneratore <= 0 Then Return

        If pEdificio.CENTRALIZZATO_Raffrescamento And nUI > 0 Then Return

        Dim GUID_CENTRALE As String = ""
        Dim CT As TERMOLOG.Archivi.cl_CentraleTermica
        ' With a guidCentrale, the existing plant is taken from the global building and only its
        ' repartition and system link change; otherwise a new plant with service C is created and
        ' added to pEdificio.
        If guidCentrale <> "" Then
            CT = TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche.Find(guidCentrale)
            SettaRipartizione(CT)
            CT.GUID_SI_C = pEdificio.SistemiImpiantistici_C(pEdificio.SistemiImpiantistici_C.Count - 1).GUID
        Else
            CT = New TERMOLOG.Archivi.cl_CentraleTermica
            SettaRipartizione(CT)
            CT.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
            CT.Nome = TERMOLOG.Archivi.cl_CentraleTermica.CreaNome_Default(pEdificio.CentraliTermiche.Count)
            CT.GUID_SI_C = pEdificio.SistemiImpiantistici_C(pEdificio.SistemiImpiantistici_C.Count - 1).GUID
            CT.bool31 = False
            pEdificio.CentraliTermiche.Add(CT)

        End If

        GUID_CENTRALE = CT.GUID
        Dim TipoServizio As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = CT.Servizio

        CT = Nothing


        If idgeneratore > 0 Then
            ' The generator's XML is stored under the DB record's GUID_XML: defaults are loaded
            ' under that key, overwritten from the archive entry, then saved back before the
            ' record itself is written.
            Dim GenDB As New TERMOLOG.Archivi.clGeneratore_DB(pFolderTemp)
            nGeneratore += 1
            Dim gen As TERMOLOG.Archivi.clPompaDiCalore
            ''---- inizializzo Generatore, gradi ore e parametri climatici relativi al generatore in esame
            gen = New TERMOLOG.Archivi.clPompaDiCalore(pFolderTemp,
                                                         GUID_CENTRALE,
                                                         TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE,
                                                         Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
            gen.CodiceCatastoRegionaleImpiantiTermici = targa
            With gen
                ' Each name gets a suffix from the shared counter: the first generator written in
                ' a Registra run ends in _1 and the next in _2, across units and families.
                .NomeGeneratore &= "_" & nGeneratore.ToString

                ' Installation and maintenance years both come from txtAnnoC; New_Load sets it to
                ' the current year even when the box is hidden because IsLombardia is False.
                .AnnoInstallazione = CInt(txtAnnoC.Value)
                .AnnoManutenzione = CInt(txtAnnoC.Value)
                .CaricaDaXML(GenDB.GUID_XML, GUID_CENTRALE)
                Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Raffrescamento(gen, CStr(idgeneratore), -1000)


                ' Set after the import, so whatever the archive entry held, the generator ends
                ' with service C and default cooling temperatures.
                .Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                .RAFF_SettaTemperatureDefault()

                .boolUtilizzaPerAPE = True

                .Locked = False

                'salvo XML del generatore
                .SalvaXML(GenDB.GUID_XML)
            End With
            'salvo riferimento generatore su DB

            GenDB.GUIDCentraleTermica = GUID_CENTRALE
            GenDB.Categoria = gen.categoria
            GenDB.NomeGeneratore = gen.NomeGeneratore
            GenDB.Priorita = 1
            GenDB.boolAlternato = False
            ' A reversible heat-pump GUID flags this record as reversible and links it to that
            ' unit.
            If guidPDCRev <> "" Then
                GenDB.boolReversibile = True
                GenDB.GUIDPDCReversibile = guidPDCRev
            End If
            GenDB.writeOnDB(Nothing)


            ' Every active branch with Bocchette terminals, in every zone, gets Fi_des = rated
            ' power × 1000, so Pn 7.5 gives 7500. This also covers branches of systems made
            ' earlier in the run, so after Registra they hold the power of the last generator
            ' written.
            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                For Zona As Integer = 0 To ZR.Ramificazioni_C.Count - 1
                    If ZR.Ramificazioni_C(Zona).boolAttiva_2013 AndAlso ZR.Ramificazioni_C(Zona).cmbTerminaleErogazione = Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette Then
                        'MODIFICA 27/11/2018 ANALISI TRASMITTANZA
                        ZR.Ramificazioni_C(Zona).conoscoDato_Fi_des = True
                        ZR.Ramificazioni_C(Zona).Fi_des = gen.Pn(False, False) * 1000.0
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds all systems, branches and generators from the current choices, and does nothing when
    ''' the service is excluded. SalvaImpostazioni runs first because it also refreshes the
    ''' ZoneAttive_* lists that the Registra_SI_* methods read.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If chkEscludiC.Checked Then Return
        SalvaImpostazioni()

        Application.DoEvents()


        ' Zones are loaded for the whole building only when no collection was supplied through the
        ' property.
        If ZoneRiscaldate Is Nothing Then
            ZoneRiscaldate = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate(pProgettoCorrente, pFolderTemp, False)
            ZoneRiscaldate.RetrieveFromDB(Nothing, TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, pEdificio, "", False, False, False)
        End If

        Dim nGeneratore As Integer = 0



        ' Within each property unit the families run in turn (hydronic, ducted, direct), and each
        ' generator call follows its own Registra_SI_* call so that it attaches to the system just
        ' added.
        For nUI As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1

            ' A family is skipped only when mantieniCIbrido and its reversible-mode flag are both
            ' True; the ducted family has no such check.
            If Not mantieniCIbrido OrElse Not modalitàPDCRevIdro Then
                Dim guidAltraCTIdro As String = ""
                Dim guidPDCRevIdro As String = ""
                ' A missing key leaves the GUID empty, so Registra_GENERAZIONE_C creates a new
                ' plant and flags nothing as reversible.
                If Me.guidAltraCTIdro.ContainsKey(nUI) Then
                    guidAltraCTIdro = Me.guidAltraCTIdro(nUI)
                End If
                If Me.guidRevIdro.ContainsKey(nUI) Then
                    guidPDCRevIdro = Me.guidRevIdro(nUI)
                End If
                If Registra_SI_Ramificazioni_C_Idronica(nUI) Then
                    Registra_GENERAZIONE_C(nUI, nGeneratore, ID_GenC_selezionato, Me.txtTargaIdronico.Text, guidAltraCTIdro, guidPDCRevIdro)
                End If
            End If
            If Registra_SI_Ramificazioni_C_Aeraulica(nUI) Then
                Registra_GENERAZIONE_C(nUI, nGeneratore, ID_GenC_selezionato_aeraulico, Me.txtTargaCanalizzata.Text)
            End If
            If Not mantieniCIbrido OrElse Not modalitàPDCRevDir Then
                Dim guidAltraCTDir As String = ""
                Dim guidPDCRevDir As String = ""
                If Me.guidAltraCTDir.ContainsKey(nUI) Then
                    guidAltraCTDir = Me.guidAltraCTDir(nUI)
                End If
                If Me.guidRevDir.ContainsKey(nUI) Then
                    guidPDCRevDir = Me.guidRevDir(nUI)
                End If
                If Registra_SI_Ramificazioni_C_Diretta(nUI) Then
                    Registra_GENERAZIONE_C(nUI, nGeneratore, ID_GenCselezionato_diretto, Me.txtTargaDiretto.Text, guidAltraCTDir, guidPDCRevDir)
                End If
            End If

            Application.DoEvents()
        Next

        ' Branches added above exist only in memory until each zone saves them here, after all
        ' units are done.
        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            ZR.Salva_Ramificazioni_2013()
        Next


        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns archive generators as "Id|Text|SistemaGenerazione" strings, keeping only those used
    ''' for heating, heating with hot water, or cooling, with two-pipe generation. soloAria drops
    ''' water-side units (for the direct and ducted combos); otherwise air-side units are dropped
    ''' (for the hydronic combo), and any other fluid passes both filters.
    ''' </summary>
    Private Function CaricaGeneratori(Optional soloAria As Boolean = False) As List(Of String)
        On Error Resume Next
        Dim resp As New List(Of String)
        Dim gen As TERMOLOG.Archivi.Elementi.Generatore
        For i As Integer = 0 To Generatori.Count - 1
            gen = Generatori(i)
            If gen.Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO AndAlso
                gen.Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_ACS AndAlso
                gen.Utilizzo <> Archivi.Elementi.Generatore.E_UTILIZZO.RAFFRESCAMENTO Then
                Continue For
            End If
            If gen.SistemaGenerazione <> Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.BI_TUBO Then
                Continue For
            End If
            If soloAria Then
                If Generatori(i).Fluido = Archivi.Elementi.Generatore.E_FLUIDO.ACQUA Then
                    Continue For
                End If
            Else
                If Generatori(i).Fluido = Archivi.Elementi.Generatore.E_FLUIDO.ARIA Then
                    Continue For
                End If
            End If

            resp.Add(Generatori(i).Id.ToString & "|" &
                     Generatori(i).Text & "|" &
                     CInt(Generatori(i).SistemaGenerazione).ToString)

        Next
        Return resp
    End Function
    ''' <summary>
    ''' Returns False when a family is ticked but none of its terminal boxes is, which is the case
    ''' where the matching Registra_SI_* method would build nothing; an excluded service always
    ''' passes.
    ''' </summary>
    Public Function Controlla() As Boolean
        If chkEscludiC.Checked Then Return True

        Dim resp As Boolean = True
        If Me.chkIdronico.Checked Then
            If Not (Me.chkFAN_C.Checked Or Me.chkPAN_C.Checked) Then
                resp = False
            End If
        End If
        If Me.chkDiretto.Checked And Not Me.chkSPLIT_C.Checked Then
            resp = False
        End If
        If Me.chkAria.Checked And Not Me.chkARIA_C.Checked Then
            resp = False
        End If

        Return resp
    End Function
    ''' <summary>
    ''' Repartition is always by dispersing surface, with the value taken from the millesimi box
    ''' (1000 from New_Load unless changed), whether or not chkRipartisci is ticked.
    ''' </summary>
    Private Sub SettaRipartizione(ByRef CT As TERMOLOG.Archivi.cl_CentraleTermica)
        On Error Resume Next

        CT.RipartisciImpianto = chkRipartisci.Checked
        CT.TipoRipartizioneImpianto = TERMOLOG.Archivi.clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_superficie_disperdente
        CT.ValoreRipartizioneImpianto = CDbl(txtMillesimi.Value)

    End Sub
    ''' <summary>
    ''' Restores choices from wizard_c.txt in the global temp folder, in the field order
    ''' SalvaImpostazioni writes (0 to 13). Check boxes fire their handlers as they are set, so
    ''' order matters: ticking chkDiretto also ticks chkSPLIT_C, and field 1 then sets its saved
    ''' value. With fields 5 and 6 both True outside reversible mode, only panels stay ticked,
    ''' because ticking chkPAN_C clears chkFAN_C.
    ''' </summary>
    Private Sub CaricaImpostazioni()
        On Error Resume Next
        Dim percorso = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "wizard_c.txt")
        Dim dati As String()
        If IO.File.Exists(percorso) Then
            dati = IO.File.ReadAllText(percorso).Split("|"c)
            chkDiretto.Checked = CBool(dati(0))
            chkSPLIT_C.Checked = CBool(dati(1))
            chkAria.Checked = CBool(dati(2))
            chkARIA_C.Checked = CBool(dati(3))
            chkIdronico.Checked = CBool(dati(4))
            chkFAN_C.Checked = CBool(dati(5))
            chkPAN_C.Checked = CBool(dati(6))


            ' Combos are matched by the saved generator name, not by its ID.
            cmbRaff_Diretto.Text = dati(7)
            cmbRaff_Aria.Text = dati(8)
            cmbRaff_Idronica.Text = dati(9)

            CtrElencoZoneDiretto.Valori = dati(10)
            CtrElencoZoneAriaCanalizzata.Valori = dati(11)
            CtrElencoZoneIdronico.Valori = dati(12)
            txtAnnoC.Value = dati(13)
        Else
            ' With no saved file and more than one zone, each zone list starts with one character
            ' per zone, zones counted from 1: "0" where the zone has RAFFassente set and "1"
            ' otherwise. For example, three zones with only the second flagged give "101".
            If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1 Then
                Dim valori As String = String.Empty
                For i As Integer = 1 To TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
                    If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).RAFFassente Then
                        valori &= "0"
                    Else
                        valori &= "1"
                    End If
                Next
                CtrElencoZoneDiretto.Valori = valori
                CtrElencoZoneAriaCanalizzata.Valori = valori
                CtrElencoZoneIdronico.Valori = valori
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes 14 fields joined by "|" with a trailing "|", so a split gives 15 parts and
    ''' CaricaImpostazioni ignores the last, empty one. Booleans are written as True/False text and
    ''' read back with CBool. It also copies the ticked zone IDs into the ZoneAttive_* lists that
    ''' Registra depends on, and returns True in every case.
    ''' </summary>
    Public Function SalvaImpostazioni() As Boolean
        On Error Resume Next
        Dim bs As New System.Text.StringBuilder
        Dim filePath As String = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "wizard_c.txt")

        bs.Append(chkDiretto.Checked)
        bs.Append("|")
        bs.Append(chkSPLIT_C.Checked)
        bs.Append("|")
        bs.Append(chkAria.Checked)
        bs.Append("|")
        bs.Append(chkARIA_C.Checked)
        bs.Append("|")
        bs.Append(chkIdronico.Checked)
        bs.Append("|")
        bs.Append(chkFAN_C.Checked)
        bs.Append("|")
        bs.Append(chkPAN_C.Checked)
        bs.Append("|")
        bs.Append(cmbRaff_Diretto.Text)
        bs.Append("|")
        bs.Append(cmbRaff_Aria.Text)
        bs.Append("|")
        bs.Append(cmbRaff_Idronica.Text)
        bs.Append("|")
        bs.Append(CtrElencoZoneDiretto.Valori)
        bs.Append("|")
        bs.Append(CtrElencoZoneAriaCanalizzata.Valori)
        bs.Append("|")
        bs.Append(CtrElencoZoneIdronico.Valori)
        bs.Append("|")
        bs.Append(txtAnnoC.Text)
        bs.Append("|")

        IO.File.WriteAllText(filePath, bs.ToString)

        ZoneAttive_aria = CtrElencoZoneAriaCanalizzata.Attive
        ZoneAttive_diretto = CtrElencoZoneDiretto.Attive
        ZoneAttive_idronico = CtrElencoZoneIdronico.Attive
        Return True
    End Function
    Public Sub New()

        InitializeComponent()

        ' Numeric limits for the year and millesimi boxes are set once here; New_Load and
        ' CaricaImpostazioni fill their values later.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtAnnoC, 2100, 0, 1870)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtMillesimi, 1000, 2, 0)

        Me.tipImpianto.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000154_WIZARD_ClimatizzazioneImpiantoRaffEsistente", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
    End Sub
    ''' <summary>
    ''' Reloads the generator collection when forced or not yet loaded, rebuilds all three combos
    ''' and shows each combo's item count in its tooltip. The direct and ducted combos are built
    ''' from the same air-side list, so their counts match.
    ''' </summary>
    Public Sub AggiornaGeneratori(forza As Boolean)
        On Error Resume Next
        If forza OrElse Generatori Is Nothing Then
            Generatori = New Archivi.Elementi.clCollezioneGeneratori
            Generatori.retrieveFromDBFastWizard(Programma.Nome_db, False, Programma.Get_WizardSoloGeneratoriPreferiti)
        End If
        AggiornaGeneratori_Idro()
        AggiornaGeneratori_Aria_Dir()
        AggiornaGerenatori_Aria_Aer()
        ToolTip1.SetToolTip(cmbRaff_Idronica, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl0, cmbRaff_Idronica.Items.Count.ToString("N0")))
        ToolTip1.SetToolTip(cmbRaff_Diretto, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl1, cmbRaff_Diretto.Items.Count.ToString("N0")))
        ToolTip1.SetToolTip(cmbRaff_Aria, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl1, cmbRaff_Aria.Items.Count.ToString("N0")))
    End Sub
    ''' <summary>
    ''' Clears the ID list and combo together and refills them in the same order, so item i keeps ID
    ''' lista(i). Selecting item 0 raises the SelectedIndexChanged handler, so a rebuild resets the
    ''' chosen generator to the first one; an empty list leaves the previous ID in place.
    ''' </summary>
    Private Sub AggiornaGeneratori_Idro()
        lista_ID_genC_idronico.Clear()
        Dim LG As List(Of String) = CaricaGeneratori(False)
        cmbRaff_Idronica.BeginUpdate()
        cmbRaff_Idronica.Items.Clear()
        Dim listaGen As New List(Of String)
        For gen As Integer = 0 To LG.Count - 1
            listaGen.Add(LG(gen).Split("|"c)(1))
            lista_ID_genC_idronico.Add(CInt(LG(gen).Split("|"c)(0)))
        Next
        cmbRaff_Idronica.Items.AddRange(listaGen.ToArray)
        If cmbRaff_Idronica.Items.Count > 0 Then Me.cmbRaff_Idronica.SelectedIndex = 0
        cmbRaff_Idronica.EndUpdate()
    End Sub
    ''' <summary>
    ''' Same rebuild for the direct combo, from the air-side list.
    ''' </summary>
    Private Sub AggiornaGeneratori_Aria_Dir()
        lista_ID_genC_diretto.Clear()
        Dim LG As List(Of String) = CaricaGeneratori(True)
        cmbRaff_Diretto.BeginUpdate()
        cmbRaff_Diretto.Items.Clear()
        Dim listaGen As New List(Of String)
        For gen As Integer = 0 To LG.Count - 1
            listaGen.Add(LG(gen).Split("|"c)(1))
            lista_ID_genC_diretto.Add(CInt(LG(gen).Split("|"c)(0)))
        Next
        cmbRaff_Diretto.Items.AddRange(listaGen.ToArray)
        If cmbRaff_Diretto.Items.Count > 0 Then Me.cmbRaff_Diretto.SelectedIndex = 0

        cmbRaff_Diretto.EndUpdate()
    End Sub
    ''' <summary>
    ''' Same rebuild for the ducted combo; its items match the direct combo because both use
    ''' CaricaGeneratori(True).
    ''' </summary>
    Private Sub AggiornaGerenatori_Aria_Aer()
        lista_ID_genC_aria.Clear()
        Dim LG As List(Of String) = CaricaGeneratori(True)
        cmbRaff_Aria.BeginUpdate()
        cmbRaff_Aria.Items.Clear()
        Dim listaGen As New List(Of String)
        For gen As Integer = 0 To LG.Count - 1
            listaGen.Add(LG(gen).Split("|"c)(1))
            lista_ID_genC_aria.Add(CInt(LG(gen).Split("|"c)(0)))
        Next
        cmbRaff_Aria.Items.AddRange(listaGen.ToArray)
        If cmbRaff_Aria.Items.Count > 0 Then Me.cmbRaff_Aria.SelectedIndex = 0
        cmbRaff_Aria.EndUpdate()
    End Sub
    ''' <summary>
    ''' Binds the control to a project, building and temp folder and prepares the UI; it must be
    ''' called before Registra. It ends by restoring saved choices, which override the defaults set
    ''' here.
    ''' </summary>
    Public Sub New_Load(_ProgettoCorrente As TERMOLOG.Archivi.clProgetto,
                        _Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                        _FolderTemp As String)
        On Error Resume Next
        pProgettoCorrente = _ProgettoCorrente
        pEdificio = _Edificio
        pFolderTemp = _FolderTemp

        AggiornaGeneratori(False)
        ' A project flagged as having no cooling plant disables the whole panel and the exclude
        ' box.
        PanelRAFF.Enabled = Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013

        chkEscludiC.Enabled = Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
        txtAnnoC.Value = Now.Year

        lblAnnoC.Visible = pProgettoCorrente.IsLombardia
        txtAnnoC.Visible = pProgettoCorrente.IsLombardia

        ' Repartition is offered only for a centralised plant; it starts unticked with 1000
        ' millesimi.
        chkRipartisci.Enabled = pEdificio.CENTRALIZZATO_Raffrescamento
        chkRipartisci.Checked = False
        txtMillesimi.Value = 1000

        On Error Resume Next

        ' The ducted panel starts disabled and is enabled only when some room in some zone has
        ' mechanical ventilation of the climatisation-system type for the cooling ventilation
        ' service; zones are read from the database one at a time, counted from 1.
        PanelAriaCanalizzata.Enabled = False
        Dim visibile As Boolean
        If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
            For i As Integer = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone
                Dim Z11300 As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(pProgettoCorrente, pFolderTemp)
                Z11300.readFromDB(Nothing, CInt(pProgettoCorrente.IstanzaProprieta.gb_Zone(i).id), True, False)
                For Each locale As TERMOLOG.Archivi.Edificio.clLocale_11300 In Z11300.collLocali
                    Dim servizio = locale.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                    If servizio.boolVentilazioneMeccanica Then
                        Dim ptr = servizio.PortataDiretta.PortataMeccanica

                        If ptr.cmbTipologiaVentilazione = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                        End If
                    End If

                    servizio = locale.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO)
                    If servizio.boolVentilazioneMeccanica Then
                        Dim ptr = servizio.PortataDiretta.PortataMeccanica

                        If ptr.cmbTipologiaVentilazione = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                            PanelAriaCanalizzata.Enabled = True
                        End If
                    End If

                Next
                Z11300 = Nothing

            Next
        End If
        chkAria.Enabled = PanelAriaCanalizzata.Enabled

        ' When visibile is False, the ducted controls are hidden and the hydronic ones move up
        ' into their place.
        PanelAriaCanalizzata.Visible = visibile
        chkAria.Visible = visibile

        If Not visibile Then
            chkIdronico.Top = chkAria.Top
            PanelIdronico.Top = PanelAriaCanalizzata.Top
            CtrElencoZoneIdronico.Top = CtrElencoZoneAriaCanalizzata.Top
        End If


        CtrElencoZoneDiretto.Servizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
        CtrElencoZoneAriaCanalizzata.Servizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
        CtrElencoZoneIdronico.Servizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H

        CtrElencoZoneDiretto.New_Load()
        CtrElencoZoneAriaCanalizzata.New_Load()
        CtrElencoZoneIdronico.New_Load()


        ' Zone lists take their panels' Enabled state at load and are shown only when there is
        ' more than one zone or more than one property unit.
        CtrElencoZoneDiretto.Enabled = PanelDiretto.Enabled
        CtrElencoZoneAriaCanalizzata.Enabled = PanelAriaCanalizzata.Enabled
        CtrElencoZoneIdronico.Enabled = PanelIdronico.Enabled

        CtrElencoZoneDiretto.Visible = pProgettoCorrente.IstanzaProprieta.gb_numZone > 1 Or
            pEdificio.UnitàImmobiliari.Count > 1
        CtrElencoZoneAriaCanalizzata.Visible = pProgettoCorrente.IstanzaProprieta.gb_numZone > 1 Or
            pEdificio.UnitàImmobiliari.Count > 1
        CtrElencoZoneIdronico.Visible = pProgettoCorrente.IstanzaProprieta.gb_numZone > 1 Or
            pEdificio.UnitàImmobiliari.Count > 1
        ' These labels mark the families that work in reversible mode.
        lblPDCRev1.Visible = modalitàPDCRevDir
        lblPDCRev2.Visible = modalitàPDCRevIdro
        CaricaImpostazioni()
    End Sub
    ''' <summary>
    ''' Selects the hydronic combo item whose ID matches, which raises its handler; an unknown ID
    ''' leaves the selection as it was.
    ''' </summary>
    Public Sub settacomboGenIdro(id As Integer)
        On Error Resume Next
        For i As Integer = 0 To lista_ID_genC_idronico.Count - 1
            If lista_ID_genC_idronico(i) = id Then
                Me.cmbRaff_Idronica.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as settacomboGenIdro, for the direct combo.
    ''' </summary>
    Public Sub settacomboGenDir(id As Integer)
        On Error Resume Next
        For i As Integer = 0 To lista_ID_genC_diretto.Count - 1
            If lista_ID_genC_diretto(i) = id Then
                Me.cmbRaff_Diretto.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' With limita, the hydronic family is forced on and its check box, panel and zone list are
    ''' locked; with limita False the box is enabled again and the panel follows the tick.
    ''' </summary>
    Public Sub limitaIdro(limita As Boolean)
        If limita Then chkIdronico.Checked = True
        chkIdronico.Enabled = Not limita
        PanelIdronico.Enabled = chkIdronico.Checked AndAlso Not limita
        CtrElencoZoneIdronico.Enabled = chkIdronico.Checked AndAlso Not limita
    End Sub
    ''' <summary>
    ''' Same as limitaIdro, for the direct family.
    ''' </summary>
    Public Sub limitaDir(limita As Boolean)
        If limita Then chkDiretto.Checked = True
        chkDiretto.Enabled = Not limita
        PanelDiretto.Enabled = chkDiretto.Checked AndAlso Not limita
        CtrElencoZoneDiretto.Enabled = chkDiretto.Checked AndAlso Not limita
    End Sub
    Public Sub settaTargaIdro(codice As String)
        txtTargaIdronico.Text = codice
    End Sub
    Public Sub settaTargaDir(codice As String)
        txtTargaDiretto.Text = codice
    End Sub
    ''' <summary>
    ''' The string uses the zone list's Valori format, the same one SalvaImpostazioni stores.
    ''' </summary>
    Public Sub settaZoneIdro(valori As String)
        CtrElencoZoneIdronico.Valori = valori
    End Sub
    Public Sub settaZoneDir(valori As String)
        CtrElencoZoneDiretto.Valori = valori
    End Sub
End Class

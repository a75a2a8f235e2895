' Fills the zone and room editor from the model: CaricaDati_Zona shows zone data, either LaZonaR
' itself or, for a new zone (idZona = 0), a fresh zone seeded from the stored zone with the
' highest id; CaricaDati_Locale shows room data from IlLocale, giving a new room (idLocale = 0) a
' free default name. On first use the room ventilation subpanels are built and kept in fields, and
' later loads reuse them. CaricaDati_Locale calls CaricaDati_Locale_CreaVentilazione first, then
' builds the heating control and the advanced block, and finally calls Locale_AbilitaVentilazione
' and CalcolaIlluminazione. Every routine here runs under On Error Resume Next, so a failing
' statement is skipped and loading goes on with the next one.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Strumenti

Partial Public Class ctrZONA_2013
    Inherits UserControl


    ''' <summary>
    ''' Loads the selected room into the room panel and its child controls. It reads prog, idZona,
    ''' idLocale, LaZonaR and IlLocale, and it creates the ventilation controls if they don't exist
    ''' yet.
    ''' </summary>
    Private Sub CaricaDati_Locale()
        'carica dati del locale selezionato
        On Error Resume Next

        ' A new room gets the first name "Locale N" (N from 1 to 1000) not already used by a room
        ' of zone idZona. Example: with "Locale 1" and "Locale 2" taken, N = 1 and N = 2 are found
        ' and N = 3 is assigned. If all 1000 names are taken, Descrizione is left unchanged.
        If idLocale = 0 Then
            'nuovo locale
            Dim nomeLocale As String = ""
            ' trovato is set back to False after each name that is taken, so every candidate name
            ' is tested from a clean state.
            Dim trovato As Boolean = False

            For cont = 1 To 1000

                nomeLocale = "Locale " & cont.ToString
                ' Zones in gb_Zone are indexed from 1 to gb_numZone.
                For cont1 As Integer = 1 To prog.IstanzaProprieta.gb_numZone

                    Dim zona As TERMOLOG.Archivi.clProprietaProgetto.TIPO_ZONE
                    zona = prog.IstanzaProprieta.gb_Zone(cont1)

                    If zona.id = idZona Then
                        ' Room names in Locali_Nomi are indexed from 1 to numLoc.
                        For Contalocale As Integer = 1 To zona.numLoc

                            If zona.Locali_Nomi(Contalocale) = nomeLocale Then
                                trovato = True
                                Exit For
                            End If
                        Next
                        ' Only the zone whose id matches is scanned, and the loop ends after it
                        ' whether or not the name was found.
                        Exit For
                    End If
                Next cont1

                ' If no zone with id idZona exists, trovato stays False and "Locale 1" is used.
                If Not trovato Then
                    'locale NON ESISTENTE 
                    'devo partire dalla postfazione 1
                    IlLocale.Descrizione = nomeLocale
                    Exit For
                Else
                    trovato = False
                End If
            Next
        End If

        'Visualizzo feild generali
        txtDescrizione_Locale.Text = ControlliStringhe.controlloStringaDaVisualizzare(IlLocale.Descrizione)

        ' Selects the zone combo entry whose InfoAggiuntiva equals the room's IdZona. If no entry
        ' matches, the check below falls back to the first entry.
        For i As Integer = 0 To cmbZonaRiscaldata.Items.Count - 1
            If CInt(DirectCast(cmbZonaRiscaldata.Items(i), Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva) = IlLocale.IdZona Then
                cmbZonaRiscaldata.SelectedIndex = i
                Exit For
            End If
        Next

        ' If the combo is empty, setting index 0 raises an error, and that error is skipped.
        If cmbZonaRiscaldata.SelectedIndex = -1 Then
            cmbZonaRiscaldata.SelectedIndex = 0
        End If

        ' Guarded because setting SelectedIndex on an empty combo raises an error.
        If cmbTipologiaAmbiente.Items.Count > 0 Then cmbTipologiaAmbiente.SelectedIndex = IlLocale.cmbTipologiaAmbiente

        txtSupUtile_Locale.TextBox.Value = IlLocale.SUtile
        txtHMediaNetta_Locale.TextBox.Value = IlLocale.HNetta
        txtVNetto_Locale.TextBox.Value = IlLocale.VolumeNetto


        ' The dimension and name fields are locked only when both the graphic-derivation checkbox
        ' is checked and the room is graphic. Example: checked and Grafico True gives disabled,
        ' while either one being False gives enabled.
        txtSupUtile_Locale.Enabled = Not chkRicavaDimensioniGrafica.Checked OrElse Not IlLocale.Grafico
        txtHMediaNetta_Locale.Enabled = Not chkRicavaDimensioniGrafica.Checked OrElse Not IlLocale.Grafico
        txtVNetto_Locale.Enabled = Not chkRicavaDimensioniGrafica.Checked OrElse Not IlLocale.Grafico
        txtDescrizione_Locale.Enabled = Not chkRicavaDimensioniGrafica.Checked OrElse Not IlLocale.Grafico

        'Nasconde/Visualizza Pannello Tailored
        ExpandablePanel_LOCALE_ProfiliUso.Visible = pMostraTailored
        chkSchedulingDiLocale.Checked = IlLocale.schedulingDiLocale

        'LOCALE: DATI
        If Not ctrScheduleLocale Is Nothing Then
            ' The schedule control gets zone and room area and volume together with the EN ISO
            ' 52016 inputs. This happens only when the control has been created.
            ctrScheduleLocale.VolumeNettoZona = LaZonaR.VolumeNetto
            ctrScheduleLocale.SUtileZona = LaZonaR.SupUtile
            ctrScheduleLocale.VolumeNettoLocale = IlLocale.VolumeNetto
            ctrScheduleLocale.SUtileLocale = IlLocale.SUtile

            'dati
            ctrScheduleLocale.k_int = IlLocale.inEN_ISO_DIS_52016.k_int
            ctrScheduleLocale.Fiset_min = IlLocale.inEN_ISO_DIS_52016.Fiset_min
            ctrScheduleLocale.Fiset_max = IlLocale.inEN_ISO_DIS_52016.Fiset_max
            ctrScheduleLocale.f_int_c = IlLocale.inEN_ISO_DIS_52016.f_int_c
            ctrScheduleLocale.f_sol_c = IlLocale.inEN_ISO_DIS_52016.f_sol_c
            ctrScheduleLocale.f_H_c = IlLocale.inEN_ISO_DIS_52016.f_H_c
            ctrScheduleLocale.f_C_c = IlLocale.inEN_ISO_DIS_52016.f_C_c

            ctrScheduleLocale.UMVent = IlLocale.inEN_ISO_DIS_52016.UMVent
            ' The free-floating ventilation value comes from the field that matches its unit. For
            ' any other UMVent value, FreeFloatingVent keeps its previous value.
            Select Case IlLocale.inEN_ISO_DIS_52016.UMVent
                Case Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.MetriCubi
                    ctrScheduleLocale.FreeFloatingVent = IlLocale.inEN_ISO_DIS_52016.FreeFloatingVent_m3
                Case Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.Volumi
                    ctrScheduleLocale.FreeFloatingVent = IlLocale.inEN_ISO_DIS_52016.FreeFloatingVent_vol
            End Select

            ctrScheduleLocale.UMIGains = IlLocale.inEN_ISO_DIS_52016.UMIGains
            ' Watt selects the _w field, and every other unit selects the per-square-metre field.
            If IlLocale.inEN_ISO_DIS_52016.UMIGains = Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.Watt Then
                ctrScheduleLocale.FreeFloatingIGains = IlLocale.inEN_ISO_DIS_52016.FreeFloatingIGains_w
            Else
                ctrScheduleLocale.FreeFloatingIGains = IlLocale.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2
            End If

            ctrScheduleLocale.FreeFloatingMoisture = IlLocale.inEN_ISO_DIS_52016.FreeFloatingMoisture
            ctrScheduleLocale.CalcoloAutomatico = IlLocale.inEN_ISO_DIS_52016.CalcoloAutomatico

        End If

        'IMPOSTAZIONE DI CARICO VENTILAZIONE <-------------------------------------------
        CaricaDati_Locale_CreaVentilazione(Not IlLocale.VentilazioneAvanzata)

        ' The heating ventilation control is created once and added to the panel. It is added
        ' after any cooling and ventilation controls that CaricaDati_Locale_CreaVentilazione has
        ' just created.
        If ventilazioneLocale_H Is Nothing Then
            ventilazioneLocale_H = New ctrVentilazione
            ventilazioneLocale_H.CreateControl()
            ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_H)
            ExpandablePanel_LOCALE_Ventilazione.AutoSize = True
            ventilazioneLocale_H.Dock = DockStyle.Top
        End If

        ' The checkbox's existence controls the creation of the whole advanced block: both panels,
        ' the checkbox, the label and the percentage box. Code below therefore assumes that all of
        ' them exist together.
        If chkLocale_VentilazioneAvanzata Is Nothing Then
            ventilazioneLocale_Pannello = New Panel
            ventilazioneLocale_Pannello.CreateControl()
            ventilazioneLocale_Pannello.AutoSize = True
            ventilazioneLocale_Pannello.BackColor = Color.White
            ventilazioneLocale_Pannello.Dock = DockStyle.Top

            chkLocale_VentilazioneAvanzata = New DevComponents.DotNetBar.Controls.CheckBoxX
            chkLocale_VentilazioneAvanzata.CreateControl()
            chkLocale_VentilazioneAvanzata.AutoSize = True
            chkLocale_VentilazioneAvanzata.Location = New Drawing.Point(15, 10)
            chkLocale_VentilazioneAvanzata.Text = "Impostazioni avanzate"
            ventilazioneLocale_Pannello.Controls.Add(chkLocale_VentilazioneAvanzata)

            ventilazioneLocale_PannelloQuota = New Panel
            ventilazioneLocale_PannelloQuota.CreateControl()
            ventilazioneLocale_PannelloQuota.AutoSize = True
            ventilazioneLocale_PannelloQuota.BackColor = Color.White
            ventilazioneLocale_PannelloQuota.Dock = DockStyle.Top

            lbl_VentilazionePercentuale = New Label
            lbl_VentilazionePercentuale.CreateControl()
            lbl_VentilazionePercentuale.AutoSize = True
            lbl_VentilazionePercentuale.Location = New Drawing.Point(15, 12)
            lbl_VentilazionePercentuale.Text = "Percentuale di portata da attribuire all’ambiente %"
            ventilazioneLocale_PannelloQuota.Controls.Add(lbl_VentilazionePercentuale)

            txtVentilazionePercentuale = New RensaTra.Controlli.LogicalTextBox
            txtVentilazionePercentuale.CreateControl()
            ' The box is placed 10 px to the right of the label, using the label's auto-sized
            ' width at creation time.
            txtVentilazionePercentuale.Location = New Drawing.Point(15 + lbl_VentilazionePercentuale.Width + 10, 8)
            txtVentilazionePercentuale.Width = 60
            txtVentilazionePercentuale.TextAlign = HorizontalAlignment.Right
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtVentilazionePercentuale, 100, 2, 0)
            ventilazioneLocale_PannelloQuota.Controls.Add(txtVentilazionePercentuale)

            ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_Pannello)
            ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_PannelloQuota)

        End If

        ' Tag holds "A" only while Checked is being set from the data, and is emptied straight
        ' after.
        chkLocale_VentilazioneAvanzata.Tag = "A"
        ' Advanced ventilation is shown unchecked and hidden when the building has no ventilation
        ' system, whatever the room stores.
        chkLocale_VentilazioneAvanzata.Checked = (IlLocale.VentilazioneAvanzata AndAlso Not prog.EdificioNonDotatoDiImpianto_VENT_2013)
        chkLocale_VentilazioneAvanzata.Visible = Not prog.EdificioNonDotatoDiImpianto_VENT_2013
        chkLocale_VentilazioneAvanzata.Tag = ""

        txtVentilazionePercentuale.Value = IlLocale.VentilazioneQuota

        ' The heating control works in simplified mode when advanced settings are off, and then
        ' loads the heating service for this room.
        ventilazioneLocale_H.Semplificato = Not chkLocale_VentilazioneAvanzata.Checked
        ventilazioneLocale_H.NewLoad(LaZonaR, Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, IlLocale)
        ' The share-of-flow panel shows only when the building has ventilation, zone-level
        ' ventilation is on, and the zone's VentilazionePercentuale is set.
        ventilazioneLocale_PannelloQuota.Visible = (Not prog.EdificioNonDotatoDiImpianto_VENT_2013 AndAlso LaZonaR.boolVentilazione_DiZona AndAlso LaZonaR.VentilazionePercentuale)

        ExpandablePanel_LOCALE_Ventilazione.AutoSize = True

        'IMPOSTAZIONE DI CARICO CARICO ESTIVO<-----------------------------------------------
        interfaccia_Crea_CaricoEstivo()
        ' The summer-load interface is built before the active room is shown in it.
        CtrLOCALE_CARICOESTIVO1.Mostra_LocaleAttivo(IlLocale)

        'IMPOSTAZIONE DI CARICO CARICO INVERNALE<-----------------------------------------------
        interfaccia_Crea_CaricoInvernale()
        ' The winter-load interface is built the same way before the room is shown.
        CtrLOCALE_CARICOINVERNALE1.Mostra_LocaleAttivo(IlLocale)

        'IMPOSTAZIONE DI CARICO CARICO ILLUMINAZIONE<-----------------------------------------------
        interfaccia_Crea_IlluminazioneLocale()
        CtrIlluminazioneLocale1.Locale = IlLocale.inpILL
        CtrIlluminazioneLocale1.Mostra()
        ' The area is read back from the box filled above, so lighting uses the value as
        ' displayed.
        CtrIlluminazioneLocale1.SupLocale = CDbl(txtSupUtile_Locale.TextBox.Value)
        CtrIlluminazioneLocale1.Classificazione = cmbClassificazione.SelectedIndex
        ' Room lighting can be edited only when zone-level lighting is off. In that case
        ' CalcolaIlluminazione replaces the room data with data derived from the zone.
        CtrIlluminazioneLocale1.Enabled = Not chkPresenteILLUMINAZIONE_Zona.Checked

        Locale_AbilitaVentilazione()
        CalcolaIlluminazione()
        ' Passes True only when a new room is being loaded.
        FlipModificato(idLocale = 0)
    End Sub

    ''' <summary>
    ''' Enables the per-room ventilation controls only when zone-level ventilation is off, and
    ''' enables the share panel in the opposite case. A control that is still Nothing makes its
    ''' statement fail, and that statement is skipped.
    ''' </summary>
    Private Sub Locale_AbilitaVentilazione()
        On Error Resume Next

        Dim daDisabilitare As Boolean = Not LaZonaR.boolVentilazione_DiZona
        ventilazioneLocale_H.Enabled = daDisabilitare
        If Not ventilazioneLocale_C Is Nothing Then
            ventilazioneLocale_C.Enabled = daDisabilitare
        End If
        If Not ventilazioneLocale_V Is Nothing Then
            ventilazioneLocale_V.Enabled = daDisabilitare
        End If

        ventilazioneLocale_PannelloQuota.Enabled = LaZonaR.boolVentilazione_DiZona
        ExpandablePanel_LOCALE_Ventilazione.Text = ""
        ventilazioneLocale_Pannello.Enabled = daDisabilitare

    End Sub

    ''' <summary>
    ''' ventSempl True means simplified ventilation. With False, the ventilation and cooling
    ''' controls are created on first use and loaded for their services. In both cases they are then
    ''' shown or hidden to match the mode.
    ''' </summary>
    Private Sub CaricaDati_Locale_CreaVentilazione(ByVal ventSempl As Boolean)
        On Error Resume Next

        If Not ventSempl Then
            If ventilazioneLocale_V Is Nothing Then
                ventilazioneLocale_V = New ctrVentilazione
                ventilazioneLocale_V.CreateControl()
                ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_V)
                ExpandablePanel_LOCALE_Ventilazione.AutoSize = True
                ventilazioneLocale_V.Dock = DockStyle.Top
            End If
            ventilazioneLocale_V.VisibileAiuto = False
            ventilazioneLocale_V.NewLoad(LaZonaR, Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione, IlLocale)

            If ventilazioneLocale_C Is Nothing Then
                ventilazioneLocale_C = New ctrVentilazione
                ventilazioneLocale_C.CreateControl()
                ExpandablePanel_LOCALE_Ventilazione.Controls.Add(ventilazioneLocale_C)
                ExpandablePanel_LOCALE_Ventilazione.AutoSize = True
                ventilazioneLocale_C.Dock = DockStyle.Top
            End If
            ventilazioneLocale_C.NewLoad(LaZonaR, Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento, IlLocale)

        End If
        ' Visibility is set even when nothing was reloaded, so switching to simplified mode hides
        ' controls already built while keeping them.
        If Not ventilazioneLocale_C Is Nothing Then
            ventilazioneLocale_C.Visible = Not ventSempl
            ventilazioneLocale_C.VisibileAiuto = False
        End If

        If Not ventilazioneLocale_V Is Nothing Then
            ventilazioneLocale_V.Visible = Not ventSempl
            ventilazioneLocale_V.VisibileAiuto = False
        End If

    End Sub

    ''' <summary>
    ''' When lighting is set at zone level, the room lighting control gets the zone's lighting, with
    ''' total power scaled by area share. Example: a zone of 200 m² with 4000 W and a room of 50 m²
    ''' gives 4000 × 50 / 200 = 1000 W.
    ''' </summary>
    Private Sub CalcolaIlluminazione()
        On Error Resume Next

        If chkPresenteILLUMINAZIONE_Zona.Checked Then
            'ILLUMINAZIONE_Zona con Illuminazione di Zona
            If Not CtrIlluminazioneZona1 Is Nothing Then

                CtrIlluminazioneLocale1.Locale = LaZonaR.Illuminazione.Clone

                ' If the text does not convert to a number, the statement is skipped and SupLocale
                ' stays 0, so the scaled power becomes 0.
                Dim SupLocale As Double = CDbl(txtSupUtile_Locale.Text)

                ' With a zone area of 0, the total power taken from the zone is kept unscaled.
                If LaZonaR.SupUtile > 0 Then
                    CtrIlluminazioneLocale1.Locale.PotenzaTotaleIlluminazioneArtificiale = LaZonaR.PotenzaTotaleIlluminazioneArtificiale * SupLocale / (LaZonaR.SupUtile)
                End If

                ' The factor is computed from the zone's class and subclass and the room type
                ' index, unless the zone sets its own factor.
                If Not LaZonaR.Illuminazione.impostafaPersonale Then
                    CtrIlluminazioneLocale1.Locale.faPersonale = cl_INPUT_Illuminazione.function_Fa(LaZonaR.Classificazione, LaZonaR.SubClassificazione, cmbTipologiaAmbiente.SelectedIndex)
                Else
                    CtrIlluminazioneLocale1.Locale.faPersonale = LaZonaR.Illuminazione.faPersonale
                End If

                CtrIlluminazioneLocale1.Mostra()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads zone data into the zone panel. The source is LaZonaR for an existing zone, or a new
    ''' object prepared for a new zone.
    ''' </summary>
    Private Sub CaricaDati_Zona()
        'carica dati della zona selezionata
        On Error Resume Next

        Dim zonaDaCaricare As New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)

        ' The template for a new zone is the zone with the highest id. max starts at
        ' Int32.MinValue, so ids 1, 4 and 2 give 4. With no zones, max stays negative and only the
        ' lighting flag is copied from LaZonaR.
        If idZona = 0 Then
            'ho già caricato in precedenza una zona vuota in LaZonaR
            Dim max As Integer = Int32.MinValue
            For cont As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                max = CInt(Math.Max(max, prog.IstanzaProprieta.gb_Zone(cont).id))
            Next

            If max > 0 Then
                zonaDaCaricare.readFromDB(Nothing, max, False, False)
            Else
                zonaDaCaricare.boolIlluminazionePresente = LaZonaR.boolIlluminazionePresente
            End If

            zonaDaCaricare.Classificazione = prog.Classificazione
            ' The name comes from GetNomeNuovaZona with the prefix "Zona".
            zonaDaCaricare.Descrizione = prog.IstanzaProprieta.GetNomeNuovaZona("Zona", Nothing)
            If GUIDUIPerNuovaZona <> "" Then
                zonaDaCaricare.GUID_UI = GUIDUIPerNuovaZona  'per nuova zona, imposto UI speciale
            End If

        Else
            zonaDaCaricare = LaZonaR
        End If

        'Visualizzo feild generali
        txtDescrizione_Zona.Text = ControlliStringhe.controlloStringaDaVisualizzare(zonaDaCaricare.Descrizione)
        ' The subclass combo is set only when the classification has subclasses.
        cmbClassificazione.Text = CLASSIFICAZIONE_Da_Enum_a_String(zonaDaCaricare.Classificazione)
        If Archivi.Edificio.clZonaRiscaldata_11300.SubClassificazione_Esiste(zonaDaCaricare.Classificazione) Then
            cmbSubClassificazione.SelectedIndex = zonaDaCaricare.SubClassificazioneIndex
        End If

        ' A new zone always shows the project classification with the first subclass, overriding
        ' what the template had.
        If idZona = 0 Then
            'DEV.metto la classificazione del progetto
            cmbClassificazione.Text = CLASSIFICAZIONE_Da_Enum_a_String(prog.Classificazione)
            If Archivi.Edificio.clZonaRiscaldata_11300.SubClassificazione_Esiste(prog.Classificazione) Then
                cmbSubClassificazione.SelectedIndex = 0
            End If
        End If

        TIntRisc = zonaDaCaricare.TempIntRiscaldamento
        TIntRaff = zonaDaCaricare.TempIntRaffrescamento
        UmiditaEstiva = zonaDaCaricare.Umidita_Estiva
        UmiditaInvernale = zonaDaCaricare.Umidita_Invernale

        'Visualizzo campi Area e Volume
        If idZona = 0 Then
            ' For a new zone, graphic dimensions are on if the program option says so. Otherwise
            ' they are on only when more than half of the zones are graphic. Example: 3 of 5 gives
            ' 3 > 2.5, so on; 2 of 4 gives 2 > 2, so off; with no zones, 0 > 0, so off.
            If Strumenti.Programma.GetOpzioniZone(Strumenti.Programma.E_OPZIONI_TERMOLOG.Ricava_Dimensioni_Grafica_Nuova_Zona_01) Then
                chkRicavaDimensioniGrafica.Checked = True
            Else
                Dim numZoneGrafica As Integer = 0

                For cont2 As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                    If prog.IstanzaProprieta.gb_Zone(cont2).GeometriaAutomatica Then numZoneGrafica += 1
                Next

                If numZoneGrafica > prog.IstanzaProprieta.gb_numZone / 2 Then
                    chkRicavaDimensioniGrafica.Checked = True
                Else
                    chkRicavaDimensioniGrafica.Checked = False
                End If
            End If
        Else
            chkRicavaDimensioniGrafica.Checked = zonaDaCaricare.boolGeometriaGrafica
        End If

        'Carico valori di Area e Volume
        txtSupLorda_Zona.TextBox.Value = zonaDaCaricare.SupLorda
        txtHMediaLorda_Zona.TextBox.Value = zonaDaCaricare.HMediaLorda
        txtVLordo_Zona.TextBox.Value = zonaDaCaricare.VolumeLordo
        txtSupUtile_Zona.TextBox.Value = zonaDaCaricare.SupUtile
        txtHMediaNetta_Zona.TextBox.Value = zonaDaCaricare.HMediaNetta
        txtVNetto_Zona.TextBox.Value = zonaDaCaricare.VolumeNetto


        'Carico Tipologia Costruttiva
        CaricaDati_Zona_ACS(zonaDaCaricare)
        cmbIntonaco_11300.SelectedIndex = zonaDaCaricare.cmbIntonaco_11300
        cmbIsolamento_11300.SelectedIndex = zonaDaCaricare.cmbIsolamento_11300
        cmbParetiEsterne_11300.SelectedIndex = zonaDaCaricare.cmbParetiEsterne_11300
        cmbPavimenti_11300.SelectedIndex = zonaDaCaricare.cmbPavimenti_11300

        cmbNPiani_11300.ComboBox.SelectedIndex = zonaDaCaricare.cmbNPiani_11300

        txtCapacitaTermica_11300.Value = zonaDaCaricare.CmTabellare_INPUT_kJ_m2K

        ' Thermal capacity is recalculated only when the project doesn't use the analytical method
        ' and the loaded zone has Id 0.
        If Not prog.boolAnalitico_CapacitaTermica AndAlso zonaDaCaricare.Id = 0 Then
            CalcoloCapacitaTermica()
        End If

        ' The stored structure type is turned into a combo index before it is selected.
        cmbStrutturaConsip.SelectedIndex = Archivi.Edificio.clZonaRiscaldata_11300.DaStrutturaConsipAIndex(zonaDaCaricare.TipoStrutturaConsip)
        txthsettConsip.Value = zonaDaCaricare.hSettConsip
        txtngiorniConsip.Value = zonaDaCaricare.nGiorniConsip

        cmbClasseSchermatura_ProgettoInvernale.SelectedIndex = zonaDaCaricare.cmbClasseSchermatura
        cmbTipoCostruzione_ProgettoInvernale.SelectedIndex = zonaDaCaricare.cmbTipoCostruzione

        cmbMassaEdificio.SelectedIndex = zonaDaCaricare.cmbMassaEdificio
        cmbCadutaTempAttenuazione.SelectedIndex = zonaDaCaricare.cmbCadutaTempAttenuazione
        cmbTempoRipresa.SelectedIndex = zonaDaCaricare.cmbTempoRipresa

        ' A zero fRH leaves the box with whatever it held before.
        If zonaDaCaricare.fRH <> 0 Then txtfRH.Value = zonaDaCaricare.fRH

        ' Tailored is always checked and hidden, so the schedule panel's visibility depends on
        ' pMostraTailored alone.
        chkboolTailored.Checked = True

        chkboolTailored.Visible = False
        ExpandablePanelZona_Schedule.Visible = pMostraTailored AndAlso chkboolTailored.Checked

        'ZONA: DATI
        If Not ctrSchedule1 Is Nothing Then
            ctrSchedule1.VolumeNettoZona = zonaDaCaricare.VolumeNetto
            ctrSchedule1.SUtileZona = zonaDaCaricare.SupUtile

            'dati
            ctrSchedule1.k_int = zonaDaCaricare.inEN_ISO_DIS_52016.k_int
            ctrSchedule1.Fiset_min = zonaDaCaricare.inEN_ISO_DIS_52016.Fiset_min
            ctrSchedule1.Fiset_max = zonaDaCaricare.inEN_ISO_DIS_52016.Fiset_max
            ctrSchedule1.f_int_c = zonaDaCaricare.inEN_ISO_DIS_52016.f_int_c
            ctrSchedule1.f_sol_c = zonaDaCaricare.inEN_ISO_DIS_52016.f_sol_c
            ctrSchedule1.f_H_c = zonaDaCaricare.inEN_ISO_DIS_52016.f_H_c
            ctrSchedule1.f_C_c = zonaDaCaricare.inEN_ISO_DIS_52016.f_C_c

            ctrSchedule1.UMVent = zonaDaCaricare.inEN_ISO_DIS_52016.UMVent
            Select Case zonaDaCaricare.inEN_ISO_DIS_52016.UMVent
                Case Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.MetriCubi
                    ctrSchedule1.FreeFloatingVent = zonaDaCaricare.inEN_ISO_DIS_52016.FreeFloatingVent_m3
                Case Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.Volumi
                    ctrSchedule1.FreeFloatingVent = zonaDaCaricare.inEN_ISO_DIS_52016.FreeFloatingVent_vol
            End Select

            ctrSchedule1.UMIGains = zonaDaCaricare.inEN_ISO_DIS_52016.UMIGains
            If zonaDaCaricare.inEN_ISO_DIS_52016.UMIGains = Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.Watt Then
                ctrSchedule1.FreeFloatingIGains = zonaDaCaricare.inEN_ISO_DIS_52016.FreeFloatingIGains_w
            Else
                ctrSchedule1.FreeFloatingIGains = zonaDaCaricare.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2
            End If

            ctrSchedule1.FreeFloatingMoisture = zonaDaCaricare.inEN_ISO_DIS_52016.FreeFloatingMoisture
            ctrSchedule1.CalcoloAutomatico = zonaDaCaricare.inEN_ISO_DIS_52016.CalcoloAutomatico

        End If

        'Carico unità immobiliare
        For cont As Integer = 0 To cmbUnitaImmobiliare.Items.Count - 1
            ' Selects the unit whose GUID matches the zone's. If none matches, the selection stays
            ' as it was.
            If DirectCast(cmbUnitaImmobiliare.Items(cont), Edificio.UnitàImmobiliare).GUID = zonaDaCaricare.GUID_UI Then
                cmbUnitaImmobiliare.SelectedIndex = cont
                Exit For
            End If
        Next

        'Carico valori Ventilazione
        CaricaDati_Zona_Ventilazione(zonaDaCaricare)

        'Carico valori Umidificazione/Deumidificazione
        CaricaDati_Zona_UmDeum(zonaDaCaricare)

        'Carico valori Raffrescamento
        chkPresenteRAFFRESCAMENTO.Checked = zonaDaCaricare.boolRaffrescamentoPresente

        'Carico valori e modalità Illuminazione
        chkPresenteILLUMINAZIONE.Checked = zonaDaCaricare.boolIlluminazionePresente
        chkPresenteILLUMINAZIONE_Zona.Checked = zonaDaCaricare.boolIlluminazionePresente_DiZona

        ' Lighting controls are hidden for buildings with no lighting system and for residential
        ' zones. The zone-level checkbox also needs general lighting to be checked.
        lblPresenteIlluminazione.Visible = Not prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not zonaDaCaricare.E_Residenziale
        chkPresenteILLUMINAZIONE.Visible = Not prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not zonaDaCaricare.E_Residenziale
        chkPresenteILLUMINAZIONE_Zona.Visible = Not prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not zonaDaCaricare.E_Residenziale AndAlso chkPresenteILLUMINAZIONE.Checked

        If Not ExpandablePanelZona_Illuminazione Is Nothing Then
            ExpandablePanelZona_Illuminazione.Visible = chkPresenteILLUMINAZIONE_Zona.Checked AndAlso Not zonaDaCaricare.E_Residenziale
        End If
        If Not CtrIlluminazioneZona1 Is Nothing Then

            ' A zone without lighting data gets an empty lighting object before it is bound to the
            ' control.
            If zonaDaCaricare.Illuminazione Is Nothing Then zonaDaCaricare.Illuminazione = New cl_INPUT_Illuminazione
            CtrIlluminazioneZona1.Locale = zonaDaCaricare.Illuminazione
            CtrIlluminazioneZona1.Classificazione = cmbClassificazione.SelectedIndex
            ' The zone area is converted from the box's text, which was filled above.
            CtrIlluminazioneZona1.SupLocale = CDbl(txtSupUtile_Zona.Text)
            CtrIlluminazioneZona1.Mostra()

        End If


        chkPresenteVENTILAZIONE_Zona.Checked = zonaDaCaricare.boolVentilazione_DiZona
        chkPresenteVENTILAZIONE_Zona.Visible = Not prog.EdificioNonDotatoDiImpianto_VENT_2013
        lblPresenteVentilazione.Visible = Not prog.EdificioNonDotatoDiImpianto_VENT_2013
        Label2.Visible = Not prog.EdificioNonDotatoDiImpianto_VENT_2013

        ' Only a new zone allows its useful area and net volume to be edited.
        If idZona = 0 Then
            txtSupUtile_Zona.Enabled = True
            txtVNetto_Zona.Enabled = True
        Else
            txtSupUtile_Zona.Enabled = False
            txtVNetto_Zona.Enabled = False
        End If

        ExpandablePanel_ZONA_DatiGenerali.Focus()

        ' Clears the change state of the zone lighting and ventilation controls after all values
        ' have been loaded into them.
        If Not CtrIlluminazioneZona1 Is Nothing Then CtrIlluminazioneZona1.annullamodifiche()
        If Not CtrVentilazioneZona1 Is Nothing Then CtrVentilazioneZona1.Modificato = False


        ' Passes True only when a new zone is being loaded.
        FlipModificato(idZona = 0)
    End Sub

    ''' <summary>
    ''' Loads envelope permeability, exposure and n50, then hands the rest of the ventilation
    ''' loading to CaricaDati_Zona_Ventilazione_Nuova. A failing step is skipped as in the other
    ''' routines.
    ''' </summary>
    Private Sub CaricaDati_Zona_Ventilazione(ByVal zonaDaCaricare As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        cmbPermeabilitaInvolucro.SelectedIndex = zonaDaCaricare.cmbPermeabilitaInvolucro_2013
        cmbEsposizione.SelectedIndex = zonaDaCaricare.cmbEsposizione_2013

        txtN50.Value = zonaDaCaricare.n50

        CaricaDati_Zona_Ventilazione_Nuova(zonaDaCaricare)

    End Sub


End Class

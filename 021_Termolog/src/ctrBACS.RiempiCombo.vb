' Fills the BACS option combo boxes with the entries of their enums, widens each combo's drop-down
' to fit its longest entry, and loads a BACS object into the check boxes and combos of the
' control. New_Load stores the object and the display mode, hides every section panel, then shows
' only those that the mode and the current project's plant flags allow, and calls Mostra to copy
' the values. Mostra reads the same sections that New_Load may show, turning each option's _Attivo
' flag into a check box and its value into a combo SelectedIndex. RiempiCombo must have filled the
' combos before Mostra runs, since each selection is an index into the filled list. Every routine
' uses On Error Resume Next, so a failing statement is skipped and the routine carries on.
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi.BACS

Partial Public Class ctrBACS
    Inherits UserControl

#Region "Riempimento ComboBox"
    ''' <summary>
    ''' Pairs each combo with the enum that lists its choices, grouped by section as heating, hot
    ''' water, cooling, ventilation, lighting, openings and building management, matching the panels
    ''' New_Load shows. Because errors resume at the next line, a combo that fails to fill does not
    ''' stop the combos after it.
    ''' </summary>
    Private Sub RiempiCombo()
        On Error Resume Next
        RiempiCombo(cmbH_ControlloEmissione, GetType(BACS_H.E_CONTROLLO_EMISSIONE_H))
        RiempiCombo(cmbH_ControlloTABS, GetType(BACS_H.E_CONTROLLO_EMISSIONE_TABS_H))
        RiempiCombo(cmbH_RegolazioneAcqua, GetType(BACS_H.E_REGOLAZIONE_T_ACQUA_H))
        RiempiCombo(cmbH_ControlloCircolazione, GetType(BACS_H.E_CONTROLLO_POMPE_CIRCOLAZIONE_H))
        RiempiCombo(cmbH_DistribuzioneBilanciamento, GetType(BACS_H.E_DISTRIBUZIONE_BILANCIAMENTO))
        RiempiCombo(cmbH_ControlloIntermittente, GetType(BACS_H.E_CONTROLLO_INTERMITTENTE_H))
        RiempiCombo(cmbH_GenerazioneCaldaie, GetType(BACS_H.E_GENERAZIONE_CALDAIE))
        RiempiCombo(cmbH_GenerazionePDC, GetType(BACS_H.E_GENERAZIONE_PDC))
        RiempiCombo(cmbH_GenerazioneUnita, GetType(BACS_H.E_GENERAZIONE_UNITA))
        RiempiCombo(cmbH_GestioneSequenziale, GetType(BACS_H.E_GESTIONE_GENERATORI_H))
        RiempiCombo(cmbH_TES, GetType(BACS_H.E_CONTROLLO_TES))

        RiempiCombo(cmbW_ControlloPDC, GetType(BACS_W.E_CONTROLLO_T_PDC))
        RiempiCombo(cmbW_ControlloGeneratore, GetType(BACS_W.E_CONTROLLO_T_GENERATORE))
        RiempiCombo(cmbW_ControlloCollettore, GetType(BACS_W.E_CONTROLLO_T_COLLETTORE))
        RiempiCombo(cmbW_ControlloCircolazione, GetType(BACS_W.E_CONTROLLO_POMPE_CIRCOLAZIONE_W))

        RiempiCombo(cmbC_ControlloEmissione, GetType(BACS_C.E_CONTROLLO_EMISSIONE_C))
        RiempiCombo(cmbC_ControlloTABS, GetType(BACS_C.E_CONTROLLO_EMISSIONE_TABS_C))
        RiempiCombo(cmbC_RegolazioneAcqua, GetType(BACS_C.E_REGOLAZIONE_T_ACQUA_C))
        RiempiCombo(cmbC_ControlloDistribuzione, GetType(BACS_C.E_CONTROLLO_POMPE_DISTRIBUZIONE))
        RiempiCombo(cmbC_DistribuzioneBilanciamento, GetType(BACS_C.E_DISTRIBUZIONE_BILANCIAMENTO_C))
        RiempiCombo(cmbC_ControlloIntermittente, GetType(BACS_C.E_CONTROLLO_INTERMITTENTE_C))
        RiempiCombo(cmbC_Interlock, GetType(BACS_C.E_INTERLOCK_SISTEMI))
        RiempiCombo(cmbC_ControlloGeneratori, GetType(BACS_C.E_CONTOLLO_GENERATORI))
        RiempiCombo(cmbC_GestioneSequenziale, GetType(BACS_C.E_GESTIONE_GENERATORI_C))
        RiempiCombo(cmbC_TES, GetType(BACS_C.E_CONTROLLO_TES_C))

        RiempiCombo(cmbV_Portata, GetType(BACS_V.E_CONTROLLO_PORTATA_AMBIENTI))
        RiempiCombo(cmbV_Tuttaria, GetType(BACS_V.E_CONTROLLO_T_TUTTARIA))
        RiempiCombo(cmbV_Misto, GetType(BACS_V.E_CONTROLLO_T_MISTO))
        RiempiCombo(cmbV_PortataEsterna, GetType(BACS_V.E_CONTROLLO_PORTATA))
        RiempiCombo(cmbV_Uta, GetType(BACS_V.E_CONTROLLO_PORTATA_UTA))
        RiempiCombo(cmbV_Antighiaccio, GetType(BACS_V.E_CONTROLLO_ANTI_GHIACCIO))
        RiempiCombo(cmbV_Recuperatore, GetType(BACS_V.E_CONTROLLO_RECUPERATORE))
        RiempiCombo(cmbV_Freecooling, GetType(BACS_V.E_MODALITA_FREECOOLING))
        RiempiCombo(cmbV_Taria, GetType(BACS_V.E_CONTROLLO_T_ARIA))
        RiempiCombo(cmbV_Umidita, GetType(BACS_V.E_CONTROLLO_UMIDITA))

        RiempiCombo(cmbL_Occupanti, GetType(BACS_L.E_CONTROLLO_OCCUPANTI))
        RiempiCombo(cmbL_Naturale, GetType(BACS_L.E_CONTROLLO_NATURALE))

        RiempiCombo(cmbFin_Aperture, GetType(BACS_Altro.E_CONTROLLO_APERTURE))

        RiempiCombo(cmbTBM_Setpoint, GetType(BACS_Altro.E_GESTIONE_SETPOINT))
        RiempiCombo(cmbTBM_Texe, GetType(BACS_Altro.E_GESTIONE_T_EXE))
        RiempiCombo(cmbTBM_Guasti, GetType(BACS_Altro.E_RILEVAMENTO_GUASTI))
        RiempiCombo(cmbTBM_Report, GetType(BACS_Altro.E_REPORT_CONSUMI))
        RiempiCombo(cmbTBM_Produzione, GetType(BACS_Altro.E_PRODUZIONE_ENERGIA))
        RiempiCombo(cmbTBM_Recupero, GetType(BACS_Altro.E_RECUPERO_CALORE))
        RiempiCombo(cmbTBM_Smartgrid, GetType(BACS_Altro.E_SMARTGRID))
    End Sub

    ''' <summary>
    ''' Clear before AddRange makes a repeat call replace the list rather than append to it. The
    ''' item order is whatever GetListaENUM returns, and Mostra sets SelectedIndex straight from the
    ''' stored enum value, so the list must follow the value order starting at zero. BeginUpdate and
    ''' EndUpdate hold back redrawing while the items are swapped.
    ''' </summary>
    Private Sub RiempiCombo(ByRef cmb As ComboBoxEx, ByVal enumType As Type)
        On Error Resume Next
        cmb.BeginUpdate()
        cmb.Items.Clear()
        cmb.Items.AddRange(BACS.GetListaENUM(enumType).ToArray)
        cmb.EndUpdate()
    End Sub

    ''' <summary>
    ''' Sizes the drop-downs from the items already in the combos, so it only gives useful widths
    ''' after RiempiCombo has run.
    ''' </summary>
    Private Sub ResizeCombo()
        On Error Resume Next
        ' One Graphics, on a bitmap, measures every table and is disposed when the block ends (this runs in the
        ' constructor: the control's own CreateGraphics would make its window before it has a parent, which Mono keeps hidden).
        Using g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
            ResizeCombo(tblH, g)
            ResizeCombo(tblW, g)
            ResizeCombo(tblC, g)
            ResizeCombo(tblV, g)
            ResizeCombo(tblL, g)
            ResizeCombo(tblFin, g)
            ResizeCombo(tblTBM, g)
        End Using
    End Sub

    ''' <summary>
    ''' Walks only the direct children of the table, so a combo inside a nested container is not
    ''' reached.
    ''' </summary>
    Private Sub ResizeCombo(tbl As TableLayoutPanel, g As System.Drawing.Graphics)
        On Error Resume Next
        For Each ctrl As Control In tbl.Controls
            ' The exact type test matches ComboBoxEx itself; a control of a type derived from it
            ' is not resized.
            If ctrl.GetType = GetType(ComboBoxEx) Then ResizeCombo(DirectCast(ctrl, ComboBoxEx), g)
        Next
    End Sub
    ''' <summary>
    ''' Takes the widest item, measured in the combo's own font, plus the font size as padding, and
    ''' widens the drop-down only when that exceeds the combo's width. Example: items measuring 120
    ''' and 180 with a font size of 9 give 189; a 150-wide combo gets a 189-wide drop-down, while a
    ''' 200-wide one is left as it is.
    ''' </summary>
    Private Sub ResizeCombo(ByRef cmb As ComboBoxEx, g As System.Drawing.Graphics)
        On Error Resume Next
        ' Starting at zero means an empty combo yields zero, which never exceeds the width, so its
        ' drop-down stays unchanged.
        Dim dropDownWidth As Integer = 0
        For Each str As String In cmb.Items
            dropDownWidth = CInt(Math.Max(dropDownWidth, RensaTra.HelperUserControl.HelperTextBox.GetStringWidth(str, cmb.Font, g) + cmb.Font.Size))
        Next
        ' Widening only, never narrowing, keeps the list at least as wide as the combo box itself.
        If dropDownWidth > cmb.Width Then cmb.DropDownWidth = dropDownWidth
    End Sub
#End Region

#Region "Gestione BACS"
    ''' <summary>
    ''' The values are copied into the controls while the data listener is suspended; the listener
    ''' is then reset and reactivated, so the changes Mostra makes fall inside the suspended window.
    ''' Moving Mostra after AttivaListener would expose those changes to the listener.
    ''' </summary>
    Public Sub New_Load(ByRef _BACS As BACS, ByVal modo As MODALITA)
        On Error Resume Next
        BACS = _BACS
        ' Mostra reads this mode again, so it must be set before Mostra is called.
        Modalità = modo
        dataListener.SospendiListener()
        ' Every section panel and both inertia check boxes are hidden first, so anything a mode
        ' does not switch back on stays hidden from an earlier load.
        ExpandablePanelOpzioni.Visible = True
        chkH_inerzia.Visible = False
        chkC_inerzia.Visible = False
        ExpandablePanelH.Visible = False
        ExpandablePanelW.Visible = False
        ExpandablePanelC.Visible = False
        ExpandablePanelV.Visible = False
        ExpandablePanelL.Visible = False
        ExpandablePanelFin.Visible = False
        ExpandablePanelTBM.Visible = False
        ' Heating, hot water and cooling are governed by the HWC mode; each panel appears only
        ' when the project does not flag the building as lacking that plant.
        If Modalità = MODALITA.TUTTO OrElse Modalità = MODALITA.HWC Then
            ExpandablePanelH.Visible = Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
            ' The inertia check boxes follow their own plant's panel, so they are hidden together
            ' with it.
            chkH_inerzia.Visible = Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013

            ExpandablePanelW.Visible = Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013

            ExpandablePanelC.Visible = Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
            chkC_inerzia.Visible = Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013

            ' The openings panel needs either heating or cooling. Example: heating absent and
            ' cooling present gives False OrElse True, so the panel is shown; it is hidden only
            ' when both plants are absent.
            ExpandablePanelFin.Visible = (Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 OrElse Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013)
        End If

        ' Ventilation and lighting belong to the VL mode and, like the others, also depend on the
        ' project's plant flags.
        If Modalità = MODALITA.TUTTO OrElse Modalità = MODALITA.VL Then
            ExpandablePanelV.Visible = Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
            ExpandablePanelL.Visible = Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
        End If
        ' The building management panel has no plant flag, so it is shown in both TUTTO and ALTRO,
        ' but opened only in ALTRO, where it is the sole section on view.
        If Modalità = MODALITA.TUTTO OrElse Modalità = MODALITA.ALTRO Then
            ExpandablePanelTBM.Visible = True
            If Modalità = MODALITA.ALTRO Then ExpandablePanelTBM.Expanded = True
        End If
        Mostra()
        dataListener.ResetListener()
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Only the sections that New_Load can show for the current mode are read; the other controls
    ''' keep whatever they already held.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        ' The residential flag is shown in every mode, outside the mode checks.
        chkResidenziale.Checked = BACS.Residenziale

        If Modalità = MODALITA.TUTTO OrElse Modalità = MODALITA.HWC Then
            ' Each option sets its check box from the _Attivo flag, and sets the combo only when
            ' that flag is true. When it is false the combo is not touched, so it keeps the
            ' selection from a previous load or none at all.
            With BACS.ImpiantoH
                chkH_inerzia.Checked = .ElevataInerziaTermica

                chkH_ControlloEmissione.Checked = .ControlloEmissione_Attivo
                ' The stored value is used directly as the index; a value with no matching item
                ' raises an error, which is skipped, leaving the previous selection.
                If .ControlloEmissione_Attivo Then cmbH_ControlloEmissione.SelectedIndex = .ControlloEmissione
                chkH_ControlloTABS.Checked = .ControlloEmissioneTABS_Attivo
                If .ControlloEmissioneTABS_Attivo Then cmbH_ControlloTABS.SelectedIndex = .ControlloEmissioneTABS
                chkH_RegolazioneAcqua.Checked = .RegolazioneTemperaturaAcqua_Attivo
                If .RegolazioneTemperaturaAcqua_Attivo Then cmbH_RegolazioneAcqua.SelectedIndex = .RegolazioneTemperaturaAcqua
                chkH_ControlloCircolazione.Checked = .ControlloPompeCircolazione_Attivo
                If .ControlloPompeCircolazione_Attivo Then cmbH_ControlloCircolazione.SelectedIndex = .ControlloPompeCircolazione
                chkH_DistribuzioneBilanciamento.Checked = .DistribuzioneBilanciamento_Attivo
                If .DistribuzioneBilanciamento_Attivo Then cmbH_DistribuzioneBilanciamento.SelectedIndex = .DistribuzioneBilanciamento
                chkH_ControlloIntermittente.Checked = .ControlloIntermittenteDistribuzione_Attivo
                If .ControlloIntermittenteDistribuzione_Attivo Then cmbH_ControlloIntermittente.SelectedIndex = .ControlloIntermittenteDistribuzione
                chkH_GenerazioneCaldaie.Checked = .ControlloGenerazioneCaldaie_Attivo
                If .ControlloGenerazioneCaldaie_Attivo Then cmbH_GenerazioneCaldaie.SelectedIndex = .ControlloGenerazioneCaldaie
                chkH_GenerazionePDC.Checked = .ControlloGenerazionePDC_Attivo
                If .ControlloGenerazionePDC_Attivo Then cmbH_GenerazionePDC.SelectedIndex = .ControlloGenerazionePDC
                chkH_GenerazioneUnita.Checked = .ControlloGenerazioneUnita_Attivo
                If .ControlloGenerazioneUnita_Attivo Then cmbH_GenerazioneUnita.SelectedIndex = .ControlloGenerazioneUnita
                chkH_GestioneSequenziale.Checked = .GestioneSequenzialeGeneratori_Attivo
                If .GestioneSequenzialeGeneratori_Attivo Then cmbH_GestioneSequenziale.SelectedIndex = .GestioneSequenzialeGeneratori
                chkH_TES.Checked = .ControlloAccumulatoreTES_Attivo
                If .ControlloAccumulatoreTES_Attivo Then cmbH_TES.SelectedIndex = .ControlloAccumulatoreTES
            End With

            ' The hot water section has no inertia option, unlike heating and cooling.
            With BACS.ImpiantoW
                chkW_ControlloPDC.Checked = .ControlloTMediantePDC_Attivo
                If .ControlloTMediantePDC_Attivo Then cmbW_ControlloPDC.SelectedIndex = .ControlloTMediantePDC
                chkW_ControlloGeneratore.Checked = .ControlloTMedianteGeneratore_Attivo
                If .ControlloTMedianteGeneratore_Attivo Then cmbW_ControlloGeneratore.SelectedIndex = .ControlloTMedianteGeneratore
                chkW_ControlloCollettore.Checked = .ControlloTMedianteCollettore_Attivo
                If .ControlloTMedianteCollettore_Attivo Then cmbW_ControlloCollettore.SelectedIndex = .ControlloTMedianteCollettore
                chkW_ControlloCircolazione.Checked = .ControlloPompeCircolazione_Attivo
                If .ControlloPompeCircolazione_Attivo Then cmbW_ControlloCircolazione.SelectedIndex = .ControlloPompeCircolazione
            End With

            ' Cooling follows the same pattern as heating, with interlock and generator options in
            ' place of the heating generator kinds.
            With BACS.ImpiantoC
                chkC_inerzia.Checked = .ElevataInerziaTermica

                chkC_ControlloEmissione.Checked = .ControlloEmissione_Attivo
                If .ControlloEmissione_Attivo Then cmbC_ControlloEmissione.SelectedIndex = .ControlloEmissione
                chkC_ControlloTABS.Checked = .ControlloEmissioneTABS_Attivo
                If .ControlloEmissioneTABS_Attivo Then cmbC_ControlloTABS.SelectedIndex = .ControlloEmissioneTABS
                chkC_RegolazioneAcqua.Checked = .RegolazioneTemperaturaAcqua_Attivo
                If .RegolazioneTemperaturaAcqua_Attivo Then cmbC_RegolazioneAcqua.SelectedIndex = .RegolazioneTemperaturaAcqua
                chkC_ControlloDistribuzione.Checked = .ControlloPompeDistribuzione_Attivo
                If .ControlloPompeDistribuzione_Attivo Then cmbC_ControlloDistribuzione.SelectedIndex = .ControlloPompeDistribuzione
                chkC_DistribuzioneBilanciamento.Checked = .DistribuzioneBilanciamento_Attivo
                If .DistribuzioneBilanciamento_Attivo Then cmbC_DistribuzioneBilanciamento.SelectedIndex = .DistribuzioneBilanciamento
                chkC_ControlloIntermittente.Checked = .ControlloIntermittenteDistribuzione_Attivo
                If .ControlloIntermittenteDistribuzione_Attivo Then cmbC_ControlloIntermittente.SelectedIndex = .ControlloIntermittenteDistribuzione
                chkC_Interlock.Checked = .InterlockSistemiHC_Attivo
                If .InterlockSistemiHC_Attivo Then cmbC_Interlock.SelectedIndex = .InterlockSistemiHC
                chkC_ControlloGeneratori.Checked = .ControlloGeneratori_Attivo
                If .ControlloGeneratori_Attivo Then cmbC_ControlloGeneratori.SelectedIndex = .ControlloGeneratori
                chkC_GestioneSequenziale.Checked = .GestioneSequenzialeGeneratori_Attivo
                If .GestioneSequenzialeGeneratori_Attivo Then cmbC_GestioneSequenziale.SelectedIndex = .GestioneSequenzialeGeneratori
                chkC_TES.Checked = .ControlloAccumulatoreTES_Attivo
                If .ControlloAccumulatoreTES_Attivo Then cmbC_TES.SelectedIndex = .ControlloAccumulatoreTES
            End With

            ' Only the openings option of ImpiantoAltro is read here, because its panel belongs to
            ' the HWC group; the rest of ImpiantoAltro is read under the ALTRO mode below.
            With BACS.ImpiantoAltro
                chkFin_Aperture.Checked = .ControlloAperture_Attivo
                If .ControlloAperture_Attivo Then cmbFin_Aperture.SelectedIndex = .ControlloAperture
            End With
        End If

        ' Ventilation and lighting are read only in the modes that can show their panels.
        If Modalità = MODALITA.TUTTO OrElse Modalità = MODALITA.VL Then
            With BACS.ImpiantoV
                chkV_Portata.Checked = .ControlloPortataAmbienti_Attivo
                If .ControlloPortataAmbienti_Attivo Then cmbV_Portata.SelectedIndex = .ControlloPortataAmbienti
                chkV_Tuttaria.Checked = .ControlloTtuttaria_Attivo
                If .ControlloTtuttaria_Attivo Then cmbV_Tuttaria.SelectedIndex = .ControlloTtuttaria
                chkV_Misto.Checked = .ControlloTmisto_Attivo
                If .ControlloTmisto_Attivo Then cmbV_Misto.SelectedIndex = .ControlloTmisto
                chkV_PortataEsterna.Checked = .ControlloPortataEsterna_Attivo
                If .ControlloPortataEsterna_Attivo Then cmbV_PortataEsterna.SelectedIndex = .ControlloPortataEsterna
                chkV_Uta.Checked = .ControlloPortataUTA_Attivo
                If .ControlloPortataUTA_Attivo Then cmbV_Uta.SelectedIndex = .ControlloPortataUTA
                chkV_Antighiaccio.Checked = .ControlloAntiGhiaccio_Attivo
                If .ControlloAntiGhiaccio_Attivo Then cmbV_Antighiaccio.SelectedIndex = .ControlloAntiGhiaccio
                chkV_Recuperatore.Checked = .ControlloRecuperatore_Attivo
                If .ControlloRecuperatore_Attivo Then cmbV_Recuperatore.SelectedIndex = .ControlloRecuperatore
                chkV_Freecooling.Checked = .ModalitàFreeCooling_Attivo
                If .ModalitàFreeCooling_Attivo Then cmbV_Freecooling.SelectedIndex = .ModalitàFreeCooling
                chkV_Taria.Checked = .ControlloTaria_Attivo
                If .ControlloTaria_Attivo Then cmbV_Taria.SelectedIndex = .ControlloTaria
                chkV_Umidita.Checked = .ControlloUmidità_Attivo
                If .ControlloUmidità_Attivo Then cmbV_Umidita.SelectedIndex = .ControlloUmidità
            End With

            With BACS.ImpiantoL
                chkL_Occupanti.Checked = .ControlloOccupanti_Attivo
                If .ControlloOccupanti_Attivo Then cmbL_Occupanti.SelectedIndex = .ControlloOccupanti
                chkL_Naturale.Checked = .ControlloNaturale_Attivo
                If .ControlloNaturale_Attivo Then cmbL_Naturale.SelectedIndex = .ControlloNaturale
            End With
        End If

        ' In TUTTO mode ImpiantoAltro is read twice, once for openings above and once here for the
        ' building management options.
        If Modalità = MODALITA.TUTTO OrElse Modalità = MODALITA.ALTRO Then
            With BACS.ImpiantoAltro
                chkTBM_Setpoint.Checked = .GestioneSetpoint_Attivo
                If .GestioneSetpoint_Attivo Then cmbTBM_Setpoint.SelectedIndex = .GestioneSetpoint
                chkTBM_Texe.Checked = .GestioneTempoEsecuzione_Attivo
                If .GestioneTempoEsecuzione_Attivo Then cmbTBM_Texe.SelectedIndex = .GestioneTempoEsecuzione
                chkTBM_Guasti.Checked = .RilevamentoGuasti_Attivo
                If .RilevamentoGuasti_Attivo Then cmbTBM_Guasti.SelectedIndex = .RilevamentoGuasti
                chkTBM_Report.Checked = .ReportConsumi_Attivo
                If .ReportConsumi_Attivo Then cmbTBM_Report.SelectedIndex = .ReportConsumi
                chkTBM_Produzione.Checked = .ProduzioneEnergia_Attivo
                If .ProduzioneEnergia_Attivo Then cmbTBM_Produzione.SelectedIndex = .ProduzioneEnergia
                chkTBM_Recupero.Checked = .RecuperoCalore_Attivo
                If .RecuperoCalore_Attivo Then cmbTBM_Recupero.SelectedIndex = .RecuperoCalore
                chkTBM_Smartgrid.Checked = .SmartGrid_Attivo
                If .SmartGrid_Attivo Then cmbTBM_Smartgrid.SelectedIndex = .SmartGrid
            End With
        End If

    End Sub

#End Region

End Class

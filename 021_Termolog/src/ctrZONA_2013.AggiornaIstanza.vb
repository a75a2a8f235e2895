' Copies the values of this zone/room editing control into zone and room objects and saves
' existing zones. Inizializza sets up either the zone view or the room view. For a room, it places
' the type and heated-zone combos in the general-data panel. Registra_Zona_Esistente validates the
' form, rejects a duplicate zone name and fills LaZonaR through AggiornaIstanzaZonaR and its
' helpers. It then writes the zone to the current relation database, registers its schedule and
' can copy the hot-water settings to the other zones. Almost every routine runs under On Error
' Resume Next, so a failing statement is skipped and the rest still runs.
Imports System.Data.SqlServerCe
Imports System.Net.NetworkInformation
Imports System.Net.Security
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.Editors
Imports DevComponents.Schedule.Model
Imports LibraryEvidenzia.Interfaces
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016
Imports TERMOLOG.Strumenti.Lingue
Imports TERMOLOG.Archivi.VMC
Imports TERMOLOG.Computi.Calcolo11300
Imports TERMOLOG.FER
Imports TERMOLOG.FER.FER_Zona
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Microsoft.Web.WebView2.Core
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.ocr
Imports TERMOLOG.IG

Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

#Region "Inizializzazione"

#Region "Funzioni pubbliche ed eventi"

#Region "Locale"

    ''' <summary>
    ''' The title reads "new" when idLocale is 0 and "edit" otherwise, and Tag keeps a copy of it.
    ''' Both combos are removed first, so each one ends up in at most one panel cell whatever the
    ''' earlier layout was.
    ''' </summary>
    Private Sub Inizializza_Locale()
        On Error Resume Next

        If idLocale = 0 Then
            Me.Text = My.Resources.Inserimento_nuovo_locale
        Else
            Me.Text = My.Resources.Modifica_Eliminazione_locale_e
        End If
        Me.Tag = Me.Text

        CaricaCombo_Locale()
        PanelDatiGenerali_LOCALE.Controls.Remove(cmbTipologiaAmbiente)
        PanelDatiGenerali_LOCALE.Controls.Remove(cmbZonaRiscaldata)

        ' The item count is read only after CaricaCombo_Locale has run, so it reflects whatever
        ' that call loads.
        Dim combocontieneitems As Boolean = (cmbTipologiaAmbiente.Items.Count > 0)
        Dim eNuovoLocale As Boolean = (idLocale = 0)

        ' A new room with type items gets the type combo at position 2,0 and the heated-zone combo
        ' at 3,0. An existing room with items gets only the type combo at 2,0. A new room without
        ' items gets the heated-zone combo at 2,0. An existing room without items gets neither
        ' combo.
        If combocontieneitems And eNuovoLocale Then
            PanelDatiGenerali_LOCALE.Controls.Add(cmbTipologiaAmbiente, 2, 0)
            PanelDatiGenerali_LOCALE.Controls.Add(cmbZonaRiscaldata, 3, 0)
        ElseIf combocontieneitems And Not eNuovoLocale Then
            PanelDatiGenerali_LOCALE.Controls.Add(cmbTipologiaAmbiente, 2, 0)
        ElseIf eNuovoLocale And Not combocontieneitems Then
            PanelDatiGenerali_LOCALE.Controls.Add(cmbZonaRiscaldata, 2, 0)
        End If

        ' Visibility follows the same two flags, so an existing room with an empty type list shows
        ' neither combo.
        cmbTipologiaAmbiente.Visible = combocontieneitems
        cmbZonaRiscaldata.Visible = eNuovoLocale

        Sistema_DatiGenerali_Locale()
        interfaccia_Crea_IlluminazioneLocale()
    End Sub

    ''' <summary>
    ''' Soggetto values other than ZONA and LOCALE initialize nothing. The hot-water panel is hidden
    ''' and the expandable panels are updated in every case.
    ''' </summary>
    Private Sub Inizializza()
        On Error Resume Next

        Select Case Me.Soggetto
            Case E_SOGGETTO.ZONA
                Inizializza_Zona()
            Case E_SOGGETTO.LOCALE
                Inizializza_Locale()
        End Select
        PanelACS.Visible = False

        MostraNascondi_ExpandablePanel()
    End Sub

#End Region

#Region "Zona"

    ''' <summary>
    ''' Returns True only when the field checks pass, the name is unique and every step up to
    ''' FlipModificato has run. The error handler restores the cursor and returns False.
    ''' </summary>
    Private Function Registra_Zona_Esistente(ByVal idZona As Integer) As Boolean
        ' A failing statement jumps to the error handler, which restores the cursor and returns
        ' False without clearing the modified flag.
        On Error GoTo ErroreRegistrazione

        Me.Cursor = Cursors.WaitCursor
        If ControlliCampi_Zona() Then

            'CONTROLLO UNICITA'
            Dim uni As Boolean = False
            ' The project zones are indexed from 1 to gb_numZone. A zone clashes when its Nome
            ' equals the trimmed, cleaned description and its id differs from idZona. For example,
            ' saving id 5 as " A " when zone id 3 is named "A" shows the warning, moves focus to
            ' the description and returns False.
            If prog.IstanzaProprieta.gb_numZone > 1 Then
                For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                    If prog.IstanzaProprieta.gb_Zone(i).Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtDescrizione_Zona.Text), False) And Not prog.IstanzaProprieta.gb_Zone(i).id = idZona Then
                        uni = True
                        Exit For
                    End If
                Next
            End If
            If uni Then
                MsgBox(My.Resources.La_zona_con_la_descrizione_ins, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtDescrizione_Zona.Focus()
                Me.Cursor = Cursors.Default
                Return (False)
            End If

            ' Passing False for stoDuplicando also runs controllo_S_e_V_ComeSommaLocali before the
            ' other copy steps.
            AggiornaIstanzaZonaR(LaZonaR, False)
            ' The description is set after the general update and just before writing, trimmed and
            ' cleaned the same way as in the uniqueness check.
            LaZonaR.Descrizione = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtDescrizione_Zona.Text), False)
            LaZonaR.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp))

            ' By now AggiornaIstanzaZonaR has given the zone a non-empty GUID, so the schedule is
            ' registered under a stable key. pScheduling is then reloaded from foldertemp.
            If Not (ctrSchedule1 Is Nothing) Then
                ctrSchedule1.Registra(LaZonaR.GUID, "")
                pScheduling = ClGlobal.getSchedulingFresh(foldertemp)
            End If

            ' Propagation runs only for a positive id with the "all zones" box checked, and only
            ' after this zone has been written.
            If idZona > 0 Then
                If chkACS_Tutte.Checked Then
                    ApplicaATutteLeZone()
                End If
            End If
            Me.Cursor = Cursors.Default

            ' The modified flag is cleared only on this success path.
            FlipModificato(False)
            Return (True)
        Else
            Me.Cursor = Cursors.Default
            Return (False)
        End If

        Exit Function
ErroreRegistrazione:
        Me.Cursor = Cursors.Default
        Return (False)
    End Function

    ''' <summary>
    ''' Every other zone with a positive id, compared with the control's idZona, is read fresh from
    ''' the database. The hot-water fields from the form are copied only into zones whose
    ''' E_Residenziale matches LaZonaR. Only those zones are written back; the others are loaded and
    ''' then dropped.
    ''' </summary>
    Private Sub ApplicaATutteLeZone()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        Dim nz As Integer = prog.IstanzaProprieta.gb_numZone
        For i As Integer = 1 To nz
            Dim idz As Integer = prog.IstanzaProprieta.gb_Zone(i).id
            If prog.IstanzaProprieta.gb_Zone(i).id <> idZona And idz > 0 Then
                Dim ZonaDaModificare As New clZonaRiscaldata_11300(prog, foldertemp)
                ZonaDaModificare.readFromDB(Nothing, idz, True, False)

                Dim stoModificandoRedidenziale As Boolean = False

                If LaZonaR.E_Residenziale = ZonaDaModificare.E_Residenziale Then
                    AggiornaIstanzaZonaR_ACS(ZonaDaModificare)
                Else
                    stoModificandoRedidenziale = True
                End If

                If Not stoModificandoRedidenziale Then ZonaDaModificare.writeOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(foldertemp))
                ZonaDaModificare = Nothing
            End If
        Next

        Me.Cursor = Cursors.Default
    End Sub

#End Region

#End Region

#Region "Funzioni private"

#Region "Aggiornamento istanze"

    ''' <summary>
    ''' Adds up the net volume and useful area of LaZonaR's rooms into LaV and LaS, but only when
    ''' the project is not certification-only.
    ''' </summary>
    Private Sub controllo_S_e_V_ComeSommaLocali()
        On Error Resume Next

        Dim LaV As Single
        Dim LaS As Single
        If Not prog.SoloCERTIFICAZIONE Then
            For Each LocaleEsistente As clLocale_11300 In LaZonaR.collLocali
                LaV += LocaleEsistente.VolumeNetto
                LaS += LocaleEsistente.SUtile
            Next

        End If

    End Sub

    ''' <summary>
    ''' Net height goes through CSng. Area and volume are assigned straight from the text box
    ''' values.
    ''' </summary>
    Private Sub AggiornaIstanzaLocale_Geometria(ByVal LocaleDaRegistrare As clLocale_11300)
        On Error Resume Next
        LocaleDaRegistrare.cmbTipologiaAmbiente = cmbTipologiaAmbiente.SelectedIndex
        LocaleDaRegistrare.SUtile = txtSupUtile_Locale.TextBox.Value
        LocaleDaRegistrare.VolumeNetto = txtVNetto_Locale.TextBox.Value
        LocaleDaRegistrare.HNetta = CSng(txtHMediaNetta_Locale.TextBox.Value)
    End Sub

    ''' <summary>
    ''' Geometry is copied first, so VolumeNetto and SUtile already hold the form values when the
    ''' schedule block below divides or multiplies by them.
    ''' </summary>
    Private Sub AggiornaIstanzaLocale(ByVal LocaleDaRegistrare As clLocale_11300)
        On Error Resume Next

        If LocaleDaRegistrare Is Nothing Then Exit Sub
        AggiornaIstanzaLocale_Geometria(LocaleDaRegistrare)

        ' The summer and winter load controls write into the room only while they are visible.
        If Not CtrLOCALE_CARICOESTIVO1 Is Nothing Then
            If CtrLOCALE_CARICOESTIVO1.Visible Then
                CtrLOCALE_CARICOESTIVO1.Registra(LocaleDaRegistrare)
            End If
        End If

        If Not CtrLOCALE_CARICOINVERNALE1 Is Nothing Then
            If CtrLOCALE_CARICOINVERNALE1.Visible Then
                CtrLOCALE_CARICOINVERNALE1.Registra(LocaleDaRegistrare)
            End If
        End If

        ' Heating ventilation is always saved when its control exists. The other two ventilation
        ' controls are saved only when advanced room ventilation is checked.
        If Not ventilazioneLocale_H Is Nothing Then
            ventilazioneLocale_H.Registra(LocaleDaRegistrare)
        End If
        If Not ventilazioneLocale_C Is Nothing Then
            If chkLocale_VentilazioneAvanzata.Checked Then ventilazioneLocale_C.Registra(LocaleDaRegistrare)
        End If
        If Not ventilazioneLocale_V Is Nothing Then
            If chkLocale_VentilazioneAvanzata.Checked Then ventilazioneLocale_V.Registra(LocaleDaRegistrare)
        End If

        LocaleDaRegistrare.VentilazioneQuota = CDbl(txtVentilazionePercentuale.Value)

        ' The lighting control is pointed at the room's inpILL before Registra, so the call writes
        ' into that room's lighting input.
        If Not CtrIlluminazioneLocale1 Is Nothing Then
            CtrIlluminazioneLocale1.Locale = LocaleDaRegistrare.inpILL
            CtrIlluminazioneLocale1.Registra()
        End If

        'Se Il GUID del locale è vuoto
        If LocaleDaRegistrare.GUID = "" Then
            LocaleDaRegistrare.GUID = System.Guid.NewGuid().ToString
        End If
        If Not ctrScheduleLocale Is Nothing Then
            LocaleDaRegistrare.inEN_ISO_DIS_52016.k_int = ctrScheduleLocale.k_int
            LocaleDaRegistrare.inEN_ISO_DIS_52016.Fiset_min = ctrScheduleLocale.Fiset_min
            LocaleDaRegistrare.inEN_ISO_DIS_52016.Fiset_max = ctrScheduleLocale.Fiset_max
            LocaleDaRegistrare.inEN_ISO_DIS_52016.f_int_c = ctrScheduleLocale.f_int_c
            LocaleDaRegistrare.inEN_ISO_DIS_52016.f_sol_c = ctrScheduleLocale.f_sol_c
            LocaleDaRegistrare.inEN_ISO_DIS_52016.f_H_c = ctrScheduleLocale.f_H_c
            LocaleDaRegistrare.inEN_ISO_DIS_52016.f_C_c = ctrScheduleLocale.f_C_c
            LocaleDaRegistrare.inEN_ISO_DIS_52016.UMVent = ctrScheduleLocale.UMVent
            ' The entered free-floating ventilation is stored in its own unit, and the other unit
            ' is derived from it. For example, 60 m3 with VolumeNetto 120 gives 0.5 volumes; 0.5
            ' volumes gives back 60 m3. Any other UMVent value leaves both fields unchanged.
            Select Case LocaleDaRegistrare.inEN_ISO_DIS_52016.UMVent
                Case UM_VENT.MetriCubi
                    LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = ctrScheduleLocale.FreeFloatingVent
                    LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_vol = LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_m3 / LocaleDaRegistrare.VolumeNetto
                Case UM_VENT.Volumi
                    LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_vol = ctrScheduleLocale.FreeFloatingVent
                    LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_vol * LocaleDaRegistrare.VolumeNetto
            End Select

            LocaleDaRegistrare.inEN_ISO_DIS_52016.UMIGains = ctrScheduleLocale.UMIGains
            ' In watts, 500 W over SUtile 50 gives 10 W/m2. Any unit other than Watt is treated as
            ' W/m2, and 10 W/m2 times 50 gives 500 W.
            If LocaleDaRegistrare.inEN_ISO_DIS_52016.UMIGains = UM_GAINS.Watt Then
                LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_w = ctrScheduleLocale.FreeFloatingIGains
                LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_w / LocaleDaRegistrare.SUtile
            Else
                LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = ctrScheduleLocale.FreeFloatingIGains
                LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_w = LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 * LocaleDaRegistrare.SUtile
            End If

            LocaleDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingMoisture = ctrScheduleLocale.FreeFloatingMoisture
            LocaleDaRegistrare.inEN_ISO_DIS_52016.CalcoloAutomatico = ctrScheduleLocale.CalcoloAutomatico
        End If
    End Sub

    ''' <summary>
    ''' Classification, temperatures and geometry are copied before the schedule block, which uses
    ''' VolumeNetto and SupUtile. Passing True for stoDuplicando skips only the room-sum step.
    ''' </summary>
    Private Sub AggiornaIstanzaZonaR(ByVal ZonaDaRegistrare As clZonaRiscaldata_11300, ByVal stoDuplicando As Boolean)
        On Error Resume Next

        If ZonaDaRegistrare Is Nothing Then Exit Sub

        If Not stoDuplicando Then controllo_S_e_V_ComeSommaLocali()
        AggiornaIstanzaZonaR_Classificazione(ZonaDaRegistrare)
        AggiornaIstanzaZonaR_Temperature(ZonaDaRegistrare)
        AggiornaIstanzaZonaR_Geometria(ZonaDaRegistrare)
        ZonaDaRegistrare.GUID_UI = CType(cmbUnitaImmobiliare.SelectedItem, UnitàImmobiliare).GUID
        ' A new GUID is created only when the zone has none. Registra_Zona_Esistente later
        ' registers the schedule under it.
        If ZonaDaRegistrare.GUID = "" Then
            ZonaDaRegistrare.GUID = System.Guid.NewGuid().ToString
        End If

        ' ApplicaATutteLeZone uses this same hot-water routine to copy the settings to the other
        ' zones.
        AggiornaIstanzaZonaR_ACS(ZonaDaRegistrare)
        ZonaDaRegistrare.cmbIntonaco_11300 = cmbIntonaco_11300.SelectedIndex
        ZonaDaRegistrare.cmbIsolamento_11300 = cmbIsolamento_11300.SelectedIndex

        ZonaDaRegistrare.cmbParetiEsterne_11300 = cmbParetiEsterne_11300.SelectedIndex
        ZonaDaRegistrare.cmbPavimenti_11300 = cmbPavimenti_11300.SelectedIndex

        ZonaDaRegistrare.cmbNPiani_11300 = cmbNPiani_11300.ComboBox.SelectedIndex


        ZonaDaRegistrare.CmTabellare_INPUT_kJ_m2K = txtCapacitaTermica_11300.Value

        ' The structure combo index is turned into the stored structure type by
        ' DaIndexAStrutturaConsip, not saved as a raw index.
        ZonaDaRegistrare.TipoStrutturaConsip = clZonaRiscaldata_11300.DaIndexAStrutturaConsip(cmbStrutturaConsip.SelectedIndex)
        ZonaDaRegistrare.hSettConsip = txthsettConsip.Value
        ZonaDaRegistrare.nGiorniConsip = txtngiorniConsip.Value
        ZonaDaRegistrare.cmbClasseSchermatura = cmbClasseSchermatura_ProgettoInvernale.SelectedIndex
        ZonaDaRegistrare.cmbTipoCostruzione = cmbTipoCostruzione_ProgettoInvernale.SelectedIndex
        ZonaDaRegistrare.cmbMassaEdificio = cmbMassaEdificio.SelectedIndex
        ZonaDaRegistrare.cmbCadutaTempAttenuazione = cmbCadutaTempAttenuazione.SelectedIndex
        ZonaDaRegistrare.cmbTempoRipresa = cmbTempoRipresa.SelectedIndex
        ZonaDaRegistrare.fRH = txtfRH.Value

        ZonaDaRegistrare.inEN_ISO_DIS_52016.boolDatiTailored = chkboolTailored.Checked

        If Not ctrSchedule1 Is Nothing Then
            ZonaDaRegistrare.inEN_ISO_DIS_52016.k_int = ctrSchedule1.k_int
            ZonaDaRegistrare.inEN_ISO_DIS_52016.Fiset_min = ctrSchedule1.Fiset_min
            ZonaDaRegistrare.inEN_ISO_DIS_52016.Fiset_max = ctrSchedule1.Fiset_max
            ZonaDaRegistrare.inEN_ISO_DIS_52016.f_int_c = ctrSchedule1.f_int_c
            ZonaDaRegistrare.inEN_ISO_DIS_52016.f_sol_c = ctrSchedule1.f_sol_c
            ZonaDaRegistrare.inEN_ISO_DIS_52016.f_H_c = ctrSchedule1.f_H_c
            ZonaDaRegistrare.inEN_ISO_DIS_52016.f_C_c = ctrSchedule1.f_C_c
            ZonaDaRegistrare.inEN_ISO_DIS_52016.UMVent = ctrSchedule1.UMVent
            ' Uses the same unit rules as the room version, based on the zone's VolumeNetto. For
            ' example, 60 m3 with volume 120 gives 0.5 volumes.
            Select Case ZonaDaRegistrare.inEN_ISO_DIS_52016.UMVent
                Case UM_VENT.MetriCubi
                    ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = ctrSchedule1.FreeFloatingVent
                    ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_vol = ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_m3 / ZonaDaRegistrare.VolumeNetto
                Case UM_VENT.Volumi
                    ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_vol = ctrSchedule1.FreeFloatingVent
                    ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingVent_vol * ZonaDaRegistrare.VolumeNetto
            End Select

            ZonaDaRegistrare.inEN_ISO_DIS_52016.UMIGains = ctrSchedule1.UMIGains
            ' For example, 500 W over SupUtile 50 gives 10 W/m2; entered as W/m2, 10 times 50
            ' gives 500 W.
            If ZonaDaRegistrare.inEN_ISO_DIS_52016.UMIGains = UM_GAINS.Watt Then
                ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_w = ctrSchedule1.FreeFloatingIGains
                ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_w / ZonaDaRegistrare.SupUtile
            Else
                ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = ctrSchedule1.FreeFloatingIGains
                ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_w = ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 * ZonaDaRegistrare.SupUtile
            End If

            ZonaDaRegistrare.inEN_ISO_DIS_52016.FreeFloatingMoisture = ctrSchedule1.FreeFloatingMoisture
            ZonaDaRegistrare.inEN_ISO_DIS_52016.CalcoloAutomatico = ctrSchedule1.CalcoloAutomatico
        End If
        AggiornaIstanzaZonaR_Ventilazione_2013(ZonaDaRegistrare)
        AggiornaIstanzaZonaR_UmDeum_2013(ZonaDaRegistrare)
        ZonaDaRegistrare.boolVentilazione_DiZona = chkPresenteVENTILAZIONE_Zona.Checked
        ZonaDaRegistrare.boolRaffrescamentoPresente = chkPresenteRAFFRESCAMENTO.Checked
        ' The lighting flags come from the form when the zone is non-residential, or residential
        ' with subclass E_1_1. Any other residential subclass forces boolIlluminazionePresente to
        ' False and leaves the zone-level flag unchanged.
        If (Not residenziale) Or (residenziale And ZonaDaRegistrare.SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali) Then
            ZonaDaRegistrare.boolIlluminazionePresente = chkPresenteILLUMINAZIONE.Checked
            ZonaDaRegistrare.boolIlluminazionePresente_DiZona = chkPresenteILLUMINAZIONE_Zona.Checked
        Else
            ZonaDaRegistrare.boolIlluminazionePresente = False
        End If

        ' Registra runs before Locale is read, so the zone receives the lighting data just updated
        ' from the form.
        If Not CtrIlluminazioneZona1 Is Nothing Then
            CtrIlluminazioneZona1.Registra()
            ZonaDaRegistrare.Illuminazione = CtrIlluminazioneZona1.Locale
        End If

        ' Chiusa is copied from the project zone whose GUIDZona matches. With no match, the zone
        ' keeps its current value.
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
            If prog.IstanzaProprieta.gb_Zone(i).GUIDZona = ZonaDaRegistrare.GUID Then
                ZonaDaRegistrare.Chiusa = prog.IstanzaProprieta.gb_Zone(i).Chiusa
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Builds a semicolon-separated list of activity and nu pairs from grid rows 1 to RowCount,
    ''' stopping at the first row with a blank column 1. Nu is read from column 3 only when the
    ''' activity requires it, and is 0 otherwise. Str puts a space before non-negative numbers, so
    ''' enum 2 with nu 12.5 followed by enum 5 gives " 2; 12.5; 5; 0;". A building without hot-water
    ''' plant stores an empty string.
    ''' </summary>
    Private Sub AggiornaIstanzaZonaR_ACS_NonResidenziale(ByVal ZonaDaRegistrare As clZonaRiscaldata_11300)
        On Error Resume Next

        Dim MEMO_TipoAttivitaACS_2013 As String = ""
        If Not prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
            Dim NRows As Integer = Grid_TipoAttivita_ACS.RowCount
            For ir As Integer = 1 To NRows
                If Grid_TipoAttivita_ACS(ir, 1).Text <> "" Then
                    Dim s As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013 = mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaString_aEnum(Grid_TipoAttivita_ACS(ir, 1).Text)
                    Dim nu As Double = 0.0
                    If mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_RichiedeNu(s) Then
                        nu = Grid_TipoAttivita_ACS(ir, 3).CellValue
                    End If
                    MEMO_TipoAttivitaACS_2013 += Str(s) + ";"
                    MEMO_TipoAttivitaACS_2013 += Str(nu) + ";"

                Else
                    Exit For
                End If
            Next

        Else
            MEMO_TipoAttivitaACS_2013 = ""
        End If

        ZonaDaRegistrare.MEMO_TipoAttivitaACS_2013 = MEMO_TipoAttivitaACS_2013

    End Sub


    ''' <summary>
    ''' Math.Abs stores negative inputs as positive values, so -80 becomes 80. Areas are converted
    ''' with CDbl and volumes with CSng, while the two heights are assigned without conversion.
    ''' </summary>
    Private Sub AggiornaIstanzaZonaR_Geometria(ByVal ZonaDaRegistrare As clZonaRiscaldata_11300)
        On Error Resume Next
        ZonaDaRegistrare.boolGeometriaGrafica = chkRicavaDimensioniGrafica.Checked
        ZonaDaRegistrare.SupUtile = Math.Abs(CDbl(txtSupUtile_Zona.TextBox.Value))
        ZonaDaRegistrare.SupLorda = Math.Abs(CDbl(txtSupLorda_Zona.TextBox.Value))
        ZonaDaRegistrare.VolumeLordo = Math.Abs(CSng(txtVLordo_Zona.TextBox.Value))
        ZonaDaRegistrare.VolumeNetto = Math.Abs(CSng(txtVNetto_Zona.TextBox.Value))
        ZonaDaRegistrare.HMediaNetta = txtHMediaNetta_Zona.TextBox.Value
        ZonaDaRegistrare.HMediaLorda = txtHMediaLorda_Zona.TextBox.Value
    End Sub

    ''' <summary>
    ''' Does nothing while dataListener is suspended. The condition amounts to "the class or the
    ''' subclass differs from the control's current one".
    ''' </summary>
    Private Sub AggiornaIstanzaZonaR_Classificazione(ByVal ZonaDaRegistrare As clZonaRiscaldata_11300)
        On Error Resume Next
        If ZonaDaRegistrare Is Nothing Then Exit Sub
        If dataListener.IsSospeso Then Exit Sub

        If (ZonaDaRegistrare.Classificazione <> Me.E_CLASSIFICAZIONE) OrElse ((ZonaDaRegistrare.Classificazione = Me.E_CLASSIFICAZIONE) AndAlso (ZonaDaRegistrare.SubClassificazione <> Me.E_SUBCLASSIFICAZIONE)) Then
            ZonaDaRegistrare.Classificazione = Me.E_CLASSIFICAZIONE
            ZonaDaRegistrare.SubClassificazione = Me.E_SUBCLASSIFICAZIONE

            ' When the classification changes, every room's type index is reset to 0. An unchanged
            ' classification leaves the room types as they are.
            For Each parLocale As clLocale_11300 In ZonaDaRegistrare.collLocali
                parLocale.cmbTipologiaAmbiente = 0
            Next

        End If

    End Sub


#End Region

#End Region

#End Region


End Class

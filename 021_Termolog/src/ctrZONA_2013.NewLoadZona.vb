' Loads a heated zone into this editing control, either reading an existing zone by id or building
' a new zone object with one set of branches for each heating, hot-water and cooling system of the
' building. New_Load_Zona stores the owner form, temp folder, building and zone id in shared
' fields, then sets which service rows are visible from project-wide flags. It then calls
' Inizializza and CaricaDati_Zona, applies the classification defaults and sets up scheduling, all
' while the data listener is suspended. The other members fill lists by building classification,
' build the humidification and hot-water activity grids, and copy the appliance grid back into the
' zone object.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Imports Termolog.frmTermolog
Imports Documento = TERMOLOG.Archivi.DIAGNOSI.Documento
Imports Termolog.frmTermolog.E_TIPO_GRIGLIA
Imports TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.mdTipoAttivita_ACS_NonResidenziale

Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl


#Region "DICHIARAZIONI"

    Public Sub New_Load_Zona(_Owner As frmTermolog, folder As String, Ledificio As Archivi.Edificio.Edificio, _IdZona As Integer, GUID_UI As String)
        ' Any statement that raises is skipped and execution goes on with the next one, so the
        ' load always reaches the listener reactivation at the end.
        On Error Resume Next

        'È possibile utilizzare il motore dinamico?
        pMostraTailored = Not (Archivi.ClGlobal.prog.SoloCERTIFICAZIONE) AndAlso Strumenti.AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True)

        ' pEsci stays True while the controls are being filled and is set back to False only after
        ' CaricaDati_Zona and the classification defaults have run.
        pEsci = True

        ' The listener is reset and then suspended, and it is reactivated only as the last step,
        ' so every control change made during the load happens while it is suspended.
        dataListener.ResetListener()

        dataListener.SospendiListener()

        ' Paired with ResumeLayout further down, after all data has been loaded.
        Me.SuspendLayout()

        Soggetto = E_SOGGETTO.ZONA

        Me.Owner_frmTermolog = _Owner

        Me.foldertemp = folder

        pEdificio = Ledificio

        Me.idZona = _IdZona

        'carica combo_UI
        pEdificio.CaricaInCombo_UI_Tutte(Me.cmbUnitaImmobiliare, False)

        ' Preselects the unit whose GUID matches; an empty GUID skips the search entirely.
        If GUID_UI <> "" Then
            Dim ii As Integer
            For ii = 0 To cmbUnitaImmobiliare.Items.Count - 1
                ' DirectCast expects every combo item to be a UnitàImmobiliare, as loaded by
                ' CaricaInCombo_UI_Tutte just above.
                If DirectCast(cmbUnitaImmobiliare.Items(ii), Archivi.Edificio.UnitàImmobiliare).GUID = GUID_UI Then
                    cmbUnitaImmobiliare.SelectedIndex = ii
                    Exit For
                End If
            Next
        End If

        ' With no match or no GUID the first unit is selected; on an empty combo this assignment
        ' raises and is skipped.
        If cmbUnitaImmobiliare.SelectedIndex = -1 Then cmbUnitaImmobiliare.SelectedIndex = 0

        ' Collects whether at least one service row is shown; the services panel is made visible
        ' only if this ends up True.
        Dim boolVisible As Boolean = False

        lblUmidificazione.Visible = True
        chkPresenteUmidificazione.Visible = True
        chkPresenteDeumidificazione.Visible = True


        lblPresenteACS.Visible = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013

        chkPresenteACS.Visible = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013

        boolVisible = boolVisible OrElse Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013

        WarningBoxACS.Hide()

        ' A building without a cooling system still shows the cooling row unless the project is
        ' certification-only; with a cooling system the row is always shown.
        If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 = True Then

            lblPresenteRaffrescamento.Visible = Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE
            chkPresenteRAFFRESCAMENTO.Visible = Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE

            boolVisible = boolVisible OrElse Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE

        Else

            lblPresenteRaffrescamento.Visible = True
            chkPresenteRAFFRESCAMENTO.Visible = True
            boolVisible = True

        End If

        ' And binds tighter than Or, so this reads "not residential, or residential with
        ' subclassification index 1". Example: residential with index 0 hides the row, while a
        ' non-residential zone shows it whenever the building has lighting.
        lblPresenteIlluminazione.Visible = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso (Not residenziale Or residenziale And cmbSubClassificazione.SelectedIndex = 1)
        chkPresenteILLUMINAZIONE.Visible = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso (Not residenziale Or residenziale And cmbSubClassificazione.SelectedIndex = 1)
        chkPresenteILLUMINAZIONE.Checked = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso (Not residenziale Or residenziale And cmbSubClassificazione.SelectedIndex = 1)
        ' The zone-level lighting box depends on the same condition and also on the Checked value
        ' set just above.
        chkPresenteILLUMINAZIONE_Zona.Visible = Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso (Not residenziale Or residenziale And cmbSubClassificazione.SelectedIndex = 1) AndAlso chkPresenteILLUMINAZIONE.Checked

        boolVisible = boolVisible OrElse Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013

        ExpandablePanel_ZONA_Servizi.Visible = boolVisible

        'carica dati zona
        If idZona > 0 Then  'modifica

            RecuperaZonaDaDB(idZona)

        Else 'inserisci

            ' New zone object tied to the current project and temp folder.
            LaZonaR = New clZonaRiscaldata_11300(Archivi.ClGlobal.prog, foldertemp)

            ' False only for the very first InizializzaRamificazioni call across all three loops;
            ' every later call gets True. Example: one heating and two hot-water systems give
            ' False, True, True.
            Dim bool As Boolean = False

            For Im As Integer = 0 To pEdificio.SistemiImpiantistici_H.Count - 1

                Dim GUID_Impianto_H As String = ""
                GUID_Impianto_H = pEdificio.SistemiImpiantistici_H.Item(Im).GUID
                ' Each system type fills its own GUID slot, heating first, then hot water, then
                ' cooling, and the other two slots are left empty.
                LaZonaR.InizializzaRamificazioni(pEdificio, GUID_Impianto_H, "", "", bool)
                bool = True
            Next

            For Im As Integer = 0 To pEdificio.SistemiImpiantistici_W.Count - 1
                Dim GUID_Impianto_W As String = ""
                GUID_Impianto_W = pEdificio.SistemiImpiantistici_W.Item(Im).GUID
                LaZonaR.InizializzaRamificazioni(pEdificio, "", GUID_Impianto_W, "", bool)
                bool = True

            Next
            For Ima As Integer = 0 To pEdificio.SistemiImpiantistici_C.Count - 1

                Dim GUID_Impianto_A As String = ""
                GUID_Impianto_A = pEdificio.SistemiImpiantistici_C.Item(Ima).GUID
                LaZonaR.InizializzaRamificazioni(pEdificio, "", "", GUID_Impianto_A, bool)
                bool = True
            Next

            ' For a new zone, lighting is flagged only when the building has lighting and the zone
            ' is not residential.
            LaZonaR.boolIlluminazionePresente = (Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) AndAlso Not residenziale

        End If

        ' Runs after LaZonaR has been set by either branch; Inizializza comes before
        ' CaricaDati_Zona.
        Inizializza()
        CaricaDati_Zona()

        ' Runs after the zone data is loaded, so the temperature and humidity defaults follow the
        ' classification that CaricaDati_Zona left set.
        Archivi.ClGlobal.TemperatureRISC_RAFF_RispettoClassificazione(TIntRisc, TIntRaff, Me.E_CLASSIFICAZIONE, True)
        Archivi.ClGlobal.UmiditaINV_EST_RispettoClassificazione(UmiditaInvernale, UmiditaEstiva, Me.E_CLASSIFICAZIONE)

        pEsci = False

        Me.ResumeLayout()


        ' A new zone is flagged as modified and an existing one as unmodified.
        FlipModificato(idZona = 0)


        'bugid = 627
        If ctrSchedule1 IsNot Nothing Then
            ' Gives the schedule control the zone's GUID, net volume and useful area before it
            ' loads.
            ctrSchedule1.GUIDZONA = LaZonaR.GUID
            ctrSchedule1.VolumeNettoZona = LaZonaR.VolumeNetto
            ctrSchedule1.SUtileZona = LaZonaR.SupUtile

            ' A new zone gets a seasonal scheduling set built from the zone and applied to the
            ' calendar. An existing zone reloads its scheduling from the temp folder instead.
            If idZona = 0 Then 'nuova zona
                'creo  un set scheduling standard e lo setto nel controllo
                Dim TEMPsched As List(Of clScheduling) = Scheduling_CreaStagionale(LaZonaR)

                ctrSchedule1.Scheduling = pScheduling
                ctrSchedule1.ApplicaSchedulingSuCalendario(TEMPsched)
            Else
                pScheduling = Archivi.ClGlobal.getSchedulingFresh(foldertemp)
                ctrSchedule1.Scheduling = pScheduling
            End If

            ' Called only after GUID, sizes and scheduling have been assigned.
            ctrSchedule1.New_Load()

        End If


        ' Last step, so the listener sees only changes made after the load is complete.
        dataListener.AttivaListener()


    End Sub

#End Region


#Region "DIVERSI"                                   'BOOLEANI"

    ''' <summary>
    ''' True only for an existing zone the owner form reports as already having dispersions. A new
    ''' zone, or a call that raises, leaves the default False.
    ''' </summary>
    Private Function boolZonaHaGiaDispersioni() As Boolean
        On Error Resume Next
        If idZona > 0 Then
            boolZonaHaGiaDispersioni = Owner_frmTermolog.DISPERSIONI_ZonaRisc_GiaPresente(idZona)
        Else
            'nuova zona
            boolZonaHaGiaDispersioni = False
        End If

    End Function

    ''' <summary>
    ''' Same rule as for zones, but keyed by both the zone id and the room id; a room id of zero or
    ''' less means a new room.
    ''' </summary>
    Private Function boolLocaleHaGiaDispersioni() As Boolean
        On Error Resume Next
        If idLocale > 0 Then
            boolLocaleHaGiaDispersioni = Owner_frmTermolog.DISPERSIONI_Locale_GiaPresente(idZona, idLocale)
        Else
            'nuovo locale
            boolLocaleHaGiaDispersioni = False
        End If

    End Function

#End Region


#Region "DATI GENERALI"

    ''' <summary>
    ''' Copies the humidification and dehumidification choices into the zone, then rebuilds its
    ''' appliance list from the grid.
    ''' </summary>
    Private Sub AggiornaIstanzaZonaR_UmDeum_2013(ZonaDaRegistrare As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        ZonaDaRegistrare.boolUmidificazione_Presente = chkPresenteUmidificazione.Checked
        ZonaDaRegistrare.boolDeumidificazione_Presente = chkPresenteDeumidificazione.Checked

        'flag dettagliata/semplificato[bugid=2]
        ZonaDaRegistrare.boolUmDeum_Dettagliata = Me.RadioUmDeum_Dettagliato.Checked

        ZonaDaRegistrare.UmDeum_TipoAttivita = Me.E_UMDEUM_TIPO_ATTIVITA

        ' The mass flow value is converted with CDbl; a failed conversion is skipped and leaves
        ' the previous value.
        ZonaDaRegistrare.UmDeum_PortataMassica = CDbl(Me.txtPortataMassica.Value)

        Salva_GridUmDeum(ZonaDaRegistrare)

    End Sub

    ''' <summary>
    ''' Rebuilds the activity list from the current classification and subclassification and selects
    ''' the first entry; with an empty list the selection raises and is skipped.
    ''' </summary>
    Private Sub CaricaCombo_cmbUmDeum_TipoAttivita_Zona()
        On Error Resume Next
        cmbUmDeum_TipoAttivita.Items.Clear()

        Dim LISTA As List(Of String) = RiempiCombo_TipoAttivita(Me.E_CLASSIFICAZIONE, Me.E_SUBCLASSIFICAZIONE)

        For Each el As String In LISTA
            cmbUmDeum_TipoAttivita.Items.Add(el)
        Next
        cmbUmDeum_TipoAttivita.SelectedIndex = 0

        LISTA = Nothing

    End Sub

    ''' <summary>
    ''' Only E_1_1, E_4_2 and E_4_3 have subclassifications; any other value returns an empty list.
    ''' For E_1_1 the entry at index 1 is "Collegi, caserme, case di pena e conventi".
    ''' </summary>
    Public Shared Function RiempiCombo_SubClassificazione(classificazione As E_CLASSIFICAZIONE) As List(Of String)
        On Error Resume Next
        RiempiCombo_SubClassificazione = New List(Of String)

        Select Case classificazione

            Case E_CLASSIFICAZIONE.E_1_1
                RiempiCombo_SubClassificazione.Add("Edifici residenziali")
                RiempiCombo_SubClassificazione.Add("Collegi, caserme, case di pena e conventi")

            Case E_CLASSIFICAZIONE.E_4_2
                RiempiCombo_SubClassificazione.Add("Luoghi di culto, mostre e musei")
                RiempiCombo_SubClassificazione.Add("Biblioteche")

            Case E_CLASSIFICAZIONE.E_4_3
                RiempiCombo_SubClassificazione.Add("Ristoranti")
                RiempiCombo_SubClassificazione.Add("Bar")
                RiempiCombo_SubClassificazione.Add("Sale da ballo o discoteche")

        End Select

    End Function

    ''' <summary>
    ''' Returns the activity choices for a classification; any classification not named in the cases
    ''' returns an empty list.
    ''' </summary>
    Public Shared Function RiempiCombo_TipoAttivita(classificazione As E_CLASSIFICAZIONE, subclassificazione As E_SUBCLASSIFICAZIONE) As List(Of String)
        On Error Resume Next

        'per gli edifici di categoria E.2, E.3, E.4(1), E.4(2), E.4(3), E.5, E.7 si devono individuare le attività che portano un contributo maggiore tra: “in cammino”, “seduto a riposo”, "in piedi lavoro leggero" (con apporti sensibili medi) e, sulla base di tali informazioni, determinare la/e tipologia/e di attività per la zona termica oggetto di calcolo scegliendo tra le seguenti opzioni:
        ' - E.2, E.3, E.4(1), E.4(2), E.4(3), E.5: seduto a riposo o in cammino
        ' - E.7: seduto a riposo, in cammino, in pista da ballo, attività atletica
        ' - E.8: in piedi lavoro leggero e in cammino
        ' per gli edifici di categoria E.6(1), E.6(2), E.6(3)  e E.9 la tipologia di attività è univocamente determinata: "in  cammino o attività usuali da bar"
        ' per gli edifici di categoria E.10 e E.11 le informazioni riportate sopra vanno utilizzate per determinare la tipologia di attività svolta che può essere "attività in cammino" e/oppure “attività atletica”
        ' per gli edifici di categoria E.13 le informazioni vanno utilizzate per determinare la tipologia di attività svolta che può essere "in cammino", "in piedi lavoro medio" o "in piedi lavoro pesante".

        RiempiCombo_TipoAttivita = New List(Of String)

        Select Case classificazione

            ' Residential classes and E_2, E_3, E_7 share the same three choices.
            Case E_CLASSIFICAZIONE.E_1_1, E_CLASSIFICAZIONE.E_1_2, E_CLASSIFICAZIONE.E_1_3, E_CLASSIFICAZIONE.E_2, E_CLASSIFICAZIONE.E_3, E_CLASSIFICAZIONE.E_7

                RiempiCombo_TipoAttivita.Add("Seduto in attività leggera")
                RiempiCombo_TipoAttivita.Add("Seduto in attività media")

                RiempiCombo_TipoAttivita.Add("In cammino")


            Case E_CLASSIFICAZIONE.E_4_1, E_CLASSIFICAZIONE.E_4_2

                RiempiCombo_TipoAttivita.Add("Seduto a riposo")
                RiempiCombo_TipoAttivita.Add("In cammino")

            Case E_CLASSIFICAZIONE.E_4_3

                ' For E_4_3 the choices depend on the subclassification; an unmatched
                ' subclassification leaves the list empty.
                Select Case subclassificazione

                    Case E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti, E_SUBCLASSIFICAZIONE.E_4_3_Bar
                        RiempiCombo_TipoAttivita.Add("Seduto a riposo")
                        RiempiCombo_TipoAttivita.Add("In cammino")

                    Case E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche
                        RiempiCombo_TipoAttivita.Add("In cammino")
                        RiempiCombo_TipoAttivita.Add("Danza moderata")
                        RiempiCombo_TipoAttivita.Add("Attività atletica")

                End Select

            Case E_CLASSIFICAZIONE.E_5

                RiempiCombo_TipoAttivita.Add("In piedi lavoro leggero")
                RiempiCombo_TipoAttivita.Add("In cammino")
                RiempiCombo_TipoAttivita.Add("In movimento")

            Case E_CLASSIFICAZIONE.E_6_1, E_CLASSIFICAZIONE.E_6_2, E_CLASSIFICAZIONE.E_6_3

                RiempiCombo_TipoAttivita.Add("In cammino")
                RiempiCombo_TipoAttivita.Add("Attività atletica")

            Case E_CLASSIFICAZIONE.E_8

                RiempiCombo_TipoAttivita.Add("In cammino")
                RiempiCombo_TipoAttivita.Add("In piedi lavoro medio")
                RiempiCombo_TipoAttivita.Add("In piedi lavoro pesante")

        End Select

    End Function

#End Region


#Region "DATI: UMIDIFICAZIONE/DEUMIDIFICAZIONE"


    ''' <summary>
    ''' Row 0 is the header, so data rows run from 1 to RowCount. The zone's list is cleared first,
    ''' so the grid fully replaces it.
    ''' </summary>
    Private Sub Salva_GridUmDeum(ZonaDaRegistrare As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next
        ZonaDaRegistrare.collApparecchiature_UmDeum.Clear()
        For i As Integer = 1 To GridUmDeum.RowCount
            Dim nuovoApp As New clZR_Apparecchiatura_UmDeum
            ' The combo text is mapped back to the appliance enum, the reverse of
            ' DaENUM_aTesto_Apparecchiatura used when loading.
            nuovoApp.Apparecchiatura = clZR_Apparecchiatura_UmDeum.DaTesto_aENUM_Apparecchiatura(GridUmDeum(i, 1).Text)

            ' Empty or non-numeric cells are written back into the grid as 0 before conversion, so
            ' the grid also shows zero afterwards.
            If GridUmDeum(i, 2).Text = "" Then GridUmDeum(i, 2).CellValue = 0
            If IsNumeric(GridUmDeum(i, 2).Text) = False Then GridUmDeum(i, 2).CellValue = 0
            ' CInt rounds halves to the even number, so an entry of 2.5 is stored as 2.
            nuovoApp.Numero = CInt(GridUmDeum(i, 2).CellValue)

            If GridUmDeum(i, 3).Text = "" Then GridUmDeum(i, 3).CellValue = 0
            If IsNumeric(GridUmDeum(i, 3).Text) = False Then GridUmDeum(i, 3).CellValue = 0
            nuovoApp.FattoreUtilizzo = CDbl(GridUmDeum(i, 3).CellValue)

            If GridUmDeum(i, 4).Text = "" Then GridUmDeum(i, 4).CellValue = 0
            If IsNumeric(GridUmDeum(i, 4).Text) = False Then GridUmDeum(i, 4).CellValue = 0
            nuovoApp.Gwv_p = CInt(GridUmDeum(i, 4).CellValue)

            ZonaDaRegistrare.collApparecchiature_UmDeum.Add(nuovoApp)
        Next

    End Sub


    ''' <summary>
    ''' Rooms never show the humidification panel. Non-residential zones show it only while either
    ''' checkbox is ticked. Residential zones are forced to the simplified method and hide it.
    ''' </summary>
    Private Sub Visibile_ExpandablePanel_ZONA_UmDeum_PermettiDettagliata_UmDeum()

        On Error Resume Next

        If Soggetto = E_SOGGETTO.LOCALE Then
            ExpandablePanel_ZONA_UmDeum.Visible = False
        Else

            Dim cond As Boolean = Not (CLASSIFICAZIONE_E_Residenziale(Me.E_CLASSIFICAZIONE, Me.E_SUBCLASSIFICAZIONE, True, prog.IsTrento))


            If cond Then
                'non residenziale

                'faccio vedere ExpandablePanel_ZONA_UmDeum se c'è almeno una presenza [bugid=2]
                ExpandablePanel_ZONA_UmDeum.Visible = chkPresenteUmidificazione.Checked OrElse chkPresenteDeumidificazione.Checked

            Else
                'residenziale

                RadioUmDeum_Semplificato.Checked = True
                ExpandablePanel_ZONA_UmDeum.Visible = False

            End If
        End If

    End Sub

    ''' <summary>
    ''' InitGrid_UmDeum empties the grid, then RowCount grows by one per appliance, keeping the list
    ''' order. The column mapping matches Salva_GridUmDeum, so loading and saving round-trip.
    ''' </summary>
    Private Sub CaricaDati_Zona_UmDeum_GridUmDeum(zonaDaCaricare As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next
        InitGrid_UmDeum()
        Dim i As Integer = 0
        For Each app As clZR_Apparecchiatura_UmDeum In zonaDaCaricare.collApparecchiature_UmDeum
            i = i + 1
            GridUmDeum.RowCount = i
            GridUmDeum(i, 1).Text = clZR_Apparecchiatura_UmDeum.DaENUM_aTesto_Apparecchiatura(app.Apparecchiatura)
            GridUmDeum(i, 2).CellValue = app.Numero
            GridUmDeum(i, 3).CellValue = app.FattoreUtilizzo
            GridUmDeum(i, 4).CellValue = app.Gwv_p
        Next
        GridUmDeum.Refresh()

        ' Updates the delete button only after the rows are in place.
        AbilitaDisabilita_EliminaApparecchiature()

    End Sub

    ''' <summary>
    ''' Rebuilds the hot-water activity grid with a combo column, a static text column and a numeric
    ''' "Nu" column; column 0 is hidden.
    ''' </summary>
    Private Sub InitGrid_TipologiaAttivita_ACS(aggiungiRiga As Boolean)
        On Error Resume Next
        Grid_TipoAttivita_ACS.BeginUpdate()

        Strumenti.Griglia.PulisciGriglia(Grid_TipoAttivita_ACS)
        Strumenti.Griglia.GrigliaDefaultAlignRight(Grid_TipoAttivita_ACS)

        Grid_TipoAttivita_ACS.VScrollBehavior = GridScrollbarMode.Enabled
        Grid_TipoAttivita_ACS.HScrollBehavior = GridScrollbarMode.Disabled
        Grid_TipoAttivita_ACS.HScroll = False

        Grid_TipoAttivita_ACS.HideCols(0) = True
        Grid_TipoAttivita_ACS.ListBoxSelectionMode = SelectionMode.One
        Grid_TipoAttivita_ACS.RowHeights(0) = Grid_TipoAttivita_ACS.RowHeights(0)

        Grid_TipoAttivita_ACS.ColCount = 3
        Grid_TipoAttivita_ACS.RowCount = 0

        Grid_TipoAttivita_ACS.ColStyles(1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        Grid_TipoAttivita_ACS.ColStyles(Grid_TipoAttivita_ACS.ColCount).Borders.Right = New GridBorder(GridBorderStyle.Solid, Color.Silver) 'base

        Grid_TipoAttivita_ACS.BackColor = Color.White
        Grid_TipoAttivita_ACS.Properties.BackgroundColor = Color.White

        Grid_TipoAttivita_ACS.EnterKeyBehavior = GridDirectionType.Right

        Grid_TipoAttivita_ACS(0, 1).Text = My.Resources.Tipo_di_attività
        Grid_TipoAttivita_ACS.ColStyles(1).CellValueType = GetType(String)
        Grid_TipoAttivita_ACS.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid_TipoAttivita_ACS.Model.ColStyles(1).CellType = "ComboBox"
        Grid_TipoAttivita_ACS.ColStyles(1).DropDownStyle = GridDropDownStyle.Exclusive
        ' The choice list is kept in a field and recomputed on each call, so the grid reflects the
        ' classification current at that moment.
        itemsTipologiaAttivitaACS = Archivi.mdTipoAttivita_ACS_NonResidenziale.TipologiaAttivita_ACS_Scelte_RispettoAllaClassificazione(Me.E_CLASSIFICAZIONE)
        Grid_TipoAttivita_ACS.ColStyles(1).ChoiceList = itemsTipologiaAttivitaACS

        'mezzanino
        Grid_TipoAttivita_ACS(0, 2).Text = " "
        Grid_TipoAttivita_ACS.ColStyles(2).CellType = "Static"
        Grid_TipoAttivita_ACS.ColStyles(2).CellValueType = GetType(String)
        Grid_TipoAttivita_ACS.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid_TipoAttivita_ACS(0, 3).Text = "Nu"
        Grid_TipoAttivita_ACS.ColStyles(3).CellValueType = GetType(Double)
        Grid_TipoAttivita_ACS.ColStyles(3).Format = "#,##0.0"

        Grid_TipoAttivita_ACS.Model.ColWidths.SetSize(2, 220)
        Grid_TipoAttivita_ACS.Model.ColWidths.SetSize(3, 80)
        ' Column 1 takes the width left over after columns 2 and 3 (220 + 80) and a 3-pixel
        ' margin. Example: a 600-pixel grid with a 17-pixel scrollbar gives 600 - 17 - 303 = 280.
        Grid_TipoAttivita_ACS.Model.ColWidths.SetSize(1, Grid_TipoAttivita_ACS.Width - SystemInformation.VerticalScrollBarWidth - 303)

        Strumenti.Griglia.IntestazioneColonne(Grid_TipoAttivita_ACS)

        Grid_TipoAttivita_ACS.EndUpdate()
        WarningBoxACS.Hide()

        ' The first row is added through the new-row button, so it goes through the same handler
        ' as a user click.
        If aggiungiRiga Then
            btnTipoAttivita_ACS_Nuova.PerformClick()
        End If

        AbilitaDisabilita_EliminaTipologiaAttivita_ACS()


    End Sub

    ''' <summary>
    ''' Rebuilds the appliance grid with four columns: type, count, usage factor fG and Gwv,p in
    ''' g/h.
    ''' </summary>
    Private Sub InitGrid_UmDeum()
        On Error Resume Next
        GridUmDeum.BeginUpdate()

        Strumenti.Griglia.PulisciGriglia(GridUmDeum)
        Strumenti.Griglia.GrigliaDefaultAlignRight(GridUmDeum)

        GridUmDeum.VScrollBehavior = GridScrollbarMode.Automatic
        GridUmDeum.HScrollBehavior = GridScrollbarMode.Disabled


        GridUmDeum.HideCols(0) = True

        GridUmDeum.ListBoxSelectionMode = SelectionMode.One

        GridUmDeum.ColStyles(1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        GridUmDeum.ColStyles(GridUmDeum.ColCount).Borders.Right = New GridBorder(GridBorderStyle.Solid, Color.Silver) 'base

        GridUmDeum.RowHeights(0) = GridUmDeum.RowHeights(0)

        GridUmDeum.ColCount = 4
        GridUmDeum.RowCount = 0

        GridUmDeum.BackColor = Color.White
        GridUmDeum.Properties.BackgroundColor = Color.White

        GridUmDeum.EnterKeyBehavior = GridDirectionType.Right


        GridUmDeum(0, 1).Text = My.Resources.Tipo_di_apparecchio
        GridUmDeum.ColStyles(1).CellValueType = GetType(String)
        GridUmDeum.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        GridUmDeum.Model.ColStyles(1).CellType = "ComboBox"
        GridUmDeum.ColStyles(1).DropDownStyle = GridDropDownStyle.Exclusive
        ' Exclusive drop-down style limits column 1 to the texts in itemsTipologiaApparecchio,
        ' which are the texts DaTesto_aENUM_Apparecchiatura converts when saving.
        GridUmDeum.ColStyles(1).ChoiceList = itemsTipologiaApparecchio

        GridUmDeum(0, 2).Text = My.Resources.Numero
        ' Count and Gwv,p are typed as Integer and fG as Double, matching the CInt and CDbl
        ' conversions in Salva_GridUmDeum.
        GridUmDeum.ColStyles(2).CellValueType = GetType(Integer)
        GridUmDeum.ColStyles(2).Format = "#,##0"

        GridUmDeum(0, 3).Text = "fG"
        GridUmDeum.ColStyles(3).CellValueType = GetType(Double)
        GridUmDeum.ColStyles(3).Format = "#,##0.00"

        GridUmDeum(0, 4).Text = "Gwv,p [g/h]"
        GridUmDeum.ColStyles(4).CellValueType = GetType(Integer)
        GridUmDeum.ColStyles(4).Format = "#,##0"

        GridUmDeum.Model.ColWidths.SetSize(2, 80)
        GridUmDeum.Model.ColWidths.SetSize(3, 110)
        GridUmDeum.Model.ColWidths.SetSize(4, 110)
        ' Column 1 takes the width left after columns 2 to 4 (80 + 110 + 110 = 300). Example: a
        ' 500-pixel grid with a 17-pixel scrollbar gives 183.
        GridUmDeum.Model.ColWidths.SetSize(1, GridUmDeum.Width - SystemInformation.VerticalScrollBarWidth - 300)

        Strumenti.Griglia.IntestazioneColonne(GridUmDeum)

        GridUmDeum.EndUpdate()

    End Sub


#End Region


End Class

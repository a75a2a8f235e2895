' Part of the zone/room editor user control: it configures the panels, numeric text boxes and
' tooltips once, and builds the scheduling and lighting child controls only when they are first
' needed. Both scheduling controls are fed from the EN ISO 52016 inputs of the current zone
' (LaZonaR) or room (IlLocale) and from the scheduling collection read again from foldertemp into
' the shared field pScheduling. Scheduling_Duplica and the copy handler read that same field.
' Scheduling_Duplica clones the zone's entries under new GUIDs and writes scheduling.xml back to
' foldertemp. Events raised by the scheduling controls lead back into Registra_Zona or
' Registra_Locale.
#Region "Imports"

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.clEnum
Imports TERMOLOG.Archivi.ClEnumerazioni
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.ArchiviUI.TERMOLOG_UI.DiagnosiUI.Servizi.Illuminazione
Imports TERMOLOG.ArchiviUI.TERMOLOG_UI.DiagnosiUI.Servizi.Ventilazione
Imports TERMOLOG.ArchiviUI.TERMOLOG_UI.DiagnosiUI.Servizi.ProvvigionamentoEnergetico
Imports TERMOLOG.ArchiviUI.TERMOLOG_UI.DiagnosiUI.Servizi.ACS
Imports TERMOLOG.ArchiviUI.TERMOLOG_UI.DiagnosiUI.Servizi.Climatizzazione
Imports TERMOLOG.ArchiviUI.TERMOLOG_UI.DiagnosiUI.Servizi.UmiditaDeumidificazione
Imports TERMOLOG.ArchiviUI.TERMOLOG_UI.DiagnosiUI.Servizi.Trasporti
Imports TERMOLOG.Archivi.DIAGNOSI
Imports RensaTra

#End Region

Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

#Region "Init Form"

    ''' <summary>
    ''' One-time layout setup. All changes made here fall between SospendiListener and
    ''' AttivaListener on dataListener.
    ''' </summary>
    Private Sub InitForm()

        ' With On Error Resume Next, a statement that raises an error is skipped and the next one
        ' runs. AttivaListener at the end is therefore still reached after a failure earlier in
        ' the method.
        On Error Resume Next

        ButtonX2.Image = My.Resources.snapSI_16
        ButtonX1.Image = My.Resources.snapSI_16
        '------------------------------------
        'Zona
        '------------------------------------
        PanelServizi_ZONA.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        ' The geometry message panel starts hidden.
        PanelGeometria_Zona_msg.Visible = False
        ' Stop Listener
        dataListener.SospendiListener()

        txtACS_ZONA.Width = 200
        txtACS_ZONA.BackColor = Color.FromArgb(245, 245, 245)
        PanelACS_ZONA_nonRes.AutoSize = False
        ' AutoSize is switched off on the line above so this fixed height is kept. The height is
        ' 97 plus the toolstrip height plus 1; for example, a 25-pixel toolstrip gives 123.
        PanelACS_ZONA_nonRes.Height = 97 + ToolStripListaTipoAttivita_ACS.Height + 1
        ' Docking at the bottom keeps the ACS warning box below the activity list inside the
        ' fixed-height panel.
        WarningBoxACS.Dock = DockStyle.Bottom
        PanelCapacitàTermica_ZONA.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        txtUmDeum.Text = My.Resources.Inserisci_le_tipologie_di_appa

        ' toolstrip Ill Art renderer
        ToolStripListaIlluminazione.Renderer = New Strumenti.MyRendererToolbarPiatta

        'GridUmDeum Grid
        Griglia.initGriglia(GridUmDeum, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        txtACS_ZONA.Text = My.Resources.Inserisci_le_tipologie_di_atti
        ' toolstrip Tipo attività renderer
        ToolStripListaTipoAttivita_ACS.Renderer = New Strumenti.MyRendererToolbarPiatta

        'GridACS Attivita
        Griglia.initGriglia(Grid_TipoAttivita_ACS, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        'ZONA DATI GENERALI
        RibbonControl.initExpandable(ExpandablePanel_ZONA_DatiGenerali, True, False, True)
        ' Of the panels set up here, only the general-data, geometry and ACS zone panels and the
        ' room general-data and usage-profile panels get True as the first argument.
        RibbonControl.initExpandable(ExpandablePanelGeo, True, False, True)
        RibbonControl.initExpandable(ExpandablePanel_ZONA_CapacitàTermica, False, False, True)
        RibbonControl.initExpandable(ExpandablePanel_ZONA_Consip, False, False, True)
        RibbonControl.initExpandable(ExpandablePanel_ZONA_Servizi, False, False, True)
        'ZONA ACS
        RibbonControl.initExpandable(ExpandablePanel_ZONA_ACS, True, False, True)
        RibbonControl.initExpandable(ExpandablePanel_ZONA_Ventilazione, False, False, True)
        'ZONA UMI_DEUM
        RibbonControl.initExpandable(ExpandablePanel_ZONA_UmDeum, False, False, True)
        'ZONA PROGETTO INVERNALE
        RibbonControl.initExpandable(ExpandablePanel_ZONA_ProgettoInvernale, False, False, True)
        'ZONA SCHEDULING
        RibbonControl.initExpandable(ExpandablePanelZona_Schedule, False, False, True)
        'LOCALE
        'Dati Generali
        RibbonControl.initExpandable(ExpandablePanel_LOCALE_DatiGenerali, True, False, True)
        ' Profili Uso
        RibbonControl.initExpandable(ExpandablePanel_LOCALE_ProfiliUso, True, False, True)
        'Ventilazione
        RibbonControl.initExpandable(ExpandablePanel_LOCALE_Ventilazione, False, False, True)
        'Illuminazione
        RibbonControl.initExpandable(ExpandablePanel_LOCALE_Illuminazione, False, False, True)
        'Progetto Invernale
        RibbonControl.initExpandable(ExpandablePanel_LOCALE_ProgettoInvernale, False, False, True)
        'Progetto Estivo
        RibbonControl.initExpandable(ExpandablePanel_LOCALE_ProgettoEstivo, False, False, True)
        ' AutoSize lets this panel grow to fit ctrSchedule1, which CreaControllo_Schedule adds
        ' later with a size of 850x510.
        ExpandablePanelZona_Schedule.AutoSize = True
        ' This panel hosts ctrScheduleLocale and resizes with it. It starts collapsed even though
        ' initExpandable above was called with True.
        ExpandablePanel_LOCALE_ProfiliUso.AutoSize = True
        ExpandablePanel_LOCALE_ProfiliUso.Expanded = False
        ' These three panels hide their child controls while collapsed.
        ExpandablePanel_ZONA_ACS.HideControlsWhenCollapsed = True
        ExpandablePanel_LOCALE_Ventilazione.HideControlsWhenCollapsed = True
        ExpandablePanel_ZONA_ProgettoInvernale.HideControlsWhenCollapsed = True

        'ZONA DATI GENERALI
        '-------------------
        'PLAN METRIC
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtSupLorda_Zona.TextBox, 1000000, Formattazione.DecimaliArea, 0)
        ' Area fields share Formattazione.DecimaliArea, heights share DecimaliL and volumes share
        ' DecimaliVolume. Each quantity is therefore formatted the same way on the zone and room
        ' side.
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtSupUtile_Zona.TextBox, 1000000, Formattazione.DecimaliArea, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtHMediaLorda_Zona.TextBox, 1000, Formattazione.DecimaliL, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtHMediaNetta_Zona.TextBox, 1000, Formattazione.DecimaliL, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtVLordo_Zona.TextBox, 1000000000, Formattazione.DecimaliVolume, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtVNetto_Zona.TextBox, 1000000000, Formattazione.DecimaliVolume, 0)

        'ZONA CAPACITA TERMICA
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtCapacitaTermica_11300, 1000, 2, 0)

        'ZONA LIMITE DI FUNZIONAMENTO
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtN50, 1000, 1, 0.1)

        'ZONA CONSIP
        HelperUserControl.HelperTextBox.InitNumericTextbox(txthsettConsip, 24 * 7, 0, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtngiorniConsip, 7, 0, 0)

        'ZONA UMI_DEUM
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtfRH, 1000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtPortataMassica, 1000, 2, 0)


        'LOCALE
        'DATI GENERALI
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtSupUtile_Locale.TextBox, 1000000, Formattazione.DecimaliArea, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtHMediaNetta_Locale.TextBox, 1000, Formattazione.DecimaliL, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtVNetto_Locale.TextBox, 1000000000, Formattazione.DecimaliVolume, 0)

        'CAPACITA TERMICA
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw0, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw1, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw2, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw3, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw4, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw5, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw6, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw7, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw8, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw9, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw10, 1000000000, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtQw11, 1000000000, 2, 0)


        'VENTILAZIONE
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtEffScambiatore, 1, 2, 0.01)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtDocceRecupero, 1000, 0, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtDocceNoRecupero, 1000, 0, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtVasche, 1000, 0, 0)


        'TOOLTIP
        tipClassificazione.SetMsgTip(Programma.File_Tooltip, "000136_Zone_Classificazione", Programma.Folder_ImmaginiHelp)
        tipRicavaDimensioniGrafica.SetMsgTip(Programma.File_Tooltip, "000029_Zone_ricavagrafico", Programma.Folder_ImmaginiHelp)
        txtSupUtile_Zona.SetMsgTip(Programma.File_Tooltip, "000026_Zone_Suputile", Programma.Folder_ImmaginiHelp)
        txtVNetto_Zona.SetMsgTip(Programma.File_Tooltip, "000027_Zone_Volumenetto", Programma.Folder_ImmaginiHelp)
        cmbNPiani_11300.SetMsgTip(Programma.File_Tooltip, "000028_Zone_capacitanpiani", Programma.Folder_ImmaginiHelp)

        tipWarningBoxACS.SetMsgTip(Programma.File_Tooltip, "000030_Zone_ACS", Programma.Folder_ImmaginiHelp)
        tipClasseSchermatura_ProgettoInvernale.SetMsgTip(Programma.File_Tooltip, "000141_Zone_ClasseSchermatura", Programma.Folder_ImmaginiHelp)
        tipTipoCostruzione_ProgettoInvernale.SetMsgTip(Programma.File_Tooltip, "000142_Zone_TipoCostruzione", Programma.Folder_ImmaginiHelp)
        tipMassaEdificio.SetMsgTip(Programma.File_Tooltip, "000143_Zone_MassaEdificio", Programma.Folder_ImmaginiHelp)
        tipRipresa.SetMsgTip(Programma.File_Tooltip, "000037_Zone_ProgettoRipresa", Programma.Folder_ImmaginiHelp)
        tipN50.SetMsgTip(Programma.File_Tooltip, "000203_n50", Programma.Folder_ImmaginiHelp)
        pctDatiGeoLocale.SetMsgTip(Programma.File_Tooltip, "000031_Zone_LocaliGeometria", Programma.Folder_ImmaginiHelp)

        ' The zone-level lighting checkbox stays hidden until
        ' chkPresenteILLUMINAZIONE_CheckedChanged shows it after the room-level box is checked.
        chkPresenteILLUMINAZIONE_Zona.Visible = False

        'Avvia Listener
        dataListener.AttivaListener()

    End Sub

#End Region


#Region "ScheduleBuilder"

    ''' <summary>
    ''' Builds or refreshes the scheduling control for the zone or, when scheduleDiLocale is True,
    ''' for the room. The control is created only the first time. Every call re-reads the scheduling
    ''' data and may seed suggested seasonal profiles.
    ''' </summary>
    Private Sub CreaControllo_Schedule(Optional ByVal scheduleDiLocale As Boolean = False)

        On Error Resume Next

        ' The wait cursor is restored at the end. Because errors are resumed, that reset runs even
        ' when a step in between fails.
        Me.Cursor = Cursors.WaitCursor

        If scheduleDiLocale Then
            ' Schedule per il locale

            If ctrScheduleLocale Is Nothing Then

                ' Runs only while ctrScheduleLocale is Nothing; later calls reuse the same
                ' control. Its identifiers, volumes and areas are therefore set only here.
                ctrScheduleLocale = New TERMOLOG.Archivi.ctrScheduling
                ctrScheduleLocale.BackColor = Color.White
                ctrScheduleLocale.Dock = System.Windows.Forms.DockStyle.Top
                ctrScheduleLocale.Location = New System.Drawing.Point(0, 26)
                ctrScheduleLocale.Name = "ctrSchedule1"
                ctrScheduleLocale.Size = New System.Drawing.Size(850, 510)
                ctrScheduleLocale.TabIndex = 679

                ctrScheduleLocale.GUIDZONA = LaZonaR.GUID
                ctrScheduleLocale.GUIDLOCALE = IlLocale.GUID
                ctrScheduleLocale.VolumeNettoZona = LaZonaR.VolumeNetto
                ctrScheduleLocale.SUtileZona = LaZonaR.SupUtile
                ctrScheduleLocale.VolumeNettoLocale = IlLocale.VolumeNetto
                ctrScheduleLocale.SUtileLocale = IlLocale.SUtile

                ExpandablePanel_LOCALE_ProfiliUso.Controls.Add(ctrScheduleLocale)
                ctrScheduleLocale.BringToFront()

                ' The room schedule is visible only while chkSchedulingDiLocale is checked.
                ctrScheduleLocale.Visible = chkSchedulingDiLocale.Checked

                ' Assegno i parametri dinamici, se presenti sul locale
                If Not IlLocale Is Nothing Then

                    ' Copies the room's dynamic EN ISO 52016 parameters into the control, one
                    ' property at a time.
                    ctrScheduleLocale.k_int = IlLocale.inEN_ISO_DIS_52016.k_int
                    ctrScheduleLocale.Fiset_min = IlLocale.inEN_ISO_DIS_52016.Fiset_min
                    ctrScheduleLocale.Fiset_max = IlLocale.inEN_ISO_DIS_52016.Fiset_max
                    ctrScheduleLocale.f_int_c = IlLocale.inEN_ISO_DIS_52016.f_int_c
                    ctrScheduleLocale.f_sol_c = IlLocale.inEN_ISO_DIS_52016.f_sol_c
                    ctrScheduleLocale.f_H_c = IlLocale.inEN_ISO_DIS_52016.f_H_c
                    ctrScheduleLocale.f_C_c = IlLocale.inEN_ISO_DIS_52016.f_C_c
                    ' UMVent picks which stored free-floating ventilation value is passed:
                    ' MetriCubi passes FreeFloatingVent_m3 and Volumi passes FreeFloatingVent_vol.
                    ' Any other value leaves FreeFloatingVent as it was.
                    ctrScheduleLocale.UMVent = CType(IlLocale.inEN_ISO_DIS_52016.UMVent, Integer)
                    Select Case IlLocale.inEN_ISO_DIS_52016.UMVent
                        Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.MetriCubi
                            ctrScheduleLocale.FreeFloatingVent = IlLocale.inEN_ISO_DIS_52016.FreeFloatingVent_m3
                        Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.Volumi
                            ctrScheduleLocale.FreeFloatingVent = IlLocale.inEN_ISO_DIS_52016.FreeFloatingVent_vol
                    End Select

                    ' For gains, Watt passes FreeFloatingIGains_w. Every other unit falls to Case
                    ' Else and passes FreeFloatingIGains_wm2.
                    ctrScheduleLocale.UMIGains = CType(IlLocale.inEN_ISO_DIS_52016.UMIGains, Integer)
                    Select Case IlLocale.inEN_ISO_DIS_52016.UMIGains
                        Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.Watt
                            ctrScheduleLocale.FreeFloatingIGains = IlLocale.inEN_ISO_DIS_52016.FreeFloatingIGains_w
                        Case Else
                            ctrScheduleLocale.FreeFloatingIGains = IlLocale.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2
                    End Select

                    ctrScheduleLocale.FreeFloatingMoisture = IlLocale.inEN_ISO_DIS_52016.FreeFloatingMoisture

                    ctrScheduleLocale.CalcoloAutomatico = IlLocale.inEN_ISO_DIS_52016.CalcoloAutomatico

                End If
            End If

            ' The collection is re-read on every call, so a reused control still sees the current
            ' file contents. The result is kept in pScheduling, which the copy handler and
            ' Scheduling_Duplica also use.
            pScheduling = ClGlobal.getSchedulingFresh(foldertemp)
            ' A room counts as already scheduled when Find returns an entry for its GUID.
            Dim giàPresente As Boolean = (pScheduling.Find(IlLocale.GUID) IsNot Nothing)

            ' The seasonal suggestion is built from both zone and room, even when it is not
            ' applied below.
            Dim SchSuggerito As List(Of clScheduling) = Scheduling_CreaStagionale(LaZonaR, IlLocale)

            ' Scheduling must be assigned before suggestions are applied to the calendar.
            ' Suggestions are applied only when the room has no entry yet, so existing profiles
            ' are never overwritten.
            ctrScheduleLocale.Scheduling = pScheduling
            If Not giàPresente Then
                ctrScheduleLocale.ApplicaSchedulingSuCalendario(SchSuggerito)
            End If

            ' New_Load comes last, after the data and any suggestion are in place.
            ctrScheduleLocale.New_Load()

        Else

            'scheduling per la zona
            If ctrSchedule1 Is Nothing Then

                ' The zone branch mirrors the room branch, but it sets no GUIDLOCALE and does not
                ' touch Visible.
                ctrSchedule1 = New TERMOLOG.Archivi.ctrScheduling
                ctrSchedule1.BackColor = Color.White
                ctrSchedule1.Dock = System.Windows.Forms.DockStyle.Top
                ctrSchedule1.Location = New System.Drawing.Point(0, 26)
                ctrSchedule1.Name = "ctrSchedule1"
                ctrSchedule1.Size = New System.Drawing.Size(850, 510)
                ctrSchedule1.TabIndex = 679

                ctrSchedule1.GUIDZONA = LaZonaR.GUID
                ctrSchedule1.VolumeNettoZona = LaZonaR.VolumeNetto
                ctrSchedule1.SUtileZona = LaZonaR.SupUtile

                ExpandablePanelZona_Schedule.Controls.Add(ctrSchedule1)
                ctrSchedule1.BringToFront()

                ' Copies the zone's dynamic EN ISO 52016 parameters using the same unit rules as
                ' the room branch.
                If Not LaZonaR Is Nothing Then

                    ctrSchedule1.k_int = LaZonaR.inEN_ISO_DIS_52016.k_int
                    ctrSchedule1.Fiset_min = LaZonaR.inEN_ISO_DIS_52016.Fiset_min
                    ctrSchedule1.Fiset_max = LaZonaR.inEN_ISO_DIS_52016.Fiset_max
                    ctrSchedule1.f_int_c = LaZonaR.inEN_ISO_DIS_52016.f_int_c
                    ctrSchedule1.f_sol_c = LaZonaR.inEN_ISO_DIS_52016.f_sol_c
                    ctrSchedule1.f_H_c = LaZonaR.inEN_ISO_DIS_52016.f_H_c
                    ctrSchedule1.f_C_c = LaZonaR.inEN_ISO_DIS_52016.f_C_c
                    ctrSchedule1.UMVent = CType(LaZonaR.inEN_ISO_DIS_52016.UMVent, Integer)
                    Select Case LaZonaR.inEN_ISO_DIS_52016.UMVent
                        Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.MetriCubi
                            ctrSchedule1.FreeFloatingVent = LaZonaR.inEN_ISO_DIS_52016.FreeFloatingVent_m3
                        Case clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.Volumi
                            ctrSchedule1.FreeFloatingVent = LaZonaR.inEN_ISO_DIS_52016.FreeFloatingVent_vol
                    End Select

                    ctrSchedule1.UMIGains = CType(LaZonaR.inEN_ISO_DIS_52016.UMIGains, Integer)
                    Select Case LaZonaR.inEN_ISO_DIS_52016.UMIGains
                        Case clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.Watt
                            ctrSchedule1.FreeFloatingIGains = LaZonaR.inEN_ISO_DIS_52016.FreeFloatingIGains_w
                        Case Else
                            ctrSchedule1.FreeFloatingIGains = LaZonaR.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2
                    End Select

                    ctrSchedule1.FreeFloatingMoisture = LaZonaR.inEN_ISO_DIS_52016.FreeFloatingMoisture

                    ctrSchedule1.CalcoloAutomatico = LaZonaR.inEN_ISO_DIS_52016.CalcoloAutomatico

                End If

            End If

            ' Same refresh-then-seed sequence as for the room, keyed on the zone GUID and a
            ' zone-only seasonal suggestion.
            pScheduling = ClGlobal.getSchedulingFresh(foldertemp)
            Dim giàPresente As Boolean = (pScheduling.Find(LaZonaR.GUID) IsNot Nothing)

            Dim SchSuggerito As List(Of clScheduling) = Scheduling_CreaStagionale(LaZonaR)

            ctrSchedule1.Scheduling = pScheduling
            If Not giàPresente Then
                ctrSchedule1.ApplicaSchedulingSuCalendario(SchSuggerito)
            End If

            ctrSchedule1.New_Load()

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Gives a duplicated zone (newGUID) its own copies of the current zone's scheduling entries.
    ''' Parent links among the copies are rebuilt, and scheduling.xml is rewritten.
    ''' </summary>
    Private Sub Scheduling_Duplica(ByVal newGUID As String)

        On Error Resume Next

        Dim zNewGUID As String
        Dim zPercorso As String

        pScheduling = ClGlobal.getSchedulingFresh(foldertemp)

        ' If no collection is returned, nothing is duplicated or saved.
        If Not pScheduling Is Nothing Then

            Dim Elementi As List(Of clScheduling) = pScheduling.FindZona(LaZonaR.GUID)

            ' When the zone has no entries, the file is left untouched.
            If Elementi.Count > 0 Then
                Dim newGUIDs As New Dictionary(Of String, String)
                ' Clones are appended at the end, so oldCount marks the index of the first clone
                ' for the second pass.
                Dim oldCount As Integer = pScheduling.Count
                For i = 0 To Elementi.Count - 1
                    pScheduling.Add(Elementi(i).Clone)
                    zNewGUID = System.Guid.NewGuid.ToString
                    ' Maps the clone's GUID, read before it is replaced, to the new GUID. This
                    ' old-to-new table is what the second pass uses to rewire parents.
                    newGUIDs.Add(pScheduling.Item(pScheduling.Count - 1).GUID, zNewGUID)
                    pScheduling.Item(pScheduling.Count - 1).GUID = zNewGUID
                    ' se la zona duplicata era presente diversa volte
                    ' allora l'id della zona è cambiato nella duplicazione ma è rimasto lo stesso
                    ' ma è lo stesso sulla complessiva devo cambiarlo.
                    pScheduling.Item(pScheduling.Count - 1).GUIDZONA = newGUID
                Next
                ' ora ricostruiamo le dipendenze
                For i = oldCount To pScheduling.Count - 1
                    ' Example: the originals are A (GUIDMadre = A) and B (GUIDMadre = A), and
                    ' their clones get GUIDs A2 and B2. Both clones' GUIDMadre is A, which is in
                    ' the table, so both become A2. If a parent was not among the duplicated
                    ' entries, the clone becomes its own master.
                    If newGUIDs.ContainsKey(pScheduling.Item(i).GUIDMadre) Then
                        ' é un clone
                        pScheduling.Item(i).GUIDMadre = newGUIDs.Item(pScheduling.Item(i).GUIDMadre)
                    Else
                        ' è una zona master
                        pScheduling.Item(i).GUIDMadre = pScheduling.Item(i).GUID
                    End If
                Next

                'salvo il file scheduling.xml
                zPercorso = IO.Path.Combine(foldertemp, "scheduling.xml")
                ' The file is written only when at least one entry was cloned.
                pScheduling.Save(zPercorso)
            End If

        End If
    End Sub

    ''' <summary>
    ''' One handler serves the CopiaSchedule event of both scheduling controls; it tells them apart
    ''' by sender.
    ''' </summary>
    Private Sub LinkCopiaSchedule_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ctrSchedule1.CopiaSchedule, ctrScheduleLocale.CopiaSchedule

        On Error Resume Next

        Select Case True
            Case sender Is ctrSchedule1
                If Not ctrSchedule1 Is Nothing Then
                    ' Unsaved zone changes are saved first, so the copy dialog works on stored
                    ' data. If Registra_Zona returns False, the copy is abandoned.
                    If ctrSchedule1.Modificato Then
                        If Registra_Zona(False) = False Then Exit Sub
                    End If
                End If
                ' Copying needs at least one existing zone profile; with none, the user is warned
                ' and nothing opens.
                If pScheduling.FindZona(LaZonaR.GUID).Count = 0 Then
                    MsgBox("Nessun profilo d'uso presente per la zona corrente." + vbCrLf + " Creane almeno uno.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    Exit Sub
                End If
                ' The constructor flag is False for the zone dialog and True for the room dialog.
                ' Using disposes the dialog after ShowDialog returns.
                Using sf As New frmMotoreOrario_CopiaSchedule(False)
                    sf.GUID_Zona = LaZonaR.GUID
                    sf.Schedulings = pScheduling
                    sf.ShowDialog()
                End Using
            Case sender Is ctrScheduleLocale
                If Not ctrScheduleLocale Is Nothing Then
                    If ctrScheduleLocale.Modificato Then
                        ' Same save-before-copy rule for the room, via Registra_Locale.
                        If Registra_Locale(False) = False Then Exit Sub
                    End If
                End If
                If pScheduling.FindLocale(IlLocale.GUID).Count = 0 Then
                    MsgBox("Nessun profilo d'uso presente per il locale corrente." + vbCrLf + " Creane almeno uno.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    Exit Sub
                End If
                Using sf As New frmMotoreOrario_CopiaSchedule(True)
                    sf.GUID_Locale = IlLocale.GUID
                    sf.Schedulings = pScheduling
                    sf.ShowDialog()
                End Using
        End Select
    End Sub


#End Region


#Region "InterfacciaCreatoreSemplificato"

    ''' <summary>
    ''' Shared by both lighting checkboxes. The room-level box controls whether the zone-level box
    ''' is visible, and the zone-level box controls the lighting panel. Reading
    ''' ExpandablePanelZona_Illuminazione also creates the lighting control on first use.
    ''' </summary>
    Private Sub chkPresenteILLUMINAZIONE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPresenteILLUMINAZIONE.CheckedChanged, _
                                                                                                                chkPresenteILLUMINAZIONE_Zona.CheckedChanged
        On Error Resume Next
        ' Any toggle marks the editor as modified.
        FlipModificato(True)
        chkPresenteILLUMINAZIONE_Zona.Visible = chkPresenteILLUMINAZIONE.Checked
        ExpandablePanelZona_Illuminazione.Visible = chkPresenteILLUMINAZIONE_Zona.Checked
        If chkPresenteILLUMINAZIONE_Zona.Checked Then
            ' Scrolls the panel into view and puts focus on its total-power field.
            ScrollControlIntoView(ExpandablePanelZona_Illuminazione)
            CtrIlluminazioneZona1.txtIll_PotenzaTotaleIlluminazioneArtificiale.Focus()
        End If
        ' Clearing the room-level box also clears the zone-level box. That raises this handler
        ' again, which hides the lighting panel.
        If Not chkPresenteILLUMINAZIONE.Checked Then
            chkPresenteILLUMINAZIONE_Zona.Checked = False

        End If
    End Sub


    ''' <summary>
    ''' No error trap here, so exceptions from these calls propagate to the caller.
    ''' </summary>
    Private Sub chkPresenteVENTILAZIONE_Zona_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPresenteVENTILAZIONE_Zona.CheckedChanged
        interfaccia_Crea_VentilazioneZona()
        ' The panel is shown only when the box is checked and the project's
        ' EdificioNonDotatoDiImpianto_VENT_2013 flag is False.
        ExpandablePanelZona_Ventilazione.Visible = chkPresenteVENTILAZIONE_Zona.Checked AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013

        CaricaDati_Zona_Ventilazione_Nuova(LaZonaR)
    End Sub


    ''' <summary>
    ''' The zone schedule asks for a save. The result of Registra_Zona is not checked, so the shared
    ''' zone and structure data are refreshed either way.
    ''' </summary>
    Private Sub registraZonaDaScheduling() Handles ctrSchedule1.RegistraZona
        Registra_Zona(False)
        AggiornaDati_Comune_Zone_Strutture(ClGlobal.prog.folderTemp, ClGlobal.prog, True)
    End Sub

    ''' <summary>
    ''' Room counterpart: the room is saved, then the same refresh on ClGlobal.prog.folderTemp runs.
    ''' </summary>
    Private Sub registraLocaleDaScheduling() Handles ctrScheduleLocale.RegistraLocale
        Registra_Locale(False)
        AggiornaDati_Comune_Zone_Strutture(ClGlobal.prog.folderTemp, ClGlobal.prog, True)
    End Sub

#End Region

#Region "Ereditato"

    ''' <summary>
    ''' Every read first calls interfaccia_Crea_IlluminazioneZona, so callers always get the panel
    ''' after that call has run.
    ''' </summary>
    Friend ReadOnly Property ExpandablePanelZona_Illuminazione As DevComponents.DotNetBar.ExpandablePanel
        Get
            interfaccia_Crea_IlluminazioneZona()
            Return ExpandablePanelZonaIlluminazione
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Lazily builds the room lighting control. It returns at once if the control already exists,
    ''' so repeated calls add it to the panel only once.
    ''' </summary>
    Private Sub interfaccia_Crea_IlluminazioneLocale()

        On Error Resume Next

        If Not CtrIlluminazioneLocale1 Is Nothing Then Exit Sub

        CtrIlluminazioneLocale1 = New ctrIlluminazioneLocale
        CtrIlluminazioneLocale1.BackColor = System.Drawing.Color.White
        CtrIlluminazioneLocale1.Classificazione = clEnum.Classificazione.Locale

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_2013))

        ' Designer resources are applied first; the Dock and Size set afterwards override whatever
        ' the resources set.
        resources.ApplyResources(CtrIlluminazioneLocale1, "CtrIlluminazioneLocale1")
        CtrIlluminazioneLocale1.Dock = System.Windows.Forms.DockStyle.Fill
        CtrIlluminazioneLocale1.Size = New System.Drawing.Size(810, 290)
        ' The control starts with no room and a zero area.
        CtrIlluminazioneLocale1.Locale = Nothing
        CtrIlluminazioneLocale1.Name = "CtrIlluminazioneLocale1"
        CtrIlluminazioneLocale1.SupLocale = 0.0

        ExpandablePanel_LOCALE_Illuminazione.Controls.Add(CtrIlluminazioneLocale1)
        ' The expanded bounds of the room lighting panel are fixed at 916x500.
        ExpandablePanel_LOCALE_Illuminazione.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 916, 500)

    End Sub

End Class

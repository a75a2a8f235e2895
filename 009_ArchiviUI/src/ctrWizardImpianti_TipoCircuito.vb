' Hosts the wizard step where the user picks the generator types that make up a system, shown as
' image tiles grouped in flow panels. The constructor gives each tile a caption, three images for
' the normal, checked and hover states, and a Tag holding its E_GENERATORI value. That Tag is what
' links a tile to the list of choices. Once impianto has been assigned, new_Load copies
' impianto.generatori_Scelte onto the tiles and applies the building and module limits. From then
' on, each toggle of a handled tile calls Registra, which rebuilds that list from the tiles, and
' then raises SelectionChanged.
Imports System.Drawing.Drawing2D

Partial Public Class ctrWizardImpianti_TipoCircuito

    ''' <summary>
    ''' Raised after a tile toggle, once Registra has already rewritten impianto.generatori_Scelte,
    ''' so listeners read the updated list.
    ''' </summary>
    Public Event SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Shared wizard state that must be assigned before new_Load or Registra runs, because both of
    ''' them read or rewrite its generatori_Scelte list.
    ''' </summary>
    Public impianto As clWizardImpianti

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        Me.InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ctrT20.Enabled = True
        ' Captions only. ctrT23 gets images and a Tag further down but no Titolo in this group.
        ctrT1.Titolo = "Caldaia"
        ctrT2.Titolo = "Camino/Stufa"
        ctrT3.Titolo = "Termoconvettore a gas"
        ctrT21.Titolo = "Termoconvettore elettrico"
        ctrT4.Titolo = "Biomassa"
        ctrT5.Titolo = "Generatore ad aria calda"
        ctrT6.Titolo = "Pompa di calore"
        ctrT9.Titolo = "Split"
        ctrT7.Titolo = "Sistema ibrido"
        ctrT15.Titolo = "Solare termico"
        ctrT22.Titolo = "VRF"
        ctrT18.Titolo = "Teleriscaldamento"
        ctrT13.Titolo = "Scaldaacqua in PDC"
        ctrT12.Titolo = "Scaldaacqua (gas o gasolio)"
        ctrT11.Titolo = "Boiler"
        ctrT20.Titolo = "Cogenerazione"
        ctrT19.Titolo = "Impianto a tutt'aria"
        ctrT10.Titolo = "Impianto ad aria primaria"
        ctrT8.Titolo = "Geotermia"
        ctrT16.Titolo = "Solare fotovoltaico"
        ' Each tile receives a normal image here, then a checked image and a hovered image in the
        ' next two groups.
        ctrT7.Immagine = My.Resources.ibrido
        ctrT1.Immagine = My.Resources.caldaia
        ctrT2.Immagine = My.Resources.caminostufa
        ctrT3.Immagine = My.Resources.termoconvettore
        ctrT4.Immagine = My.Resources.biomassa
        ctrT5.Immagine = My.Resources.caldaiaariacalda
        ctrT21.Immagine = My.Resources.radiatoreelettrico
        ctrT18.Immagine = My.Resources.teleriscaldamento
        ctrT22.Immagine = My.Resources.vrfvrv
        ctrT20.Immagine = My.Resources.cogen
        ctrT23.Immagine = My.Resources.macchinafigorifera
        ctrT9.Immagine = My.Resources.split
        ctrT6.Immagine = My.Resources.pdc
        ctrT8.Immagine = My.Resources.geotermico
        ctrT19.Immagine = My.Resources.tuttaria
        ctrT15.Immagine = My.Resources.solaretermico
        ctrT16.Immagine = My.Resources.fotovoltaico

        ctrT11.Immagine = My.Resources.boiler
        ctrT12.Immagine = My.Resources.scaldaacquagasogasolio
        ctrT13.Immagine = My.Resources.scalda_PDC
        ctrT10.Immagine = My.Resources.ariaprimaria

        ctrT10.ImmagineChecked = My.Resources.ariaprimaria_premuto
        ctrT7.ImmagineChecked = My.Resources.ibrido_premuto
        ctrT1.ImmagineChecked = My.Resources.caldaia_premuto
        ctrT2.ImmagineChecked = My.Resources.caminostufa_premuto
        ctrT3.ImmagineChecked = My.Resources.termoconvettore_premuto
        ctrT4.ImmagineChecked = My.Resources.biomassa_premuto
        ctrT5.ImmagineChecked = My.Resources.caldaiaariacalda_premuto
        ctrT21.ImmagineChecked = My.Resources.radiatoreelettrico_premuto
        ctrT18.ImmagineChecked = My.Resources.teleriscaldamento_premuto
        ctrT22.ImmagineChecked = My.Resources.vrfvrv_premuto
        ctrT20.ImmagineChecked = My.Resources.cogen_premuto
        ctrT23.ImmagineChecked = My.Resources.macchinafigorifera_premuto
        ctrT9.ImmagineChecked = My.Resources.split_premuto
        ctrT6.ImmagineChecked = My.Resources.pdc_premuto
        ctrT8.ImmagineChecked = My.Resources.geotermico_premuto
        ctrT19.ImmagineChecked = My.Resources.tuttaria_premuto
        ctrT15.ImmagineChecked = My.Resources.solaretermico_premuto
        ctrT16.ImmagineChecked = My.Resources.fotovoltaico_premuto

        ctrT11.ImmagineChecked = My.Resources.boiler_premuto
        ctrT12.ImmagineChecked = My.Resources.scaldaacquagasogasolio_premuto
        ctrT13.ImmagineChecked = My.Resources.scalda_PDC_premuto

        ctrT10.ImmagineHovered = My.Resources.ariaprimaria_hover
        ctrT7.ImmagineHovered = My.Resources.ibrido_hover
        ctrT1.ImmagineHovered = My.Resources.caldaia_hover
        ctrT2.ImmagineHovered = My.Resources.caminostufa_hover
        ctrT3.ImmagineHovered = My.Resources.termoconvettore_hover
        ctrT4.ImmagineHovered = My.Resources.biomassa_hover
        ctrT5.ImmagineHovered = My.Resources.caldaiaariacalda_hover
        ctrT21.ImmagineHovered = My.Resources.radiatoreelettrico_hover
        ctrT18.ImmagineHovered = My.Resources.teleriscaldamento_hover
        ctrT22.ImmagineHovered = My.Resources.vrfvrv_hover
        ctrT20.ImmagineHovered = My.Resources.cogen_hover
        ctrT23.ImmagineHovered = My.Resources.macchinafigorifera_hover
        ctrT9.ImmagineHovered = My.Resources.split_hover
        ctrT6.ImmagineHovered = My.Resources.pdc_hover
        ctrT8.ImmagineHovered = My.Resources.geotermico_hover
        ctrT19.ImmagineHovered = My.Resources.tuttaria_hover
        ctrT15.ImmagineHovered = My.Resources.solaretermico_hover
        ctrT16.ImmagineHovered = My.Resources.fotovoltaico_hover

        ctrT11.ImmagineHovered = My.Resources.boiler_hover
        ctrT12.ImmagineHovered = My.Resources.scaldaacquagasogasolio_hover
        ctrT13.ImmagineHovered = My.Resources.scalda_PDC_hover

        ' The Tag is the value Registra stores for a checked tile, so it must match the enum value
        ' that new_Load tests for the same tile. For example, ctrT11 carries BoilerElettrico, and
        ' new_Load checks ctrT11 against BoilerElettrico.
        ctrT22.Tag = clWizardImpianti_Generatori.E_GENERATORI.VRFVRV
        ctrT1.Tag = clWizardImpianti_Generatori.E_GENERATORI.Caldaia
        ctrT2.Tag = clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa
        ctrT3.Tag = clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas
        ctrT21.Tag = clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico
        ctrT4.Tag = clWizardImpianti_Generatori.E_GENERATORI.Biomassa
        ctrT5.Tag = clWizardImpianti_Generatori.E_GENERATORI.AriaCalda
        ctrT6.Tag = clWizardImpianti_Generatori.E_GENERATORI.PDC
        ctrT9.Tag = clWizardImpianti_Generatori.E_GENERATORI.Split
        ctrT7.Tag = clWizardImpianti_Generatori.E_GENERATORI.Ibrido
        ctrT18.Tag = clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento
        ctrT12.Tag = clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio
        ctrT11.Tag = clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico
        ctrT13.Tag = clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC
        ctrT20.Tag = clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione
        ctrT19.Tag = clWizardImpianti_Generatori.E_GENERATORI.Tuttaria
        ctrT10.Tag = clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria
        ctrT15.Tag = clWizardImpianti_Generatori.E_GENERATORI.SolareTermico
        ctrT16.Tag = clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico
        ctrT8.Tag = clWizardImpianti_Generatori.E_GENERATORI.Geotermia
        ctrT23.Tag = clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo
    End Sub

    ''' <summary>
    ''' Loads saved choices into the tiles: a tile ends up checked exactly when its enum value is in
    ''' generatori_Scelte, and duplicates in the list change nothing. Call it after impianto is set;
    ''' the Tags are already assigned by the constructor.
    ''' </summary>
    Public Sub new_Load()

        ctrT1.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Caldaia)
        ctrT2.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa)
        ctrT3.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas)
        ctrT21.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico)
        ctrT4.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Biomassa)
        ctrT5.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.AriaCalda)
        ctrT6.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.PDC)
        ctrT9.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Split)
        ctrT7.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Ibrido)
        ctrT18.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento)
        ctrT22.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.VRFVRV)

        ctrT11.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico)
        ctrT12.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio)
        ctrT13.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC)
        ctrT19.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Tuttaria)
        ctrT10.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria)
        ctrT8.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Geotermia)
        ctrT16.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico)

        ctrT15.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.SolareTermico)

        ctrT23.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo)
        ctrT20.Checked = impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione)

        'Se l'edificio ha le sezioni ACS non dotata di Impianto la sezione ACS non è abilitata
        PanelACS.Enabled = Not TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013
        ' Disabling PanelACS alone would leave stored choices checked, and Registra reads Checked
        ' without looking at Enabled. The three water-heater tiles are therefore also cleared, so
        ' they drop out of the list on the next rebuild.
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
            ctrT11.Checked = False
            ctrT12.Checked = False
            ctrT13.Checked = False
        End If
        'Se l'edificio ha le sezioni RAFF non dotata di Impianto la sezione RAFF non è abilitata (9007)
        ctrT9.Enabled = Not TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013
        ' The same pattern applies to cooling: ctrT9 and ctrT23 are each disabled and unchecked
        ' when the building has no cooling system.
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then ctrT9.Checked = False
        ctrT23.Enabled = Not TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then ctrT23.Checked = False

        'modulo solare non abilitato
        ctrT16.Enabled = TERMOLOG.Strumenti.Abilitazione.AbilitatoSolare(False)
        ' AbilitatoSolare is queried again with the same argument. When it returns False, the
        ' photovoltaic tile is both disabled and unchecked, so a saved photovoltaic choice is not
        ' kept on the next rebuild.
        If TERMOLOG.Strumenti.Abilitazione.AbilitatoSolare(False) = False Then ctrT16.Checked = False


    End Sub

    ''' <summary>
    ''' Rebuilds generatori_Scelte from scratch rather than adding or removing a single value.
    ''' Afterwards the list mirrors the Checked state of the tiles in the five scanned panels at the
    ''' moment of the call, ordered by panel and then by position inside each panel.
    ''' </summary>
    Public Sub Registra()
        ' Under On Error Resume Next, a statement that throws is skipped and execution continues
        ' with the next statement instead of leaving the method.
        On Error Resume Next
        impianto.generatori_Scelte.Clear()
        Dim z As ctrWizardImpianti_Archetipo
        Dim c As Panel = Nothing
        ' riga picks the panels in the order FlowLayoutPanel1, 2, 4, 5 and 6. Only tiles placed
        ' inside these five panels can reach the list.
        For riga = 1 To 5
            Select Case riga
                Case 1
                    c = FlowLayoutPanel1
                Case 2
                    c = FlowLayoutPanel2
                Case 3
                    c = FlowLayoutPanel4
                Case 4
                    c = FlowLayoutPanel5
                Case 5
                    c = FlowLayoutPanel6
            End Select

            For j = 0 To c.Controls.Count - 1
                ' Each child control is converted to the tile type through late binding. The
                ' stored value is its Tag, the E_GENERATORI value set in the constructor. Neither
                ' Visible nor Enabled is checked here, only Checked.
                z = c.Controls(j)
                If z.Checked Then
                    impianto.generatori_Scelte.Add(z.Tag)
                End If
            Next

        Next
    End Sub

    ''' <summary>
    ''' Narrows the step to heat-pump use by disabling the combustion panel and hiding the boiler,
    ''' gas/oil water-heater, district-heating and cogeneration tiles. ctrT13 is moved into ctrT11's
    ''' slot so the water-heater row shows no gap. Checked states are left as they were.
    ''' </summary>
    Public Sub SoloPDC()
        PanelCombustioone.Enabled = False
        ctrT11.Visible = False
        ctrT12.Visible = False
        ctrT13.Location = ctrT11.Location
        ctrT18.Visible = False
        ctrT20.Visible = False
    End Sub

    ''' <summary>
    ''' Each toggle first rebuilds the whole list through Registra and only then raises
    ''' SelectionChanged. This order matters because listeners read generatori_Scelte.
    ''' </summary>
    Private Sub CtrWizardImpianti_Archetipo1_Checked_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles ctrT1.Checked_Changed, ctrT10.Checked_Changed, ctrT2.Checked_Changed, ctrT3.Checked_Changed, ctrT4.Checked_Changed, ctrT5.Checked_Changed, ctrT6.Checked_Changed, ctrT7.Checked_Changed, ctrT9.Checked_Changed, ctrT22.Checked_Changed, ctrT23.Checked_Changed, ctrT8.Checked_Changed
        Registra()
        RaiseEvent SelectionChanged(Me, New System.EventArgs)
    End Sub
    ''' <summary>
    ''' Behaves like the handler above, for the remaining tiles. A tile must appear in one of the
    ''' two Handles clauses for its toggle to update the list immediately.
    ''' </summary>
    Private Sub CtrWizardImpianti_Archetipo10_Checked_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles _
        ctrT11.Checked_Changed _
        , ctrT12.Checked_Changed _
        , ctrT13.Checked_Changed _
        , ctrT15.Checked_Changed _
        , ctrT16.Checked_Changed _
        , ctrT18.Checked_Changed _
        , ctrT19.Checked_Changed _
        , ctrT20.Checked_Changed _
        , ctrT21.Checked_Changed
        Registra()
        RaiseEvent SelectionChanged(Me, New System.EventArgs)
    End Sub
End Class

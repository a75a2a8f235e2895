' Binds a heat-pump generator object (istanzaGeneratore) to the controls of this user control, in
' both directions. Mostra fills every combo, checkbox, text box and grid from the generator with
' the data listener suspended, then re-enables it and clears the modified flag. Helper loaders
' fill the combos and rebuild the correction and efficiency tables, sometimes from a scratch
' clPompaDiCalore built from the current inputs. The Registra methods copy grid and combo contents
' back into the generator. The efficiency grids share one layout that both directions rely on: row
' 1 holds the TCalda headers, column 0 holds the TFredda values, and data starts at row 2, column
' 1.
Imports TERMOLOG.Archivi.clPompaDiCalore
Imports TERMOLOG.Archivi.clGenerico

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Rebuilds the cold-source list from the fluid pairing in TipoFunz, so it must run after
    ''' TipoFunz reflects the current type. Each air pairing offers three air sources, each ground
    ''' pairing offers two terrain types, and each water pairing offers two or three water sources.
    ''' The list is cleared first so repeated calls do not pile up entries.
    ''' </summary>
    Private Sub CaricaSorgente()
        'On Error Resume Next
        cmbSorgenteFredda.Items.Clear()
        Select Case Me.TipoFunz
            Case E_FonteEnergia_Fluido.Aria_Aria, E_FonteEnergia_Fluido.Aria_Acqua
                cmbSorgenteFredda.Items.Add(clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AriaEsterna))
                cmbSorgenteFredda.Items.Add(clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AriaInternaDipClima))
                cmbSorgenteFredda.Items.Add(clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima))
            Case E_FonteEnergia_Fluido.Acqua_Aria, E_FonteEnergia_Fluido.Acqua_Acqua
                cmbSorgenteFredda.Items.Add(clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago))
                ' The AcquaRisulta source is offered only when the centrale's service is not C.
                ' With service C, a water pairing therefore shows two items instead of three.
                If Me.istanzaGeneratore.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                    cmbSorgenteFredda.Items.Add(clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AcquaRisulta))
                End If
                cmbSorgenteFredda.Items.Add(clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.Liquamiurbani))
            Case E_FonteEnergia_Fluido.Terreno_Aria, E_FonteEnergia_Fluido.Terreno_Acqua
                cmbSorgenteFredda.Items.Add(clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.TerrenoPerturbato))
                cmbSorgenteFredda.Items.Add(clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato))
        End Select

        ' Selects the first entry as the default. Mostra later sets the saved source by text.
        cmbSorgenteFredda.SelectedIndex = 0

        ' Only the label wording depends on the service: service C gets the Sorgente_esterna
        ' resource, and every other service gets Pozzo_freddo.
        Select Case Me.istanzaGeneratore.Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                lblSorgenteFredda.Text = My.Resources.Sorgente_esterna

            Case Else
                lblSorgenteFredda.Text = My.Resources.Pozzo_freddo
        End Select
    End Sub
    ''' <summary>
    ''' Fills the fuel combo and picks a default fuel by text. For a compression heat pump, the
    ''' endotermico checkbox decides which list is loaded. Every other category gets the
    ''' POMPACALORE_ASSORBIMENTO list with "Energia elettrica". Mostra overwrites the default
    ''' afterwards with the generator's saved Combustibile.
    ''' </summary>
    Public Sub CaricaCombustibiliNellaCombo()
        'On Error Resume Next
        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
            ' Checking chkEndotermico selects the POMPACALORE_ASSORBIMENTO list with an "Energia
            ' elettrica" default. Leaving it unchecked selects the POMPACALORE_COMPRESSIONE list
            ' with a "Metano" default.
            If Me.chkEndotermico.Checked Then
                clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.POMPACALORE_ASSORBIMENTO)
                cmbTipoCombustibile.Text = "Energia elettrica"
            Else
                clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.POMPACALORE_COMPRESSIONE)
                cmbTipoCombustibile.Text = "Metano"
            End If
        Else
            clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.POMPACALORE_ASSORBIMENTO)
            cmbTipoCombustibile.Text = "Energia elettrica"
        End If
    End Sub

    ''' <summary>
    ''' Switches the EER section between the full-load view and the extended view. The choice is
    ''' made by comparing the combo text with the string for A_pieno_carico.
    ''' </summary>
    Public Sub EER_Rispetto_Funzionamento()
        'On Error Resume Next
        Dim lOriginale As Boolean
        lOriginale = (cmbFunzionamentoPompa_RAFF.Text = RAFF_Funzionamento_DaEnumAString(E_RAFF_Funzionamento.A_pieno_carico))

        ' In the full-load case, grid rows 2 to 4 and the chart are hidden, and the panel shrinks.
        ' With lOriginale True, the height is 75 + 50 = 125. With lOriginale False, it is 145 + 50
        ' = 195.
        gridEER.HideRows(2) = lOriginale
        gridEER.HideRows(3) = lOriginale
        gridEER.HideRows(4) = lOriginale
        Me.CtrChartEER.Visible = Not lOriginale
        PanelEER.Height = IIf(lOriginale, 75, 145) + 50
    End Sub

    ''' <summary>
    ''' Hides the additional-documents subcontrol to give a reduced layout.
    ''' </summary>
    Public Sub Semplifica()
        CtrGEN_DatiAggiuntiviDocumenti1.Visible = False
    End Sub

    ''' <summary>
    ''' Loads the whole UI from istanzaGeneratore. The listener is suspended at the start and
    ''' reactivated only at the end, so the many programmatic control changes below happen while it
    ''' is inactive. FlipModificato(False) then leaves the control marked as unmodified.
    ''' </summary>
    Public Sub Mostra()
        'On Error Resume Next
        dataListener.SospendiListener()

        CtrGEN_DatiAggiuntiviDocumenti1.init(istanzaGeneratore)

        ' The endotermico checkbox is set before CaricaCombustibiliNellaCombo, because that method
        ' picks the fuel list from this checkbox.
        chkEndotermico.Checked = istanzaGeneratore.boolEndotermico
        CaricaTipologia()
        CaricaCombustibiliNellaCombo()
        initGrid(Me.gridCopGue)
        initGrid(Me.gridPutile)
        initGrid(Me.gridPTU)
        initGrid(Me.gridAUX)

        ' Each grid is initialised before any cell is written. Later loops index into the grid, so
        ' they rely on it having the expected shape.
        initGrid(gridEER)

        cmbTipologia.Text = FonteEnergia_Fluido_Da_Enum_a_String(istanzaGeneratore.Tipo_Fonte_Fluido)

        ' When boolHoAccumulo_2013 is set, index 0 (Con_Accumulo) is forced regardless of
        ' TipoPozzoCaldo_RISC. Otherwise the enum maps 0 to Con_Accumulo and 1 to Senza_Accumulo.
        If istanzaGeneratore.boolHoAccumulo_2013 Then
            cmbTipoPozzoCaldo.SelectedIndex = 0
        Else
            Select Case istanzaGeneratore.TipoPozzoCaldo_RISC
                Case E_Tipo_PozzoCaldo.Con_Accumulo
                    cmbTipoPozzoCaldo.SelectedIndex = 0
                Case E_Tipo_PozzoCaldo.Senza_Accumulo
                    cmbTipoPozzoCaldo.SelectedIndex = 1
            End Select
        End If

        ' The saved source is matched by display text. pUltimoIndexcmbSorgenteFredda remembers the
        ' resulting index, so a later selection change can be compared against it.
        cmbSorgenteFredda.Text = FonteEnergia_Da_Enum_a_String(istanzaGeneratore.FonteEnergia)
        Me.pUltimoIndexcmbSorgenteFredda = Me.cmbSorgenteFredda.SelectedIndex

        ' One design cold-source temperature is loaded into each of twelve text boxes, indexes 0
        ' to 11.
        txtTProgettoSorgenteFredda0.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(0)
        txtTProgettoSorgenteFredda1.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(1)
        txtTProgettoSorgenteFredda2.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(2)
        txtTProgettoSorgenteFredda3.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(3)
        txtTProgettoSorgenteFredda4.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(4)
        txtTProgettoSorgenteFredda5.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(5)
        txtTProgettoSorgenteFredda6.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(6)
        txtTProgettoSorgenteFredda7.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(7)
        txtTProgettoSorgenteFredda8.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(8)
        txtTProgettoSorgenteFredda9.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(9)
        txtTProgettoSorgenteFredda10.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(10)
        txtTProgettoSorgenteFredda11.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(11)
        ' TipoTerreno is stored one-based while the combo is zero-based. For example, TipoTerreno
        ' 1 selects index 0.
        cmbTipoTerreno.SelectedIndex = istanzaGeneratore.TipoTerreno - 1
        txtQuota.Value = istanzaGeneratore.QuotaInterramento
        cmbFunzionamentoPompa.SelectedIndex = istanzaGeneratore.TipoFunzionamento
        ' The two radio buttons are set as complements from the same flag, so exactly one of them
        ' ends up checked.
        RadioButtonCalcoloSemplificato.Checked = istanzaGeneratore.CalcoloSemplificatoCopGue
        RadioButtonCalcoloAnalitico.Checked = Not istanzaGeneratore.CalcoloSemplificatoCopGue
        chkSemplificatoLock.Locked = istanzaGeneratore.ValutazioneAutomaticaSemplificato
        Sistema_CalcoloSemplificato(False)
        txtPsempl.Value = istanzaGeneratore.PUtileSemplificato
        txtCOPRiscsempl.Value = istanzaGeneratore.CopGueSemplificato
        MostraEfficienze(istanzaGeneratore)
        txtTMin.Value = istanzaGeneratore.ThetaHCutOffMin
        txtTCutOffmax.Value = istanzaGeneratore.ThetaHCutOffMax
        txtWAux.Value = istanzaGeneratore.AusiliariElettrici_H_C

        ScriviCOPoGUE()

        TabControlCorrezione_Tabs()
        TabControlEfficienzaPotenze_Tabs()

        ' The Cc section is loaded only for compression pumps. The three radio buttons are
        ' mutually exclusive: CalcoloClimaUNI14825 overrides the other two, and otherwise
        ' CcDichiarato chooses between them.
        If istanzaGeneratore.TipoPompa = E_TipoPompa.Compressione Then
            RadioButtonCcDichiarato.Checked = istanzaGeneratore.CcDichiarato AndAlso Not istanzaGeneratore.CalcoloClimaUNI14825
            RadioButtonFCopDichiarato.Checked = Not istanzaGeneratore.CcDichiarato AndAlso Not istanzaGeneratore.CalcoloClimaUNI14825
            chkCcLock.Locked = istanzaGeneratore.ValutazioneAutomaticaCc

            RadioButtonCalcolo14825.Checked = istanzaGeneratore.CalcoloClimaUNI14825
            ' When the Cc value is not locked, the single txtCc box shows Cc for x_acqua and Cd
            ' for any other fluid. When it is locked, Sistema_Cc_Cd(True) takes over.
            If Not chkCcLock.Locked Then
                If istanzaGeneratore.FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua Then
                    txtCc.Value = istanzaGeneratore.Cc
                Else
                    txtCc.Value = istanzaGeneratore.Cd
                End If
            Else
                Sistema_Cc_Cd(True)
            End If
        End If
        txtAef.Value = istanzaGeneratore.AEF
        txtTCutOffmin.Value = istanzaGeneratore.ThetaCutOff
        txtCaricoMinimoMod.Value = istanzaGeneratore.CaricoMinimoModulazione

        initGrid(gridCCEndo)
        txtPercentualeRecuperabile.Value = istanzaGeneratore.PercentualeRecuperabile

        ' This overwrites the default fuel text set by CaricaCombustibiliNellaCombo with the saved
        ' fuel name.
        cmbTipoCombustibile.Text = istanzaGeneratore.Combustibile

        MostraCc14825(istanzaGeneratore)

        ' Each of these Mostra helpers has its own guard: MostraCc runs only for non-absorption
        ' pumps, MostraCd only for non-compression pumps, and MostraCdEndo only when endotermico
        ' is checked. Calling all of them is therefore harmless.
        MostraCc(istanzaGeneratore)
        MostraCd(istanzaGeneratore)
        MostraCdEndo(istanzaGeneratore)
        Sistema_Cc_Cd(False)

        ' These D_x_y combos, checkboxes and text boxes are one-to-one copies of the generator's
        ' RAFF_D_x_y fields.
        cmbD_1_1.SelectedIndex = istanzaGeneratore.RAFF_D_1_1
        chkD_1_2.Checked = istanzaGeneratore.RAFF_D_1_2
        txt_D_1_2.TextBox.Value = istanzaGeneratore.RAFF_D_1_2_L
        chkD_1_3.Checked = istanzaGeneratore.RAFF_D_1_3
        txt_D_1_3.TextBox.Value = istanzaGeneratore.RAFF_D_1_3_Perc
        chkD_1_4.Checked = istanzaGeneratore.RAFF_D_1_4
        txt_D_1_4.TextBox.Value = istanzaGeneratore.RAFF_D_1_4_Perc

        cmbD_2_1.SelectedIndex = istanzaGeneratore.RAFF_D_2_1
        chkD_2_2.Checked = istanzaGeneratore.RAFF_D_2_2
        txt_D_2_2.TextBox.Value = istanzaGeneratore.RAFF_D_2_2_L
        chkD_2_3.Checked = istanzaGeneratore.RAFF_D_2_3
        txt_D_2_3.TextBox.Value = istanzaGeneratore.RAFF_D_2_3_Perc
        chkD_2_4.Checked = istanzaGeneratore.RAFF_D_2_4
        txt_D_2_4.TextBox.Value = istanzaGeneratore.RAFF_D_2_4_Perc
        txt_D_2_4b.TextBox.Value = istanzaGeneratore.RAFF_D_2_4_Fatt
        chkD_2_5.Checked = istanzaGeneratore.RAFF_D_2_5
        txt_D_2_5.TextBox.Value = istanzaGeneratore.RAFF_D_2_5_Perc
        chkD_2_6.Checked = istanzaGeneratore.RAFF_D_2_6

        chk_D_3_1.Checked = istanzaGeneratore.RAFF_D_3_1
        txt_D_3_1.TextBox.Value = istanzaGeneratore.RAFF_D_3_1_Teta
        txt_D_3_1b.TextBox.Value = istanzaGeneratore.RAFF_D_3_1_Fatt
        chk_D_3_2.Checked = istanzaGeneratore.RAFF_D_3_2
        txt_D_3_2.TextBox.Value = istanzaGeneratore.RAFF_D_3_2_Perc
        chk_D_3_3.Checked = istanzaGeneratore.RAFF_D_3_3
        txt_D_3_3.TextBox.Value = istanzaGeneratore.RAFF_D_3_3_Perc
        chk_D_3_4.Checked = istanzaGeneratore.RAFF_D_3_4
        txt_D_3_4.TextBox.Value = istanzaGeneratore.RAFF_D_3_4_L

        chk_D_4_1.Checked = istanzaGeneratore.RAFF_D_4_1
        txt_D_4_1.TextBox.Value = istanzaGeneratore.RAFF_D_4_1_Teta
        txt_D_4_1b.TextBox.Value = istanzaGeneratore.RAFF_D_4_1_Fatt
        chk_D_4_2.Checked = istanzaGeneratore.RAFF_D_4_2
        txt_D_4_2.TextBox.Value = istanzaGeneratore.RAFF_D_4_2_Perc
        chk_D_4_3.Checked = istanzaGeneratore.RAFF_D_4_3
        txt_D_4_3.TextBox.Value = istanzaGeneratore.RAFF_D_4_3_Teta
        txt_D_4_3b.TextBox.Value = istanzaGeneratore.RAFF_D_4_3_Fatt
        chk_D_4_4.Checked = istanzaGeneratore.RAFF_D_4_4
        txt_D_4_4.TextBox.Value = istanzaGeneratore.RAFF_D_4_4_Perc

        chk_D_4_5.Checked = istanzaGeneratore.RAFF_D_4_5

        'EER
        gridEER.RowCount = istanzaGeneratore.RAFF_FCEER.Length
        ' The grid is one-based while the RAFF arrays are zero-based, so grid row i shows element
        ' i-1. Column 1 is formatted with N0, column 2 with N3, and columns 3 and 4 with N1. For
        ' example, RAFF_EER(0) = 2.5 appears in row 1, column 2 as "2.500".
        For i As Integer = 1 To gridEER.RowCount
            gridEER.Item(i, 1).CellValue = istanzaGeneratore.RAFF_FCEER(i - 1).ToString("N0")
            gridEER.Item(i, 2).CellValue = istanzaGeneratore.RAFF_EER(i - 1).ToString("N3")
            gridEER.Item(i, 3).CellValue = istanzaGeneratore.RAFF_T1EER(i - 1).ToString("N1")
            gridEER.Item(i, 4).CellValue = istanzaGeneratore.RAFF_T2EER(i - 1).ToString("N1")
        Next

        txtPnominale.TextBox.Value = istanzaGeneratore.PUtileNominale
        txtCOPRisc.TextBox.Value = istanzaGeneratore.CopGueNominale
        txtPMacchinaFrigo.TextBox.Value = istanzaGeneratore.RAFF_PotNom
        txtGUERaff.TextBox.Value = istanzaGeneratore.RAFF_GUE
        txtCdRaff.Value = istanzaGeneratore.RAFF_Cd
        chkImponiCdRaff.Checked = istanzaGeneratore.RAFF_Imponi_Cd
        cmbFunzionamentoPompa_RAFF.Text = clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(istanzaGeneratore.RAFF_Funzionamento)

        ' The EER chart is emptied before Grafico redraws it, so old series do not remain.
        Me.CtrChartEER.SvuotaGrafico()

        Grafico()

        ' Visibility and panel heights are fixed only after every value is in place. The listener
        ' is re-enabled last of all.
        Controlli_Visibili()
        sistemaAltezzaPanelTabelle()
        dataListener.AttivaListener()
        Me.FlipModificato(False)
    End Sub

    ''' <summary>
    ''' Rebuilds the correction table only when the Cc-dichiarato mode is selected. It dispatches on
    ''' the generator's pump type: compression goes to CreaTabella_Cc and absorption goes to
    ''' CreaTabella_Cd.
    ''' </summary>
    Private Sub CreaTabella_Cc_Cd()
        'On Error Resume Next
        If Not RadioButtonCcDichiarato.Checked Then Exit Sub

        If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then CreaTabella_Cc()
        If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento Then CreaTabella_Cd()
    End Sub

    ''' <summary>
    ''' Builds a temporary compression pump from the current UI inputs (operating mode, minimum
    ''' modulation load, fluid and the txtCc value), computes its Cc table and displays it.
    ''' istanzaGeneratore itself is not changed here.
    ''' </summary>
    Private Sub CreaTabella_Cc()
        'On Error Resume Next
        Dim LaPompaCaricoParametriniYC As New clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        LaPompaCaricoParametriniYC.TipoFunzionamento = cmbFunzionamentoPompa.SelectedIndex
        LaPompaCaricoParametriniYC.CaricoMinimoModulazione = txtCaricoMinimoMod.Value
        LaPompaCaricoParametriniYC.FluidoPompa = Me.Fluido
        ' The same txtCc box feeds Cc for the x_acqua fluid and Cd for any other fluid, mirroring
        ' how Mostra fills it.
        If LaPompaCaricoParametriniYC.FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua Then
            LaPompaCaricoParametriniYC.Cc = txtCc.Value
        Else
            LaPompaCaricoParametriniYC.Cd = txtCc.Value
        End If

        LaPompaCaricoParametriniYC.CreaTabellaCcCompressione()

        MostraCc(LaPompaCaricoParametriniYC)
    End Sub

    ''' <summary>
    ''' Builds a temporary direct-fired absorption pump from the selected operating mode only,
    ''' computes its Cd table and shows it. The generator is not modified.
    ''' </summary>
    Private Sub CreaTabella_Cd()
        'On Error Resume Next
        Dim pdc As New clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        pdc.TipoFunzionamento = cmbFunzionamentoPompa.SelectedIndex
        pdc.CreaTabellaCdAssorbimento()

        MostraCd(pdc)
    End Sub

    ''' <summary>
    ''' Writes ten correction factors, aCc(0) to aCc(9), into rows 1 to 10 of column 1. The guard
    ''' checks istanzaGeneratore's pump type, not the type of the LaPompa argument.
    ''' </summary>
    Private Sub MostraCc(ByVal LaPompa As clPompaDiCalore)
        'On Error Resume Next
        If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento Then Exit Sub
        initGrid(gridCc)
        For i As Integer = 1 To 10
            Me.gridCc(1, i).CellValue = LaPompa.aCc(i - 1)
        Next
    End Sub

    ''' <summary>
    ''' Writes ten factors, aCd(0) to aCd(9), into rows 1 to 10 of column 1. The guard again uses
    ''' istanzaGeneratore's type: compression pumps skip it.
    ''' </summary>
    Private Sub MostraCd(ByVal LaPompa As clPompaDiCalore)
        'On Error Resume Next
        If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then Exit Sub
        initGrid(gridCd)
        For i As Integer = 1 To 10
            Me.gridCd(1, i).CellValue = LaPompa.aCd(i - 1)
        Next
    End Sub

    ''' <summary>
    ''' Fills a 3 by 2 grid from aCcEndo, shifting both indexes by one. For example, aCcEndo(2,1)
    ''' lands in cell (3,2).
    ''' </summary>
    Private Sub MostraCdEndo(ByVal LaPompa As clPompaDiCalore)
        'On Error Resume Next
        If Not chkEndotermico.Checked Then Exit Sub

        initGrid(gridCCEndo)
        For i As Integer = 1 To 3
            For j As Integer = 1 To 2
                Me.gridCCEndo(i, j).CellValue = LaPompa.aCcEndo(i - 1, j - 1)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows one grid row per TRif entry. Columns 2 to 7 hold PLR, PUtile, CopParziale, CopPieno,
    ''' CR and fCOP. Any cell whose text is exactly "0" is rewritten as "0.00" so zeros show with
    ''' two decimals.
    ''' </summary>
    Private Sub MostraCc14825(ByVal LaPompa As clPompaDiCalore)
        'On Error Resume Next
        initGrid(grid14825)

        For i As Integer = 0 To LaPompa.DatiCalcoloUNI14825.TRif.Length - 1
            Me.grid14825(2, (i + 1)).Text = LaPompa.DatiCalcoloUNI14825.PLR(i)
            Me.grid14825(3, (i + 1)).Text = LaPompa.DatiCalcoloUNI14825.PUtile(i)
            Me.grid14825(4, (i + 1)).Text = LaPompa.DatiCalcoloUNI14825.CopParziale(i)
            Me.grid14825(5, (i + 1)).Text = LaPompa.DatiCalcoloUNI14825.CopPieno(i)
            Me.grid14825(6, (i + 1)).Text = LaPompa.DatiCalcoloUNI14825.CR(i)
            Me.grid14825(7, (i + 1)).Text = LaPompa.DatiCalcoloUNI14825.fCOP(i)
            For j As Integer = 2 To 7
                If Me.grid14825(j, (i + 1)).Text = "0" Then Me.grid14825(j, (i + 1)).Text = "0.00"
            Next
        Next
    End Sub

    ''' <summary>
    ''' Performs the reverse of MostraCc14825, with the same row and column mapping. It relies on
    ''' the grid having at least TRif.Length data rows, and each cell text is converted implicitly
    ''' to the array's element type.
    ''' </summary>
    Private Sub RegistraCc14825()
        'On Error Resume Next

        For i As Integer = 0 To istanzaGeneratore.DatiCalcoloUNI14825.TRif.Length - 1
            istanzaGeneratore.DatiCalcoloUNI14825.PLR(i) = Me.grid14825(2, (i + 1)).Text
            istanzaGeneratore.DatiCalcoloUNI14825.PUtile(i) = Me.grid14825(3, (i + 1)).Text
            istanzaGeneratore.DatiCalcoloUNI14825.CopParziale(i) = Me.grid14825(4, (i + 1)).Text
            istanzaGeneratore.DatiCalcoloUNI14825.CopPieno(i) = Me.grid14825(5, (i + 1)).Text
            istanzaGeneratore.DatiCalcoloUNI14825.CR(i) = Me.grid14825(6, (i + 1)).Text
            istanzaGeneratore.DatiCalcoloUNI14825.fCOP(i) = Me.grid14825(7, (i + 1)).Text
        Next
    End Sub

    ''' <summary>
    ''' Fills four grids with the same layout. Matrix element (row, col) goes to grid cell (row + 2,
    ''' col + 1), formatted to three decimals and centred. For example, with three TFredda and two
    ''' TCalda values, CopGue(2,1) appears at cell (4,2).
    ''' Registra_TFredda_TCalda_CopGue_PUtile_PTU_PAux reads the cells back with the same offsets.
    ''' </summary>
    Private Sub MostraEfficienze(ByVal LaPompa As clPompaDiCalore)
        'On Error Resume Next
        Dim row As Integer
        Dim col As Integer

        For row = 0 To LaPompa.TFredda.Count - 1
            For col = 0 To LaPompa.TCalda.Count - 1
                Me.gridCopGue(row + 2, col + 1).Text = LaPompa.CopGue(row, col).ToString("0.000")
                Me.gridCopGue(row + 2, col + 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next
        Next row

        For row = 0 To LaPompa.TFredda.Count - 1
            For col = 0 To LaPompa.TCalda.Count - 1
                Me.gridPutile(row + 2, col + 1).Text = LaPompa.PUtile(row, col).ToString("0.000")
                Me.gridPutile(row + 2, col + 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next
        Next row

        For row = 0 To LaPompa.TFredda.Count - 1
            For col = 0 To LaPompa.TCalda.Count - 1
                Me.gridPTU(row + 2, col + 1).Text = LaPompa.PTU(row, col).ToString("0.000")
                Me.gridPTU(row + 2, col + 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next
        Next row

        For row = 0 To LaPompa.TFredda.Count - 1
            For col = 0 To LaPompa.TCalda.Count - 1
                Me.gridAUX(row + 2, col + 1).Text = LaPompa.PAux(row, col).ToString("0.000")
                Me.gridAUX(row + 2, col + 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next
        Next row

        ' aggiungo un piccolo controllo... l'altezza dei pannelli deve essere quella delle tabelle...
        sistemaAltezzaPanelTabelle()
    End Sub

    ''' <summary>
    ''' The source and fluid are stored first, so handlers of Energia_Cambiata read the updated
    ''' values from the generator.
    ''' </summary>
    Private Sub RegistraEnergia()
        'On Error Resume Next
        Registra_FonteEnergia_FluidoPompa()

        RaiseEvent Energia_Cambiata()
    End Sub

    ''' <summary>
    ''' Converts the combo selections, through the Sorgente and Fluido properties, into the
    ''' generator's FonteEnergia and FluidoPompa.
    ''' </summary>
    Private Function Registra_FonteEnergia_FluidoPompa()
        'On Error Resume Next
        istanzaGeneratore.FonteEnergia = Me.Sorgente
        istanzaGeneratore.FluidoPompa = Me.Fluido
    End Function

    Private Function Registra_Endotermico()
        ' On Error Resume Next
        istanzaGeneratore.boolEndotermico = chkEndotermico.Checked
    End Function

    ''' <summary>
    ''' Rebuilds the temperature axes and the four performance matrices from the grids. TFredda is
    ''' read from column 0, rows 2 to RowCount. TCalda is read from row 1, starting at column 1 and
    ''' stopping at the first empty header. CDbl raises an exception on any non-numeric cell.
    ''' </summary>
    Private Function Registra_TFredda_TCalda_CopGue_PUtile_PTU_PAux() As Boolean
        ' On Error Resume Next
        Dim i As Integer

        istanzaGeneratore.TFredda = New List(Of Double)

        For i = 2 To Me.gridCopGue.RowCount
            istanzaGeneratore.TFredda.Add(CDbl(gridCopGue(i, 0).Text))
        Next

        istanzaGeneratore.TCalda = New List(Of Double)

        For i = 1 To Me.gridCopGue.ColCount
            ' Stopping at the first blank header means trailing empty columns are not counted. For
            ' example, headers 35, 45 and blank give a TCalda count of 2.
            If String.IsNullOrEmpty(gridCopGue(1, i).Text) Then Exit For
            istanzaGeneratore.TCalda.Add(CDbl(gridCopGue(1, i).Text))
        Next
        ' A failed temperature check only shows an informational message with an optional help
        ' link. Saving continues regardless.
        If Not istanzaGeneratore.ControllaTemperaturePCaldo(True) Then
            Using LogicalMsg As New RensaTra.Controlli.LogicalMsgBox("Non hai specificato abbastanza condizioni di temperatura per il fluido termovettore. Se i dati di potenza e COP che hai fornito non coprono tutte le temperature di funzionamento del tuo impianto potresti ottenere risultati non corretti.", "APPROFONDISCI", "OK", RensaTra.Controlli.LogicalMsgBox.MsgBoxStyle.Information)
                If LogicalMsg.ShowDialog() = DialogResult.OK Then
                    Process.Start("https://www.heatdocs.example/faq.aspx?faq=750")
                End If
            End Using
        End If

        ' The ReDim sizes come from the counts just read, so the matrices always match the axes.
        ' Any previous matrix contents are discarded.
        ReDim istanzaGeneratore.CopGue(istanzaGeneratore.TFredda.Count - 1, istanzaGeneratore.TCalda.Count - 1)
        ReDim istanzaGeneratore.PUtile(istanzaGeneratore.TFredda.Count - 1, istanzaGeneratore.TCalda.Count - 1)
        ReDim istanzaGeneratore.PTU(istanzaGeneratore.TFredda.Count - 1, istanzaGeneratore.TCalda.Count - 1)
        ReDim istanzaGeneratore.PAux(istanzaGeneratore.TFredda.Count - 1, istanzaGeneratore.TCalda.Count - 1)

        ' Uses the same +2 row and +1 column offsets as MostraEfficienze, so all four grids must
        ' share the layout of gridCopGue.
        For row = 0 To istanzaGeneratore.TFredda.Count - 1
            For col = 0 To istanzaGeneratore.TCalda.Count - 1
                istanzaGeneratore.CopGue(row, col) = CDbl(gridCopGue.Item(row + 2, col + 1).Text)
                istanzaGeneratore.PUtile(row, col) = CDbl(gridPutile.Item(row + 2, col + 1).Text)
                istanzaGeneratore.PTU(row, col) = CDbl(gridPTU.Item(row + 2, col + 1).Text)
                istanzaGeneratore.PAux(row, col) = CDbl(gridAUX.Item(row + 2, col + 1).Text)
            Next
        Next

        ' The function returns True on every path that completes, including when the temperature
        ' check fails.
        Return True
    End Function


End Class

' Edits the water-based heating distribution of one plant system, or of one secondary or tertiary
' branch of a heated zone, and writes the choices back to the building model. New_Load is the
' entry point. It stores the keys, picks up the distribution object, fills the combos, decides
' which of the three expandable panels to show, and then loads the values through Mostra. A
' change-tracking listener and the pModificato flag together drive the Modificato property. The
' Come field chooses between the system's own data and data read from and written to the heated
' zone's database record. Registra saves only the panels that PreparaForm made visible.
Imports Termolog.Archivi.Edificio
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class ctrIMPIANTO_Distribuzione_H_Acqua

#Region "Variabili"
    ''' <summary>
    ''' Branch GUID for the secondary and tertiary modes; it is set by New_Load and used to find the
    ''' branch and its tubing.
    ''' </summary>
    Private pGUID_Ram_H_2013 As String = ""
    ''' <summary>
    ''' Heated-zone ID used to read the zone record and to own the tubing created in secondary and
    ''' tertiary mode.
    ''' </summary>
    Private pIDZR As Integer = Nothing
    ''' <summary>
    ''' GUID of the plant system; Carica uses it to look up the system and its distribution object.
    ''' </summary>
    Private pguidSI As String = ""
    ''' <summary>
    ''' Distribution object of the system found in Carica; the tabular values, primary analytic
    ''' settings, flow and head are read from and written to it directly.
    ''' </summary>
    Private pDistribuzioneIdronicaH As TERMOLOG.Archivi.cl_Distribuzione_SI_Acqua_H_C
    ''' <summary>
    ''' Working tubing collection shown in the grid; Mostra replaces it with an empty one and
    ''' MostraAnalitico points it at the collection for the current mode.
    ''' </summary>
    Private pTubazioni As TERMOLOG.Archivi.clCollezioneTubazioni
    ''' <summary>
    ''' Visibility flags set by PreparaForm. Mostra reads them to decide which sections to load, and
    ''' Registra reads them to decide which to save.
    ''' </summary>
    Private pSI_ExpandablePanelTabellare As Boolean = True
    Private pSI_ExpandablePanelAnalitico As Boolean = True
    Private pSI_ExpandablePanelFabbisogniAusiliariElettrici As Boolean = True

    'Creazione listener
    Private pModificato As Boolean
    ''' <summary>
    ''' Tracks edits in the three registered panels; it is suspended while values are loaded by code
    ''' so that loading does not count as a user change.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
#End Region

#Region "Proprietà"

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' The control counts as modified if the listener saw an edit, if code set pModificato,
            ' or if the embedded auxiliary-requirements control reports a change.
            Return dataListener.IsDataChanged OrElse pModificato OrElse Me.CtrIMPIANTO_Distribuzione_FabbEl1.Modificato
        End Get
    End Property

    ''' <summary>
    ''' Column indices of GridTubazioni; column 0 is hidden and Item holds each row's position in
    ''' pTubazioni.
    ''' </summary>
    Private Enum E_COL_TUBO
        Descrizione = 1
        Lunghezza = 2
        Diametro = 3
        Disposizione = 4
        U = 5
        Item = 6
    End Enum

    ''' <summary>
    ''' Selects which data this control edits: the system or primary distribution, or the secondary
    ''' or tertiary distribution of a zone branch.
    ''' </summary>
    Public Enum E_COME

        ''' <summary>
        ''' contiene dati relativi a: primari o SI
        ''' </summary>
        E_DISTRIBUZIONE_PRIMARIO_o_SI_H

        ''' <summary>
        ''' contiene dati relativi a: Secondari di zona riscaldata di ram
        ''' </summary>
        E_DISTRIBUZIONE_SECONDARIO_2013

        ''' <summary>
        ''' contiene dati relativi a: Terziari di zona riscaldata di ram
        ''' </summary>
        E_DISTRIBUZIONE_TERZIARIO_2013
    End Enum
    ''' <summary>
    ''' Set by New_Load before any loading, because almost every load and save step branches on it.
    ''' </summary>
    Public Come As E_COME
#End Region


    ''' <summary>
    ''' Registers the panels with the listener and keeps it suspended while combos and images are
    ''' set up, so that this setup is not seen as an edit.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Me.dataListener = New RensaTra.Controlli.DataChangeListener
        dataListener.RegistraControllo(ExpandablePanelTabellare)
        dataListener.RegistraControllo(ExpandablePanelAnalitico)
        dataListener.RegistraControllo(ExpandablePanelFabbisogniAusiliariElettrici)
        dataListener.SospendiListener()

        Me.ToolStrip1.Renderer = New MyRendererToolbarPiatta
        Me.NewToolStripButton.Image = My.Resources.aggiungi_16
        Me.OpenToolStripButton.Image = My.Resources.Resources.modifica_16
        Me.CopyToolStripButton.Image = My.Resources.Resources.duplica_16
        Me.PasteToolStripButton.Image = My.Resources.Resources.elimina_16

        ' Each expandable panel is set up through the shared ribbon helper before PreparaForm
        ' sizes and shows it.
        Call RibbonControl.initExpandable(ExpandablePanelTabellare, True, False, True)
        Call RibbonControl.initExpandable(ExpandablePanelAnalitico, True, False, True)
        Call RibbonControl.initExpandable(ExpandablePanelFabbisogniAusiliariElettrici, True, False, True)

        Call HelperTextBox.InitNumericTextbox(txtEtaD, 1, 3, 0)
        Call HelperTextBox.InitNumericTextbox(txtEtaDCorretto, 1, 3, 0)
        Call HelperTextBox.InitNumericTextbox(txtT_f_des_sc, 100, 1, 0)
        tipRegolazioneDiAmbiente.SetMsgTip(Programma.File_Tooltip, "000070_ClimaInv_DistribuzioneIdroAnalitica", Programma.Folder_ImmaginiHelp)

        ' The item order matters: index 0 means constant flow and supply temperature when saved
        ' and loaded by the analytic section.
        cmbRegolazioneRetePrimaria.Items.Add("Portata e temperatura di mandata costanti")
        cmbRegolazioneRetePrimaria.Items.Add("Portata costante e temperatura di mandata variabile")
        Me.cmbRegolazioneRetePrimaria.SelectedIndex = 0
        Me.cmbRegolazioneRetePrimaria.DropDownWidth = 350

        ' Index 0 means fixed temperature in both generation combos; the two are kept in step by
        ' their SelectedIndexChanged handlers.
        cmbSistemaGenerazione.Items.Add("Temperatura fissa")
        cmbSistemaGenerazione.Items.Add("Temperatura variabile")

        cmbSistemaGenerazioneTabellare.Items.Add("Temperatura fissa")
        cmbSistemaGenerazioneTabellare.Items.Add("Temperatura variabile")

        dataListener.AttivaListener()

    End Sub
    ''' <summary>
    ''' Fills the plant-type combo with two entries whose order must match the index branches in
    ''' cmbImpianto_SelectedIndexChanged and CalcolaEtaD; the texts depend on whether heating is
    ''' centralised.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next
        cmbImpianto.Items.Clear()
        cmbTipoDistribuzione.Items.Clear()

        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            cmbImpianto.Items.Add("Impianto unifamiliari a zone in edificio condominiale")
            cmbImpianto.Items.Add("Distribuzione orizzontale nel cantinato")
        Else
            cmbImpianto.Items.Add("Impianto autonomi con generatore unifamiliare in edificio condominiale")
            cmbImpianto.Items.Add("Impianto autonomi in edificio singolo (1 piano)")
        End If


        ' Item order matches the cases in CorreggiEtaD, where index 0 applies no correction.
        cmbFattoreCorrezioneEtaD.Items.Clear()
        cmbFattoreCorrezioneEtaD.Items.Add("- Nessuna correzione -")
        cmbFattoreCorrezioneEtaD.Items.Add("Impianto a radiatori a temperatura variabile (70°C/55°C)")
        cmbFattoreCorrezioneEtaD.Items.Add("Impianto a ventilconvettori (55°C/45°C)")
        cmbFattoreCorrezioneEtaD.Items.Add("Impianto a pannellii (30°C/35°C)")
    End Sub

#Region "New_Load"

    ''' <summary>
    ''' Loads the control for one system or branch. Carica must run first because PreparaForm and
    ''' Mostra use pDistribuzioneIdronicaH, and CaricaCombo must run before Mostra so that stored
    ''' indices can be selected.
    ''' </summary>
    Public Sub New_Load(ByVal _guidSI As String, ByVal _Come As E_COME, ByVal _IDZR As Integer, ByVal _GUID_Ram_H_2013 As String)
        On Error Resume Next

        ' With On Error Resume Next, a failing step does not stop the sequence; the remaining
        ' steps still run.
        dataListener.SospendiListener()

        Come = _Come
        pguidSI = _guidSI
        pIDZR = _IDZR
        pGUID_Ram_H_2013 = _GUID_Ram_H_2013

        Call Carica()
        Call CaricaCombo()

        Call PreparaForm()

        Call Mostra()

        ' FlipModificato does nothing while the listener reports IsSospeso, so the final reset
        ' comes after AttivaListener; the reset inside Mostra is skipped during loading.
        dataListener.AttivaListener()
        Call FlipModificato(False)
    End Sub
    ''' <summary>
    ''' Finds the system by pguidSI three times: once for its distribution object and twice for the
    ''' name appended to the panel titles.
    ''' </summary>
    Private Sub Carica()
        On Error Resume Next

        pDistribuzioneIdronicaH = ClGlobal.edificio.SistemiImpiantistici_H.Find(pguidSI).DistribuzioneIdronica

        Me.ExpandablePanelTabellare.Text = My.Resources.Sistema_di_distribuzione_tabel + ClGlobal.edificio.SistemiImpiantistici_H.Find(pguidSI).Nome
        Me.ExpandablePanelAnalitico.Text = My.Resources.Sistema_di_distribuzione_anali + ClGlobal.edificio.SistemiImpiantistici_H.Find(pguidSI).Nome

    End Sub
    ''' <summary>
    ''' Turns the distribution kind reported for heating into the three panel flags, then shows,
    ''' expands and sizes each panel.
    ''' </summary>
    Private Sub PreparaForm()
        On Error Resume Next

        Me.Panel2012.Visible = False


        ' Solo_Tabellare shows the tabular panel only in primary mode, so in secondary or tertiary
        ' mode neither distribution panel appears. Solo_Dettagliata shows only the analytic panel.
        ' Tabellare_piu_Dettagliata shows both in primary mode and only the analytic panel
        ' otherwise.
        Select Case pDistribuzioneIdronicaH.QualeDistribuzione(E_SERVIZIO.H, ClGlobal.prog)

            Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Tabellare
                pSI_ExpandablePanelTabellare = (Come = E_COME.E_DISTRIBUZIONE_PRIMARIO_o_SI_H)
                pSI_ExpandablePanelAnalitico = False

            Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Dettagliata
                pSI_ExpandablePanelTabellare = False
                pSI_ExpandablePanelAnalitico = True

            Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Tabellare_piu_Dettagliata
                pSI_ExpandablePanelTabellare = (Come = E_COME.E_DISTRIBUZIONE_PRIMARIO_o_SI_H)
                pSI_ExpandablePanelAnalitico = True

        End Select

        ' The auxiliary electrical panel is shown in every mode.
        Me.pSI_ExpandablePanelFabbisogniAusiliariElettrici = True

        ' Only one of the primary and secondary subpanels is visible at a time; in tertiary mode
        ' both are hidden.
        PanelPrimario_2014.Visible = (Come = E_COME.E_DISTRIBUZIONE_PRIMARIO_o_SI_H)
        PanelSecondario_2014.Visible = (Come = E_COME.E_DISTRIBUZIONE_SECONDARIO_2013)
        Call Visualizza_Fabbisogni_ausiliari_elettrici_chkPompaInAmbienteRiscaldato()

        Me.ExpandablePanelTabellare.Visible = pSI_ExpandablePanelTabellare
        If pSI_ExpandablePanelTabellare Then
            Me.ExpandablePanelTabellare.Expanded = True
            ' The panel height is the title bar plus the bottom edge of its last inner panel, so
            ' the expanded panel fits its content exactly.
            Me.ExpandablePanelTabellare.Height = Me.ExpandablePanelTabellare.TitleHeight + Me.Panel7.Bottom
        End If

        Me.ExpandablePanelAnalitico.Visible = pSI_ExpandablePanelAnalitico
        If pSI_ExpandablePanelAnalitico Then
            Me.ExpandablePanelAnalitico.Expanded = True
            Me.ExpandablePanelAnalitico.Height = Me.ExpandablePanelAnalitico.TitleHeight + Me.PanelGridTubazioni.Bottom
        End If

        Me.ExpandablePanelFabbisogniAusiliariElettrici.Visible = pSI_ExpandablePanelFabbisogniAusiliariElettrici
        If pSI_ExpandablePanelFabbisogniAusiliariElettrici Then
            Me.ExpandablePanelFabbisogniAusiliariElettrici.Expanded = True
            Me.ExpandablePanelFabbisogniAusiliariElettrici.Height = Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleHeight + Me.Panel8.Bottom
        End If

    End Sub

#End Region

#Region "Griglia_Tubazioni"


    ''' <summary>
    ''' Rebuilds the tubing grid from scratch with one header row and six columns whose indices
    ''' match E_COL_TUBO. Mostra_Tubazioni calls it before every refill.
    ''' </summary>
    Private Sub InizializzaTabellaTubazioni()
        On Error Resume Next

        Call Griglia.initGriglia(GridTubazioni, System.Drawing.Color.White, New Syncfusion.Drawing.BrushInfo(Drawing.Color.FromArgb(255, 255, 255)))
        Call Griglia.GrigliaDefaultAlignRight(GridTubazioni)
        Call Griglia.PulisciGriglia(GridTubazioni)

        ' Horizontal scrolling is disabled because ResizeGridTubazioni sizes the columns to fill
        ' the grid width.
        GridTubazioni.HScrollBar.Maximum = 1
        If Not GridTubazioni.HScrollBar.InnerScrollBar Is Nothing Then GridTubazioni.HScrollBar.InnerScrollBar.Visible = False
        GridTubazioni.HScrollPixel = False
        GridTubazioni.HorizontalThumbTrack = False
        GridTubazioni.HScrollIncrement = 0

        GridTubazioni.DefaultRowHeight = 20
        GridTubazioni.Font = Programma.fontNuovoTabelle

        GridTubazioni.NumberedRowHeaders = False

        GridTubazioni.HideCols.SetRange(0, 0, True)
        ' Column 0 stays hidden as the row header. Columns 1 to 5 are shown, and column 6 is
        ' hidden below.
        GridTubazioni.ColCount = 6

        GridTubazioni.RowCount = 1

        GridTubazioni(0, 1).Text = My.Resources.Descrizione
        GridTubazioni.ColStyles(1).CellValueType = GetType(String)
        GridTubazioni.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridTubazioni(0, 2).Text = "L [m]"
        GridTubazioni.ColStyles(2).CellValueType = GetType(Single)
        GridTubazioni.ColStyles(2).Format = "0.00"

        GridTubazioni(0, 3).Text = "Ø [mm]"
        GridTubazioni.ColStyles(3).CellValueType = GetType(Single)
        GridTubazioni.ColStyles(3).Format = "0"
        GridTubazioni(0, 4).Text = My.Resources.Disposizione
        GridTubazioni.ColStyles(4).CellValueType = GetType(String)
        GridTubazioni.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridTubazioni(0, 5).Text = "U [W/(mK)]"
        GridTubazioni.ColStyles(5).CellValueType = GetType(String)

        GridTubazioni(0, 6).Text = "Item"
        GridTubazioni.ColStyles(6).CellValueType = GetType(Integer)
        ' The hidden Item column stores each row's index into pTubazioni; the edit, duplicate and
        ' delete routines read it to find the pipe.
        GridTubazioni.HideCols.SetRange(6, 6, True)

        GridTubazioni(0, 1).Borders.Left = Griglia.bordoHeader

        ' With the Static cell type the cells are shown but not typed into, so pipes change only
        ' through the frm_Tubo dialog.
        GridTubazioni.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        GridTubazioni.RowStyles(0).Font.Bold = True
        GridTubazioni.RowStyles(0).TextColor = System.Drawing.Color.Gray


    End Sub
    ''' <summary>
    ''' Gives fixed widths to four columns and the rest to the description. For example, with a grid
    ''' 900 px wide and a 17 px scroll bar, the description gets 900 - 470 - 17 - 2 = 411 px, where
    ''' 470 is the sum 70 + 70 + 250 + 80.
    ''' </summary>
    Private Sub ResizeGridTubazioni()
        On Error Resume Next

        ' The grid is hidden while the widths change and shown again afterwards.
        GridTubazioni.Visible = False

        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Descrizione, GridTubazioni.Width - 470 - SystemInformation.VerticalScrollBarWidth - 2)
        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Lunghezza, 70)
        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Diametro, 70)
        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Disposizione, 250)
        GridTubazioni.ColWidths.SetSize(E_COL_TUBO.U, 80)

        GridTubazioni.Visible = True

    End Sub
#End Region

#Region "Distribuzione Primaria Tabellare"


    ''' <summary>
    ''' Rebuilds the distribution-type and insulation combos, and the building-height combo, for the
    ''' chosen plant type. Clearing them leaves no selection, so CalcolaEtaD gives 0 until the user
    ''' picks again.
    ''' </summary>
    Private Sub cmbImpianto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImpianto.SelectedIndexChanged
        On Error Resume Next

        cmbTipoDistribuzione.Enabled = True
        cmbTipoDistribuzione.Items.Clear()

        cmbIsolamentoDistribuzione.Enabled = True
        cmbIsolamentoDistribuzione.Items.Clear()

        ' The height combo is disabled before it is cleared, so its change handler skips the
        ' recalculation while the list is emptied.
        cmbAltezzaEdificio.Enabled = False
        cmbAltezzaEdificio.Items.Clear()


        ' The item lists below must stay in the order CalcolaEtaD expects, because the lookup uses
        ' only the indices.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            Select Case cmbImpianto.SelectedIndex

                Case 0
                    '"Impianto unifamiliari a zone in edificio condominiale"
                    cmbTipoDistribuzione.Items.Add("Impianto a zone al piano intermedio")
                    cmbTipoDistribuzione.Items.Add("Impianto a zone al piano terreno su locali non riscaldati e terreno con distribuzione monotubo")
                    cmbTipoDistribuzione.Items.Add("Impianto a zone al piano terreno su locali non riscaldati e terreno con distribuzione a collettori")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento con spessori conformi alle prescrizioni del DPR 412/93")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento scadente o inesistente in impianti realizzati antecedentemente all'entrata in vigore del DPR 412/93")

                Case 1  '"Distribuzione orizzontale nel cantinato"
                    cmbTipoDistribuzione.Items.Add("Montanti non isolati correnti nell'intercapedine dei muri esterni")
                    cmbTipoDistribuzione.Items.Add("Montanti non isolati correnti in traccia nel lato interno delle pareti esterne")
                    cmbTipoDistribuzione.Items.Add("Montanti non isolati correnti nelle pareti interne")

                    cmbIsolamentoDistribuzione.Items.Add("Isolamento con spessori conformi alle prescrizioni del DPR 412/93")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento discreto, di spessore non necessariamente conforme alle prescrizioni del DPR 412/93, ma eseguito con cura e protetto da uno strato di gesso, plastica o alluminio")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento medio, con materiali vari (mussola di cotone, coppelle) non fissati stabilmente da nuo stratoo protettivo")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento insufficiente, gravemente deteriorato o inesistente")

                    ' Building height is used only for the centralised basement-distribution case;
                    ' it is the only branch that enables this combo.
                    cmbAltezzaEdificio.Enabled = True
                    cmbAltezzaEdificio.Items.Add("1 piano")
                    cmbAltezzaEdificio.Items.Add("2 piani")
                    cmbAltezzaEdificio.Items.Add("3 piani")
                    cmbAltezzaEdificio.Items.Add("4 piani e più")


            End Select

        Else

            ' For autonomous plants both options offer insulation lists, but the height combo
            ' stays disabled and empty.
            Select Case cmbImpianto.SelectedIndex

                Case 0 ' Impianto autonomi con generatore unifamiliare in edificio condominiale
                    cmbTipoDistribuzione.Items.Add("Impianto autonomo a piano intermedio")
                    cmbTipoDistribuzione.Items.Add("Impianto autonomo a piano terreno su ambienti non riscaldati e terreno con distribuzione monotubo")
                    cmbTipoDistribuzione.Items.Add("Impianto autonomo a piano terreno su ambienti non riscaldati e terreno con distribuzione a collettori")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento con spessori conformi alle prescrizioni del DPR 412/93")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento scadente o inesistente in impianti realizzati antecedentemente all'entrata in vigore del DPR 412/93")

                Case 1 '    Impianto autonomi in edificio singolo (1 piano)
                    cmbTipoDistribuzione.Items.Add("Tubazioni correnti nel cantinato in vista")
                    cmbTipoDistribuzione.Items.Add("Tubazioni incassate a pavimento con distribuzione monotubo")
                    cmbTipoDistribuzione.Items.Add("Tubazioni incassate a pavimento con distribuzione a collettori")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento con spessori conformi alle prescrizioni del DPR 412/93")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento discreto, di spessore non necessariamente conforme alle prescrizioni del DPR 412/93, ma eseguito con cura e protetto da uno strato di gesso, plastica o alluminio")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento medio, con materiali vari (mussola di cotone, coppelle) non fissati stabilmente da nessuno strato protettivo")
                    cmbIsolamentoDistribuzione.Items.Add("Isolamento insufficiente, gravemente deteriorato o inesistente")
            End Select

        End If

        ' Recalculates after the lists are rebuilt; with no selections the result is 0.
        Call CalcolaEtaD()
    End Sub
    Private Sub cmbTipoDistribuzione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoDistribuzione.SelectedIndexChanged
        On Error Resume Next
        Call CalcolaEtaD()
    End Sub
    Private Sub cmbIsolamentoDistribuzione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIsolamentoDistribuzione.SelectedIndexChanged
        CalcolaEtaD()
    End Sub
    ''' <summary>
    ''' A disabled combo is ignored, so clearing and refilling it in
    ''' cmbImpianto_SelectedIndexChanged does not recalculate half-built choices.
    ''' </summary>
    Private Sub cmbAltezzaEdificio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAltezzaEdificio.SelectedIndexChanged
        If cmbAltezzaEdificio.Enabled Then
            Call CalcolaEtaD()
        End If
    End Sub
    ''' <summary>
    ''' Looks up the distribution efficiency from the selected indices in fixed tables and writes it
    ''' to txtEtaD. It nests by plant type, then distribution type, then insulation, and uses height
    ''' only for the centralised basement case. Any unmatched index, including -1 for no selection,
    ''' leaves EtaD at 0. For example, centralised, plant 1, type 2, insulation 0, height 2 gives
    ''' 0.99; autonomous, plant 1, type 1, insulation 3 gives 0.935.
    ''' </summary>
    Private Sub CalcolaEtaD()
        On Error Resume Next

        Dim EtaD As Double

        ' The outer branch must agree with CaricaCombo, which fills the plant combo with different
        ' entries for centralised and autonomous heating.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            Select Case cmbImpianto.SelectedIndex
                ' Zone plants use only two insulation levels and no height, so they have a
                ' two-level table per distribution type.
                Case 0
                    'impianto unifamiliare a zone in edificio condominiale
                    Select Case cmbTipoDistribuzione.SelectedIndex
                        Case 0
                            'Distribuzione al piano intermedio
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    EtaD = 0.99
                                Case 1
                                    EtaD = 0.99
                            End Select

                        Case 1
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    EtaD = 0.96
                                Case 1
                                    EtaD = 0.95
                            End Select

                        Case 2
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    EtaD = 0.94
                                Case 1
                                    EtaD = 0.93
                            End Select
                    End Select
                ' Basement distribution uses a four-level table: distribution type, four
                ' insulation levels and four building heights.
                Case 1
                    Select Case cmbTipoDistribuzione.SelectedIndex
                        Case 0
                            'Vista sul terreno
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    'Isolamento con spessori conformi al DPR412/93
                                    'Isolamento con spessori conformi alle prescrizioni del DPR
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.964
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.933
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.929
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.928
                                    End Select
                                Case 1
                                    'Isolamento discreto, di spessore non necessariamente conforme alle prescrizioni del DPR 412/93, ma eseguito con cura e protetto da uno strato di gesso, plastica o alluminio
                                    'Isolamento discreto su locali non riscaldati
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.95
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.924
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.923
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.923
                                    End Select
                                Case 2
                                    'Isolamento medio, con materiali vari (mussola di cotone, coppelle) non fissati stabilmente da nuo stratoo protettivo
                                    'Isolamento medio su locali non riscaldati
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.92
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.901
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.906
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.91
                                    End Select
                                Case 3
                                    'Isolamento insufficiente, gravemente deteriorato o inesistente
                                    'Isolamento insufficiente su locali non riscaldati
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.873
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.866
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.879
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.89
                                    End Select
                            End Select

                        Case 1
                            'Montanti non isolati correnti in traccia nel lato interno delle pareti esterne
                            'Vista su ambiente esterno
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    'Isolamento a norma
                                    'Isolamento con spessori conformi alle prescrizioni del DPR
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.966
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.938
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.937
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.938
                                    End Select
                                Case 1
                                    'Isolamento discreto
                                    'Isolamento discreto su ambiente esterno
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.952
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.929
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.931
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.933
                                    End Select
                                Case 2
                                    'Isolamento medio
                                    'Isolamento medio su ambiente esterno
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.922
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.906
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.914
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.92
                                    End Select

                                Case 3
                                    'Isolamento insufficiente, gravemente deteriorato o inesistente
                                    'Isolamento insufficiente su ambiente esterno
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.875
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.871
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.887
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.9
                                    End Select
                            End Select

                        Case 2
                            'Montanti non isolati correnti nelle pareti interne
                            'Vista ambiente
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    'Isolamento a norma
                                    'Isolamento con spessori conformi alle prescrizioni del DPR
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.97
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.985
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.99
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.99
                                    End Select
                                Case 1
                                    'Isolamento discreto
                                    'Isolamento discreto
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.958
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.979
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.986
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.99
                                    End Select
                                Case 2
                                    'Isolamento medio
                                    'Isolamento medio
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.932
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.966
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.977
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.983
                                    End Select

                                Case 3
                                    'Isolamento insufficiente, gravemente deteriorato o inesistente
                                    'Isolamento insufficiente
                                    Select Case cmbAltezzaEdificio.SelectedIndex
                                        Case 0   ' Altezza edificio 1 piano
                                            EtaD = 0.889
                                        Case 1   ' Altezza edificio 2 piano
                                            EtaD = 0.944
                                        Case 2   ' Altezza edificio 3 piano
                                            EtaD = 0.963
                                        Case 3  ' Altezza edificio 4 piani e oltre
                                            EtaD = 0.972
                                    End Select
                            End Select

                    End Select

            End Select

        Else
            ' The autonomous tables mirror the centralised zone tables for plant 0, and use one
            ' value per insulation level for the single-floor plant 1.
            Select Case cmbImpianto.SelectedIndex
                Case 0
                    'Impianti autonomi con generatore unifamiliare in edificio condominiale
                    Select Case cmbTipoDistribuzione.SelectedIndex
                        Case 0
                            'Al piano intermedio
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    EtaD = 0.99
                                Case 1
                                    EtaD = 0.99
                            End Select
                        Case 1
                            'Su ambienti non riscaldati e terreno - Distribuzione monotubo
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    EtaD = 0.96
                                Case 1
                                    EtaD = 0.95
                            End Select
                        Case 2
                            'Su ambienti non riscaldati e terreno - Distribuzione a collettori
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    EtaD = 0.94
                                Case 1
                                    EtaD = 0.93
                            End Select
                    End Select

                Case 1 ' Impianti autonomi su edifici singoli (1 piano)

                    Select Case cmbTipoDistribuzione.SelectedIndex
                        Case 0  '"Tubazioni correnti nel cantinato in vista

                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    EtaD = 0.964
                                Case 1
                                    EtaD = 0.95
                                Case 2
                                    EtaD = 0.92
                                Case 3
                                    EtaD = 0.873
                            End Select

                        Case 1  'tubazioni incassate a pavimento con distribuzione monotubo

                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    EtaD = 0.975
                                Case 1
                                    EtaD = 0.965
                                Case 2
                                    EtaD = 0.955
                                Case 3
                                    EtaD = 0.935
                            End Select

                        Case 2  '"Tubazioni incassate a pavimento con distribuzione a collettori"
                            Select Case cmbIsolamentoDistribuzione.SelectedIndex
                                Case 0
                                    EtaD = 0.97
                                Case 1
                                    EtaD = 0.96
                                Case 2
                                    EtaD = 0.94
                                Case 3
                                    EtaD = 0.92
                            End Select
                    End Select
            End Select
        End If
        ' The table value goes to txtEtaD, and the corrected value is recomputed from it straight
        ' away.
        txtEtaD.Value = EtaD
        Call CorreggiEtaD()
    End Sub

    ''' <summary>'
    ''' Aplica il fattore di correzione al rendimento di distribuzione eta_d
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CorreggiEtaD()
        On Error Resume Next

        ' An empty efficiency box leaves txtEtaDCorretto unchanged.
        If txtEtaD.Text = "" Then Exit Sub
        Dim EtaD As Double = (txtEtaD.Value)
        Dim EtaDCorretto As Double

        Select Case cmbFattoreCorrezioneEtaD.SelectedIndex
            Case 0 '    "- Nessuna correzione -"
                EtaDCorretto = EtaD
            Case 1 '    "Impianto a radiatori a temperatura variabile (70°C/55°C)"
                EtaDCorretto = 1 - (1 - EtaD) * 0.85
            Case 2 '    "Impianto a ventilconvettori (55°C/45°C)"
                EtaDCorretto = 1 - (1 - EtaD) * 0.6
            Case 3 '    "Impianto a pannellii (30°C/35°C)"
                EtaDCorretto = 1 - (1 - EtaD) * 0.25
        End Select

        txtEtaDCorretto.Value = EtaDCorretto
    End Sub
    ''' <summary>
    ''' Changing the emitter type recomputes only the correction, not the table lookup.
    ''' </summary>
    Private Sub cmbFattoreCorrezioneEtaD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFattoreCorrezioneEtaD.SelectedIndexChanged
        Call CorreggiEtaD()
    End Sub
#End Region

#Region "Mostra"
    ''' <summary>
    ''' The pump-in-heated-room checkbox appears only in secondary mode, and only when detailed
    ''' distribution is active.
    ''' </summary>
    Private Sub Visualizza_Fabbisogni_ausiliari_elettrici_chkPompaInAmbienteRiscaldato()
        On Error Resume Next
        chkPompaInAmbienteRiscaldato_RISC.Visible = pDistribuzioneIdronicaH.Si_Distribuzione_Dettagliata_2013 And Come = E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
    End Sub
    ''' <summary>
    ''' Refills the grid from pTubazioni and writes each pipe's collection index into the hidden
    ''' Item column. An empty collection produces one italic placeholder row with no Item value,
    ''' which the edit, duplicate and delete checks reject.
    ''' </summary>
    Private Sub Mostra_Tubazioni()
        On Error Resume Next
        GridTubazioni.BeginUpdate()
        Call InizializzaTabellaTubazioni()
        Dim Tubo As TERMOLOG.Archivi.clTubazione
        Dim Riga As Integer = 0
        Dim i As Integer
        Dim Lunghezza As Double

        If pTubazioni.Count = 0 Then
            Riga += 1
            GridTubazioni.RowCount = Riga
            GridTubazioni(Riga, 1).Text = My.Resources.Nessuna_tubazione_presente
            GridTubazioni(Riga, 1).Font.Italic = True
        Else
            For i = 0 To pTubazioni.Count - 1
                Tubo = pTubazioni.Item(i)
                Riga += 1

                GridTubazioni.RowCount = Riga
                GridTubazioni(Riga, 1).Text = Tubo.Descrizione
                GridTubazioni(Riga, 1).Font.Italic = False
                ' The length shown is adjusted only for display and is not written back to the
                ' pipe. The multiplication comes before the additions, so the fixed extras are not
                ' scaled. For example, 10 m with line supports and a pump shows 10 × 1.1 + 0.3 =
                ' 11.3.
                Lunghezza = Tubo.Lunghezza

                If Tubo.chkStaffaggiLinea Then
                    Lunghezza *= 1.1
                End If
                If Tubo.chkValvolaMiscelatrice Then
                    Lunghezza += 0.6
                End If
                If Tubo.chkPompaCircolazione Then
                    Lunghezza += 0.3
                End If
                If Tubo.chkFlangiaBocchettone Then
                    Lunghezza += 0.1
                End If


                GridTubazioni(Riga, 2).CellValue = Lunghezza
                GridTubazioni(Riga, 3).CellValue = Tubo.Diametro_est
                GridTubazioni(Riga, 4).Text = clTubazione.E_Disposizione_2013_DaEnum_aString(Tubo.Disposizione_2013)
                ' Uninsulated pipes in indoor air show a text label instead of a number; all other
                ' pipes show the user U value to four decimals.
                If Tubo.Tipo = clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio Then
                    GridTubazioni(Riga, 5).Text = My.Resources.variabile
                Else
                    GridTubazioni(Riga, 5).CellValue = Format(Tubo.Uutente, "0.0000")
                End If

                GridTubazioni(Riga, 6).CellValue = i

            Next
        End If

        Call ResizeGridTubazioni()

        ' The header styling and the left border of the description column are applied again after
        ' every refill, because InizializzaTabellaTubazioni clears the grid.
        Dim nCol As Integer = GridTubazioni.ColCount
        For i = 1 To nCol
            GridTubazioni(0, i).Font.Bold = True
            GridTubazioni(0, i).TextColor = System.Drawing.Color.Gray
        Next

        Dim nRows As Integer = GridTubazioni.RowCount
        For i = 1 To nRows
            GridTubazioni(i, 1).Borders.Left = Griglia.bordoGriglia
        Next

        GridTubazioni.EndUpdate()
        GridTubazioni.Refresh()
    End Sub

    ''' <summary>
    ''' Gives callers the working tubing collection that the grid shows, as it currently stands,
    ''' including changes not yet saved.
    ''' </summary>
    Public Function getTubazioni() As clCollezioneTubazioni
        Return pTubazioni
    End Function


#Region "Ripristino Dati fromDB"

    ''' <summary>
    ''' Points pTubazioni at the tubing for the current mode and loads that mode's controls, then
    ''' redraws the grid.
    ''' </summary>
    Private Sub MostraAnalitico()
        On Error Resume Next
        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_o_SI_H

                ' In primary mode the grid edits the system's own collection object, so adds and
                ' removes act on it directly before any save.
                pTubazioni = pDistribuzioneIdronicaH.Tubazioni
                Me.cmbRegolazioneRetePrimaria.SelectedIndex = IIf(pDistribuzioneIdronicaH.boolPortataTemperaturaMandataCostanti_2013, 0, 1)
                Me.cmbSistemaGenerazione.SelectedIndex = IIf(pDistribuzioneIdronicaH.boolSistemaGenerazioneTemperaturaFissa_2013, 0, 1)
                Me.txtT_f_des_sc.Text = Format(pDistribuzioneIdronicaH.T_f_des_gen_2013, "#,##0.0")
                chkUtenza_RegolazioneDiAmbiente.Checked = pDistribuzioneIdronicaH.boolRegolazioneDiAmbienteH_Idronica_2013

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013

                ' In secondary mode the tubing comes from the building's collection for this zone
                ' and branch, and the valve flag is read from the zone record. The branch is
                ' looked up among the active branches of the STATODIFATTO state.
                pTubazioni = ClGlobal.edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.H, pIDZR, pGUID_Ram_H_2013)
                Dim _ZonaRiscaldata_11300 As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                _ZonaRiscaldata_11300.readFromDB(Nothing, pIDZR, False, False)
                Dim _ram As cl_Ramificazione_H = _ZonaRiscaldata_11300.Get_Ramificazioni_H_Attive("STATODIFATTO").Find_ByGUID(pGUID_Ram_H_2013)
                chkPresenteValvola.Checked = _ram.boolPresenteValvola_sc
                _ram = Nothing
                _ZonaRiscaldata_11300 = Nothing

            Case E_COME.E_DISTRIBUZIONE_TERZIARIO_2013

                ' Tertiary mode loads only the tubing; it has no extra controls.
                pTubazioni = ClGlobal.edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(E_SERVIZIO.H, pIDZR, pGUID_Ram_H_2013)


        End Select
        Call Mostra_Tubazioni()

    End Sub

    ''' <summary>
    ''' Collects the pump speed setting and auxiliary power for the current mode and passes them to
    ''' the embedded requirements control. Secondary mode uses the branch's _sc fields and tertiary
    ''' mode its _tr fields.
    ''' </summary>
    Private Sub MostraAusiliariElettrici()
        On Error Resume Next

        Dim cmbTipoVelocita As Integer = Nothing
        Dim PotenzeAusiliariSistemaDistribuzione As Double = Nothing

        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_o_SI_H

                cmbTipoVelocita = pDistribuzioneIdronicaH.cmbTipoVelocita
                PotenzeAusiliariSistemaDistribuzione = pDistribuzioneIdronicaH.PA_SistemaDistribuzione

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                Dim _ZonaRiscaldata_11300 As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                _ZonaRiscaldata_11300.readFromDB(Nothing, pIDZR, False, False)
                ' Unlike MostraAnalitico, this looks the branch up in the full branch list rather
                ' than in the active STATODIFATTO ones.
                Dim _ram As cl_Ramificazione_H = _ZonaRiscaldata_11300.Ramificazioni_H.Find_ByGUID(pGUID_Ram_H_2013)

                chkPompaInAmbienteRiscaldato_RISC.Checked = _ram.boolPompaInAmbienteRiscaldato_sc
                cmbTipoVelocita = _ram.cmbTipoVelocita_sc
                PotenzeAusiliariSistemaDistribuzione = _ram.PotenzeAusiliariSistemaDistribuzione_sc
                _ram = Nothing
                _ZonaRiscaldata_11300 = Nothing

            Case E_COME.E_DISTRIBUZIONE_TERZIARIO_2013
                Dim _ZonaRiscaldata_11300 As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                _ZonaRiscaldata_11300.readFromDB(Nothing, pIDZR, False, False)
                Dim _ram As cl_Ramificazione_H = _ZonaRiscaldata_11300.Ramificazioni_H.Find_ByGUID(pGUID_Ram_H_2013)

                cmbTipoVelocita = _ram.cmbTipoVelocita_tr
                PotenzeAusiliariSistemaDistribuzione = _ram.PotenzeAusiliariSistemaDistribuzione_tr
                _ram = Nothing
                _ZonaRiscaldata_11300 = Nothing

        End Select


        CtrIMPIANTO_Distribuzione_FabbEl1.New_Load(False, cmbTipoVelocita, PotenzeAusiliariSistemaDistribuzione)
        CtrIMPIANTO_Distribuzione_FabbEl1.Acqua = True
        ' Flow and head always come from the system's distribution object, whatever the mode;
        ' RegistraAusiliariElettrici writes them back there too.
        CtrIMPIANTO_Distribuzione_FabbEl1.Portata = pDistribuzioneIdronicaH.PortataAcqua
        CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione = pDistribuzioneIdronicaH.Prevalenza

    End Sub


#End Region

#End Region

#Region "Registra'"

#Region "Distribuzione Analitica"
    ''' <summary>
    ''' Creates a pipe owned by the system GUID in primary mode, or by the zone ID otherwise, tagged
    ''' with the mode's ownership kind. It is added to pTubazioni only if the dialog closes with OK.
    ''' </summary>
    Private Sub tubo_add()
        On Error Resume Next
        ' The control is marked modified before the dialog opens, so it stays marked even if the
        ' user cancels.
        Call FlipModificato(True)
        Dim itubo As TERMOLOG.Archivi.clTubazione = Nothing

        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_o_SI_H
                itubo = New TERMOLOG.Archivi.clTubazione(pguidSI, E_SERVIZIO.H, TERMOLOG.Archivi.clTubazione.E_APPARTENENZA_2013.Di_SI, pGUID_Ram_H_2013)

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                itubo = New TERMOLOG.Archivi.clTubazione(pIDZR, E_SERVIZIO.H, TERMOLOG.Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario, pGUID_Ram_H_2013)

            Case E_COME.E_DISTRIBUZIONE_TERZIARIO_2013
                itubo = New TERMOLOG.Archivi.clTubazione(pIDZR, E_SERVIZIO.H, TERMOLOG.Archivi.clTubazione.E_APPARTENENZA_2013.Di_Terziario, pGUID_Ram_H_2013)

        End Select

        Dim ftubo As New frm_Tubo(ClGlobal.edificio, itubo, ClGlobal.prog, ClGlobal.folderTemp, False)
        ftubo.PermettiRipetizione = False
        If ftubo.ShowDialog = Windows.Forms.DialogResult.OK Then
            itubo = ftubo.IlTubo
            pTubazioni.Add(itubo)
            Call Mostra_Tubazioni()
        End If
        itubo = Nothing
    End Sub
    ''' <summary>
    ''' Opens the dialog on a clone of the selected pipe so that the original is not changed, and
    ''' appends the clone on OK.
    ''' </summary>
    Private Sub tubo_duplica()
        On Error Resume Next
        Call FlipModificato(True)
        Dim _itubo As TERMOLOG.Archivi.clTubazione
        Dim i As Integer = GridTubazioni.CurrentCell.RowIndex

        ' A selection is rejected if the grid is empty, the row index is past the last row, or the
        ' row has no Item value, as with the placeholder row.
        If GridTubazioni.RowCount = 0 Or i > GridTubazioni.RowCount Or GridTubazioni(i, 6).Text = "" Then
            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Exit Sub
        End If


        _itubo = pTubazioni.Item(GridTubazioni(i, 6).CellValue)
        Dim itubo As TERMOLOG.Archivi.clTubazione = _itubo.Clone

        Dim ftubo As New frm_Tubo(ClGlobal.edificio, itubo, ClGlobal.prog, ClGlobal.folderTemp, False)
        ftubo.PermettiRipetizione = False
        If ftubo.ShowDialog = Windows.Forms.DialogResult.OK Then
            itubo = ftubo.IlTubo
            pTubazioni.Add(itubo)
            Call Mostra_Tubazioni()
        End If

        itubo = Nothing
        _itubo = Nothing
    End Sub
    ''' <summary>
    ''' Edits the selected pipe in place, because the dialog receives the object held in pTubazioni.
    ''' The three flags come from the column that was double-clicked and are passed to
    ''' frm_Tubo.Mostra.
    ''' </summary>
    Private Sub tubo_modifica(ByVal nome As Boolean, ByVal lunghezza As Boolean, ByVal diametro As Boolean)
        On Error Resume Next
        Call FlipModificato(True)
        Dim itubo As TERMOLOG.Archivi.clTubazione
        Dim i As Integer = GridTubazioni.CurrentCell.RowIndex

        If GridTubazioni.RowCount = 0 Or i > GridTubazioni.RowCount Or GridTubazioni(i, 6).Text = "" Then
            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Exit Sub
        End If
        itubo = pTubazioni.Item(GridTubazioni(i, 6).CellValue)
        Dim ftubo As New frm_Tubo(ClGlobal.edificio, itubo, ClGlobal.prog, ClGlobal.folderTemp, False)
        ftubo.PermettiRipetizione = False
        ftubo.Mostra(nome, lunghezza, diametro)

        If ftubo.ShowDialog = Windows.Forms.DialogResult.OK Then
            itubo = ftubo.IlTubo
            Call Mostra_Tubazioni()
        End If
        itubo = Nothing
    End Sub
    ''' <summary>
    ''' Removes the selected pipe after confirmation. Redrawing the grid renumbers the hidden Item
    ''' values, so rows and collection positions stay in step after the removal.
    ''' </summary>
    Private Sub tubo_elimina()
        On Error Resume Next
        Call FlipModificato(True)
        Dim i As Integer = GridTubazioni.CurrentCell.RowIndex

        If GridTubazioni.RowCount = 0 Or i > GridTubazioni.RowCount Or GridTubazioni(i, 6).Text = "" Then
            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        If MsgBox(My.Resources.Elimino_il_tubo & Trim(GridTubazioni(i, 1).Text) & "] ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        pTubazioni.RemoveAt(GridTubazioni(i, 6).CellValue)
        Call Mostra_Tubazioni()
    End Sub
    ''' <summary>
    ''' Writes the analytic settings back for the current mode.
    ''' </summary>
    Private Function RegistraAnalitico()

        On Error Resume Next

        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_o_SI_H

                ' Primary mode assigns the working collection and the network settings straight to
                ' the system's distribution object; the text of txtT_f_des_sc is converted to the
                ' stored temperature.
                pDistribuzioneIdronicaH.Tubazioni = pTubazioni
                pDistribuzioneIdronicaH.boolPortataTemperaturaMandataCostanti_2013 = (Me.cmbRegolazioneRetePrimaria.SelectedIndex = 0)
                pDistribuzioneIdronicaH.boolSistemaGenerazioneTemperaturaFissa_2013 = (Me.cmbSistemaGenerazione.SelectedIndex = 0)
                pDistribuzioneIdronicaH.T_f_des_gen_2013 = txtT_f_des_sc.Text
                pDistribuzioneIdronicaH.boolRegolazioneDiAmbienteH_Idronica_2013 = chkUtenza_RegolazioneDiAmbiente.Checked

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013

                ' Secondary mode first removes every building pipe of this zone and branch and
                ' then adds the current list, so saving replaces the set instead of adding to it.
                Call ClGlobal.edificio.Remove_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.H, pIDZR, pGUID_Ram_H_2013)

                For Each tubo As TERMOLOG.Archivi.clTubazione In pTubazioni
                    ClGlobal.edificio.Tubazioni_ACQUA_Utenza_Secondario_H.Add(tubo)
                Next

                Dim _ZonaRiscaldata_11300 As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                _ZonaRiscaldata_11300.readFromDB(Nothing, pIDZR, False, False)
                ' The valve flag is set on the active STATODIFATTO branch and the whole zone
                ' record is written back to the database.
                _ZonaRiscaldata_11300.Get_Ramificazioni_H_Attive("STATODIFATTO").Find_ByGUID(pGUID_Ram_H_2013).boolPresenteValvola_sc = chkPresenteValvola.Checked
                _ZonaRiscaldata_11300.writeOnDB(Nothing, File_DB)
                _ZonaRiscaldata_11300 = Nothing


            Case E_COME.E_DISTRIBUZIONE_TERZIARIO_2013

                ' Tertiary mode replaces the branch's tubing in the same remove-then-add way,
                ' without touching the zone record.
                Call ClGlobal.edificio.Remove_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(E_SERVIZIO.H, pIDZR, pGUID_Ram_H_2013)

                For Each tubo As TERMOLOG.Archivi.clTubazione In pTubazioni
                    ClGlobal.edificio.Tubazioni_ACQUA_Terziario_H.Add(tubo)
                Next

        End Select

    End Function
#End Region


    ''' <summary>
    ''' Saves the visible sections and returns True, or returns False without saving when the
    ''' tabular panel is shown and the efficiency is 0. The distribuzione argument covers the
    ''' tabular and analytic sections, and auxi covers the auxiliary one.
    ''' </summary>
    Public Function Registra(Optional ByVal distribuzione As Boolean = True, Optional ByVal auxi As Boolean = True) As Boolean
        On Error Resume Next

        Dim EtaDCorretto As Double = txtEtaD.Value

        ' A 0 value here is what CalcolaEtaD produces when no complete set of selections matches
        ' the table.
        If EtaDCorretto = 0 AndAlso pSI_ExpandablePanelTabellare Then
            MsgBox(My.Resources.Il_valore_del_rendimento_di_di, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtEtaD.Focus()
            Return False
        End If


        If pSI_ExpandablePanelTabellare And distribuzione Then
            Call RegistraTabellare()
        End If
        If pSI_ExpandablePanelAnalitico And distribuzione Then
            Call RegistraAnalitico()
        End If
        If pSI_ExpandablePanelFabbisogniAusiliariElettrici And auxi Then
            Call RegistraAusiliariElettrici()
        End If

        FlipModificato(False)
        Return True
    End Function

#Region "Tabellare"
    ''' <summary>
    ''' Stores the raw combo indices so that MostraTabellare can restore them. The height index is
    ''' -1 when that combo is empty or has no selection.
    ''' </summary>
    Private Function RegistraTabellare()
        On Error Resume Next

        pDistribuzioneIdronicaH.cmbImpianto = (cmbImpianto.SelectedIndex)
        pDistribuzioneIdronicaH.cmbTipoDistribuzione_H = (cmbTipoDistribuzione.SelectedIndex)
        pDistribuzioneIdronicaH.cmbIsolamentoDistribuzione = (cmbIsolamentoDistribuzione.SelectedIndex)
        pDistribuzioneIdronicaH.cmbAltezzaEdificio = (cmbAltezzaEdificio.SelectedIndex)
        pDistribuzioneIdronicaH.boolSistemaGenerazioneTemperaturaFissa_2013 = (cmbSistemaGenerazioneTabellare.SelectedIndex = 0)
        ' An empty efficiency box is stored as 0.
        If txtEtaD.Text = "" Then
            pDistribuzioneIdronicaH.EtaD = 0
        Else
            pDistribuzioneIdronicaH.EtaD = (txtEtaD.Value)
        End If
    End Function
#End Region

    ''' <summary>
    ''' Lets the embedded control save first, then copies flow and head to the system object and the
    ''' speed and power to the store for the mode. In secondary and tertiary mode that store is the
    ''' zone record, which is written back to the database.
    ''' </summary>
    Private Function RegistraAusiliariElettrici()
        On Error Resume Next

        CtrIMPIANTO_Distribuzione_FabbEl1.Registra()
        pDistribuzioneIdronicaH.PortataAcqua = CtrIMPIANTO_Distribuzione_FabbEl1.Portata
        pDistribuzioneIdronicaH.Prevalenza = CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione

        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_o_SI_H

                pDistribuzioneIdronicaH.cmbTipoVelocita = CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento
                pDistribuzioneIdronicaH.PA_SistemaDistribuzione = CtrIMPIANTO_Distribuzione_FabbEl1.Potenza

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013


                Dim _ZonaRiscaldata_11300 As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                _ZonaRiscaldata_11300.readFromDB(Nothing, pIDZR, False, False)
                Dim _ram As cl_Ramificazione_H = _ZonaRiscaldata_11300.Ramificazioni_H.Find_ByGUID(pGUID_Ram_H_2013)
                _ram.boolPompaInAmbienteRiscaldato_sc = chkPompaInAmbienteRiscaldato_RISC.Checked
                _ram.cmbTipoVelocita_sc = CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento
                _ram.PotenzeAusiliariSistemaDistribuzione_sc = CtrIMPIANTO_Distribuzione_FabbEl1.Potenza
                _ZonaRiscaldata_11300.writeOnDB(Nothing, File_DB)
                _ram = Nothing
                _ZonaRiscaldata_11300 = Nothing

            Case E_COME.E_DISTRIBUZIONE_TERZIARIO_2013
                Dim _ZonaRiscaldata_11300 As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                _ZonaRiscaldata_11300.readFromDB(Nothing, pIDZR, False, False)
                Dim _ram As cl_Ramificazione_H = _ZonaRiscaldata_11300.Ramificazioni_H.Find_ByGUID(pGUID_Ram_H_2013)
                _ram.cmbTipoVelocita_tr = CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento
                _ram.PotenzeAusiliariSistemaDistribuzione_tr = CtrIMPIANTO_Distribuzione_FabbEl1.Potenza
                _ZonaRiscaldata_11300.writeOnDB(Nothing, File_DB)
                _ram = Nothing
                _ZonaRiscaldata_11300 = Nothing


        End Select

    End Function

#End Region

#Region "Mostra Tabellare"
    ''' <summary>
    ''' Restores the tabular choices in dependency order. Selecting the plant type fires its
    ''' handler, which fills the type, insulation and height combos, and only then can their stored
    ''' indices be selected.
    ''' </summary>
    Private Sub MostraTabellare()
        On Error Resume Next

        Me.cmbImpianto.SelectedIndex = pDistribuzioneIdronicaH.cmbImpianto

        Me.cmbTipoDistribuzione.SelectedIndex = pDistribuzioneIdronicaH.cmbTipoDistribuzione_H
        Me.cmbIsolamentoDistribuzione.SelectedIndex = pDistribuzioneIdronicaH.cmbIsolamentoDistribuzione
        ' The height combo has items only for the centralised basement case, so otherwise the
        ' stored index is not applied.
        If cmbAltezzaEdificio.Items.Count > 0 Then
            Me.cmbAltezzaEdificio.SelectedIndex = pDistribuzioneIdronicaH.cmbAltezzaEdificio
        End If
        ' Selecting this combo also updates cmbSistemaGenerazione through its handler.
        Me.cmbSistemaGenerazioneTabellare.SelectedIndex = IIf(pDistribuzioneIdronicaH.boolSistemaGenerazioneTemperaturaFissa_2013, 0, 1)


        ' The table lookup runs first, and then the stored efficiency replaces its result in
        ' txtEtaD, so a saved value takes precedence over the table value.
        Call CalcolaEtaD()
        txtEtaD.Value = pDistribuzioneIdronicaH.EtaD


    End Sub

#End Region

#Region "Mostra"
    ''' <summary>
    ''' Resets the tubing to an empty collection and loads only the sections PreparaForm made
    ''' visible. If the analytic panel is hidden, pTubazioni stays empty.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next

        pTubazioni = New TERMOLOG.Archivi.clCollezioneTubazioni

        If pSI_ExpandablePanelTabellare Then Call MostraTabellare()
        If pSI_ExpandablePanelAnalitico Then Call MostraAnalitico()
        If pSI_ExpandablePanelFabbisogniAusiliariElettrici Then Call MostraAusiliariElettrici()

        ' While New_Load has the listener suspended this reset is skipped; New_Load resets again
        ' after reactivating the listener.
        FlipModificato(False)

    End Sub

#End Region

#Region "Gestioni Eventi varie"


#Region "Gestione eventi tastiera e Form"
    ''' <summary>
    ''' Delete and Insert act through the delete and add toolbar buttons, so they run the same
    ''' routines as the buttons.
    ''' </summary>
    Private Sub ctrIMPIANTO_DistribuzioneRisc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                Me.PasteToolStripButton.PerformClick()
            Case Keys.Insert
                Me.NewToolStripButton.PerformClick()
        End Select
    End Sub
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 46 and 44 are the period and the comma; either one is replaced by the
        ' program's decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If

        ' Any key press marks the control as modified, whether or not it changes a value.
        Call FlipModificato(True)

    End Sub
#End Region

#Region "Gestioni Bottoni Tubazioni"

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        tubo_add()
    End Sub
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        ' The edit button opens the dialog with only the name flag set.
        tubo_modifica(True, False, False)
    End Sub
    Private Sub CopyToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripButton.Click
        tubo_duplica()
    End Sub
    Private Sub PasteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripButton.Click
        tubo_elimina()
    End Sub

    ''' <summary>
    ''' Keeps the description column filling the remaining width whenever the control is resized.
    ''' </summary>
    Private Sub ctrIMPIANTO_DistribuzioneRisc_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call ResizeGridTubazioni()
    End Sub

#End Region

#End Region
    ''' <summary>
    ''' Sets the manual modified flag; it does nothing while the listener reports IsSospeso. Passing
    ''' False also resets the listener, so Modificato becomes false unless the embedded control
    ''' still reports a change.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)

        If dataListener.IsSospeso Then Exit Sub


        pModificato = Valore
        If Valore = False Then
            dataListener.ResetListener()
        End If

    End Sub
#Region "Gestione chiusura del form"


#End Region

#Region "Gestione controllo campi"
    ''' <summary>
    ''' permette di scrivere nelle textbox solo solo numeri e al max un separatore decimale
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The key is suppressed whenever the helper returns True for the typed character, the
        ' current text and the decimal separator.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub


#End Region

    ''' <summary>
    ''' A double-click on an empty grid or on the placeholder row adds a pipe; on a real row it
    ''' edits that pipe, focusing the field of the clicked column.
    ''' </summary>
    Private Sub GridTubazioni_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridTubazioni.DoubleClick
        If GridTubazioni.RowCount = 0 Or GridTubazioni.CurrentCell.RowIndex > GridTubazioni.RowCount Or GridTubazioni(GridTubazioni.CurrentCell.RowIndex, 6).Text = "" Then
            tubo_add()
        Else
            tubo_modifica(GridTubazioni.CurrentCell.ColIndex = E_COL_TUBO.Descrizione, GridTubazioni.CurrentCell.ColIndex = E_COL_TUBO.Lunghezza, GridTubazioni.CurrentCell.ColIndex = E_COL_TUBO.Diametro)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the tabular generation choice into the analytic combo. WinForms raises
    ''' SelectedIndexChanged only when the index actually changes, so the two handlers stop once
    ''' both combos agree.
    ''' </summary>
    Private Sub cmbSistemaGenerazioneTabellare_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSistemaGenerazioneTabellare.SelectedIndexChanged
        cmbSistemaGenerazione.SelectedIndex = cmbSistemaGenerazioneTabellare.SelectedIndex
    End Sub

    Private Sub cmbSistemaGenerazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSistemaGenerazione.SelectedIndexChanged
        ' The design flow temperature is editable only for fixed-temperature generation, and it
        ' gets the focus when that choice is made.
        Me.txtT_f_des_sc.Enabled = (Me.cmbSistemaGenerazione.SelectedIndex = 0)
        If Me.cmbSistemaGenerazione.SelectedIndex = 0 Then
            Me.txtT_f_des_sc.Focus()
        End If
        Me.cmbSistemaGenerazioneTabellare.SelectedIndex = Me.cmbSistemaGenerazione.SelectedIndex
    End Sub

#Region "Navigazione"
    ''' <summary>
    ''' Raised for the hosting form to move to the next or previous page; this control does not
    ''' navigate by itself.
    ''' </summary>
    Public Event Prossimo(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Precedente(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        RaiseEvent Precedente(Me, e)

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        RaiseEvent Prossimo(Me, e)
    End Sub

#End Region
    ''' <summary>
    ''' The copy buttons only raise events, so the host decides what is copied and where for the
    ''' distribution, the analytic tubing and the auxiliaries.
    ''' </summary>
    Public Event Copia_Distribuzione(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub btnCopia_Distribuzione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopia_Distribuzione.Click
        RaiseEvent Copia_Distribuzione(Me, e)
    End Sub
    Public Event Copia_DistribuzioneAnalitico(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub btnCopia_DistribuzioneAnalitico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopia_distribuzioneAnalitico.Click
        RaiseEvent Copia_DistribuzioneAnalitico(Me, e)

    End Sub

    Public Event Copia_Aux(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub btnCopia_Aux_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopia_Aux.Click
        RaiseEvent Copia_Aux(Me, e)
    End Sub


    ''' <summary>
    ''' Draws a silver line along the top edge of Panel1, Panel2 and Panel3 as a separator; the
    ''' sender's width is read late-bound.
    ''' </summary>
    Private Sub Panel7_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint, Panel2.Paint, Panel3.Paint
        With e.Graphics
            .DrawLine(Pens.Silver, 0, 0, sender.width, 0)
        End With

    End Sub
End Class

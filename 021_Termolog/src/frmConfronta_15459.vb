' Edits the economic-evaluation input of a scenario in a dialog, with one grid per cost type:
' initial costs, periodic costs, periodic revenues, one-off costs, disposal costs and
' incentives/loans. The grids are switched by tabs built from the cost-type enum. The constructor
' builds the tabs and grid layouts, and the Shown handler copies the scenario's lists into the
' grids. Edits stay in the grids until OK runs ControllaScenario and then RegistraScenario, which
' rebuilds the scenario lists from the grid rows. TipoSelezionato, set by Mostra, decides which
' grid the toolbar buttons act on. A fiscal-bonus percentage applied to deductible initial costs
' is recalculated into the first incentive row whenever its inputs change, and templates can be
' saved to a file or appended from one.
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid

Public Class frmConfronta_15459

    ''' <summary>
    ''' Scenario being edited. The caller must assign it before the form is shown, because the Shown
    ''' handler reads it and closes the form when it is Nothing. Grid contents are written back into
    ''' its ValutazioneEconomica.DatiInput only when OK passes validation.
    ''' </summary>
    Public Scenario As Archivi.Certificazione.Scenario
    ''' <summary>
    ''' Copied from Scenario.PrecalcolatoPerVAN in the Shown handler. When True, the name panel is
    ''' visible, ControllaScenario requires a non-empty name, and RegistraScenario stores that name
    ''' as the scenario description.
    ''' </summary>
    Private precalcolato As Boolean = False

    ''' <summary>
    ''' Marker placed in the Tag of a row's description cell for entries whose Eliminabile flag is
    ''' False. EliminaRiga refuses to delete such rows, and RegistraGriglie turns the tag back into
    ''' Eliminabile = False.
    ''' </summary>
    Private Const TAG_NON_ELIMINABILE As String = "NE"

    ''' <summary>
    ''' Cost type whose grid is currently in front. Only Mostra sets it. GrigliaSelezionata and
    ''' DescrizioneTipoSelezionato read it, and AggiungiRiga and DuplicaRiga use it to decide
    ''' whether the extra initial-cost columns exist.
    ''' </summary>
    Private TipoSelezionato As Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO

    ''' <summary>
    ''' Column indexes of the eleven-column initial-cost grid. The five-column grids reuse indexes 1
    ''' to 5 for their own layout. Voce, Costo and Quantita therefore also address description,
    ''' amount and quantity there, except in the incentive grid, whose column 3 is the growth rate.
    ''' Index 4 is life, year or start year, and index 5 is growth rate or duration, depending on
    ''' the grid.
    ''' </summary>
    Private Enum E_COLONNE
        Voce = 1
        Costo = 2
        Quantita = 3
        VitaAnno = 4
        Manut_Perc = 5
        Manut_Costo = 6
        Manut_Tasso = 7
        Smalt_Perc = 8
        Smalt_Costo = 9
        Smalt_Tasso = 10
        Detraibile = 11
    End Enum

    ''' <summary>
    ''' Tabs and grid layouts are built once here, after InitializeComponent has created the
    ''' designer controls they configure. Grid rows are filled later, in the Shown handler, because
    ''' Scenario is assigned after construction.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione 
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call InitForm()
        Call InitGriglie()

    End Sub

    ''' <summary>
    ''' Explanatory text shown under the title for the active cost type, assembled from resource
    ''' strings. Most types join two strings with a line break, incentives join three without one,
    ''' and an unmatched type yields an empty string.
    ''' </summary>
    Private ReadOnly Property DescrizioneTipoSelezionato As String
        Get
            Dim descr As String = String.Empty

            Select Case TipoSelezionato
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali
                    descr = My.Resources.I_costi_di_investimento_inizia & vbCrLf & My.Resources.Per_ogni_voce_di_costo_è_possi
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici
                    descr = My.Resources.I_costi_periodici_comprendono_ & vbCrLf & My.Resources.Sono_costi_periodici_ad_esempi
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici
                    descr = My.Resources.Il_beneficio_energetico_ottenu
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum
                    descr = My.Resources.Durante_la_vita_utile_dell_edi & vbCrLf & My.Resources.È_possibile_quindi_specificare
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
                    descr = My.Resources.Al_termine_della_vita_utile_de & vbCrLf & My.Resources.Il_costo_di_smaltimento_viene_
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi
                    descr = My.Resources.Il_progetto_può_essere_sostenu & My.Resources.Ciascun_flusso_di_cassa_defini & My.Resources.I_valori_inseriti_con_segno_po
            End Select

            Return descr
        End Get
    End Property

    ''' <summary>
    ''' Maps the active cost type to its grid so that the toolbar, focus and cell-event handlers all
    ''' act on the grid in front. Returns Nothing for a value outside the six handled types.
    ''' </summary>
    Private ReadOnly Property GrigliaSelezionata As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            Select Case TipoSelezionato
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali
                    Return gridCostiIniziali
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici
                    Return gridCostiPeriodici
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici
                    Return gridRicavi
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum
                    Return gridCostiTantum
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
                    Return gridCostiSmalt
                Case Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi
                    Return gridIncentiviPrestiti
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Private Sub InitForm()
        ' Under On Error Resume Next a failing step is skipped and the remaining setup still runs;
        ' the same pattern is used throughout the form.
        On Error Resume Next

        'crea le schede
        TabControlMAIN.TabPages.Clear()
        ' Creates one tab per value of the cost-type enum, in enum order, labelled with the enum
        ' description. The pages stay empty and only carry the enum value in Tag, which the
        ' SelectedIndexChanged handler casts back to choose the grid to show.
        For Each tipo As Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO In [Enum].GetValues(GetType(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO))
            Dim oTabPage As New TabPage(Archivi.Globale.GetEnumDescription(tipo))
            oTabPage.Name = "TabPage" & tipo
            oTabPage.Tag = tipo
            TabControlMAIN.TabPages.Add(oTabPage)
        Next

        'immagini sui pulsanti
        btnNuovo.Image = Archivi.My.Resources.nuovo_
        btnElimina.Image = Archivi.My.Resources.elimina_16
        btnDuplica.Image = Archivi.My.Resources.duplica_16
        btnImporta.Image = Archivi.My.Resources.importa_16
        btnCaricaModello.Image = Archivi.My.Resources.wizard_24
        btnNuovo.ToolTipText = My.Resources.Aggiungi_una_nuova_voce_all_el
        btnElimina.ToolTipText = My.Resources.Elimina_la_voce_selezionata
        btnDuplica.ToolTipText = My.Resources.Duplica_la_voce_selezionata
        btnImporta.ToolTipText = My.Resources.Importa_una_voce_di_costo_dall

        cmbBonus.ToolTipText = My.Resources.Digita_il_valore_del_Bonus_fis
        btnCaricaModello.ToolTipText = My.Resources.Carica_un_modello_di_analisi_p

        chkEstendi.ToolTipText = My.Resources.Estendi_la_durata_dei_costi_e_

        'Imposta il renderer per la toolstrip
        ToolStripGriglia.Renderer = New Termolog.Strumenti.MyRendererToolbarPiatta()

        'combobox bonus fiscale
        cmbBonus.BeginUpdate()
        ' Seeds the bonus list with two percentages. Other values the user types are appended in
        ' cmbBonus_Leave once validated.
        cmbBonus.Margin = New Padding(1)
        cmbBonus.Items.Clear()
        cmbBonus.Items.Add("65")
        cmbBonus.Items.Add("50")
        cmbBonus.EndUpdate()

    End Sub

    Private Sub InitGriglie()
        On Error Resume Next

        ' Shared currency style with two decimals and separators taken from the current culture,
        ' so amounts follow the machine's regional settings.
        Dim currencyStyle As New Syncfusion.Windows.Forms.Grid.GridStyleInfo()
        With currencyStyle
            .CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Currency
            .CurrencyEdit.CurrencyDecimalDigits = 2
            .CurrencyEdit.CurrencyDecimalSeparator = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator
            .CurrencyEdit.CurrencyGroupSeparator = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyGroupSeparator
        End With
        ' Shared up-down style for whole years, limited to 0..100 in steps of 1. With WrapValue
        ' set, stepping above 100 wraps back to 0 and below 0 wraps to 100. The same style object
        ' serves the life, year, start-year and duration columns of every grid.
        Dim numericStyle As New Syncfusion.Windows.Forms.Grid.GridStyleInfo()
        With numericStyle
            .CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown
            Dim NumericUpDownInfo As New Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellInfo()
            NumericUpDownInfo.StartValue = 0
            NumericUpDownInfo.Maximum = 100
            NumericUpDownInfo.Minimum = 0
            NumericUpDownInfo.Step = 1
            NumericUpDownInfo.WrapValue = True
            .NumericUpDown = NumericUpDownInfo
        End With

        ' Each grid has its own NumericUpDown cell model, so AcceptAlphaKeys is turned off on all
        ' six one by one.
        Dim textboxModel As Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel = TryCast(gridCostiIniziali.CellModels(Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown), Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel)
        textboxModel.AcceptAlphaKeys = False
        Dim textboxModel2 As Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel = TryCast(gridCostiPeriodici.CellModels(Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown), Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel)
        textboxModel2.AcceptAlphaKeys = False
        Dim textboxModel3 As Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel = TryCast(gridRicavi.CellModels(Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown), Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel)
        textboxModel3.AcceptAlphaKeys = False
        Dim textboxModel4 As Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel = TryCast(gridCostiTantum.CellModels(Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown), Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel)
        textboxModel4.AcceptAlphaKeys = False
        Dim textboxModel5 As Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel = TryCast(gridCostiSmalt.CellModels(Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown), Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel)
        textboxModel5.AcceptAlphaKeys = False
        Dim textboxModel6 As Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel = TryCast(gridIncentiviPrestiti.CellModels(Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown), Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel)
        textboxModel6.AcceptAlphaKeys = False

        ' The checkbox stores the strings "True" and "False", which is why the deductible flag is
        ' read back with CBool in CalcolaIncentivo and CurrentCellValidated.
        Dim ckBoxStyle As New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("True", "False", "", True)

        ' The custom Double and DoubleReadOnly cell types are registered on each grid before the
        ' column styles below name them by string. The incentive grid uses no editable Double
        ' column, so only the read-only type is registered there.
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridCostiIniziali, Syncfusion.GridHelperClasses.CustomCellTypes.Double)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridCostiIniziali, Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridCostiPeriodici, Syncfusion.GridHelperClasses.CustomCellTypes.Double)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridCostiPeriodici, Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridRicavi, Syncfusion.GridHelperClasses.CustomCellTypes.Double)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridRicavi, Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridCostiTantum, Syncfusion.GridHelperClasses.CustomCellTypes.Double)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridCostiTantum, Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridCostiSmalt, Syncfusion.GridHelperClasses.CustomCellTypes.Double)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridCostiSmalt, Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly)
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridIncentiviPrestiti, Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly)


        'griglia dei costi iniziali
        gridCostiIniziali.Dock = DockStyle.Fill
        ' Common setup from Strumenti.Griglia with the form's back colour and a WhiteSmoke brush,
        ' then right alignment by default. The description column is switched back to Left
        ' alignment below.
        Call Strumenti.Griglia.initGriglia(gridCostiIniziali, MyBase.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        'allineamento default
        Call Strumenti.Griglia.GrigliaDefaultAlignRight(gridCostiIniziali)

        gridCostiIniziali.Properties.RowHeaders = False
        gridCostiIniziali.RowCount = 0
        ' Eleven data columns in E_COLONNE order. Row 0 is the header row, and RowCount 0 leaves
        ' no data rows until MostraScenario or MostraModello fills them.
        gridCostiIniziali.ColCount = 11
        gridCostiIniziali(0, 1).Text = My.Resources.Voce
        gridCostiIniziali(0, 2).Text = My.Resources.Costo0

        gridCostiIniziali(0, 3).Text = My.Resources.Q_ta
        gridCostiIniziali(0, 4).Text = My.Resources.Vita
        gridCostiIniziali(0, 5).Text = My.Resources._Manut
        gridCostiIniziali(0, 6).Text = My.Resources.Costo_Manut
        gridCostiIniziali(0, 7).Text = "Rm"
        gridCostiIniziali(0, 8).Text = My.Resources._Smalt
        gridCostiIniziali(0, 9).Text = My.Resources.Costo_Smalt
        gridCostiIniziali(0, 10).Text = "Rs"
        gridCostiIniziali(0, 11).Text = My.Resources.Detraibile

        gridCostiIniziali.ColStyles(E_COLONNE.Voce).HorizontalAlignment = GridHorizontalAlignment.Left
        gridCostiIniziali.ColStyles(E_COLONNE.Voce).CellTipText = My.Resources.Descrizione_della_voce_di_cost
        gridCostiIniziali.ColStyles(E_COLONNE.Costo) = currencyStyle
        gridCostiIniziali.ColStyles(E_COLONNE.Costo).CellTipText = My.Resources.Costo_in
        gridCostiIniziali.ColStyles(E_COLONNE.Quantita).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.Double.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Quantita).CellTipText = My.Resources.Quantità
        gridCostiIniziali.ColWidths(E_COLONNE.Quantita) = 60
        gridCostiIniziali.ColStyles(E_COLONNE.VitaAnno) = numericStyle
        gridCostiIniziali.ColStyles(E_COLONNE.VitaAnno).CellTipText = My.Resources.Vita_utile_in_anni
        gridCostiIniziali.ColWidths(E_COLONNE.VitaAnno) = 60
        ' Percentage and rate columns use the DoubleReadOnly type. Their text may carry a percent
        ' sign, which RegistraGriglie strips before converting.
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Perc).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Perc).CellTipText = My.Resources._Costo_manutenzione_sul_costo_
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Costo) = currencyStyle
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Costo).CellTipText = My.Resources.Costo_fisso_manutenzione_annua
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Tasso).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Tasso).CellTipText = My.Resources.Tasso_di_incremento_annuo_del_
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Perc).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Perc).CellTipText = My.Resources._Costo_smaltimento_sul_costo_c
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Costo) = currencyStyle
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Costo).CellTipText = My.Resources.Costo_fisso_smaltimento_annual
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Tasso).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Tasso).CellTipText = My.Resources.Tasso_di_incremento_annuo_del_0
        ' The deductible column is a centred checkbox. Changing it triggers the bonus
        ' recalculation in gridCostiIniziali_CurrentCellValidated.
        gridCostiIniziali.ColStyles(E_COLONNE.Detraibile).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.CheckBox
        gridCostiIniziali.ColStyles(E_COLONNE.Detraibile).CheckBoxOptions = ckBoxStyle
        gridCostiIniziali.ColStyles(E_COLONNE.Detraibile).HorizontalAlignment = GridHorizontalAlignment.Center
        gridCostiIniziali.ColStyles(E_COLONNE.Detraibile).CellTipText = My.Resources.Detraibile
        gridCostiIniziali.ColWidths(E_COLONNE.Detraibile) = 60

        ' The description column takes whatever width is left after the fixed columns. Quantity,
        ' life and deductible keep 60 each, and the seven other columns from Costo to Smalt_Tasso
        ' get 80, so 180 + 560 = 740 is subtracted. A 1000-pixel grid leaves 260 for the
        ' description, and any grid narrower than 840 is clamped to 100.
        Dim resto As Integer = gridCostiIniziali.Width
        For i As Integer = E_COLONNE.Costo To gridCostiIniziali.ColCount
            Select Case i
                Case E_COLONNE.Quantita, E_COLONNE.VitaAnno, E_COLONNE.Detraibile 'questi hanno già la larghezza
                Case Else
                    gridCostiIniziali.ColWidths(i) = 80
            End Select
            resto = resto - gridCostiIniziali.ColWidths(i)
        Next
        If resto < 100 Then resto = 100
        gridCostiIniziali.ColWidths(E_COLONNE.Voce) = resto


        'griglia dei costi periodici
        gridCostiPeriodici.Dock = DockStyle.Fill
        Call Strumenti.Griglia.initGriglia(gridCostiPeriodici, MyBase.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        'allineamento default
        Call Strumenti.Griglia.GrigliaDefaultAlignRight(gridCostiPeriodici)

        gridCostiPeriodici.Properties.RowHeaders = False
        gridCostiPeriodici.RowCount = 0
        ' Five columns: description, cost, quantity, useful life in years (up-down) and annual
        ' growth rate.
        gridCostiPeriodici.ColCount = 5
        gridCostiPeriodici(0, 1).Text = My.Resources.Voce
        gridCostiPeriodici(0, 2).Text = My.Resources.Costo0
        gridCostiPeriodici(0, 3).Text = My.Resources.Quantità
        gridCostiPeriodici(0, 4).Text = My.Resources.Vita_utile
        gridCostiPeriodici(0, 5).Text = My.Resources.Tasso_di_crescita
        gridCostiPeriodici.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        gridCostiPeriodici.ColStyles(1).CellTipText = My.Resources.Descrizione_della_voce_di_cost
        gridCostiPeriodici.ColStyles(2) = currencyStyle
        gridCostiPeriodici.ColStyles(2).CellTipText = My.Resources.Costo_in
        gridCostiPeriodici.ColStyles(3).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.Double.ToString
        gridCostiPeriodici.ColStyles(3).CellTipText = My.Resources.Quantità
        gridCostiPeriodici.ColStyles(4) = numericStyle
        gridCostiPeriodici.ColStyles(4).CellTipText = My.Resources.Vita_utile_in_anni
        gridCostiPeriodici.ColStyles(5).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly.ToString
        gridCostiPeriodici.ColStyles(5).CellTipText = My.Resources.Tasso_di_crescita_annuo

        'griglia dei ricavi periodici 
        gridRicavi.Dock = DockStyle.Fill
        Call Strumenti.Griglia.initGriglia(gridRicavi, MyBase.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        'allineamento default
        Call Strumenti.Griglia.GrigliaDefaultAlignRight(gridRicavi)

        gridRicavi.Properties.RowHeaders = False
        gridRicavi.RowCount = 0
        ' Same layout as the periodic-cost grid, with the amount being a revenue.
        gridRicavi.ColCount = 5
        gridRicavi(0, 1).Text = My.Resources.Voce
        gridRicavi(0, 2).Text = My.Resources.Ricavo
        gridRicavi(0, 3).Text = My.Resources.Quantità
        gridRicavi(0, 4).Text = My.Resources.Vita_utile
        gridRicavi(0, 5).Text = My.Resources.Tasso_di_crescita
        gridRicavi.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        gridRicavi.ColStyles(1).CellTipText = My.Resources.Descrizione_della_voce_di_rica
        gridRicavi.ColStyles(2) = currencyStyle
        gridRicavi.ColStyles(2).CellTipText = My.Resources.Ricavo_in
        gridRicavi.ColStyles(3).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.Double.ToString
        gridRicavi.ColStyles(3).CellTipText = My.Resources.Quantità
        gridRicavi.ColStyles(4) = numericStyle
        gridRicavi.ColStyles(4).CellTipText = My.Resources.Vita_utile_in_anni
        gridRicavi.ColStyles(5).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly.ToString
        gridRicavi.ColStyles(5).CellTipText = My.Resources.Tasso_di_crescita_annuo

        'griglia dei costi una tantum
        gridCostiTantum.Dock = DockStyle.Fill
        Call Strumenti.Griglia.initGriglia(gridCostiTantum, MyBase.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        'allineamento default
        Call Strumenti.Griglia.GrigliaDefaultAlignRight(gridCostiTantum)

        gridCostiTantum.Properties.RowHeaders = False
        gridCostiTantum.RowCount = 0
        ' One-off costs replace useful life with the year in which the cost falls, still edited
        ' with the 0..100 up-down style.
        gridCostiTantum.ColCount = 5
        gridCostiTantum(0, 1).Text = My.Resources.Voce
        gridCostiTantum(0, 2).Text = My.Resources.Costo0
        gridCostiTantum(0, 3).Text = My.Resources.Quantità
        gridCostiTantum(0, 4).Text = My.Resources.Anno
        gridCostiTantum(0, 5).Text = My.Resources.Tasso_di_crescita
        gridCostiTantum.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        gridCostiTantum.ColStyles(1).CellTipText = My.Resources.Descrizione_della_voce_di_cost
        gridCostiTantum.ColStyles(2) = currencyStyle
        gridCostiTantum.ColStyles(2).CellTipText = My.Resources.Costo_in
        gridCostiTantum.ColStyles(3).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.Double.ToString
        gridCostiTantum.ColStyles(3).CellTipText = My.Resources.Quantità
        gridCostiTantum.ColStyles(4) = numericStyle
        gridCostiTantum.ColStyles(4).CellTipText = My.Resources.Anno_in_cui_si_sostiene_la_spe
        gridCostiTantum.ColStyles(5).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly.ToString
        gridCostiTantum.ColStyles(5).CellTipText = My.Resources.Tasso_di_crescita_annuo

        'griglia costi dello smaltimento
        gridCostiSmalt.Dock = DockStyle.Fill
        Call Strumenti.Griglia.initGriglia(gridCostiSmalt, MyBase.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        'allineamento default
        Call Strumenti.Griglia.GrigliaDefaultAlignRight(gridCostiSmalt)

        gridCostiSmalt.Properties.RowHeaders = False
        gridCostiSmalt.RowCount = 0
        ' Disposal costs share the one-off layout: description, cost, quantity, year and growth
        ' rate.
        gridCostiSmalt.ColCount = 5
        gridCostiSmalt(0, 1).Text = My.Resources.Voce
        gridCostiSmalt(0, 2).Text = My.Resources.Costo0
        gridCostiSmalt(0, 3).Text = My.Resources.Quantità
        gridCostiSmalt(0, 4).Text = My.Resources.Anno
        gridCostiSmalt(0, 5).Text = My.Resources.Tasso_di_crescita
        gridCostiSmalt.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        gridCostiSmalt.ColStyles(1).CellTipText = My.Resources.Descrizione_della_voce_di_cost
        gridCostiSmalt.ColStyles(2) = currencyStyle
        gridCostiSmalt.ColStyles(2).CellTipText = My.Resources.Costo_in
        gridCostiSmalt.ColStyles(3).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.Double.ToString
        gridCostiSmalt.ColStyles(3).CellTipText = My.Resources.Quantità
        gridCostiSmalt.ColStyles(4) = numericStyle
        gridCostiSmalt.ColStyles(4).CellTipText = My.Resources.Anno_in_cui_si_sostiene_la_spe
        gridCostiSmalt.ColStyles(5).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly.ToString
        gridCostiSmalt.ColStyles(5).CellTipText = My.Resources.Tasso_di_crescita_annuo

        'griglia incentivi/prestiti
        gridIncentiviPrestiti.Dock = DockStyle.Fill
        Call Strumenti.Griglia.initGriglia(gridIncentiviPrestiti, MyBase.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        'allineamento default
        Call Strumenti.Griglia.GrigliaDefaultAlignRight(gridIncentiviPrestiti)

        gridIncentiviPrestiti.Properties.RowHeaders = False
        gridIncentiviPrestiti.RowCount = 0
        ' The incentive grid orders its columns as amount, growth rate, start year and duration.
        ' It has no quantity column, so ControllaQuantita is not run on it.
        gridIncentiviPrestiti.ColCount = 5
        gridIncentiviPrestiti(0, 1).Text = My.Resources.Voce
        gridIncentiviPrestiti(0, 2).Text = My.Resources.Incentivo_Prestito
        gridIncentiviPrestiti(0, 3).Text = My.Resources.Tasso_di_crescita
        gridIncentiviPrestiti(0, 4).Text = My.Resources.Anno_inizio
        gridIncentiviPrestiti(0, 5).Text = My.Resources.Durata
        gridIncentiviPrestiti.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        gridIncentiviPrestiti.ColStyles(1).CellTipText = My.Resources.Descrizione_della_voce_di_ince
        gridIncentiviPrestiti.ColStyles(2) = currencyStyle
        gridIncentiviPrestiti.ColStyles(2).CellTipText = My.Resources.Incentivo_o_prestito_in
        gridIncentiviPrestiti.ColStyles(3).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.DoubleReadOnly.ToString
        gridIncentiviPrestiti.ColStyles(3).CellTipText = My.Resources.Tasso_di_crescita_annuo
        gridIncentiviPrestiti.ColStyles(4) = numericStyle
        gridIncentiviPrestiti.ColStyles(4).CellTipText = My.Resources.Anno_di_inizio
        gridIncentiviPrestiti.ColStyles(5) = numericStyle
        gridIncentiviPrestiti.ColStyles(5).CellTipText = My.Resources.Durata_in_anni

        ' All five-column grids get the same widths, derived from the periodic-cost grid. Columns
        ' 2..5 get 140 each (560 in total), and column 1 gets the remainder with a floor of 100; a
        ' 900-pixel grid gives 340 to the description.
        resto = gridCostiPeriodici.Width
        For i As Integer = 2 To gridCostiPeriodici.ColCount
            gridCostiPeriodici.ColWidths(i) = 140
            gridRicavi.ColWidths(i) = gridCostiPeriodici.ColWidths(i)
            gridCostiTantum.ColWidths(i) = gridCostiPeriodici.ColWidths(i)
            gridCostiSmalt.ColWidths(i) = gridCostiPeriodici.ColWidths(i)
            gridIncentiviPrestiti.ColWidths(i) = gridCostiPeriodici.ColWidths(i)
            resto = resto - gridCostiPeriodici.ColWidths(i)
        Next
        If resto < 100 Then resto = 100

        gridCostiPeriodici.ColWidths(1) = resto
        gridRicavi.ColWidths(1) = resto
        gridCostiTantum.ColWidths(1) = resto
        gridCostiSmalt.ColWidths(1) = resto
        gridIncentiviPrestiti.ColWidths(1) = resto

    End Sub

    ''' <summary>
    ''' Brings the grid for the given type to the front and adapts title, description and toolbar to
    ''' it. It runs on tab change, on Shown, and from the validators to jump to the grid holding a
    ''' faulty row. Only TipoSelezionato changes; the selected tab is not touched.
    ''' </summary>
    Private Sub Mostra(tipo As Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO)
        On Error Resume Next

        'salva il tipo di costo selezionato
        TipoSelezionato = tipo

        lblTitolo.Text = Archivi.Globale.GetEnumDescription(TipoSelezionato).ToUpper
        lblDescrizione.Text = Me.DescrizioneTipoSelezionato

        'toolstrip dei costi iniziali
        btnImporta.Visible = (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali)
        ' The bonus controls are visible for initial costs, whose deductible rows feed the bonus,
        ' and for incentives, where the computed amount is written. The import button set just
        ' above is limited to initial costs.
        SeparatorBonus.Visible = (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali) OrElse (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi)
        lblBonus.Visible = (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali) OrElse (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi)
        cmbBonus.Visible = (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali) OrElse (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi)

        'toolstrip dei costi periodici e ricavi periodici
        SeparatorEstendi.Visible = (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici) OrElse (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici)
        ' The extend-life checkbox appears only for periodic costs and revenues, the two grids
        ' whose life column it locks.
        chkEstendi.Visible = (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici) OrElse (TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici)

        'messa a fuoco della griglia
        Me.GrigliaSelezionata.BringToFront()
        Me.GrigliaSelezionata.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Replaces every grid's rows with the scenario's lists. For each list RowCount is set first so
    ''' the cells exist before they are written. Grid row r shows list item r - 1, because data rows
    ''' start at 1 below the header.
    ''' </summary>
    Private Sub MostraScenario()
        On Error Resume Next

        With Me.Scenario.ValutazioneEconomica.DatiInput

            'bonus fiscale
            Me.cmbBonus.Text = .BonusFiscale
            ' Setting Checked raises CheckedChanged, which locks or unlocks the life column of the
            ' periodic grids to match the stored flag.
            Me.chkEstendi.Checked = .EstendiVitaUtile

            'costi iniziali
            Me.gridCostiIniziali.BeginUpdate()
            ' Assigning the count rather than adding to it discards any rows already present; an
            ' empty list leaves the grid with no data rows.
            Me.gridCostiIniziali.RowCount = .CostiIniziali.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA 
            If .CostiIniziali.Count > 0 Then
                For r As Integer = 1 To .CostiIniziali.Count
                    With .CostiIniziali(r - 1)
                        Me.gridCostiIniziali(r, E_COLONNE.Voce).Text = .Descrizione
                        Me.gridCostiIniziali(r, E_COLONNE.Costo).CellValue = .Costo
                        Me.gridCostiIniziali(r, E_COLONNE.Quantita).CellValue = .Quantita
                        Me.gridCostiIniziali(r, E_COLONNE.VitaAnno).CellValue = .VitaUtile
                        Me.gridCostiIniziali(r, E_COLONNE.Manut_Perc).CellValue = .CostoManutenzione_Perc
                        Me.gridCostiIniziali(r, E_COLONNE.Manut_Costo).CellValue = .CostoManutenzione_Fisso
                        Me.gridCostiIniziali(r, E_COLONNE.Manut_Tasso).CellValue = .CostoManutenzione_Incremento
                        Me.gridCostiIniziali(r, E_COLONNE.Smalt_Perc).CellValue = .CostoSmaltimento_Perc
                        Me.gridCostiIniziali(r, E_COLONNE.Smalt_Costo).CellValue = .CostoSmaltimento_Fisso
                        Me.gridCostiIniziali(r, E_COLONNE.Smalt_Tasso).CellValue = .CostoSmaltimento_Incremento
                        Me.gridCostiIniziali(r, E_COLONNE.Detraibile).CellValue = .Detraibile
                        ' Entries that cannot be deleted get the marker tag on their description
                        ' cell, and their description, cost and quantity cells are disabled and
                        ' greyed. Their other columns stay editable. Keyboard navigation also
                        ' skips the disabled cells through the QueryNextCurrentCellPosition
                        ' handler.
                        If Not .Eliminabile Then
                            Me.gridCostiIniziali(r, E_COLONNE.Voce).Tag = TAG_NON_ELIMINABILE
                            Me.gridCostiIniziali(r, E_COLONNE.Voce).Enabled = False
                            Me.gridCostiIniziali(r, E_COLONNE.Voce).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO
                            Me.gridCostiIniziali(r, E_COLONNE.Costo).Enabled = False
                            Me.gridCostiIniziali(r, E_COLONNE.Costo).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO
                            Me.gridCostiIniziali(r, E_COLONNE.Quantita).Enabled = False
                            Me.gridCostiIniziali(r, E_COLONNE.Quantita).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO
                        End If
                    End With
                Next
            End If
            Me.gridCostiIniziali.EndUpdate()

            'costi periodici
            Me.gridCostiPeriodici.BeginUpdate()
            Me.gridCostiPeriodici.RowCount = .CostiPeriodici.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            ' Periodic, one-off and disposal costs never receive the non-deletable marker here;
            ' only initial costs, revenues and incentives do.
            If .CostiPeriodici.Count > 0 Then
                For r As Integer = 1 To .CostiPeriodici.Count
                    With .CostiPeriodici(r - 1)
                        Me.gridCostiPeriodici(r, 1).Text = .Descrizione
                        Me.gridCostiPeriodici(r, 2).CellValue = .Costo
                        Me.gridCostiPeriodici(r, 3).CellValue = .Quantita
                        Me.gridCostiPeriodici(r, 4).CellValue = .VitaUtile
                        Me.gridCostiPeriodici(r, 5).CellValue = .TassoCrescita
                    End With
                Next
            End If
            Me.gridCostiPeriodici.EndUpdate()

            'ricavi periodici
            Me.gridRicavi.BeginUpdate()
            Me.gridRicavi.RowCount = .RicaviPeriodici.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            If .RicaviPeriodici.Count > 0 Then
                For r As Integer = 1 To .RicaviPeriodici.Count
                    With .RicaviPeriodici(r - 1)
                        Me.gridRicavi(r, 1).Text = .Descrizione
                        Me.gridRicavi(r, 2).CellValue = .Costo
                        Me.gridRicavi(r, 3).CellValue = .Quantita
                        Me.gridRicavi(r, 4).CellValue = .VitaUtile
                        Me.gridRicavi(r, 5).CellValue = .TassoCrescita
                        If Not .Eliminabile Then
                            Me.gridRicavi(r, 1).Tag = TAG_NON_ELIMINABILE
                            Me.gridRicavi(r, 1).Enabled = False
                            Me.gridRicavi(r, 1).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO
                            Me.gridRicavi(r, 2).Enabled = False
                            Me.gridRicavi(r, 2).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO
                            Me.gridRicavi(r, 3).Enabled = False
                            Me.gridRicavi(r, 3).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO
                        End If
                    End With
                Next
            End If
            Me.gridRicavi.EndUpdate()

            'costi una tantum
            Me.gridCostiTantum.BeginUpdate()
            Me.gridCostiTantum.RowCount = .CostiUnaTantum.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            If .CostiUnaTantum.Count > 0 Then
                For r As Integer = 1 To .CostiUnaTantum.Count
                    With .CostiUnaTantum(r - 1)
                        Me.gridCostiTantum(r, 1).Text = .Descrizione
                        Me.gridCostiTantum(r, 2).CellValue = .Costo
                        Me.gridCostiTantum(r, 3).CellValue = .Quantita
                        Me.gridCostiTantum(r, 4).CellValue = .Anno
                        Me.gridCostiTantum(r, 5).CellValue = .TassoCrescita
                    End With
                Next
            End If
            Me.gridCostiTantum.EndUpdate()

            'costi dello smaltimento
            Me.gridCostiSmalt.BeginUpdate()
            Me.gridCostiSmalt.RowCount = .CostiSmaltimento.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            If .CostiSmaltimento.Count > 0 Then
                For r As Integer = 1 To .CostiSmaltimento.Count
                    With .CostiSmaltimento(r - 1)
                        Me.gridCostiSmalt(r, 1).Text = .Descrizione
                        Me.gridCostiSmalt(r, 2).CellValue = .Costo
                        Me.gridCostiSmalt(r, 3).CellValue = .Quantita
                        Me.gridCostiSmalt(r, 4).CellValue = .Anno
                        Me.gridCostiSmalt(r, 5).CellValue = .TassoCrescita
                    End With
                Next
            End If
            Me.gridCostiSmalt.EndUpdate()

            'incentivi/prestiti
            Me.gridIncentiviPrestiti.BeginUpdate()
            Me.gridIncentiviPrestiti.RowCount = .IncentiviPrestiti.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            If .IncentiviPrestiti.Count > 0 Then
                For r As Integer = 1 To .IncentiviPrestiti.Count
                    With .IncentiviPrestiti(r - 1)
                        Me.gridIncentiviPrestiti(r, 1).Text = .Descrizione
                        Me.gridIncentiviPrestiti(r, 2).CellValue = .Costo
                        Me.gridIncentiviPrestiti(r, 3).CellValue = .TassoCrescita
                        Me.gridIncentiviPrestiti(r, 4).CellValue = .Anno
                        Me.gridIncentiviPrestiti(r, 5).CellValue = .VitaUtile
                        ' For incentives only description and amount are locked, leaving growth
                        ' rate, start year and duration editable.
                        If Not .Eliminabile Then
                            Me.gridIncentiviPrestiti(r, 1).Tag = TAG_NON_ELIMINABILE
                            Me.gridIncentiviPrestiti(r, 1).Enabled = False
                            Me.gridIncentiviPrestiti(r, 1).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO
                            Me.gridIncentiviPrestiti(r, 2).Enabled = False
                            Me.gridIncentiviPrestiti(r, 2).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO
                        End If
                    End With
                Next
            End If
            Me.gridIncentiviPrestiti.EndUpdate()

        End With

    End Sub

    ''' <summary>
    ''' Appends a template's rows after those already present instead of replacing them. rowBefore
    ''' remembers the old count: with 3 existing rows and 2 template items, RowCount becomes 5 and
    ''' the items fill rows 4 and 5. The template's bonus and extend-life settings overwrite the
    ''' current ones.
    ''' </summary>
    Private Sub MostraModello(modello As Archivi.Certificazione.Input_ValutazioneEconomica)
        On Error Resume Next

        With modello

            'bonus fiscale
            Me.cmbBonus.Text = .BonusFiscale
            Me.chkEstendi.Checked = .EstendiVitaUtile

            'costi iniziali
            Me.gridCostiIniziali.BeginUpdate()
            Dim rowBefore As Integer = Me.gridCostiIniziali.RowCount
            Me.gridCostiIniziali.RowCount += .CostiIniziali.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA 
            If .CostiIniziali.Count > 0 Then
                For r As Integer = 1 To .CostiIniziali.Count
                    With .CostiIniziali(r - 1)
                        ' Template rows are never tagged or locked here, so every appended row can
                        ' be edited and deleted whatever its Eliminabile value.
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Voce).Text = .Descrizione
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Costo).CellValue = .Costo
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Quantita).CellValue = .Quantita
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.VitaAnno).CellValue = .VitaUtile
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Manut_Perc).CellValue = .CostoManutenzione_Perc
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Manut_Costo).CellValue = .CostoManutenzione_Fisso
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Manut_Tasso).CellValue = .CostoManutenzione_Incremento
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Smalt_Perc).CellValue = .CostoSmaltimento_Perc
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Smalt_Costo).CellValue = .CostoSmaltimento_Fisso
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Smalt_Tasso).CellValue = .CostoSmaltimento_Incremento
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Detraibile).CellValue = .Detraibile
                    End With
                Next
            End If
            Me.gridCostiIniziali.EndUpdate()

            'costi periodici
            Me.gridCostiPeriodici.BeginUpdate()
            rowBefore = Me.gridCostiPeriodici.RowCount
            Me.gridCostiPeriodici.RowCount += .CostiPeriodici.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            If .CostiPeriodici.Count > 0 Then
                For r As Integer = 1 To .CostiPeriodici.Count
                    With .CostiPeriodici(r - 1)
                        Me.gridCostiPeriodici(r + rowBefore, 1).Text = .Descrizione
                        Me.gridCostiPeriodici(r + rowBefore, 2).CellValue = .Costo
                        Me.gridCostiPeriodici(r + rowBefore, 3).CellValue = .Quantita
                        Me.gridCostiPeriodici(r + rowBefore, 4).CellValue = .VitaUtile
                        Me.gridCostiPeriodici(r + rowBefore, 5).CellValue = .TassoCrescita
                    End With
                Next
            End If
            Me.gridCostiPeriodici.EndUpdate()

            'ricavi periodici
            Me.gridRicavi.BeginUpdate()
            rowBefore = Me.gridRicavi.RowCount
            Me.gridRicavi.RowCount += .RicaviPeriodici.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            If .RicaviPeriodici.Count > 0 Then
                For r As Integer = 1 To .RicaviPeriodici.Count
                    With .RicaviPeriodici(r - 1)
                        Me.gridRicavi(r + rowBefore, 1).Text = .Descrizione
                        Me.gridRicavi(r + rowBefore, 2).CellValue = .Costo
                        Me.gridRicavi(r + rowBefore, 3).CellValue = .Quantita
                        Me.gridRicavi(r + rowBefore, 4).CellValue = .VitaUtile
                        Me.gridRicavi(r + rowBefore, 5).CellValue = .TassoCrescita
                    End With
                Next
            End If
            Me.gridRicavi.EndUpdate()

            'costi una tantum
            Me.gridCostiTantum.BeginUpdate()
            rowBefore = Me.gridCostiTantum.RowCount
            Me.gridCostiTantum.RowCount += .CostiUnaTantum.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            If .CostiUnaTantum.Count > 0 Then
                For r As Integer = 1 To .CostiUnaTantum.Count
                    With .CostiUnaTantum(r - 1)
                        Me.gridCostiTantum(r + rowBefore, 1).Text = .Descrizione
                        Me.gridCostiTantum(r + rowBefore, 2).CellValue = .Costo
                        Me.gridCostiTantum(r + rowBefore, 3).CellValue = .Quantita
                        Me.gridCostiTantum(r + rowBefore, 4).CellValue = .Anno
                        Me.gridCostiTantum(r + rowBefore, 5).CellValue = .TassoCrescita
                    End With
                Next
            End If
            Me.gridCostiTantum.EndUpdate()

            'costi dello smaltimento
            Me.gridCostiSmalt.BeginUpdate()
            rowBefore = Me.gridCostiSmalt.RowCount
            Me.gridCostiSmalt.RowCount += .CostiSmaltimento.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            If .CostiSmaltimento.Count > 0 Then
                For r As Integer = 1 To .CostiSmaltimento.Count
                    With .CostiSmaltimento(r - 1)
                        Me.gridCostiSmalt(r + rowBefore, 1).Text = .Descrizione
                        Me.gridCostiSmalt(r + rowBefore, 2).CellValue = .Costo
                        Me.gridCostiSmalt(r + rowBefore, 3).CellValue = .Quantita
                        Me.gridCostiSmalt(r + rowBefore, 4).CellValue = .Anno
                        Me.gridCostiSmalt(r + rowBefore, 5).CellValue = .TassoCrescita
                    End With
                Next
            End If
            Me.gridCostiSmalt.EndUpdate()

            'incentivi/prestiti
            Me.gridIncentiviPrestiti.BeginUpdate()
            rowBefore = Me.gridIncentiviPrestiti.RowCount
            Me.gridIncentiviPrestiti.RowCount += .IncentiviPrestiti.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA
            If .IncentiviPrestiti.Count > 0 Then
                For r As Integer = 1 To .IncentiviPrestiti.Count
                    With .IncentiviPrestiti(r - 1)
                        Me.gridIncentiviPrestiti(r + rowBefore, 1).Text = .Descrizione
                        Me.gridIncentiviPrestiti(r + rowBefore, 2).CellValue = .Costo
                        Me.gridIncentiviPrestiti(r + rowBefore, 3).CellValue = .TassoCrescita
                        Me.gridIncentiviPrestiti(r + rowBefore, 4).CellValue = .Anno
                        Me.gridIncentiviPrestiti(r + rowBefore, 5).CellValue = .VitaUtile
                    End With
                Next
            End If
            Me.gridIncentiviPrestiti.EndUpdate()

        End With

    End Sub

    ''' <summary>
    ''' Validates before saving and stops at the first problem. It checks the scenario name (only
    ''' for precalculated scenarios), then negative quantities grid by grid, then non-positive life.
    ''' Each failing check shows a message, brings the offending grid forward and places the cursor
    ''' on the cell, and the False result keeps OK from closing the dialog.
    ''' </summary>
    Private Function ControllaScenario() As Boolean
        On Error Resume Next

        If Me.precalcolato Then
            If String.IsNullOrEmpty(txtNome.Text) Then
                MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
                txtNome.Focus()
                Return False
            End If
        End If

        ' Runs on the five grids whose column 3 holds a quantity.
        If Not Me.ControllaQuantita(Me.gridCostiIniziali, Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali) Then Return False
        If Not Me.ControllaQuantita(Me.gridCostiPeriodici, Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici) Then Return False
        If Not Me.ControllaQuantita(Me.gridRicavi, Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici) Then Return False
        If Not Me.ControllaQuantita(Me.gridCostiTantum, Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum) Then Return False
        If Not Me.ControllaQuantita(Me.gridCostiSmalt, Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento) Then Return False

        ' i costi iniziali e quelli relativi allo smaltimento non possono avere vita utile zero
        If Not Me.ControllaVitaUtile(Me.gridCostiIniziali, Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali) Then Return False
        If Not Me.ControllaVitaUtile(Me.gridCostiIniziali, Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento) Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Returns False at the first row whose quantity, converted with CDbl, is negative; zero
    ''' passes. The grid is only read, so passing it ByRef does not change the caller's variable.
    ''' </summary>
    Private Function ControllaQuantita(ByRef grid As Syncfusion.Windows.Forms.Grid.GridControl, tipo As Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO) As Boolean
        On Error Resume Next

        For r As Integer = 1 To grid.RowCount
            If CDbl(grid(r, E_COLONNE.Quantita).CellValue) < 0 Then
                MsgBox(My.Resources.La_quantità_deve_essere_un_num, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Call Mostra(tipo)
                grid.CurrentCell.MoveTo(r, E_COLONNE.Quantita)
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Works like ControllaQuantita but on column 4 and rejects zero as well as negative values.
    ''' The message depends on tipo; for any other tipo no message is shown, but the grid is still
    ''' shown and False returned.
    ''' </summary>
    Private Function ControllaVitaUtile(ByRef grid As Syncfusion.Windows.Forms.Grid.GridControl, tipo As Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO) As Boolean
        On Error Resume Next

        For r As Integer = 1 To grid.RowCount
            If CDbl(grid(r, E_COLONNE.VitaAnno).CellValue) <= 0 Then
                If tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then
                    MsgBox(My.Resources.Un_costo_iniziale_deve_avere_u, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                ElseIf tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento Then
                    MsgBox(My.Resources.Un_costo_di_smaltimento_non_pu, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                End If
                Call Mostra(tipo)
                grid.CurrentCell.MoveTo(r, E_COLONNE.VitaAnno)
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Writes the edited data into Scenario without checking values, so ControllaScenario must have
    ''' passed first. The wait cursor covers the copy and is reset at the end.
    ''' </summary>
    Private Sub RegistraScenario()
        On Error Resume Next

        Cursor = Cursors.WaitCursor

        'scenario
        If Me.precalcolato Then
            Scenario.Descrizione = txtNome.Text
        End If

        RegistraGriglie(Scenario.ValutazioneEconomica.DatiInput)

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clears each list of input and rebuilds it from the grid rows in row order, so deleted rows
    ''' disappear and list order follows the grid. With eliminabili False, rows tagged non-deletable
    ''' are left out of initial costs, revenues and incentives; SalvaModello uses this to keep them
    ''' out of templates. Periodic, one-off and disposal rows are always copied.
    ''' </summary>
    Private Sub RegistraGriglie(ByRef input As Archivi.Certificazione.Input_ValutazioneEconomica, Optional eliminabili As Boolean = True)
        On Error Resume Next

        With input

            'bonus fiscale
            .BonusFiscale = CInt(Me.cmbBonus.Text)
            .EstendiVitaUtile = Me.chkEstendi.Checked

            'costi iniziali
            .CostiIniziali.Clear()
            If Me.gridCostiIniziali.RowCount > 0 Then
                Dim c As Archivi.Certificazione.clCosto
                For r As Integer = 1 To Me.gridCostiIniziali.RowCount
                    c = New Archivi.Certificazione.clCosto()
                    c.Descrizione = Me.gridCostiIniziali(r, E_COLONNE.Voce).Text
                    c.Costo = Me.gridCostiIniziali(r, E_COLONNE.Costo).CellValue
                    c.Quantita = Me.gridCostiIniziali(r, E_COLONNE.Quantita).CellValue
                    c.VitaUtile = Me.gridCostiIniziali(r, E_COLONNE.VitaAnno).CellValue
                    ' Percentage and rate cells are read as text with any "%" removed before the
                    ' assignment converts them, so a displayed "3%" is stored as 3.
                    c.CostoManutenzione_Perc = Me.gridCostiIniziali(r, E_COLONNE.Manut_Perc).CellValue.ToString.Replace("%", "")
                    c.CostoManutenzione_Fisso = Me.gridCostiIniziali(r, E_COLONNE.Manut_Costo).CellValue
                    c.CostoManutenzione_Incremento = Me.gridCostiIniziali(r, E_COLONNE.Manut_Tasso).CellValue.ToString.Replace("%", "")
                    c.CostoSmaltimento_Perc = Me.gridCostiIniziali(r, E_COLONNE.Smalt_Perc).CellValue.ToString.Replace("%", "")
                    c.CostoSmaltimento_Fisso = Me.gridCostiIniziali(r, E_COLONNE.Smalt_Costo).CellValue
                    c.CostoSmaltimento_Incremento = Me.gridCostiIniziali(r, E_COLONNE.Smalt_Tasso).CellValue.ToString.Replace("%", "")
                    c.Detraibile = Me.gridCostiIniziali(r, E_COLONNE.Detraibile).CellValue
                    ' The non-deletable state lives only in the Tag of the description cell, so it
                    ' is recovered from the marker rather than from a column value.
                    c.Eliminabile = Not (CStr(Me.gridCostiIniziali(r, E_COLONNE.Voce).Tag) = TAG_NON_ELIMINABILE)
                    If eliminabili OrElse c.Eliminabile Then
                        .CostiIniziali.Add(c)
                    End If
                Next
            End If

            'costi periodici
            .CostiPeriodici.Clear()
            If Me.gridCostiPeriodici.RowCount > 0 Then
                Dim c As Archivi.Certificazione.clCosto
                For r As Integer = 1 To Me.gridCostiPeriodici.RowCount
                    c = New Archivi.Certificazione.clCosto()
                    c.Descrizione = Me.gridCostiPeriodici(r, 1).Text
                    c.Costo = Me.gridCostiPeriodici(r, 2).CellValue
                    c.Quantita = Me.gridCostiPeriodici(r, 3).CellValue
                    c.VitaUtile = Me.gridCostiPeriodici(r, 4).CellValue
                    c.TassoCrescita = Me.gridCostiPeriodici(r, 5).CellValue.ToString.Replace("%", "")
                    .CostiPeriodici.Add(c)
                Next
            End If

            'ricavi periodici
            .RicaviPeriodici.Clear()
            If Me.gridRicavi.RowCount > 0 Then
                Dim c As Archivi.Certificazione.clCosto
                For r As Integer = 1 To Me.gridRicavi.RowCount
                    c = New Archivi.Certificazione.clCosto()
                    c.Descrizione = Me.gridRicavi(r, 1).Text
                    c.Costo = Me.gridRicavi(r, 2).CellValue
                    c.Quantita = Me.gridRicavi(r, 3).CellValue
                    c.VitaUtile = Me.gridRicavi(r, 4).CellValue
                    c.TassoCrescita = Me.gridRicavi(r, 5).CellValue.ToString.Replace("%", "")
                    c.Eliminabile = Not (CStr(Me.gridRicavi(r, E_COLONNE.Voce).Tag) = TAG_NON_ELIMINABILE)
                    If eliminabili OrElse c.Eliminabile Then
                        .RicaviPeriodici.Add(c)
                    End If
                Next
            End If

            'costi una tantum
            .CostiUnaTantum.Clear()
            If Me.gridCostiTantum.RowCount > 0 Then
                Dim c As Archivi.Certificazione.clCosto
                For r As Integer = 1 To Me.gridCostiTantum.RowCount
                    c = New Archivi.Certificazione.clCosto()
                    c.Descrizione = Me.gridCostiTantum(r, 1).Text
                    c.Costo = Me.gridCostiTantum(r, 2).CellValue
                    c.Quantita = Me.gridCostiTantum(r, 3).CellValue
                    c.Anno = Me.gridCostiTantum(r, 4).CellValue
                    c.TassoCrescita = Me.gridCostiTantum(r, 5).CellValue.ToString.Replace("%", "")
                    .CostiUnaTantum.Add(c)
                Next
            End If

            'costi dello smaltimento
            .CostiSmaltimento.Clear()
            If Me.gridCostiSmalt.RowCount > 0 Then
                Dim c As Archivi.Certificazione.clCosto
                For r As Integer = 1 To Me.gridCostiSmalt.RowCount
                    c = New Archivi.Certificazione.clCosto()
                    c.Descrizione = Me.gridCostiSmalt(r, 1).Text
                    c.Costo = Me.gridCostiSmalt(r, 2).CellValue
                    c.Quantita = Me.gridCostiSmalt(r, 3).CellValue
                    c.Anno = Me.gridCostiSmalt(r, 4).CellValue
                    c.TassoCrescita = Me.gridCostiSmalt(r, 5).CellValue.ToString.Replace("%", "")
                    .CostiSmaltimento.Add(c)
                Next
            End If

            'incentivi/prestiti
            .IncentiviPrestiti.Clear()
            If Me.gridIncentiviPrestiti.RowCount > 0 Then
                Dim c As Archivi.Certificazione.clCosto
                For r As Integer = 1 To Me.gridIncentiviPrestiti.RowCount
                    c = New Archivi.Certificazione.clCosto()
                    c.Descrizione = Me.gridIncentiviPrestiti(r, 1).Text
                    c.Costo = Me.gridIncentiviPrestiti(r, 2).CellValue
                    ' Incentive columns map differently from the other five-column grids: 3 is the
                    ' growth rate, 4 the start year (Anno) and 5 the duration (VitaUtile).
                    c.TassoCrescita = Me.gridIncentiviPrestiti(r, 3).CellValue.ToString.Replace("%", "")
                    c.Anno = Me.gridIncentiviPrestiti(r, 4).CellValue
                    c.VitaUtile = Me.gridIncentiviPrestiti(r, 5).CellValue
                    c.Eliminabile = Not (CStr(Me.gridIncentiviPrestiti(r, 1).Tag) = TAG_NON_ELIMINABILE)
                    If eliminabili OrElse c.Eliminabile Then
                        .IncentiviPrestiti.Add(c)
                    End If
                Next
            End If

        End With

    End Sub

    ''' <summary>
    ''' Appends a row with defaults: the new-item description, cost 0 and quantity 1. Column 4 gets
    ''' 20 years when the active type's enum value is not greater than RicaviPeriodici, otherwise 0.
    ''' Column 5 gets 0, which is the maintenance percentage in the initial-cost grid and the growth
    ''' rate or duration elsewhere.
    ''' </summary>
    Private Sub AggiungiRiga(ByRef grid As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next
        Dim rowIndex As Integer

        grid.RowCount += 1
        rowIndex = grid.RowCount
        grid(rowIndex, E_COLONNE.Voce).Text = My.Resources.Nuova_voce
        grid(rowIndex, E_COLONNE.Costo).CellValue = 0
        grid(rowIndex, E_COLONNE.Quantita).CellValue = 1
        grid(rowIndex, E_COLONNE.VitaAnno).CellValue = IIf(TipoSelezionato <= Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici, 20, 0)
        grid(rowIndex, E_COLONNE.Manut_Perc).CellValue = 0

        ' Only the initial-cost grid has columns 6 to 11, so they are filled only for that type,
        ' with the deductible box unticked.
        If TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then
            grid(rowIndex, E_COLONNE.Manut_Costo).CellValue = 0
            grid(rowIndex, E_COLONNE.Manut_Tasso).CellValue = 0
            grid(rowIndex, E_COLONNE.Smalt_Perc).CellValue = 0
            grid(rowIndex, E_COLONNE.Smalt_Costo).CellValue = 0
            grid(rowIndex, E_COLONNE.Smalt_Tasso).CellValue = 0
            grid(rowIndex, E_COLONNE.Detraibile).CellValue = False
        End If

        'entra in editing per la voce
        grid.Focus()
        ' Before settling on the description cell, the current cell passes through the new row's
        ' percentage and rate cells with option None, so no editor opens at each stop. The final
        ' move leaves the cursor on the new row's description.
        grid.CurrentCell.MoveTo(rowIndex, E_COLONNE.Manut_Perc, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.None)

        If TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then
            grid.CurrentCell.MoveTo(rowIndex, E_COLONNE.Manut_Tasso, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.None)
            grid.CurrentCell.MoveTo(rowIndex, E_COLONNE.Smalt_Perc, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.None)
            grid.CurrentCell.MoveTo(rowIndex, E_COLONNE.Smalt_Tasso, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.None)
        End If
        grid.CurrentCell.MoveTo(rowIndex, E_COLONNE.Voce, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.None)
    End Sub

    ''' <summary>
    ''' Deletes the top row of the first selected range after confirmation; with several rows
    ''' selected only that row goes. Without a selection a message is shown and nothing changes.
    ''' </summary>
    Private Sub EliminaRiga(ByRef grid As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next
        Dim rowIndex As Integer

        If grid.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_voce, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        rowIndex = grid.Selections.Ranges(0).Top

        ' The marker is always stored on column 1, so the check reads that cell in every grid.
        If CStr(grid(rowIndex, 1).Tag) = TAG_NON_ELIMINABILE Then
            MsgBox(My.Resources.Voce_non_eliminabile, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If MsgBox(My.Resources.Eliminare_la_voce_selezionata, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = vbYes Then
            ' Start and end are the same index, so exactly one row is removed.
            grid.Rows.RemoveRange(rowIndex, rowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Appends a copy of the top selected row using AggiungiRiga, then overwrites the defaults of
    ''' the new last row with the source's columns 1 to 5, plus 6 to 10 for initial costs. Tags and
    ''' Enabled states are not copied, so the copy is deletable and fully editable even if the
    ''' source was locked. Its deductible flag starts False, so it adds nothing to the bonus total
    ''' until ticked.
    ''' </summary>
    Private Sub DuplicaRiga(ByRef grid As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next
        Dim rowIndex As Integer

        If grid.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_voce, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        rowIndex = grid.Selections.Ranges(0).Top

        Call AggiungiRiga(grid)

        ' AggiungiRiga has just appended the row, so RowCount is the new row's index.
        Dim nuovaRiga As Integer = grid.RowCount
        grid(nuovaRiga, E_COLONNE.Voce).Text = grid(rowIndex, E_COLONNE.Voce).Text
        grid(nuovaRiga, E_COLONNE.Costo).CellValue = grid(rowIndex, E_COLONNE.Costo).CellValue
        grid(nuovaRiga, E_COLONNE.Quantita).CellValue = grid(rowIndex, E_COLONNE.Quantita).CellValue
        grid(nuovaRiga, E_COLONNE.VitaAnno).CellValue = grid(rowIndex, E_COLONNE.VitaAnno).CellValue
        grid(nuovaRiga, E_COLONNE.Manut_Perc).CellValue = grid(rowIndex, E_COLONNE.Manut_Perc).CellValue

        If TipoSelezionato = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then
            grid(nuovaRiga, E_COLONNE.Manut_Costo).CellValue = grid(rowIndex, E_COLONNE.Manut_Costo).CellValue
            grid(nuovaRiga, E_COLONNE.Manut_Tasso).CellValue = grid(rowIndex, E_COLONNE.Manut_Tasso).CellValue
            grid(nuovaRiga, E_COLONNE.Smalt_Perc).CellValue = grid(rowIndex, E_COLONNE.Smalt_Perc).CellValue
            grid(nuovaRiga, E_COLONNE.Smalt_Costo).CellValue = grid(rowIndex, E_COLONNE.Smalt_Costo).CellValue
            grid(nuovaRiga, E_COLONNE.Smalt_Tasso).CellValue = grid(rowIndex, E_COLONNE.Smalt_Tasso).CellValue
            grid(nuovaRiga, E_COLONNE.Detraibile).CellValue = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the archive selection dialog and, on OK, appends one initial-cost row per selected
    ''' item after the existing rows. Name, useful life and the maintenance and disposal percentages
    ''' come from the item. Cost starts at 0, quantity at 1, and the deductible box unticked.
    ''' </summary>
    Private Sub ImportaDaArchivio()
        On Error Resume Next

        Using oSelezionaCosto As New Archivi.frmSelezioneCostiVAN()
            If oSelezionaCosto.ShowDialog() = DialogResult.OK Then
                Me.gridCostiIniziali.BeginUpdate()
                Dim rowBefore As Integer = Me.gridCostiIniziali.RowCount
                Me.gridCostiIniziali.RowCount += oSelezionaCosto.CostiSelezionati.Count 'IMPORTANTE FARE PRIMA DI RIEMPIRE LA GRIGLIA 
                For r As Integer = 1 To oSelezionaCosto.CostiSelezionati.Count
                    With oSelezionaCosto.CostiSelezionati.Item(r - 1)
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Voce).Text = .Nome
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Costo).CellValue = 0
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Quantita).CellValue = 1
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.VitaAnno).CellValue = .VitaUtile
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Manut_Perc).CellValue = .Manutenzione
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Manut_Costo).CellValue = 0
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Manut_Tasso).CellValue = 0
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Smalt_Perc).CellValue = .Smaltimento
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Smalt_Costo).CellValue = 0
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Smalt_Tasso).CellValue = 0
                        Me.gridCostiIniziali(r + rowBefore, E_COLONNE.Detraibile).CellValue = False
                    End With
                Next
                Me.gridCostiIniziali.EndUpdate()
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Returns bonus percent of the sum of quantity × cost over deductible initial-cost rows. With
    ''' bonus 65 and deductible rows 2 × 1000 and 1 × 500, the sum is 2500 and the result 1625. A
    ''' bonus of 0 or less returns 0 without scanning. Callers write the result into the amount cell
    ''' of the first incentive row.
    ''' </summary>
    Private Function CalcolaIncentivo() As Double
        On Error Resume Next

        Dim bonus As Integer

        ' guarda quali costi sono detraibili
        ' sommando tutti i loro prezzi prende il bonus fiscale
        ' genera il flusso per gli incentivi/prestiti con tasso di crescita pari al bonus fiscale

        CalcolaIncentivo = 0

        ' The bonus box text is converted on every call, so the current typed value is used even
        ' before cmbBonus_Leave has run.
        bonus = CInt(Me.cmbBonus.Text)

        If bonus > 0 Then

            For r As Integer = 1 To Me.gridCostiIniziali.RowCount
                If CBool(Me.gridCostiIniziali(r, E_COLONNE.Detraibile).CellValue) Then
                    CalcolaIncentivo += CDbl(Me.gridCostiIniziali(r, E_COLONNE.Quantita).CellValue) * CDbl(Me.gridCostiIniziali(r, E_COLONNE.Costo).CellValue)
                End If
            Next

            ' The sum is a Double, so the division does not truncate: 2500 * 65 / 100 gives 1625
            ' exactly.
            CalcolaIncentivo = CalcolaIncentivo * bonus / 100

        End If

    End Function

    ''' <summary>
    ''' Saves the current grids as a reusable template. A fresh ValutazioneEconomica receives the
    ''' grid data and writes it to the chosen file, whose default name is "Modello " followed by the
    ''' scenario description. Scenario itself is not changed.
    ''' </summary>
    Private Sub SalvaModello()
        On Error Resume Next

        Using oSaveFileDialog As New SaveFileDialog

            oSaveFileDialog.Filter = My.Resources.Modello_di_analisi_van_van
            oSaveFileDialog.FileName = "Modello " & Scenario.Descrizione
            oSaveFileDialog.OverwritePrompt = True
            oSaveFileDialog.Title = My.Resources.Archivia_il_modello_dell_anali
            oSaveFileDialog.InitialDirectory = Strumenti.Programma.Folder_Archivi()

            If oSaveFileDialog.ShowDialog = DialogResult.OK Then

                Cursor = Cursors.WaitCursor

                Dim modello As New Archivi.Certificazione.ValutazioneEconomica() 'scenario di default
                ' Passing False leaves rows tagged non-deletable out of the template's initial
                ' costs, revenues and incentives.
                Call RegistraGriglie(modello.DatiInput, False)

                If modello.SalvaModello(oSaveFileDialog.FileName) Then
                    MsgBox(My.Resources.Modello_archiviato, MsgBoxStyle.Information, "TERMOLOG")
                Else
                    MsgBox(My.Resources.Impossibile_archiviare_il_mode, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                End If

                modello = Nothing

                Cursor = Cursors.Default

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Loads a template into a fresh ValutazioneEconomica and, only if loading succeeds, appends
    ''' its rows to the grids through MostraModello. A failed load leaves the grids unchanged and
    ''' shows a message.
    ''' </summary>
    Private Sub CaricaModello()
        On Error Resume Next

        Using oOpenFileDialog As New OpenFileDialog

            oOpenFileDialog.Filter = My.Resources.Modello_di_analisi_van_van
            oOpenFileDialog.Title = My.Resources.Seleziona_un_modello_di_analis
            oOpenFileDialog.InitialDirectory = Strumenti.Programma.Folder_Archivi()
            oOpenFileDialog.CheckFileExists = True

            If oOpenFileDialog.ShowDialog = DialogResult.OK Then

                Cursor = Cursors.WaitCursor

                Dim modello As New Archivi.Certificazione.ValutazioneEconomica() 'scenario di default
                If modello.CaricaModello(oOpenFileDialog.FileName) Then
                    Call MostraModello(modello.DatiInput)
                    ' The appended initial costs may be deductible and the template sets a new
                    ' bonus, so the incentive in the first incentive row is recomputed.
                    Me.gridIncentiviPrestiti(1, 2).CellValue = Me.CalcolaIncentivo()
                    MsgBox(My.Resources.Modello_caricato, MsgBoxStyle.Information, "TERMOLOG")
                Else
                    MsgBox(My.Resources.Impossibile_caricare_il_modell, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                End If

                modello = Nothing

                Cursor = Cursors.Default

            End If

        End Using

    End Sub

#Region "Controlli Eventi"

    ''' <summary>
    ''' Runs once the form is visible. It shows the initial-cost grid by default, fills all grids
    ''' from Scenario, then uses PrecalcolatoPerVAN to decide whether the name panel appears.
    ''' </summary>
    Private Sub frmConfronta_15459_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next

        ' mostra griglia dei costi iniziali (default)
        Call Mostra(Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali)

        If Scenario Is Nothing Then
            Me.Close()
        End If

        MostraScenario()

        ' The flag must be set after MostraScenario and before OK, because ControllaScenario and
        ' RegistraScenario both read it.
        Me.precalcolato = Scenario.PrecalcolatoPerVAN
        PanelNome.Visible = precalcolato

        ' An existing description is copied into the name box, which receives focus so the user
        ' can type or confirm the name.
        If Me.precalcolato Then
            If Not String.IsNullOrEmpty(Me.Scenario.Descrizione) Then
                txtNome.Text = Me.Scenario.Descrizione
            End If
            txtNome.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Each tab page carries its cost type in Tag (set in InitForm), so switching tabs just shows
    ''' the matching grid.
    ''' </summary>
    Private Sub TabControlMAIN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlMAIN.SelectedIndexChanged
        Call Mostra(CType(Me.TabControlMAIN.SelectedTab.Tag, Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO))
    End Sub

    ''' <summary>
    ''' Closes with OK only when validation passes. On failure the validators have already shown a
    ''' message and moved to the faulty cell, and the dialog stays open with the edits intact.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next

        If ControllaScenario() Then
            RegistraScenario()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Grid edits reach Scenario only in RegistraScenario, so cancelling discards all of them.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The toolbar buttons act on whichever grid Mostra brought to the front.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        Call AggiungiRiga(GrigliaSelezionata)
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        Call EliminaRiga(GrigliaSelezionata)
    End Sub

    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        Call DuplicaRiga(GrigliaSelezionata)
    End Sub

    ''' <summary>
    ''' Import always targets the initial-cost grid; its button is visible only on that tab.
    ''' </summary>
    Private Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
        Call ImportaDaArchivio()
    End Sub

    Private Sub btnCaricaModello_Click(sender As Object, e As EventArgs) Handles btnCaricaModello.Click
        Call CaricaModello()
    End Sub

    Private Sub btnSalvaModello_Click(sender As Object, e As EventArgs) Handles btnSalvaModello.Click
        Call SalvaModello()
    End Sub

    ''' <summary>
    ''' Commits a cell edit still in progress when a grid loses focus, for example when OK or a
    ''' toolbar button is clicked, so later reads of CellValue see the typed value. The edit ended
    ''' is the one on the grid in front.
    ''' </summary>
    Private Sub gridCostiIniziali_LostFocus(sender As Object, e As EventArgs) Handles gridCostiIniziali.LostFocus, gridCostiPeriodici.LostFocus, gridCostiSmalt.LostFocus, gridCostiTantum.LostFocus, gridRicavi.LostFocus
        On Error Resume Next

        If Me.GrigliaSelezionata.CurrentCell.IsEditing Then
            Me.GrigliaSelezionata.CurrentCell.EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' Delete removes the selected row through EliminaRiga, with its confirmation and non-deletable
    ''' check, on the grid that raised the event. Keys that Strumenti.Griglia.IsKeyPermesso rejects
    ''' are marked handled so the grid does not process them.
    ''' </summary>
    Private Sub gridCostiIniziali_KeyDown(sender As Object, e As KeyEventArgs) Handles gridCostiIniziali.KeyDown, gridCostiPeriodici.KeyDown, gridCostiSmalt.KeyDown, gridCostiTantum.KeyDown, gridRicavi.KeyDown
        On Error Resume Next

        If e.KeyCode = Keys.Delete Then
            Call EliminaRiga(CType(sender, Syncfusion.Windows.Forms.Grid.GridControl))
        End If

        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' The column style checked comes from the grid in front, not from the sender. Only up-down
    ''' columns get the AllowEnter activation option.
    ''' </summary>
    Private Sub gridCostiIniziali_CurrentCellActivating(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridCostiIniziali.CurrentCellActivating, gridCostiPeriodici.CurrentCellActivating, gridCostiSmalt.CurrentCellActivating, gridCostiTantum.CurrentCellActivating, gridIncentiviPrestiti.CurrentCellActivating, gridRicavi.CurrentCellActivating
        On Error Resume Next

        If Me.GrigliaSelezionata.ColStyles(e.ColIndex).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown Then
            e.Options = Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.AllowEnter
        End If

    End Sub

    ''' <summary>
    ''' Refuses to move the current cell onto a disabled cell, such as the locked cells of
    ''' non-deletable rows or the life column while extend-life is on. Positions beyond the grid's
    ''' rows or columns are left to the grid's own handling.
    ''' </summary>
    Private Sub gridCostiIniziali_QueryNextCurrentCellPosition(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridQueryNextCurrentCellPositionEventArgs) Handles gridCostiIniziali.QueryNextCurrentCellPosition, gridCostiPeriodici.QueryNextCurrentCellPosition, gridCostiSmalt.QueryNextCurrentCellPosition, gridCostiTantum.QueryNextCurrentCellPosition, gridIncentiviPrestiti.QueryNextCurrentCellPosition, gridRicavi.QueryNextCurrentCellPosition
        On Error Resume Next

        If Not Me.GrigliaSelezionata.ColCount >= e.ColIndex Then Exit Sub
        If Me.GrigliaSelezionata.RowCount < e.RowIndex Then Exit Sub

        If Not Me.GrigliaSelezionata(e.RowIndex, e.ColIndex).Enabled Then
            e.Result = False
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The description column (1) may not be left empty. The editor text is read from the text-box
    ''' renderer before it is committed, and cancelling keeps the cell in edit with the error
    ''' message shown.
    ''' </summary>
    Private Sub gridCostiIniziali_CurrentCellValidating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles gridCostiIniziali.CurrentCellValidating, gridCostiPeriodici.CurrentCellValidating, gridCostiSmalt.CurrentCellValidating, gridCostiTantum.CurrentCellValidating, gridIncentiviPrestiti.CurrentCellValidating, gridRicavi.CurrentCellValidating
        On Error Resume Next

        Dim cellRenderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer

        If Me.GrigliaSelezionata.CurrentCell.ColIndex = 1 Then
            cellRenderer = CType(Me.GrigliaSelezionata.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
            If String.IsNullOrEmpty(cellRenderer.ControlText) Then
                Me.GrigliaSelezionata.CurrentCell.ErrorMessage = My.Resources.Il_nome_della_voce_non_può_ess
                e.Cancel = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Only initial costs affect the bonus total. A change in the deductible column always triggers
    ''' a recalculation, because unticking must remove that row from the sum. A change in cost or
    ''' quantity triggers one only if the row is ticked. The result goes into the amount of the
    ''' first incentive row.
    ''' </summary>
    Private Sub gridCostiIniziali_CurrentCellValidated(sender As Object, e As EventArgs) Handles gridCostiIniziali.CurrentCellValidated
        On Error Resume Next

        Dim detraibile As Boolean = False
        If Me.gridCostiIniziali.CurrentCell.ColIndex = 11 Then
            detraibile = True
        ElseIf Me.gridCostiIniziali.CurrentCell.ColIndex = 2 OrElse Me.gridCostiIniziali.CurrentCell.ColIndex = 3 Then
            detraibile = CBool(Me.gridCostiIniziali(Me.gridCostiIniziali.CurrentCell.RowIndex, 11).CellValue)
        End If
        If detraibile Then
            Me.gridIncentiviPrestiti(1, 2).CellValue = Me.CalcolaIncentivo()
        End If

    End Sub


    ''' <summary>
    ''' Draws a one-pixel frame around the bonus box while it is visible, one pixel outside the
    ''' combo's bounds.
    ''' </summary>
    Private Sub ToolStripGriglia_Paint(sender As Object, e As PaintEventArgs) Handles ToolStripGriglia.Paint
        On Error Resume Next

        If Not cmbBonus.Visible Then
            Exit Sub
        End If

        Dim pen As New Pen(Strumenti.CostantiColori.GRIGIO_SCURO)
        Dim rettangolo As New Rectangle((Me.cmbBonus.ComboBox.Location.X) - 1, Me.cmbBonus.ComboBox.Location.Y - 1, Me.cmbBonus.Bounds.Width + 1, Me.cmbBonus.Bounds.Height + 1)
        e.Graphics.DrawRectangle(pen, rettangolo)
    End Sub

    ''' <summary>
    ''' Validates the bonus when the box loses focus: the text must be numeric and within 0..100. A
    ''' valid value is normalized through CInt, which rounds a fractional entry to a whole number,
    ''' and the incentive is recomputed. An invalid value shows a message and puts the focus back in
    ''' the box.
    ''' </summary>
    Private Sub cmbBonus_Leave(sender As Object, e As EventArgs) Handles cmbBonus.Leave
        On Error Resume Next

        Dim err As Boolean = False
        Dim value As Integer

        If String.IsNullOrEmpty(cmbBonus.Text) OrElse Not IsNumeric(cmbBonus.Text) Then
            err = True
        Else
            value = CInt(cmbBonus.Text)
            If value < 0 OrElse value > 100 Then
                err = True
            Else
                cmbBonus.Text = CStr(value)
            End If
        End If

        If err Then
            MsgBox(My.Resources.Il_Bonus_fiscale_deve_essere_u, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            cmbBonus.Focus()
        Else
            ' New valid values join the drop-down list so they can be picked again later.
            If Not cmbBonus.Items.Contains(cmbBonus.Text) Then
                cmbBonus.Items.Add(cmbBonus.Text)
            End If
            Me.gridIncentiviPrestiti(1, 2).CellValue = Me.CalcolaIncentivo()
        End If
    End Sub

    ''' <summary>
    ''' Choosing a value moves the focus to the incentive grid, which raises Leave and so runs the
    ''' validation and the recalculation.
    ''' </summary>
    Private Sub cmbBonus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBonus.SelectedIndexChanged
        On Error Resume Next
        Me.gridIncentiviPrestiti.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves the focus away in the same way, triggering the Leave handling.
    ''' </summary>
    Private Sub cmbBonus_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbBonus.KeyDown
        On Error Resume Next

        If e.KeyCode = Keys.Enter Then
            Me.gridIncentiviPrestiti.Focus()
        End If

    End Sub

    ''' <summary>
    ''' With extend-life on, the life column (4) of the periodic-cost and revenue grids is disabled
    ''' and greyed, and navigation skips it through the QueryNextCurrentCellPosition handler.
    ''' Turning it off re-enables the column and restores the grid's background colour.
    ''' MostraScenario and MostraModello also raise this event when they load the stored flag.
    ''' </summary>
    Private Sub chkEstendi_CheckedChanged(sender As Object, e As EventArgs) Handles chkEstendi.CheckedChanged
        On Error Resume Next

        If Me.chkEstendi.Checked Then

            Me.gridCostiPeriodici.ColStyles(4).Enabled = False
            Me.gridCostiPeriodici.ColStyles(4).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO

            Me.gridRicavi.ColStyles(4).Enabled = False
            Me.gridRicavi.ColStyles(4).BackColor = Strumenti.CostantiColori.GRIGIO_CHIARO

        Else

            Me.gridCostiPeriodici.ColStyles(4).Enabled = True
            Me.gridCostiPeriodici.ColStyles(4).BackColor = Me.gridCostiPeriodici.BackColor

            Me.gridRicavi.ColStyles(4).Enabled = True
            Me.gridRicavi.ColStyles(4).BackColor = Me.gridRicavi.BackColor

        End If

    End Sub

#End Region

End Class

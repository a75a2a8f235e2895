' Lets the user edit the economic-evaluation input of a Certificazione.Scenario in six Syncfusion
' grids, one per clCosto_Calcolo.E_TIPO_COSTO value, chosen through a tab strip whose tabs carry
' the type in their Tag. The host assigns Scenario and calls new_load, which copies DatiInput into
' the grids. The user then edits rows, imports archive items or appends a saved model. Registra
' validates the grids, rebuilds every DatiInput list from them and raises OK. TipoSelezionato, set
' only by Mostra, decides which grid the toolbar buttons and the shared cell events act on. Row 1,
' Costo column of the incentives grid is rewritten with a bonus computed from the deductible
' initial costs whenever the bonus or those costs change.
Imports System.Drawing
Imports System.Globalization
Imports TERMOLOG.Archivi.Certificazione
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Strumenti
Imports System.ComponentModel
Imports TERMOLOG.Strumenti.Griglia
Imports System.Windows.Forms
Imports System.Enum
Imports TERMOLOG.Archivi

Public Class ctrMain


#Region " Eventi "
    ''' <summary>
    ''' Raised only by new_load when Scenario is unset, so the host can close the control instead of
    ''' showing empty grids.
    ''' </summary>
    Public Event Chiudi(ByVal snder As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised by Cancel_Button_Click, passing on the click's own event args.
    ''' </summary>
    Public Event Annulla(ByVal snder As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised by Registra only after ControllaScenario has passed and the grids have been written
    ''' back into Scenario, so a handler already sees the updated data.
    ''' </summary>
    Public Event OK(ByVal snder As Object, ByVal e As EventArgs)
#End Region

#Region " Dati "
    ''' <summary>
    ''' Must be assigned by the host before new_load. MostraScenario reads its
    ''' ValutazioneEconomica.DatiInput, and RegistraScenario clears and refills those same lists, so
    ''' the caller sees the edits through this object.
    ''' </summary>
    Public Scenario As Certificazione.Scenario
    ''' <summary>
    ''' Copied from Scenario.PrecalcolatoPerVAN in new_load. When True the name panel is shown,
    ''' ControllaScenario requires a name and RegistraScenario copies txtNome into
    ''' Scenario.Descrizione.
    ''' </summary>
    Dim precalcolato As Boolean = False
    ''' <summary>
    ''' Stored in the Tag of a row's Voce cell to mark rows that came from the scenario with
    ''' Eliminabile False. EliminaRiga refuses such rows, and RegistraGriglie turns the tag back
    ''' into the Eliminabile flag.
    ''' </summary>
    Const TAG_NON_ELIMINABILE = "NE"

    ''' <summary>
    ''' Column indices start at 1 because column 0 is the row-header column, hidden in InitGriglie.
    ''' Only the initial-costs grid uses all eleven. The other grids have five columns and reuse the
    ''' names for other data: VitaAnno holds the life or the year, and Manut_Perc the growth rate.
    ''' In the incentives grid Quantita holds the growth rate, VitaAnno the start year and
    ''' Manut_Perc the duration.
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
    ''' Type of the grid on screen. It is written only by Mostra and read by GrigliaSelezionata,
    ''' DescrizioneTipoSelezionato, AggiungiRiga and DuplicaRiga, so every toolbar action works on
    ''' the grid Mostra showed last.
    ''' </summary>
    Dim TipoSelezionato As clCosto_Calcolo.E_TIPO_COSTO

    ''' <summary>
    ''' Builds the text for lblDescrizione by joining resource strings. Most types get a line break
    ''' between their two parts; the three Incentivi parts are joined without one. An unlisted type
    ''' yields an empty string.
    ''' </summary>
    Private ReadOnly Property DescrizioneTipoSelezionato As String
        Get
            Dim ritorno As String = String.Empty
            Select Case TipoSelezionato
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali
                    ritorno = My.Resources.I_costi_di_investimento_inizia & vbCrLf & My.Resources.Per_ogni_voce_di_costo_è_possi
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici
                    ritorno = My.Resources.I_costi_periodici_comprendono_ & vbCrLf & My.Resources.Sono_costi_periodici_ad_esempi
                Case clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici
                    ritorno = My.Resources.Il_beneficio_energetico_ottenu
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum
                    ritorno = My.Resources.Durante_la_vita_utile_dell_edi & vbCrLf & My.Resources.È_possibile_quindi_specificare
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
                    ritorno = My.Resources.Al_termine_della_vita_utile_de & vbCrLf & My.Resources.Il_costo_di_smaltimento_viene_
                Case clCosto_Calcolo.E_TIPO_COSTO.Incentivi
                    ritorno = My.Resources.Il_progetto_può_essere_sostenu & My.Resources.Ciascun_flusso_di_cassa_defini & My.Resources.I_valori_inseriti_con_segno_po
            End Select
            Return ritorno
        End Get
    End Property

    ''' <summary>
    ''' Maps TipoSelezionato to its grid and returns Nothing for a type it does not list.
    ''' </summary>
    Private ReadOnly Property GrigliaSelezionata As GridControl
        Get
            Select Case TipoSelezionato
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali
                    Return gridCostiIniziali
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici
                    Return gridCostiPeriodici
                Case clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici
                    Return gridRicavi
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum
                    Return gridCostiTantum
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
                    Return gridCostiSmalt
                Case clCosto_Calcolo.E_TIPO_COSTO.Incentivi
                    Return gridIncentiviPrestiti
            End Select
            Return Nothing
        End Get
    End Property
#End Region

#Region " Contruttore "
    ''' <summary>
    ''' InitForm and InitGriglie run after InitializeComponent because both configure controls it
    ''' creates. The grids start with no data rows; data arrives only when the host calls new_load.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitForm()
        InitGriglie()
    End Sub

    ''' <summary>
    ''' Rebuilds the tab strip from the enum: one tab per E_TIPO_COSTO value, titled with its
    ''' description and tagged with the value itself, which TabControlMAIN_SelectedIndexChanged
    ''' reads back. The tabs made here get no child controls; a grid is shown by Mostra bringing it
    ''' to the front. On Error Resume Next skips any failing statement and setup goes on with the
    ''' next one.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        TabControlMAIN.TabPages.Clear()

        Dim tb As TabPageAdv
        ' Enum.GetValues returns the values in ascending numeric order, so the tabs appear in that
        ' order.
        For Each tipo As clCosto_Calcolo.E_TIPO_COSTO In GetValues(GetType(clCosto_Calcolo.E_TIPO_COSTO))
            tb = New TabPageAdv(Globale.GetEnumDescription(tipo))
            tb.Name = "TabPage" & CStr(tipo)
            tb.Tag = tipo
            TabControlMAIN.TabPages.Add(tb)
        Next

        btnSalvaModello.Image = My.Resources.Resources.salva_nome_24
        btnNuovo.Image = My.Resources.Resources.nuovo_24
        btnElimina.Image = My.Resources.Resources.elimina_24_2
        btnDuplica.Image = My.Resources.Resources.duplica_24
        btnImporta.Image = My.Resources.Resources.importa_24
        btnCaricaModello.Image = My.Resources.Resources.wizard_24

        btnNuovo.ToolTipText = My.Resources.Aggiungi_una_nuova_voce_all_el
        btnElimina.ToolTipText = My.Resources.Elimina_la_voce_selezionata
        btnDuplica.ToolTipText = My.Resources.Duplica_la_voce_selezionata
        btnImporta.ToolTipText = My.Resources.Importa_una_voce_di_costo_dall
        cmbBonus.ToolTipText = My.Resources.Digita_il_valore_del_Bonus_fis
        btnCaricaModello.ToolTipText = My.Resources.Carica_un_modello_di_analisi_p
        chkEstendi.ToolTipText = My.Resources.Estendi_la_durata_dei_costi_e_

        ToolStripGriglia.Renderer = New MyRendererToolbarPiatta

        ' Preset bonus percentages. cmbBonus_Leave appends any other valid value the user types to
        ' this list.
        With cmbBonus
            .BeginUpdate()
            .Margin = New Padding(1)
            .Items.Clear()
            .Items.Add("110") 'Mantenderlo uguale ai messaggi nelle risorse
            .Items.Add("50")
            .EndUpdate()
        End With
    End Sub

#Region " Griglia "
    ''' <summary>
    ''' Configures all six grids. Two style templates are built first and shared: a currency style
    ''' with two decimals and the current culture's separators, and a spin style from 0 to 100 in
    ''' steps of 1 that wraps at the ends. Each grid then gets its header row, column styles and
    ''' tooltips. Widths are set last so that Voce takes the space the other columns leave.
    ''' </summary>
    Private Sub InitGriglie()
        On Error Resume Next

        ' DEFINIZIONE DEI COLUMNSTYLES
        Dim CurrencyCellStyleInfo As New GridStyleInfo
        With CurrencyCellStyleInfo
            .CellType = GridCellTypeName.Currency
            .CurrencyEdit.CurrencyDecimalDigits = 2
            .CurrencyEdit.CurrencyDecimalSeparator = NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator
            .CurrencyEdit.CurrencyGroupSeparator = NumberFormatInfo.CurrentInfo.CurrencyGroupSeparator
        End With

        Dim SpinCellStyleInfo As New GridStyleInfo
        With SpinCellStyleInfo
            .CellType = GridCellTypeName.NumericUpDown
            Dim NumericInfo As New GridNumericUpDownCellInfo
            With NumericInfo
                .StartValue = 0
                .Maximum = 100
                .Minimum = 0
                .Step = 1
                .WrapValue = True
            End With
            .NumericUpDown = NumericInfo
        End With

        ' Turns off alpha-key acceptance in each grid's numeric spin cell model, so letters are
        ' not taken by the year, life and duration columns.
        TryCast(gridCostiIniziali.CellModels(GridCellTypeName.NumericUpDown), GridNumericUpDownCellModel).AcceptAlphaKeys = False
        TryCast(gridCostiPeriodici.CellModels(GridCellTypeName.NumericUpDown), GridNumericUpDownCellModel).AcceptAlphaKeys = False
        TryCast(gridRicavi.CellModels(GridCellTypeName.NumericUpDown), GridNumericUpDownCellModel).AcceptAlphaKeys = False
        TryCast(gridCostiTantum.CellModels(GridCellTypeName.NumericUpDown), GridNumericUpDownCellModel).AcceptAlphaKeys = False
        TryCast(gridCostiSmalt.CellModels(GridCellTypeName.NumericUpDown), GridNumericUpDownCellModel).AcceptAlphaKeys = False
        TryCast(gridIncentiviPrestiti.CellModels(GridCellTypeName.NumericUpDown), GridNumericUpDownCellModel).AcceptAlphaKeys = False

        ' Check box cells hold the text "True" or "False", which RegistraGriglie and
        ' CalcolaIncentivo convert back to Boolean.
        Dim checkBoxCellTypeNameInfo As New GridCheckBoxCellInfo("True", "False", "", True)

        ' A custom cell type must be registered on a grid before a column there can name it as
        ' CellType. The incentives grid registers only PercentEditable because none of its columns
        ' uses CostoEditable.
        RegisterCellModel.GridCellType(gridCostiIniziali, CustomCellTypes.CostoEditable)
        RegisterCellModel.GridCellType(gridCostiIniziali, CustomCellTypes.PercentEditable)
        RegisterCellModel.GridCellType(gridCostiPeriodici, CustomCellTypes.CostoEditable)
        RegisterCellModel.GridCellType(gridCostiPeriodici, CustomCellTypes.PercentEditable)
        RegisterCellModel.GridCellType(gridRicavi, CustomCellTypes.CostoEditable)
        RegisterCellModel.GridCellType(gridRicavi, CustomCellTypes.PercentEditable)
        RegisterCellModel.GridCellType(gridCostiTantum, CustomCellTypes.CostoEditable)
        RegisterCellModel.GridCellType(gridCostiTantum, CustomCellTypes.PercentEditable)
        RegisterCellModel.GridCellType(gridCostiSmalt, CustomCellTypes.CostoEditable)
        RegisterCellModel.GridCellType(gridCostiSmalt, CustomCellTypes.PercentEditable)
        RegisterCellModel.GridCellType(gridIncentiviPrestiti, CustomCellTypes.PercentEditable)

        gridCostiIniziali.Dock = DockStyle.Fill
        Griglia.initGriglia(gridCostiIniziali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.GrigliaDefaultAlignRight(gridCostiIniziali)
        gridCostiIniziali.Properties.RowHeaders = False
        ' Data rows are added later by MostraScenario, MostraModello, AggiungiRiga and
        ' ImportaDaArchivio; the eleven columns match E_COLONNE.
        gridCostiIniziali.RowCount = 0
        gridCostiIniziali.ColCount = 11

        gridCostiIniziali(0, E_COLONNE.Voce).Text = My.Resources.Voce
        gridCostiIniziali(0, E_COLONNE.Quantita).Text = My.Resources.Q_ta
        gridCostiIniziali(0, E_COLONNE.Costo).Text = My.Resources.Costo0
        gridCostiIniziali(0, E_COLONNE.VitaAnno).Text = My.Resources.Vita
        gridCostiIniziali(0, E_COLONNE.Manut_Perc).Text = My.Resources._Manut
        gridCostiIniziali(0, E_COLONNE.Manut_Costo).Text = My.Resources.Costo_Manut
        gridCostiIniziali(0, E_COLONNE.Manut_Tasso).Text = "Rm"
        gridCostiIniziali(0, E_COLONNE.Smalt_Perc).Text = My.Resources._Smalt
        gridCostiIniziali(0, E_COLONNE.Smalt_Costo).Text = My.Resources.Costo_Smalt
        gridCostiIniziali(0, E_COLONNE.Smalt_Tasso).Text = "Rs"
        gridCostiIniziali(0, E_COLONNE.Detraibile).Text = My.Resources.Detraibile

        'COLONNA VOCE'
        gridCostiIniziali.ColStyles(E_COLONNE.Voce).HorizontalAlignment = GridHorizontalAlignment.Left
        gridCostiIniziali.ColStyles(E_COLONNE.Voce).CellTipText = My.Resources.Descrizione_della_voce_di_cost

        'COLONNA COSTO'
        gridCostiIniziali.ColStyles(E_COLONNE.Costo) = CurrencyCellStyleInfo
        gridCostiIniziali.ColStyles(E_COLONNE.Costo).CellTipText = My.Resources.Costo_in

        'COLONNA QUANTITA'
        gridCostiIniziali.ColStyles(E_COLONNE.Quantita).CellType = CustomCellTypes.CostoEditable.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Quantita).CellTipText = My.Resources.Quantità
        gridCostiIniziali.ColWidths(E_COLONNE.Quantita) = 60
        'COLONNA VITA UTILE
        gridCostiIniziali.ColStyles(E_COLONNE.VitaAnno) = SpinCellStyleInfo
        gridCostiIniziali.ColStyles(E_COLONNE.VitaAnno).CellTipText = My.Resources.Vita_utile_in_anni
        gridCostiIniziali.ColWidths(E_COLONNE.VitaAnno) = 60

        'COLONNA MANUT_PERC'
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Perc).CellType = CustomCellTypes.PercentEditable.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Perc).CellTipText = My.Resources._Costo_manutenzione_sul_costo_

        'COLONNA MANUT_COSTO'
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Costo) = CurrencyCellStyleInfo
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Costo).CellTipText = My.Resources.Costo_fisso_manutenzione_annua

        'COLONNA MANUT_TASSO'
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Tasso).CellType = CustomCellTypes.PercentEditable.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Manut_Tasso).CellTipText = My.Resources.Tasso_di_incremento_annuo_del_

        'COLONNA SMALT_PERC'
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Perc).CellType = CustomCellTypes.PercentEditable.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Perc).CellTipText = My.Resources._Costo_smaltimento_sul_costo_c

        'COLONNA SMALT_COSTO'
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Costo) = CurrencyCellStyleInfo
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Costo).CellTipText = My.Resources.Costo_fisso_smaltimento_annual

        'COLONNA SMALT_TASSO'
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Tasso).CellType = CustomCellTypes.PercentEditable.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Smalt_Tasso).CellTipText = My.Resources.Tasso_di_incremento_annuo_del_0

        'COLONNA Detraibile
        gridCostiIniziali.ColStyles(E_COLONNE.Detraibile).CellType = GridCellTypeName.CheckBox
        gridCostiIniziali.ColStyles(E_COLONNE.Detraibile).CheckBoxOptions = checkBoxCellTypeNameInfo
        gridCostiIniziali.ColStyles(E_COLONNE.Detraibile).HorizontalAlignment = GridHorizontalAlignment.Center
        gridCostiIniziali.ColStyles(E_COLONNE.Detraibile).CellTipText = My.Resources.Detraibile
        gridCostiIniziali.ColWidths(E_COLONNE.Detraibile) = 60

        ' Voce gets whatever width the other ten columns leave. Quantita, VitaAnno and Detraibile
        ' keep the 60 set above, and the other seven columns get 95, so 845 pixels are taken. A
        ' 1000-pixel grid leaves 155 for Voce, while a 900-pixel grid would leave 55, which is
        ' raised to the 100 floor.
        Dim remainwidth As Integer = gridCostiIniziali.Width
        For colIndex As Integer = 2 To gridCostiIniziali.ColCount
            If Not colIndex = E_COLONNE.Quantita AndAlso Not colIndex = E_COLONNE.VitaAnno AndAlso Not colIndex = E_COLONNE.Detraibile Then gridCostiIniziali.ColWidths(colIndex) = 95
            remainwidth -= gridCostiIniziali.ColWidths(colIndex)
        Next
        If remainwidth < 100 Then remainwidth = 100
        gridCostiIniziali.ColWidths(E_COLONNE.Voce) = remainwidth
        gridCostiIniziali.DefaultRowHeight = 20

        gridCostiPeriodici.Dock = DockStyle.Fill
        Griglia.initGriglia(gridCostiPeriodici, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.GrigliaDefaultAlignRight(gridCostiPeriodici)
        gridCostiPeriodici.Properties.RowHeaders = False
        gridCostiPeriodici.RowCount = 0
        ' The other five grids have only columns 1 to 5, addressed with the same E_COLONNE names
        ' as the initial-costs grid.
        gridCostiPeriodici.ColCount = 5

        gridCostiPeriodici(0, E_COLONNE.Voce).Text = My.Resources.Voce
        gridCostiPeriodici(0, E_COLONNE.Costo).Text = My.Resources.Costo0
        gridCostiPeriodici(0, E_COLONNE.Quantita).Text = My.Resources.Quantità
        gridCostiPeriodici(0, E_COLONNE.VitaAnno).Text = My.Resources.Vita_utile
        gridCostiPeriodici(0, E_COLONNE.Manut_Perc).Text = My.Resources.Tasso_di_crescita

        'COLONNA VOCE'
        gridCostiPeriodici.ColStyles(E_COLONNE.Voce).HorizontalAlignment = GridHorizontalAlignment.Left
        gridCostiPeriodici.ColStyles(E_COLONNE.Voce).CellTipText = My.Resources.Descrizione_della_voce_di_cost

        'COLONNA COSTO'
        gridCostiPeriodici.ColStyles(E_COLONNE.Costo) = CurrencyCellStyleInfo
        gridCostiPeriodici.ColStyles(E_COLONNE.Costo).CellTipText = My.Resources.Costo_in

        'COLONNA QUANTITA'
        gridCostiPeriodici.ColStyles(E_COLONNE.Quantita).CellType = CustomCellTypes.CostoEditable.ToString
        gridCostiPeriodici.ColStyles(E_COLONNE.Quantita).CellTipText = My.Resources.Quantità

        'COLONNA Vita di anno
        gridCostiPeriodici.ColStyles(E_COLONNE.VitaAnno) = SpinCellStyleInfo
        gridCostiPeriodici.ColStyles(E_COLONNE.VitaAnno).CellTipText = My.Resources.Vita_utile_in_anni

        'COLONNA MANUT_PERC'
        gridCostiPeriodici.ColStyles(E_COLONNE.Manut_Perc).CellType = CustomCellTypes.PercentEditable.ToString
        gridCostiPeriodici.ColStyles(E_COLONNE.Manut_Perc).CellTipText = My.Resources.Tasso_di_crescita_annuo

        gridCostiPeriodici.DefaultRowHeight = 20

        gridRicavi.Dock = DockStyle.Fill
        Griglia.initGriglia(gridRicavi, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.GrigliaDefaultAlignRight(gridRicavi)
        gridRicavi.Properties.RowHeaders = False
        gridRicavi.RowCount = 0
        gridRicavi.ColCount = 5

        gridRicavi(0, E_COLONNE.Voce).Text = My.Resources.Voce
        gridRicavi(0, E_COLONNE.Costo).Text = My.Resources.Ricavo
        gridRicavi(0, E_COLONNE.Quantita).Text = My.Resources.Quantità
        gridRicavi(0, E_COLONNE.VitaAnno).Text = My.Resources.Vita_utile
        gridRicavi(0, E_COLONNE.Manut_Perc).Text = My.Resources.Tasso_di_crescita

        'COLONNA VOCE'
        gridRicavi.ColStyles(E_COLONNE.Voce).HorizontalAlignment = GridHorizontalAlignment.Left
        gridRicavi.ColStyles(E_COLONNE.Voce).CellTipText = My.Resources.Descrizione_della_voce_di_rica

        'COLONNA COSTO'
        gridRicavi.ColStyles(E_COLONNE.Costo) = CurrencyCellStyleInfo
        gridRicavi.ColStyles(E_COLONNE.Costo).CellTipText = My.Resources.Ricavo_in

        'COLONNA QUANTITA'
        gridRicavi.ColStyles(E_COLONNE.Quantita).CellType = CustomCellTypes.CostoEditable.ToString
        gridRicavi.ColStyles(E_COLONNE.Quantita).CellTipText = My.Resources.Quantità

        'COLONNA Vita di anno
        gridRicavi.ColStyles(E_COLONNE.VitaAnno) = SpinCellStyleInfo
        gridRicavi.ColStyles(E_COLONNE.VitaAnno).CellTipText = My.Resources.Vita_utile_in_anni

        'COLONNA MANUT_PERC'
        gridRicavi.ColStyles(E_COLONNE.Manut_Perc).CellType = CustomCellTypes.PercentEditable.ToString
        gridRicavi.ColStyles(E_COLONNE.Manut_Perc).CellTipText = My.Resources.Tasso_di_crescita_annuo

        gridRicavi.DefaultRowHeight = 20

        gridCostiTantum.Dock = DockStyle.Fill
        Griglia.initGriglia(gridCostiTantum, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.GrigliaDefaultAlignRight(gridCostiTantum)
        gridCostiTantum.Properties.RowHeaders = False
        gridCostiTantum.RowCount = 0
        gridCostiTantum.ColCount = 5

        gridCostiTantum(0, E_COLONNE.Voce).Text = My.Resources.Voce
        gridCostiTantum(0, E_COLONNE.Costo).Text = My.Resources.Costo0
        gridCostiTantum(0, E_COLONNE.Quantita).Text = My.Resources.Quantità
        gridCostiTantum(0, E_COLONNE.VitaAnno).Text = My.Resources.Anno
        gridCostiTantum(0, E_COLONNE.Manut_Perc).Text = My.Resources.Tasso_di_crescita

        'COLONNA VOCE'
        gridCostiTantum.ColStyles(E_COLONNE.Voce).HorizontalAlignment = GridHorizontalAlignment.Left
        gridCostiTantum.ColStyles(E_COLONNE.Voce).CellTipText = My.Resources.Descrizione_della_voce_di_cost

        'COLONNA COSTO'
        gridCostiTantum.ColStyles(E_COLONNE.Costo) = CurrencyCellStyleInfo
        gridCostiTantum.ColStyles(E_COLONNE.Costo).CellTipText = My.Resources.Costo_in

        'COLONNA QUANTITA'
        gridCostiTantum.ColStyles(E_COLONNE.Quantita).CellType = CustomCellTypes.CostoEditable.ToString
        gridCostiTantum.ColStyles(E_COLONNE.Quantita).CellTipText = My.Resources.Quantità

        'COLONNA Anno
        gridCostiTantum.ColStyles(E_COLONNE.VitaAnno) = SpinCellStyleInfo
        gridCostiTantum.ColStyles(E_COLONNE.VitaAnno).CellTipText = My.Resources.Anno_in_cui_si_sostiene_la_spe

        'COLONNA MANUT_PERC'
        gridCostiTantum.ColStyles(E_COLONNE.Manut_Perc).CellType = CustomCellTypes.PercentEditable.ToString
        gridCostiTantum.ColStyles(E_COLONNE.Manut_Perc).CellTipText = My.Resources.Tasso_di_crescita_annuo

        gridCostiTantum.DefaultRowHeight = 20

        gridCostiSmalt.Dock = DockStyle.Fill
        Griglia.initGriglia(gridCostiSmalt, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.GrigliaDefaultAlignRight(gridCostiSmalt)
        gridCostiSmalt.Properties.RowHeaders = False
        gridCostiSmalt.RowCount = 0
        gridCostiSmalt.ColCount = 5

        gridCostiSmalt(0, E_COLONNE.Voce).Text = My.Resources.Voce
        gridCostiSmalt(0, E_COLONNE.Costo).Text = My.Resources.Costo0
        gridCostiSmalt(0, E_COLONNE.Quantita).Text = My.Resources.Quantità
        gridCostiSmalt(0, E_COLONNE.VitaAnno).Text = My.Resources.Anno
        gridCostiSmalt(0, E_COLONNE.Manut_Perc).Text = My.Resources.Tasso_di_crescita

        'COLONNA VOCE'
        gridCostiSmalt.ColStyles(E_COLONNE.Voce).HorizontalAlignment = GridHorizontalAlignment.Left
        gridCostiSmalt.ColStyles(E_COLONNE.Voce).CellTipText = My.Resources.Descrizione_della_voce_di_cost

        'COLONNA COSTO'
        gridCostiSmalt.ColStyles(E_COLONNE.Costo) = CurrencyCellStyleInfo
        gridCostiSmalt.ColStyles(E_COLONNE.Costo).CellTipText = My.Resources.Costo_in

        'COLONNA QUANTITA'
        gridCostiSmalt.ColStyles(E_COLONNE.Quantita).CellType = CustomCellTypes.CostoEditable.ToString
        gridCostiSmalt.ColStyles(E_COLONNE.Quantita).CellTipText = My.Resources.Quantità

        'COLONNA Anno
        gridCostiSmalt.ColStyles(E_COLONNE.VitaAnno) = SpinCellStyleInfo
        gridCostiSmalt.ColStyles(E_COLONNE.VitaAnno).CellTipText = My.Resources.Anno_in_cui_si_sostiene_la_spe

        'COLONNA MANUT_PERC'
        gridCostiSmalt.ColStyles(E_COLONNE.Manut_Perc).CellType = CustomCellTypes.PercentEditable.ToString
        gridCostiSmalt.ColStyles(E_COLONNE.Manut_Perc).CellTipText = My.Resources.Tasso_di_crescita_annuo

        gridCostiSmalt.DefaultRowHeight = 20

        gridIncentiviPrestiti.Dock = DockStyle.Fill
        Griglia.initGriglia(gridIncentiviPrestiti, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.GrigliaDefaultAlignRight(gridIncentiviPrestiti)
        gridIncentiviPrestiti.Properties.RowHeaders = False
        gridIncentiviPrestiti.RowCount = 0
        gridIncentiviPrestiti.ColCount = 5

        ' Here the E_COLONNE names do not match the content. Costo is the incentive or loan
        ' amount, Quantita the growth rate, VitaAnno the start year and Manut_Perc the duration,
        ' so the last two both use the spin style.
        gridIncentiviPrestiti(0, E_COLONNE.Voce).Text = My.Resources.Voce
        gridIncentiviPrestiti(0, E_COLONNE.Costo).Text = My.Resources.Incentivo_Prestito
        gridIncentiviPrestiti(0, E_COLONNE.Quantita).Text = My.Resources.Tasso_di_crescita
        gridIncentiviPrestiti(0, E_COLONNE.VitaAnno).Text = My.Resources.Anno_inizio
        gridIncentiviPrestiti(0, E_COLONNE.Manut_Perc).Text = My.Resources.Durata

        'COLONNA VOCE'
        gridIncentiviPrestiti.ColStyles(E_COLONNE.Voce).HorizontalAlignment = GridHorizontalAlignment.Left
        gridIncentiviPrestiti.ColStyles(E_COLONNE.Voce).CellTipText = My.Resources.Descrizione_della_voce_di_ince

        'COLONNA COSTO'
        gridIncentiviPrestiti.ColStyles(E_COLONNE.Costo) = CurrencyCellStyleInfo
        gridIncentiviPrestiti.ColStyles(E_COLONNE.Costo).CellTipText = My.Resources.Incentivo_o_prestito_in

        'COLONNA QUANTITA'
        gridIncentiviPrestiti.ColStyles(E_COLONNE.Quantita).CellType = CustomCellTypes.PercentEditable.ToString
        gridIncentiviPrestiti.ColStyles(E_COLONNE.Quantita).CellTipText = My.Resources.Tasso_di_crescita_annuo

        'COLONNA Anno
        gridIncentiviPrestiti.ColStyles(E_COLONNE.VitaAnno) = SpinCellStyleInfo
        gridIncentiviPrestiti.ColStyles(E_COLONNE.VitaAnno).CellTipText = My.Resources.Anno_di_inizio

        'COLONNA MANUT_PERC'
        gridIncentiviPrestiti.ColStyles(E_COLONNE.Manut_Perc) = SpinCellStyleInfo
        gridIncentiviPrestiti.ColStyles(E_COLONNE.Manut_Perc).CellTipText = My.Resources.Durata_in_anni

        gridIncentiviPrestiti.DefaultRowHeight = 20

        ' All five smaller grids take their widths from gridCostiPeriodici. Columns 2 to 5 get 140
        ' each, 560 in total, and Voce gets the rest with a floor of 100; for an 800-pixel grid
        ' Voce gets 240.
        remainwidth = gridCostiPeriodici.Width
        For colIndex As Integer = 2 To gridCostiPeriodici.ColCount
            gridCostiPeriodici.ColWidths(colIndex) = 140
            gridRicavi.ColWidths(colIndex) = gridCostiPeriodici.ColWidths(colIndex)
            gridCostiTantum.ColWidths(colIndex) = gridCostiPeriodici.ColWidths(colIndex)
            gridCostiSmalt.ColWidths(colIndex) = gridCostiPeriodici.ColWidths(colIndex)
            gridIncentiviPrestiti.ColWidths(colIndex) = gridCostiPeriodici.ColWidths(colIndex)
            remainwidth -= gridCostiPeriodici.ColWidths(colIndex)
        Next
        If remainwidth < 100 Then remainwidth = 100
        gridCostiPeriodici.ColWidths(E_COLONNE.Voce) = remainwidth
        gridRicavi.ColWidths(E_COLONNE.Voce) = remainwidth
        gridCostiTantum.ColWidths(E_COLONNE.Voce) = remainwidth
        gridCostiSmalt.ColWidths(E_COLONNE.Voce) = remainwidth
        gridIncentiviPrestiti.ColWidths(E_COLONNE.Voce) = remainwidth

        ' Long descriptions are shown cut with an ellipsis in the fixed-width Voce column.
        gridCostiIniziali.ColStyles(E_COLONNE.Voce).Trimming = StringTrimming.EllipsisCharacter
        gridCostiPeriodici.ColStyles(E_COLONNE.Voce).Trimming = StringTrimming.EllipsisCharacter
        gridRicavi.ColStyles(E_COLONNE.Voce).Trimming = StringTrimming.EllipsisCharacter
        gridCostiTantum.ColStyles(E_COLONNE.Voce).Trimming = StringTrimming.EllipsisCharacter
        gridCostiSmalt.ColStyles(E_COLONNE.Voce).Trimming = StringTrimming.EllipsisCharacter
        gridIncentiviPrestiti.ColStyles(E_COLONNE.Voce).Trimming = StringTrimming.EllipsisCharacter

        SistemaBordi()
    End Sub

    ''' <summary>
    ''' Applies the column-1 left border to every grid. It is called at the end of setup and by
    ''' Mostra on each tab change.
    ''' </summary>
    Private Sub SistemaBordi()
        On Error Resume Next
        SistemaBordi(gridCostiIniziali)
        SistemaBordi(gridCostiPeriodici)
        SistemaBordi(gridRicavi)
        SistemaBordi(gridCostiTantum)
        SistemaBordi(gridCostiSmalt)
        SistemaBordi(gridIncentiviPrestiti)
    End Sub

#End Region

#End Region

#Region " Metodi "

#Region " Visualizzazione "

    ''' <summary>
    ''' Switches the control to one cost type. It stores the type in TipoSelezionato, sets title and
    ''' description, and shows only the toolbar items that apply: import for initial costs, bonus
    ''' for initial costs and incentives, extend-life for periodic costs and revenues. The selected
    ''' tab is not changed, so ControllaQuantita and ControllaVitaUtile call it to put the offending
    ''' grid on screen directly.
    ''' </summary>
    Private Sub Mostra(ByVal tipo As clCosto_Calcolo.E_TIPO_COSTO)
        On Error Resume Next

        TipoSelezionato = tipo

        lblTitolo.Text = Globale.GetEnumDescription(TipoSelezionato).ToUpper
        lblDescrizione.Text = Me.DescrizioneTipoSelezionato

        btnImporta.Visible = (TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali)
        SeparatorBonus.Visible = (TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali _
                                  OrElse TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.Incentivi)

        lblBonus.Visible = (TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali _
                            OrElse TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.Incentivi)
        cmbBonus.Visible = (TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali _
                            OrElse TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.Incentivi)

        Me.SeparatorEstendi.Visible = (TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici _
                                       OrElse TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici)
        Me.chkEstendi.Visible = (TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici _
                                 OrElse TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici)

        ' Borders are refreshed before the grid is shown. Each grid is docked to fill, so bringing
        ' the selected one to the front places it over the others.
        SistemaBordi()
        Me.GrigliaSelezionata.BringToFront()
        Me.GrigliaSelezionata.Focus()

        ' Processes pending window messages so the new title, toolbar and grid are painted before
        ' the caller goes on, for example before a validation message box appears.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Replaces the contents of every grid with the scenario lists. Items go to rows 1 to n in list
    ''' order, which is the order RegistraGriglie writes them back. Setting chkEstendi here fires
    ''' chkEstendi_CheckedChanged when the value changes, which locks or unlocks the life columns to
    ''' match.
    ''' </summary>
    Private Sub MostraScenario()
        On Error Resume Next
        With Scenario.ValutazioneEconomica.DatiInput
            cmbBonus.Text = .BonusFiscale
            chkEstendi.Checked = .EstendiVitaUtile
            Dim ctr As Integer
            Dim riga As Integer

            'GRIGLIA COSTI INIZIALI
            Me.gridCostiIniziali.BeginUpdate()
            ' Setting RowCount to the list size discards any rows the grid held; an empty list
            ' leaves no data rows.
            gridCostiIniziali.RowCount = .CostiIniziali.Count
            If .CostiIniziali.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .CostiIniziali
                    riga = ctr

                    gridCostiIniziali(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridCostiIniziali(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridCostiIniziali(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    gridCostiIniziali(riga, E_COLONNE.VitaAnno).CellValue = costo.VitaUtile

                    gridCostiIniziali(riga, E_COLONNE.Manut_Perc).CellValue = costo.CostoManutenzione_Perc
                    gridCostiIniziali(riga, E_COLONNE.Manut_Costo).CellValue = costo.CostoManutenzione_Fisso
                    gridCostiIniziali(riga, E_COLONNE.Manut_Tasso).CellValue = costo.CostoManutenzione_Incremento

                    gridCostiIniziali(riga, E_COLONNE.Smalt_Perc).CellValue = costo.CostoSmaltimento_Perc
                    gridCostiIniziali(riga, E_COLONNE.Smalt_Costo).CellValue = costo.CostoSmaltimento_Fisso
                    gridCostiIniziali(riga, E_COLONNE.Smalt_Tasso).CellValue = costo.CostoSmaltimento_Incremento

                    gridCostiIniziali(riga, E_COLONNE.Detraibile).CellValue = costo.Detraibile

                    ' A row the scenario marks as not deletable gets the NE tag on Voce, and its
                    ' Voce, Costo and Quantita cells are disabled and greyed.
                    ' gridCostiIniziali_QueryNextCurrentCellPosition then keeps the current cell
                    ' off them.
                    If Not costo.Eliminabile Then
                        gridCostiIniziali(riga, E_COLONNE.Voce).Tag = TAG_NON_ELIMINABILE
                        gridCostiIniziali(riga, E_COLONNE.Voce).Enabled = False
                        gridCostiIniziali(riga, E_COLONNE.Voce).BackColor = CostantiColori.GRIGIO_CHIARO

                        gridCostiIniziali(riga, E_COLONNE.Costo).Enabled = False
                        gridCostiIniziali(riga, E_COLONNE.Costo).BackColor = CostantiColori.GRIGIO_CHIARO

                        gridCostiIniziali(riga, E_COLONNE.Quantita).Enabled = False
                        gridCostiIniziali(riga, E_COLONNE.Quantita).BackColor = CostantiColori.GRIGIO_CHIARO
                    End If

                    costo = Nothing
                    ctr += 1
                Next
            End If
            ' BeginUpdate and EndUpdate bracket each grid, so it repaints once after all its rows
            ' are written.
            Me.gridCostiIniziali.EndUpdate()


            'GRIGLIA COSTI PERIODICI
            Me.gridCostiPeriodici.BeginUpdate()
            ' Periodic costs, one-off costs and disposal costs get no non-deletable marking here,
            ' and RegistraGriglie reads no tag for them.
            gridCostiPeriodici.RowCount = .CostiPeriodici.Count
            If .CostiPeriodici.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .CostiPeriodici
                    riga = ctr

                    gridCostiPeriodici(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridCostiPeriodici(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridCostiPeriodici(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    gridCostiPeriodici(riga, E_COLONNE.VitaAnno).CellValue = costo.VitaUtile
                    gridCostiPeriodici(riga, E_COLONNE.Manut_Perc).CellValue = costo.TassoCrescita

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridCostiPeriodici.EndUpdate()

            'GRIGLIA RICAVI PERIODICI
            Me.gridRicavi.BeginUpdate()
            gridRicavi.RowCount = .RicaviPeriodici.Count
            If .RicaviPeriodici.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .RicaviPeriodici
                    riga = ctr

                    gridRicavi(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridRicavi(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridRicavi(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    gridRicavi(riga, E_COLONNE.VitaAnno).CellValue = costo.VitaUtile
                    gridRicavi(riga, E_COLONNE.Manut_Perc).CellValue = costo.TassoCrescita

                    If Not costo.Eliminabile Then
                        gridRicavi(riga, E_COLONNE.Voce).Tag = TAG_NON_ELIMINABILE
                        gridRicavi(riga, E_COLONNE.Voce).Enabled = False
                        gridRicavi(riga, E_COLONNE.Voce).BackColor = CostantiColori.GRIGIO_CHIARO

                        gridRicavi(riga, E_COLONNE.Costo).Enabled = False
                        gridRicavi(riga, E_COLONNE.Costo).BackColor = CostantiColori.GRIGIO_CHIARO

                        gridRicavi(riga, E_COLONNE.Quantita).Enabled = False
                        gridRicavi(riga, E_COLONNE.Quantita).BackColor = CostantiColori.GRIGIO_CHIARO
                    End If

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridRicavi.EndUpdate()

            'GRIGLIA COSTI A TANTO
            Me.gridCostiTantum.BeginUpdate()
            gridCostiTantum.RowCount = .CostiUnaTantum.Count
            If .CostiUnaTantum.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .CostiUnaTantum
                    riga = ctr

                    gridCostiTantum(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridCostiTantum(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridCostiTantum(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    ' One-off and disposal rows put the year of the expense, Anno, in the VitaAnno
                    ' column instead of the useful life.
                    gridCostiTantum(riga, E_COLONNE.VitaAnno).CellValue = costo.Anno
                    gridCostiTantum(riga, E_COLONNE.Manut_Perc).CellValue = costo.TassoCrescita

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridCostiTantum.EndUpdate()

            'GRIGLIA COSTI SMALTIMENTO
            Me.gridCostiSmalt.BeginUpdate()
            gridCostiSmalt.RowCount = .CostiSmaltimento.Count
            If .CostiSmaltimento.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .CostiSmaltimento
                    riga = ctr

                    gridCostiSmalt(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridCostiSmalt(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridCostiSmalt(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    gridCostiSmalt(riga, E_COLONNE.VitaAnno).CellValue = costo.Anno
                    gridCostiSmalt(riga, E_COLONNE.Manut_Perc).CellValue = costo.TassoCrescita

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridCostiSmalt.EndUpdate()

            'GRIGLIA DEGLI INCENTIVI/PRESTITI
            Me.gridIncentiviPrestiti.BeginUpdate()
            gridIncentiviPrestiti.RowCount = .IncentiviPrestiti.Count
            If .IncentiviPrestiti.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .IncentiviPrestiti
                    riga = ctr

                    gridIncentiviPrestiti(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridIncentiviPrestiti(riga, E_COLONNE.Costo).CellValue = costo.Costo

                    ' Incentive rows map differently: growth rate in Quantita, start year in
                    ' VitaAnno, and the duration, read from VitaUtile, in Manut_Perc.
                    ' RegistraGriglie reads them back from the same columns.
                    gridIncentiviPrestiti(riga, E_COLONNE.Quantita).CellValue = costo.TassoCrescita

                    gridIncentiviPrestiti(riga, E_COLONNE.VitaAnno).CellValue = costo.Anno

                    gridIncentiviPrestiti(riga, E_COLONNE.Manut_Perc).CellValue = costo.VitaUtile

                    ' A non-deletable incentive row locks only Voce and Costo; rate, year and
                    ' duration stay editable.
                    If Not costo.Eliminabile Then
                        gridIncentiviPrestiti(riga, E_COLONNE.Voce).Tag = TAG_NON_ELIMINABILE
                        gridIncentiviPrestiti(riga, E_COLONNE.Voce).Enabled = False
                        gridIncentiviPrestiti(riga, E_COLONNE.Voce).BackColor = CostantiColori.GRIGIO_CHIARO

                        gridIncentiviPrestiti(riga, E_COLONNE.Costo).Enabled = False
                        gridIncentiviPrestiti(riga, E_COLONNE.Costo).BackColor = CostantiColori.GRIGIO_CHIARO
                    End If

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridIncentiviPrestiti.EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Appends a saved model to what the grids already hold instead of replacing it. off is the
    ''' current row count and the model's items go after it, so a grid with 3 rows that receives 2
    ''' items fills rows 4 and 5. Appended rows get no NE tag, so any of them can be deleted. The
    ''' model's bonus and extend-life flag overwrite the current ones.
    ''' </summary>
    Private Sub MostraModello(ByVal modello As Certificazione.Input_ValutazioneEconomica)
        On Error Resume Next
        With modello
            cmbBonus.Text = .BonusFiscale
            chkEstendi.Checked = .EstendiVitaUtile
            Dim ctr As Integer
            Dim off As Integer
            Dim riga As Integer

            'GRIGLIA COSTI INIZIALI
            Me.gridCostiIniziali.BeginUpdate()
            off = gridCostiIniziali.RowCount
            gridCostiIniziali.RowCount += .CostiIniziali.Count
            If .CostiIniziali.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .CostiIniziali
                    riga = ctr + off

                    gridCostiIniziali(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridCostiIniziali(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridCostiIniziali(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    gridCostiIniziali(riga, E_COLONNE.VitaAnno).CellValue = costo.VitaUtile

                    gridCostiIniziali(riga, E_COLONNE.Manut_Perc).CellValue = costo.CostoManutenzione_Perc
                    gridCostiIniziali(riga, E_COLONNE.Manut_Costo).CellValue = costo.CostoManutenzione_Fisso
                    gridCostiIniziali(riga, E_COLONNE.Manut_Tasso).CellValue = costo.CostoManutenzione_Incremento

                    gridCostiIniziali(riga, E_COLONNE.Smalt_Perc).CellValue = costo.CostoSmaltimento_Perc
                    gridCostiIniziali(riga, E_COLONNE.Smalt_Costo).CellValue = costo.CostoSmaltimento_Fisso
                    gridCostiIniziali(riga, E_COLONNE.Smalt_Tasso).CellValue = costo.CostoSmaltimento_Incremento

                    gridCostiIniziali(riga, E_COLONNE.Detraibile).CellValue = costo.Detraibile

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridCostiIniziali.EndUpdate()

            'GRIGLIA COSTI PERIODICI
            Me.gridCostiPeriodici.BeginUpdate()
            off = gridCostiPeriodici.RowCount
            gridCostiPeriodici.RowCount += .CostiPeriodici.Count
            If .CostiPeriodici.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .CostiPeriodici
                    riga = ctr + off

                    gridCostiPeriodici(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridCostiPeriodici(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridCostiPeriodici(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    gridCostiPeriodici(riga, E_COLONNE.VitaAnno).CellValue = costo.VitaUtile
                    gridCostiPeriodici(riga, E_COLONNE.Manut_Perc).CellValue = costo.TassoCrescita

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridCostiPeriodici.EndUpdate()

            'GRIGLIA RICAVI PERIODICI
            Me.gridRicavi.BeginUpdate()
            off = gridRicavi.RowCount
            gridRicavi.RowCount += .RicaviPeriodici.Count
            If .RicaviPeriodici.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .RicaviPeriodici
                    riga = ctr + off

                    gridRicavi(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridRicavi(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridRicavi(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    gridRicavi(riga, E_COLONNE.VitaAnno).CellValue = costo.VitaUtile
                    gridRicavi(riga, E_COLONNE.Manut_Perc).CellValue = costo.TassoCrescita

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridRicavi.EndUpdate()

            'GRIGLIA COSTI A TANTO
            Me.gridCostiTantum.BeginUpdate()
            off = gridCostiTantum.RowCount
            gridCostiTantum.RowCount += .CostiUnaTantum.Count
            If .CostiUnaTantum.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .CostiUnaTantum
                    riga = ctr + off

                    gridCostiTantum(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridCostiTantum(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridCostiTantum(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    gridCostiTantum(riga, E_COLONNE.VitaAnno).CellValue = costo.Anno
                    gridCostiTantum(riga, E_COLONNE.Manut_Perc).CellValue = costo.TassoCrescita

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridCostiTantum.EndUpdate()

            'GRIGLIA COSTI SMALTIMENTO
            Me.gridCostiSmalt.BeginUpdate()
            off = gridCostiSmalt.RowCount
            gridCostiSmalt.RowCount += .CostiSmaltimento.Count
            If .CostiSmaltimento.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .CostiSmaltimento
                    riga = ctr + off

                    gridCostiSmalt(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridCostiSmalt(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridCostiSmalt(riga, E_COLONNE.Quantita).CellValue = costo.Quantita
                    gridCostiSmalt(riga, E_COLONNE.VitaAnno).CellValue = costo.Anno
                    gridCostiSmalt(riga, E_COLONNE.Manut_Perc).CellValue = costo.TassoCrescita

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridCostiSmalt.EndUpdate()

            'GRIGLIA DEGLI INCENTIVI/PRESTITI
            Me.gridIncentiviPrestiti.BeginUpdate()
            off = gridIncentiviPrestiti.RowCount
            gridIncentiviPrestiti.RowCount += .IncentiviPrestiti.Count
            If .IncentiviPrestiti.Count > 0 Then
                ctr = 1
                For Each costo As clCosto In .IncentiviPrestiti
                    riga = ctr + off

                    gridIncentiviPrestiti(riga, E_COLONNE.Voce).Text = costo.Descrizione
                    gridIncentiviPrestiti(riga, E_COLONNE.Costo).CellValue = costo.Costo
                    gridIncentiviPrestiti(riga, E_COLONNE.Quantita).CellValue = costo.TassoCrescita
                    gridIncentiviPrestiti(riga, E_COLONNE.VitaAnno).CellValue = costo.Anno
                    gridIncentiviPrestiti(riga, E_COLONNE.Manut_Perc).CellValue = costo.VitaUtile

                    costo = Nothing
                    ctr += 1
                Next
            End If
            Me.gridIncentiviPrestiti.EndUpdate()
        End With
    End Sub
#End Region

#Region " Registrazione "
    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, which has already shown a
    ''' message and moved to the offending cell. The name is checked first when precalcolato is set;
    ''' a name of only spaces passes IsNullOrEmpty. Non-negative quantities are checked next in five
    ''' grids, and positive useful life last. The incentives grid gets no quantity check because its
    ''' Quantita column holds a growth rate.
    ''' </summary>
    Private Function ControllaScenario() As Boolean
        On Error Resume Next
        If precalcolato AndAlso String.IsNullOrEmpty(txtNome.Text) Then
            MsgBox(My.Resources.Il_nome_è_necessario, vbInformation, My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If

        If Not ControllaQuantita(gridCostiIniziali, clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali) Then
            Return False
        End If

        If Not ControllaQuantita(gridCostiPeriodici, clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici) Then
            Return False
        End If

        If Not ControllaQuantita(gridRicavi, clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici) Then
            Return False
        End If

        If Not ControllaQuantita(gridCostiTantum, clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum) Then
            Return False
        End If

        If Not ControllaQuantita(gridCostiSmalt, clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento) Then
            Return False
        End If

        ' Useful life of initial costs must be above zero; a value of 0 is refused as well as
        ' negative ones.
        If Not ControllaVitaUtile(gridCostiIniziali, clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali) Then
            Return False
        End If

        If Not ControllaVitaUtile(gridCostiIniziali, clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Scans rows 1 to RowCount and fails on the first quantity below zero; zero is accepted and an
    ''' empty grid passes. On failure it shows the grid through Mostra and puts the current cell on
    ''' the bad value, so a -1 in row 2 stops the scan there.
    ''' </summary>
    Private Function ControllaQuantita(ByRef grid As GridControl, ByVal tipo As clCosto_Calcolo.E_TIPO_COSTO) As Boolean
        On Error Resume Next
        Dim numeroRighE As Integer = grid.RowCount
        'controllo i campi quantita'
        For i As Integer = 1 To numeroRighE
            If CDbl(grid(i, E_COLONNE.Quantita).CellValue) < 0 Then
                MsgBox(My.Resources.La_quantità_deve_essere_un_num, vbExclamation, My.Resources.Attenzione)
                Mostra(tipo)
                grid.CurrentCell.MoveTo(i, E_COLONNE.Quantita)
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Same scan as ControllaQuantita but on VitaAnno with a stricter bound, so 0 fails too. The
    ''' message depends on tipo: types other than initial and disposal costs show no message,
    ''' although the check still fails and moves to the cell.
    ''' </summary>
    Private Function ControllaVitaUtile(ByRef grid As GridControl, ByVal tipo As clCosto_Calcolo.E_TIPO_COSTO) As Boolean
        On Error Resume Next
        Dim numeroRighE As Integer = grid.RowCount
        'controllo i campi vita utile'
        For i As Integer = 1 To numeroRighE
            If CDbl(grid(i, E_COLONNE.VitaAnno).CellValue) <= 0 Then
                If tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then
                    MsgBox(My.Resources.Un_costo_iniziale_deve_avere_u, vbExclamation, My.Resources.Attenzione)
                ElseIf tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento Then
                    MsgBox(My.Resources.Un_costo_di_smaltimento_non_pu, vbExclamation, My.Resources.Attenzione)
                End If
                Mostra(tipo)
                grid.CurrentCell.MoveTo(i, E_COLONNE.VitaAnno)
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Writes the grids into the scenario's own DatiInput with every row kept, non-deletable ones
    ''' included, because RegistraGriglie is called with its default eliminabili = True. The wait
    ''' cursor covers the rebuild.
    ''' </summary>
    Private Sub RegistraScenario()
        On Error Resume Next
        Cursor = Cursors.WaitCursor

        ' Only a precalculated scenario takes its description from txtNome; other scenarios keep
        ' Scenario.Descrizione as it was.
        If precalcolato Then Scenario.Descrizione = txtNome.Text

        With Scenario.ValutazioneEconomica
            RegistraGriglie(.DatiInput)
        End With

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds each list of input from scratch: the list is cleared and one new clCosto is created
    ''' per grid row, in row order. When eliminabili is False, as in SalvaModello, rows tagged NE
    ''' are left out of initial costs, revenues and incentives; the other three lists always take
    ''' every row. cmbBonus.Text must hold an integer, which cmbBonus_Leave enforces.
    ''' </summary>
    Private Sub RegistraGriglie(ByRef input As Input_ValutazioneEconomica, Optional ByVal eliminabili As Boolean = True)
        On Error Resume Next
        With input
            .BonusFiscale = CInt(cmbBonus.Text)
            .EstendiVitaUtile = chkEstendi.Checked
            Dim costo As clCosto
            Dim ctr As Integer

            ' costi iniziali
            .CostiIniziali.Clear()
            If gridCostiIniziali.RowCount > 0 Then
                For ctr = 1 To gridCostiIniziali.RowCount
                    costo = New clCosto
                    costo.Descrizione = gridCostiIniziali(ctr, E_COLONNE.Voce).Text
                    costo.Costo = gridCostiIniziali(ctr, E_COLONNE.Costo).CellValue
                    costo.Quantita = gridCostiIniziali(ctr, E_COLONNE.Quantita).CellValue
                    costo.VitaUtile = gridCostiIniziali(ctr, E_COLONNE.VitaAnno).CellValue

                    ' Percent cells are read as text with any "%" removed before the value is
                    ' assigned to the numeric property.
                    costo.CostoManutenzione_Perc = gridCostiIniziali(ctr, E_COLONNE.Manut_Perc).CellValue.ToString.Replace("%", "")
                    costo.CostoManutenzione_Fisso = gridCostiIniziali(ctr, E_COLONNE.Manut_Costo).CellValue
                    costo.CostoManutenzione_Incremento = gridCostiIniziali(ctr, E_COLONNE.Manut_Tasso).CellValue.ToString.Replace("%", "")

                    costo.CostoSmaltimento_Perc = gridCostiIniziali(ctr, E_COLONNE.Smalt_Perc).CellValue.ToString.Replace("%", "")
                    costo.CostoSmaltimento_Fisso = gridCostiIniziali(ctr, E_COLONNE.Smalt_Costo).CellValue
                    costo.CostoSmaltimento_Incremento = gridCostiIniziali(ctr, E_COLONNE.Smalt_Tasso).CellValue.ToString.Replace("%", "")

                    costo.Detraibile = gridCostiIniziali(ctr, E_COLONNE.Detraibile).CellValue
                    ' Eliminabile is recovered from the NE tag, so a row locked by MostraScenario
                    ' stays locked after the next save and reload.
                    costo.Eliminabile = Not (gridCostiIniziali(ctr, E_COLONNE.Voce).Tag = TAG_NON_ELIMINABILE)

                    If eliminabili OrElse costo.Eliminabile Then .CostiIniziali.Add(costo)
                Next
            End If

            ' costi periodici
            .CostiPeriodici.Clear()
            If gridCostiPeriodici.RowCount > 0 Then
                For ctr = 1 To gridCostiPeriodici.RowCount
                    costo = New clCosto
                    costo.Descrizione = gridCostiPeriodici(ctr, E_COLONNE.Voce).Text
                    costo.Costo = gridCostiPeriodici(ctr, E_COLONNE.Costo).CellValue
                    costo.Quantita = gridCostiPeriodici(ctr, E_COLONNE.Quantita).CellValue
                    costo.VitaUtile = gridCostiPeriodici(ctr, E_COLONNE.VitaAnno).CellValue
                    costo.TassoCrescita = gridCostiPeriodici(ctr, E_COLONNE.Manut_Perc).CellValue.ToString.Replace("%", "")

                    .CostiPeriodici.Add(costo)
                Next
            End If

            ' ricavi periodici
            .RicaviPeriodici.Clear()
            If gridRicavi.RowCount > 0 Then
                For ctr = 1 To gridRicavi.RowCount
                    costo = New clCosto
                    costo.Descrizione = gridRicavi(ctr, E_COLONNE.Voce).Text
                    costo.Costo = gridRicavi(ctr, E_COLONNE.Costo).CellValue
                    costo.Quantita = gridRicavi(ctr, E_COLONNE.Quantita).CellValue
                    costo.VitaUtile = gridRicavi(ctr, E_COLONNE.VitaAnno).CellValue
                    costo.TassoCrescita = gridRicavi(ctr, E_COLONNE.Manut_Perc).CellValue.ToString.Replace("%", "")
                    costo.Eliminabile = Not (gridRicavi(ctr, E_COLONNE.Voce).Tag = TAG_NON_ELIMINABILE)
                    If eliminabili OrElse costo.Eliminabile Then .RicaviPeriodici.Add(costo)
                Next
            End If

            ' costi una tantum
            .CostiUnaTantum.Clear()
            If gridCostiTantum.RowCount > 0 Then
                For ctr = 1 To gridCostiTantum.RowCount
                    costo = New clCosto
                    costo.Descrizione = gridCostiTantum(ctr, E_COLONNE.Voce).Text
                    costo.Costo = gridCostiTantum(ctr, E_COLONNE.Costo).CellValue
                    costo.Quantita = gridCostiTantum(ctr, E_COLONNE.Quantita).CellValue
                    costo.Anno = gridCostiTantum(ctr, E_COLONNE.VitaAnno).CellValue
                    costo.TassoCrescita = gridCostiTantum(ctr, E_COLONNE.Manut_Perc).CellValue.ToString.Replace("%", "")

                    .CostiUnaTantum.Add(costo)
                Next
            End If

            ' costi di smaltimento
            .CostiSmaltimento.Clear()
            If gridCostiSmalt.RowCount > 0 Then
                For ctr = 1 To gridCostiSmalt.RowCount
                    costo = New clCosto
                    costo.Descrizione = gridCostiSmalt(ctr, E_COLONNE.Voce).Text
                    costo.Costo = gridCostiSmalt(ctr, E_COLONNE.Costo).CellValue
                    costo.Quantita = gridCostiSmalt(ctr, E_COLONNE.Quantita).CellValue
                    costo.Anno = gridCostiSmalt(ctr, E_COLONNE.VitaAnno).CellValue
                    costo.TassoCrescita = gridCostiSmalt(ctr, E_COLONNE.Manut_Perc).CellValue.ToString.Replace("%", "")

                    .CostiSmaltimento.Add(costo)
                Next
            End If

            ' incentivi/prestiti
            .IncentiviPrestiti.Clear()
            If gridIncentiviPrestiti.RowCount > 0 Then
                For ctr = 1 To gridIncentiviPrestiti.RowCount
                    costo = New clCosto
                    costo.Descrizione = gridIncentiviPrestiti(ctr, E_COLONNE.Voce).Text
                    costo.Costo = gridIncentiviPrestiti(ctr, E_COLONNE.Costo).CellValue
                    costo.TassoCrescita = gridIncentiviPrestiti(ctr, E_COLONNE.Quantita).CellValue.ToString.Replace("%", "")
                    costo.Anno = gridIncentiviPrestiti(ctr, E_COLONNE.VitaAnno).CellValue
                    costo.VitaUtile = gridIncentiviPrestiti(ctr, E_COLONNE.Manut_Perc).CellValue

                    costo.Eliminabile = Not (gridIncentiviPrestiti(ctr, E_COLONNE.Voce).Tag = TAG_NON_ELIMINABILE)

                    If eliminabili OrElse costo.Eliminabile Then .IncentiviPrestiti.Add(costo)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Appends one row at the end of grid with defaults: Nuova voce, cost 0, quantity 1 and
    ''' Manut_Perc 0. VitaAnno is 0 when TipoSelezionato is above RicaviPeriodici in the enum, and
    ''' 20 otherwise. The defaults follow TipoSelezionato, not the grid passed in, so the two must
    ''' refer to the same type. In the incentives grid these writes put 1 in the growth-rate column
    ''' and 0 in the duration.
    ''' </summary>
    Private Sub AggiungiRiga(ByRef grid As GridControl)
        On Error Resume Next

        grid.BeginUpdate()

        Dim riga As Integer
        With grid
            .RowCount += 1
            riga = grid.RowCount

            'IMPOSTO I VALORI DEFAULT'
            grid(riga, E_COLONNE.Voce).Text = My.Resources.Nuova_voce
            grid(riga, E_COLONNE.Costo).CellValue = 0
            grid(riga, E_COLONNE.Quantita).CellValue = 1
            grid(riga, E_COLONNE.VitaAnno).CellValue = IIf(TipoSelezionato > clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici, 0, 20)

            grid(riga, E_COLONNE.Manut_Perc).CellValue = 0

            'COLONNE PER COSTI_INIZIALI
            If TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then
                grid(riga, E_COLONNE.Manut_Costo).CellValue = 0
                grid(riga, E_COLONNE.Manut_Tasso).CellValue = 0

                grid(riga, E_COLONNE.Smalt_Perc).CellValue = 0
                grid(riga, E_COLONNE.Smalt_Costo).CellValue = 0
                grid(riga, E_COLONNE.Smalt_Tasso).CellValue = 0

                grid(riga, E_COLONNE.Detraibile).CellValue = False
            End If
        End With

        grid.Focus()
        grid.EndUpdate()
        ' The current cell is stepped through Manut_Perc and, for initial costs, Manut_Tasso,
        ' Smalt_Perc and Smalt_Tasso of the new row, activating each once. It then ends on Voce,
        ' ready for the user to type the description.
        grid.CurrentCell.MoveTo(riga, E_COLONNE.Manut_Perc)

        If TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then
            grid.CurrentCell.MoveTo(riga, E_COLONNE.Manut_Tasso)
            grid.CurrentCell.MoveTo(riga, E_COLONNE.Smalt_Perc)
            grid.CurrentCell.MoveTo(riga, E_COLONNE.Smalt_Tasso)
        End If
        grid.CurrentCell.MoveTo(riga, E_COLONNE.Voce)

        SistemaBordi(grid)
        grid.Refresh()
    End Sub

    ''' <summary>
    ''' Deletes only the top row of the first selected range, after confirmation; a selection of
    ''' rows 3 to 5 removes row 3 alone. Rows whose Voce carries the NE tag are refused. The Delete
    ''' key reaches here through gridCostiIniziali_KeyDown.
    ''' </summary>
    Private Sub EliminaRiga(ByRef grid As GridControl)
        On Error Resume Next
        If grid.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_voce, vbInformation, My.Resources.Attenzione)
        Else
            Dim riga As Integer = grid.Selections.Ranges(0).Top

            If grid(riga, E_COLONNE.Voce).Tag = TAG_NON_ELIMINABILE Then
                MsgBox(My.Resources.Voce_non_eliminabile, vbInformation, My.Resources.Attenzione)
            Else
                If MsgBox(My.Resources.Eliminare_la_voce_selezionata, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes Then
                    ' RemoveRange with the same start and end removes exactly one row; the rows
                    ' below move up by one.
                    grid.Rows.RemoveRange(riga, riga)
                End If
            End If

        End If
        SistemaBordi(grid)
    End Sub

    ''' <summary>
    ''' Copies the top selected row into a new row appended by AggiungiRiga, so the copy always
    ''' lands at the end of the grid, not next to the source. The NE tag and the disabled state are
    ''' not copied, so the copy can be edited and deleted. For initial costs Detraibile is reset to
    ''' False, so the copy adds nothing to CalcolaIncentivo until it is ticked.
    ''' </summary>
    Private Sub DuplicaRiga(ByRef grid As GridControl)
        On Error Resume Next
        If grid.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_voce, vbInformation, My.Resources.Attenzione)
        Else
            Dim riga As Integer = grid.Selections.Ranges(0).Top

            AggiungiRiga(grid)

            ' AggiungiRiga appended the new row last, so RowCount is its index.
            Dim riga2 As Integer = grid.RowCount

            grid(riga2, E_COLONNE.Voce).Text = grid(riga, E_COLONNE.Voce).Text
            grid(riga2, E_COLONNE.Costo).CellValue = grid(riga, E_COLONNE.Costo).CellValue
            grid(riga2, E_COLONNE.Quantita).CellValue = grid(riga, E_COLONNE.Quantita).CellValue
            grid(riga2, E_COLONNE.VitaAnno).CellValue = grid(riga, E_COLONNE.VitaAnno).CellValue
            grid(riga2, E_COLONNE.Manut_Perc).CellValue = grid(riga, E_COLONNE.Manut_Perc).CellValue

            If TipoSelezionato = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then

                grid(riga2, E_COLONNE.Manut_Costo).CellValue = grid(riga, E_COLONNE.Manut_Costo).CellValue
                grid(riga2, E_COLONNE.Manut_Tasso).CellValue = grid(riga, E_COLONNE.Manut_Tasso).CellValue

                grid(riga2, E_COLONNE.Smalt_Perc).CellValue = grid(riga, E_COLONNE.Smalt_Perc).CellValue
                grid(riga2, E_COLONNE.Smalt_Costo).CellValue = grid(riga, E_COLONNE.Smalt_Costo).CellValue
                grid(riga2, E_COLONNE.Smalt_Tasso).CellValue = grid(riga, E_COLONNE.Smalt_Tasso).CellValue

                grid(riga2, E_COLONNE.Detraibile).CellValue = False
            End If
        End If
        SistemaBordi(grid)
    End Sub

    ''' <summary>
    ''' Appends the items chosen in frmSelezioneCostiVAN to the initial-costs grid. Each row takes
    ''' name, useful life and the maintenance and disposal percentages from its item; cost, fixed
    ''' costs and rates are set to zero. CostiSelezionati is zero-based while rows are one-based,
    ''' hence i - 1: with 4 existing rows and 2 items, items 0 and 1 go to rows 5 and 6.
    ''' </summary>
    Private Sub ImportaDaArchivio()
        On Error Resume Next
        Using frm As New frmSelezioneCostiVAN

            ' Nothing is added when the dialog is cancelled; borders are refreshed either way.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.gridCostiIniziali.BeginUpdate()
                Dim riga As Integer
                Dim ctr As Integer = gridCostiIniziali.RowCount
                gridCostiIniziali.RowCount += frm.CostiSelezionati.Count
                ' ins dati provenienti dall'archivio
                For i As Integer = 1 To frm.CostiSelezionati.Count
                    riga = i + ctr

                    With frm.CostiSelezionati(i - 1)
                        gridCostiIniziali(riga, E_COLONNE.Voce).Text = .Nome
                        gridCostiIniziali(riga, E_COLONNE.Costo).CellValue = 0
                        gridCostiIniziali(riga, E_COLONNE.Quantita).CellValue = 1
                        gridCostiIniziali(riga, E_COLONNE.VitaAnno).CellValue = .VitaUtile

                        gridCostiIniziali(riga, E_COLONNE.Manut_Perc).CellValue = .Manutenzione
                        gridCostiIniziali(riga, E_COLONNE.Manut_Costo).CellValue = 0
                        gridCostiIniziali(riga, E_COLONNE.Manut_Tasso).CellValue = 0

                        gridCostiIniziali(riga, E_COLONNE.Smalt_Perc).CellValue = .Smaltimento
                        gridCostiIniziali(riga, E_COLONNE.Smalt_Costo).CellValue = 0
                        gridCostiIniziali(riga, E_COLONNE.Smalt_Tasso).CellValue = 0

                        gridCostiIniziali(riga, E_COLONNE.Detraibile).CellValue = False
                    End With
                Next

                Me.gridCostiIniziali.EndUpdate()
            End If
            SistemaBordi(gridCostiIniziali)
        End Using
    End Sub

    ''' <summary>
    ''' Sums quantity times cost over the initial-cost rows ticked Detraibile and returns the bonus
    ''' percentage of that sum. Rows of 2 x 1000 (ticked) and 1 x 500 (not ticked) give 2000, and a
    ''' bonus of 50 yields 1000. A bonus of 0 or less returns 0 without scanning. Callers store the
    ''' result in row 1, Costo column of the incentives grid.
    ''' </summary>
    Private Function CalcolaIncentivo() As Double
        On Error Resume Next
        Dim incentivo As Double = 0
        Dim bonus As Integer = CInt(Me.cmbBonus.Text)

        If bonus > 0 Then
            For ctr As Integer = 1 To gridCostiIniziali.RowCount
                If gridCostiIniziali(ctr, E_COLONNE.Detraibile).CellValue Then
                    ' Calcolo dell'incentivo considerando solo la quantita e il costo
                    incentivo += CDbl(gridCostiIniziali(ctr, E_COLONNE.Quantita).CellValue) * CDbl(gridCostiIniziali(ctr, E_COLONNE.Costo).CellValue)
                End If
            Next

            incentivo = incentivo * bonus / 100
        End If

        Return incentivo
    End Function

    ''' <summary>
    ''' Saves the grids as a model file, starting in the archive folder and proposing a name built
    ''' from the scenario description. A fresh ValutazioneEconomica is filled with eliminabili
    ''' False, so NE rows stay out of the model, and the scenario itself is not changed. The model's
    ''' SalvaModello returns a Boolean that picks the message.
    ''' </summary>
    Public Sub SalvaModello()
        On Error Resume Next
        Using sfd As New SaveFileDialog
            sfd.Filter = My.Resources.Modello_di_analisi_van_van
            sfd.FileName = "Modello " & Me.Scenario.Descrizione
            sfd.OverwritePrompt = True
            sfd.Title = My.Resources.Archivia_il_modello_dell_anali
            sfd.InitialDirectory = Programma.Folder_Archivi
            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                Dim modello As New Certificazione.ValutazioneEconomica

                With modello
                    RegistraGriglie(.DatiInput, False)
                End With

                If modello.SalvaModello(sfd.FileName) Then
                    MsgBox(My.Resources.Modello_archiviato, vbInformation, "TERMOLOG")
                Else
                    MsgBox(My.Resources.Impossibile_archiviare_il_mode, vbExclamation, My.Resources.Attenzione)
                End If

                modello = Nothing
                Me.Cursor = Cursors.Default
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Lets the user pick a model file and appends its rows through MostraModello. The bonus is
    ''' then recomputed into row 1 of the incentives grid, since the model can change both the
    ''' deductible costs and the bonus value. The scenario changes only on a later Registra.
    ''' </summary>
    Private Sub CaricaModello()
        On Error Resume Next
        Using ofd As New OpenFileDialog
            ofd.Filter = My.Resources.Modello_di_analisi_van_van
            ofd.Title = My.Resources.Seleziona_un_modello_di_analis
            ofd.InitialDirectory = Programma.Folder_Archivi
            ofd.CheckFileExists = True

            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                Dim modello As New Certificazione.ValutazioneEconomica

                If modello.CaricaModello(ofd.FileName) Then
                    MostraModello(modello.DatiInput)

                    'incentivo
                    gridIncentiviPrestiti(1, E_COLONNE.Costo).CellValue = Me.CalcolaIncentivo()

                    MsgBox(My.Resources.Modello_caricato, vbInformation, "TERMOLOG")
                Else
                    MsgBox(My.Resources.Impossibile_caricare_il_modell, vbExclamation, My.Resources.Attenzione)
                End If

                modello = Nothing

                SistemaBordi(gridIncentiviPrestiti)

                Me.Cursor = Cursors.Default
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Sets the left border of column 1 on the header row and on every data row. Methods that add
    ''' or remove rows call it afterwards so new rows get the border too.
    ''' </summary>
    Private Sub SistemaBordi(ByVal grid As GridControl)
        On Error Resume Next

        For r As Integer = 0 To grid.RowCount
            If r = 0 Then
                grid(r, 1).Borders.Left = Griglia.bordoHeader
            Else
                grid(r, 1).Borders.Left = Griglia.bordoGriglia
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Inizializzazioni
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub new_load()
        On Error Resume Next

        ' Entry point once the host has set Scenario. The initial-costs grid is shown first. With
        ' no scenario Chiudi is raised; otherwise the grids are filled and precalcolato decides
        ' whether the name panel is shown and the name required.
        Mostra(clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali)

        If Scenario Is Nothing Then
            RaiseEvent Chiudi(Me, New System.EventArgs)
        Else
            MostraScenario()
            precalcolato = Scenario.PrecalcolatoPerVAN
            PanelNome.Visible = precalcolato
            ' A stored description is copied into txtNome only when it is not empty; otherwise the
            ' text box keeps its current text.
            If precalcolato Then
                If Not String.IsNullOrEmpty(Scenario.Descrizione) Then txtNome.Text = Scenario.Descrizione
                txtNome.Focus()
            End If
        End If
    End Sub

#End Region

#Region " Eventi form "
    Private Sub TabControlMAIN_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControlMAIN.SelectedIndexChanged
        ' The tab's Tag holds the enum value set in InitForm, so the cast gives back the type to
        ' show.
        Mostra(CType(TabControlMAIN.SelectedTab.Tag, clCosto_Calcolo.E_TIPO_COSTO))
    End Sub

    ''' <summary>
    ''' Controlla e registra lo scenario, poi segnala la conferma
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Registra() As Boolean
        On Error Resume Next
        ' Validation must pass before anything is written. On failure the scenario is untouched
        ' and False is returned, with the offending cell already on screen.
        If ControllaScenario() Then
            RegistraScenario()

            RaiseEvent OK(Me, New System.EventArgs)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Forwards the click to the host as Annulla.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Annulla(Me, e)
    End Sub
#End Region


    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        ' Toolbar buttons act on the grid chosen by TipoSelezionato, not on whichever control has
        ' focus.
        AggiungiRiga(GrigliaSelezionata)
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        EliminaRiga(GrigliaSelezionata)
    End Sub

    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        DuplicaRiga(GrigliaSelezionata)
    End Sub

    Private Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
        ImportaDaArchivio()
    End Sub

    Private Sub btnCaricaModello_Click(sender As Object, e As EventArgs) Handles btnCaricaModello.Click
        CaricaModello()
    End Sub

    ''' <summary>
    ''' Commits a pending edit when one of the five cost grids loses focus, so a value still being
    ''' typed is in CellValue when Registra or SalvaModello reads the grid. It acts on
    ''' GrigliaSelezionata, the grid Mostra showed last.
    ''' </summary>
    Private Sub gridCostiIniziali_LostFocus(sender As Object, e As EventArgs) Handles gridCostiIniziali.LostFocus, gridCostiSmalt.LostFocus, gridCostiPeriodici.LostFocus, gridCostiTantum.LostFocus, gridRicavi.LostFocus
        On Error Resume Next
        If Me.GrigliaSelezionata.CurrentCell.IsEditing Then Me.GrigliaSelezionata.CurrentCell.EndEdit()
    End Sub

    ''' <summary>
    ''' Delete removes the selected row through EliminaRiga, with its confirmation and NE check. Any
    ''' key that IsKeyPermesso rejects is marked handled, so the grid ignores it.
    ''' </summary>
    Private Sub gridCostiIniziali_KeyDown(sender As Object, e As KeyEventArgs) Handles gridCostiIniziali.KeyDown, gridCostiSmalt.KeyDown, gridCostiPeriodici.KeyDown, gridCostiTantum.KeyDown, gridRicavi.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Delete Then
            EliminaRiga(CType(sender, GridControl))
        End If
        e.Handled = Not IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' When the new current cell is in a spin column, its content is selected so typing replaces
    ''' the number.
    ''' </summary>
    Private Sub gridCostiIniziali_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles gridCostiIniziali.CurrentCellActivating, gridCostiSmalt.CurrentCellActivating, gridCostiPeriodici.CurrentCellActivating, gridCostiTantum.CurrentCellActivating, gridRicavi.CurrentCellActivating, gridIncentiviPrestiti.CurrentCellActivating
        On Error Resume Next
        If Me.GrigliaSelezionata.ColStyles(e.ColIndex).CellType = GridCellTypeName.NumericUpDown Then
            e.Options = GridSetCurrentCellOptions.SelectCurrentCellContent
        End If
    End Sub

    ''' <summary>
    ''' Answers the query with False for a disabled target cell, so the current cell is not placed
    ''' on the locked Voce, Costo and Quantita of NE rows, or on VitaAnno while chkEstendi is
    ''' checked. The bounds test keeps the lookup inside the grid.
    ''' </summary>
    Private Sub gridCostiIniziali_QueryNextCurrentCellPosition(sender As Object, e As GridQueryNextCurrentCellPositionEventArgs) Handles gridCostiIniziali.QueryNextCurrentCellPosition, gridCostiSmalt.QueryNextCurrentCellPosition, gridCostiPeriodici.QueryNextCurrentCellPosition, gridCostiTantum.QueryNextCurrentCellPosition, gridRicavi.QueryNextCurrentCellPosition, gridIncentiviPrestiti.QueryNextCurrentCellPosition
        On Error Resume Next
        If Me.GrigliaSelezionata.ColCount >= e.ColIndex AndAlso Me.GrigliaSelezionata.RowCount >= e.RowIndex Then
            If Not Me.GrigliaSelezionata(e.RowIndex, e.ColIndex).Enabled Then
                e.Result = False
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A row description cannot be left empty. Cancelling keeps the user in the Voce cell with
    ''' ErrorMessage set.
    ''' </summary>
    Private Sub gridCostiIniziali_CurrentCellValidating(sender As Object, e As CancelEventArgs) Handles gridCostiIniziali.CurrentCellValidating, gridCostiSmalt.CurrentCellValidating, gridCostiPeriodici.CurrentCellValidating, gridCostiTantum.CurrentCellValidating, gridRicavi.CurrentCellValidating, gridIncentiviPrestiti.CurrentCellValidating
        On Error Resume Next
        If Me.GrigliaSelezionata.CurrentCell.ColIndex = E_COLONNE.Voce Then
            ' The renderer's ControlText is the text in the editor, checked before it is stored in
            ' the cell.
            Dim cell As GridTextBoxCellRenderer = CType(Me.GrigliaSelezionata.CurrentCell.Renderer, GridTextBoxCellRenderer)
            If String.IsNullOrEmpty(cell.ControlText) Then
                Me.GrigliaSelezionata.CurrentCell.ErrorMessage = My.Resources.Il_nome_della_voce_non_può_ess
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the bonus in the incentives grid in step with the initial costs. It is recomputed when
    ''' Detraibile changes, or when Costo or Quantita changes on a row ticked Detraibile. Edits to
    ''' other columns or to unticked rows leave it alone.
    ''' </summary>
    Private Sub gridCostiIniziali_CurrentCellValidated(sender As Object, e As EventArgs) Handles gridCostiIniziali.CurrentCellValidated
        On Error Resume Next
        Dim ricalcola As Boolean = False

        If gridCostiIniziali.CurrentCell.ColIndex = E_COLONNE.Detraibile Then
            ricalcola = True
        ElseIf gridCostiIniziali.CurrentCell.ColIndex = E_COLONNE.Costo OrElse gridCostiIniziali.CurrentCell.ColIndex = E_COLONNE.Quantita Then
            ' The Detraibile value of the edited row decides whether the change affects the bonus.
            ricalcola = gridCostiIniziali(gridCostiIniziali.CurrentCell.RowIndex, E_COLONNE.Detraibile).CellValue
        End If

        If ricalcola Then gridIncentiviPrestiti(1, E_COLONNE.Costo).CellValue = Me.CalcolaIncentivo()
    End Sub

    ''' <summary>
    ''' Draws a dark grey frame one pixel outside the bonus combo, only while the combo is visible,
    ''' that is on the initial-costs and incentives tabs.
    ''' </summary>
    Private Sub ToolStripGriglia_Paint(sender As Object, e As PaintEventArgs) Handles ToolStripGriglia.Paint
        On Error Resume Next
        If Not cmbBonus.Visible Then Exit Sub

        Dim cp As New Pen(CostantiColori.GRIGIO_SCURO)
        Dim rett As New Rectangle(cmbBonus.ComboBox.Location.X - 1, cmbBonus.ComboBox.Location.Y - 1, cmbBonus.Bounds.Width + 1, cmbBonus.Bounds.Height + 1)
        e.Graphics.DrawRectangle(cp, rett)
    End Sub

    ''' <summary>
    ''' Accepts only whole numbers from 0 to 100. A valid entry is written back in normalized form,
    ''' so typing 007 leaves 7; it is added to the list if new and used to recompute the bonus. An
    ''' invalid entry shows a message and returns focus to the combo.
    ''' </summary>
    Private Sub cmbBonus_Leave(sender As Object, e As EventArgs) Handles cmbBonus.Leave
        On Error Resume Next
        Dim ko As Boolean = False
        If String.IsNullOrEmpty(cmbBonus.Text) OrElse Not IsNumeric(cmbBonus.Text) Then
            ko = True
        Else
            Dim bonus As Integer = CInt(cmbBonus.Text)
            ' Bounds are inclusive: 0 and 100 pass, -1 and 101 do not.
            If bonus < 0 OrElse bonus > 100 Then
                ko = True
            Else
                cmbBonus.Text = bonus
            End If
        End If

        If ko Then
            MsgBox(My.Resources.Il_Bonus_fiscale_deve_essere_u, vbExclamation, My.Resources.Attenzione)
            cmbBonus.Focus()
        Else
            ' Items are compared as text, so writing the normalized value first keeps 7 and 007
            ' from both being listed.
            If Not cmbBonus.Items.Contains(cmbBonus.Text) Then cmbBonus.Items.Add(cmbBonus.Text)
            gridIncentiviPrestiti(1, E_COLONNE.Costo).CellValue = Me.CalcolaIncentivo()
        End If
    End Sub

    ''' <summary>
    ''' Moving focus to the incentives grid makes the combo raise Leave, so a value picked from the
    ''' list goes through the same validation and recomputation as typed text.
    ''' </summary>
    Private Sub cmbBonus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBonus.SelectedIndexChanged
        On Error Resume Next
        gridIncentiviPrestiti.Focus()
    End Sub

    ''' <summary>
    ''' Enter confirms a typed bonus the same way, by moving focus off the combo.
    ''' </summary>
    Private Sub cmbBonus_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbBonus.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Enter Then gridIncentiviPrestiti.Focus()
    End Sub

    ''' <summary>
    ''' While extend-life is checked, the VitaAnno column of periodic costs and revenues is disabled
    ''' and greyed, and the QueryNextCurrentCellPosition handler keeps the current cell off it.
    ''' Unchecking restores each grid's background. The values in the column are kept and
    ''' RegistraGriglie still writes them.
    ''' </summary>
    Private Sub chkEstendi_CheckedChanged(sender As Object, e As EventArgs) Handles chkEstendi.CheckedChanged
        On Error Resume Next
        If chkEstendi.Checked Then
            gridCostiPeriodici.ColStyles(E_COLONNE.VitaAnno).Enabled = False
            gridCostiPeriodici.ColStyles(E_COLONNE.VitaAnno).BackColor = CostantiColori.GRIGIO_CHIARO
            gridRicavi.ColStyles(E_COLONNE.VitaAnno).Enabled = False
            gridRicavi.ColStyles(E_COLONNE.VitaAnno).BackColor = CostantiColori.GRIGIO_CHIARO
        Else
            gridCostiPeriodici.ColStyles(E_COLONNE.VitaAnno).Enabled = True
            gridCostiPeriodici.ColStyles(E_COLONNE.VitaAnno).BackColor = gridCostiPeriodici.BackColor
            gridRicavi.ColStyles(E_COLONNE.VitaAnno).Enabled = True
            gridRicavi.ColStyles(E_COLONNE.VitaAnno).BackColor = gridRicavi.BackColor
        End If
    End Sub

    ''' <summary>
    ''' The Boolean from Registra is not used here; the host learns of success through the OK event.
    ''' </summary>
    Private Sub btnSalvaEChiudi_Click(sender As Object, e As EventArgs) Handles btnSalvaEChiudi.Click
        Registra()
    End Sub

    Private Sub btnSalvaModello_Click(sender As Object, e As EventArgs) Handles btnSalvaModello.Click
        ' Saves the current grids as a model file without changing the scenario.
        SalvaModello()
    End Sub

End Class

' Lets the user pick a thermal-bridge case from the PonteTermicoSvizzero tables and enter the
' adjoining U values. It then shows the resulting linear transmittance ψ, together with the table
' it came from as a grid and a line chart. A host calls New_Load with a category and bridge type.
' That call configures the model, builds the material combo, structure combos and surcharge grid
' in PreparaPonte, restores saved choices through Mostra and setmaggiorazioni, and finally runs
' Calcola. Each edit of an input text box, combo or surcharge checkbox reruns Calcola, which first
' writes the screen state back into the model and the public properties (Registra) and ends by
' raising Calcolato with ψ. The pEsci flag is held True while loading, so the change handlers
' fired by filling controls do not recalculate half-built state.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Griglia
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Drawing
Imports Syncfusion

Partial Public Class ctrAbacoPonti_SuisseEnergie


    ''' <summary>
    ''' Load guard: while it is True, Calcola, getmaggiorazioni and the change handlers return at
    ''' once. New_Load sets it before filling controls, because each selection or text change would
    ''' otherwise trigger its own recalculation. It is cleared just before the final Calcola.
    ''' </summary>
    Private pEsci As Boolean = False

    ''' <summary>
    ''' Model that holds the selected category and bridge type, the table axes (Ux, Uy), the table
    ''' rows (U_riga_1 to U_riga_6) and the stored selections. It is created once in initForm and
    ''' reused by every New_Load.
    ''' </summary>
    Private pPonteSvizzero As PonteTermicoSvizzero

    ''' <summary>
    ''' Half-length in pixels of each arm of the cross that ChartAreaPaint draws at the current
    ''' result: each arm runs from 10 px before the point to 10 px after it, 20 px in all.
    ''' </summary>
    Private Const vole As Single = 10
    ''' <summary>
    ''' Unit suffixes appended to resource captions: cUMU is used for U values and cUMPSI for the ψ
    ''' axis title of the chart.
    ''' </summary>
    Private Const cUMU = "[W/m²K]"
    Private Const cUMPSI = "[W/mK]"

    ''' <summary>
    ''' When False, Calcola hides PanelU. The lookup, grid, chart and Calcolato event still run as
    ''' usual.
    ''' </summary>
    Public Property MostraRisultati As Boolean = True


    ''' <summary>
    ''' Raised at the end of every completed Calcola with the final ψ. By then the ticked surcharge
    ''' has been added and the enablement check may have forced the value to 0. The parameter is
    ''' named u but carries ψ.
    ''' </summary>
    Public Event Calcolato(ByVal u As Double)

    ''' <summary>
    ''' Control-level copies of the settings a host keeps. New_Load passes pMaggiorazioni, pId1 and
    ''' pId2 into the model, and Registra writes the model's surcharge, id and serramento values
    ''' back into them after each calculation.
    ''' </summary>
    Private pNomeDB As String
    Private pMaggiorazioni As String
    Private pId1 As Integer
    Private pId2 As Integer
    Private pMateriale As Integer
    Private pU1 As Double
    Private pU2 As Double
    Private pMaterialeSerramento As Integer

    ''' <summary>
    ''' Passed to clCollezioneOpache.FillCombo in PreparaPonte to load the structure lists, so it
    ''' has to be set before New_Load is called.
    ''' </summary>
    Public Property NomeDB() As String
        Get
            Return pNomeDB
        End Get
        Set(ByVal value As String)
            pNomeDB = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one character per surcharge row, in gridMagg order, with '1' for a ticked row. It is
    ''' produced by getmaggiorazioni and read by setmaggiorazioni; for example "010" means only the
    ''' second row is ticked.
    ''' </summary>
    Public Property Maggiorazioni() As String
        Get
            Return pMaggiorazioni
        End Get
        Set(ByVal value As String)
            pMaggiorazioni = value
        End Set
    End Property

    ''' <summary>
    ''' Id of the structure chosen in cmbStru1. New_Load hands it to the model so Mostra can select
    ''' it again, and Registra updates it from the current selection.
    ''' </summary>
    Public Property IdStruttura1() As Integer
        Get
            Return pId1
        End Get
        Set(ByVal value As Integer)
            pId1 = value
        End Set
    End Property

    ''' <summary>
    ''' Id of the structure chosen in cmbStru2, handled the same way as IdStruttura1. It only
    ''' changes when cmbStru2 has a selection.
    ''' </summary>
    Public Property IdStruttura2() As Integer
        Get
            Return pId2
        End Get
        Set(ByVal value As Integer)
            pId2 = value
        End Set
    End Property

    Public Property Materiale() As Integer
        Get
            Return pMateriale
        End Get
        Set(ByVal value As Integer)
            pMateriale = value
        End Set
    End Property

    Public Property U1() As Double
        Get
            Return pU1
        End Get
        Set(ByVal value As Double)
            pU1 = value
        End Set
    End Property

    Public Property U2() As Double
        Get
            Return pU2
        End Get
        Set(ByVal value As Double)
            pU2 = value
        End Set
    End Property

    ''' <summary>
    ''' Index chosen in cmbMateriale, copied back from the model by Registra. It is -1 when the
    ''' combo has no selection, for example in categories whose combo stays empty.
    ''' </summary>
    Public Property MaterialeSerramento() As Integer
        Get
            Return pMaterialeSerramento
        End Get
        Set(ByVal value As Integer)
            pMaterialeSerramento = value
        End Set
    End Property

    ''' <summary>
    ''' One-time setup run from the constructor after InitializeComponent, so all designer controls
    ''' already exist. Under On Error Resume Next a failing statement is skipped and the remaining
    ''' setup still runs.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        ' The model must exist before any handler runs, because every later method reads or writes
        ' pPonteSvizzero.
        pPonteSvizzero = New PonteTermicoSvizzero
        initGriglia(Me.gridPsi, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
        initGriglia(Me.gridMagg, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
        ' Header row 0 of the surcharge grid. Column 1 (checkbox) and column 2 (description) share
        ' one caption through the covered range added below, and column 3 heads the ψ surcharge.
        Me.gridMagg.Item(0, 1).Text = My.Resources.Maggiorazione
        Me.gridMagg.Item(0, 2).Text = " "
        Me.gridMagg.Item(0, 3).Text = "ψ [W/mK]"
        Me.gridMagg.CoveredRanges.Add(GridRangeInfo.Cells(0, 1, 0, 2))
        Me.gridMagg.Item(0, 1).TextAlign = GridTextAlign.Center
        Me.gridMagg.Item(0, 2).TextAlign = GridTextAlign.Center
        ' Three data columns and no data rows for now. Rows are only added by PreparaPonte, once
        ' the bridge type is known.
        Me.gridMagg.ColCount = 3
        Me.gridMagg.RowCount = 0
        ' Sets a default U of 0.3 in both inputs, turned into text with the current culture. These
        ' assignments raise the TextChanged handlers, and pEsci is still False here, so each one
        ' runs Calcola on the newly created model.
        Me.txtUPar.Text = 0.3
        Me.txtUSol.Text = 0.3
    End Sub

    ''' <summary>
    ''' Main recalculation. It saves the screen into the model, reads the inputs, looks up ψ in the
    ''' table for the current category and bridge type, and adds at most one surcharge. It then
    ''' redraws the table grid and the chart and raises Calcolato. New_Load and every input handler
    ''' call it; it returns at once while pEsci is set.
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next
        If pEsci Then Exit Sub
        ' Registra runs first so that the model and the public properties reflect the current
        ' combos and checkboxes, even if a later step fails under On Error Resume Next.
        Registra()
        PanelU.Visible = MostraRisultati
        Dim cUMax As Double
        ' An input stays 0 when its text is not numeric. Val accepts only '.' as decimal point and
        ' stops at the first character it cannot read, so "0.45" gives 0.45. cUMax and cURe both
        ' come from txtUPar; cUSol comes from txtUSol.
        If IsNumeric(Me.txtUPar.Text) Then cUMax = Val(Me.txtUPar.Text)
        Dim cUSol As Double
        Dim cUInterpiano As Double
        Dim cURe As Double
        Dim psi As Double
        If IsNumeric(Me.txtUPar.Text) Then cURe = Val(Me.txtUPar.Text)
        If IsNumeric(Me.txtUSol.Text) Then cUSol = Val(Me.txtUSol.Text)
        If IsNumeric(Me.txtUSol.Text) Then cUInterpiano = Val(Me.txtUSol.Text)

        Label1.Text = My.Resources.Trasmittanza_parete_Upar
        Label7.Text = "W/(m²K)"
        ' Each category sets the axis captions for its table and enables txtUSol only when the
        ' table has a second input. It then dispatches on TipoPonte to the matching lookup. A
        ' TipoPonte not listed under the current category matches no case and leaves psi at 0.
        Select Case pPonteSvizzero.Categoria

            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_1
                ' tableau 1.1
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete_di_facciata & cUMU
                Me.txtUSol.Enabled = False
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_1_A1
                        ' In the one-input tables, the test SelectedIndex = 0 turns the material
                        ' combo into a Boolean that is True only when the first item is chosen.
                        ' PreparaPonte selects index 1 by default for this category, so by default
                        ' False is passed.
                        psi = pPonteSvizzero._1_1_A1(cUMax, Me.cmbMateriale.SelectedIndex = 0)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_1_A2
                        psi = pPonteSvizzero._1_1_A2(cUMax)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_1_A3
                        psi = pPonteSvizzero._1_1_A3(cUMax)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_1_I1
                        psi = pPonteSvizzero._1_1_I1(cUMax, Me.cmbMateriale.SelectedIndex = 0)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_1_I2
                        psi = pPonteSvizzero._1_1_I2(cUMax)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_1_I3
                        psi = pPonteSvizzero._1_1_I3(cUMax)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_1_Z1
                        psi = pPonteSvizzero._1_1_Z1(cUMax, Me.cmbMateriale.SelectedIndex = 0)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_1_Z2
                        psi = pPonteSvizzero._1_1_Z2(cUMax)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_1_Z3
                        psi = pPonteSvizzero._1_1_Z3(cUMax)

                End Select
            ' Two-input table: every lookup takes the txtUPar value first and the txtUSol value
            ' second.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_2
                ' tableau 1.2
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_di_facciata & cUMU
                Me.txtUSol.Enabled = True
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_A1
                        psi = pPonteSvizzero._1_2_A1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_A2
                        psi = pPonteSvizzero._1_2_A2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_A3
                        psi = pPonteSvizzero._1_2_A3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_A4
                        psi = pPonteSvizzero._1_2_A4(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_A5
                        psi = pPonteSvizzero._1_2_A5(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_A6
                        psi = pPonteSvizzero._1_2_A6(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_A7
                        psi = pPonteSvizzero._1_2_A7(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_A8
                        psi = pPonteSvizzero._1_2_A8(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_H1
                        psi = pPonteSvizzero._1_2_H1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_H2
                        psi = pPonteSvizzero._1_2_H2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_I1
                        psi = pPonteSvizzero._1_2_I1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_I2
                        psi = pPonteSvizzero._1_2_I2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_I3
                        psi = pPonteSvizzero._1_2_I3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_I4
                        psi = pPonteSvizzero._1_2_I4(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_I5
                        psi = pPonteSvizzero._1_2_I5(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_I6
                        psi = pPonteSvizzero._1_2_I6(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_I7
                        psi = pPonteSvizzero._1_2_I7(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_I8
                        psi = pPonteSvizzero._1_2_I8(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_Z1
                        psi = pPonteSvizzero._1_2_Z1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_Z2
                        psi = pPonteSvizzero._1_2_Z2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_Z3
                        psi = pPonteSvizzero._1_2_Z3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_2_Z4
                        psi = pPonteSvizzero._1_2_Z4(cUMax, cUSol)
                End Select


            ' Same shape as category 1.2: two inputs with the same captions, and txtUSol is
            ' enabled for the second value.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_3
                ' Tableau 1.3
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_di_facciata & cUMU
                Me.txtUSol.Enabled = True
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A1
                        psi = pPonteSvizzero._1_3_A1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A2
                        psi = pPonteSvizzero._1_3_A2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A3
                        psi = pPonteSvizzero._1_3_A3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A4
                        psi = pPonteSvizzero._1_3_A4(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A5
                        psi = pPonteSvizzero._1_3_A5(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A6
                        psi = pPonteSvizzero._1_3_A6(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A7
                        psi = pPonteSvizzero._1_3_A7(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A8
                        psi = pPonteSvizzero._1_3_A8(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A9
                        psi = pPonteSvizzero._1_3_A9(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_A10
                        psi = pPonteSvizzero._1_3_A10(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_I1
                        psi = pPonteSvizzero._1_3_I1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_I2
                        psi = pPonteSvizzero._1_3_I2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_I3
                        psi = pPonteSvizzero._1_3_I3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_Z1
                        psi = pPonteSvizzero._1_3_Z1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._1_3_Z2
                        psi = pPonteSvizzero._1_3_Z2(cUMax, cUSol)
                End Select


            ' Here H1 and I1 take the Boolean material flag, while I2 takes only the wall U. For
            ' H1, PreparaPonte selects the first item by default, so by default True is passed.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_1
                ' Tabelau 2.1
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete_di_facciata & cUMU
                Me.txtUSol.Enabled = False
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._2_1_H1
                        psi = pPonteSvizzero._2_1_H1(cUMax, Me.cmbMateriale.SelectedIndex = 0)

                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._2_1_I1
                        psi = pPonteSvizzero._2_1_I1(cUMax, Me.cmbMateriale.SelectedIndex = 0)

                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._2_1_I2
                        psi = pPonteSvizzero._2_1_I2(cUMax)

                End Select
            ' Single-input table whose Y caption is the slab U. No material flag is used, and
            ' txtUSol stays disabled.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_2
                ' Tabelau 2.2
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_soletta & cUMU
                Me.txtUSol.Enabled = False
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._2_2_U1
                        psi = pPonteSvizzero._2_2_U1(cUMax)

                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._2_2_U2
                        psi = pPonteSvizzero._2_2_U2(cUMax)

                End Select

            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_3
                ' Tabelau 2.3
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete_esterna & cUMU
                Me.txtUSol.Enabled = False
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._2_3_I1
                        ' Same Boolean material flag as in category 1.1, with the second item
                        ' selected by default in PreparaPonte.
                        psi = pPonteSvizzero._2_3_i1(cUMax, Me.cmbMateriale.SelectedIndex = 0)
                End Select


            ' Categories 3.1 to 3.3 are two-input tables with roof and external-wall captions.
            ' Each of them passes the pair (txtUPar, txtUSol).
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_1
                ' tableau 3.1
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_esterna & cUMU
                Me.txtUSol.Enabled = True
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_A1
                        psi = pPonteSvizzero._3_1_A1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_I1
                        psi = pPonteSvizzero._3_1_I1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_I2
                        psi = pPonteSvizzero._3_1_I2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_I3
                        psi = pPonteSvizzero._3_1_I3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_I4
                        psi = pPonteSvizzero._3_1_I4(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_I5
                        psi = pPonteSvizzero._3_1_I5(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_Z1
                        psi = pPonteSvizzero._3_1_Z1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_Z2
                        psi = pPonteSvizzero._3_1_Z2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_Z3
                        psi = pPonteSvizzero._3_1_Z3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_1_Z4
                        psi = pPonteSvizzero._3_1_Z4(cUMax, cUSol)
                End Select
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_2
                ' tableau 3.2
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_esterna & cUMU
                Me.txtUSol.Enabled = True
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_2_A1
                        psi = pPonteSvizzero._3_2_A1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_2_A2
                        psi = pPonteSvizzero._3_2_A2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_2_H1
                        psi = pPonteSvizzero._3_2_H1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_2_H2
                        psi = pPonteSvizzero._3_2_H2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_2_I1
                        psi = pPonteSvizzero._3_2_I1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_2_I2
                        psi = pPonteSvizzero._3_2_I2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_2_Z1
                        psi = pPonteSvizzero._3_2_Z1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_2_Z2
                        psi = pPonteSvizzero._3_2_Z2(cUMax, cUSol)
                End Select
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_3
                ' tableau 3.3
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_esterna & cUMU
                Me.txtUSol.Enabled = True
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_A1
                        psi = pPonteSvizzero._3_3_A1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_A2
                        psi = pPonteSvizzero._3_3_A2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_H1
                        psi = pPonteSvizzero._3_3_H1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_H2
                        psi = pPonteSvizzero._3_3_H2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_I1
                        psi = pPonteSvizzero._3_3_I1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_I2
                        psi = pPonteSvizzero._3_3_I2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_Z1
                        psi = pPonteSvizzero._3_3_Z1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_3_Z2
                        psi = pPonteSvizzero._3_3_Z2(cUMax, cUSol)
                End Select
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_4
                ' tableau 3.4
                lblTabX.Text = My.Resources.U_muro_seminterrato & cUMU
                lblTabY.Text = My.Resources.U_facciata & cUMU
                Me.txtUSol.Enabled = True
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_A1
                        psi = pPonteSvizzero._3_4_A1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_A2
                        psi = pPonteSvizzero._3_4_A2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_A3
                        psi = pPonteSvizzero._3_4_A3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_A4
                        psi = pPonteSvizzero._3_4_A4(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_A5
                        psi = pPonteSvizzero._3_4_A5(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_A6
                        psi = pPonteSvizzero._3_4_A6(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_A7
                        psi = pPonteSvizzero._3_4_A7(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_A8
                        psi = pPonteSvizzero._3_4_A8(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_A9
                        psi = pPonteSvizzero._3_4_A9(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H1
                        psi = pPonteSvizzero._3_4_H1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H2
                        psi = pPonteSvizzero._3_4_H2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H3
                        psi = pPonteSvizzero._3_4_H3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H4
                        psi = pPonteSvizzero._3_4_H4(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H5
                        psi = pPonteSvizzero._3_4_H5(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H6
                        psi = pPonteSvizzero._3_4_H6(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H7
                        psi = pPonteSvizzero._3_4_H7(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H8
                        psi = pPonteSvizzero._3_4_H8(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H9
                        psi = pPonteSvizzero._3_4_H9(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_H10
                        psi = pPonteSvizzero._3_4_H10(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_I1
                        psi = pPonteSvizzero._3_4_I1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_I2
                        psi = pPonteSvizzero._3_4_I2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_I3
                        psi = pPonteSvizzero._3_4_I3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_I4
                        psi = pPonteSvizzero._3_4_I4(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_I5
                        psi = pPonteSvizzero._3_4_I5(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_I6
                        psi = pPonteSvizzero._3_4_I6(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_I7
                        psi = pPonteSvizzero._3_4_I7(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_I8
                        psi = pPonteSvizzero._3_4_I8(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_I9
                        psi = pPonteSvizzero._3_4_I9(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z1
                        psi = pPonteSvizzero._3_4_Z1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z2
                        psi = pPonteSvizzero._3_4_Z2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z3
                        psi = pPonteSvizzero._3_4_Z3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z4
                        psi = pPonteSvizzero._3_4_Z4(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z5
                        psi = pPonteSvizzero._3_4_Z5(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z6
                        psi = pPonteSvizzero._3_4_Z6(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z7
                        psi = pPonteSvizzero._3_4_Z7(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z8
                        psi = pPonteSvizzero._3_4_Z8(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z9
                        psi = pPonteSvizzero._3_4_Z9(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z10
                        psi = pPonteSvizzero._3_4_Z10(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_4_Z11
                        psi = pPonteSvizzero._3_4_Z11(cUMax, cUSol)
                End Select
            ' Two-input table whose X input is captioned as the slab U and whose Y input is the
            ' facade U.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_5 ' e marginali
                ' tableau 3.5
                lblTabX.Text = My.Resources.U_soletta & cUMU
                lblTabY.Text = My.Resources.U_facciata & cUMU
                Me.txtUSol.Enabled = True
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_5_Z1
                        psi = pPonteSvizzero._3_5_Z1(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_5_Z2
                        psi = pPonteSvizzero._3_5_Z2(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_5_Z3
                        psi = pPonteSvizzero._3_5_Z3(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_5_Z4
                        psi = pPonteSvizzero._3_5_Z4(cUMax, cUSol)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._3_5_Z5
                        psi = pPonteSvizzero._3_5_Z5(cUMax, cUSol)
                End Select
            ' Categories 4 and 5 pass the combo index itself (0, 1 or 2 for the three items
            ' PreparaPonte adds) instead of a Boolean. Types from both sub-tables, 4_1 and 4_2,
            ' are handled under this one category.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._4
                ' tableau 4.1
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete & cUMU
                Me.txtUSol.Enabled = False
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_A1
                        psi = pPonteSvizzero._4_1_A1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_A2
                        psi = pPonteSvizzero._4_1_A2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_A3
                        psi = pPonteSvizzero._4_1_A3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_A4
                        psi = pPonteSvizzero._4_1_A4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_A5
                        psi = pPonteSvizzero._4_1_A5(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_A6
                        psi = pPonteSvizzero._4_1_A6(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_H1
                        psi = pPonteSvizzero._4_1_H1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_H2
                        psi = pPonteSvizzero._4_1_H2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_H3
                        psi = pPonteSvizzero._4_1_H3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_H4
                        psi = pPonteSvizzero._4_1_H4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_I1
                        psi = pPonteSvizzero._4_1_I1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_I2
                        psi = pPonteSvizzero._4_1_I2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_I3
                        psi = pPonteSvizzero._4_1_I3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_I4
                        psi = pPonteSvizzero._4_1_I4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_Z1
                        psi = pPonteSvizzero._4_1_Z1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_1_Z2
                        psi = pPonteSvizzero._4_1_Z2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_2_A1
                        psi = pPonteSvizzero._4_2_A1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._4_2_A2
                        psi = pPonteSvizzero._4_2_A2(cUMax, Me.cmbMateriale.SelectedIndex)
                End Select
            ' Works like category 4: the raw material index is passed. Types of sub-tables 5_1,
            ' 5_2 and 5_3 are all handled here.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._5
                ' tableau 5.1
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete & cUMU
                Me.txtUSol.Enabled = False
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_A1
                        psi = pPonteSvizzero._5_1_A1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_A2
                        psi = pPonteSvizzero._5_1_A2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_A3
                        psi = pPonteSvizzero._5_1_A3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_H1
                        psi = pPonteSvizzero._5_1_H1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_H2
                        psi = pPonteSvizzero._5_1_H2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_H3
                        psi = pPonteSvizzero._5_1_H3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_H4
                        psi = pPonteSvizzero._5_1_H4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_I1
                        psi = pPonteSvizzero._5_1_I1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_I2
                        psi = pPonteSvizzero._5_1_I2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_I3
                        psi = pPonteSvizzero._5_1_I3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_I4
                        psi = pPonteSvizzero._5_1_I4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_1_Z1
                        psi = pPonteSvizzero._5_1_Z1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_A1
                        psi = pPonteSvizzero._5_2_A1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_A2
                        psi = pPonteSvizzero._5_2_A2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_A3
                        psi = pPonteSvizzero._5_2_A3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_A4
                        psi = pPonteSvizzero._5_2_A4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_A5
                        psi = pPonteSvizzero._5_2_A5(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_A6
                        psi = pPonteSvizzero._5_2_A6(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_A7
                        psi = pPonteSvizzero._5_2_A7(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_A8
                        psi = pPonteSvizzero._5_2_A8(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_H1
                        psi = pPonteSvizzero._5_2_H1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_H2
                        psi = pPonteSvizzero._5_2_H2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_H3
                        psi = pPonteSvizzero._5_2_H3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_H4
                        psi = pPonteSvizzero._5_2_H4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_I1
                        psi = pPonteSvizzero._5_2_I1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_I2
                        psi = pPonteSvizzero._5_2_I2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_I3
                        psi = pPonteSvizzero._5_2_I3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_I4
                        psi = pPonteSvizzero._5_2_I4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_I5
                        psi = pPonteSvizzero._5_2_I5(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_I6
                        psi = pPonteSvizzero._5_2_I6(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_I7
                        psi = pPonteSvizzero._5_2_I7(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_I8
                        psi = pPonteSvizzero._5_2_I8(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_I9
                        psi = pPonteSvizzero._5_2_I9(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_Z1
                        psi = pPonteSvizzero._5_2_Z1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_Z2
                        psi = pPonteSvizzero._5_2_Z2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_2_Z3
                        psi = pPonteSvizzero._5_2_Z3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_A1
                        psi = pPonteSvizzero._5_3_A1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_A2
                        psi = pPonteSvizzero._5_3_A2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_A3
                        psi = pPonteSvizzero._5_3_A3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_H1
                        psi = pPonteSvizzero._5_3_H1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_H2
                        psi = pPonteSvizzero._5_3_H2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_H3
                        psi = pPonteSvizzero._5_3_H3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_H4
                        psi = pPonteSvizzero._5_3_H4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_I1
                        psi = pPonteSvizzero._5_3_I1(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_I2
                        psi = pPonteSvizzero._5_3_I2(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_I3
                        psi = pPonteSvizzero._5_3_I3(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_I4
                        psi = pPonteSvizzero._5_3_I4(cUMax, Me.cmbMateriale.SelectedIndex)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._5_3_Z1
                        psi = pPonteSvizzero._5_3_Z1(cUMax, Me.cmbMateriale.SelectedIndex)
                End Select
            ' The only table that takes the txtUSol value first and the txtUPar value (through
            ' cURe) second. Label1 and Label7 here switch the first input's caption and unit to a
            ' pillar diameter in cm.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._6
                ' Tableau 6.1
                lblTabX.Text = My.Resources.Diametro_del_pilastro_cm
                lblTabY.Text = My.Resources.U_soletta & cUMU
                Label1.Text = My.Resources.Diametro_pilastro
                Label7.Text = "cm"
                Me.txtUSol.Enabled = True

                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._6_1_U1
                        psi = pPonteSvizzero._6_1_U_1(cUSol, cURe)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._6_1_U2
                        psi = pPonteSvizzero._6_1_U_2(cUSol, cURe)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._6_1_U3
                        psi = pPonteSvizzero._6_1_U_3(cUSol, cURe)
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._6_1_U4
                        psi = pPonteSvizzero._6_1_U_4(cUSol, cURe)
                End Select

        End Select
        ' After the dispatch, Label1 and Label5 copy the Y and X captions chosen above, so in
        ' every category Label1 ends up showing the Y caption.
        Label1.Text = lblTabY.Text
        Label5.Text = lblTabX.Text
        ' One-input tables have a ψ caption on the X axis. The label of the second input then
        ' shows "-", matching the disabled txtUSol.
        If Label5.Text.Contains("ψ") Then Label5.Text = "-"
        ' The second structure combo and its label follow txtUSol, so they can only be used for
        ' two-input tables.
        cmbStru2.Enabled = txtUSol.Enabled
        Label8.Enabled = txtUSol.Enabled
        Dim i As Integer
        ' Adds the ψ surcharge of the first ticked row only, because Exit For stops there;
        ' gridMagg_CurrentCellChanged keeps at most one row ticked anyway. Example: a table ψ of
        ' 0.120 with a ticked row showing 0.05 gives 0.170.
        For i = 1 To gridMagg.RowCount
            If CBool(gridMagg(i, 1).CellValue) Then
                psi += gridMagg(i, 3).CellValue
                Exit For
            End If
        Next

        ' When AbilitazioneCache.Cache.AbilitatoPontiTermici(True) returns False, the result shown
        ' and raised is forced to 0. The table grid and the chart below are still drawn.
        If Not AbilitazioneCache.Cache.AbilitatoPontiTermici(True) Then psi = 0

        ' Three decimals in the current culture, so 0.17 shows as 0.170 when '.' is the separator.
        ' ChartAreaPaint later reads this text back as the Y value of its marker.
        txtUCalc.Text = psi.ToString("N3")
        ' Data rows of gridPsi start at 1, because row 0 holds the column headers.
        Dim y As Integer = 1
        gridPsi(0, 0).Text = "U [W/m²K]"
        Dim CellWidth As Single
        ' The layout of gridPsi depends on the table shape. One-input categories get a two-column
        ' list (U, ψ); two-input categories get a matrix with Ux across and Uy down.
        Select Case pPonteSvizzero.Categoria
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_1, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_1, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_2, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_3
                gridPsi(0, 1).Text = "ψ [W/mK]"
                gridPsi.ColCount = 1
                ' One row per Uy value, each paired with the ψ at the same index of U_riga_1.
                ' Example: a Uy of length 5 gives RowCount 5, filled in rows 1 to 5.
                gridPsi.RowCount = pPonteSvizzero.Uy.Length
                gridPsi.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
                Dim x As Integer
                For x = 0 To pPonteSvizzero.Uy.Length - 1
                    gridPsi(y, 0).Text = pPonteSvizzero.Uy(x).ToString("N3")
                    gridPsi(y, 0).Font.Bold = True
                    gridPsi(y, 0).TextColor = Color.Gray
                    gridPsi(y, 0).HorizontalAlignment = GridHorizontalAlignment.Right
                    gridPsi(y, 1).Text = pPonteSvizzero.U_riga_1(x).ToString("N3")
                    gridPsi(y, 0).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)
                    y += 1
                Next
                gridPsi(0, 0).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)
                gridPsi.ColWidths(0) = 90
                gridPsi.ColWidths(1) = 90
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_2, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_3, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_1, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_2, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_3, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_4, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_5, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._6
                ' Matrix layout: column 0 holds the Uy values and columns 1 to Ux.Length hold the
                ' Ux headers. RowCount equals Uy.Length.
                gridPsi.ColCount = pPonteSvizzero.Ux.Length
                gridPsi.RowCount = pPonteSvizzero.Uy.Length
                Dim x As Integer
                For x = 0 To pPonteSvizzero.Ux.Length - 1
                    gridPsi(0, 1 + x).Text = pPonteSvizzero.Ux(x).ToString("N3")
                Next
                Dim i2 As Integer
                ' The loop runs up to ColCount inclusive because column 0 comes in addition to the
                ' ColCount data columns. Column 0 gets width 70 and right alignment; the others
                ' get 60 and are centred. With 4 Ux values the widths total 70 + 4 × 60 = 310.
                For i2 = 0 To gridPsi.ColCount
                    gridPsi.ColStyles(i2).HorizontalAlignment = IIf(i2 = 0, GridHorizontalAlignment.Right, GridHorizontalAlignment.Center)
                    gridPsi.ColWidths(i2) = IIf(i2 > 0, 60, 70)
                Next
                For x = 0 To pPonteSvizzero.Uy.Length - 1
                    gridPsi(y, 0).Text = pPonteSvizzero.Uy(x).ToString("N3")
                    gridPsi(y, 0).Font.Bold = True
                    gridPsi(y, 0).TextColor = Color.Gray
                    gridPsi(y, 0).HorizontalAlignment = GridHorizontalAlignment.Right
                    Dim x2 As Integer
                    For x2 = 0 To pPonteSvizzero.Ux.Length - 1
                        gridPsi(y, 1 + x2).CellType = "Static"
                        ' Row index x picks the row array, from U_riga_1 for the first Uy row up
                        ' to U_riga_6 for the sixth. Rows past the sixth get no cell text, since
                        ' only these six cases exist.
                        Select Case x
                            Case 0
                                gridPsi(y, 1 + x2).Text = pPonteSvizzero.U_riga_1(x2).ToString("N3")
                            Case 1
                                gridPsi(y, 1 + x2).Text = pPonteSvizzero.U_riga_2(x2).ToString("N3")
                            Case 2
                                gridPsi(y, 1 + x2).Text = pPonteSvizzero.U_riga_3(x2).ToString("N3")
                            Case 3
                                gridPsi(y, 1 + x2).Text = pPonteSvizzero.U_riga_4(x2).ToString("N3")
                            Case 4
                                gridPsi(y, 1 + x2).Text = pPonteSvizzero.U_riga_5(x2).ToString("N3")
                            Case 5
                                gridPsi(y, 1 + x2).Text = pPonteSvizzero.U_riga_6(x2).ToString("N3")
                        End Select
                    Next
                    gridPsi(y, 0).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)
                    y += 1
                Next
                gridPsi(0, 0).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)
            ' Categories 4 and 5 reuse the one-input list layout: one row per Uy value with its ψ
            ' from U_riga_1.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._4, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._5
                gridPsi(0, 1).Text = "ψ [W/mK]"
                gridPsi.ColCount = 1
                gridPsi.RowCount = pPonteSvizzero.Uy.Length
                gridPsi.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
                Dim x As Integer

                For x = 0 To pPonteSvizzero.Uy.Length - 1
                    gridPsi(y, 0).Text = pPonteSvizzero.Uy(x).ToString("N3")
                    gridPsi(y, 0).Font.Bold = True
                    gridPsi(y, 0).TextColor = Color.Gray
                    gridPsi(y, 0).HorizontalAlignment = GridHorizontalAlignment.Right
                    gridPsi(y, 1).Text = pPonteSvizzero.U_riga_1(x).ToString("N3")
                    gridPsi(y, 0).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)
                    y += 1
                Next
                gridPsi(0, 0).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)
                gridPsi.ColWidths(0) = 90
                gridPsi.ColWidths(1) = 90


        End Select
        ' Adds up every column width, including column 0, to size the grid exactly, plus 1 pixel
        ' for the border. It also centres all cells vertically. Example: widths summing to 310
        ' give a Width of 311.
        For i = 0 To gridPsi.ColCount
            CellWidth += gridPsi.ColWidths(i)
            For j As Integer = 0 To gridPsi.RowCount
                gridPsi(j, i).VerticalAlignment = GridVerticalAlignment.Middle
            Next
        Next
        gridPsi.Width = CellWidth + 1
        CellWidth = 0
        ' CellWidth is reused here to add up heights. Every row, header included, is 20 px tall,
        ' so RowCount 5 gives 6 × 20 + 1 = 121.
        For j As Integer = 0 To gridPsi.RowCount
            gridPsi.RowHeights(j) = 20
            CellWidth += gridPsi.RowHeights(j)
        Next
        gridPsi.Height = CellWidth + 1
        ' The axis captions follow the grid: the X caption spans the grid's width, and the Y
        ' caption matches its top and height.
        lblTabX.Width = gridPsi.Width
        lblTabY.Top = gridPsi.Top
        lblTabY.Height = gridPsi.Height

        IntestazioneColonne(gridPsi)
        ' The chart takes all the height below its top, leaving a 10 px margin. Clearing the
        ' series keeps the series from an earlier Calcola from piling up.
        ChartControl1.Height = Height - ChartControl1.Top - 10
        ChartControl1.Series.Clear()
        Select Case pPonteSvizzero.Categoria

            ' One-input tables plot a single line through the (Uy, U_riga_1) pairs. Each point is
            ' drawn as a white square with a green border.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_1, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_1, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_2, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_3
                Dim s As ChartSeries
                Dim x As Integer
                s = New ChartSeries
                s.Type = ChartSeriesType.Line
                For x = 0 To pPonteSvizzero.Uy.Length - 1
                    s.Points.Add(pPonteSvizzero.Uy(x), pPonteSvizzero.U_riga_1(x))
                    s.Styles(x).Border.Width = 4
                    s.Styles(x).Interior = New BrushInfo(Color.FromArgb(51, 204, 51))
                    s.Styles(x).Symbol.Shape = ChartSymbolShape.Square
                    s.Styles(x).Symbol.Color = Color.White
                    s.Styles(x).Symbol.Border.Color = Color.FromArgb(51, 204, 51)
                    s.Styles(x).Symbol.Border.Width = 4
                    s.Styles(x).Symbol.Size = New Size(8, 8)
                Next
                ChartControl1.Series.Add(s)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_2, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_3, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_1, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_2, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_3, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_4, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_5, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._6
                Dim s As ChartSeries
                Dim x As Integer
                ' Draws one line per Uy row, reusing y as the row counter now that the grid is
                ' filled. X comes from Ux and Y from the row array chosen by y, up to six rows.
                ' Every row is read with U_riga_1.Length as its bound, so Ux and each row array
                ' are expected to be at least that long.
                For y = 0 To pPonteSvizzero.Uy.Length - 1
                    s = New ChartSeries
                    s.Type = ChartSeriesType.Line
                    For x = 0 To pPonteSvizzero.U_riga_1.Length - 1
                        Select Case y
                            Case 0
                                s.Points.Add(pPonteSvizzero.Ux(x), pPonteSvizzero.U_riga_1(x))
                            Case 1
                                s.Points.Add(pPonteSvizzero.Ux(x), pPonteSvizzero.U_riga_2(x))
                            Case 2
                                s.Points.Add(pPonteSvizzero.Ux(x), pPonteSvizzero.U_riga_3(x))
                            Case 3
                                s.Points.Add(pPonteSvizzero.Ux(x), pPonteSvizzero.U_riga_4(x))
                            Case 4
                                s.Points.Add(pPonteSvizzero.Ux(x), pPonteSvizzero.U_riga_5(x))
                            Case 5
                                s.Points.Add(pPonteSvizzero.Ux(x), pPonteSvizzero.U_riga_6(x))
                        End Select
                        s.Styles(x).Border.Width = 4
                        s.Styles(x).Interior = New BrushInfo(Color.FromArgb(51, 204, 51))
                        s.Styles(x).Symbol.Shape = ChartSymbolShape.Square
                        s.Styles(x).Symbol.Color = Color.White
                        s.Styles(x).Symbol.Border.Color = Color.FromArgb(51, 204, 51)
                        s.Styles(x).Symbol.Border.Width = 4
                        s.Styles(x).Symbol.Size = New Size(8, 8)
                    Next
                    ChartControl1.Series.Add(s)
                Next
            ' Categories 4 and 5 plot one line through the (Uy, U_riga_1) pairs, styled the same
            ' way as the other one-input tables.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._4, PonteTermicoSvizzero.E_CATEGORIA_SUISSE._5
                Dim s As ChartSeries
                Dim x As Integer

                s = New ChartSeries
                s.Type = ChartSeriesType.Line

                For x = 0 To pPonteSvizzero.Uy.Length - 1
                    s.Points.Add(pPonteSvizzero.Uy(x), pPonteSvizzero.U_riga_1(x))
                    s.Styles(x).Border.Width = 4
                    s.Styles(x).Interior = New BrushInfo(Color.FromArgb(51, 204, 51))
                    s.Styles(x).Symbol.Shape = ChartSymbolShape.Square
                    s.Styles(x).Symbol.Color = Color.White
                    s.Styles(x).Symbol.Border.Color = Color.FromArgb(51, 204, 51)
                    s.Styles(x).Symbol.Border.Width = 4
                    s.Styles(x).Symbol.Size = New Size(8, 8)
                Next
                ChartControl1.Series.Add(s)
        End Select

        ' The axis titles and formats are the same for every category, and values on both axes
        ' show two decimals.
        ChartControl1.PrimaryXAxis.Title = My.Resources.U_parete & cUMU
        ChartControl1.PrimaryXAxis.Format = "0.00"
        ChartControl1.PrimaryXAxis.Font = New Font("Tahoma", 8)
        ChartControl1.PrimaryXAxis.LineType.ForeColor = Color.Gray
        ChartControl1.PrimaryXAxis.GridLineType.ForeColor = Color.Silver
        ChartControl1.PrimaryYAxis.Title = "ψ" & My.Resources._ponte & cUMPSI
        ChartControl1.PrimaryYAxis.Format = "0.00"
        ChartControl1.PrimaryYAxis.Font = New Font("Tahoma", 8)
        ChartControl1.PrimaryYAxis.LineType.ForeColor = Color.Gray
        ChartControl1.PrimaryYAxis.GridLineType.ForeColor = Color.Silver
        ChartControl1.Title.Visible = False
        ChartControl1.ShowLegend = False

        ' Hosts receive the final ψ here; nothing later in Calcola changes it.
        RaiseEvent Calcolato(psi)

    End Sub

    ''' <summary>
    ''' Rebuilds everything that depends on the category and bridge type: material choices,
    ''' captions, structure lists, the surcharge grid and the standard-conditions text. It must run
    ''' before Mostra and setmaggiorazioni, which select items in the lists and rows it creates.
    ''' </summary>
    Private Sub PreparaPonte()
        On Error Resume Next
        Me.cmbMateriale.Items.Clear()

        ' The material combo starts disabled and empty. Only categories 1.1, 2.1 (types H1 and
        ' I1), 2.3, 4 and 5 enable it with their own items. Setting SelectedIndex fires
        ' cmbMateriale_SelectedIndexChanged, which does nothing while pEsci is set.
        Me.cmbMateriale.Enabled = False
        Select Case pPonteSvizzero.Categoria
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_1
                Me.cmbMateriale.Items.Add("Muro di mattoni")
                Me.cmbMateriale.Items.Add("Muro cemento armato")
                Me.cmbMateriale.SelectedIndex = 1
                Me.cmbMateriale.Enabled = True
            ' In category 2.1 the items depend on the bridge type. H1 offers two items with the
            ' first selected, and I1 two items with the second selected. Any other type leaves the
            ' combo empty and disabled.
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_1
                Me.cmbMateriale.Enabled = True

                Me.cmbMateriale.Items.Clear()
                Select Case pPonteSvizzero.TipoPonte
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._2_1_H1
                        Me.cmbMateriale.Items.Add("Riscaldamento a pavimento presente")
                        Me.cmbMateriale.Items.Add("Riscaldamento a pavimento assente")
                        Me.cmbMateriale.SelectedIndex = 0
                    Case PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._2_1_I1
                        Me.cmbMateriale.Items.Add("Muro di mattoni")
                        Me.cmbMateriale.Items.Add("Muro cemento armato")
                        Me.cmbMateriale.SelectedIndex = 1
                    Case Else
                        Me.cmbMateriale.Enabled = False
                End Select
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_3
                Me.cmbMateriale.Items.Add("Muro di mattoni")
                Me.cmbMateriale.Items.Add("Muro cemento armato")
                Me.cmbMateriale.SelectedIndex = 1
                Me.cmbMateriale.Enabled = True
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._4
                Me.cmbMateriale.Items.Add("Legno")
                Me.cmbMateriale.Items.Add("Legno-metallo")
                Me.cmbMateriale.Items.Add("Plastica")
                Me.cmbMateriale.SelectedIndex = 0
                Me.cmbMateriale.Enabled = True
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._5
                Me.cmbMateriale.Items.Add("Legno")
                Me.cmbMateriale.Items.Add("Legno-metallo")
                Me.cmbMateriale.Items.Add("Plastica")
                Me.cmbMateriale.SelectedIndex = 0
                Me.cmbMateriale.Enabled = True
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._6

        End Select

        ' Second pass: the captions and txtUSol state match those set in Calcola. The structure
        ' combos are filled from NomeDB with the Opaca kinds that the table's inputs refer to;
        ' cmbStru2 is only filled for two-input categories.
        Label1.Text = My.Resources.Trasmittanza_parete_Upar
        Label7.Text = "W/(m²K)"
        Select Case pPonteSvizzero.Categoria
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_1
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete_di_facciata & cUMU
                Me.txtUSol.Enabled = False
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_2
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_di_facciata & cUMU
                Me.txtUSol.Enabled = True
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
                clCollezioneOpache.FillCombo(cmbStru2, NomeDB, Opaca.E_TIPO.Solaio_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_3
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_di_facciata & cUMU
                Me.txtUSol.Enabled = True
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
                clCollezioneOpache.FillCombo(cmbStru2, NomeDB, Opaca.E_TIPO.Solaio_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_1
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete_di_facciata & cUMU
                Me.txtUSol.Enabled = False
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_2
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_soletta & cUMU
                Me.txtUSol.Enabled = False
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Solaio_area_ristretta, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_3
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete_esterna & cUMU
                Me.txtUSol.Enabled = False
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_1
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_esterna & cUMU
                Me.txtUSol.Enabled = True
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
                clCollezioneOpache.FillCombo(cmbStru2, NomeDB, Opaca.E_TIPO.Solaio_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_2
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_esterna & cUMU
                Me.txtUSol.Enabled = True
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
                clCollezioneOpache.FillCombo(cmbStru2, NomeDB, Opaca.E_TIPO.Solaio_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_3
                lblTabX.Text = My.Resources.U_tetto & cUMU
                lblTabY.Text = My.Resources.U_parete_esterna & cUMU
                Me.txtUSol.Enabled = True
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
                clCollezioneOpache.FillCombo(cmbStru2, NomeDB, Opaca.E_TIPO.Solaio_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_4
                lblTabX.Text = My.Resources.U_muro_seminterrato & cUMU
                lblTabY.Text = My.Resources.U_facciata & cUMU
                Me.txtUSol.Enabled = True
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Solaio_area_ristretta, "N3")
                clCollezioneOpache.FillCombo(cmbStru2, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_5
                lblTabX.Text = My.Resources.U_soletta & cUMU
                lblTabY.Text = My.Resources.U_facciata & cUMU
                Me.txtUSol.Enabled = True
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Solaio_area_ristretta, "N3")
                clCollezioneOpache.FillCombo(cmbStru2, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._4
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete & cUMU
                Me.txtUSol.Enabled = False
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._5
                lblTabX.Text = "ψ [W/mK]"
                lblTabY.Text = My.Resources.U_parete & cUMU
                Me.txtUSol.Enabled = False
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._6
                lblTabX.Text = My.Resources.Diametro_del_pilastro_cm
                lblTabY.Text = My.Resources.U_soletta & cUMU
                Label1.Text = My.Resources.Diametro_pilastro
                Label7.Text = "cm"
                Me.txtUSol.Enabled = True
                clCollezioneOpache.FillCombo(cmbStru1, NomeDB, Opaca.E_TIPO.Solaio_interno, "N3")
                clCollezioneOpache.FillCombo(cmbStru2, NomeDB, Opaca.E_TIPO.Muro_interno, "N3")

        End Select
        ' Same caption mirroring and enabling as at the end of the dispatch in Calcola, so the
        ' screen is consistent before the first calculation.
        Label1.Text = lblTabY.Text
        Label5.Text = lblTabX.Text
        If Label5.Text.Contains("ψ") Then Label5.Text = "-"
        cmbStru2.Enabled = txtUSol.Enabled
        Label8.Enabled = txtUSol.Enabled


        ' Resets the surcharge grid and refills it from the category's list for the current
        ' TipoPonte. BeginUpdate and EndUpdate hold back repainting while rows are added one at a
        ' time.
        initGriglia(Me.gridMagg, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
        Dim arr As List(Of MaggiorazionePonteTermicoSvizzero)
        arr = Nothing
        Me.gridMagg.BeginUpdate()
        Me.gridMagg.Properties.RowHeaders = False
        Select Case pPonteSvizzero.Categoria
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_1
                arr = pPonteSvizzero._1_1_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_2
                arr = pPonteSvizzero._1_2_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_3
                arr = pPonteSvizzero._1_3_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_1
                arr = pPonteSvizzero._2_1_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_2
                arr = pPonteSvizzero._2_2_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_3
                arr = pPonteSvizzero._2_3_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_1
                arr = pPonteSvizzero._3_1_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_2
                arr = pPonteSvizzero._3_2_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_3
                arr = pPonteSvizzero._3_3_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_4
                arr = pPonteSvizzero._3_4_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_5
                arr = pPonteSvizzero._3_5_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._4
                arr = pPonteSvizzero._4_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._5
                arr = pPonteSvizzero._5_Maggiorazioni(pPonteSvizzero.TipoPonte)
            Case PonteTermicoSvizzero.E_CATEGORIA_SUISSE._6
                arr = pPonteSvizzero._6_Maggiorazioni(pPonteSvizzero.TipoPonte)
        End Select
        ' i is the next data row to fill. The grid starts from zero rows, so old rows from a
        ' previous bridge type are gone.
        Dim i As Integer = 1
        Me.gridMagg.RowCount = 0
        Me.gridMagg.Refresh()

        ' Each entry becomes one row: an unticked checkbox in column 1, the description and
        ' thickness in column 2, and the surcharge with two decimals in column 3. The row order
        ' here is the order that getmaggiorazioni and setmaggiorazioni encode.
        For Each MP As MaggiorazionePonteTermicoSvizzero In arr
            Me.gridMagg.RowCount += 1
            Me.gridMagg(i, 2).Text = MP.Descrizione & " " & MP.Spessore
            Me.gridMagg(i, 3).Text = MP.Maggiorazione.ToString("N2")
            Me.gridMagg(i, 2).CellType = "Static"
            Me.gridMagg(i, 3).CellType = "Static"
            Me.gridMagg(i, 3).HorizontalAlignment = GridHorizontalAlignment.Center
            Me.gridMagg(i, 1).HorizontalAlignment = GridHorizontalAlignment.Right
            Me.gridMagg(i, 1).VerticalAlignment = GridVerticalAlignment.Middle

            Me.gridMagg(i, 1).CellValue = False
            Me.gridMagg(i, 1).CellType = "CheckBox"
            Me.gridMagg(i, 1).CellValueType = GetType(System.Boolean)
            ' The checkbox stores the strings of True and False as its checked and unchecked
            ' values. Calcola and getmaggiorazioni read them back through CBool.
            Me.gridMagg(i, 1).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo(True.ToString(), False.ToString(), "", True)
            Me.gridMagg(i, 1).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)
            i += 1
        Next
        ' i ends one past the last filled row, so RowCount becomes the number of entries. For
        ' example, three entries leave i = 4 and RowCount 3.
        If i > 0 Then
            Me.gridMagg.RowCount = i - 1
        End If
        ' Column 2 fills whatever columns 1 and 3 leave, less 2 px. A 400 px grid gives 400 − 24 −
        ' 90 − 2 = 284. The Resize handler applies the same rule.
        Me.gridMagg.ColWidths(1) = 24
        Me.gridMagg.ColWidths(3) = 90
        Me.gridMagg.ColWidths(2) = Me.gridMagg.Width - Me.gridMagg.ColWidths(1) - Me.gridMagg.ColWidths(3) - 2
        Me.gridMagg.RowHeights(0) = 22
        Me.gridMagg(0, 1).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)
        ' The grid height is the sum of all row heights, including the 22 px header, plus 1 so the
        ' bottom border shows.
        Dim h As Integer = 0
        For j As Integer = 0 To gridMagg.RowCount
            h += gridMagg.RowHeights(j)
        Next
        gridMagg.Height = h + 1
        Me.gridMagg.EndUpdate()
        Me.gridMagg.Refresh()
        ' Label2 shows the model's standard-conditions text, or nothing when that text is empty.
        If pPonteSvizzero.CondizioniStandard <> "" Then
            Me.Label2.Text = pPonteSvizzero.CondizioniStandard
        Else
            Me.Label2.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Public entry point that switches the control to a new bridge. It sets pEsci first so that
    ''' filling combos and grids triggers no recalculation. It then calls PreparaPonte, Mostra and
    ''' setmaggiorazioni in that order, and only then clears the flag and runs Calcola.
    ''' </summary>
    Public Sub New_Load(ByVal categoria As PonteTermicoSvizzero.E_CATEGORIA_SUISSE, ByVal tipoDiPonte As PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE)
        On Error Resume Next
        pEsci = True
        pPonteSvizzero.Categoria = categoria
        pPonteSvizzero.TipoPonte = tipoDiPonte
        ' The host is expected to set IdStruttura1, IdStruttura2 and Maggiorazioni before this
        ' call. They are passed into the model so that Mostra and setmaggiorazioni can restore
        ' them.
        pPonteSvizzero.IdStruttura1 = IdStruttura1()
        pPonteSvizzero.IdStruttura2 = IdStruttura2()
        pPonteSvizzero.Maggiorazioni = Maggiorazioni
        PreparaPonte()
        ' Mostra and setmaggiorazioni restore saved choices only after PreparaPonte has created
        ' the lists and rows they index. Combo selections made here do not copy U into the text
        ' boxes, because those handlers see pEsci.
        Mostra()
        setmaggiorazioni()
        ' pEsci must be cleared before this call, because Calcola returns at once while it is set.
        pEsci = False
        Calcola()
    End Sub

    ''' <summary>
    ''' Puts the model's saved choices back on screen, touching only enabled combos. Structures are
    ''' matched by Id; when no item carries the saved Id, the current selection stays. An
    ''' out-of-range material index is skipped by On Error Resume Next.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        If Me.cmbMateriale.Enabled Then
            Me.cmbMateriale.SelectedIndex = pPonteSvizzero.MaterialeSerramento
        End If
        If Me.cmbStru1.Enabled Then
            For i As Integer = 0 To Me.cmbStru1.Items.Count - 1
                If CType(Me.cmbStru1.Items(i), Opaca).Id = pPonteSvizzero.IdStruttura1 Then
                    Me.cmbStru1.SelectedIndex = i
                    Exit For
                End If
            Next i
        End If
        If Me.cmbStru2.Enabled Then
            For i As Integer = 0 To Me.cmbStru2.Items.Count - 1
                If CType(Me.cmbStru2.Items(i), Opaca).Id = pPonteSvizzero.IdStruttura2 Then
                    Me.cmbStru2.SelectedIndex = i
                    Exit For
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Copies the current screen choices into the model, then mirrors the model's values into the
    ''' public properties so the host can keep them, for example after Calcolato. An empty structure
    ''' combo leaves the previous id and U in the model.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        ' SelectedIndex is -1 when nothing is selected, and that value is stored as it is.
        pPonteSvizzero.MaterialeSerramento = Me.cmbMateriale.SelectedIndex
        pPonteSvizzero.Maggiorazioni = getmaggiorazioni()
        If Me.cmbStru1.SelectedItem IsNot Nothing Then
            pPonteSvizzero.IdStruttura1 = CType(Me.cmbStru1.SelectedItem, Opaca).Id
            pPonteSvizzero.U1 = CType(Me.cmbStru1.SelectedItem, Opaca).U
        End If
        If Me.cmbStru2.SelectedItem IsNot Nothing Then
            pPonteSvizzero.IdStruttura2 = CType(Me.cmbStru2.SelectedItem, Opaca).Id
            pPonteSvizzero.U2 = CType(Me.cmbStru2.SelectedItem, Opaca).U
        End If
        MaterialeSerramento = pPonteSvizzero.MaterialeSerramento
        Maggiorazioni = pPonteSvizzero.Maggiorazioni
        IdStruttura1 = pPonteSvizzero.IdStruttura1
        IdStruttura2 = pPonteSvizzero.IdStruttura2
    End Sub

    ''' <summary>
    ''' Encodes the checkbox column as one '1' or '0' per row, from top to bottom. For example,
    ''' three rows with only the second ticked give "010". While pEsci is set it returns an empty
    ''' string.
    ''' </summary>
    Private Function getmaggiorazioni() As String
        On Error Resume Next
        If pEsci Then Return ""
        Dim out As String = ""
        For i As Integer = 1 To gridMagg.RowCount
            If CBool(gridMagg(i, 1).CellValue) Then
                out = out & "1"
            Else
                out = out & "0"
            End If
        Next
        Return out
    End Function
    ''' <summary>
    ''' Reverse of getmaggiorazioni: character i-1 sets row i, where '1' ticks the row and any other
    ''' character clears it. Rows beyond the string's length are cleared and extra characters are
    ''' ignored, so "01" on three rows gives unticked, ticked, unticked. An empty string leaves the
    ''' rows as PreparaPonte created them, all unticked.
    ''' </summary>
    Private Sub setmaggiorazioni()
        On Error Resume Next
        If Maggiorazioni = "" Then Exit Sub
        For i As Integer = 1 To gridMagg.RowCount
            If Maggiorazioni.Length >= i Then
                gridMagg(i, 1).CellValue = (Maggiorazioni(i - 1) = "1")
            Else
                gridMagg(i, 1).CellValue = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' A new material choice reruns the lookup, and focus then returns to txtUPar.
    ''' </summary>
    Private Sub cmbMateriale_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMateriale.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Calcola()

        txtUPar.Focus()

    End Sub
    ''' <summary>
    ''' Sets Handled, which rejects the key, when the helper says the key does not fit a signed
    ''' decimal number. The helper is given the key, the current text and the program's decimal
    ''' separator. The handler is also attached to txtUCalc.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUPar.KeyPress, txtUCalc.KeyPress, txtUSol.KeyPress
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub
    ''' <summary>
    ''' Every change of the first U, whether typed or set by cmbStru1_SelectedIndexChanged, triggers
    ''' a full recalculation.
    ''' </summary>
    Private Sub txtU_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUPar.TextChanged
        If pEsci Then Exit Sub
        Calcola()

    End Sub

    ''' <summary>
    ''' Draws a cross on the chart at the point (txtUPar, txtUCalc), marking the input U against the
    ''' computed ψ. Both texts are converted with CType in the current culture; if a conversion
    ''' fails, On Error Resume Next leaves that coordinate at 0.
    ''' </summary>
    Private Sub ChartControl1_ChartAreaPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl1.ChartAreaPaint
        On Error Resume Next
        Dim brush As Brush
        brush = New SolidBrush(Color.FromArgb(129, 115, 27))
        Dim YPoint As Double
        Dim XPoint As Double
        Dim op As Point

        YPoint = CType(txtUCalc.Text, Double)
        XPoint = CType(txtUPar.Text, Double)


        ' GetPointByValue maps chart values to client pixels. A point mapped to (200, 100) gets a
        ' vertical arm from y 110 to 90 and a horizontal arm from x 210 to 190.
        op = ChartControl1.ChartArea.GetPointByValue(New ChartPoint(XPoint, YPoint))

        Dim P As Pen
        P = New Pen(Color.Black, 2)
        P.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Dim stringFormat As StringFormat = New StringFormat
        stringFormat.LineAlignment = StringAlignment.Center
        e.Graphics.DrawLine(P, op.X, op.Y + vole, op.X, op.Y - vole)
        e.Graphics.DrawLine(P, op.X + vole, op.Y, op.X - vole, op.Y)
        P.Dispose()
        brush.Dispose()
        stringFormat.Dispose()

    End Sub

    ''' <summary>
    ''' Changing the second U reruns Calcola, except while loading. Typing and
    ''' cmbStru2_SelectedIndexChanged both raise this event.
    ''' </summary>
    Private Sub txtUSol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSol.TextChanged
        If pEsci Then Exit Sub
        Calcola()
    End Sub

    ''' <summary>
    ''' Draws a 1 px silver frame just inside the chart's edges.
    ''' </summary>
    Private Sub ChartControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.ChartControl1.Width - 1, Me.ChartControl1.Height - 1)
    End Sub

    ''' <summary>
    ''' Sizes the popup columns before it opens. Columns 1 and 2 get 50 px each, and column 0 takes
    ''' the rest minus those 100 px, the vertical scrollbar width and 10 px. A 400 px popup with a
    ''' 17 px scrollbar leaves 273 px for column 0.
    ''' </summary>
    Private Sub cmbStru1_BeforeMultiColumnPopupOpen(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbStru1.BeforeMultiColumnPopupOpen
        On Error Resume Next
        Me.cmbStru1.MultiColumnDisplayControl.Columns(1).StyleNormal = ""
        Me.cmbStru1.MultiColumnDisplayControl.Columns(1).Width.Absolute = 50
        Me.cmbStru1.MultiColumnDisplayControl.Columns(2).Width.Absolute = 50
        Me.cmbStru1.MultiColumnDisplayControl.Columns(0).Width.Absolute = Me.cmbStru1.MultiColumnDisplayControl.Width - 100 - SystemInformation.VerticalScrollBarWidth - 10
    End Sub

    ''' <summary>
    ''' Choosing a structure writes its U, with three decimals, into txtUPar, whose TextChanged
    ''' handler then reruns Calcola. It is skipped while pEsci is set, so loading does not overwrite
    ''' the saved input.
    ''' </summary>
    Private Sub cmbStru1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStru1.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Me.txtUPar.Text = CType(Me.cmbStru1.SelectedItem, Opaca).U.ToString("N3")
    End Sub

    ''' <summary>
    ''' Same as for cmbStru1, but the structure's U goes into txtUSol, whose handler then reruns
    ''' Calcola.
    ''' </summary>
    Private Sub cmbStru2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStru2.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Me.txtUSol.Text = CType(Me.cmbStru2.SelectedItem, Opaca).U.ToString("N3")
    End Sub

    ''' <summary>
    ''' Makes the surcharge checkboxes behave as a single choice. When the current cell is a
    ''' checkbox, every other row in that column is unticked, and then Calcola runs. Tag "A" marks
    ''' the clearing in progress, so any nested call of this handler returns at once.
    ''' </summary>
    Private Sub gridMagg_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMagg.CurrentCellChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        If Me.gridMagg.Tag = "A" Then Exit Sub
        Dim c As GridCurrentCell
        c = Me.gridMagg.CurrentCell
        If gridMagg(c.RowIndex, c.ColIndex).CellType = "CheckBox" Then
            Dim vecchioValore As Boolean = CBool(gridMagg(c.RowIndex, c.ColIndex).CellValue)
            Me.gridMagg.Tag = "A"
            For i As Integer = 1 To gridMagg.RowCount
                If i = c.RowIndex Then Continue For
                gridMagg(i, c.ColIndex).CellValue = False
            Next
            Me.gridMagg.Tag = ""
            Calcola()
        End If
    End Sub

    ''' <summary>
    ''' Draws a 1 px silver frame around the standard-conditions label.
    ''' </summary>
    Private Sub Label2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.Label2.Width - 1, Me.Label2.Height - 1)
    End Sub

    ''' <summary>
    ''' Opens the reference document through the shell, but only when Programma.ConnessoInternet
    ''' reports a connection. Otherwise the click does nothing.
    ''' </summary>
    Private Sub LinkLabelPDF_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPDF.LinkClicked
        On Error Resume Next
        Dim aFirst As Boolean = True
        Dim err As String = ""
        If Programma.ConnessoInternet(aFirst, err) Then
            System.Diagnostics.Process.Start("http://www.vd.ch/fileadmin/user_upload/themes/environnement/energie/fichiers_pdf/calcul_pont_thermiques.pdf")
        Else
        End If
    End Sub

    ''' <summary>
    ''' Marks keys that IsKeyPermesso does not allow as handled, so both grids ignore them.
    ''' </summary>
    Private Sub gridMagg_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridMagg.KeyDown, gridPsi.KeyDown
        e.Handled = Not IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' The period and comma keys (character codes 46 and 44) are both turned into
    ''' Programma.Sep_Dec. Either key therefore types the configured decimal separator.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the description column filling the surcharge grid after a resize, with the same fixed
    ''' widths that PreparaPonte sets.
    ''' </summary>
    Private Sub ctrAbacoPonti_SuisseEnergie_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Me.gridMagg.ColWidths(1) = 24
        Me.gridMagg.ColWidths(3) = 90
        Me.gridMagg.ColWidths(2) = Me.gridMagg.Width - Me.gridMagg.ColWidths(1) - Me.gridMagg.ColWidths(3) - 2
    End Sub

    ''' <summary>
    ''' The designer setup must come before initForm, which configures the controls that
    ''' InitializeComponent creates.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        initForm()

    End Sub

End Class

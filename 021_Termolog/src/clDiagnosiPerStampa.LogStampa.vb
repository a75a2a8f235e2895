' Consolidates a Scenario's two compared states, the fields ending in 1 and 2, for printing. It
' divides energy fields by 3.6 and derives per-fuel consumptions and costs from per-category
' factors. Those factors come from the building's used fuels or from category-level lookups,
' depending on E_TIPO_STAMPA. It then sums the results, takes 1-minus-2 differences and a payback
' time, and has the scenario recompute its ecobonus evaluation. Helpers keep a timestamped print
' log in pFoldertemp, delete files by name prefix and show a modal progress form;
' inizializzaLogStampa must run before scriviLogStampa, because it sets the shared nomefileLog.
Imports TERMOLOG.Archivi
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti

Imports DevComponents.DotNetBar
Imports Syncfusion.DocIO.Rendering
Imports System.Drawing.Imaging

Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.ComponentModel

Imports TERMOLOG.ArchiviUI
Imports Syncfusion.XlsIO

Imports System.Linq.Expressions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar


Partial Public Class clDiagnosiPerStampa


    ''' <summary>
    ''' Writes every derived field into Scenario in place. Call it only once per scenario: the
    ''' QP_HW, Qhw and Qw fields below are divided by 3.6 and stored back into themselves. For
    ''' example, a QP_HW1 of 36 becomes 10 after one call, and about 2.78 after a second.
    ''' </summary>
    Private Sub Calcola_ConsolidaRisultati(ByRef Scenario As Scenario)

        ' Any statement that raises is skipped and the next one runs, so a failed lookup leaves
        ' its fields at earlier values. Dividing a Double by zero with / gives Infinity or NaN
        ' instead of an error, so the cost > 0 guards below are what keep consumptions finite.
        On Error Resume Next
        ' W, FEN and EPIDif are computed from separate source fields, which are left unchanged,
        ' unlike the in-place rescaling that follows.
        Scenario.W1 = Scenario.Qt1 / 3.6
        Scenario.W2 = Scenario.Qt2 / 3.6
        Scenario.WDif = Scenario.W1 - Scenario.W2
        Scenario.FEN1 = Scenario.Q1 / 3.6
        Scenario.FEN2 = Scenario.Q2 / 3.6
        Scenario.FENDif = Scenario.FEN1 - Scenario.FEN2

        Scenario.QP_HW1 = Scenario.QP_HW1 / 3.6
        Scenario.QP_HW2 = Scenario.QP_HW2 / 3.6
        Scenario.Qhw1 = Scenario.Qhw1 / 3.6
        Scenario.Qhw2 = Scenario.Qhw2 / 3.6
        Scenario.Qw1 = Scenario.Qw1 / 3.6
        Scenario.Qw2 = Scenario.Qw2 / 3.6
        ' EPI1 and EPI2 are subtracted as they are, without the 3.6 division applied to the other
        ' energy fields.
        Scenario.EPIDif = Scenario.EPI1 - Scenario.EPI2

        ' Each costo value is used as a divisor that turns an energy figure into a consumption,
        ' and it is multiplied back in the Consumo totals. The tassoCosto values multiply
        ' consumption into money. The tasso values are only copied onto the scenario. All of them
        ' start at 0, so a category the lookup never sets keeps a factor of 0.
        Dim costoBiomassaSolida As Double
        Dim costoEnergiaElettrica As Double
        Dim costoGas As Double
        Dim costoGasolio As Double
        Dim costoGPL As Double
        Dim costoOlioComb As Double
        Dim costoTeleriscaldamento As Double
        Dim costoCarbone As Double
        Dim costoBiomassaLiquida As Double
        Dim costoRifiuti As Double
        Dim costoTeleraffrescamento As Double

        ' Unit labels start blank so that any category the lookup leaves blank ends up as "-"
        ' further down.
        Dim UM_Biomassa_solida, UM_EnergiaElettrica, UM_Gas, UM_Gasolio, UM_GPL, UM_OlioComb, UM_Teleriscaldamento As String
        Dim UM_Carbone, UM_Biomassa_liquida_o_gassosa, UM_Rifiuti_solidi_urbani, UM_Teleraffrescamento As String

        Dim tassoCostoBiomassaSolida, tassoCostoEnergiaElettrica, tassoCostoGas, tassoCostoGasolio, tassoCostoGPL, tassoCostoOlioComb As Double

        Dim tassoCostoTeleriscaldamento, tassoCostoCarbone, tassoCostoBiomassaLiquida, tassoCostoRifiuti, tassoCostoTeleraffrescamento As Double

        Dim tassoBiomassaSolida, tassoEnergiaElettrica, tassoGas, tassoGasolio, tassoGPL, tassoOlioComb As Double

        Dim tassoTeleriscaldamento, tassoCarbone, tassoBiomassaLiquida, tassoRifiuti, tassoTeleraffrescamento As Double

        UM_Biomassa_solida = ""
        UM_EnergiaElettrica = ""
        UM_Gas = ""
        UM_Gasolio = ""
        UM_GPL = ""
        UM_OlioComb = ""
        UM_Teleriscaldamento = ""
        UM_Carbone = ""
        UM_Biomassa_liquida_o_gassosa = ""
        UM_Rifiuti_solidi_urbani = ""
        UM_Teleraffrescamento = ""
        ' With DIAGNOSI, factors come only from fuels the current building actually uses. Any
        ' other value of pChiamatoDa takes the Else branch and queries every category.
        If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then

            Dim collezioneCombustibili As New clCollezioneCombustibili
            collezioneCombustibili.CaricaCombustibiliUsati(ClGlobal.edificio, True, True, True)
            For Each cMB As clCombustibile In collezioneCombustibili

                ' Each fuel goes through frmDiagnosi.sostituisciParametriCombustibile before its
                ' factors are read, so the values taken below are the ones left on cMB after that
                ' call.
                frmDiagnosi.sostituisciParametriCombustibile(cMB)

                ' A category with no fuel in the collection gets no call, so its costo, tassoCosto
                ' and tasso stay 0, and its consumption is skipped by the cost > 0 guards.
                Select Case cMB.Categoria
                    Case clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                        clCombustibile.informazioniCategoriaNew(cMB, costoBiomassaSolida, UM_Biomassa_solida, tassoCostoBiomassaSolida, pUM_Biomassa_solida, tassoBiomassaSolida)
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        clCombustibile.informazioniCategoriaNew(cMB, costoEnergiaElettrica, UM_EnergiaElettrica, tassoCostoEnergiaElettrica, pUM_EnergiaElettrica, tassoEnergiaElettrica)
                    Case clCombustibile.E_CATEGORIA.Gas_naturale
                        clCombustibile.informazioniCategoriaNew(cMB, costoGas, UM_Gas, tassoCostoGas, pUM_Gas, tassoGas)
                    Case clCombustibile.E_CATEGORIA.GASOLIO
                        clCombustibile.informazioniCategoriaNew(cMB, costoGasolio, UM_Gasolio, tassoCostoGasolio, pUM_Gasolio, tassoGasolio)
                    Case clCombustibile.E_CATEGORIA.GPL
                        clCombustibile.informazioniCategoriaNew(cMB, costoGPL, UM_GPL, tassoCostoGPL, pUM_GPL, tassoGPL)
                    Case clCombustibile.E_CATEGORIA.Olio_combustibile
                        clCombustibile.informazioniCategoriaNew(cMB, costoOlioComb, UM_OlioComb, tassoCostoOlioComb, pUM_OlioComb, tassoOlioComb)
                    Case clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                        clCombustibile.informazioniCategoriaNew(cMB, costoTeleriscaldamento, UM_Teleriscaldamento, tassoCostoTeleriscaldamento, pUM_Teleriscaldamento, tassoTeleriscaldamento)

                    Case clCombustibile.E_CATEGORIA.CARBONE
                        clCombustibile.informazioniCategoriaNew(cMB, costoCarbone, UM_Carbone, tassoCostoCarbone, pUM_Carbone, tassoCarbone)

                    Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                        clCombustibile.informazioniCategoriaNew(cMB, costoBiomassaLiquida, UM_Biomassa_liquida_o_gassosa, tassoCostoBiomassaLiquida, pUM_Biomassa_liquida_o_gassosa, tassoBiomassaLiquida)

                    Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                        clCombustibile.informazioniCategoriaNew(cMB, costoRifiuti, UM_Rifiuti_solidi_urbani, tassoCostoRifiuti, pUM_Rifiuti_solidi_urbani, tassoRifiuti)
                    Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                        clCombustibile.informazioniCategoriaNew(cMB, costoTeleraffrescamento, UM_Teleraffrescamento, tassoCostoTeleraffrescamento, pUM_Teleraffrescamento, tassoTeleraffrescamento)

                End Select
            Next
        Else
            ' All eleven categories are queried here, whether or not the building uses them, each
            ' with the same trailing False, 0 arguments.
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA, costoBiomassaSolida, UM_Biomassa_solida, tassoCostoBiomassaSolida, pUM_Biomassa_solida, tassoBiomassaSolida, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Energia_elettrica, costoEnergiaElettrica, UM_EnergiaElettrica, tassoCostoEnergiaElettrica, pUM_EnergiaElettrica, tassoEnergiaElettrica, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Gas_naturale, costoGas, UM_Gas, tassoCostoGas, pUM_Gas, tassoGas, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.GASOLIO, costoGasolio, UM_Gasolio, tassoCostoGasolio, pUM_Gasolio, tassoGasolio, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.GPL, costoGPL, UM_GPL, tassoCostoGPL, pUM_GPL, tassoGPL, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Olio_combustibile, costoOlioComb, UM_OlioComb, tassoCostoOlioComb, pUM_OlioComb, tassoOlioComb, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, costoTeleriscaldamento, UM_Teleriscaldamento, tassoCostoTeleriscaldamento, pUM_Teleriscaldamento, tassoTeleriscaldamento, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.CARBONE, costoCarbone, UM_Carbone, tassoCostoCarbone, pUM_Carbone, tassoCarbone, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, costoBiomassaLiquida, UM_Biomassa_liquida_o_gassosa, tassoCostoBiomassaLiquida, pUM_Biomassa_liquida_o_gassosa, tassoBiomassaLiquida, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, costoRifiuti, UM_Rifiuti_solidi_urbani, tassoCostoRifiuti, pUM_Rifiuti_solidi_urbani, tassoRifiuti, False, 0)
            clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Teleraffrescamento, costoTeleraffrescamento, UM_Teleraffrescamento, tassoCostoTeleraffrescamento, pUM_Teleraffrescamento, tassoTeleraffrescamento, False, 0)

        End If


        ' Blank labels become "-" so the printout shows a dash instead of an empty cell.
        If UM_Biomassa_solida = "" Then UM_Biomassa_solida = "-"
        If UM_EnergiaElettrica = "" Then UM_EnergiaElettrica = "-"
        If UM_Gas = "" Then UM_Gas = "-"
        If UM_Gasolio = "" Then UM_Gasolio = "-"
        If UM_GPL = "" Then UM_GPL = "-"
        If UM_OlioComb = "" Then UM_OlioComb = "-"
        If UM_Teleriscaldamento = "" Then UM_Teleriscaldamento = "-"

        If UM_Carbone = "" Then UM_Carbone = "-"
        If UM_Biomassa_liquida_o_gassosa = "" Then UM_Biomassa_liquida_o_gassosa = "-"
        If UM_Rifiuti_solidi_urbani = "" Then UM_Rifiuti_solidi_urbani = "-"
        If UM_Teleraffrescamento = "" Then UM_Teleraffrescamento = "-"

        ' The pUM labels are class fields rather than locals, so the "-" substitution persists for
        ' whatever else in the class reads them.
        If pUM_Biomassa_solida = "" Then pUM_Biomassa_solida = "-"
        If pUM_EnergiaElettrica = "" Then pUM_EnergiaElettrica = "-"
        If pUM_Gas = "" Then pUM_Gas = "-"
        If pUM_Gasolio = "" Then pUM_Gasolio = "-"
        If pUM_GPL = "" Then pUM_GPL = "-"
        If pUM_OlioComb = "" Then pUM_OlioComb = "-"
        If pUM_Teleriscaldamento = "" Then pUM_Teleriscaldamento = "-"

        If pUM_Carbone = "" Then pUM_Carbone = "-"
        If pUM_Biomassa_liquida_o_gassosa = "" Then pUM_Biomassa_liquida_o_gassosa = "-"
        If pUM_Rifiuti_solidi_urbani = "" Then pUM_Rifiuti_solidi_urbani = "-"
        If pUM_Teleraffrescamento = "" Then pUM_Teleraffrescamento = "-"


        ' Consumption is Qp / 3.6 / costo. For example, Qp_Gas1 = 360 with costoGas = 10 gives 360
        ' / 3.6 / 10 = 10. When the factor is 0 or negative, the field is not written and keeps
        ' whatever value it already held.
        If costoBiomassaSolida > 0 Then
            Scenario.Consumo_BiomassaSolida1 = Scenario.Qp_BiomassaSolida1 / 3.6 / costoBiomassaSolida
        End If
        ' Electricity, district heating, district cooling and waste are not divided by a factor,
        ' so their consumption is simply Qp / 3.6.
        Scenario.Consumo_EnergiaElettrica1 = Scenario.Qp_EnergiaElettrica1 / 3.6
        If costoGas > 0 Then
            Scenario.Consumo_Gas1 = Scenario.Qp_Gas1 / 3.6 / costoGas
        End If
        If costoGasolio > 0 Then
            Scenario.Consumo_Gasolio1 = Scenario.Qp_Gasolio1 / 3.6 / costoGasolio
        End If
        If costoGPL > 0 Then
            Scenario.Consumo_GPL1 = Scenario.Qp_GPL1 / 3.6 / costoGPL
        End If
        If costoOlioComb > 0 Then
            Scenario.Consumo_OlioComb1 = Scenario.Qp_OlioComb1 / 3.6 / costoOlioComb
        End If
        Scenario.Consumo_Teleriscaldamento1 = Scenario.Qp_Teleriscaldamento1 / 3.6
        Scenario.Consumo_Teleraffrescamento1 = Scenario.Qp_Teleraffrescamento1 / 3.6

        If costoCarbone > 0 Then
            Scenario.Consumo_Carbone1 = Scenario.Qp_Carbone1 / 3.6 / costoCarbone
        End If

        Scenario.Consumo_Rifiuti1 = Scenario.Qp_Rifiuti1 / 3.6
        If costoBiomassaLiquida > 0 Then
            Scenario.Consumo_BiomassaLiquida1 = Scenario.Qp_BiomassaLiquida1 / 3.6 / costoBiomassaLiquida
        End If

        ' Same rules as for state 1, applied to the fields ending in 2.
        If costoBiomassaSolida > 0 Then
            Scenario.Consumo_BiomassaSolida2 = Scenario.Qp_BiomassaSolida2 / 3.6 / costoBiomassaSolida
        End If
        Scenario.Consumo_EnergiaElettrica2 = Scenario.Qp_EnergiaElettrica2 / 3.6
        If costoGas > 0 Then
            Scenario.Consumo_Gas2 = Scenario.Qp_Gas2 / 3.6 / costoGas
        End If
        If costoGasolio > 0 Then
            Scenario.Consumo_Gasolio2 = Scenario.Qp_Gasolio2 / 3.6 / costoGasolio
        End If
        If costoGPL > 0 Then
            Scenario.Consumo_GPL2 = Scenario.Qp_GPL2 / 3.6 / costoGPL
        End If
        If costoOlioComb > 0 Then
            Scenario.Consumo_OlioComb2 = Scenario.Qp_OlioComb2 / 3.6 / costoOlioComb
        End If
        Scenario.Consumo_Teleriscaldamento2 = Scenario.Qp_Teleriscaldamento2 / 3.6
        Scenario.Consumo_Teleraffrescamento2 = Scenario.Qp_Teleraffrescamento2 / 3.6

        If costoCarbone > 0 Then
            Scenario.Consumo_Carbone2 = Scenario.Qp_Carbone2 / 3.6 / costoCarbone
        End If
        Scenario.Consumo_Rifiuti2 = Scenario.Qp_Rifiuti2 / 3.6
        If costoBiomassaLiquida > 0 Then
            Scenario.Consumo_BiomassaLiquida2 = Scenario.Qp_BiomassaLiquida2 / 3.6 / costoBiomassaLiquida
        End If

        ' A positive difference means state 2 consumes less than state 1 for that category.
        Scenario.Consumo_BiomassaSolida_Dif = Scenario.Consumo_BiomassaSolida1 - Scenario.Consumo_BiomassaSolida2
        Scenario.Consumo_EnergiaElettrica_Dif = Scenario.Consumo_EnergiaElettrica1 - Scenario.Consumo_EnergiaElettrica2
        Scenario.Consumo_Gas_Dif = Scenario.Consumo_Gas1 - Scenario.Consumo_Gas2
        Scenario.Consumo_Gasolio_Dif = Scenario.Consumo_Gasolio1 - Scenario.Consumo_Gasolio2
        Scenario.Consumo_GPL_Dif = Scenario.Consumo_GPL1 - Scenario.Consumo_GPL2
        Scenario.Consumo_OlioComb_Dif = Scenario.Consumo_OlioComb1 - Scenario.Consumo_OlioComb2
        Scenario.Consumo_Teleriscaldamento_Dif = Scenario.Consumo_Teleriscaldamento1 - Scenario.Consumo_Teleriscaldamento2
        Scenario.Consumo_Teleraffrescamento_Dif = Scenario.Consumo_Teleraffrescamento1 - Scenario.Consumo_Teleraffrescamento2
        Scenario.Consumo_Carbone_Dif = Scenario.Consumo_Carbone1 - Scenario.Consumo_Carbone2
        Scenario.Consumo_Rifiuti_Dif = Scenario.Consumo_Rifiuti1 - Scenario.Consumo_Rifiuti2
        Scenario.Consumo_BiomassaLiquida_Dif = Scenario.Consumo_BiomassaLiquida1 - Scenario.Consumo_BiomassaLiquida2

        ' Multiplying each fuel consumption by its costo brings it back to Qp / 3.6; in the gas
        ' example, 10 × 10 = 100 = 360 / 3.6. A category whose costo is 0 therefore adds nothing,
        ' even if its Consumo field holds a stale value. The undivided categories are added
        ' directly.
        Scenario.Consumo1 = Scenario.Consumo_BiomassaSolida1 * costoBiomassaSolida + Scenario.Consumo_EnergiaElettrica1 + Scenario.Consumo_Gas1 * costoGas + Scenario.Consumo_Gasolio1 * costoGasolio + Scenario.Consumo_GPL1 * costoGPL + Scenario.Consumo_OlioComb1 * costoOlioComb + Scenario.Consumo_Teleriscaldamento1 + Scenario.Consumo_Teleraffrescamento1 + Scenario.Consumo_Carbone1 * costoCarbone + Scenario.Consumo_BiomassaLiquida1 * costoBiomassaLiquida + Scenario.Consumo_Rifiuti1

        Scenario.Consumo2 = Scenario.Consumo_BiomassaSolida2 * costoBiomassaSolida + Scenario.Consumo_EnergiaElettrica2 + Scenario.Consumo_Gas2 * costoGas + Scenario.Consumo_Gasolio2 * costoGasolio + Scenario.Consumo_GPL2 * costoGPL + Scenario.Consumo_OlioComb2 * costoOlioComb + Scenario.Consumo_Teleriscaldamento2 + Scenario.Consumo_Teleraffrescamento2 + Scenario.Consumo_Carbone2 * costoCarbone + Scenario.Consumo_BiomassaLiquida2 * costoBiomassaLiquida + Scenario.Consumo_Rifiuti2
        ' Because every term is linear, this equals Consumo1 − Consumo2 when computed from the
        ' same values.
        Scenario.ConsumoDif = Scenario.Consumo_BiomassaSolida_Dif * costoBiomassaSolida + Scenario.Consumo_EnergiaElettrica_Dif + Scenario.Consumo_Gas_Dif * costoGas + Scenario.Consumo_Gasolio_Dif * costoGasolio + Scenario.Consumo_GPL_Dif * costoGPL + Scenario.Consumo_OlioComb_Dif * costoOlioComb + Scenario.Consumo_Teleriscaldamento_Dif + Scenario.Consumo_Teleraffrescamento_Dif + Scenario.Consumo_Carbone_Dif * costoCarbone + Scenario.Consumo_BiomassaLiquida_Dif * costoBiomassaLiquida + Scenario.Consumo_Rifiuti_Dif


        ' Cost is consumption times the category's tassoCosto. For example, Consumo_Gas1 = 10 with
        ' tassoCostoGas = 0.8 gives 8. A category whose lookup left tassoCosto at 0 costs nothing.
        Scenario.Costo_BiomassaSolida1 = Scenario.Consumo_BiomassaSolida1 * tassoCostoBiomassaSolida
        Scenario.Costo_EnergiaElettrica1 = Scenario.Consumo_EnergiaElettrica1 * tassoCostoEnergiaElettrica
        Scenario.Costo_Gas1 = Scenario.Consumo_Gas1 * tassoCostoGas
        Scenario.Costo_Gasolio1 = Scenario.Consumo_Gasolio1 * tassoCostoGasolio
        Scenario.Costo_GPL1 = Scenario.Consumo_GPL1 * tassoCostoGPL
        Scenario.Costo_OlioComb1 = Scenario.Consumo_OlioComb1 * tassoCostoOlioComb
        Scenario.Costo_Teleriscaldamento1 = Scenario.Consumo_Teleriscaldamento1 * tassoCostoTeleriscaldamento
        Scenario.Costo_Teleraffrescamento1 = Scenario.Consumo_Teleraffrescamento1 * tassoCostoTeleraffrescamento

        Scenario.Costo_Carbone1 = Scenario.Consumo_Carbone1 * tassoCostoCarbone
        Scenario.Costo_Rifiuti1 = Scenario.Consumo_Rifiuti1 * tassoCostoRifiuti
        Scenario.Costo_BiomassaLiquida1 = Scenario.Consumo_BiomassaLiquida1 * tassoCostoBiomassaLiquida


        Scenario.Costo_BiomassaSolida2 = Scenario.Consumo_BiomassaSolida2 * tassoCostoBiomassaSolida
        Scenario.Costo_EnergiaElettrica2 = Scenario.Consumo_EnergiaElettrica2 * tassoCostoEnergiaElettrica
        Scenario.Costo_Gas2 = Scenario.Consumo_Gas2 * tassoCostoGas
        Scenario.Costo_Gasolio2 = Scenario.Consumo_Gasolio2 * tassoCostoGasolio
        Scenario.Costo_GPL2 = Scenario.Consumo_GPL2 * tassoCostoGPL
        Scenario.Costo_OlioComb2 = Scenario.Consumo_OlioComb2 * tassoCostoOlioComb
        Scenario.Costo_Teleriscaldamento2 = Scenario.Consumo_Teleriscaldamento2 * tassoCostoTeleriscaldamento
        Scenario.Costo_Teleraffrescamento2 = Scenario.Consumo_Teleraffrescamento2 * tassoCostoTeleraffrescamento

        Scenario.Costo_Carbone2 = Scenario.Consumo_Carbone2 * tassoCostoCarbone
        Scenario.Costo_Rifiuti2 = Scenario.Consumo_Rifiuti2 * tassoCostoRifiuti
        Scenario.Costo_BiomassaLiquida2 = Scenario.Consumo_BiomassaLiquida2 * tassoCostoBiomassaLiquida

        Scenario.Costo_BiomassaSolida_Dif = Scenario.Costo_BiomassaSolida1 - Scenario.Costo_BiomassaSolida2
        Scenario.Costo_EnergiaElettrica_Dif = Scenario.Costo_EnergiaElettrica1 - Scenario.Costo_EnergiaElettrica2
        Scenario.Costo_Gas_Dif = Scenario.Costo_Gas1 - Scenario.Costo_Gas2
        Scenario.Costo_Gasolio_Dif = Scenario.Costo_Gasolio1 - Scenario.Costo_Gasolio2
        Scenario.Costo_GPL_Dif = Scenario.Costo_GPL1 - Scenario.Costo_GPL2
        Scenario.Costo_OlioComb_Dif = Scenario.Costo_OlioComb1 - Scenario.Costo_OlioComb2
        Scenario.Costo_Teleriscaldamento_Dif = Scenario.Costo_Teleriscaldamento1 - Scenario.Costo_Teleriscaldamento2
        Scenario.Costo_Teleraffrescamento_Dif = Scenario.Costo_Teleraffrescamento1 - Scenario.Costo_Teleraffrescamento2

        Scenario.Costo_Carbone_Dif = Scenario.Costo_Carbone1 - Scenario.Costo_Carbone2
        Scenario.Costo_Rifiuti_Dif = Scenario.Costo_Rifiuti1 - Scenario.Costo_Rifiuti2
        Scenario.Costo_BiomassaLiquida_Dif = Scenario.Costo_BiomassaLiquida1 - Scenario.Costo_BiomassaLiquida2

        ' The tasso factors are stored on the scenario as they are; they do not enter any
        ' calculation in this method.
        Scenario.TassoCosto_BiomassaSolida = tassoBiomassaSolida
        Scenario.TassoCosto_EnergiaElettrica = tassoEnergiaElettrica
        Scenario.TassoCosto_GAS = tassoGas
        Scenario.TassoCosto_Gasolio = tassoGasolio
        Scenario.TassoCosto_GPL = tassoGPL
        Scenario.TassoCosto_OlioComb = tassoOlioComb
        Scenario.TassoCosto_Teleriscaldamento = tassoTeleriscaldamento
        Scenario.TassoCosto_Teleraffrescamento = tassoTeleraffrescamento

        Scenario.TassoCosto_Carbone = tassoCarbone
        Scenario.TassoCosto_Rifiuti = tassoRifiuti
        Scenario.TassoCosto_BiomassaLiquida = tassoBiomassaLiquida

        ' Costo1 and Costo2 total the eleven per-category costs of each state, and CostoDif is the
        ' total annual saving from state 1 to state 2.
        Scenario.Costo1 = Scenario.Costo_BiomassaSolida1 + Scenario.Costo_EnergiaElettrica1 + Scenario.Costo_Gas1 + Scenario.Costo_Gasolio1 + Scenario.Costo_GPL1 + Scenario.Costo_OlioComb1 + Scenario.Costo_Teleriscaldamento1 + Scenario.Costo_Teleraffrescamento1 + Scenario.Costo_Carbone1 + Scenario.Costo_BiomassaLiquida1 + Scenario.Costo_Rifiuti1
        Scenario.Costo2 = Scenario.Costo_BiomassaSolida2 + Scenario.Costo_EnergiaElettrica2 + Scenario.Costo_Gas2 + Scenario.Costo_Gasolio2 + Scenario.Costo_GPL2 + Scenario.Costo_OlioComb2 + Scenario.Costo_Teleriscaldamento2 + Scenario.Costo_Teleraffrescamento2 + Scenario.Costo_Carbone2 + Scenario.Costo_BiomassaLiquida2 + Scenario.Costo_Rifiuti2

        Scenario.CostoDif = Scenario.Costo_BiomassaSolida_Dif + Scenario.Costo_EnergiaElettrica_Dif + Scenario.Costo_Gas_Dif + Scenario.Costo_Gasolio_Dif + Scenario.Costo_GPL_Dif + Scenario.Costo_OlioComb_Dif + Scenario.Costo_Teleriscaldamento_Dif + Scenario.Costo_Teleraffrescamento_Dif + Scenario.Costo_Carbone_Dif + Scenario.Costo_BiomassaLiquida_Dif + Scenario.Costo_Rifiuti_Dif

        ' Payback is Scenario.Costo, read from the scenario and not set here, divided by the
        ' saving. For example, Costo = 5000 with CostoDif = 1250 gives "4.0" followed by the _anni
        ' resource text, and 4 in the numeric field. A zero or negative saving instead gives the
        ' non_calcolabile text and 0. The "0.0" format uses the current culture's decimal
        ' separator.
        If Scenario.CostoDif > 0 Then
            Scenario.TempoAmmortamento = Format((Scenario.Costo / Scenario.CostoDif), "0.0") & My.Resources._anni
            Scenario.TempoAmmortamento_numerico = (Scenario.Costo / Scenario.CostoDif)
        Else
            Scenario.TempoAmmortamento = My.Resources.Resources.non_calcolabile
            Scenario.TempoAmmortamento_numerico = 0
        End If

        ' These calls run last and in this order, so whatever they read from the scenario already
        ' holds the consolidated values written above.
        Scenario.AggiornaValutazioneEcobonus()
        Scenario.ValutazioneEcobonus.Calcola()

    End Sub

    ''' <summary>
    ''' Builds the log name from the current time, replacing ":" and "/", which Windows file names
    ''' do not accept, with "-". Other separators produced by the current culture's date format are
    ''' kept as they are. Opening with append set to False overwrites any file with the same name,
    ''' then writes the header.
    ''' </summary>
    Private Sub inizializzaLogStampa()
        nomefileLog = System.IO.Path.Combine(pFoldertemp, "LOGStampa_" & DateTime.Now.ToString.Replace(":", "-").Replace("/", "-") & ".txt")
        Dim wrText As System.IO.StreamWriter
        wrText = My.Computer.FileSystem.OpenTextFileWriter(nomefileLog, False)
        wrText.WriteLine("---------------------")
        wrText.WriteLine("-Log stampa diagnosi-")
        wrText.WriteLine("---------------------")
        wrText.Close()
    End Sub
    ''' <summary>
    ''' Opens the file in append mode, writes one line and closes it on every call, so each line
    ''' reaches disk before the method returns. nomefileLog must already have been set by
    ''' inizializzaLogStampa. This method has no error handler, so a failure to open the file
    ''' propagates to the caller.
    ''' </summary>
    Private Sub scriviLogStampa(ByVal testo As String)

        Dim wrText As System.IO.StreamWriter
        wrText = My.Computer.FileSystem.OpenTextFileWriter(nomefileLog, True)
        wrText.WriteLine(testo)
        wrText.Close()
    End Sub
    ''' <summary>
    ''' Deletes files in the top level of cartella whose names begin with testo; StartsWith(String)
    ''' is case-sensitive and culture-aware. Under On Error Resume Next, a missing folder deletes
    ''' nothing, and a file that cannot be deleted is skipped while the loop moves on to the next
    ''' one.
    ''' </summary>
    Private Sub cancellaFileCheInizianoCon(ByVal cartella As String, ByVal testo As String)
        On Error Resume Next
        Dim dirInfo As New System.IO.DirectoryInfo(cartella)
        Dim fileInfos() As System.IO.FileInfo
        Dim fileInfo As System.IO.FileInfo
        fileInfos = dirInfo.GetFiles()
        For Each fileInfo In fileInfos
            If fileInfo.Name.StartsWith(testo) Then fileInfo.Delete()
        Next
    End Sub
    ''' <summary>
    ''' ShowDialog blocks the calling thread until the form is closed from elsewhere, so the work
    ''' being reported must run on another thread. The marquee bar and the disabled cancel button
    ''' give no progress or abort. The Using block disposes the form once the dialog returns.
    ''' </summary>
    Private Sub mostraProgressThread()
        Using fr As New frmStatus
            fr.Stato = "Stampa in corso..."
            fr.StatoVisibile = True
            fr.AnnullaAbilitato = False
            fr.RendiMarquee()
            fr.BringToFront()
            fr.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Selects where Calcola_ConsolidaRisultati reads fuel factors: DIAGNOSI uses the building's
    ''' used fuels, and DIAGNOSI_DINAMICA falls through to the per-category lookup.
    ''' </summary>
    Public Enum E_TIPO_STAMPA As Integer
        DIAGNOSI = 0
        DIAGNOSI_DINAMICA = 1
    End Enum

End Class

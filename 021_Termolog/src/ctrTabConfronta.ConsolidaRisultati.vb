' Computes the energy, consumption, cost and payback figures that compare the two states of one
' Scenario, and writes every result back onto that Scenario object. A single shared method does
' all the work. It rescales the scenario's energy quantities by 3.6 and gathers per-fuel divisors,
' unit costs, rates and unit labels, either from the building's used fuels (diagnosis mode) or
' from per-category lookups. It then derives per-fuel consumptions and costs, their
' first-minus-second differences, the totals and a payback time. When the optional results and
' comparison controls are passed in, it also pushes the scenario names and unit labels into them.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.GridDropDownGrid

Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports Syncfusion.Windows.Forms
Imports System.Math
Imports DevComponents.DotNetBar

Imports TERMOLOG.UI
Imports VB = Microsoft.VisualBasic
Imports TXTextControl
Imports Newtonsoft.Json
Partial Public Class ctrTabConfronta
	Inherits System.Windows.Forms.UserControl
	''' <summary>
	''' Call this once for each freshly filled scenario: QP_HW, Qhw and Qw are divided by 3.6 in
	''' place, so a second call on the same object divides them again. Every difference is computed
	''' as first state minus second, so a positive value means the second state uses or costs less.
	''' With diagnosi True, fuel data comes from the fuels in use for ClGlobal.edificio; otherwise
	''' it comes from per-category lookups, and the GPL halving rule can apply.
	''' </summary>
	Public Shared Sub Calcola_ConsolidaRisultati(ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario, ByVal diagnosi As Boolean, Optional ByRef CtrRisultatiConfronta1 As ctrRisultatiConfronta = Nothing, Optional ByRef CtrConfrontaConfronta1 As ctrConfrontaConfronta = Nothing)
		' NB: TUTTI GLI UM A QUESTO PUNTO SONO IN Kwh, salva alcuni in Mj

		' 07-04-13
		On Error Resume Next

		' Because of On Error Resume Next above, any runtime error here continues at the next
		' statement, including a Nothing scenario or a failing lookup. Results can therefore be
		' left partly computed with no exception reaching the caller. These consumption unit
		' labels, one per fuel category, are the values handed to both optional controls.
		Dim U_B_Solida As String = ""
		Dim U_EnergiaElettrica As String = ""
		Dim U_Gas As String = ""
		Dim U_Gasolio As String = ""
		Dim U_GPL As String = ""
		Dim U_OlioComb As String = ""
		Dim U_Teleriscaldamento As String = ""
		Dim U_Carbone As String = ""
		Dim U_Biomassa_liquida_o_gassosa As String = ""
		Dim U_Rifiuti_solidi_urbani As String = ""
		Dim U_Teleraffrescamento As String = ""

		' The display names come from the results control only; without that control Targa1 and
		' Targa2 keep whatever they already held.
		If Not (IsNothing(CtrRisultatiConfronta1)) Then
			pScenarioSelezionatoDallUtente.Targa1 = CtrRisultatiConfronta1.p_NomePrima
			pScenarioSelezionatoDallUtente.Targa2 = CtrRisultatiConfronta1.p_NomeDopo
		End If

		' W and FEN are written to separate fields from their sources Qt and Q, so repeating these
		' lines gives the same result. Example: Qt1 = 360 and Qt2 = 180 give W1 = 100, W2 = 50 and
		' WDif = 50.
		pScenarioSelezionatoDallUtente.W1 = pScenarioSelezionatoDallUtente.Qt1 / 3.6 ' da kwh a mwh
		pScenarioSelezionatoDallUtente.W2 = pScenarioSelezionatoDallUtente.Qt2 / 3.6 ' da kwh a mwh
		pScenarioSelezionatoDallUtente.WDif = pScenarioSelezionatoDallUtente.W1 - pScenarioSelezionatoDallUtente.W2

		' FENDif follows the same first-minus-second rule as WDif, so it is positive when the
		' first state has the larger Q.
		pScenarioSelezionatoDallUtente.FEN1 = pScenarioSelezionatoDallUtente.Q1 / 3.6 ' da kwh a mwh
		pScenarioSelezionatoDallUtente.FEN2 = pScenarioSelezionatoDallUtente.Q2 / 3.6 ' da kwh a mwh
		pScenarioSelezionatoDallUtente.FENDif = pScenarioSelezionatoDallUtente.FEN1 - pScenarioSelezionatoDallUtente.FEN2

		' Unlike the lines above, these overwrite their own source fields, so the division
		' compounds on a repeated call: 36 becomes 10, then about 2.78.
		pScenarioSelezionatoDallUtente.QP_HW1 = pScenarioSelezionatoDallUtente.QP_HW1 / 3.6 ' da kwh a mwh
		pScenarioSelezionatoDallUtente.QP_HW2 = pScenarioSelezionatoDallUtente.QP_HW2 / 3.6 ' da kwh a mwh

		' Same in-place division as QP_HW, with the same one-call-only rule.
		pScenarioSelezionatoDallUtente.Qhw1 = pScenarioSelezionatoDallUtente.Qhw1 / 3.6 ' da kwh a mwh
		pScenarioSelezionatoDallUtente.Qhw2 = pScenarioSelezionatoDallUtente.Qhw2 / 3.6 ' da kwh a mwh

		pScenarioSelezionatoDallUtente.Qw1 = pScenarioSelezionatoDallUtente.Qw1 / 3.6 ' da kwh a mwh
		pScenarioSelezionatoDallUtente.Qw2 = pScenarioSelezionatoDallUtente.Qw2 / 3.6 ' da kwh a mwh

		' EPI values are not rescaled; only their difference is stored.
		pScenarioSelezionatoDallUtente.EPIDif = pScenarioSelezionatoDallUtente.EPI1 - pScenarioSelezionatoDallUtente.EPI2

		' CONSUMI E COSTI
		' SCENARIO 1

		' Nuova gestione consumi-costi con lista di combustibili - 16/04/2016
		Dim Kg As Double
		' These are per-category divisors, named after their unit. Each starts at 0 and is read
		' after the lookups below. A 0 divisor both skips that fuel's consumption step and removes
		' the fuel from the consumption totals.
		Dim Mc As Double
		Dim Kwh As Double
		Dim L_Gasolio As Double
		Dim Kg_GPL As Double
		Dim L_OlioComb As Double
		Dim Kwh_Telerisc As Double
		Dim Kwh_Telerefr As Double
		Dim Kg_Carbone As Double
		Dim Kg_BiomassaLiq As Double
		Dim Kg_Rifiuti As Double
		' Unit costs per category. Each per-fuel consumption is multiplied by its matching cost to
		' give that fuel's cost for each state.
		Dim Costo_Biomassa As Double
		Dim Costo_ENE As Double
		Dim Costo_Gas As Double
		Dim Costo_Gasolio As Double
		Dim Costo_GPL As Double
		Dim Costo_OlioComb As Double
		Dim Costo_Telerisc As Double
		Dim Costo_Telerefr As Double
		Dim Costo_Carbone As Double
		Dim Costo_BiomassaLiq As Double
		Dim Costo_Rifiuti As Double
		' Rates that are only copied into the scenario's TassoCosto fields near the end; no
		' calculation in this method reads them.
		Dim TC_Biomassa As Double
		Dim TC_ENE As Double
		Dim TC_Gas As Double
		Dim TC_Gasolio As Double
		Dim TC_GPL As Double
		Dim TC_OlioComb As Double
		Dim TC_Telerisc As Double
		Dim TC_Telerefr As Double
		Dim TC_Carbone As Double
		Dim TC_BiomassaLiq As Double
		Dim TC_Rifiuti As Double

		' Cost unit labels passed to the lookups. Here they are only turned into "-" when blank;
		' they are not sent to either control.
		Dim U_C_Biomassa As String = ""
		Dim U_C_ENE As String = ""
		Dim U_C_Gas As String = ""
		Dim U_C_Gasolio As String = ""
		Dim U_C_GPL As String = ""
		Dim U_C_OlioComb As String = ""
		Dim U_C_Telerisc As String = ""
		Dim U_C_Carbone As String = ""
		Dim U_C_BiomassaLiq As String = ""
		Dim U_C_Rifiuti As String = ""
		Dim U_C_Telerefr As String = ""
		' Set only in the non-diagnosis branch; when True, both GPL costs are halved.
		Dim Ridotto_del_50 As Boolean = False

		If diagnosi Then
			'prendo i combustibili usati per il caricamento dei tassi di conversione

			Dim lista As New clCollezioneCombustibili
			' Loads the fuels in use for the current global building. The loop then fills only the
			' categories that appear in the list, so a category with no used fuel keeps a 0
			' divisor, a 0 cost and a blank label, which later becomes "-".
			lista.CaricaCombustibiliUsati(ClGlobal.edificio, True, True, True)
			For Each c As clCombustibile In lista
				' The fuel's parameters go through the diagnosis form before its data is read, so
				' the values extracted in the Select reflect that call rather than the fuel as
				' first loaded.
				frmDiagnosi.sostituisciParametriCombustibile(c)
				' The same locals are passed for every fuel of a category. If two used fuels share
				' a category, whatever the later call leaves is what the rest of the method uses.
				' Categories not listed in this Select are ignored.
				Select Case c.Categoria
					Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida
						Archivi.clCombustibile.informazioniCategoriaNew(c, Kg, U_C_Biomassa, Costo_Biomassa, U_B_Solida, TC_Biomassa)
					Case Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica
						Archivi.clCombustibile.informazioniCategoriaNew(c, Kwh, U_C_ENE, Costo_ENE, U_EnergiaElettrica, TC_ENE)
					Case Archivi.clCombustibile.E_CATEGORIA.Gas_naturale
						Archivi.clCombustibile.informazioniCategoriaNew(c, Mc, U_C_Gas, Costo_Gas, U_Gas, TC_Gas)
					Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO
						Archivi.clCombustibile.informazioniCategoriaNew(c, L_Gasolio, U_C_Gasolio, Costo_Gasolio, U_Gasolio, TC_Gasolio)
					Case Archivi.clCombustibile.E_CATEGORIA.GPL
						Archivi.clCombustibile.informazioniCategoriaNew(c, Kg_GPL, U_C_GPL, Costo_GPL, U_GPL, TC_GPL)
					Case Archivi.clCombustibile.E_CATEGORIA.Olio_combustibile
						Archivi.clCombustibile.informazioniCategoriaNew(c, L_OlioComb, U_C_OlioComb, Costo_OlioComb, U_OlioComb, TC_OlioComb)
					Case Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento
						Archivi.clCombustibile.informazioniCategoriaNew(c, Kwh_Telerisc, U_C_Telerisc, Costo_Telerisc, U_Teleriscaldamento, TC_Telerisc)
					Case Archivi.clCombustibile.E_CATEGORIA.Carbone
						Archivi.clCombustibile.informazioniCategoriaNew(c, Kg_Carbone, U_C_Carbone, Costo_Carbone, U_Carbone, TC_Carbone)
					Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
						Archivi.clCombustibile.informazioniCategoriaNew(c, Kg_BiomassaLiq, U_C_BiomassaLiq, Costo_BiomassaLiq, U_Biomassa_liquida_o_gassosa, TC_BiomassaLiq)
					Case Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
						Archivi.clCombustibile.informazioniCategoriaNew(c, Kg_Rifiuti, U_C_Rifiuti, Costo_Rifiuti, U_Rifiuti_solidi_urbani, TC_Rifiuti)
					Case Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento
						Archivi.clCombustibile.informazioniCategoriaNew(c, Kwh_Telerefr, U_C_Telerefr, Costo_Telerefr, U_Teleraffrescamento, TC_Telerefr)
				End Select
			Next
		Else
			' This path makes one lookup per category, for all eleven categories, each with the
			' same trailing False, 0 arguments, whether or not the building uses that fuel.
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, Kg, U_C_Biomassa, Costo_Biomassa, U_B_Solida, TC_Biomassa, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, Kwh, U_C_ENE, Costo_ENE, U_EnergiaElettrica, TC_ENE, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, Mc, U_C_Gas, Costo_Gas, U_Gas, TC_Gas, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.GASOLIO, L_Gasolio, U_C_Gasolio, Costo_Gasolio, U_Gasolio, TC_Gasolio, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.GPL, Kg_GPL, U_C_GPL, Costo_GPL, U_GPL, TC_GPL, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Olio_combustibile, L_OlioComb, U_C_OlioComb, Costo_OlioComb, U_OlioComb, TC_OlioComb, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento, Kwh_Telerisc, U_C_Telerisc, Costo_Telerisc, U_Teleriscaldamento, TC_Telerisc, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Carbone, Kg_Carbone, U_C_Carbone, Costo_Carbone, U_Carbone, TC_Carbone, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, Kg_BiomassaLiq, U_C_BiomassaLiq, Costo_BiomassaLiq, U_Biomassa_liquida_o_gassosa, TC_BiomassaLiq, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, Kg_Rifiuti, U_C_Rifiuti, Costo_Rifiuti, U_Rifiuti_solidi_urbani, TC_Rifiuti, False, 0)
			Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento, Kwh_Telerefr, U_C_Telerefr, Costo_Telerefr, U_Teleraffrescamento, TC_Telerefr, False, 0)

			' This line must run before U_GPL is reassigned below. It compares the GPL label the
			' lookup left in U_GPL with the category's default consumption unit, and a mismatch
			' turns on the 50% GPL cost reduction. After the reassignment it would compare the
			' default against a second read of the same default.
			Ridotto_del_50 = U_GPL <> Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.GPL)
			' The consumption labels are then overwritten with the category defaults, so in this
			' branch the labels the lookups produced are not the ones passed to the controls.
			U_B_Solida = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida)
			U_EnergiaElettrica = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica)
			U_Gas = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale)
			U_Gasolio = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.GASOLIO)
			U_GPL = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.GPL)
			U_OlioComb = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.Olio_combustibile)
			U_Teleriscaldamento = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento)
			U_Carbone = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.Carbone)
			U_Biomassa_liquida_o_gassosa = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)
			U_Rifiuti_solidi_urbani = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani)
			U_Teleraffrescamento = Archivi.clCombustibile.UM_Consumo_PerCategoria(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento)

		End If

		' A blank label becomes "-", so an unused category carries a dash rather than an empty
		' string; cost labels first, then consumption labels.
		If U_C_Biomassa = "" Then U_C_Biomassa = "-"
		If U_C_ENE = "" Then U_C_ENE = "-"
		If U_C_Gas = "" Then U_C_Gas = "-"
		If U_C_Gasolio = "" Then U_C_Gasolio = "-"
		If U_C_GPL = "" Then U_C_GPL = "-"
		If U_C_OlioComb = "" Then U_C_OlioComb = "-"
		If U_C_Telerisc = "" Then U_C_Telerisc = "-"
		If U_C_Carbone = "" Then U_C_Carbone = "-"
		If U_C_BiomassaLiq = "" Then U_C_BiomassaLiq = "-"
		If U_C_Rifiuti = "" Then U_C_Rifiuti = "-"
		If U_C_Telerefr = "" Then U_C_Telerefr = "-"

		If U_B_Solida = "" Then U_B_Solida = "-"
		If U_EnergiaElettrica = "" Then U_EnergiaElettrica = "-"
		If U_Gas = "" Then U_Gas = "-"
		If U_Gasolio = "" Then U_Gasolio = "-"
		If U_GPL = "" Then U_GPL = "-"
		If U_OlioComb = "" Then U_OlioComb = "-"
		If U_Teleriscaldamento = "" Then U_Teleriscaldamento = "-"
		If U_Carbone = "" Then U_Carbone = "-"
		If U_Biomassa_liquida_o_gassosa = "" Then U_Biomassa_liquida_o_gassosa = "-"
		If U_Rifiuti_solidi_urbani = "" Then U_Rifiuti_solidi_urbani = "-"
		If U_Teleraffrescamento = "" Then U_Teleraffrescamento = "-"

		' Both controls receive the same eleven consumption labels. Either control may be Nothing
		' and is then skipped.
		If Not IsNothing(CtrRisultatiConfronta1) Then
			CtrRisultatiConfronta1.pUM_Biomassa_solida = U_B_Solida
			CtrRisultatiConfronta1.pUM_EnergiaElettrica = U_EnergiaElettrica
			CtrRisultatiConfronta1.pUM_Gas = U_Gas
			CtrRisultatiConfronta1.pUM_Gasolio = U_Gasolio
			CtrRisultatiConfronta1.pUM_GPL = U_GPL
			CtrRisultatiConfronta1.pUM_OlioComb = U_OlioComb
			CtrRisultatiConfronta1.pUM_Teleriscaldamento = U_Teleriscaldamento
			CtrRisultatiConfronta1.pUM_Carbone = U_Carbone
			CtrRisultatiConfronta1.pUM_Biomassa_liquida_o_gassosa = U_Biomassa_liquida_o_gassosa
			CtrRisultatiConfronta1.pUM_Rifiuti_solidi_urbani = U_Rifiuti_solidi_urbani
			CtrRisultatiConfronta1.pUM_Teleraffrescamento = U_Teleraffrescamento
		End If

		If Not IsNothing(CtrConfrontaConfronta1) Then
			' Only the comparison control is told which mode produced the figures.
			CtrConfrontaConfronta1.Diagnosi = diagnosi
			CtrConfrontaConfronta1.pUM_Biomassa_solida = U_B_Solida
			CtrConfrontaConfronta1.pUM_EnergiaElettrica = U_EnergiaElettrica
			CtrConfrontaConfronta1.pUM_Gas = U_Gas
			CtrConfrontaConfronta1.pUM_Gasolio = U_Gasolio
			CtrConfrontaConfronta1.pUM_GPL = U_GPL
			CtrConfrontaConfronta1.pUM_OlioComb = U_OlioComb
			CtrConfrontaConfronta1.pUM_Teleriscaldamento = U_Teleriscaldamento
			CtrConfrontaConfronta1.pUM_Carbone = U_Carbone
			CtrConfrontaConfronta1.pUM_Biomassa_liquida_o_gassosa = U_Biomassa_liquida_o_gassosa
			CtrConfrontaConfronta1.pUM_Rifiuti_solidi_urbani = U_Rifiuti_solidi_urbani
			CtrConfrontaConfronta1.pUM_Teleraffrescamento = U_Teleraffrescamento
		End If

		' The energy value is divided by 3.6 and then by the category divisor, but only when that
		' divisor is positive. Example: Qp_Gas1 = 36 and Mc = 10 give 36 / 3.6 / 10 = 1. With a 0
		' divisor the field is not reset; it keeps whatever value it already held.
		If Kg > 0 Then pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1 = pScenarioSelezionatoDallUtente.Qp_BiomassaSolida1 / 3.6 / Kg  ' da Mj a mc   1 Mj = 0,000277777777778 kwh
		' Electricity, district heating, district cooling and waste use no divisor and no guard.
		' They are always written, even when their lookups filled nothing.
		pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1 = pScenarioSelezionatoDallUtente.Qp_EnergiaElettrica1 / 3.6 ' da Mj a kwh
		If Mc > 0 Then pScenarioSelezionatoDallUtente.Consumo_Gas1 = pScenarioSelezionatoDallUtente.Qp_Gas1 / 3.6 / Mc
		If L_Gasolio > 0 Then pScenarioSelezionatoDallUtente.Consumo_Gasolio1 = pScenarioSelezionatoDallUtente.Qp_Gasolio1 / 3.6 / L_Gasolio
		If Kg_GPL > 0 Then pScenarioSelezionatoDallUtente.Consumo_GPL1 = pScenarioSelezionatoDallUtente.Qp_GPL1 / 3.6 / Kg_GPL
		If L_OlioComb > 0 Then pScenarioSelezionatoDallUtente.Consumo_OlioComb1 = pScenarioSelezionatoDallUtente.Qp_OlioComb1 / 3.6 / L_OlioComb
		' District heating and cooling are treated like electricity: the 3.6 division alone gives
		' their consumption.
		pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1 = pScenarioSelezionatoDallUtente.Qp_Teleriscaldamento1 / 3.6
		pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1 = pScenarioSelezionatoDallUtente.Qp_Teleraffrescamento1 / 3.6
		If Kg_Carbone > 0 Then pScenarioSelezionatoDallUtente.Consumo_Carbone1 = pScenarioSelezionatoDallUtente.Qp_Carbone1 / 3.6 / Kg_Carbone
		' Waste also takes only the 3.6 division, even though a Kg_Rifiuti divisor is looked up;
		' that divisor is used nowhere in this method.
		pScenarioSelezionatoDallUtente.Consumo_Rifiuti1 = pScenarioSelezionatoDallUtente.Qp_Rifiuti1 / 3.6
		If Kg_BiomassaLiq > 0 Then pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1 = pScenarioSelezionatoDallUtente.Qp_BiomassaLiquida1 / 3.6 / Kg_BiomassaLiq

		' SCENARIO 2
		If Kg > 0 Then pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2 = pScenarioSelezionatoDallUtente.Qp_BiomassaSolida2 / 3.6 / Kg
		' The second state follows the same pattern. The guarded lines share the first state's
		' divisors, so a category skipped for the first state is skipped here too.
		pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2 = pScenarioSelezionatoDallUtente.Qp_EnergiaElettrica2 / 3.6
		If Mc > 0 Then pScenarioSelezionatoDallUtente.Consumo_Gas2 = pScenarioSelezionatoDallUtente.Qp_Gas2 / 3.6 / Mc
		If L_Gasolio > 0 Then pScenarioSelezionatoDallUtente.Consumo_Gasolio2 = pScenarioSelezionatoDallUtente.Qp_Gasolio2 / 3.6 / L_Gasolio
		If Kg_GPL > 0 Then pScenarioSelezionatoDallUtente.Consumo_GPL2 = pScenarioSelezionatoDallUtente.Qp_GPL2 / 3.6 / Kg_GPL
		If L_OlioComb > 0 Then pScenarioSelezionatoDallUtente.Consumo_OlioComb2 = pScenarioSelezionatoDallUtente.Qp_OlioComb2 / 3.6 / L_OlioComb
		pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2 = pScenarioSelezionatoDallUtente.Qp_Teleriscaldamento2 / 3.6
		pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2 = pScenarioSelezionatoDallUtente.Qp_Teleraffrescamento2 / 3.6
		If Kg_Carbone > 0 Then pScenarioSelezionatoDallUtente.Consumo_Carbone2 = pScenarioSelezionatoDallUtente.Qp_Carbone2 / 3.6 / Kg_Carbone
		pScenarioSelezionatoDallUtente.Consumo_Rifiuti2 = pScenarioSelezionatoDallUtente.Qp_Rifiuti2 / 3.6
		If Kg_BiomassaLiq > 0 Then pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2 = pScenarioSelezionatoDallUtente.Qp_BiomassaLiquida2 / 3.6 / Kg_BiomassaLiq

		' DIFFERENZE CONSUMI
		pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida_Dif = pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1 _
																			 - pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2
		' Each per-fuel difference is first minus second. A field skipped above still takes part,
		' with whatever value it already held.
		pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica_Dif = pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1 _
																					 - pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2
		pScenarioSelezionatoDallUtente.Consumo_Gas_Dif = pScenarioSelezionatoDallUtente.Consumo_Gas1 _
																		 - pScenarioSelezionatoDallUtente.Consumo_Gas2
		pScenarioSelezionatoDallUtente.Consumo_Gasolio_Dif = pScenarioSelezionatoDallUtente.Consumo_Gasolio1 _
																			  - pScenarioSelezionatoDallUtente.Consumo_Gasolio2
		pScenarioSelezionatoDallUtente.Consumo_GPL_Dif = pScenarioSelezionatoDallUtente.Consumo_GPL1 _
																		 - pScenarioSelezionatoDallUtente.Consumo_GPL2
		pScenarioSelezionatoDallUtente.Consumo_OlioComb_Dif = pScenarioSelezionatoDallUtente.Consumo_OlioComb1 _
																				   - pScenarioSelezionatoDallUtente.Consumo_OlioComb2
		pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento_Dif = pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1 _
																							 - pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2
		pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento_Dif = pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1 _
																							 - pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2
		pScenarioSelezionatoDallUtente.Consumo_Carbone_Dif = pScenarioSelezionatoDallUtente.Consumo_Carbone1 _
																				   - pScenarioSelezionatoDallUtente.Consumo_Carbone2
		pScenarioSelezionatoDallUtente.Consumo_Rifiuti_Dif = pScenarioSelezionatoDallUtente.Consumo_Rifiuti1 _
																				   - pScenarioSelezionatoDallUtente.Consumo_Rifiuti2
		pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida_Dif = pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1 _
																				   - pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2

		' Totali consumi
		pScenarioSelezionatoDallUtente.Consumo1 = pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1 * Kg + pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1 +
			pScenarioSelezionatoDallUtente.Consumo_Gas1 * Mc + pScenarioSelezionatoDallUtente.Consumo_Gasolio1 * L_Gasolio + pScenarioSelezionatoDallUtente.Consumo_GPL1 * Kg_GPL +
			pScenarioSelezionatoDallUtente.Consumo_OlioComb1 * L_OlioComb + pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1 + pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1 +
			pScenarioSelezionatoDallUtente.Consumo_Carbone1 * Kg_Carbone + pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1 * Kg_BiomassaLiq + pScenarioSelezionatoDallUtente.Consumo_Rifiuti1

		' As in Consumo1 just above, each guarded consumption is multiplied back by its divisor,
		' so the term returns to the 3.6-divided energy and a category with a 0 divisor adds 0.
		' Example: Consumo_Gas1 = 1 with Mc = 10 adds 10, that is 36 / 3.6. Unguarded categories
		' are added as they are.
		pScenarioSelezionatoDallUtente.Consumo2 = pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2 * Kg + pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2 +
			pScenarioSelezionatoDallUtente.Consumo_Gas2 * Mc + pScenarioSelezionatoDallUtente.Consumo_Gasolio2 * L_Gasolio + pScenarioSelezionatoDallUtente.Consumo_GPL2 * Kg_GPL +
			pScenarioSelezionatoDallUtente.Consumo_OlioComb2 * L_OlioComb + pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2 + pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2 +
			pScenarioSelezionatoDallUtente.Consumo_Carbone2 * Kg_Carbone + pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2 * Kg_BiomassaLiq + pScenarioSelezionatoDallUtente.Consumo_Rifiuti2

		' Built from the per-fuel differences with the same weights, so it equals Consumo1 minus
		' Consumo2.
		pScenarioSelezionatoDallUtente.ConsumoDif = pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida_Dif * Kg + pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica_Dif +
			pScenarioSelezionatoDallUtente.Consumo_Gas_Dif * Mc + pScenarioSelezionatoDallUtente.Consumo_Gasolio_Dif * L_Gasolio + pScenarioSelezionatoDallUtente.Consumo_GPL_Dif * Kg_GPL +
			pScenarioSelezionatoDallUtente.Consumo_OlioComb_Dif * L_OlioComb + pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento_Dif + pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento_Dif +
			pScenarioSelezionatoDallUtente.Consumo_Carbone_Dif * Kg_Carbone + pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida_Dif * Kg_BiomassaLiq + pScenarioSelezionatoDallUtente.Consumo_Rifiuti_Dif

		' COSTI

		' SCENARIO 1
		pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1 = pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1 * Costo_Biomassa
		' Each cost is the per-fuel consumption times the unit cost, without the divisor used in
		' the totals. Example: Consumo_Gas1 = 1 at Costo_Gas = 0.8 gives 0.8.
		pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1 = pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1 * Costo_ENE
		pScenarioSelezionatoDallUtente.Costo_Gas1 = pScenarioSelezionatoDallUtente.Consumo_Gas1 * Costo_Gas
		pScenarioSelezionatoDallUtente.Costo_Gasolio1 = pScenarioSelezionatoDallUtente.Consumo_Gasolio1 * Costo_Gasolio
		' IIf picks 0.5 when Ridotto_del_50 is set. Example: a consumption of 100 at a cost of 2
		' gives 100 instead of 200. In diagnosis mode the flag stays False, so no halving happens.
		pScenarioSelezionatoDallUtente.Costo_GPL1 = pScenarioSelezionatoDallUtente.Consumo_GPL1 * Costo_GPL * IIf(Ridotto_del_50, 0.5, 1.0)
		pScenarioSelezionatoDallUtente.Costo_OlioComb1 = pScenarioSelezionatoDallUtente.Consumo_OlioComb1 * Costo_OlioComb
		pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1 = pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1 * Costo_Telerisc
		pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1 = pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1 * Costo_Telerefr
		pScenarioSelezionatoDallUtente.Costo_Carbone1 = pScenarioSelezionatoDallUtente.Consumo_Carbone1 * Costo_Carbone
		pScenarioSelezionatoDallUtente.Costo_Rifiuti1 = pScenarioSelezionatoDallUtente.Consumo_Rifiuti1 * Costo_Rifiuti
		pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1 = pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1 * Costo_BiomassaLiq

		' SCENARIO 2
		pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2 = pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2 * Costo_Biomassa
		' The second state uses the same unit costs and the same GPL factor as the first, so cost
		' differences come only from consumption differences.
		pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2 = pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2 * Costo_ENE
		pScenarioSelezionatoDallUtente.Costo_Gas2 = pScenarioSelezionatoDallUtente.Consumo_Gas2 * Costo_Gas
		pScenarioSelezionatoDallUtente.Costo_Gasolio2 = pScenarioSelezionatoDallUtente.Consumo_Gasolio2 * Costo_Gasolio
		pScenarioSelezionatoDallUtente.Costo_GPL2 = pScenarioSelezionatoDallUtente.Consumo_GPL2 * Costo_GPL * IIf(Ridotto_del_50, 0.5, 1.0)
		pScenarioSelezionatoDallUtente.Costo_OlioComb2 = pScenarioSelezionatoDallUtente.Consumo_OlioComb2 * Costo_OlioComb
		pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2 = pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2 * Costo_Telerisc
		pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2 = pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2 * Costo_Telerefr
		pScenarioSelezionatoDallUtente.Costo_Carbone2 = pScenarioSelezionatoDallUtente.Consumo_Carbone2 * Costo_Carbone
		pScenarioSelezionatoDallUtente.Costo_Rifiuti2 = pScenarioSelezionatoDallUtente.Consumo_Rifiuti2 * Costo_Rifiuti
		pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2 = pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2 * Costo_BiomassaLiq

		' DIFFERENZE COSTI
		pScenarioSelezionatoDallUtente.Costo_BiomassaSolida_Dif = pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1 _
																	   - pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2
		' Cost differences are first minus second; a positive value is a saving of the second
		' state for that fuel.
		pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica_Dif = pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1 _
																			- pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2
		pScenarioSelezionatoDallUtente.Costo_Gas_Dif = pScenarioSelezionatoDallUtente.Costo_Gas1 _
															   - pScenarioSelezionatoDallUtente.Costo_Gas2
		pScenarioSelezionatoDallUtente.Costo_Gasolio_Dif = pScenarioSelezionatoDallUtente.Costo_Gasolio1 _
																	- pScenarioSelezionatoDallUtente.Costo_Gasolio2
		pScenarioSelezionatoDallUtente.Costo_GPL_Dif = pScenarioSelezionatoDallUtente.Costo_GPL1 _
															   - pScenarioSelezionatoDallUtente.Costo_GPL2
		pScenarioSelezionatoDallUtente.Costo_OlioComb_Dif = pScenarioSelezionatoDallUtente.Costo_OlioComb1 _
																		 - pScenarioSelezionatoDallUtente.Costo_OlioComb2
		pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento_Dif = pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1 _
																			   - pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2
		pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento_Dif = pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1 _
																			   - pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2
		pScenarioSelezionatoDallUtente.Costo_Carbone_Dif = pScenarioSelezionatoDallUtente.Costo_Carbone1 _
																		 - pScenarioSelezionatoDallUtente.Costo_Carbone2
		pScenarioSelezionatoDallUtente.Costo_Rifiuti_Dif = pScenarioSelezionatoDallUtente.Costo_Rifiuti1 _
																		 - pScenarioSelezionatoDallUtente.Costo_Rifiuti2
		pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida_Dif = pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1 _
																		 - pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2

		' Totali costi
		pScenarioSelezionatoDallUtente.TassoCosto_BiomassaSolida = TC_Biomassa
		' These fields only record the rates from the lookups for later readers; none of the
		' totals below use them.
		pScenarioSelezionatoDallUtente.TassoCosto_EnergiaElettrica = TC_ENE
		pScenarioSelezionatoDallUtente.TassoCosto_GAS = TC_Gas
		pScenarioSelezionatoDallUtente.TassoCosto_Gasolio = TC_Gasolio
		pScenarioSelezionatoDallUtente.TassoCosto_GPL = TC_GPL
		pScenarioSelezionatoDallUtente.TassoCosto_OlioComb = TC_OlioComb
		pScenarioSelezionatoDallUtente.TassoCosto_Teleriscaldamento = TC_Telerisc
		pScenarioSelezionatoDallUtente.TassoCosto_Teleraffrescamento = TC_Telerefr

		pScenarioSelezionatoDallUtente.TassoCosto_Carbone = TC_Carbone
		pScenarioSelezionatoDallUtente.TassoCosto_Rifiuti = TC_Rifiuti
		pScenarioSelezionatoDallUtente.TassoCosto_BiomassaLiquida = TC_BiomassaLiq
		' Costo1 and Costo2 are plain sums of the eleven per-fuel costs. CostoDif is summed from
		' the per-fuel differences, so it equals Costo1 minus Costo2.
		pScenarioSelezionatoDallUtente.Costo1 = pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1 + pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1 +
		pScenarioSelezionatoDallUtente.Costo_Gas1 + pScenarioSelezionatoDallUtente.Costo_Gasolio1 + pScenarioSelezionatoDallUtente.Costo_GPL1 + pScenarioSelezionatoDallUtente.Costo_OlioComb1 +
		pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1 + pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1 + pScenarioSelezionatoDallUtente.Costo_Carbone1 + pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1 + pScenarioSelezionatoDallUtente.Costo_Rifiuti1
		pScenarioSelezionatoDallUtente.Costo2 = pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2 + pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2 +
		pScenarioSelezionatoDallUtente.Costo_Gas2 + pScenarioSelezionatoDallUtente.Costo_Gasolio2 + pScenarioSelezionatoDallUtente.Costo_GPL2 + pScenarioSelezionatoDallUtente.Costo_OlioComb2 +
		pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2 + pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2 + pScenarioSelezionatoDallUtente.Costo_Carbone2 + pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2 + pScenarioSelezionatoDallUtente.Costo_Rifiuti2
		pScenarioSelezionatoDallUtente.CostoDif = pScenarioSelezionatoDallUtente.Costo_BiomassaSolida_Dif + pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica_Dif +
		pScenarioSelezionatoDallUtente.Costo_Gas_Dif + pScenarioSelezionatoDallUtente.Costo_Gasolio_Dif + pScenarioSelezionatoDallUtente.Costo_GPL_Dif + pScenarioSelezionatoDallUtente.Costo_OlioComb_Dif +
		pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento_Dif + pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento_Dif + pScenarioSelezionatoDallUtente.Costo_Carbone_Dif + pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida_Dif + pScenarioSelezionatoDallUtente.Costo_Rifiuti_Dif

		' Tempo di ammortamento dell'intervento
		If pScenarioSelezionatoDallUtente.CostoDif > 0 Then
			' Payback divides the scenario's Costo, which this method does not set, by CostoDif.
			' Example: Costo = 10000 and CostoDif = 2000 give the text "5.0" followed by the years
			' resource, and 5 as the number. Format uses the current culture's decimal separator.
			pScenarioSelezionatoDallUtente.TempoAmmortamento = Format(pScenarioSelezionatoDallUtente.Costo / pScenarioSelezionatoDallUtente.CostoDif, "0.0") & My.Resources.Resources._anni
			' The numeric payback repeats the same division unrounded, so it can differ from the
			' one-decimal text, for example 4.96 against "5.0".
			pScenarioSelezionatoDallUtente.TempoAmmortamento_numerico = pScenarioSelezionatoDallUtente.Costo / pScenarioSelezionatoDallUtente.CostoDif
		Else
			' When CostoDif is zero or negative, the guard avoids a division by zero or a negative
			' payback, and the not-computable resource text is stored instead.
			pScenarioSelezionatoDallUtente.TempoAmmortamento = My.Resources.Resources.non_calcolabile
			' A numeric 0 here means not computable, not an immediate payback; any reader of this
			' field must check CostoDif or the text to tell the two apart.
			pScenarioSelezionatoDallUtente.TempoAmmortamento_numerico = 0
		End If

	End Sub
End Class

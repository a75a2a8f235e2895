' Builds certification totals from per-service calculation results and chooses a certification
' path from how heating and cooling are served. One routine adds a calculation unit's energy
' results, scaled by a coefficient, into the matching _W fields of a certification output object.
' Another writes those same fields as "name: value" lines for inspection. Epix5_Certificazione_C
' picks one of four cases from the building's centralized-heating and centralized-cooling flags,
' then runs it either for the whole building or once per property unit. All three routines run
' under On Error Resume Next, so a failing statement is skipped rather than stopping the routine.
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.Windows.Forms.Themes
Imports System.Drawing.Drawing2D
Imports Syncfusion.XlsIO.Interfaces
Imports System.Drawing.Text
Imports Syncfusion.Windows.Forms
Imports System.Security.AccessControl
Imports TERMOLOG.Strumenti
Imports DevComponents.AdvTree
Imports ww.Dati
Imports System.Windows.Interop
Imports System.Data.SqlTypes
Imports TERMOLOG.Archivi.clCertificazione_OUTPUT
Imports TERMOLOG.Moduli.Servizi
Imports DevComponents.Diagram.Core.Pathfinding
Imports Newtonsoft.Json.Linq


Partial Public Class cl11300_2017
	Inherits cl11300

#Region "Epix5"
	''' <summary>
	''' 13.10.22
	''' </summary>
	Private Function Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare_TxT(ByRef Certificazione As clCertificazione_OUTPUT) As String

		' A failed read or CStr conversion skips only that AppendLine. The label already appended
		' then has no value or line break, so the next label continues on the same line.
		On Error Resume Next

		' The lines follow the same field order as the accumulator below, so the dump can be
		' checked against it entry by entry.
		Dim txt As New Text.StringBuilder

		With Certificazione

			' Each field gets two calls: Append writes the label and AppendLine writes the value
			' with a line terminator. CStr formats a Double with the current culture, so decimal
			' separators depend on the machine's locale.
			txt.Append("Qhw_Solare: ")
			txt.AppendLine(CStr(.Qhw_Solare))

			txt.Append("energiaElettricaProdotta_W: ")
			txt.AppendLine(CStr(.energiaElettricaProdotta_W))

			txt.Append("energiaTermicaProdotta_W: ")
			txt.AppendLine(CStr(.energiaTermicaProdotta_W))

			txt.Append("FabbElettRete_W: ")
			txt.AppendLine(CStr(.FabbElettRete_W))

			txt.Append("Qaux_W: ")
			txt.AppendLine(CStr(.Qaux_W))

			txt.Append("Qp_i_nren_GAS_NATURALE_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_GAS_NATURALE_W))

			txt.Append("Qp_i_ren_GAS_NATURALE_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_GAS_NATURALE_W))

			txt.Append("Qp_i_nren_GASOLIO_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_GASOLIO_W))

			txt.Append("Qp_i_ren_GASOLIO_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_GASOLIO_W))

			txt.Append("Qp_i_nren_GPL_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_GPL_W))

			txt.Append("Qp_i_ren_GPL_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_GPL_W))

			txt.Append("Qp_i_nren_OLIO_COMBUSTIBILE_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_OLIO_COMBUSTIBILE_W))

			txt.Append("Qp_i_ren_OLIO_COMBUSTIBILE_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_OLIO_COMBUSTIBILE_W))

			txt.Append("Qp_i_nren_BIOMASSA_SOLIDA_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_BIOMASSA_SOLIDA_W))

			txt.Append("Qp_i_ren_BIOMASSA_SOLIDA_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_BIOMASSA_SOLIDA_W))

			txt.Append("Qp_i_nren_TELERISCALDAMENTO_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_TELERISCALDAMENTO_W))

			txt.Append("Qp_i_ren_TELERISCALDAMENTO_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_TELERISCALDAMENTO_W))

			txt.Append("Qp_i_nren_ENERGIA_ELETTRICA_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_ENERGIA_ELETTRICA_W))

			txt.Append("Qp_i_ren_ENERGIA_ELETTRICA_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_ENERGIA_ELETTRICA_W))

			txt.Append("Qp_i_nren_CARBONE_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_CARBONE_W))

			txt.Append("Qp_i_ren_CARBONE_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_CARBONE_W))

			txt.Append("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W))

			txt.Append("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W))

			txt.Append("Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W))

			txt.Append("Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W))

			txt.Append("Qp_i_nren_TELERAFFRESCAMENTO_W: ")
			txt.AppendLine(CStr(.Qp_i_nren_TELERAFFRESCAMENTO_W))

			txt.Append("Qp_i_ren_TELERAFFRESCAMENTO_W: ")
			txt.AppendLine(CStr(.Qp_i_ren_TELERAFFRESCAMENTO_W))

			txt.Append("Qdel_i_GAS_NATURALE_W: ")
			txt.AppendLine(CStr(.Qdel_i_GAS_NATURALE_W))

			txt.Append("Qdel_i_GASOLIO_W: ")
			txt.AppendLine(CStr(.Qdel_i_GASOLIO_W))

			txt.Append("Qdel_i_GPL_W: ")
			txt.AppendLine(CStr(.Qdel_i_GPL_W))

			txt.Append("Qdel_i_OLIO_COMBUSTIBILE_W: ")
			txt.AppendLine(CStr(.Qdel_i_OLIO_COMBUSTIBILE_W))

			txt.Append("Qdel_i_BIOMASSA_SOLIDA_W: ")
			txt.AppendLine(CStr(.Qdel_i_BIOMASSA_SOLIDA_W))

			txt.Append("Qdel_i_TELERISCALDAMENTO_W: ")
			txt.AppendLine(CStr(.Qdel_i_TELERISCALDAMENTO_W))

			txt.Append("Qdel_i_ENERGIA_ELETTRICA_W: ")
			txt.AppendLine(CStr(.Qdel_i_ENERGIA_ELETTRICA_W))

			txt.Append("Qdel_i_CARBONE_W: ")
			txt.AppendLine(CStr(.Qdel_i_CARBONE_W))

			txt.Append("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W: ")
			txt.AppendLine(CStr(.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W))

			txt.Append("Qdel_i_RIFIUTI_SOLIDI_URBANI_W: ")
			txt.AppendLine(CStr(.Qdel_i_RIFIUTI_SOLIDI_URBANI_W))

			txt.Append("Qdel_i_TELERAFFRESCAMENTO_W: ")
			txt.AppendLine(CStr(.Qdel_i_TELERAFFRESCAMENTO_W))

			' These fields hold solar, photovoltaic and exported totals; unlike the blocks above,
			' they are not split by fuel carrier.
			txt.Append("Qdel_i_SOL_W: ")
			txt.AppendLine(CStr(.Qdel_i_SOL_W))

			txt.Append("Qdel_i_PHV_W: ")
			txt.AppendLine(CStr(.Qdel_i_PHV_W))

			txt.Append("Qdel_i_EXP_PHV_W: ")
			txt.AppendLine(CStr(.Qdel_i_EXP_PHV_W))

			txt.Append("Qdel_i_EXP_CG_W: ")
			txt.AppendLine(CStr(.Qdel_i_EXP_CG_W))

			' Each on-site photovoltaic total is listed as an nren/ren pair, matching the
			' False/True calls in the accumulator.
			txt.Append("Qp_i_PHV_OnSite_EL_nren_W: ")
			txt.AppendLine(CStr(.Qp_i_PHV_OnSite_EL_nren_W))

			txt.Append("Qp_i_PHV_OnSite_EL_ren_W: ")
			txt.AppendLine(CStr(.Qp_i_PHV_OnSite_EL_ren_W))

			txt.Append("Qp_i_PHV_OnSite_SOL_nren_W: ")
			txt.AppendLine(CStr(.Qp_i_PHV_OnSite_SOL_nren_W))

			txt.Append("Qp_i_PHV_OnSite_SOL_ren_W: ")
			txt.AppendLine(CStr(.Qp_i_PHV_OnSite_SOL_ren_W))

		End With

		' On the normal path the result has one line per field, 47 lines in all, each ending with
		' a line terminator.
		Return txt.ToString

	End Function

	''' <summary>
	''' 13.10.22
	''' </summary>
	Private Sub Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare(ByRef Certificazione As clCertificazione_OUTPUT, UnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, Optional coefficiente As Double = 1)

		' An exception on one line skips only that addition, so the other fields still get their
		' share from this unit.
		On Error Resume Next

		' Every statement uses +=, so the totals build up across calls. The caller must start from
		' cleared fields, or the totals of an earlier run stay in the sum.
		With Certificazione

			' coefficiente defaults to 1, which adds the unit's values unchanged. A value of 0.5
			' adds half of each one, and 0 leaves the totals unchanged.
			.Qhw_Solare += UnitaCalcolo.Qhw_Solare * coefficiente

			.energiaElettricaProdotta_W += UnitaCalcolo.energiaElettricaProdotta * coefficiente

			.energiaTermicaProdotta_W += UnitaCalcolo.energiaTermicaProdotta * coefficiente

			' The same Qel_Stagionale feeds two totals: this one divides it by 3.6 and the next
			' one does not. For example, Qel_Stagionale = 36 with coefficiente = 0.5 adds 5 to
			' FabbElettRete_W and 18 to Qaux_W.
			.FabbElettRete_W += UnitaCalcolo.Qel_Stagionale / 3.6 * coefficiente

			.Qaux_W += UnitaCalcolo.Qel_Stagionale * coefficiente

			' Primary energy is kept per fuel carrier as a non-renewable/renewable pair. Each _W
			' field receives the unit member of the same name without the suffix.
			.Qp_i_nren_GAS_NATURALE_W += UnitaCalcolo.Qp_i_nren_GAS_NATURALE * coefficiente
			.Qp_i_ren_GAS_NATURALE_W += UnitaCalcolo.Qp_i_ren_GAS_NATURALE * coefficiente
			.Qp_i_nren_GASOLIO_W += UnitaCalcolo.Qp_i_nren_GASOLIO * coefficiente
			.Qp_i_ren_GASOLIO_W += UnitaCalcolo.Qp_i_ren_GASOLIO * coefficiente
			.Qp_i_nren_GPL_W += UnitaCalcolo.Qp_i_nren_GPL * coefficiente
			.Qp_i_ren_GPL_W += UnitaCalcolo.Qp_i_ren_GPL * coefficiente
			.Qp_i_nren_OLIO_COMBUSTIBILE_W += UnitaCalcolo.Qp_i_nren_OLIO_COMBUSTIBILE * coefficiente
			.Qp_i_ren_OLIO_COMBUSTIBILE_W += UnitaCalcolo.Qp_i_ren_OLIO_COMBUSTIBILE * coefficiente
			.Qp_i_nren_BIOMASSA_SOLIDA_W += UnitaCalcolo.Qp_i_nren_BIOMASSA_SOLIDA * coefficiente
			.Qp_i_ren_BIOMASSA_SOLIDA_W += UnitaCalcolo.Qp_i_ren_BIOMASSA_SOLIDA * coefficiente
			.Qp_i_nren_TELERISCALDAMENTO_W += UnitaCalcolo.Qp_i_nren_TELERISCALDAMENTO * coefficiente
			.Qp_i_ren_TELERISCALDAMENTO_W += UnitaCalcolo.Qp_i_ren_TELERISCALDAMENTO * coefficiente
			.Qp_i_nren_ENERGIA_ELETTRICA_W += UnitaCalcolo.Qp_i_nren_ENERGIA_ELETTRICA * coefficiente
			.Qp_i_ren_ENERGIA_ELETTRICA_W += UnitaCalcolo.Qp_i_ren_ENERGIA_ELETTRICA * coefficiente
			.Qp_i_nren_CARBONE_W += UnitaCalcolo.Qp_i_nren_CARBONE * coefficiente
			.Qp_i_ren_CARBONE_W += UnitaCalcolo.Qp_i_ren_CARBONE * coefficiente
			.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W += UnitaCalcolo.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA * coefficiente
			.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W += UnitaCalcolo.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA * coefficiente
			.Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W += UnitaCalcolo.Qp_i_nren_RIFIUTI_SOLIDI_URBANI * coefficiente
			.Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W += UnitaCalcolo.Qp_i_ren_RIFIUTI_SOLIDI_URBANI * coefficiente
			.Qp_i_nren_TELERAFFRESCAMENTO_W += UnitaCalcolo.Qp_i_nren_TELERAFFRESCAMENTO * coefficiente
			.Qp_i_ren_TELERAFFRESCAMENTO_W += UnitaCalcolo.Qp_i_ren_TELERAFFRESCAMENTO * coefficiente

			' Delivered energy reads the _Stagionale member for most carriers. Electricity reads
			' Qdel_i_ENERGIA_ELETTRICA, and the solar, photovoltaic and export lines read members
			' without that suffix.
			.Qdel_i_GAS_NATURALE_W += UnitaCalcolo.Qdel_i_GAS_NATURALE_Stagionale * coefficiente
			.Qdel_i_GASOLIO_W += UnitaCalcolo.Qdel_i_GASOLIO_Stagionale * coefficiente
			.Qdel_i_GPL_W += UnitaCalcolo.Qdel_i_GPL_Stagionale * coefficiente
			.Qdel_i_OLIO_COMBUSTIBILE_W += UnitaCalcolo.Qdel_i_OLIO_COMBUSTIBILE_Stagionale * coefficiente
			.Qdel_i_BIOMASSA_SOLIDA_W += UnitaCalcolo.Qdel_i_BIOMASSA_SOLIDA_Stagionale * coefficiente
			.Qdel_i_TELERISCALDAMENTO_W += UnitaCalcolo.Qdel_i_TELERISCALDAMENTO_Stagionale * coefficiente
			.Qdel_i_ENERGIA_ELETTRICA_W += UnitaCalcolo.Qdel_i_ENERGIA_ELETTRICA * coefficiente
			.Qdel_i_CARBONE_W += UnitaCalcolo.Qdel_i_CARBONE_Stagionale * coefficiente
			.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W += UnitaCalcolo.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale * coefficiente
			.Qdel_i_RIFIUTI_SOLIDI_URBANI_W += UnitaCalcolo.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale * coefficiente
			.Qdel_i_TELERAFFRESCAMENTO_W += UnitaCalcolo.Qdel_i_TELERAFFRESCAMENTO_Stagionale * coefficiente
			.Qdel_i_SOL_W += UnitaCalcolo.Qdel_i_SOL * coefficiente
			.Qdel_i_PHV_W += UnitaCalcolo.Qdel_i_PHV * coefficiente
			.Qdel_i_EXP_PHV_W += UnitaCalcolo.Qdel_i_EXP_Phv * coefficiente
			.Qdel_i_EXP_CG_W += UnitaCalcolo.Qdel_i_EXP_CG * coefficiente

			' The same member feeds two totals: called with False it goes to the nren total, and
			' called with True to the ren total.
			.Qp_i_PHV_OnSite_EL_nren_W += UnitaCalcolo.Qp_i_PHV_OnSite_EL(False) * coefficiente
			.Qp_i_PHV_OnSite_EL_ren_W += UnitaCalcolo.Qp_i_PHV_OnSite_EL(True) * coefficiente
			.Qp_i_PHV_OnSite_SOL_nren_W += UnitaCalcolo.Qp_i_PHV_OnSite_SOL(False) * coefficiente
			.Qp_i_PHV_OnSite_SOL_ren_W += UnitaCalcolo.Qp_i_PHV_OnSite_SOL(True) * coefficiente

		End With
	End Sub

	''' <summary>
	''' 09.06.23
	''' </summary>
	Private Sub Epix5_Certificazione_C()

		' An exception escaping one case routine is swallowed here, and execution resumes at the
		' next statement. Inside a loop, that means processing moves on to the next property unit.
		On Error Resume Next

		' The two flags choose one of four cases. Both centralized gives case A, heating-only
		' centralized gives case D, and cooling-only centralized gives case B. Neither centralized
		' gives case C.
		If Edificio.CENTRALIZZATO_Riscaldamento Then
			If Edificio.CENTRALIZZATO_Raffrescamento Then
				' Cases A and D run once for the whole building and take no property unit.
				Epix5_Certificazione_CasoA_H_CEN_C_CEN()
			Else
				Epix5_Certificazione_CasoD_H_CEN_C_AUT()
			End If
		Else
			If Edificio.CENTRALIZZATO_Raffrescamento Then

				' In case B a building-level step runs once before the per-unit loop. If the units
				' are reordered, each unit is processed before that step has run.
				Epix5_Certificazione_CasoB_H_AUT_C_CEN_Eta_g_C()

				' If the building has no property units, only the building-level step above runs
				' in case B.
				For Each UnitàImmobiliare As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
					Epix5_Certificazione_CasoB_H_AUT_C_CEN(UnitàImmobiliare)
				Next
			Else
				' In case C nothing runs at building level; each property unit is processed
				' independently, in collection order.
				For Each UnitàImmobiliare As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
					Epix5_Certificazione_CasoC_H_AUT_C_AUT(UnitàImmobiliare)
				Next
			End If
		End If

	End Sub

#End Region

End Class

' Computes, month by month, the electric auxiliary energy charged to each building unit for hot
' water (W), cooling (C) and lighting (L). The results go into the unit's outPhv_W_2013,
' outPhv_C_2013 and outPhv_L_2013 arrays, and a readable trace of every figure is written through
' swrScriviTXT. Each method walks Edificio.UnitàImmobiliari and reads results already held on the
' plant systems (SI_W_Dict, SI_H_Dict, SI_C_Dict), the central plants (CentraliTermiche) and the
' zones. Shared system or plant values are split to the unit by its monthly percentuale_el share.
' All three use the same BACS step: a factor from progettoCorrente.BACS is taken only for
' ASHRAE11300 runs on buildings with BACS, and a non-positive factor falls back to 1. Because they
' only read those upstream outputs, the methods must run after they are filled.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Web.SessionState
Imports System.Windows
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.clDettagliZona
Imports TERMOLOG.Archivi.Edificio.clDettagliZona.clDettagliPlarge
Imports TERMOLOG.Archivi.Edificio.clDettagliZona.clDettagliPonte
Imports TERMOLOG.Archivi.Edificio.clProteggi
Imports TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.clVentilazione
Imports TERMOLOG.Archivi.etichetta
Imports TERMOLOG.Archivi.progetto_EP.calcolatoreFEN_3_2
Imports TERMOLOG.DatiInput
Imports TERMOLOG.Moduli.mdlWall
Imports System.Web
Imports TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300


Partial Public Class cl11300_2017
	Inherits cl11300

	''' <summary>
	''' For each unit, first decides whether any plant serving its W systems, or failing that its H
	''' systems, has an electric-energy generator, then fills the three W arrays for months 0 to 11.
	''' The flag only changes how the plant's electric-generator share is split. With On Error
	''' Resume Next a failing statement is skipped and execution goes on, so the trace file is still
	''' written.
	''' </summary>
	Private Sub Epix5_W_Elettrico_UnitaImmobiliari()
		On Error Resume Next

		AggiornaStato(My.Resources.Calcolo_elettrico_unità_immobiliari)

		Dim sb As New Text.StringBuilder

		Dim si_W As cl_SistemaImpiantistico_W
		Dim si_H As cl_SistemaImpiantistico_H
		Dim ct As cl_CentraleTermica

		For Each ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
			sb.Append("Unità immobiliare: ")
			sb.AppendLine(ui.Nome)

			' verifico se è servita da BDC elettrica
			Dim BDC_Elettrica As Boolean = False
			' Exit For below leaves only the generator loop; the outer loop keeps going, but once
			' the flag is True nothing sets it back to False.
			For Each sysW As Archivi.Edificio.clUI_OUTPUT_PerOgni_SI_2013 In ui.coll_OUT_PerOgni_SI_W_2013
				si_W = SI_W_Dict(sysW.GUID_SI)
				If si_W Is Nothing Then
					Continue For
				End If

				ct = CentraliTermiche.Find_By_GUID_SI_W(si_W.GUID, "")
				If ct Is Nothing Then
					Continue For
				End If

				For Each generatore As clGeneratore_DB In ct.generatori_DB
					If generatore.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
						BDC_Elettrica = True
						Exit For
					End If
				Next

			Next

			' H systems are searched only when no plant reached through the W systems showed an
			' electric generator.
			If Not BDC_Elettrica Then
				For Each sysW As Archivi.Edificio.clUI_OUTPUT_PerOgni_SI_2013 In ui.coll_OUT_PerOgni_SI_H_2013
					si_H = SI_H_Dict(sysW.GUID_SI)

					If si_H Is Nothing Then
						Continue For
					End If

					ct = CentraliTermiche.Find_By_GUID_SI_H(si_H.GUID, "")
					If ct Is Nothing Then
						Continue For
					End If

					For Each generatore As clGeneratore_DB In ct.generatori_DB
						If generatore.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
							BDC_Elettrica = True
							Exit For
						End If
					Next

				Next

			End If

			' - correzione per sistemi BACS installati
			Dim fBACS As Single = 1.0

			' For any other calculation type, or a building without BACS, fBACS stays 1, so the
			' later multiplication leaves the totals unchanged.
			If CosaCalcolo = E_COSA_CALCOLO.ASHRAE11300 AndAlso Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
				Dim Classificazione As clProgetto.E_CLASSIFICAZIONE = ui.function_DestinazioneUso(progettoCorrente)

				fBACS = progettoCorrente.BACS.Output.FElettrico(clDati.E_SINGOLO_SERVIZIO.W, Classificazione)

				sb.AppendLine("Correzione per sistemi BACS installati")
				sb.Append("- Destinazione prevalente: ")
				sb.AppendLine(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(Classificazione))
				sb.Append("- fbacs,el: ")
				sb.AppendLine(fBACS.ToString)
				sb.AppendLine(String.Empty)

				' The factor is reset to 1 only after the raw value is written to the trace, so
				' the trace can show zero or a negative number while the totals use 1.
				If fBACS <= 0.0 Then fBACS = 1
			End If

			' m is the array index 0 to 11; MonthName receives m + 1 for the trace heading.
			For m = 0 To 11
				sb.Append("Mese: ")
				sb.AppendLine(MonthName(m + 1))

				' Accumulators reset every month: the auxiliaries of the systems themselves, the
				' plant electricity share without the electric-generator part, and that generator
				' part alone.
				Dim QAux_Tot_W_elettrico As Double = 0.0
				Dim QAux_Tot_W_da_BDC As Double = 0.0
				Dim QAux_Tot_W_da_BDC_solo_totale_elettrico As Double = 0.0

				For Each sysW As Archivi.Edificio.clUI_OUTPUT_PerOgni_SI_2013 In ui.coll_OUT_PerOgni_SI_W_2013
					si_W = SI_W_Dict(sysW.GUID_SI)

					If si_W Is Nothing Then
						Continue For
					End If

					' Every system value is multiplied by the unit's share for the month; for
					' example, solar auxiliaries 20 and recirculation 10 with percentuale_el 0.5
					' add 15 to QAux_Tot_W_elettrico.
					sb.AppendLine("Elettrico da SI W: " & si_W.Nome & " - percentuale_el: " & sysW.percentuale_el(m))

					' - ausiliari per solare
					QAux_Tot_W_elettrico += (si_W.outSOL.Q_sol_aux(m)) * sysW.percentuale_el(m)
					sb.Append("- Q_sol_aux SI W: ")
					sb.AppendLine(CStr(si_W.outSOL.Q_sol_aux(m)))
					sb.Append("- Q_sol_aux spettante alla UI: ")
					sb.AppendLine(CStr(si_W.outSOL.Q_sol_aux(m) * sysW.percentuale_el(m)))


					' - ausiliari ricircolo ACS
					QAux_Tot_W_elettrico += si_W.outDIS.Qaux_W_d_ricircolo(m) * sysW.percentuale_el(m)
					sb.Append("- Qaux_d ricircolo SI W: ")
					sb.AppendLine(CStr(si_W.outDIS.Qaux_W_d_ricircolo(m)))
					sb.Append("- Qaux_d ricircolo spettante alla UI: ")
					sb.AppendLine(CStr(si_W.outDIS.Qaux_W_d_ricircolo(m) * sysW.percentuale_el(m)))
					sb.AppendLine(String.Empty)

					' - centrale termica
					ct = CentraliTermiche.Find_By_GUID_SI_W(si_W.GUID, "")
					If ct IsNot Nothing Then
						' se solo elettrico allora conta solo la parte elettrica, per ora annullo l'energia termica del BDC elettrico
						' in futuro valutare se mettere come aggiuntivo energia termica
						' For an electric-generator unit, the whole plant Qel goes to
						' QAux_Tot_W_da_BDC and the electric-only share becomes zero. The zero
						' applies to this unit only: the value stored on the shared plant output
						' is left as it is for later units and later readers.
						Dim Qel_GeneratoreElettrico_CT As Double = ct.outW.Qel_GeneratoreElettrico(m)
						' Example with Qel 100, Qel_GeneratoreElettrico 40 and share 0.25:
						' normally 15 goes to QAux_Tot_W_da_BDC and 10 to the electric-only total;
						' with BDC_Elettrica True the generator part is 0, giving 25 and 0.
						If BDC_Elettrica Then
							Qel_GeneratoreElettrico_CT = 0
						End If

						QAux_Tot_W_da_BDC += (ct.outW.Qel(m) - Qel_GeneratoreElettrico_CT) * sysW.percentuale_el(m)
						QAux_Tot_W_da_BDC_solo_totale_elettrico += (Qel_GeneratoreElettrico_CT * sysW.percentuale_el(m))

						sb.Append("Elettrico da Centrale termica: ")
						sb.AppendLine(ct.Nome)
						sb.Append("- Qel CT: ")
						sb.AppendLine(CStr(ct.outW.Qel(m)))
						sb.Append("- Qel solo elettrico CT: ")
						sb.AppendLine(CStr(Qel_GeneratoreElettrico_CT))
						sb.Append("- Qel spettante alla UI: ")
						sb.AppendLine(CStr((ct.outW.Qel(m) - Qel_GeneratoreElettrico_CT) * sysW.percentuale_el(m)))
					End If

					sb.AppendLine(String.Empty)

				Next

				' Only the system auxiliaries get the BACS factor; the plant shares are left
				' uncorrected. Continuing the example, 15 times 0.9 gives 13.5.
				If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
					QAux_Tot_W_elettrico *= fBACS
				End If

				' tolgo dai totali della UI il totale per generatore e solo elettrico
				' ho effettivamente anche generatori elettrici che producono sia parte elettrica per l'utenza che termica, per cui bisogna 
				' qui stimare quella elettrica da distribuire
				ui.outPhv_W_2013.Qel_AlLordo_Phv(m) = QAux_Tot_W_elettrico + QAux_Tot_W_da_BDC
				' With the line above: the gross total is the corrected system auxiliaries plus
				' the plant share net of the generator part (13.5 plus 15 gives 28.5 in the
				' example). This array holds the system auxiliaries alone, and the next one the
				' generator part, which the gross total leaves out. All three are assigned, so
				' earlier values for the month are replaced.
				ui.outPhv_W_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) = QAux_Tot_W_elettrico
				ui.outPhv_W_2013.Qel_AlLordo_Phv_SoloElettrico(m) = QAux_Tot_W_da_BDC_solo_totale_elettrico

				sb.AppendLine("Totali per " & MonthName(m + 1) & " per la UI:")
				sb.Append("Qel_AlLordo_Phv W della UI: ")
				sb.AppendLine(CStr(ui.outPhv_W_2013.Qel_AlLordo_Phv(m)))

				sb.Append("Qel_AlLordo_Phv_EsclusaGenerazione W della UI: ")
				sb.AppendLine(CStr(ui.outPhv_W_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m)))

				sb.Append("Qel_AlLordo_Phv_SoloElettrico W della UI: ")
				sb.AppendLine(CStr(ui.outPhv_W_2013.Qel_AlLordo_Phv_SoloElettrico(m)))

				sb.AppendLine(String.Empty)
			Next

			sb.AppendLine(String.Empty)
		Next

		si_W = Nothing
		si_H = Nothing
		ct = Nothing

		' The trace for all units is written once, at the end, under the
		' W_Elettrico_UnitaImmobiliari key.
		swrScriviTXT("W_Elettrico_UnitaImmobiliari", sb.ToString)
		sb.Clear()
		sb = Nothing
	End Sub

	''' <summary>
	''' Follows the W calculation for cooling but has no electric-generator split. Zone auxiliaries
	''' count in full, system distribution auxiliaries and plant electricity are split by the unit's
	''' share, and only the zone and system part is BACS-corrected.
	''' </summary>
	Private Sub Epix5_C_Elettrico_UnitaImmobiliari()
		On Error Resume Next

		AggiornaStato(My.Resources.Calcolo_elettrico_unità_immobiliari_raffrescamento)

		Dim sb As New Text.StringBuilder

		Dim si_C As cl_SistemaImpiantistico_C
		Dim ct As cl_CentraleTermica

		For Each ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
			sb.Append("Unità immobiliare: ")
			sb.AppendLine(ui.Nome)
			sb.AppendLine(String.Empty)

			' correzione per sistemi BACS installati
			Dim fBACS As Single = 1.0

			If CosaCalcolo = E_COSA_CALCOLO.ASHRAE11300 AndAlso Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
				Dim Classificazione As clProgetto.E_CLASSIFICAZIONE = ui.function_DestinazioneUso(progettoCorrente)

				fBACS = progettoCorrente.BACS.Output.FElettrico(clDati.E_SINGOLO_SERVIZIO.C, Classificazione)

				sb.AppendLine("Correzione per sistemi BACS installati")
				sb.Append("- Destinazione prevalente: ")
				sb.AppendLine(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(Classificazione))
				sb.Append("- fbacs,el: ")
				sb.AppendLine(fBACS.ToString)
				sb.AppendLine(String.Empty)

				If fBACS <= 0.0 Then fBACS = 1
			End If

			For m = 0 To 11

				' Months without cooling are skipped entirely, so their entries in outPhv_C_2013
				' are not written here and keep whatever they held before.
				If progettoCorrente.MeseRaffrescato(m) = False Then Continue For

				sb.Append("Mese: ")
				sb.AppendLine(MonthName(m + 1))

				Dim QAux_Tot_C_elettrico As Double = 0.0
				Dim QAux_Tot_C_elettrico_CT As Double = 0.0

				' - zone
				For Each zona As clZonaRiscaldata_11300 In ZoneRaffrescate.Get_Zone_DiUI(ui.GUID)
					' Zone values from ZoneRaffrescate.Get_Zone_DiUI are added in full, with no
					' percentuale_el scaling, unlike the system and plant values further down.
					QAux_Tot_C_elettrico += zona.outEMI_C_2013.Qaux_e(m)

					' - ausiliari termoventilanti
					QAux_Tot_C_elettrico += zona.outEMI_C_2013.Qaux_Wv(m)

					' - ausiliari di distribuzione
					QAux_Tot_C_elettrico += zona.outDISIdro_C_2013.Qaux_d_utenza(m)

					' - ausiliari di distribuzione, ora in H
					'Richiesta 5) (31/8/2016)
					'Nelle distribuzioni aeree di ambienti climatizzati, il pacchetto può 
					'comprendere anche un ventilconvettore, in quel caso va inserito in REsi. 
					'Aggiungendo una voce nelle Tabelle 6 e 7 data dall’equazione 236, 
					'Qaux,d,sc = Paux,d * qv,tot * tsc per i mesi in cui è attivo il raffrescamento.
					QAux_Tot_C_elettrico += zona.outDISAria_C_2013.Qaux_d_sc(m)

					sb.Append("Elettrico da Zona raffrescata: ")
					sb.AppendLine(zona.Descrizione)
					sb.Append("- Qaux_e: ")
					sb.AppendLine(CStr(zona.outEMI_C_2013.Qaux_e(m)))
					sb.Append("- Qaux_Wv: ")
					sb.AppendLine(CStr(zona.outEMI_C_2013.Qaux_Wv(m)))
					sb.Append("- Qaux_d_utenza idronico: ")
					sb.AppendLine(CStr(zona.outDISIdro_C_2013.Qaux_d_utenza(m)))
					sb.Append("- Qaux_d_utenza aeraulico: ")
					sb.AppendLine(CStr(zona.outDISAria_C_2013.Qaux_d_sc(m)))
					sb.AppendLine(String.Empty)

				Next

				' - generatore termico
				For Each sysC As Archivi.Edificio.clUI_OUTPUT_PerOgni_SI_2013 In ui.coll_OUT_PerOgni_SI_C_2013
					si_C = SI_C_Dict(sysC.GUID_SI)
					If si_C Is Nothing Then
						Continue For
					End If

					sb.AppendLine("Elettrico da SI C: " & si_C.Nome & " - percentuale_el: " & sysC.percentuale_el(m))

					' Idronico systems contribute tabular plus primary distribution auxiliaries,
					' and Aeraulico systems only the primary one; any other typology adds nothing
					' but its trace header. For example, 8 plus 4 with share 0.5 adds 6.
					Select Case si_C.Tipologia
						Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
							QAux_Tot_C_elettrico += (si_C.outDISIdro.Qaux_d_Tab(m) + si_C.outDISIdro.Qaux_d_pr(m)) * sysC.percentuale_el(m)
							sb.Append("- Qaux_d Tabellare SI C: ")
							sb.AppendLine(CStr(si_C.outDISIdro.Qaux_d_Tab(m)))
							sb.Append("- Qaux_d Primario SI C: ")
							sb.AppendLine(CStr(si_C.outDISIdro.Qaux_d_pr(m)))
							sb.Append("- Qaux_d spettante alla UI: ")
							sb.AppendLine(CStr((si_C.outDISIdro.Qaux_d_Tab(m) + si_C.outDISIdro.Qaux_d_pr(m)) * sysC.percentuale_el(m)))

						Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
							QAux_Tot_C_elettrico += si_C.outDISAria.Qaux_d_pr(m) * sysC.percentuale_el(m)
							sb.Append("- Qaux_d Primario SI C: ")
							sb.AppendLine(CStr(si_C.outDISAria.Qaux_d_pr(m)))
							sb.Append("- Qaux_d spettante alla UI: ")
							sb.AppendLine(CStr(si_C.outDISAria.Qaux_d_pr(m) * sysC.percentuale_el(m)))

					End Select
					sb.AppendLine(String.Empty)

					' - centrale termica
					ct = CentraliTermiche.Find_By_GUID_SI_C(si_C.GUID, "")
					' Plant electricity goes into a separate total that the BACS factor never
					' touches; for example, Qel 50 with share 0.5 adds 25.
					If ct IsNot Nothing Then
						' termica: esclusa
						' elettrica
						QAux_Tot_C_elettrico_CT += (ct.outC.Qel(m)) * sysC.percentuale_el(m)

						sb.Append("Elettrico da Centrale termica: ")
						sb.AppendLine(ct.Nome)
						sb.Append("- Qel CT: ")
						sb.AppendLine(CStr(ct.outC.Qel(m)))
						sb.Append("- Qel spettante alla UI: ")
						sb.AppendLine(CStr(ct.outC.Qel(m) * sysC.percentuale_el(m)))

					End If

					sb.AppendLine(String.Empty)
				Next

				' With fBACS 0.9, zone and system auxiliaries of 30 become 27, and the gross total
				' below becomes 27 plus the plant's 25, that is 52.
				If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
					QAux_Tot_C_elettrico *= fBACS
				End If

				' tolgo dai totali della UI il totale per generatore e solo elettrico
				' ho effettivamente anche generatori elettrici che producono sia parte elettrica per l'utenza che termica, per cui bisogna 
				' qui stimare quella elettrica da distribuire
				ui.outPhv_C_2013.Qel_AlLordo_Phv(m) = QAux_Tot_C_elettrico + QAux_Tot_C_elettrico_CT
				' This array keeps the zone and system part without the plant share. Cooling has
				' no electric-only array.
				ui.outPhv_C_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) = QAux_Tot_C_elettrico
				sb.AppendLine("Totali per " & MonthName(m + 1) & " per la UI:")
				sb.Append("Qel_AlLordo_Phv C della UI: ")
				sb.AppendLine(CStr(ui.outPhv_C_2013.Qel_AlLordo_Phv(m)))
				sb.Append("Qel_AlLordo_Phv_EsclusaGenerazione C della UI: ")
				sb.AppendLine(CStr(ui.outPhv_C_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m)))

				sb.AppendLine(String.Empty)

			Next
			sb.AppendLine(String.Empty)
		Next

		si_C = Nothing
		ct = Nothing

		' The trace for all units is written once, under the C_Elettrico_UnitaImmobiliari key.
		swrScriviTXT("C_Elettrico_UnitaImmobiliari", sb.ToString)
		sb.Clear()
		sb = Nothing
	End Sub

	''' <summary>
	''' Lighting energy per unit: the external lighting of each heated zone of the unit plus the
	''' internal lighting of each of its rooms, summed per month into outPhv_L_2013 and then
	''' BACS-corrected.
	''' </summary>
	Private Sub Epix5_L_Elettrico_UnitaImmobiliari()
		On Error Resume Next

		AggiornaStato(My.Resources.Calcolo_elettrico_unità_immobiliari_illuminazione)

		Dim sb As New Text.StringBuilder

		For Each ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
			sb.Append("Unità immobiliare: ")
			sb.AppendLine(ui.Nome)
			sb.AppendLine(String.Empty)

			' correzione per sistemi BACS installati
			Dim fBACS As Single = 1.0

			If CosaCalcolo = E_COSA_CALCOLO.ASHRAE11300 AndAlso Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
				Dim Classificazione As clProgetto.E_CLASSIFICAZIONE = ui.function_DestinazioneUso(progettoCorrente)

				fBACS = progettoCorrente.BACS.Output.FElettrico(clDati.E_SINGOLO_SERVIZIO.L, Classificazione)

				sb.AppendLine("Correzione per sistemi BACS installati")
				sb.Append("- Destinazione prevalente: ")
				sb.AppendLine(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(Classificazione))
				sb.Append("- fbacs,el: ")
				sb.AppendLine(fBACS.ToString)
				sb.AppendLine(String.Empty)

				If fBACS <= 0.0 Then fBACS = 1
			End If

			' - zone
			For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(ui.GUID)

				sb.Append("Zona riscaldata: ")
				sb.AppendLine(zona.Descrizione)
				sb.AppendLine(String.Empty)

				' - mese
				For m = 0 To 11
					sb.AppendLine("Mese: " & MonthName(m + 1) & " - Qill_est_m: " & zona.outILL.Qill_est_m(m))
					' The gross array is added to rather than assigned, and nothing in this method
					' zeroes it, so the sum builds on its value at entry. Each zone adds its
					' external value, followed by each room's internal value.
					ui.outPhv_L_2013.Qel_AlLordo_Phv(m) += zona.outILL.Qill_est_m(m)

					' - locali
					For Each locale As clLocale_11300 In zona.collLocali
						ui.outPhv_L_2013.Qel_AlLordo_Phv(m) += locale.outILL.Qill_int(m)
						sb.AppendLine("Locale: " & locale.Descrizione & " - Qill_int: " & locale.outILL.Qill_int(m))
					Next

					sb.AppendLine(String.Empty)
				Next

			Next
			sb.AppendLine(String.Empty)

			' The BACS factor is applied only after all zones are summed, so it scales the whole
			' monthly total once; for example, external 40 plus rooms 60 with fBACS 0.8 gives 80.
			' That same value is then copied to the EsclusaGenerazione array.
			For m = 0 To 11

				' CORREZIONE per sistemi BACS installati
				If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
					ui.outPhv_L_2013.Qel_AlLordo_Phv(m) *= fBACS
				End If

				' perchè servono queste informazioni?
				ui.outPhv_L_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) = ui.outPhv_L_2013.Qel_AlLordo_Phv(m)

				sb.AppendLine("Totali per " & MonthName(m + 1) & " per la UI:")
				sb.Append("Qel_AlLordo_Phv e Qel_AlLordo_Phv_EsclusaGenerazione: ")
				sb.AppendLine(CStr(ui.outPhv_L_2013.Qel_AlLordo_Phv(m)))

				sb.AppendLine(String.Empty)

			Next
		Next

		' The trace for all units is written once, under the L_Elettrico_UnitaImmobiliari key.
		swrScriviTXT("L_Elettrico_UnitaImmobiliari", sb.ToString)
		sb.Clear()
		sb = Nothing
	End Sub



End Class

' Converts computed distribution subsystems into circuit entries of the calculation-data document,
' one routine for air distribution (heating or cooling) and one for domestic hot water. Each
' routine builds a new circuit object: a description, an efficiency rounded to three decimals,
' per-duct or per-pipe data with twelve monthly temperatures, then monthly results summed over
' several sources and rolled into annual totals. It then stores the object in the ByRef circuit's
' Item. Results come from class members (listaramH, listaSI_W, DettagliImpianto) rather than from
' the parameters. Efficiency is fabbisogno over fabbisogno plus perdite, set only when that sum is
' positive.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports TERMOLOG.ArchiviUI
Imports System.Math


Partial Public Class EstesoV5

#Region "---------CALCOLO SISTEMI------------"



	''' <summary>
	''' Builds an air circuit from distrib. raffrescamento only chooses the default description, C
	''' or H. The monthly results are read from every branch in listaramH, whatever distrib is.
	''' </summary>
	Private Sub DistribuzioneAria(ByVal distrib As cl_Distribuzione_SI_Aria_H_C, ByVal i As Integer, ByRef distribuzione As APEV5.documentoDatiCalcoloImpiantoCircuito, ByVal raffrescamento As Boolean)
		' Any exception, for example a duct without OUT data, skips just that statement. The
		' routine carries on, and the affected fields keep their defaults.
		On Error Resume Next
		Dim NewDistribuzione As New APEV5.typeCircuitoAeraulico
		If distrib.Nome = "" Then
			If raffrescamento Then
				NewDistribuzione.descrizione = "Sistema Impiantistico C aeraulico"
			Else
				NewDistribuzione.descrizione = "Sistema Impiantistico H aeraulico"
			End If
		Else
			NewDistribuzione.descrizione = distrib.Nome
		End If
		NewDistribuzione.rendimento = GetCampoRound(distrib.EtaVn, 3)

		'calcolo le temperature in centrale

		ReDim NewDistribuzione.listaCanali(distrib.Tubazioni.Count - 1)

		' The ReDim above sizes the array to the duct count. Each duct then gets its length, its
		' type and its U value rounded to four decimals.
		If distrib.Tubazioni.Count > 0 Then
			For j = 0 To distrib.Tubazioni.Count - 1
				NewDistribuzione.listaCanali(j) = New APEV5.typeCircuitoAeraulicoCanale()
				NewDistribuzione.listaCanali(j).lunghezza = distrib.Tubazioni(j).Lunghezza
				' Condotta_di_immissione maps to tipo 1 and Condotta_di_estrazione to tipo 0. Any
				' other Tipologia leaves tipo at its default.
				Select Case distrib.Tubazioni(j).Tipologia
					Case clTubazione_Aria.E_Tipologia.Condotta_di_immissione
						NewDistribuzione.listaCanali(j).tipo = 1
					Case clTubazione_Aria.E_Tipologia.Condotta_di_estrazione
						NewDistribuzione.listaCanali(j).tipo = 0
				End Select
				NewDistribuzione.listaCanali(j).trasmittanza = GetCampoRound(distrib.Tubazioni(j).U, 4)

				ReDim NewDistribuzione.listaCanali(j).temperatureUbicazione(11)
				' temperaturaAria belongs to the whole circuit, but it is redimensioned and
				' rewritten for each duct. After the loop it holds the Teta_out values of the last
				' duct only.
				ReDim NewDistribuzione.temperaturaAria(11)

				For k = 0 To 11
					NewDistribuzione.listaCanali(j).temperatureUbicazione(k) = GetCampoRound(distrib.Tubazioni(j).OUT.Teta_Surduct(k), 4)
					NewDistribuzione.temperaturaAria(k) = GetCampoRound(distrib.Tubazioni(j).OUT.Teta_out(k), 4)
				Next

			Next
		Else
			' With zero ducts the earlier ReDim yields an empty array. This replaces it with one
			' blank duct whose twelve monthly temperatures are empty, so the list still has an
			' entry.
			ReDim NewDistribuzione.listaCanali(0)
			NewDistribuzione.listaCanali(0) = New APEV5.typeCircuitoAeraulicoCanale()
			ReDim NewDistribuzione.listaCanali(0).temperatureUbicazione(11)
			ReDim NewDistribuzione.temperaturaAria(11)
		End If

		'RISULTATI
		NewDistribuzione.risultati = New APEV5.typeCircuitoAeraulicoRisultati()
		NewDistribuzione.risultati.valoriAnnuali = New APEV5.typeRisultatiSottosistema()
		ReDim NewDistribuzione.risultati.valoriMensili(11)
		'leggo annualmente i risultati
		For i1 = 0 To 11
			NewDistribuzione.risultati.valoriMensili(i1) = New APEV5.typeRisultatiSottosistema()

			' Each month adds up requirement, input energy and auxiliary electricity over all
			' branches.
			For Each ramH As cl_Ramificazione_H In listaramH
				'fabb
				NewDistribuzione.risultati.valoriMensili(i1).fabbisogno += ramH.outFABB_EFF_H_2013.Qhr(i1)
				NewDistribuzione.risultati.valoriMensili(i1).energiaInIngresso += ramH.outDISAria_2013.Qd_in_sc(i1)
				NewDistribuzione.risultati.valoriMensili(i1).energiaElettrica += ramH.outDISAria_2013.Qaux_d_sc(i1)

			Next

			' Losses are input minus requirement, so fabbisogno plus perdite equals
			' energiaInIngresso. Example: input 120 and requirement 100 give perdite 20 and
			' efficienza 100/120 = 0.83.
			NewDistribuzione.risultati.valoriMensili(i1).perdite = NewDistribuzione.risultati.valoriMensili(i1).energiaInIngresso - NewDistribuzione.risultati.valoriMensili(i1).fabbisogno
			If (NewDistribuzione.risultati.valoriMensili(i1).fabbisogno + NewDistribuzione.risultati.valoriMensili(i1).perdite) > 0 Then
				NewDistribuzione.risultati.valoriMensili(i1).efficienza = GetCampoRound(NewDistribuzione.risultati.valoriMensili(i1).fabbisogno / (NewDistribuzione.risultati.valoriMensili(i1).fabbisogno + NewDistribuzione.risultati.valoriMensili(i1).perdite), 2)
			End If
			NewDistribuzione.risultati.valoriAnnuali.fabbisogno += NewDistribuzione.risultati.valoriMensili(i1).fabbisogno
			NewDistribuzione.risultati.valoriAnnuali.energiaElettrica += NewDistribuzione.risultati.valoriMensili(i1).energiaElettrica
			NewDistribuzione.risultati.valoriAnnuali.energiaInIngresso += NewDistribuzione.risultati.valoriMensili(i1).energiaInIngresso
			NewDistribuzione.risultati.valoriAnnuali.perdite += NewDistribuzione.risultati.valoriMensili(i1).perdite

		Next
		' The annual efficiency is taken from the summed annual totals, not by averaging the
		' monthly ratios.
		If (NewDistribuzione.risultati.valoriAnnuali.fabbisogno + NewDistribuzione.risultati.valoriAnnuali.perdite) > 0 Then
			NewDistribuzione.risultati.valoriAnnuali.efficienza = GetCampoRound(NewDistribuzione.risultati.valoriAnnuali.fabbisogno / (NewDistribuzione.risultati.valoriAnnuali.fabbisogno + NewDistribuzione.risultati.valoriAnnuali.perdite), 2)
		End If
		distribuzione.Item = New APEV5.typeCircuitoAeraulico()
		distribuzione.Item = NewDistribuzione
	End Sub


	''' <summary>
	''' Builds a hot-water circuit from sist.Distribuzione. Per-pipe data is filled only when
	''' boolTabellareIdronico is false; fonteRendimento records that flag as 0 or 1.
	''' </summary>
	Private Sub DistribuzioneACS(ByVal sist As cl_SistemaImpiantistico_W, ByVal i As Integer, ByRef distribuzione As APEV5.documentoDatiCalcoloImpiantoCircuito)
		On Error Resume Next
		Dim NewDistribuzione As New APEV5.typeCircuitoACS
		If sist.Distribuzione.Nome = "" Then
			NewDistribuzione.descrizione = "Sistema Impiantistico ACS"
		Else
			NewDistribuzione.descrizione = sist.Distribuzione.Nome
		End If
		NewDistribuzione.rendimento = GetCampoRound(sist.Distribuzione.EtaW_d, 3)
		If Not sist.Distribuzione.boolTabellareIdronico Then
			NewDistribuzione.fonteRendimento = 0
		Else
			NewDistribuzione.fonteRendimento = 1
		End If
		'calcolo le temperature in centrale
		If Not sist.Distribuzione.boolTabellareIdronico Then
			' When boolTabellareIdronico is true, listaTubazioni is never assigned.
			ReDim NewDistribuzione.listaTubazioni(sist.Distribuzione.Tubazioni.Count - 1)

			If sist.Distribuzione.Tubazioni.Count > 0 Then
				For j = 0 To sist.Distribuzione.Tubazioni.Count - 1
					NewDistribuzione.listaTubazioni(j) = New APEV5.typeCircuitoACSTubazione()
					NewDistribuzione.listaTubazioni(j).lunghezza = sist.Distribuzione.Tubazioni(j).Lunghezza
					NewDistribuzione.listaTubazioni(j).trasmittanza = GetCampoRound(sist.Distribuzione.Tubazioni(j).Uutente, 4)

					' Insulation counts as present when the pipe has at least one insulating
					' layer.
					If sist.Distribuzione.Tubazioni(j).NStratiIsolanti > 0 Then
						NewDistribuzione.listaTubazioni(j).presenzaIsolamento = True
					Else
						NewDistribuzione.listaTubazioni(j).presenzaIsolamento = False
					End If
					ReDim NewDistribuzione.listaTubazioni(j).temperatureUbicazione(11)

					For k = 0 To 11
						NewDistribuzione.listaTubazioni(j).temperatureUbicazione(k) = GetCampoRound(sist.Distribuzione.Tubazioni(j).OUT.Ta(k), 4)
					Next
					' Every pipe gets tipo 2, or tipo 3 when sist has recirculation, whatever the
					' pipe itself is.
					NewDistribuzione.listaTubazioni(j).tipo = 2
					If sist.boolConRicircolo Then
						NewDistribuzione.listaTubazioni(j).tipo = 3
					End If
				Next
			Else
				' Zero pipes yield a single placeholder pipe with length 0, no insulation and
				' twelve empty temperatures.
				ReDim NewDistribuzione.listaTubazioni(0)
				NewDistribuzione.listaTubazioni(0) = New APEV5.typeCircuitoACSTubazione
				ReDim NewDistribuzione.listaTubazioni(0).temperatureUbicazione(11)
				NewDistribuzione.listaTubazioni(0).lunghezza = 0
				NewDistribuzione.listaTubazioni(0).presenzaIsolamento = False
			End If
		End If

		'RISULTATI
		NewDistribuzione.risultati = New APEV5.typeCircuitoACSRisultati()

		NewDistribuzione.risultati.valoriAnnuali = New APEV5.typeRisultatiSottosistema()

		NewDistribuzione.risultati.valoriAnnuali.efficienza = 0
		NewDistribuzione.risultati.valoriAnnuali.energiaElettrica = 0
		NewDistribuzione.risultati.valoriAnnuali.energiaInIngresso = 0
		NewDistribuzione.risultati.valoriAnnuali.fabbisogno = 0
		NewDistribuzione.risultati.valoriAnnuali.perdite = 0

		ReDim NewDistribuzione.risultati.valoriMensili(11)

		' Goes through every hot-water system of the plant but adds only those whose GUID is in
		' listaSI_W. A monthly entry is created the first time a matching system reaches that
		' month.
		For Each sistW As cl_SistemaImpiantistico_W In DettagliImpianto.SistemiImpiantistici_W
			If listaSI_W.Contains(sistW.GUID) Then
				For i1 = 0 To 11
					If NewDistribuzione.risultati.valoriMensili(i1) Is Nothing Then
						NewDistribuzione.risultati.valoriMensili(i1) = New APEV5.typeRisultatiSottosistema()
					End If

					With NewDistribuzione.risultati.valoriMensili(i1)
						'energia in input
						.energiaInIngresso += sistW.outDIS.Qd_W_in(i1) / 3.6

						' Uses the total loss when it is positive, otherwise the recirculation
						' loss plus the user-side loss. Example: 0, 36 and 72 give 36/3.6 + 72/3.6
						' = 30.
						If sistW.outDIS.Ql_W_d(i1) > 0 Then
							.perdite += sistW.outDIS.Ql_W_d(i1) / 3.6
						Else
							.perdite += sistW.outDIS.Ql_W_d_ricircolo(i1) / 3.6 + sistW.outDIS.Ql_W_d_utenza(i1) / 3.6
						End If
						'energia elettrica
						.energiaElettrica += sistW.outDIS.Qaux_W_d_ricircolo(i1) / 3.6

						'fabbisogno
						.fabbisogno += sistW.outERO.Q_w_er_in(i1) / 3.6


					End With

					'efficienza
					If (NewDistribuzione.risultati.valoriMensili(i1).fabbisogno + NewDistribuzione.risultati.valoriMensili(i1).perdite) > 0 Then
						' Recomputed after each matching system, so the last pass reflects the
						' sums over all matched systems.
						NewDistribuzione.risultati.valoriMensili(i1).efficienza = GetCampoRound(NewDistribuzione.risultati.valoriMensili(i1).fabbisogno / (NewDistribuzione.risultati.valoriMensili(i1).fabbisogno + NewDistribuzione.risultati.valoriMensili(i1).perdite), 2)
					End If

				Next

			End If

		Next

		' Annual totals are summed from the finished monthly entries only after every system has
		' been added.
		For i1 = 0 To 11
			With NewDistribuzione.risultati.valoriAnnuali
				.energiaElettrica += NewDistribuzione.risultati.valoriMensili(i1).energiaElettrica
				.energiaInIngresso += NewDistribuzione.risultati.valoriMensili(i1).energiaInIngresso
				.fabbisogno += NewDistribuzione.risultati.valoriMensili(i1).fabbisogno
				.perdite += NewDistribuzione.risultati.valoriMensili(i1).perdite
			End With
		Next
		If (NewDistribuzione.risultati.valoriAnnuali.fabbisogno + NewDistribuzione.risultati.valoriAnnuali.perdite) > 0 Then
			NewDistribuzione.risultati.valoriAnnuali.efficienza = GetCampoRound(NewDistribuzione.risultati.valoriAnnuali.fabbisogno / (NewDistribuzione.risultati.valoriAnnuali.fabbisogno + NewDistribuzione.risultati.valoriAnnuali.perdite), 2)
		End If

		' The mean fluid temperature is always written as 48, whatever the input.
		NewDistribuzione.temperaturaMediaFluido = 48
		distribuzione.Item = New APEV5.typeCircuitoACS()
		distribuzione.Item = NewDistribuzione
	End Sub

#End Region


End Class

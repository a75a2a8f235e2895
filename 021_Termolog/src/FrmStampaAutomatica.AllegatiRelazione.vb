' Builds the attachments section at the end of a technical report by generating one Word file per
' selected element type and appending each file to the output. Output goes to the Syncfusion
' `WordDocument` when `forzaStampaSync` is set, and to the `txText` editor otherwise. The element
' types are insulation, floors on ground, precalculated and opaque structures, windows, glazing
' and thermal bridges, followed by a combined FEM bridge report and then the user's own attachment
' files. In the bonus modes, replacement scenarios are read first, so that structures and windows
' named by substitutions are printed even when they are not marked as used. Each block clears its
' own temp files by name pattern before regenerating them.
Imports TERMOLOG.Archivi
Imports TXTextControl
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi.Elementi
Imports Syncfusion.Chart
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.dmtFinSupDis
Imports TERMOLOG.Archivi.Serramento

Partial Public Class FrmStampaAutomatica
	Inherits RensaTra.LogicalForm

#Region "allegati"
	''' <summary>
	''' `worddoc` receives the appended files only when `forzaStampaSync` is true; otherwise
	''' everything is written into `txText`. Each block follows the same pattern: delete the old
	''' temp files, build a per-element print object, call its print method, read `NomeFileFinale`,
	''' then append that file.
	''' </summary>
	Private Sub AllegatiRelazione(ByRef worddoc As WordDocument)
		' Any runtime error moves execution to the next statement, so a failed generation or
		' append does not stop the remaining attachments from being processed.
		On Error Resume Next

		Dim nrAllegati As Integer = CtrStampaAutomatica1.NrAllegati
		' When the control reports zero attachments, nothing at all is appended, even if the
		' project flags ask for sections.
		If nrAllegati = 0 Then Exit Sub
		pg.Value = 0
		' The progress bar is sized from the attachment count, and each section block below
		' advances it by one.
		pg.Maximum = nrAllegati

		Dim x As String = ""

		'inserisco bookmark
		Dim bookmark As New TXTextControl.DocumentTarget("Allegati")
		' Moving the input position to the end of the text places the "Allegati" bookmark where
		' the appended material begins.
		txText.InputPosition = New InputPosition(txText.Text.Length)
		txText.DocumentTargets.Add(bookmark)

		'Isolamento
		If p_prog.L10_stampa_Isolamento Then
			pg.Increment(1)
			pg.Refresh()

			Dim rt As New clStampaIsolamento(Nothing)
			rt.ApplicaSostituzioniDetrazioni = False
			x = rt.stampaTutto
			If forzaStampaSync Then
				GestoreSyncfusion.AccodaFile(worddoc, x)
			Else
				GestoreTxtControl.InterruzionePagina(txText)
				GestoreTxtControl.AccodaFile(txText, x)
			End If
		End If

		'pavimenti su terreno
		If p_prog.L10_stampa_PavimentiSuTerreno Or p_prog.L10_stampa_PavimentiSuTerrenoInt Then
			' Page breaks are always inserted into `txText`, including when output goes to the
			' Syncfusion document.
			If p_prog.IstanzaProprieta.ContaPavimentiSuTerreno_Utilizzati > 0 Then
				GestoreTxtControl.InterruzionePagina(txText)
			End If

			pg.Increment(1)
			pg.Refresh()

			Dim n As Integer

			n = p_prog.IstanzaProprieta.ContaStruttureVersoTerreno


			' Stale files from a previous run are removed first, so only freshly generated files
			' match the pattern.
			Programma.EliminaFiles("PavimentoSuTerreno_*.doc", p_folderTemp)
			' Structures are indexed from 1 to `gb_numStrutture`.
			For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture
				If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
					If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then

						' The "Int" variant filters the structures. Outside certification mode, a
						' structure is kept if any verification flag or
						' `StrutturaOggettoIntervento` is set. In certification with SuperBonus,
						' only intervention structures are kept. In certification without
						' SuperBonus, nothing is filtered.
						If p_prog.L10_stampa_PavimentiSuTerrenoInt Then

							Dim ot As New Opaca
							ot.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog.IstanzaProprieta.gb_Strutture(i).id, False)
							If p_prog.SoloCERTIFICAZIONE = False Then
								If ot.siTrasm = False AndAlso ot.siGlaser = False AndAlso ot.siSfasa = False AndAlso ot.StrutturaOggettoIntervento = False Then
									Continue For
								End If
							Else
								If p_prog.SuperBonus Then
									If ot.StrutturaOggettoIntervento = False Then
										Continue For
									End If
								End If
							End If
						End If


						' The print object writes its own file into the temp folder, and
						' `NomeFileFinale` gives its path after `Stampa` runs.
						Dim c As New PavimentoPerStampa(p_prog.SoloCERTIFICAZIONE, p_prog, p_prog.IstanzaProprieta.gb_Strutture(i).id, p_folderTemp)
						c.Stampa()

						'scrivo il file
						x = c.NomeFileFinale

						c = Nothing

						If forzaStampaSync Then
							GestoreSyncfusion.AccodaFile(worddoc, x)
						Else
							' `n` counts down from the expected number of items, so the third
							' argument is true only for the item that brings the count to 1. For
							' example, with n = 3 the appends pass False, False, then True.
							GestoreTxtControl.AccodaFile(txText, x, n = 1)
						End If
						n = n - 1
					End If
				End If
			Next
		End If


		' These lists collect ids taken from the `IdDopo` of scenario substitutions. They let
		' replaced structures and windows be printed even when they are not flagged as used.
		Dim stampa_struttureSostituite As New List(Of Integer)
		Dim stampa_struttureNonUtilizzate As New List(Of Integer)
		Dim stampa_finestreSostituite As New List(Of Integer)


		' Substitution ids are gathered only in SoloBonusFiscali or SuperBonus mode, and only when
		' some opaque or window section is requested.
		If (ClGlobal.prog.SoloBonusFiscali OrElse ClGlobal.prog.SuperBonus) AndAlso (p_prog.L10_stampa_StruttureOpache = True OrElse p_prog.L10_stampa_StruttureOpacheInt = True OrElse p_prog.L10_stampa_Finestre = True OrElse p_prog.L10_stampa_FinestreInt = True) Then
			Dim scenario_positivoCollettivo As Certificazione.Scenario = Nothing

			' sono in bonus fiscale
			If ClGlobal.prog.SoloBonusFiscali Then
				' In SoloBonusFiscali mode, each unit's collective scenario is read first, and its
				' substitutions are merged into the lists.
				For u = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
					Dim scenarios As New Certificazione.Scenari(ClGlobal.edificio.UnitàImmobiliari(u).GUID, ClGlobal.folderTemp)
					scenarios.Carica(True)
					scenario_positivoCollettivo = scenarios.GetScenarioCollettivo(ClGlobal.edificio.UnitàImmobiliari(u).GUID, ClGlobal.folderTemp)

					If Not scenario_positivoCollettivo Is Nothing AndAlso scenario_positivoCollettivo.HaSostituzioneDiStruttura Then
						For sostituzione = 0 To scenario_positivoCollettivo.Sostituzioni.Count - 1
							If scenario_positivoCollettivo.Sostituzioni(sostituzione).Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso scenario_positivoCollettivo.Sostituzioni(sostituzione).Azione <> Certificazione.Sostituzione.E_AZIONE.NON_RILEVANTE Then
								Select Case scenario_positivoCollettivo.Sostituzioni(sostituzione).TipoStruttura
									' Thermal bridge substitutions add nothing to any list.
									Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE

									Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
										' A positive `IdDopo` is a replacement structure. A
										' non-positive value is negated and stored in the not-used
										' list; for example, -12 is stored as 12.
										If scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo > 0 Then
											If stampa_struttureSostituite.Contains(scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo) = False Then
												stampa_struttureSostituite.Add(scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo)
											End If

										Else
											If stampa_struttureNonUtilizzate.Contains(-scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo) = False Then
												stampa_struttureNonUtilizzate.Add(-scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo)
											End If
										End If

									' Window ids are stored as they are, with no sign check, and
									' the `Contains` tests keep every list free of duplicates.
									Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
										If stampa_finestreSostituite.Contains(scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo) = False Then
											stampa_finestreSostituite.Add(scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo)
										End If

								End Select
							End If
						Next
					End If
				Next
			End If


			' The building-level scenarios are read after the per-unit ones. If both bonus flags
			' are set, the SuperBonus lookup below replaces the collective scenario.
			Dim scenarios_positivo As New Certificazione.Scenari(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
			scenarios_positivo.Carica(True)


			If ClGlobal.prog.SoloBonusFiscali Then
				scenario_positivoCollettivo = scenarios_positivo.GetScenarioCollettivo(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
			End If

			If ClGlobal.prog.SuperBonus Then
				scenario_positivoCollettivo = scenarios_positivo.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)
			End If

			If Not scenario_positivoCollettivo Is Nothing AndAlso scenario_positivoCollettivo.HaSostituzioneDiStruttura Then
				For sostituzione = 0 To scenario_positivoCollettivo.Sostituzioni.Count - 1
					If scenario_positivoCollettivo.Sostituzioni(sostituzione).Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso scenario_positivoCollettivo.Sostituzioni(sostituzione).Azione <> Certificazione.Sostituzione.E_AZIONE.NON_RILEVANTE Then
						Select Case scenario_positivoCollettivo.Sostituzioni(sostituzione).TipoStruttura
							Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE

							Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
								If scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo > 0 Then
									If stampa_struttureSostituite.Contains(scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo) = False Then
										stampa_struttureSostituite.Add(scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo)
									End If

								Else
									If stampa_struttureNonUtilizzate.Contains(-scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo) = False Then
										stampa_struttureNonUtilizzate.Add(-scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo)
									End If
								End If

							Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
								If stampa_finestreSostituite.Contains(scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo) = False Then
									stampa_finestreSostituite.Add(scenario_positivoCollettivo.Sostituzioni(sostituzione).IdDopo)
								End If

						End Select
					End If
				Next
			End If
		End If

		'strutture opache
		'qui con l'incrementabile
		If p_prog.L10_stampa_StruttureOpache Or p_prog.L10_stampa_StruttureOpacheInt Then
			' The page break and the countdown both include the not-used substitution ids, because
			' those structures are printed even when not flagged as used.
			If p_prog.IstanzaProprieta.ContaPrecalcolate_Utilizzate + stampa_struttureNonUtilizzate.Count > 0 Then
				GestoreTxtControl.InterruzionePagina(txText)
			End If
			Programma.EliminaFiles("Precalcolata_*.doc", p_folderTemp)

			pg.Increment(1)
			pg.Refresh()

			Dim n As Integer

			n = p_prog.IstanzaProprieta.ContaPrecalcolate_Utilizzate + stampa_struttureNonUtilizzate.Count

			For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture
				If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then 'PRECALCOLATI
					' A precalculated structure is printed if it is used, or if its id appears
					' among the not-used substitution ids.
					If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata OrElse stampa_struttureNonUtilizzate.Contains(p_prog.IstanzaProprieta.gb_Strutture(i).id) Then

						If p_prog.L10_stampa_StruttureOpacheInt Then

							Dim ot As New Precalcolata
							ot.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog.IstanzaProprieta.gb_Strutture(i).id)
							If p_prog.SoloCERTIFICAZIONE = False Then

								If ot.siTrasm = False AndAlso ot.SiGlaser = False AndAlso ot.StrutturaOggettoIntervento = False Then
									Continue For
								End If
							Else
								If p_prog.SuperBonus Then
									If ot.StrutturaOggettoIntervento = False Then
										Continue For
									End If
								End If
							End If
						End If

						Dim r As New PrecalcolataPerStampa(p_prog.SoloCERTIFICAZIONE, p_prog.IstanzaProprieta.gb_Strutture(i).id, Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog, p_folderTemp)
						r.Stampa()
						x = r.NomeFileFinale
						r = Nothing

						If forzaStampaSync Then
							GestoreSyncfusion.AccodaFile(worddoc, x)
						Else
							GestoreTxtControl.AccodaFile(txText, x, n = 1)
						End If
						n = n - 1
					End If
				End If
			Next

			' The count here adds the not-used list, while the loop below admits structures from
			' the replaced list.
			If p_prog.IstanzaProprieta.ContaOpacheNonVetro_Utilizzate + stampa_struttureNonUtilizzate.Count > 0 Then
				GestoreTxtControl.InterruzionePagina(txText)
			End If
			Programma.EliminaFiles("Struttura_*.doc", p_folderTemp)
			' When none of the three opaque options is selected, stratigraphy is switched on in
			' `p_prog` itself, so the change persists beyond this call.
			If p_prog.L10_stampa_OpacheStratigrafia = False And p_prog.L10_stampa_OpacheVerificaTermoigrometrica = False And p_prog.L10_stampa_OpacheVerificaInerziaTermica = False Then
				p_prog.L10_stampa_OpacheStratigrafia = True
			End If

			pg.Increment(1)
			pg.Refresh()

			n = p_prog.IstanzaProprieta.ContaOpacheNonVetro_Utilizzate + stampa_struttureNonUtilizzate.Count

			For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture

				If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
					If p_prog.IstanzaProprieta.gb_Strutture(i).TipoOpaca <> clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then
						' Transparent elements are left out here, because the glazing block prints
						' them.
						If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata OrElse stampa_struttureSostituite.Contains(p_prog.IstanzaProprieta.gb_Strutture(i).id) Then

							If p_prog.L10_stampa_StruttureOpacheInt Then

								Dim ot As New Opaca
								ot.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog.IstanzaProprieta.gb_Strutture(i).id, False)
								If p_prog.SoloCERTIFICAZIONE = False Then
									If ot.siTrasm = False AndAlso ot.siGlaser = False AndAlso ot.siSfasa = False AndAlso ot.StrutturaOggettoIntervento = False Then
										Continue For
									End If
								Else
									If p_prog.SuperBonus Then
										If ot.StrutturaOggettoIntervento = False Then
											Continue For
										End If
									End If
								End If
							End If

							Dim r As New OpacaPerStampa(p_prog.IstanzaProprieta.gb_Strutture(i).id, Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog, True, True, p_folderTemp)
							' In Syncfusion mode all four parts of the opaque report are printed.
							' In TX mode the project options select the parts.
							If forzaStampaSync Then
								r.boolStampa_Stratigrafia = True
								r.boolStampa_Struttura_Verifica = True
								r.boolStampa_Struttura_vapore = True
								r.boolStampa_Struttura_Inerzia = True
							Else
								r.boolStampa_Stratigrafia = p_prog.L10_stampa_OpacheStratigrafia
								r.boolStampa_Struttura_Verifica = p_prog.L10_stampa_OpacheVerificaTrasmittanza
								r.boolStampa_Struttura_vapore = p_prog.L10_stampa_OpacheVerificaTermoigrometrica
								r.boolStampa_Struttura_Inerzia = p_prog.L10_stampa_OpacheVerificaInerziaTermica
							End If

							r.Stampa()
							x = r.NomeFileFinale
							r = Nothing

							If forzaStampaSync Then
								GestoreSyncfusion.AccodaFile(worddoc, x)
							Else
								GestoreTxtControl.AccodaFile(txText, x, n = 1)
							End If
							n = n - 1
						End If
					End If
				End If
			Next
		End If


		'finestre
		If p_prog.L10_stampa_Finestre Or p_prog.L10_stampa_FinestreInt Then
			' The window count includes replaced windows, matching the `Contains` test in the
			' loop.
			If p_prog.IstanzaProprieta.ContaFinestre_Utilizzate + stampa_finestreSostituite.Count <> 0 Then
				GestoreTxtControl.InterruzionePagina(txText)
			End If
			Programma.EliminaFiles("Serramento_*.doc", p_folderTemp)

			pg.Increment(1)
			pg.Refresh()

			'qui nell'incrementabile conto pure le sostituite
			Dim n As Integer = p_prog.IstanzaProprieta.ContaFinestre_Utilizzate + stampa_finestreSostituite.Count

			' The scenario is looked up again here for the window printout. It stays Nothing
			' unless a bonus mode is active, and SuperBonus overrides the collective scenario.
			Dim scenarioCollettivoPositivo As Certificazione.Scenario = Nothing
			Dim scenarios_positivo As New Certificazione.Scenari(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
			scenarios_positivo.Carica(True)

			If ClGlobal.prog.SoloBonusFiscali Then
				scenarioCollettivoPositivo = scenarios_positivo.GetScenarioCollettivo(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
			End If

			If ClGlobal.prog.SuperBonus Then
				scenarioCollettivoPositivo = scenarios_positivo.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)
			End If


			For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture
				If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then

					If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata OrElse stampa_finestreSostituite.Contains(p_prog.IstanzaProprieta.gb_Strutture(i).id) Then

						If p_prog.L10_stampa_FinestreInt Then

							Dim ot As New Finestra
							ot.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog.IstanzaProprieta.gb_Strutture(i).id)
							If p_prog.SoloCERTIFICAZIONE = False Then
								If ot.siTrasm = False AndAlso ot.StrutturaOggettoIntervento = False Then
									Continue For
								End If
							Else
								If p_prog.SuperBonus Then
									If ot.StrutturaOggettoIntervento = False Then
										Continue For
									End If
								End If
							End If
						End If

						Dim c As New FinestraPerStampa(p_prog.IstanzaProprieta.gb_Strutture(i).id, Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog, True, p_folderTemp)

						' The scenario is passed to the window printer, which receives Nothing
						' outside the bonus modes.
						c.stampa(scenarioCollettivoPositivo)

						x = c.NomeFileFinale

						c = Nothing

						If forzaStampaSync Then
							GestoreSyncfusion.AccodaFile(worddoc, x)
						Else
							GestoreTxtControl.AccodaFile(txText, x, (n = 1))
						End If

						n = n - 1
					End If
				End If
			Next

		End If

		'vetri
		If p_prog.L10_stampa_Vetri Or p_prog.L10_stampa_VetriInt Then
			' Glazing covers only used opaque structures of transparent type; substitution lists
			' play no part here.
			If p_prog.IstanzaProprieta.ContaOpacheVetro_Utilizzate > 0 Then
				GestoreTxtControl.InterruzionePagina(txText)
			End If
			Programma.EliminaFiles("Vetro_*.doc", p_folderTemp)

			pg.Increment(1)
			pg.Refresh()

			Dim n As Integer

			n = p_prog.IstanzaProprieta.ContaOpacheVetro_Utilizzate

			For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture
				If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
					If p_prog.IstanzaProprieta.gb_Strutture(i).TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then
						If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then
							If p_prog.L10_stampa_VetriInt Then

								Dim ot As New Opaca
								ot.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog.IstanzaProprieta.gb_Strutture(i).id, False)
								If p_prog.SoloCERTIFICAZIONE = False Then

									If ot.siTrasm = False AndAlso ot.siGlaser = False AndAlso ot.siSfasa = False AndAlso ot.StrutturaOggettoIntervento = False Then
										Continue For
									End If
								Else
									If p_prog.SuperBonus Then
										If ot.StrutturaOggettoIntervento = False Then
											Continue For
										End If
									End If
								End If
							End If

							' For glazing, only the stratigraphy is printed; the verification,
							' vapour and inertia parts are always disabled.
							Dim r As New OpacaPerStampa(p_prog.IstanzaProprieta.gb_Strutture(i).id, Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog, True, True, p_folderTemp)
							r.boolStampa_Stratigrafia = True
							r.boolStampa_Struttura_Verifica = False
							r.boolStampa_Struttura_Inerzia = False
							r.boolStampa_Struttura_vapore = False
							r.Stampa()
							x = r.NomeFileFinale
							r = Nothing

							If forzaStampaSync Then
								GestoreSyncfusion.AccodaFile(worddoc, x)
							Else
								GestoreTxtControl.AccodaFile(txText, x, n = 1)
							End If
							n = n - 1
						End If
					End If
				End If
			Next
		End If


		'ponti termici
		Dim ds As New clCollezionePontiTermici
		' The bridge collection is loaded before the section checks because both the bridge block
		' and the FEM block below use it.
		ds.RetrieveFromDB(Programma.Nome_dbRelazioneCorrente(p_folderTemp))

		If p_prog.L10_stampa_Ponti Or p_prog.L10_stampa_PontiInt Then
			If p_prog.IstanzaProprieta.ContaPonti > 0 Then
				GestoreTxtControl.InterruzionePagina(txText)
			End If


			pg.Increment(1)
			pg.Refresh()


			Programma.EliminaFiles("PonteTermico_*.doc", p_folderTemp)

			Dim n As Integer

			n = p_prog.IstanzaProprieta.ContaPonti


			For k = 1 To p_prog.IstanzaProprieta.gb_numStrutture
				If p_prog.IstanzaProprieta.gb_Strutture(k).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
					If p_prog.IstanzaProprieta.gb_Strutture(k).utilizzata Then
						Dim myPonte As PonteTermico = Nothing

						' A linear search finds the bridge record whose `Id` matches the structure
						' id, and the first match wins.
						For i1 = 0 To ds.Count - 1
							If ds.Item(i1).Id = (p_prog.IstanzaProprieta.gb_Strutture(k).id) Then
								myPonte = ds.Item(i1)
								Exit For
							End If
						Next

						' FEM bridges are skipped here; they appear only in the combined FEM
						' report below.
						If myPonte.FEM Then Continue For


						If p_prog.L10_stampa_PontiInt Then
							If p_prog.SoloCERTIFICAZIONE = False Then

								If myPonte.StrutturaOggettoIntervento = False Then
									Continue For
								End If
							Else
								If p_prog.SuperBonus Then
									If myPonte.StrutturaOggettoIntervento = False Then
										Continue For
									End If
								End If
							End If
						End If

						Dim pts As New PonteTermicoPerStampa(p_prog.IstanzaProprieta.gb_Strutture(k).id, Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog, p_folderTemp)

						' Bridges calculated with the `ABACO_CESTEC` method use the regional
						' abacus printout instead of the standard one.
						If pts.MetodoCalcolo = PonteTermico.TIPO_CALCOLO.ABACO_CESTEC Then
							pts.StampaAbacoRegione()
						Else
							pts.Stampa()
						End If

						'scrivo il file
						x = pts.NomeFileFinale

						pts = Nothing

						If forzaStampaSync Then
							GestoreSyncfusion.AccodaFile(worddoc, x)
						Else
							GestoreTxtControl.AccodaFile(txText, x, n = 1)
						End If
						n = n - 1

					End If
				End If
			Next
		End If

		'allegati
		If p_prog.L10_stampa_PontiFEM OrElse p_prog.L10_stampa_PontiFEMInt Then

			pg.Increment(1)
			pg.Refresh()

			'In questo caso elimino il file della relazione se esiste
			Dim fileRelPonti As String = System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, "Relazione_ponte_termico complessiva.doc")
			' An existing combined report is deleted so that `StampaComplessiva` writes a fresh
			' file at the same path.
			If System.IO.File.Exists(fileRelPonti) Then
				System.IO.File.Delete(fileRelPonti)
			End If

			'Il parametro "ds" è fondamentale per la generazione della relazione completa.
			PonteTermicoFEM_Stampa.StampaComplessiva(fileRelPonti, p_prog.L10_stampa_PontiFEMInt, Nothing, Nothing, ds)

			' The combined FEM report is appended without the third argument that the per-element
			' appends pass.
			If forzaStampaSync Then
				GestoreSyncfusion.AccodaFile(worddoc, fileRelPonti)
			Else
				GestoreTxtControl.AccodaFile(txText, fileRelPonti)
			End If

		End If


		Dim n2 As Integer

		' The user's own attachment files come last, using the same countdown so that only the
		' last one passes true.
		n2 = CtrStampaAutomatica1.NrAllegati
		For Each allegato As String In CtrStampaAutomatica1.Allegati
			If forzaStampaSync Then
				GestoreSyncfusion.AccodaFile(worddoc, allegato)
			Else
				GestoreTxtControl.AccodaFile(txText, allegato, n2 = 1)
			End If
			n2 = n2 - 1
		Next
	End Sub
#End Region

End Class

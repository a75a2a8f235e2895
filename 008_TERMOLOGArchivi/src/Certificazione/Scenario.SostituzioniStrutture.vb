Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.TERMOLOG_SQL
Imports TERMOLOG.Archivi.Cilindri
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.DbGlobal
Imports TERMOLOG.Archivi.Generatori
Imports TERMOLOG.Archivi.ImpiantiMulti
Imports TERMOLOG.Archivi.InterventiDiSostituzione
Imports TERMOLOG.Archivi.BonusFiscali
Imports System.Xml.Serialization

Namespace Certificazione

	Partial Public Class Scenario
		Implements IXmlSerializable

#Region "ts 10100 - applicazione delle sostituzioni e calcolo costi aggiuntivi"
		''' <summary>
		''' Applica le sostituzioni alla struttura dell'edificio virtuale
		''' considerando le UI che partecipano al SB e trasforma la 
		''' struttura virtuale nello scenario di confronto
		''' </summary>
		''' <param name="applicaSostituzione">determina se aggiornare la struttura dello scenario di confronto con le sostituzioni dello scenario</param>
		''' <param name="GUID_UI_daCalcolare">GUID della UI oggetto del calcolo</param>
		''' <param name="calcolaSoloUnaUI">se true, calcola una solo UI altrimenti calcola tutte le UI dell'edificio</param>
		Public Sub ApplicaSostituzioniStrutture_AggiungiCosti(applicaSostituzione As Boolean, GUID_UI_daCalcolare As String, calcolaSoloUnaUI As Boolean)

			' Any failing statement is skipped and the next one runs, so a missing dictionary key
			' or a failed database update leaves the affected variable unchanged instead of
			' stopping the whole scenario.
			On Error Resume Next

			Dim pareteSostituita, strutturaSostituita As Boolean

			' The total and the flags are reset on every call, so running the scenario again does
			' not add to the previous result.
			Costo = 0
			HoSostituitoGEN = False
			HoSostituitoSTRU = False
			HoAggiuntoSOLARETERMICO_FOTO = False
			HoAggiuntoVALVOLE = False
			HoAggiuntoVENTILAZIONEMECCANICA = False
			HoAggiuntoRelamping = False

			Dim listaIdStruttureSostituite As New List(Of Integer)
			Dim listaParetiSostituite As New List(Of Tuple(Of String, Single, Single, Integer, Integer, Integer))
			Dim areaParetiSostituite, variazioneSupUtileStruttureSostituite As Single
			Dim numeroParetiSostituite, numeroStruttureConVariazioneSU As Integer
			Dim sommaAreaChiusure As Single
			Dim numeroChiusure, IdZonaConAreaTrasparente As Integer

			For Each sost In Sostituzioni

				sost.NumeroFinestre = 0
				sost.Area = 0

				'in CostoOutput salvo il costo della UI
				sost.CostoOutput = 0

				'aggiorno la scelta rispetto al controllo di completezza
				sost.ControllaCostoCIC()

				' Costs outside the MiTE price list are moved into the additional cost only for
				' detailed estimates. Zeroing CostoNonMiTE afterwards keeps the amount from being
				' counted twice.
				If sost.CostoIntervento.CategoriaMiTE = MiTE.E_CATEGORIA_MITE.NC OrElse sost.CostoIntervento.CategoriaMiTE = MiTE.E_CATEGORIA_MITE.NonPrevisto Then
					'il costo dell'intervento non è riconducibile a voci del prezzario MiTE
					If sost.computoDettagliato Then
						'elimino dal costomite e lo riporto in costo aggiuntivo
						sost.CostoIntervento.CostoAggiuntivo += sost.CostoIntervento.CostoNonMiTE

						sost.CostoIntervento.CostoNonMiTE = 0

					End If
				End If

				Select Case sost.Tipo
					Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR

						' When FiloFisso is 1, area changes are always switched off for
						' structures.
						sost.CambiaArea = sost.CambiaArea AndAlso Not ClGlobal.prog.FiloFisso = 1
						HoSostituitoSTRU = True
						Calcola_SostituisciStruttura(sost, applicaSostituzione, GUID_UI_daCalcolare, calcolaSoloUnaUI, listaParetiSostituite)

						If Not sost.SostituzioneValida Then
							' The rewritten note applies only to later replacements of the same
							' IdPrima, because the id is added to the list after this check.
							If sost.Note.EndsWith(My.Resources._non_è_utilizzata) AndAlso listaIdStruttureSostituite.Contains(sost.IdPrima) Then
								sost.Note = sost.Note.Replace(My.Resources._non_è_utilizzata, "] è già stata sostituita con un altro intervento")
							End If
						End If
						'Salvo gli Id delle parti dell'edificio sostituite e non e metto la Sost.IdPrima in lista
						If Not listaIdStruttureSostituite.Contains(sost.IdPrima) Then listaIdStruttureSostituite.Add(sost.IdPrima)

						' Thermal bridges and windows never change wall areas or usable floor
						' area.
						Dim conSostituzioneValida As Boolean = Not sost.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PONTE _
							And Not sost.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

						' Every structure with interior insulation is counted here, and the average
						' below covers all of them.
						If sost.CappottoInterno AndAlso conSostituzioneValida Then
							strutturaSostituita = True
							variazioneSupUtileStruttureSostituite += sost.VariazioneSupUtile
							numeroStruttureConVariazioneSU += 1
						End If

						If sost.CambiaArea AndAlso conSostituzioneValida Then
							pareteSostituita = True
							areaParetiSostituite += sost.NuovaArea
							numeroParetiSostituite += 1
						End If

					Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO

						HoAggiuntoSOLARETERMICO_FOTO = True

						If sost.isSolareFotovoltaico Then
							' For photovoltaic the battery count is used as the number of
							' elements.
							sost.CostoIntervento.NrElementi = sost.NumeroBatterie
						Else

							'con il solare termico come intervento aggiuntivo si applica 1 CIC
							sost.CostoIntervento.NrElementi = 0

						End If

						'salvo il costo al netto di eventuali detrazioni in CostoOutput
						sost.CostoOutput = sost.CostoIntervento.CostoTotale


					Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE

						HoAggiuntoVALVOLE = True

						'salvo il costo al netto di eventuali detrazioni in CostoOutput
						sost.CostoOutput = sost.CostoIntervento.CostoTotale


					Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE

						If Not HoSostituitoGEN Then HoSostituitoGEN = True

						'salvo il costo al netto di eventuali detrazioni in CostoOutput
						sost.CostoOutput = sost.CostoIntervento.CostoTotale


					Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA

						HoAggiuntoVENTILAZIONEMECCANICA = True

						'calcola la ventilazione meccanica e aggiorna il costo
						Calcola_VentilazioneMeccanica(sost, GUID_UI_daCalcolare, calcolaSoloUnaUI)

						'salvo il costo al netto di eventuali detrazioni in CostoOutput
						sost.CostoOutput = sost.CostoIntervento.CostoTotale


					Case Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
						HoAggiuntoRelamping = True

						'salvo il costo al netto di eventuali detrazioni in CostoOutput
						sost.CostoOutput = sost.CostoIntervento.CostoTotale

					Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE, Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING,
						Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE, Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE,
						Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA, Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS, Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA,
						Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE

						'salvo il costo al netto di eventuali detrazioni in CostoOutput
						sost.CostoOutput = sost.CostoIntervento.CostoTotale

					Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE, Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE, Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE

						'sost.NumeroFinestre viene ricavato se i tipi si sostituzione sono selezionati
						'dal calcolo relativo alle finestre e ai cassonetti che restituisce anche aree...

						Dim guistrDaEscludere As List(Of Integer) = Nothing

						'la Selezione è esplicativa dei GUID che devono essere sostituite e lo è anche nel caso delle schermature
						'ma covrono aree differenti
						If sost.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Selezione AndAlso sost.Estensione.Count > 0 Then

							guistrDaEscludere = New List(Of Integer)

							For Each guidStr In sost.Estensione
								' GUIDs that do not resolve to a structure are not excluded.
								Dim strutt = ClGlobal.prog.IstanzaProprieta.RecuperaStrutturaPerGUID(2, guidStr, False)
								If strutt IsNot Nothing Then guistrDaEscludere.Add(strutt.id)
							Next

						End If


						clCollezioneDispersioni_11300.Calcola_AREA_FINESTRE_CONFRONTA(ClGlobal.edificio, GUID_UI_daCalcolare, ClGlobal.prog, ClGlobal.File_DB, sommaAreaChiusure, numeroChiusure, IdZonaConAreaTrasparente, calcolaSoloUnaUI, guistrDaEscludere)

						sost.Area = sommaAreaChiusure
						sost.NumeroFinestre = numeroChiusure

						sost.CostoIntervento.Quantita = sost.Area
						sost.CostoIntervento.NrElementi = sost.NumeroFinestre

						'salvo il costo al netto di eventuali detrazioni in CostoOutput
						sost.CostoOutput = sost.CostoIntervento.CostoTotale

				End Select


				' Types not listed in the Select add 0, because CostoOutput was zeroed at the
				' start of the loop. For structures, CostoOutput is set inside
				' Calcola_SostituisciStruttura.
				Costo += sost.CostoOutput

			Next

			'aggiungo i costi aggiuntivi
			Costo += costoAggiuntivoScenario

			'applica sostituzione EdificioVirtuale come da sostituzione dello scenario
			ApplicaSostituzione_MiTE()

			Dim listaGUIDParetiSostituite As New List(Of String)
			Dim dizParetiSostituite As New Dictionary(Of String, Single)
			Dim dizUPerParete As New Dictionary(Of String, Single)
			Dim dizAreeParetiSostituite As New Dictionary(Of String, Single)
			Dim listaIdZonaConParetiSostituitePerc As New List(Of Integer)
			Dim listaIdZonaConParetiSostituite As New List(Of Integer)
			Dim listaZoneSostituitePerc As New Dictionary(Of Integer, Integer)

			'raccolgo i dati delle pareti sostituite
			If strutturaSostituita OrElse pareteSostituita Then
				' For each GUID the first tuple wins in the lists and dictionaries.
				' listaZoneSostituitePerc instead keeps the last Item4 seen for each Item5.
				For Each t In listaParetiSostituite
					If Not listaGUIDParetiSostituite.Contains(t.Item1) Then listaGUIDParetiSostituite.Add(t.Item1)
					If Not dizUPerParete.ContainsKey(t.Item1) Then dizUPerParete.Add(t.Item1, t.Item2)
					If Not dizAreeParetiSostituite.ContainsKey(t.Item1) Then dizAreeParetiSostituite.Add(t.Item1, t.Item3)
					If Not listaIdZonaConParetiSostituitePerc.Contains(t.Item4) Then listaIdZonaConParetiSostituitePerc.Add(t.Item4)
					If Not listaIdZonaConParetiSostituite.Contains(t.Item5) Then listaIdZonaConParetiSostituite.Add(t.Item5)
					If Not listaZoneSostituitePerc.ContainsKey(t.Item5) Then listaZoneSostituitePerc.Add(t.Item5, 0)
					If Not dizParetiSostituite.ContainsKey(t.Item1) Then dizParetiSostituite.Add(t.Item1, t.Item6)
					listaZoneSostituitePerc(t.Item5) = t.Item4
				Next
			End If

			' ========================================================================
			' PASSO I: 
			' STRUTTURE SOSTITUITE CHE VARIANO L'AREA: SI AGGIORNANO LE SUPERFICI DISPERDENTI
			' E I VOLUMI LORDI DELLE ZONE
			' ========================================================================
			' PASSO II:
			' STRUTTURE CON CAPPOTTO INTERNO: SI AGGIORNA LA SUPERFICIE UTILE DEI LOCALI
			' ========================================================================

			If pareteSostituita Then

				'PASSO I
				ClGlobal.edificio.creaListe()

				If numeroParetiSostituite > 0 Then
					' Average new area. For example, a sum of 30 over 2 walls gives 15.
					areaParetiSostituite /= numeroParetiSostituite
				End If

				Dim dizConStrutVert As New Dictionary(Of String, Single)
				Dim dizAreeParetiPerZona As New Dictionary(Of Integer, Single)

				For Each ll In ClGlobal.edificio.listaLocali
					For Each strutt In ClGlobal.edificio.dizionarioParetiPerLocale(ll.GUID)

						' Only walls bordering the outside, an unheated zone or the ground are
						' considered.
						If Not (strutt.DisperdeVersoEsterno OrElse strutt.DisperdeZNR) AndAlso Not strutt.DisperdeVersoTerreno Then Continue For

						If listaGUIDParetiSostituite.Contains(strutt.GUID) Then

							' The GUID is removed so that a wall listed under several rooms is
							' resized only once. This also keeps the Add into dizConStrutVert free
							' of duplicate keys.
							listaGUIDParetiSostituite.Remove(strutt.GUID)

							If strutt.Grafica.PoligonoIFC Is Nothing OrElse strutt.Grafica.PoligonoIFC.Count = 0 Then

								Dim areaStrutturaSostituita As Double = 0
								Dim idStrutturaSostituitaDalPortafoglio As Integer = 0

								'recupera l'area "prima" della struttura
								If dizAreeParetiSostituite.ContainsKey("-" & strutt.GUID) Then
									areaStrutturaSostituita = dizAreeParetiSostituite("-" & strutt.GUID)
								Else
									areaStrutturaSostituita = dizAreeParetiSostituite(strutt.GUID)
								End If

								If dizParetiSostituite.ContainsKey("-" & strutt.GUID) Then
									idStrutturaSostituitaDalPortafoglio = CInt(dizParetiSostituite("-" & strutt.GUID))
								Else
									idStrutturaSostituitaDalPortafoglio = CInt(dizParetiSostituite(strutt.GUID))
								End If

								Dim larghezzaDaSostituire, areaDaSostituire As Single

								strutt.Grafica.CalcoloNuovo(larghezzaDaSostituire, areaDaSostituire, strutt.Spessore, areaStrutturaSostituita)

								' This also skips walls whose area lookup failed, since the value
								' then stays 0.
								If larghezzaDaSostituire = 0 Or areaStrutturaSostituita = 0 Then
									Continue For
								End If

								Dim hp As Single = strutt.H
								' For example, a length of 5 plus a width of 0.1 with H 3 and
								' HSotto 0.2 gives 5.1 × 2.8 = 14.28.
								Dim lunghezzaParete As Single = IIf(strutt.MisuraManuale, strutt.ValoreManualeUtente, strutt.Grafica.Lunghezza) + larghezzaDaSostituire
								Dim sModificata As Single = lunghezzaParete * (hp - strutt.HSotto)

								' The key format is "GUID|id", where id is the structure taken
								' from the portfolio.
								dizConStrutVert.Add(strutt.GUID & "|" & idStrutturaSostituitaDalPortafoglio, sModificata)

								If Not dizAreeParetiPerZona.ContainsKey(strutt.idZona) Then dizAreeParetiPerZona.Add(strutt.idZona, 0)
								' The volume for each zone accumulates the area change times the
								' full height H.
								dizAreeParetiPerZona(strutt.idZona) += areaDaSostituire * hp

							End If
						End If
					Next
				Next

				' The connection stays open until ChiudiConnessione below. Because errors resume,
				' the close is still reached if an update fails.
				cl11300.ApriConnessione(ClGlobal.folderTemp)

				For Each coppiaGuiS In dizConStrutVert
					'le strutture presenti in dizConStrutVert vengono aggiornate nella superficie disperdente
					clLocale11300.AggiornaSDisperdente(coppiaGuiS.Key, coppiaGuiS.Value)
				Next

				If areaParetiSostituite <> 0 Then
					For Each foreignKey In listaIdZonaConParetiSostituitePerc

						' The factor is fixed at 1, so every zone receives the full averaged area.
						Dim outProportionalVarParete As Single = 1

						If outProportionalVarParete <> 0 Then
							clLocale11300.AggiornaVolumeZonaPerc(foreignKey, outProportionalVarParete * areaParetiSostituite)
						End If
					Next
				End If

				' This runs after the percentage update, so these values are written last.
				For Each coppiaZV In dizAreeParetiPerZona
					'si va a sostituire il valore di volume in aggiornamento con quello ricalcolato
					clLocale11300.AggiornaVolumeZona(coppiaZV.Key, coppiaZV.Value)
				Next

				'rileggi la tabella ZONE per aggiornare la lista dizionario
				clLocale11300.AggiornaZoneDaLocali()

				cl11300.ChiudiConnessione()

			End If

			'PASSO II
			If strutturaSostituita Then

				If numeroStruttureConVariazioneSU > 0 Then
					variazioneSupUtileStruttureSostituite /= numeroStruttureConVariazioneSU
				End If

				ClGlobal.edificio.creaListe()
				cl11300.ApriConnessione(ClGlobal.folderTemp)

				Dim lunghezzaDisperdente, sommaVariazioneUPesata, sommaSpessoriPesata, lunghezzaTotale As Single

				If variazioneSupUtileStruttureSostituite <> 0 Then

					'applica la variazione media di sup.utile alle zone con strutture sostituite
					variazioneSupUtileStruttureSostituite /= 100

					For Each idZonaAggiornata In listaIdZonaConParetiSostituite
						clLocale11300.AggiornaSutileLocaleEVolumeLordoZona(idZonaAggiornata, variazioneSupUtileStruttureSostituite)
					Next
				End If

				listaGUIDParetiSostituite.Clear()

				For Each t In listaParetiSostituite
					If Not listaGUIDParetiSostituite.Contains(t.Item1) Then listaGUIDParetiSostituite.Add(t.Item1)
				Next

				For Each ll In ClGlobal.edificio.listaLocali
					lunghezzaDisperdente = 0 : sommaVariazioneUPesata = 0 : sommaSpessoriPesata = 0 : lunghezzaTotale = 0
					For Each strutt In ClGlobal.edificio.dizionarioParetiPerLocale(ll.GUID)

						' This is equivalent to DisperdeVersoEsterno OrElse DisperdeZNR OrElse
						' DisperdeVersoTerreno.
						If Not (Not strutt.DisperdeVersoEsterno AndAlso Not strutt.DisperdeZNR) OrElse strutt.DisperdeVersoTerreno Then

							If listaGUIDParetiSostituite.Contains(strutt.GUID) Then
								sommaVariazioneUPesata += strutt.Grafica.Lunghezza * dizUPerParete(strutt.GUID)
							Else
								' For entries with the "-" prefix, the weight comes from the area
								' dictionary, not from the U dictionary.
								If listaGUIDParetiSostituite.Contains("-" & strutt.GUID) Then
									sommaVariazioneUPesata += strutt.Grafica.Lunghezza * dizAreeParetiSostituite("-" & strutt.GUID)
								End If
							End If

							lunghezzaDisperdente += strutt.Grafica.Lunghezza

						End If

						lunghezzaTotale += strutt.Grafica.Lunghezza
						sommaSpessoriPesata += strutt.Grafica.Lunghezza * strutt.Spessore

					Next

					' This is the length-weighted value of the replaced walls minus the
					' length-weighted mean thickness. For example, 0.45 − 0.30 gives an offset of
					' 0.15.
					If lunghezzaDisperdente = 0 Then Continue For
					Dim deltaQ_SAnterior As Single = sommaVariazioneUPesata / lunghezzaDisperdente - sommaSpessoriPesata / lunghezzaTotale

					Dim poly2D As WW.Math.Geometry.Polygon2D = ll.Grafica.GetPoligono(0, 0, New System.Drawing.RectangleF, False, False)

					If poly2D IsNot Nothing Then
						' A positive offset shrinks the room outline inward.
						poly2D.Outset(-deltaQ_SAnterior)

						' The absolute value is taken because the sign of the area depends on the
						' vertex order.
						Dim aUtile As Single = Math.Abs(poly2D.GetArea)

						clLocale11300.AggiornaSutile(ll.GUID, aUtile)
					End If

				Next

				clLocale11300.AggiornaZoneDaLocali()
				cl11300.ChiudiConnessione()

			End If

		End Sub

		''' <summary>
		''' Reads U and area of the structure before the change, then U of the structure after it.
		''' If applicaSostituzione is set, it also applies the replacement and writes the note.
		''' </summary>
		Private Sub Calcola_SostituisciStruttura(ByRef sost As Sostituzione, applicaSostituzione As Boolean, GUID_UI_daCalcolare As String, CalcolaSoloUnaUI As Boolean,
										   ByRef listaGUIDParetiSostituite As List(Of Tuple(Of String, Single, Single, Integer, Integer, Integer)))

			On Error Resume Next

			Dim Uprima, area As Single
			Dim idZona, numeroElementi As Integer
			TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(GUID_UI_daCalcolare,
														  sost.IdPrima, sost.TipoStruttura, Uprima, area, idZona, numeroElementi, CalcolaSoloUnaUI, sost.EstensioneIntervento, sost.Estensione, sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR)

			sost.Uprima = Uprima
			sost.Area = area
			sost.CostoIntervento.Quantita = sost.Area

			' Uprima and area are reused here. Only the U value of the new structure is kept, and
			' zone and element count are passed as 0.
			TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(GUID_UI_daCalcolare, sost.IdDopo, sost.TipoStruttura, Uprima, area, 0, 0, CalcolaSoloUnaUI, -1, Nothing, False)
			sost.Udopo = Uprima

			'per capire se ci sono finestre all'interno della struttura...
			If sost.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
				' Only windows take a window count as the number of elements. Every other
				' structure type gets 0.
				sost.NumeroFinestre = clCollezioneDispersioni_11300.ContaFinestre(ClGlobal.File_DB, CInt(sost.IdPrima), CalcolaSoloUnaUI, GUID_UI_daCalcolare)
				sost.CostoIntervento.NrElementi = sost.NumeroFinestre
			Else
				sost.CostoIntervento.NrElementi = 0
			End If

			'salvo il costo al netto di eventuali detrazioni in CostoOutput
			sost.CostoOutput = sost.CostoIntervento.CostoTotale

			If applicaSostituzione Then

				'applica la sostituzione della struttura ad una unica UI od all'intero edificio 
				'in funzione di quanto scelto con parametro CalcolaSoloUnaUI

				sost.SostituzioneValida = Sostituzione.SostituisciUnaStruttura(True, ClGlobal.edificio, GUID_UI_daCalcolare, ClGlobal.prog, ClGlobal.File_DB, sost, True, listaGUIDParetiSostituite)

				' Both 0 means the structure is not in the envelope. A zone with no elements
				' clears the note. No zone with elements means the structure is marked as not
				' replaceable. When both are nonzero, the note is left as it was.
				If idZona = 0 And numeroElementi = 0 Then
					sost.Note = My.Resources.La_struttura & sost.DescPrima & " non è presente nell'involucro "
					If ClGlobal.prog.SuperBonus Then
						sost.Note &= "delle unità immobiliari che partecipano al Superbonus"
					Else
						If CalcolaSoloUnaUI Then
							sost.Note &= "di questa unità immobiliare"
						Else
							sost.Note &= "dell´edificio"
						End If
					End If

				ElseIf idZona > 0 And numeroElementi = 0 Then
					sost.Note = ""
				ElseIf idZona = 0 And numeroElementi > 0 Then
					'marcato come non sostituibile
					sost.Note = My.Resources.La_struttura & sost.DescPrima & My.Resources._è_marcata_come_non_sostituibi
				End If

			End If

		End Sub

		Private Sub Calcola_VentilazioneMeccanica(ByRef sost As Sostituzione, GUID_UI_daCalcolare As String, CalcolaSoloUnaUI As Boolean)

			On Error Resume Next

			' With a single UI, each heated zone of that UI is calculated separately. Otherwise
			' the whole building is calculated once, with zone id 0.
			If CalcolaSoloUnaUI Then
				'solo le zone riscaldate della UI di cui conosco il GUIDUI
				For indiceZona As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
					With ClGlobal.prog.IstanzaProprieta.gb_Zone(indiceZona)
						If .GUIDUI_ZR = GUID_UI_daCalcolare Then
							clCollezione_ZoneRiscaldate.CalcolaVentilazioneConfronta(sost.VentilazioneGenerale, GUID, CInt(.id))
						End If
					End With
				Next


			Else
				'solo una grande istanza edificio
				clCollezione_ZoneRiscaldate.CalcolaVentilazioneConfronta(sost.VentilazioneGenerale, GUID, 0)
			End If

		End Sub


#End Region


	End Class

End Namespace

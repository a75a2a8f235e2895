' Fills in the missing half of floor/ceiling pairs in a building. A level with floors but no
' ceilings gets ceilings copied from the floors of the level above, and a level with ceilings but
' no floors gets floors copied from the ceilings of the level below. First, each floor and ceiling
' type used anywhere in the building is paired with a mirror type in the project database, which
' is created and written when none matches. The four pairing dictionaries then redirect the idDb
' of every copied element. One undo step is pushed before insertion, and association, code
' recalculation and redraw run once at the end.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.clProprietaProgetto

Namespace TERMOLOG.IG

	Partial Public Class IG
		Inherits UserControl

#Region "Proprietà"

#End Region

#Region "Disperdente"

		''' <summary>
		''' Aggiunge involucro, aggiunge strutture pareggianti, associa le strutture
		''' Anche aggiorna la grafica e i codici edificio
		''' </summary>
		Public Sub Aggiungi_Involucro_PareggiaPavimentiSoffitti(livello As Integer, guardaSingoloLivello As Boolean)
			' With On Error Resume Next, any failing statement (a database read, an empty
			' Materiali list, a duplicate dictionary key) is skipped and execution continues on
			' the following line, so errors are not raised to the caller.
			On Error Resume Next

			'mediante il file di database, aggiunge le strutture corrispondenti ai pavimenti e ai soffitti che non esistono
			Dim conta As Integer = 0
			Dim s As ElementiGrafici.Struttura

			' These lists hold distinct idDb values. KZ entries (precalculated types) go to the KZ
			' lists, and every other TabellaDB value goes to the layered lists.
			Dim pavimentiIdDb As New List(Of Integer)
			Dim soffittiIdDb As New List(Of Integer)
			Dim pavimentiKZIdDb As New List(Of Integer)
			Dim soffittiKZIdDb As New List(Of Integer)

			' With livello = 2, only level 2 is filled. With livello = -1 and 5 levels, k1 = 0 and
			' k2 = 4.
			Dim k1 As Integer = livello
			Dim k2 As Integer = livello
			If livello = -1 Then
				k1 = 0
				k2 = CInt(pEdificio.Livelli.Count) - 1
			End If

			' This scan covers every level, not only k1..k2, so pairing (and any database writes)
			' spans all types in the building even when one level gets insertions.
			For i As Integer = 0 To pEdificio.Livelli.Count - 1
				With pEdificio.Livelli(i)

					' This is called before ListaSOFFITTI and ListaPAVIMENTI are read, as is also
					' done per level in the insertion loop.
					.Strutture.CreaDizionari(False)

					For Each k As Integer In .Strutture.ListaSOFFITTI
						s = .Strutture(k)
						' Structures with idDb 0 are skipped, so no pair is searched or created
						' for them.
						If s.idDb = 0 Then Continue For
						If s.TabellaDB = "KZ" Then
							'precalcolata
							If Not soffittiKZIdDb.Contains(CInt(s.idDb)) Then soffittiKZIdDb.Add(CInt(s.idDb))
						Else
							If Not soffittiIdDb.Contains(CInt(s.idDb)) Then soffittiIdDb.Add(CInt(s.idDb))
						End If
					Next

					For Each k As Integer In .Strutture.ListaPAVIMENTI
						s = .Strutture(k)
						If s.idDb = 0 Then Continue For
						If s.TabellaDB = "KZ" Then
							'precalcolata
							If Not pavimentiKZIdDb.Contains(CInt(s.idDb)) Then pavimentiKZIdDb.Add(CInt(s.idDb))
						Else
							If Not pavimentiIdDb.Contains(CInt(s.idDb)) Then pavimentiIdDb.Add(CInt(s.idDb))
						End If
					Next

				End With
			Next

			' This tolerance applies to U, C, thickness and layer thickness: 0.35 and 0.35005
			' differ by 0.00005 and match, while 0.35 and 0.3502 do not.
			Const dS As Double = 0.0001

			Dim pavimentiPareggiati As New Dictionary(Of Integer, Integer)
			Dim soffittiPareggiati As New Dictionary(Of Integer, Integer)
			Dim pavimentiStratPareggiati As New Dictionary(Of Integer, Integer)
			Dim soffittiStratPareggiati As New Dictionary(Of Integer, Integer)

			Dim cs As SqlServerCe.SqlCeConnection = Nothing

			Dim dPavimento As clProprietaProgetto.STRUTTURA_STRUTTURE
			Dim dSoffitto As clProprietaProgetto.STRUTTURA_STRUTTURE
			Dim trovata As Boolean

			Dim fDB = ClGlobal.File_DB
			cs = Nothing
			' The single connection opened here serves every read and write of the pairing phase
			' and is closed before any graphic element is touched.
			clHelperDBSqlCE.ApriConnessione(cs, fDB, True)

			For Each idPav As Integer In pavimentiKZIdDb
				dPavimento = progettoCorrente.IstanzaProprieta.GetStruttura(E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, idPav, False)

				trovata = False
				' The first ceiling passing all four tests wins. If the ceiling list is empty, the
				' inner loop never runs, trovata stays False and a mirror ceiling is always
				' created.
				For Each idSof As Integer In soffittiKZIdDb
					dSoffitto = progettoCorrente.IstanzaProprieta.GetStruttura(E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, idSof, False)

					trovata = False
					If Math.Abs(dPavimento.U - dSoffitto.U) < dS AndAlso Math.Abs(dPavimento.C - dSoffitto.C) < dS AndAlso Math.Abs(dPavimento.spessore - dSoffitto.spessore) < dS And dPavimento.verso = dSoffitto.verso Then
						'trovati i due
						pavimentiPareggiati.Add(idPav, idSof)
						trovata = True
						Exit For
					End If

				Next

				If Not trovata Then
					'aggiungo il soffitto

					Dim nuovoS As New Precalcolata
					' The new ceiling is built from the floor's database record. Id is reset to 0
					' and a fresh GUID is set before writeOnDB, and nuovoS.Id is read only after
					' the write, as the value stored in the map.
					nuovoS.RetrieveFromId(fDB, CInt(dPavimento.id), cs)

					nuovoS.Id = 0
					nuovoS.Tipo = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO

					nuovoS.GUID = Guid.NewGuid.ToString()
					' The prefix test is case-insensitive but the tail keeps its case: "pav_a"
					' becomes "SOF_a", while "X12" becomes "X12_SOF".
					If nuovoS.Codice.ToUpper.StartsWith("PAV") Then
						nuovoS.Codice = "SOF" & nuovoS.Codice.Substring(3)
					Else
						nuovoS.Codice &= "_SOF"
					End If
					nuovoS.Nome = "Soffitto da " & nuovoS.Nome
					nuovoS.writeOnDB(fDB, False, False, cs)

					pavimentiPareggiati.Add(CInt(dPavimento.id), nuovoS.Id)

				End If
			Next

			' This is the mirror of the loop above. Each KZ ceiling gets a floor partner, found or
			' created, in soffittiPareggiati.
			For Each idSof As Integer In soffittiKZIdDb
				dSoffitto = progettoCorrente.IstanzaProprieta.GetStruttura(E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, idSof, False)

				trovata = False
				For Each idPav As Integer In pavimentiKZIdDb
					dPavimento = progettoCorrente.IstanzaProprieta.GetStruttura(E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, idPav, False)

					trovata = False
					If Math.Abs(dPavimento.U - dSoffitto.U) < dS AndAlso Math.Abs(dPavimento.C - dSoffitto.C) < dS AndAlso Math.Abs(dPavimento.spessore - dSoffitto.spessore) < dS And dPavimento.verso = dSoffitto.verso Then
						'trovati i due
						soffittiPareggiati.Add(idSof, idPav)
						trovata = True
						Exit For
					End If

				Next

				If Not trovata Then
					'aggiungo il pavimento

					Dim nuovoS As New Precalcolata
					nuovoS.RetrieveFromId(fDB, CInt(dSoffitto.id), cs)

					nuovoS.Id = 0
					nuovoS.Tipo = Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO

					nuovoS.GUID = Guid.NewGuid.ToString()
					If nuovoS.Codice.ToUpper.StartsWith("SOF") Then
						nuovoS.Codice = "PAV" & nuovoS.Codice.Substring(3)
					Else
						nuovoS.Codice &= "_PAV"
					End If
					nuovoS.Nome = "Pavimento da " & nuovoS.Nome
					nuovoS.writeOnDB(fDB, False, False, cs)

					soffittiPareggiati.Add(CInt(dSoffitto.id), nuovoS.Id)

				End If
			Next

			'(operazione inversa) stratigrafie
			For Each idPav As Integer In pavimentiIdDb
				' Layered floors and ceilings are both fetched with E_TIPO_STRUTTURA.PARETE.
				dPavimento = progettoCorrente.IstanzaProprieta.GetStruttura(E_TIPO_STRUTTURA.PARETE, idPav, False)

				trovata = False
				For Each idSof As Integer In soffittiIdDb
					dSoffitto = progettoCorrente.IstanzaProprieta.GetStruttura(E_TIPO_STRUTTURA.PARETE, idSof, False)

					trovata = False
					' Besides the four scalar tests, the ceiling's layers read in reverse must
					' equal the floor's by count, id and thickness within dS. For example, floor
					' [A 0.02, B 0.10] matches ceiling [B 0.10, A 0.02].
					If Math.Abs(dPavimento.U - dSoffitto.U) < dS AndAlso Math.Abs(dPavimento.C - dSoffitto.C) < dS AndAlso Math.Abs(dPavimento.spessore - dSoffitto.spessore) < dS And dPavimento.verso = dSoffitto.verso Then
						Dim elementiPavimento = clCollezioneOpache.ElencoElementi(cs, CInt(dPavimento.id))
						Dim elementiSoffitto = clCollezioneOpache.ElencoElementi(cs, CInt(dSoffitto.id))
						' Only the ceiling list is reversed, in place, so index j compares
						' opposite ends of the two stacks.
						elementiSoffitto.Reverse()
						If elementiPavimento.Count = elementiSoffitto.Count Then
							Dim uguali As Boolean = True
							For j As Integer = 0 To elementiSoffitto.Count - 1
								If elementiSoffitto(j).Id <> elementiPavimento(j).Id OrElse Math.Abs(elementiSoffitto(j).Spessore - elementiPavimento(j).Spessore) > dS Then
									uguali = False
									Exit For
								End If
							Next
							If uguali Then
								'trovati i due
								pavimentiStratPareggiati.Add(idPav, idSof)
								trovata = True
								Exit For
							End If
						End If
					End If

				Next

				If Not trovata Then
					'aggiungo il soffitto

					Dim nuovoS As New Opaca
					nuovoS.RetrieveFromId(fDB, CInt(dPavimento.id), True, cs)

					nuovoS.Id = 0
					nuovoS.SetTipo(Opaca.E_TIPO.SOFFITTO)

					nuovoS.GUID = Guid.NewGuid.ToString()

					'terminazione inferiore/superiore
					Dim primaInterna, ultimaInterna As Boolean
					' The boundary adduttanza layers are removed from both ends, and whether each
					' was internal is taken from its name. The body is reversed and new adduttanza
					' layers are put back at both ends. Each flag stays with its position: the old
					' first boundary's flag goes to the new first boundary.
					If nuovoS.Materiali(0).isAdduttanza Then
						primaInterna = nuovoS.Materiali(0).Nome.ToLower.Contains("interna")
						nuovoS.Materiali.RemoveAt(0)
					Else
						' Without an adduttanza at the start, primaInterna defaults to True.
						' Without one at the end, ultimaInterna defaults to False.
						primaInterna = True
					End If
					If nuovoS.Materiali(nuovoS.Materiali.Count - 1).isAdduttanza Then
						ultimaInterna = nuovoS.Materiali(nuovoS.Materiali.Count - 1).Nome.ToLower.Contains("interna")
						nuovoS.Materiali.RemoveAt(nuovoS.Materiali.Count - 1)
					Else
						ultimaInterna = False
					End If
					nuovoS.Materiali.Reverse()
					nuovoS.Materiali.Insert(0, Materiale.getAdduttanza(fDB, primaInterna, True, True))
					nuovoS.Materiali.Add(Materiale.getAdduttanza(fDB, ultimaInterna, True, True))

					If nuovoS.Codice.ToUpper.StartsWith("PAV") Then
						nuovoS.Codice = "SOF" & nuovoS.Codice.Substring(3)
					Else
						nuovoS.Codice &= "_SOF"
					End If

					nuovoS.Nome = "Soffitto da " & nuovoS.Nome
					' The created ceiling is keyed in pavimentiStratPareggiati by the floor's id,
					' so KS floor copies can be redirected to it later.
					nuovoS.writeOnDB(fDB, True, False, False, cs)

					pavimentiStratPareggiati.Add(CInt(dPavimento.id), nuovoS.Id)

				End If

			Next

			' This is the mirror of the loop above, with two differences: a missing final
			' adduttanza defaults ultimaInterna to True, and getAdduttanza receives False as its
			' last argument.
			For Each idSof As Integer In soffittiIdDb
				dSoffitto = progettoCorrente.IstanzaProprieta.GetStruttura(E_TIPO_STRUTTURA.PARETE, idSof, False)

				trovata = False
				For Each idPav As Integer In pavimentiIdDb
					dPavimento = progettoCorrente.IstanzaProprieta.GetStruttura(E_TIPO_STRUTTURA.PARETE, idPav, False)

					trovata = False
					If Math.Abs(dSoffitto.U - dPavimento.U) < dS AndAlso Math.Abs(dSoffitto.C - dPavimento.C) < dS AndAlso Math.Abs(dSoffitto.spessore - dPavimento.spessore) < dS And dSoffitto.verso = dPavimento.verso Then
						Dim elementiSoffitto = clCollezioneOpache.ElencoElementi(cs, CInt(dSoffitto.id))
						Dim elementiPavimento = clCollezioneOpache.ElencoElementi(cs, CInt(dPavimento.id))
						elementiPavimento.Reverse()
						If elementiSoffitto.Count = elementiPavimento.Count Then
							Dim uguali As Boolean = True
							For j As Integer = 0 To elementiPavimento.Count - 1
								If elementiPavimento(j).Id <> elementiSoffitto(j).Id OrElse Math.Abs(elementiPavimento(j).Spessore - elementiSoffitto(j).Spessore) > dS Then
									uguali = False
									Exit For
								End If
							Next
							If uguali Then
								'trovati i due
								soffittiStratPareggiati.Add(idSof, idPav)
								trovata = True
								Exit For
							End If
						End If
					End If

				Next

				If Not trovata Then
					'aggiungo il pavimento

					Dim nuovoS As New Opaca
					nuovoS.RetrieveFromId(fDB, CInt(dSoffitto.id), True, cs)

					nuovoS.Id = 0
					nuovoS.SetTipo(Opaca.E_TIPO.PAVIMENTO)
					nuovoS.GUID = Guid.NewGuid.ToString()

					Dim primaInterna, ultimaInterna As Boolean
					If nuovoS.Materiali(0).isAdduttanza Then
						primaInterna = nuovoS.Materiali(0).Nome.ToLower.Contains("interna")
						nuovoS.Materiali.RemoveAt(0)
					Else
						primaInterna = True
					End If
					If nuovoS.Materiali(nuovoS.Materiali.Count - 1).isAdduttanza Then
						ultimaInterna = nuovoS.Materiali(nuovoS.Materiali.Count - 1).Nome.ToLower.Contains("interna")
						nuovoS.Materiali.RemoveAt(nuovoS.Materiali.Count - 1)
					Else
						ultimaInterna = True
					End If
					nuovoS.Materiali.Reverse()
					nuovoS.Materiali.Insert(0, Materiale.getAdduttanza(fDB, primaInterna, True, False))
					nuovoS.Materiali.Add(Materiale.getAdduttanza(fDB, ultimaInterna, True, False))

					If nuovoS.Codice.ToUpper.StartsWith("SOF") Then
						nuovoS.Codice = "PAV" & nuovoS.Codice.Substring(3)
					Else
						nuovoS.Codice &= "_PAV"
					End If

					nuovoS.Nome = "Pavimento da " & nuovoS.Nome
					nuovoS.writeOnDB(fDB, True, False, False, cs)

					soffittiStratPareggiati.Add(CInt(dSoffitto.id), nuovoS.Id)

				End If
			Next
			' The connection is closed here because nothing after this point reads or writes the
			' database through cs.
			clHelperDBSqlCE.ChiudiDB(cs)

			'inserisco
			Dim daInserire As List(Of ElementiGrafici.Struttura)
			Dim aggiungi As Boolean, aggiungiSoffitto As Boolean
			' Only levels k1..k2 receive insertions, using the dictionaries built from the whole
			' building.
			For i As Integer = k1 To k2
				'ottengo tipi di elementi nel livello
				pEdificio.Livelli(i).Strutture.CreaDizionari(False)

				' aggiungi means the level has floors, and aggiungiSoffitto means it has ceilings.
				' Only the two one-sided cases below insert anything.
				aggiungi = pEdificio.Livelli(i).Strutture.ListaPAVIMENTI.Count > 0
				aggiungiSoffitto = pEdificio.Livelli(i).Strutture.ListaSOFFITTI.Count > 0

				daInserire = New List(Of ElementiGrafici.Struttura)

				Dim ultimoLivello = (i = CInt(pEdificio.Livelli.Count) - 1)
				Dim primoLivello = (i = 0)
				' guardaSingoloLivello clears both edge flags and makes level i its own source, so
				' its floors become its ceilings (or the reverse) even on the top or bottom level.
				If guardaSingoloLivello Then ultimoLivello = False : primoLivello = False
				' With 3 levels, level 0 holding only floors gets ceilings copied from level 1's
				' floors. Level 2 in the same state gets nothing, because no level lies above it.
				If Not ultimoLivello AndAlso aggiungi AndAlso Not aggiungiSoffitto Then

					Dim L As TERMOLOG.Archivi.Edificio.Livello
					If guardaSingoloLivello Then
						L = pEdificio.Livelli(i)
					Else
						L = pEdificio.Livelli(i + 1)
					End If
					Dim q = L.Strutture
					For Each k As Integer In q.ListaPAVIMENTI
						' Each copy is retyped as a ceiling, its graphic becomes an LWPLINE on
						' layer "Soffitti", and it gets a new GUID so it stays distinct from its
						' source.
						s = q(k).Copia()
						s.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto
						s.Grafica.Modifica(Primitiva.ETIPO.LWPLINE)
						s.Grafica.Layer = "Soffitti"
						s.GUID = Guid.NewGuid.ToString()

						' KZ ids go through pavimentiPareggiati and KS ids through
						' pavimentiStratPareggiati. Other table values and unmapped ids keep the
						' floor's own idDb.
						If s.TabellaDB = "KZ" Then
							'precalcolata
							If pavimentiPareggiati.ContainsKey(CInt(s.idDb)) Then
								s.idDb = pavimentiPareggiati.Item(CInt(s.idDb))
							End If
						ElseIf s.TabellaDB = "KS" Then
							If pavimentiStratPareggiati.ContainsKey(CInt(s.idDb)) Then
								s.idDb = pavimentiStratPareggiati.Item(CInt(s.idDb))
							End If
						End If

						daInserire.Add(s)
					Next

				ElseIf Not primoLivello AndAlso Not aggiungi AndAlso aggiungiSoffitto Then

					Dim L As TERMOLOG.Archivi.Edificio.Livello
					If guardaSingoloLivello Then
						L = pEdificio.Livelli(i)
					Else
						L = pEdificio.Livelli(i - 1)
					End If
					Dim q = L.Strutture
					For Each k As Integer In q.ListaSOFFITTI
						' Each copy becomes a floor on layer "Pavimenti", with its idDb redirected
						' through the ceiling dictionaries in the same way.
						s = q(k).Copia()
						s.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento
						s.Grafica.Modifica(Primitiva.ETIPO.LWPLINE)
						s.Grafica.Layer = "Pavimenti"
						s.GUID = Guid.NewGuid.ToString()

						If s.TabellaDB = "KZ" Then
							'precalcolata
							If soffittiPareggiati.ContainsKey(CInt(s.idDb)) Then
								s.idDb = soffittiPareggiati.Item(CInt(s.idDb))
							End If
						ElseIf s.TabellaDB = "KS" Then
							If soffittiStratPareggiati.ContainsKey(CInt(s.idDb)) Then
								s.idDb = soffittiStratPareggiati.Item(CInt(s.idDb))
							End If
						End If
						daInserire.Add(s)
					Next

				End If

				' conta makes a single undo snapshot before the first level is changed. It is
				' taken even if that level receives nothing.
				If conta = 0 Then Undo_Push(True) : conta += 1
				' AddRange runs for every level in range, including with an empty array.
				pEdificio.Livelli(i).Strutture.AddRange(daInserire.ToArray)
			Next

			' These calls run once, after all levels, so association and code recalculation see
			' every inserted structure.
			Dispersioni_AssociaStruttureLocale()
			pEdificio.CalcolaCodici()
			clDati.AggiornaStrutture(pFolderTemp, progettoCorrente, Nothing)

			' The events and redraw come after the structure data refresh, in this fixed order.
			RaiseEvent AggiornaStrutture()

			Aggiorna(False)
			Edificio_Mostra()
			RaiseEvent AggiornaStrutture2()
		End Sub

#End Region

	End Class

End Namespace

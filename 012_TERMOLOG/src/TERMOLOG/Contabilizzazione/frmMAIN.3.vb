' Handles editing of the condominium model held in ilCondo and shown in the CtrAlbero1 tree:
' adding and duplicating buildings, apartments, rooms and radiators, plus energy carriers,
' generators, seasons, distributions, columns and terminals. Each add or duplicate step first
' changes the ilCondo collections, then mirrors the change with the matching CtrAlbero1.Add_*
' call, then selects the new node by GUID and usually moves focus to the matching editor control.
' Objects therefore need their final GUID before they reach the tree. It also switches the form
' between its two modes, rebuilds the caption, reads the wizard handoff file, picks a free file
' name and records the current file in the recent-files archive.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Contabilizzazione.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi.Condominio
Imports TERMOLOG.Contabilizzazione.pag_Main
Imports RensaTra.Serializzatore
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.Wizard

Imports TERMOLOG.Archivi.Edificio.Stati
Imports TERMOLOG.Archivi.Edificio.Condensazione
Imports TERMOLOG.Archivi.Edificio.Boiler
Imports TERMOLOG.Archivi.Edificio.Impianto
Imports TERMOLOG.Archivi.Edificio.Piano
Imports TERMOLOG.Archivi.Edificio.Locale
Imports TERMOLOG.Strumenti.Archivi
Namespace TERMOLOG.Contabilizzazione


	Partial Public Class frmMAIN
		Inherits DevComponents.DotNetBar.RibbonForm

		''' <summary>
		''' Caption shared by the information message boxes that reject an add when nothing suitable
		''' is selected in the tree.
		''' </summary>
		Private Const cTxtAttenzione As String = "Attenzione"

#Region "DUPLICAZIONE"
		''' <summary>
		''' Clones the element at the given tree level and attaches the copy to the same parent as
		''' the original, giving it and every nested apartment, room and radiator a new GUID.
		''' Apartments and radiators also get new codes. A frmStatus progress window runs meanwhile,
		''' and at the end the copy is selected.
		''' </summary>
		Private Sub DuplicaElemento(ByVal tipo As ctrAlbero.E_LIVELLO, ByVal elemento As Object)
			' With On Error Resume Next a failing step does not stop the routine, so the cursor
			' reset at the end is still reached.
			On Error Resume Next
			If elemento Is Nothing Then Exit Sub

			Me.Cursor = Cursors.WaitCursor
			Using frm As New frmStatus
				Dim idNew As String = ""
				Select Case tipo
					Case ctrAlbero.E_LIVELLO.RADIATORE
						Dim rad As Archivi.Contabilizzazione.Radiatore = elemento
						frm.Stato = "Duplicazione radiatore " & rad.Codice
						' Two steps, matching the two Avanza calls: one after cloning and one
						' after the copy is attached.
						frm.Maximum = 2
						frm.Show()
						Dim resRad As Archivi.Contabilizzazione.Radiatore = rad.Clone
						If Not resRad Is Nothing Then
							frm.Avanza()
							' The parent is found from the original's GUID. The clone only gets
							' its own GUID later, through CambiaGUID.
							Dim amb As Archivi.Contabilizzazione.Ambiente = ilCondo.GetElementoParentByGUID(rad.GUID)
							If Not amb Is Nothing Then
								' The copy gets a fresh radiator code, its own GUID and a blank
								' Ripartitore code before it joins the room and the tree.
								resRad.Codice = ilCondo.CodiceRadiatoreNuovo()
								resRad.CambiaGUID()
								resRad.Ripartitore.Codice = ""
								amb.Radiatori.Add(resRad)
								frm.Avanza()
								Me.CtrAlbero1.Add_Radiatore(amb, resRad)
								idNew = resRad.GUID
							End If
						End If
					Case ctrAlbero.E_LIVELLO.AMBIENTE
						Dim amb As Archivi.Contabilizzazione.Ambiente = elemento
						frm.Stato = "Duplicazione ambiente " & amb.Nome
						' One step for the clone plus one per radiator. With 3 radiators Maximum
						' is 4, and Avanza runs once after cloning and three times in the loop.
						frm.Maximum = amb.Radiatori.Count + 1
						frm.Show()
						Dim resAmb As Archivi.Contabilizzazione.Ambiente = amb.Clone
						If Not resAmb Is Nothing Then
							frm.Avanza()
							Dim app As Archivi.Contabilizzazione.Appartamento = ilCondo.GetElementoParentByGUID(amb.GUID)
							If Not app Is Nothing Then
								' The copied room is renamed with a "Copia di " prefix and added
								' to the tree before its radiators, which are then added under it.
								resAmb.Nome = "Copia di " & resAmb.Nome
								resAmb.CambiaGUID()
								app.Ambienti.Add(resAmb)
								Me.CtrAlbero1.Add_Ambiente(app, resAmb)

								' Each generated radiator code is passed to the next
								' CodiceRadiatoreNuovo call, so the chain starts from an empty
								' string and continues from the last code issued.
								Dim nomeRadCloneBase As String = ""
								For Each resRad As Archivi.Contabilizzazione.Radiatore In resAmb.Radiatori
									resRad.Codice = ilCondo.CodiceRadiatoreNuovo(nomeRadCloneBase)
									nomeRadCloneBase = resRad.Codice
									resRad.CambiaGUID()
									resRad.Ripartitore.Codice = ""
									Me.CtrAlbero1.Add_Radiatore(resAmb, resRad)
									frm.Avanza()
								Next
								idNew = resAmb.GUID
							End If
						End If
					Case ctrAlbero.E_LIVELLO.APPARTAMENTO
						Dim app As Archivi.Contabilizzazione.Appartamento = elemento
						frm.Stato = "Duplicazione appartamento " & app.Nome
						' Progress here counts rooms, not radiators: Avanza runs once per room
						' after all of that room's radiators are processed.
						frm.Maximum = app.Ambienti.Count + 1
						frm.Show()
						Dim resApp As Archivi.Contabilizzazione.Appartamento = app.Clone
						If Not resApp Is Nothing Then
							frm.Avanza()
							Dim edif As Archivi.Contabilizzazione.Edificio = ilCondo.GetElementoParentByGUID(app.GUID)
							If Not edif Is Nothing Then
								resApp.Nome = "Copia di " & resApp.Nome
								' Only the apartment gets a new code. Its rooms get new GUIDs but
								' keep their names.
								resApp.Codice = ilCondo.CodiceAppartamentoNuovo()
								resApp.CambiaGUID()
								edif.Appartamenti.Add(resApp)
								Me.CtrAlbero1.Add_Appartamento(edif, resApp)

								' A single radiator-code chain covers all rooms of the copied
								' apartment.
								Dim nomeRadCloneBase As String = ""
								For Each resAmb As Archivi.Contabilizzazione.Ambiente In resApp.Ambienti
									resAmb.CambiaGUID()
									Me.CtrAlbero1.Add_Ambiente(resApp, resAmb)
									For Each resRad As Archivi.Contabilizzazione.Radiatore In resAmb.Radiatori
										resRad.Codice = ilCondo.CodiceRadiatoreNuovo(nomeRadCloneBase)
										nomeRadCloneBase = resRad.Codice
										resRad.CambiaGUID()
										resRad.Ripartitore.Codice = ""
										Me.CtrAlbero1.Add_Radiatore(resAmb, resRad)
									Next
									frm.Avanza()
								Next
								idNew = resApp.GUID
							End If
						End If
					Case ctrAlbero.E_LIVELLO.EDIFICIO
						Dim edif As Archivi.Contabilizzazione.Edificio = elemento

						frm.Stato = "Duplicazione edificio " & edif.Nome
						' Progress counts apartments plus one, and Avanza runs once per apartment
						' after its whole subtree is processed.
						frm.Maximum = edif.Appartamenti.Count + 1
						frm.Show()
						Dim resEdif As Archivi.Contabilizzazione.Edificio = edif.Clone
						If Not resEdif Is Nothing Then
							frm.Avanza()
							resEdif.Nome = "Copia di " & resEdif.Nome
							resEdif.CambiaGUID()
							' A building has no parent lookup; the copy is appended straight to
							' ilCondo.Edifici.
							ilCondo.Edifici.Add(resEdif)
							Me.CtrAlbero1.Add_Edificio(resEdif)

							' Two independent chains, one for apartment codes and one for radiator
							' codes, each running across the whole copied building.
							Dim nomeApartCloneBase As String = ""
							Dim nomeRadCloneBase As String = ""
							For Each resApp As Archivi.Contabilizzazione.Appartamento In resEdif.Appartamenti
								resApp.Codice = ilCondo.CodiceAppartamentoNuovo(nomeApartCloneBase)
								nomeApartCloneBase = resApp.Codice
								resApp.CambiaGUID()
								Me.CtrAlbero1.Add_Appartamento(resEdif, resApp)
								For Each resAmb As Archivi.Contabilizzazione.Ambiente In resApp.Ambienti
									resAmb.CambiaGUID()
									Me.CtrAlbero1.Add_Ambiente(resApp, resAmb)
									For Each resRad As Archivi.Contabilizzazione.Radiatore In resAmb.Radiatori
										resRad.Codice = ilCondo.CodiceRadiatoreNuovo(nomeRadCloneBase)
										nomeRadCloneBase = resRad.Codice
										resRad.CambiaGUID()
										resRad.Ripartitore.Codice = ""
										Me.CtrAlbero1.Add_Radiatore(resAmb, resRad)
									Next
								Next
								frm.Avanza()
							Next
							idNew = resEdif.GUID
						End If
				End Select
				' The progress window is closed before the tree selection changes; the Using block
				' disposes it afterwards.
				frm.Hide()
				frm.Close()

				' idNew stays empty when Clone returned Nothing, the parent was not found, or tipo
				' is not one of the four handled levels. In those cases the selection is left as
				' it was.
				If idNew <> "" Then
					Me.CtrAlbero1.SelezioneElemento(idNew)
					Me.CtrAmbiente1.SetFocus()
				End If
			End Using
			Me.Cursor = Cursors.Default
		End Sub

#End Region ' DUPLICAZIONE

#Region "CONDOMINIO"
		''' <summary>
		''' The nome and Seleziona parameters are not used here. The name comes from the building
		''' count, so with 2 buildings the new one is "Edificio 3".
		''' </summary>
		Private Sub Condominio_Add_Edificio(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next
			Generale_controllaChiaveNelProgramma()


			Dim edif As New Archivi.Contabilizzazione.Edificio
			edif.Nome = "Edificio " & (ilCondo.Edifici.Count + 1).ToString
			' The city is taken from the first existing building, or from the condominium when
			' there are no buildings yet.
			If ilCondo.Edifici.Count > 0 Then
				edif.Città = ilCondo.Edifici.Item(0).Città.Clone
			Else
				edif.Città = ilCondo.Città.Clone
			End If
			ilCondo.Edifici.Add(edif)

			Me.CtrAlbero1.Add_Edificio(edif)
			Me.CtrAlbero1.SelezioneElemento(edif.GUID)
			CtrEdificio1.SetFocus()
		End Sub
		''' <summary>
		''' Requires a building selected in the tree. The new apartment gets the next number in its
		''' name, a new code, and occupant and owner address fields filled from the condominium's
		''' city data.
		''' </summary>
		Private Sub Condominio_Add_Appartamento(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next
			Generale_controllaChiaveNelProgramma()

			Dim edif As Archivi.Contabilizzazione.Edificio = Me.CtrAlbero1.GetEdificioSelezionato
			If edif Is Nothing Then
				MsgBox("Seleziona un edificio", MsgBoxStyle.Information, cTxtAttenzione)
				Exit Sub
			End If

			Dim app As New Archivi.Contabilizzazione.Appartamento
			app.Nome = "Appartamento " & (edif.Appartamenti.Count + 1).ToString
			app.Codice = ilCondo.CodiceAppartamentoNuovo()
			app.Occupante.indirizzo_abitazione = ilCondo.Città.Indirizzo
			app.Occupante.citta_abitazione = ilCondo.Città.Nome
			app.Occupante.cap_abitazione = ilCondo.Città.CAP
			app.Occupante.prov_abitazione = ilCondo.Città.Provincia
			app.Proprietario.indirizzo_abitazione = ilCondo.Città.Indirizzo
			app.Proprietario.citta_abitazione = ilCondo.Città.Nome
			app.Proprietario.cap_abitazione = ilCondo.Città.CAP
			app.Proprietario.prov_abitazione = ilCondo.Città.Provincia

			edif.Appartamenti.Add(app)
			Me.CtrAlbero1.Add_Appartamento(edif, app)
			Me.CtrAlbero1.SelezioneElemento(app.GUID)
			CtrAppartamento1.SetFocus()
		End Sub
		''' <summary>
		''' The only add routine that uses both optional parameters. An empty nome gives "Ambiente
		''' n", where n is the room count plus one. Seleziona False adds the room without moving the
		''' selection or focus.
		''' </summary>
		Private Sub Condominio_Add_Locale(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next
			Generale_controllaChiaveNelProgramma()

			Dim app As Archivi.Contabilizzazione.Appartamento = Me.CtrAlbero1.GetAppartamentoSelezionato
			If app Is Nothing Then
				MsgBox("Seleziona un appartamento", MsgBoxStyle.Information, cTxtAttenzione)
				Exit Sub
			End If

			Dim amb As New Archivi.Contabilizzazione.Ambiente
			amb.Nome = IIf(nome = "", "Ambiente " & (app.Ambienti.Count + 1).ToString, nome)

			app.Ambienti.Add(amb)
			Me.CtrAlbero1.Add_Ambiente(app, amb)
			If Seleziona Then
				Me.CtrAlbero1.SelezioneElemento(amb.GUID)
				CtrAmbiente1.SetFocus()
			End If
		End Sub
		''' <summary>
		''' Requires a selected room. The new radiator gets a fresh code and, once selected, focus
		''' goes to the room editor control.
		''' </summary>
		Private Sub Condominio_Add_Radiatore(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next
			Generale_controllaChiaveNelProgramma()

			Dim amb As Archivi.Contabilizzazione.Ambiente = Me.CtrAlbero1.GetAmbienteSelezionato
			If amb Is Nothing Then
				MsgBox("Seleziona un ambiente", MsgBoxStyle.Information, cTxtAttenzione)
				Exit Sub
			End If

			Dim rad As New Archivi.Contabilizzazione.Radiatore
			rad.Codice = ilCondo.CodiceRadiatoreNuovo()

			amb.Radiatori.Add(rad)
			Me.CtrAlbero1.Add_Radiatore(amb, rad)
			Me.CtrAlbero1.SelezioneElemento(rad.GUID)
			CtrAmbiente1.SetFocus()
		End Sub


#End Region ' CONDOMINIO


		''' <summary>
		''' Deletes the wizard lock file if present, then reads the wizard XML. Only the
		''' contabilizzazione answer has an effect: it sets pImportaTRM. A missing file or a failed
		''' deserialization returns with nothing changed, and exceptions are shown in a message box.
		''' </summary>
		Private Sub Contabilizzazione_CaricaWizard()
			Try
				Dim strXml As String = TERMOLOG.Strumenti.Programma.File_LockWizardone
				If IO.File.Exists(strXml) Then
					IO.File.Delete(strXml)
				End If
				strXml = TERMOLOG.Strumenti.Programma.File_XmlWizardone
				If Not IO.File.Exists(strXml) Then
					Exit Sub
				End If
				Dim dw As DatiWizard = Serializzatore.DeSerialize(GetType(DatiWizard), strXml)
				If dw Is Nothing Then
					Exit Sub
				End If


				Select Case dw.Domanda
					Case Domande.frmWizard_Contabilizzazione

						pImportaTRM = True


				End Select

			Catch ex As Exception
				MsgBox(ex.Message)
			End Try


		End Sub
#Region "VETTORI ED IMPIANTI"
		''' <summary>
		''' Picks the type of the new energy carrier. An empty list gives GASOLIO. A list without
		''' any CONTATORE gives CONTATORE. A list that already has a CONTATORE gives GASOLIO again.
		''' The name is the enum description of the chosen type.
		''' </summary>
		Private Sub Contabilizzazione_Add_Vettore(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next

			Dim trovato As Boolean = False
			For k As Integer = 0 To ilCondo.Contabilizzazione.VettoriEnergetici.Count - 1
				If ilCondo.Contabilizzazione.VettoriEnergetici.Item(k).Tipo = Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.CONTATORE Then
					' C'e' già il contatore globale di condominio
					trovato = True
					Exit For
				End If
			Next

			Dim vet As Archivi.Contabilizzazione.VettoreEnergetico
			If Not (trovato) And ilCondo.Contabilizzazione.VettoriEnergetici.Count > 0 Then
				vet = New Archivi.Contabilizzazione.VettoreEnergetico(Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.CONTATORE)
			Else
				vet = New Archivi.Contabilizzazione.VettoreEnergetico(Archivi.Contabilizzazione.VettoreEnergetico.E_TIPO.GASOLIO)
			End If
			vet.Nome = GetEnumDescription(vet.Tipo)


			ilCondo.Contabilizzazione.VettoriEnergetici.Add(vet)
			Me.CtrAlbero1.Add_Vettore(vet)
			Me.CtrAlbero1.SelezioneElemento(vet.GUID)
		End Sub

		''' <summary>
		''' At least one energy carrier must exist first. The variable vet holds a Generatore, named
		''' from the generator count plus one.
		''' </summary>
		Private Sub Contabilizzazione_Add_Generatore(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next

			If ilCondo.Contabilizzazione.VettoriEnergetici.Count = 0 Then
				MsgBox("Prima devi inserire almeno un combustibile", MsgBoxStyle.Information, cTxtAttenzione)
				Exit Sub
			End If
			Dim vet As New Archivi.Contabilizzazione.Generatore
			vet.Nome = "Generatore " & (ilCondo.Contabilizzazione.Generatori.Count + 1).ToString
			ilCondo.Contabilizzazione.Generatori.Add(vet)
			Me.CtrAlbero1.Add_Generatore(vet)
			Me.CtrAlbero1.SelezioneElemento(vet.GUID)

		End Sub
#End Region ' VETTORI ED IMPIANTI

#Region "PRIMA ANALISI"
		''' <summary>
		''' Runs Calcolo_Previsionale first, then stores Clone results of the current energy
		''' carriers, generators, general data, accounting data and buildings in the new season. The
		''' name covers the previous and current year, so in year Y it is "Stagione (Y-1)-Y".
		''' </summary>
		Private Sub Stagioni_Add_Stagione(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next
			ilCondo.Calcolo_Previsionale()


			Dim sta As New Archivi.Contabilizzazione.Stagione
			sta.Normativa = ilCondo.Normativa
			sta.Nome = "Stagione " & (Now.Year - 1).ToString & "-" & (Now.Year).ToString
			sta.VettoriEnergetici = ilCondo.Contabilizzazione.VettoriEnergetici.Clone
			sta.Generatori = ilCondo.Contabilizzazione.Generatori.Clone

			sta.DatiGenerali = ilCondo.Contabilizzazione.DatiGenerali.Clone
			sta.Contabilizzazione = ilCondo.Contabilizzazione.Contabilizzazione.Clone
			sta.Edifici = ilCondo.Edifici.Clone

			ilCondo.Contabilizzazione.Stagioni.Add(sta)
			Me.CtrAlbero1.Add_Stagione(sta)
			' The selection key is the "STAGIONE_DATIGEN|" prefix joined to the season GUID, not
			' the bare GUID.
			Me.CtrAlbero1.SelezioneElemento("STAGIONE_DATIGEN|" & sta.GUID)


		End Sub

#End Region '' PRIMA ANALISI

#Region "TERMOREGOLAZIONE"
		''' <summary>
		''' The Distribuzione is created before the building check. If no building is selected it is
		''' never added anywhere.
		''' </summary>
		Private Sub Termoregolazione_Add_Distribuzione(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next


			Dim dist As New Distribuzione
			Dim edif As Archivi.Contabilizzazione.Edificio = Me.CtrAlbero1.GetEdificioSelezionato
			If edif Is Nothing Then
				MsgBox("Seleziona un edificio", MsgBoxStyle.Information, cTxtAttenzione)
				Exit Sub
			End If

			edif.Distribuzioni.Add(dist)
			Me.CtrAlbero1.Add_Distribuzione(edif, dist)
			Me.CtrAlbero1.SelezioneElemento(dist.GUID)
			CtrColonna1.SetFocus()
		End Sub
		''' <summary>
		''' Requires a selected distribution. The new Montante is added to it and then to the tree
		''' under it.
		''' </summary>
		Private Sub Termoregolazione_Add_Colonna(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next

			Dim col As New Montante
			Dim dist As Distribuzione = Me.CtrAlbero1.GetDistribuzioneSelezionata
			If dist Is Nothing Then
				MsgBox("Seleziona una distribuzione", MsgBoxStyle.Information, cTxtAttenzione)
				Exit Sub
			End If

			dist.Montanti.Add(col)
			Me.CtrAlbero1.Add_Colonna(dist, col)
			Me.CtrAlbero1.SelezioneElemento(col.GUID)
			CtrColonna1.SetFocus()
		End Sub
		''' <summary>
		''' Requires a selected column. RinumeraTerminali runs after the terminal is added and
		''' selected.
		''' </summary>
		Private Sub Termoregolazione_Add_Terminale(Optional ByVal nome As String = "", Optional ByVal Seleziona As Boolean = True)
			On Error Resume Next

			Dim term As New TerminaleEmissione
			Dim col As Archivi.Contabilizzazione.Montante = Me.CtrAlbero1.GetColonnaSelezionata
			If col Is Nothing Then
				MsgBox("Seleziona una colonna", MsgBoxStyle.Information, cTxtAttenzione)
				Exit Sub
			End If

			col.Terminali.Add(term)
			Me.CtrAlbero1.Add_Terminale(col, term)
			Me.CtrAlbero1.SelezioneElemento(term.GUID)
			Me.CtrAlbero1.RinumeraTerminali()
			CtrTerminaliDiPiano1.SetFocus()
		End Sub

#End Region '' TERMOREGOLAZIONE


#Region "MODI"
		''' <summary>
		''' Layout is suspended while visibility changes are applied together. E_SHOW_LASTFILES
		''' shows the Home tab, hides the main area and project tabs, and disables saving.
		''' E_PROGETTO_APERTO reloads the condominium control, refreshes the tree, shows everything,
		''' opens the Condominio tab and enables saving. Any other mode changes nothing.
		''' </summary>
		Private Sub Modo_Cambia()
			On Error Resume Next


			Me.SuspendLayout()
			Select Case Me.Modo
				Case frmMAIN.E_MODO.E_SHOW_LASTFILES
					Me.TABHome.RaiseClick(eEventSource.Code)
					Me.SplitContainerMain.Visible = False
					Me.TABCondominio.Visible = False
					Me.TABContabilizzazione.Visible = False
					Me.TABTermoregolazione.Visible = False
					Me.TABSpese.Visible = False
					Me.btnSuperTab_Salva.Enabled = False
					Me.btnSupertab_SalvaConNome.Enabled = False
					Me.btnTop_Salva.Enabled = False
				Case frmMAIN.E_MODO.E_PROGETTO_APERTO
					Me.CtrCondominio1.New_Load()
					Me.CtrAlbero1.Aggiorna()
					Me.SplitContainerMain.Visible = True
					Me.TABCondominio.Visible = True
					Me.TABContabilizzazione.Visible = True
					Me.TABTermoregolazione.Visible = True
					Me.TABSpese.Visible = True
					Me.TABCondominio.RaiseClick(eEventSource.Code)
					Me.btnSuperTab_Salva.Enabled = True
					Me.btnSupertab_SalvaConNome.Enabled = True
					Me.btnTop_Salva.Enabled = True
			End Select
			Me.ResumeLayout()
		End Sub

		''' <summary>
		''' The caption is the program name, the module label and a demo suffix when pVersioneDEMO
		''' is set. The file name is appended only when a file is open, and the same text goes to
		''' the ribbon.
		''' </summary>
		Private Sub Modo_AggiornaCaption()
			On Error Resume Next

			Me.Text = TERMOLOG.Strumenti.Programma.NomeProgrammaLite("") + " - Modulo CONTABILIZZAZIONE" + IIf(pVersioneDEMO, " (VERSIONE DIMOSTRATIVA)", "")
			If Globale.nomeFileCondo <> "" Then
				Me.Text &= " - " & IO.Path.GetFileName(Globale.nomeFileCondo)
			End If


			Me.RibbonControl1.Text = Me.Text
			Me.RibbonControl1.TitleText = Me.Text
			Me.Refresh()
		End Sub
#End Region '' MODI

#Region "IO"
		''' <summary>
		''' Returns the first "Contabilizzazione n.CntX" path in the folder that does not exist,
		''' trying n = 1, 2, and so on. If 1 and 2 exist, the result ends in "Contabilizzazione
		''' 3.CntX". The search stops after the 1000th candidate and returns that last candidate.
		''' </summary>
		Private Function IO_GetNextName(ByVal cartella As String) As String
			On Error Resume Next
			Dim res As String = ""
			Dim pos As Integer = 1
			Do
				res = IO.Path.Combine(cartella, "Contabilizzazione " & pos.ToString & ".CntX")
				If Not System.IO.File.Exists(res) Then
					Exit Do
				End If
				pos += 1
				If pos > 1000 Then
					Exit Do
				End If
			Loop
			Return res
		End Function
		''' <summary>
		''' Builds a recent-file entry for the current file. With aggiorna True it is stamped with
		''' the current time, the formatted condominium address and the Contabilizzazione type.
		''' Otherwise the details are read back from the file itself. Either way the entry goes to
		''' ArchivioFileRecenti.Pushfile.
		''' </summary>
		Private Sub IO_PushFile(ByVal aggiorna As Boolean)
			On Error Resume Next
			Dim fil As New Strumenti.Archivi.FileRecenti
			fil.FilePath = Globale.nomeFileCondo
			If aggiorna Then
				fil.DataModifica = Now
				fil.Indirizzo = FileRecenti.GetIndirizzoFormattato(Globale.ilCondo.Città.Nome, Globale.ilCondo.Città.Provincia, Globale.ilCondo.Città.Indirizzo, String.Empty)
				fil.Tipo = FileRecenti.TIPO_FILE.Contabilizzazione
			Else
				fil.RecuperaInfoDaFile()
			End If
			ArchivioFileRecenti.Pushfile(fil, "")
		End Sub


#End Region ' IO

	End Class


End Namespace

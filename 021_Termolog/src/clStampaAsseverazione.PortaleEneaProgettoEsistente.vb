' Builds the ENEA portal assertion document for an intervention whose project file already exists.
' It starts from Word files prepared earlier in the temp folder and fills their merge fields: one
' file for the building and one for each real-estate unit. An APE section is added, and all parts
' are joined into one file. StampaPortaleEneaDaProgettoEsistente drives the sequence and calls
' StampaPortaleEneaUIDaProgettoEsistente once per unit. Both read the scenario's
' RisparmioSemplificato dictionary, keyed by building or unit GUID. A missing prepared file stops
' the whole run through the ByRef error flag.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports Syncfusion.DocIO.DLS
Partial Public Class clStampaAsseverazione
#Region "Campi"
#End Region

#Region "Portale Agenzia Enea20200820"
	''' <summary>
	''' Returns the path of the joined document. Returns an empty string when the building file or
	''' any unit file is missing, or when joining fails.
	''' </summary>
	Private Function StampaPortaleEneaDaProgettoEsistente(pScenarioSelezionatoDallUtente As TERMOLOG.Archivi.Certificazione.Scenario, Optional ByRef status As frmStatus = Nothing) As String
		' Under On Error Resume Next, a statement that raises an error is skipped and execution
		' goes on with the next one.
		On Error Resume Next
		Dim NomeFileOutput As String = Path.Combine(foldertemp, StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(False))
		' The prepared building file is named from the True variant of the base name plus the
		' scenario GUID. The output uses the False variant.
		Dim PercorsoDOC As String = Path.Combine(foldertemp, StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & pScenarioSelezionatoDallUtente.GUID & ".docx")
		If Not File.Exists(PercorsoDOC) Then
			MsgBox("Non trovo parte dei dati necessari alla stampa. " & vbNewLine &
						"I motivi possono dipendere da:" & vbNewLine &
						"- non hai eseguito il calcolo e la stampa nel file collegato. Apri il file collegato all’intervento ed esegui il calcolo e la stampa dell’APE convenevlarix " & vbNewLine &
						"- il file di progetto collegato non è stato creato a partire dal file dello stato di fatto o ne sono state modificate le configurazioni di unità e/o zone termiche. TERMOLOG potrebbe non essere in grado di completare correttamente il confronto tra ANTE e POST ", vbExclamation, My.Resources.Attenzione)
			Return String.Empty
		End If
		File.Copy(PercorsoDOC, NomeFileOutput, True)
		If Not IsNothing(status) Then
			' One step is counted per dictionary key, plus three. For example, a building plus two
			' units gives 3 keys, so the maximum is 6.
			status.Maximum = 4 + pScenarioSelezionatoDallUtente.RisparmioSemplificato.Keys.Count - 1
		End If
		' Loads the intervention project from Folder_Temp2. It supplies the number of charging
		' points merged below.
		Dim progettoIntervento As New Archivi.clProgetto(Strumenti.Programma.Folder_Temp2, False)
		progettoIntervento.Carica()
		If Not IsNothing(status) Then
			status.Avanza(1)
			Application.DoEvents()
		End If
		Dim docAse As New WordDocument
		docAse.Open(NomeFileOutput, Syncfusion.DocIO.FormatType.Docx)
		' Empty groups and paragraphs are dropped, and fields with no matching name are cleared
		' rather than left in the document.
		docAse.MailMerge.RemoveEmptyGroup = True
		docAse.MailMerge.RemoveEmptyParagraphs = True
		docAse.MailMerge.ClearFields = True
		docAse.MailMerge.MappedFields.Clear()
		Dim params As New List(Of String)
		Dim values As New List(Of String)
		Dim valDeltaEP As String = ""
		' Value 0 of the building entry fills DeltaEP and value 2 fills RisparmioTotImpianto.
		' PTotAnte and NumGen are always written as "-".
		valDeltaEP = pScenarioSelezionatoDallUtente.RisparmioSemplificato(ClGlobal.edificio.GUID)(0)
		params.Add("DeltaEP")
		values.Add(valDeltaEP)
		params.Add("PTotAnte")
		values.Add("-")
		params.Add("NumGen")
		values.Add("-")
		Dim valRisparmioTotImpianto As String = ""
		valRisparmioTotImpianto = pScenarioSelezionatoDallUtente.RisparmioSemplificato(ClGlobal.edificio.GUID)(2)
		params.Add("RisparmioTotImpianto")
		values.Add(valRisparmioTotImpianto)
		params.Add("NumeroColonnine")
		values.Add(progettoIntervento.InterventiProgetto.NumeroColonnine.ToString)
		docAse.MailMerge.Execute(params.ToArray(), values.ToArray())
		docAse.Save(NomeFileOutput)
		docAse.Close()

		Dim listaNomiDoc As New List(Of String)
		listaNomiDoc.Add(NomeFileOutput.Clone)
		Dim tempNomeDocUImp As String
		Dim erroreDocUIProgettoEsistente As Boolean = False
		' With exactly two keys and a single unit, the unit GUID is taken from the building's unit
		' list rather than from the dictionary. Otherwise every key except the building GUID is
		' treated as a unit.
		If pScenarioSelezionatoDallUtente.RisparmioSemplificato.Keys.Count = 2 AndAlso
						ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
			For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
				tempNomeDocUImp = StampaPortaleEneaUIDaProgettoEsistente(pScenarioSelezionatoDallUtente, ClGlobal.edificio.UnitàImmobiliari(i).GUID,
										  progettoIntervento, erroreDocUIProgettoEsistente)
				' The function returns at once. Parts already produced stay on disk and are not
				' joined.
				If erroreDocUIProgettoEsistente Then Return String.Empty
				listaNomiDoc.Add(tempNomeDocUImp.Clone)
				If Not IsNothing(status) Then
					status.Avanza(1)
					Application.DoEvents()
				End If
			Next
		Else
			For Each k As String In pScenarioSelezionatoDallUtente.RisparmioSemplificato.Keys
				If k = ClGlobal.edificio.GUID Then Continue For
				tempNomeDocUImp = StampaPortaleEneaUIDaProgettoEsistente(pScenarioSelezionatoDallUtente, k,
										  progettoIntervento, erroreDocUIProgettoEsistente)
				If erroreDocUIProgettoEsistente Then Return String.Empty
				listaNomiDoc.Add(tempNomeDocUImp.Clone)
				If Not IsNothing(status) Then
					status.Avanza(1)
					Application.DoEvents()
				End If
			Next
		End If
		tempNomeDocUImp = ""
		' GESTIONE DEL CASO CON IMPIANTO SOLO TERMICO
		Dim cn As System.Data.SqlServerCe.SqlCeConnection = Nothing
		' Opens the SQL CE database at pNomeDB, loads the building's heated zones without a
		' filter, and closes the connection right after.
		Archivi.clHelperDBSqlCE.ApriConnessione(cn, pNomeDB, False)
		Dim collZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
		collZoneRiscaldate.RetrieveFromDB(cn, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, True, False)
		Archivi.clHelperDBSqlCE.ChiudiDB(cn)
		cn = Nothing
		' The APE section is always appended last, after the building and unit parts.
		tempNomeDocUImp = StampaPortaleEneaAPE(pScenarioSelezionatoDallUtente, Nothing, Nothing)
		listaNomiDoc.Add(tempNomeDocUImp.Clone)
		If Not IsNothing(status) Then
			status.Avanza(1)
			Application.DoEvents()
		End If
		' SALVATAGGIO DEL DOCUMENTO UNITO SU UN FILE TEMPORANEO PER GESTIRE EVENTUALI ERRORI E GENERARE UN ALTRO DOC
		Dim nomeFileDocUnitoTemp As String = Path.Combine(Strumenti.Programma.Folder_Temp2, "docUnito.docx")
		' Removes any earlier joined file so that the result comes only from this run's parts.
		If File.Exists(nomeFileDocUnitoTemp) Then File.Delete(nomeFileDocUnitoTemp)
		' The Boolean returned by unisciDocumenti decides between returning the joined file and
		' handing the separate parts to creaCartellaFiles.
		Dim statoMessaggio As Boolean = unisciDocumenti(listaNomiDoc, nomeFileDocUnitoTemp)
		Dim docUnito As New WordDocument(nomeFileDocUnitoTemp)
		' Removes every field left in the joined document before it is saved.
		GestoreSyncfusion.rimuoviTuttiICampi(docUnito)
		docUnito.Save(nomeFileDocUnitoTemp)
		docUnito.Close()
		If statoMessaggio Then
			' The joined result overwrites the building file path, and that path is returned.
			File.Copy(nomeFileDocUnitoTemp, NomeFileOutput, True)
			Return NomeFileOutput
		Else
			status.Close()
			' On failure the separate parts are passed to creaCartellaFiles and an empty string is
			' returned.
			creaCartellaFiles(listaNomiDoc)
			Return ""
		End If
	End Function

	''' <summary>
	''' Fills one unit's file. The prepared file named with both the scenario GUID and the unit GUID
	''' is copied onto the name with the unit GUID only. That copy is merged and its path returned.
	''' The ByRef flag is set to True when the prepared file is missing.
	''' </summary>
	Private Function StampaPortaleEneaUIDaProgettoEsistente(pScenarioSelezionatoDallUtente As TERMOLOG.Archivi.Certificazione.Scenario, GuidUI As String, progettoIntervento As clProgetto, ByRef errore As Boolean) As String
		On Error Resume Next
		Dim PercorsoDOC As String = Path.Combine(foldertemp, StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & GuidUI & ".docx")
		Dim NomeFileOutput As String = Path.Combine(foldertemp, StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & pScenarioSelezionatoDallUtente.GUID & "_" & GuidUI & ".docx")
		If Not File.Exists(NomeFileOutput) Then
			MsgBox("Non trovo parte dei dati necessari alla stampa. " & vbNewLine &
						"I motivi possono dipendere da:" & vbNewLine &
						"- non hai eseguito il calcolo e la stampa nel file collegato. Apri il file collegato all’intervento ed esegui il calcolo e la stampa dell’APE convenevlarix " & vbNewLine &
						"- il file di progetto collegato non è stato creato a partire dal file dello stato di fatto o ne sono state modificate le configurazioni di unità e/o zone termiche. TERMOLOG potrebbe non essere in grado di completare correttamente il confronto tra ANTE e POST ", vbExclamation, My.Resources.Attenzione)
			errore = True
			Return String.Empty
		End If
		File.Copy(NomeFileOutput, PercorsoDOC, True)
		Dim countScenari As Integer = pScenarioSelezionatoDallUtente.RisparmioSemplificato.Count - 1

		Dim docAseUI As WordDocument
		docAseUI = New WordDocument
		docAseUI.Open(PercorsoDOC, Syncfusion.DocIO.FormatType.Docx)
		docAseUI.MailMerge.RemoveEmptyGroup = True
		docAseUI.MailMerge.RemoveEmptyParagraphs = True
		docAseUI.MailMerge.ClearFields = True
		docAseUI.MailMerge.MappedFields.Clear()
		Dim params As New List(Of String)
		Dim values As New List(Of String)
		params.Add("RisparmioSerraUI")
		' Unit values are mapped by index: 1 is the greenhouse, 3 plus 4 is shading, 2 is the
		' heating system and 5 is solar. Each is formatted with N2. For example, 1.5 and 2.25 at
		' indexes 3 and 4 give 3.75, shown with the current culture's separators.
		values.Add(pScenarioSelezionatoDallUtente.RisparmioSemplificato(GuidUI)(1).ToString("N2"))
		params.Add("RisparmioSchermaUI")
		values.Add((pScenarioSelezionatoDallUtente.RisparmioSemplificato(GuidUI)(3) + pScenarioSelezionatoDallUtente.RisparmioSemplificato(GuidUI)(4)).ToString("N2"))
		params.Add("RisparmioImpiantoUI")
		values.Add(pScenarioSelezionatoDallUtente.RisparmioSemplificato(GuidUI)(2).ToString("N2"))
		params.Add("RisparmioSolaretrainatoUI")
		values.Add(pScenarioSelezionatoDallUtente.RisparmioSemplificato(GuidUI)(5).ToString("N2"))
		docAseUI.MailMerge.Execute(params.ToArray(), values.ToArray())
		docAseUI.Save(PercorsoDOC)
		docAseUI.Close()

		Return PercorsoDOC
	End Function


#End Region


End Class

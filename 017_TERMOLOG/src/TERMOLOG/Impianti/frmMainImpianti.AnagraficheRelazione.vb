' Imports every <Anagrafica> entry found in the temporary Anagrafiche.xml into the local SQL CE
' registry, adding only records whose GUID the database does not already hold. Each entry is also
' bound to a role of the project: the most recent <Tipo> value decides which ID/GUID pair of
' progettocorrente gets filled. After the file is read, a second pass looks up each role's GUID in
' the database again. That pass replaces the role's ID with the local database ID, so the stored
' IDs follow the local registry rather than whatever numbering the XML carried. If the file is
' absent the method does nothing at all, not even loading the project.
Imports System.IO
Imports System.Xml

Imports BRALEREX.Utility
Imports TERMOLOG.Archivi.Elementi
Imports BRALEREX.IG
Imports BRALEREX.GestioneFilePZN
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Namespace TERMOLOG.Impianti
Partial Class frmMainImpianti
	Inherits DevComponents.DotNetBar.RibbonForm

	Private Sub leggiAnagraficheRelazione(ByRef progettocorrente As Object)
		'leggo il file xml xml delle anagrafiche
		Dim anagrafica As New TERMOLOG.Archivi.Elementi.clAnagrafica
		' Remembers the role from the last <Tipo> tag seen. It is not reset between records, so it
		' applies to every following <Anagrafica> until another <Tipo> appears. While it is still
		' empty, no Select Case branch matches and the record is imported but bound to no role.
		Dim tipoutente As String = ""
		Dim nomeUI As String = ""

		' Both the existence check and the StreamReader build the same path,
		' FolderTemp\temp\Anagrafiche.xml. If one is changed, the other must be changed too.
		If File.Exists(Path.Combine(Path.Combine(FolderTemp, "temp"), "Anagrafiche.xml")) Then
			' The project is loaded before parsing because the role assignments below overwrite
			' its properties. Loading afterwards could replace the values taken from the XML.
			progettocorrente.Carica()
			Dim sr As StreamReader = New StreamReader(Path.Combine(Path.Combine(FolderTemp, "temp"), "Anagrafiche.xml"))

			Dim reader As XmlTextReader = New XmlTextReader(sr)
			Try
			' With no resolver, external DTDs or entities referenced by the document are not
			' fetched while reading.
			reader.XmlResolver = Nothing
			reader.MoveToContent()
			'voglio vedere se ci sono nuove anagrafiche e salvarle sul db
			Dim listAnagrafiche As New TERMOLOG.Archivi.Elementi.clCollezione_Anagrafica
			' The database records are loaded once into memory, and the GUID check below runs
			' against this list instead of querying the database for each record.
			Call listAnagrafiche.RetrieveFromDbSqlce(True)
			While (reader.Read())
				' Read() advances node by node, and Name is compared on every node. Tags in this
				' file are recognised by name only, wherever they sit in the tree.
				If reader.Name = "UI" Then
					'sfrutto le proprieta' di questo tag per estrarre informazioni
					reader.MoveToAttribute("nome")
					nomeUI = reader.Value
				End If
				If reader.Name = "Tipo" Then
					'sfrutto le proprieta' di questo tag per estrarre informazioni
					reader.MoveToAttribute("value")
					tipoutente = reader.Value
				End If
				If reader.Name = "Anagrafica" Then
					' ReadXml fills the shared instance from the current position of the reader,
					' so the outer loop continues from wherever ReadXml leaves the reader.
					Call anagrafica.ReadXml(reader)

					Dim esisteanagrafica As Boolean = False
					For Each a As TERMOLOG.Archivi.Elementi.clAnagrafica In listAnagrafiche
						' Identity is decided by GUID alone. A record with a known GUID is never
						' written again, even if its other fields in the XML differ from the
						' database.
						If a.GUID = anagrafica.GUID Then
							esisteanagrafica = True
							Exit For
						End If
					Next
					If Not esisteanagrafica Then
						' The ID read from the XML is cleared before writing, so the XML's
						' numbering is not carried into the local table as the new record's key.
						anagrafica.ID = 0
						Call anagrafica.WriteOnDBSqlce()
						' A clone is added, not the instance itself, because anagrafica is
						' overwritten by the next ReadXml. The clone keeps its GUID in the list,
						' so a second occurrence of the same GUID later in the file is recognised
						' and not written twice.
						listAnagrafiche.Add(anagrafica.Clone)
					End If
					' Each case copies the current ID and GUID into the matching pair of project
					' properties. If one role appears twice in the file, the later record wins.
					' Role strings not listed here fall through silently.
					Select Case tipoutente
						Case "GAmministratore"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDAmministratore = anagrafica.ID
							progettocorrente.GUIDAmministratore = anagrafica.GUID
						Case "GProprietario"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProprietario = anagrafica.ID
							progettocorrente.GUIDProprietario = anagrafica.GUID
						Case "GProprietario2"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProprietario2 = anagrafica.ID
							progettocorrente.GUIDProprietario2 = anagrafica.GUID

						Case "GProprietario3"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProprietario3 = anagrafica.ID
							progettocorrente.GUIDProprietario3 = anagrafica.GUID
						Case "GProprietario4"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProprietario4 = anagrafica.ID
							progettocorrente.GUIDProprietario4 = anagrafica.GUID
						Case "GCommittente"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDCommittente = anagrafica.ID
							progettocorrente.GUIDCommittente = anagrafica.GUID
						Case "GCostruttore"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDCostruttore = anagrafica.ID
							progettocorrente.GUIDCostruttore = anagrafica.GUID
						Case "GProgettistaImpiantiTermici"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProgettistaImpiantiTermici = anagrafica.ID
							progettocorrente.GUIDProgettistaImpiantiTermici = anagrafica.GUID
						Case "GProgettistaArchitettonico"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProgettistaArchitettonico = anagrafica.ID
							progettocorrente.GUIDProgettistaArchitettonico = anagrafica.GUID
						Case "GProgettistaIlluminazione"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProgettistaIlluminazione = anagrafica.ID
							progettocorrente.GUIDProgettistaIlluminazione = anagrafica.GUID
						Case "GDirettoreLavoriIsolamentoEdificio"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDDirettoreLavoriIsolamentoEdificio = anagrafica.ID
							progettocorrente.GUIDDirettoreLavoriIsolamentoEdificio = anagrafica.GUID
						Case "GDirettoreLavoriImpiantiTermici"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDDirettoreLavoriImpiantiTermici = anagrafica.ID
							progettocorrente.GUIDDirettoreLavoriImpiantiTermici = anagrafica.GUID
						Case "GDirettoreLavoriIlluminazione"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDDirettoreLavoriIlluminazione = anagrafica.ID
							progettocorrente.GUIDDirettoreLavoriIlluminazione = anagrafica.GUID
						Case "GDirettoreLavoriSistemaRicambioAria"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDDirettoreLavoriSistemaRicambioAria = anagrafica.ID
							progettocorrente.GUIDDirettoreLavoriSistemaRicambioAria = anagrafica.GUID
						Case "GProgettistaStrutture"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProgettistaStrutture = anagrafica.ID
							progettocorrente.GUIDProgettistaStrutture = anagrafica.GUID
						Case "GProgettistaIsolamentoTermico"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProgettistaIsolamentoTermico = anagrafica.ID
							progettocorrente.GUIDProgettistaIsolamentoTermico = anagrafica.GUID
						Case "GProgettistaSistemaRicambioAria"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDProgettistaSistemaRicambioAria = anagrafica.ID
							progettocorrente.GUIDProgettistaSistemaRicambioAria = anagrafica.GUID
						Case "GTecnicoCertificatore"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDTecnicoCertificatore = anagrafica.ID
							progettocorrente.GUIDTecnicoCertificatore = anagrafica.GUID
						Case "GTerzoResponsabile"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDTerzoResponsabile = anagrafica.ID
							progettocorrente.GUIDTerzoResponsabile = anagrafica.GUID
						Case "GNotaio"
							'estraggo GUID e ID dell'anagrafica
							progettocorrente.IDNotaio = anagrafica.ID
							progettocorrente.GUIDNotaio = anagrafica.GUID

					End Select
				End If
			End While
			Finally
			' This cleanup runs even if ReadXml or the database write throws, so the file handle
			' is released before the exception leaves the method. In that case the second pass
			' below is skipped.
			reader.Close()
			reader.Dispose()
			sr.Dispose()
			End Try


			'recupero informazioni nuove generate dentro l'xml
			If progettocorrente.IDAmministratore > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDAmministratore) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDAmministratore)) Then
					' For an existing record, the first pass left the ID as it came from the XML.
					' This lookup by GUID replaces it with the local one. Example: the XML gives
					' ID 12 with GUID G, and the local table holds G as ID 5. IDAmministratore is
					' set to 12 during the loop, then becomes 5 here. If the lookup returns False,
					' the ID from the XML is kept.
					progettocorrente.IDAmministratore = anagrafica.ID
				End If
			End If
			' The same check repeats for every role. A role is refreshed only when its ID is
			' greater than zero and its GUID is not Nothing, so roles never set by the XML, or set
			' to a zero ID, are left untouched.
			If progettocorrente.IDProprietario > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProprietario) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProprietario)) Then
					progettocorrente.IDProprietario = anagrafica.ID
				End If
			End If
			If progettocorrente.IDProprietario2 > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProprietario2) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProprietario2)) Then
					progettocorrente.IDProprietario2 = anagrafica.ID
				End If
			End If
			If progettocorrente.IDProprietario3 > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProprietario3) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProprietario3)) Then
					progettocorrente.IDProprietario3 = anagrafica.ID
				End If
			End If
			If progettocorrente.IDProprietario4 > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProprietario4) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProprietario4)) Then
					progettocorrente.IDProprietario4 = anagrafica.ID
				End If
			End If
			' When a role is added to the Select Case above, it also needs a block like this one.
			' Otherwise its ID keeps the value from the first pass and may not match the local
			' registry.
			If progettocorrente.IDCommittente > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDCommittente) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDCommittente)) Then
					progettocorrente.IDCommittente = anagrafica.ID
				End If
			End If
			If progettocorrente.IDCostruttore > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDCostruttore) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDCostruttore)) Then
					progettocorrente.IDCostruttore = anagrafica.ID
				End If
			End If
			If progettocorrente.IDProgettistaImpiantiTermici > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProgettistaImpiantiTermici) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProgettistaImpiantiTermici)) Then
					progettocorrente.IDProgettistaImpiantiTermici = anagrafica.ID
				End If
			End If
			If progettocorrente.IDProgettistaArchitettonico > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProgettistaArchitettonico) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProgettistaArchitettonico)) Then
					progettocorrente.IDProgettistaArchitettonico = anagrafica.ID
				End If
			End If
			If progettocorrente.IDProgettistaIlluminazione > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProgettistaIlluminazione) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProgettistaIlluminazione)) Then
					progettocorrente.IDProgettistaIlluminazione = anagrafica.ID
				End If
			End If
			If progettocorrente.IDDirettoreLavoriIsolamentoEdificio > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDDirettoreLavoriIsolamentoEdificio) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDDirettoreLavoriIsolamentoEdificio)) Then
					progettocorrente.IDDirettoreLavoriIsolamentoEdificio = anagrafica.ID
				End If
			End If
			If progettocorrente.IDDirettoreLavoriImpiantiTermici > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDDirettoreLavoriImpiantiTermici) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDDirettoreLavoriImpiantiTermici)) Then
					progettocorrente.IDDirettoreLavoriImpiantiTermici = anagrafica.ID
				End If
			End If
			If progettocorrente.IDDirettoreLavoriIlluminazione > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDDirettoreLavoriIlluminazione) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDDirettoreLavoriIlluminazione)) Then
					progettocorrente.IDDirettoreLavoriIlluminazione = anagrafica.ID
				End If
			End If
			If progettocorrente.IDDirettoreLavoriSistemaRicambioAria > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDDirettoreLavoriSistemaRicambioAria) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDDirettoreLavoriSistemaRicambioAria)) Then
					progettocorrente.IDDirettoreLavoriSistemaRicambioAria = anagrafica.ID
				End If
			End If
			If progettocorrente.IDProgettistaStrutture > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProgettistaStrutture) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProgettistaStrutture)) Then
					progettocorrente.IDProgettistaStrutture = anagrafica.ID
				End If
			End If
			If progettocorrente.IDProgettistaIsolamentoTermico > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProgettistaIsolamentoTermico) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProgettistaIsolamentoTermico)) Then
					progettocorrente.IDProgettistaIsolamentoTermico = anagrafica.ID
				End If
			End If
			If progettocorrente.IDProgettistaSistemaRicambioAria > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDProgettistaSistemaRicambioAria) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDProgettistaSistemaRicambioAria)) Then
					progettocorrente.IDProgettistaSistemaRicambioAria = anagrafica.ID
				End If
			End If
			If progettocorrente.IDTecnicoCertificatore > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDTecnicoCertificatore) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDTecnicoCertificatore)) Then
					progettocorrente.IDTecnicoCertificatore = anagrafica.ID
				End If
			End If
			If progettocorrente.IDTerzoResponsabile > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDTerzoResponsabile) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDTerzoResponsabile)) Then
					progettocorrente.IDTerzoResponsabile = anagrafica.ID
				End If
			End If
			' This is the last role block. After it, progettocorrente holds the local IDs, but the
			' method does not save the project itself. Callers that need the result stored must
			' persist the project themselves.
			If progettocorrente.IDNotaio > 0 Then
				'recupero l'anagrafica
				If Not IsNothing(progettocorrente.GUIDNotaio) AndAlso (anagrafica.RetrieveFromDbSqlce(progettocorrente.GUIDNotaio)) Then
					progettocorrente.IDNotaio = anagrafica.ID
				End If
			End If
		End If

	End Sub


End Class
End Namespace

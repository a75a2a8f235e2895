' Builds the default skeletons of the two reports kept on the current project and handles closing
' a project. IO_Chiudi asks whether to save. If the file still has an automatic name, it runs
' IO_IlNomeDiDefault, then IO_CambiaNomeProgetto, which renames through a dialog and refreshes the
' recent-files list with IO_PushFile. It then saves and finally IO_SvuotaTemp empties the
' temporary folder. The routines share the global file path, the global project and the form's
' mode. Every routine uses On Error Resume Next, so a failing statement is skipped silently and
' execution continues with the next one.
#Region "IMPORTS"
Imports BRALEREX

#End Region

Partial Public Class frmMain
	Inherits Syncfusion.WinForms.Controls.SfForm


#Region "MODO (gestione della modalità di visualizzazione)"


#End Region


#Region "IO"

	''' <summary>
	''' Fills ilProgetto.docs (eight chapters) unless soloDocs2 is True, then always rebuilds docs2
	''' (six chapters) and the three check tables. Permissions and copy flags are set by position,
	''' so they depend on the exact order of the Add calls above them: inserting a paragraph shifts
	''' every later index. With soloDocs2 True, docs is not rebuilt but its chapters 1 and 2 still
	''' get PermettiCopia, so an existing docs with at least three chapters is assumed.
	''' </summary>
	Private Sub CreaRelazioneDiBase(Optional ByVal soloDocs2 As Boolean = False)
		' An out-of-range index only skips that one statement, so a mismatch between the
		' paragraphs added and the indices used below would silently leave the default permission
		' in place.
		On Error Resume Next
		With ilProgetto

			If soloDocs2 = False Then

				.docs = New SOSTENIBILITA.Archivio.clDocumentazioneFotografica
				' Adds eight empty chapters, giving indices 0 to 7 for the names below; chapter 7
				' ("8.IMMAGINI ALLEGATE") receives no paragraphs.
				For i = 1 To 8
					.docs.Capitoli.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo)
				Next
				.docs.Capitoli(0).Nome = "1.PREMESSA"
				.docs.Capitoli(1).Nome = "2.PRESENTAZIONE GENERALE DEL SITO"
				.docs.Capitoli(2).Nome = "3.PRESENTAZIONE DELL’OPERA"
				.docs.Capitoli(3).Nome = "4.IMPIEGO DI TECNOLOGIE DI INVOLUCRO EDILIZIO"
				.docs.Capitoli(4).Nome = "5.IMPIANTI E FONTI RINNOVABILI"
				.docs.Capitoli(5).Nome = "6.ALTRI IMPIANTI"
				.docs.Capitoli(6).Nome = "7.CONSUMI, EMISSIONI E CARBON COMPENSATION"
				.docs.Capitoli(7).Nome = "8.IMMAGINI ALLEGATE"


				' Sub-paragraphs such as "4.1.1" are stored flat in the same Paragrafi list as
				' their parents, so chapter index 3 ends up with seven entries, indices 0 to 6.
				.docs.Capitoli(0).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("1.1 Introduzione"))
				.docs.Capitoli(0).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("1.2 La sostenibilità ambientale"))

				.docs.Capitoli(1).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("2.1 Inquadramento territoriale e urbanistico"))
				.docs.Capitoli(1).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("2.2 Dati geografici"))
				.docs.Capitoli(1).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("2.3 Vincoli ambientali"))
				.docs.Capitoli(1).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("2.4 Aspetti geologici e strutturali"))

				.docs.Capitoli(2).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("3.1 Descrizione dell’opera"))
				.docs.Capitoli(2).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("3.2 Inserimento nel contesto urbano"))
				.docs.Capitoli(2).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("3.3 Morfologia e orientamento"))

				.docs.Capitoli(3).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("4.1 Contenimento del fabbisogno invernale"))
				.docs.Capitoli(3).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("4.1.1 Isolamento termico"))
				.docs.Capitoli(3).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("4.2 Controllo dell’effetto isola di calore"))
				.docs.Capitoli(3).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("4.2.1 Tetto verde"))
				.docs.Capitoli(3).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("4.2.2 Pareti ventilate"))
				.docs.Capitoli(3).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("4.3 Controllo della radiazione entrante dai serramenti"))
				.docs.Capitoli(3).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("4.3.1 Sistemi di schermatura solare"))

				.docs.Capitoli(4).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("5.1 Centrali di produzione"))
				.docs.Capitoli(4).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("5.1.1 Impianti di produzione del calore, di acqua calda sanitaria o raffrescamento"))
				.docs.Capitoli(4).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("5.2 Impianti a fonti rinnovabili"))
				.docs.Capitoli(4).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("5.2.1 Geotermia"))
				.docs.Capitoli(4).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("5.2.2 Solare termico"))
				.docs.Capitoli(4).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("5.2.3 Solare fotovoltaico"))

				.docs.Capitoli(5).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("6.1 Colonnine di ricarica dei veicoli elettrici"))
				.docs.Capitoli(5).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("6.2 Illuminazione artificiale degli ambienti"))

				.docs.Capitoli(6).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("7.1 Parametri di calcolo"))
				.docs.Capitoli(6).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("7.2 Consumi ed emissioni di CO2"))
				.docs.Capitoli(6).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("7.3 Emissioni e Carbon compensation"))
				.docs.Capitoli(6).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("7.3.1 Emissioni di CO2 in atmosfera"))
				.docs.Capitoli(6).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("7.3.2 Carbon compensation"))


				.docs.Capitoli(0).Paragrafi(0).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.testo
				.docs.Capitoli(0).Paragrafi(1).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.testo

				For i = 0 To 3
					.docs.Capitoli(1).Paragrafi(i).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
				Next

				For i = 0 To 2
					.docs.Capitoli(2).Paragrafi(i).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
				Next

				' The loop first marks indices 0 to 2 as text, then the next lines override index
				' 1. The net result for chapter index 3 is 0 text, 1 photo, 2 text, 3 photo, 4
				' photo and 6 photo, while index 5 ("4.3") keeps whatever the paragraph
				' constructor sets.
				For i = 0 To 2
					.docs.Capitoli(3).Paragrafi(i).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.testo
				Next
				.docs.Capitoli(3).Paragrafi(1).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto
				.docs.Capitoli(3).Paragrafi(3).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto
				.docs.Capitoli(3).Paragrafi(4).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto
				.docs.Capitoli(3).Paragrafi(6).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto

				' Only "5.1" is text-only; its sub-paragraph and the renewables paragraphs 5.2 to
				' 5.2.3 accept both photo and text.
				.docs.Capitoli(4).Paragrafi(0).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.testo
				.docs.Capitoli(4).Paragrafi(1).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
				.docs.Capitoli(4).Paragrafi(2).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
				.docs.Capitoli(4).Paragrafi(3).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
				.docs.Capitoli(4).Paragrafi(4).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
				.docs.Capitoli(4).Paragrafi(5).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo

				For i = 0 To 1
					.docs.Capitoli(5).Paragrafi(i).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.testo
				Next

				' Paragraphs 1 to 4 of the consumption chapter are locked; paragraph 0 ("7.1
				' Parametri di calcolo") is not assigned here and keeps the constructor default.
				.docs.Capitoli(6).Paragrafi(1).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.bloccato
				.docs.Capitoli(6).Paragrafi(2).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.bloccato
				.docs.Capitoli(6).Paragrafi(3).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.bloccato
				.docs.Capitoli(6).Paragrafi(4).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.bloccato

			End If


			' Runs even when only docs2 is rebuilt. It flags chapters 1 and 2 and their paragraphs
			' as copyable, and these are the site and building chapters whose titles docs and
			' docs2 share.
			.docs.Capitoli(1).PermettiCopia = True
			.docs.Capitoli(1).Paragrafi(0).PermettiCopia = True
			.docs.Capitoli(1).Paragrafi(1).PermettiCopia = True
			.docs.Capitoli(1).Paragrafi(2).PermettiCopia = True
			.docs.Capitoli(1).Paragrafi(3).PermettiCopia = True

			.docs.Capitoli(2).PermettiCopia = True
			.docs.Capitoli(2).Paragrafi(0).PermettiCopia = True
			.docs.Capitoli(2).Paragrafi(1).PermettiCopia = True
			.docs.Capitoli(2).Paragrafi(2).PermettiCopia = True


			' docs2 is always replaced, so any content previously held in it is discarded.
			.docs2 = New SOSTENIBILITA.Archivio.clDocumentazioneFotografica

			For i = 1 To 6
				.docs2.Capitoli.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo)
			Next
			.docs2.Capitoli(0).Nome = "1.PREMESSA"
			.docs2.Capitoli(1).Nome = "2.PRESENTAZIONE GENERALE DEL SITO"
			.docs2.Capitoli(2).Nome = "3.PRESENTAZIONE DELL’OPERA"
			.docs2.Capitoli(3).Nome = "4.ANALISI CONOSCITIVA DEL CONTESTO TERRITORIALE AMBIENTALE EX ANTE"
			.docs2.Capitoli(4).Nome = "5.ANALISI DEGLI EFFETTI AMBIENTALI SIGNIFICATIVI"
			.docs2.Capitoli(5).Nome = "6.CONCLUSIONI"

			.docs2.Capitoli(0).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("1.1 Introduzione"))
			.docs2.Capitoli(0).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("1.2 Criteri DNSH"))
			.docs2.Capitoli(0).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("1.3 Finalità della relazione"))
			.docs2.Capitoli(0).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("1.4 Titolo della proposta di programma o intervento"))

			.docs2.Capitoli(1).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("2.1 Inquadramento territoriale e urbanistico"))
			.docs2.Capitoli(1).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("2.2 Dati geografici"))
			.docs2.Capitoli(1).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("2.3 Vincoli ambientali"))
			.docs2.Capitoli(1).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("2.4 Aspetti geologici e strutturali"))
			' docs2 has a fifth site paragraph (index 4, "2.5"), which docs does not have.
			.docs2.Capitoli(1).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("2.5 Finalità, ricadute e benefici sul territorio interessato"))

			.docs2.Capitoli(2).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("3.1 Descrizione dell’opera"))
			.docs2.Capitoli(2).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("3.2 Inserimento nel contesto urbano"))
			.docs2.Capitoli(2).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("3.3 Morfologia e orientamento"))

			.docs2.Capitoli(3).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("4.1 Contesto ambientale: scenario di base"))

			.docs2.Capitoli(4).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("5.1 Effetti ambientali significativi"))
			.docs2.Capitoli(4).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("5.2 Checklist di controllo DNSH"))
			.docs2.Capitoli(4).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("5.3 Motivazioni di fondo"))

			.docs2.Capitoli(5).Paragrafi.Add(New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaParagrafo("6.1 Conclusioni"))


			' In the introduction chapter of docs2 the first three paragraphs are locked and only
			' index 3 ("1.4", the title of the proposal) takes text.
			.docs2.Capitoli(0).Paragrafi(0).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.bloccato
			.docs2.Capitoli(0).Paragrafi(1).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.bloccato
			.docs2.Capitoli(0).Paragrafi(2).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.bloccato
			.docs2.Capitoli(0).Paragrafi(3).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.testo

			.docs2.Capitoli(1).Paragrafi(0).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
			.docs2.Capitoli(1).Paragrafi(1).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
			.docs2.Capitoli(1).Paragrafi(2).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
			.docs2.Capitoli(1).Paragrafi(3).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
			.docs2.Capitoli(1).Paragrafi(4).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo

			.docs2.Capitoli(2).Paragrafi(0).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
			.docs2.Capitoli(2).Paragrafi(1).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
			.docs2.Capitoli(2).Paragrafi(2).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo

			' The three table-type permissions here correspond one to one to the three tables
			' built at the end: "4.1" to TabVincoli, "5.2" to TabA and "5.3" to TabB.
			.docs2.Capitoli(3).Paragrafi(0).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.tabellaVincoli

			.docs2.Capitoli(4).Paragrafi(0).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
			.docs2.Capitoli(4).Paragrafi(1).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.tabellaA
			.docs2.Capitoli(4).Paragrafi(2).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.tabellaB

			.docs2.Capitoli(5).Paragrafi(0).Permessi = SOSTENIBILITA.Archivio.clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo

			' The copy flags cover paragraphs 0 to 3 of chapter 1, so the extra paragraph "2.5" at
			' index 4 is not flagged here.
			.docs2.Capitoli(1).PermettiCopia = True
			.docs2.Capitoli(1).Paragrafi(0).PermettiCopia = True
			.docs2.Capitoli(1).Paragrafi(1).PermettiCopia = True
			.docs2.Capitoli(1).Paragrafi(2).PermettiCopia = True
			.docs2.Capitoli(1).Paragrafi(3).PermettiCopia = True

			.docs2.Capitoli(2).PermettiCopia = True
			.docs2.Capitoli(2).Paragrafi(0).PermettiCopia = True
			.docs2.Capitoli(2).Paragrafi(1).PermettiCopia = True
			.docs2.Capitoli(2).Paragrafi(2).PermettiCopia = True


			' Each table is recreated empty and typed by the matching E_GREEN_FOTO_TABELLA value,
			' so any earlier checks are dropped together with docs2.
			.TabVincoli = New Archivio.clTabellaCheck(ctrFoto_Tabella.E_GREEN_FOTO_TABELLA.VINCOLI)
			.TabA = New Archivio.clTabellaCheck(ctrFoto_Tabella.E_GREEN_FOTO_TABELLA.A)
			.TabB = New Archivio.clTabellaCheck(ctrFoto_Tabella.E_GREEN_FOTO_TABELLA.B)

		End With


	End Sub
	''' <summary>
	''' Records the current file in the recent-files archive. When aggiorna is True, the record is
	''' filled from memory: current time, address formatted from the global project, and the Green
	''' type. Otherwise the record reads its information from the file itself. The record is then
	''' pushed with an empty second argument.
	''' </summary>
	Private Sub IO_PushFile(ByVal aggiorna As Boolean)
		On Error Resume Next


		Dim rec As New Strumenti.Archivi.FileRecenti
		rec.FilePath = Archivi.Globale.nomeFileSostenibilita
		If aggiorna Then
			rec.DataModifica = Now
			rec.Indirizzo = Strumenti.Archivi.FileRecenti.GetIndirizzoFormattato(Archivi.ClGlobal.prog.Comune, Archivi.ClGlobal.prog.istanzaComune.Provincia, _
																				 Archivi.ClGlobal.prog.Indirizzo, Archivi.ClGlobal.prog.NCivico)
			rec.Tipo = Strumenti.Archivi.FileRecenti.TIPO_FILE.Green
		Else
			rec.RecuperaInfoDaFile()
		End If
		Strumenti.Archivi.ArchivioFileRecenti.Pushfile(rec, "")

	End Sub
	''' <summary>
	''' Loads the user's image only when its file exists, passing 150 to the loader. Otherwise Ig1
	''' receives Nothing together with the user name.
	''' </summary>
	Private Sub IO_AggiornaLogo()
		On Error Resume Next

		Dim _img As Image
		If (IO.File.Exists(Utente_Immagine)) Then
			_img = Strumenti.Immagini.CaricaImmagineInFrame2(Utente_Immagine, 150)
		Else
			_img = Nothing
		End If
		Ig1.init_LogoUtente(_img, Utente)
	End Sub
	''' <summary>
	''' A True result means the caller may go on closing: no project is open, the question was
	''' skipped, the user chose No, or the save succeeded. False means the user cancelled, declined
	''' the rename dialog, or the save failed. sceltoNo comes back True only for the No answer.
	''' </summary>
	Private Function IO_Chiudi(Optional ByRef sceltoNo As Boolean = False, Optional ByRef skipDomanda As Boolean = False) As Boolean
		On Error Resume Next

		' Reset before any early return so the caller never sees a stale True from a previous
		' call.
		sceltoNo = False

		'controllo solo se il progetto è aperto
		If Modo <> E_MODO.E_PROGETTO_APERTO Then Return True

		' Skipping the question discards unsaved work: the temp folder is emptied without saving.
		If skipDomanda Then
			IO_SvuotaTemp()
			Return True
		End If

		' The prompt shows the file name when the project has a path; otherwise it shows the
		' project name.
		Dim nome As String
		If Archivi.Globale.nomeFileSostenibilita <> "" Then
			nome = IO.Path.GetFileName(Archivi.Globale.nomeFileSostenibilita)
		Else
			nome = Archivi.ClGlobal.prog.NomeProgetto
		End If

		Select Case MsgBox("Vuoi salvare il progetto corrente: [" & nome & "]?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Information, "BRALEREX")
			Case MsgBoxResult.Yes
				' A default name forces a rename first. Cancelling the save dialog aborts the
				' close before anything is written.
				If IO_IlNomeDiDefault() Then
					If Not IO_CambiaNomeProgetto() Then
						Return False
					End If
				End If
				' The temp folder is emptied only after a successful save; on failure it stays
				' intact and the project remains open.
				If IO_Salva(False, False) Then
					IO_SvuotaTemp()
					Return True
				Else
					Return False
				End If

			Case MsgBoxResult.No
				sceltoNo = True
				IO_SvuotaTemp()
				Return True

			' Cancel, or closing the message box, keeps the project open and the temp files
			' untouched.
			Case Else
				Return False
		End Select

	End Function
	''' <summary>
	''' Deletes the files directly inside the temp folder. It then removes only a fixed set of
	''' subfolders: the four named ones plus scenario_1 to scenario_20. Any other subfolder, for
	''' example scenario_21, survives.
	''' </summary>
	Private Sub IO_SvuotaTemp()
		On Error Resume Next
		Dim fileEntries() As String = IO.Directory.GetFiles(Archivi.ClGlobal.folderTemp).Clone

		For Each fileEntry As String In fileEntries
			If IO.File.Exists(fileEntry) Then
				IO.File.Delete(fileEntry)
			End If
		Next

		Dim cartelle As New List(Of String)
		cartelle.AddRange({"documentazionefotografica", "allegati", "immagini", "archivi"})
		For i As Integer = 1 To 20
			cartelle.Add("scenario_" & i.ToString())
		Next


		For Each cartella As String In cartelle
			Dim path As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, cartella)

			If IO.Directory.Exists(path) Then
				fileEntries = IO.Directory.GetFiles(path).Clone()
				For Each fileEntry As String In fileEntries
					' Lets the window process messages between deletions so the interface does not
					' freeze while large folders are emptied.
					Application.DoEvents()

					If IO.File.Exists(fileEntry) Then
						IO.File.Delete(fileEntry)
					End If
				Next

				' The recursive delete also removes any nested folders, which the per-file loop
				' above does not touch.
				IO.Directory.Delete(path, True)
			End If
		Next


	End Sub
	''' <summary>
	''' True when the file name is "Sostenibilita " followed by a number and five trailing
	''' characters, the length of ".SntX". For example, "Sostenibilita 3.SntX" has length 20, so the
	''' slice starts at 14 with length 20 - (14 + 5) = 1, gives "3", which is numeric, and the
	''' result is True. For "Progetto.SntX" the result is False at the StartsWith check.
	''' </summary>
	Private Function IO_IlNomeDiDefault() As Boolean
		On Error Resume Next
		Dim name = IO.Path.GetFileName(Archivi.Globale.nomeFileSostenibilita)
		If Not name.StartsWith("Sostenibilita ") Then Return False

		' A name too short for the slice makes Substring throw. On Error Resume Next then skips
		' the Return, so the function ends with its default value False.
		Dim size = "Sostenibilita ".Length
		Return name.Substring(0, size) = "Sostenibilita " And IsNumeric(name.Substring(size, name.Length - (size + 5)))
	End Function
	''' <summary>
	''' Returns True when there is no path yet, since there is nothing to rename. Otherwise it shows
	''' a save dialog opened on the current name and folder. On OK it changes only the global path,
	''' the caption and the recent-files entry; the file is written afterwards by the caller's save.
	''' Cancelling returns False.
	''' </summary>
	Private Function IO_CambiaNomeProgetto() As Boolean
		On Error Resume Next
		If Archivi.Globale.nomeFileSostenibilita = "" Then Return True

		Dim sfd As New SaveFileDialog
		sfd.FileName = IO.Path.GetFileName(Archivi.Globale.nomeFileSostenibilita)
		sfd.InitialDirectory = IO.Path.GetDirectoryName(Archivi.Globale.nomeFileSostenibilita)

		sfd.Filter = "Sostenibilità (*.SntX)|*.SntX"
		If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
			Archivi.Globale.nomeFileSostenibilita = sfd.FileName
			Modo_AggiornaCaption()

			' Passing True fills the recent-files record from the in-memory project, because the
			' file at the new path may not exist yet.
			IO_PushFile(True)
			sfd.Dispose()
			Return True

		End If

		sfd.Dispose()
		Return False
	End Function

#End Region


#Region "UTILITIES"


#End Region


End Class

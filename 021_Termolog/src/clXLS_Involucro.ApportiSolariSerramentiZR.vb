' Writes the solar gain tables for the windows of heated zones, and a per-window movable shading
' table, into Syncfusion XlsIO report sheets. XLS_ApportiSolari_Serramenti_ZR selects the sheet
' and then runs its sections in a fixed order. Each section finds a bracketed marker cell, clears
' it, and stores the template block's corners in shared fields. It then walks zones, rooms and
' dispersions, and calls XLS_CopiaRange before every block after the first. The row helpers insert
' data rows at the shared cursor nRiga. boolRISC selects heating or cooling arrays, and MeseOK
' selects the months that get numbers.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports Syncfusion.XlsIO
Imports TERMOLOG.ArchiviUI


Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class clXLS_Involucro
	Inherits clXLS_Base

#Region "XLS_ApportiSolari"

	Private Sub XLS_ApportiSolari_Serramenti_ZR_CaptazioneEffettiva()
		' With On Error Resume Next, a failing statement is skipped and execution continues with
		' the next one, so a failure here leaves no trace in the sheet beyond missing values.
		On Error Resume Next

		nColonneRange = 18
		nRigheRange = 3

		Dim rng As IRange

		rng = sheet.FindFirst("[LogAreaCaptazioneEffettiva]", ExcelFindType.SheetValues)
		nCol_LOG = rng.Column
		nRiga_LOG = rng.Row
		Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
		sheet.Range(Cella).Text = "" 'elimina la label "log"

		' Chr(64 + n) turns a 1-based column index into its letter, so this form only covers
		' columns A to Z. For example, a marker at column 1, row 5 gives a source range of A5 to
		' R7 (18 columns by 3 rows).
		primaCella_Range_SOURCE = Chr(64 + (nCol_LOG)) & nRiga_LOG.ToString
		ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG +    (nColonneRange - 1)))  & (nRiga_LOG + (nRigheRange - 1)).ToString

		'scritture dei serramenti
		Dim zr As clZonaRiscaldata_11300
		Dim locale As clLocale_11300
		Dim disp As clDispersione_11300

		Dim nCount As Integer = 0
		Dim boolStampa As Boolean
		' The first pass over a room's dispersions only decides whether the room has any window
		' worth a block. Exit For stops at the first match.
		For Each zr In involucroCalcolato.ZoneRiscaldate_INV
			For Each locale In zr.collLocali

				boolStampa = False

				For Each disp In locale.collDispersioni
					'SECONDO TIPO 
					Select Case disp.tipoStrutt
						Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
							' A window qualifies either when it faces a sunspace or when the
							' shared rule accepts it for the current heating or cooling mode. The
							' row helper repeats this same test, so the two must stay in step.
							If disp.Verso_SerraSolare Then
								boolStampa = True
								Exit For
							Else
								If clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, disp, boolRISC) Then
									boolStampa = True
									Exit  For
								End If
							End If
					End Select
				Next


				If boolStampa Then

					Dim intestazione As String = Me.Edificio.GetUnitàImmobiliare(zr.GUID_UI).Nome & " - " & zr.Descrizione & " - " & locale.Descrizione

					' The first qualifying room fills the template block in place, and each later
					' room first gets a copy of it.
					If nCount > 0 Then
						XLS_CopiaRange()
					End If

					' The heading goes into the marker cell. nRiga then skips the 3-row template
					' header to the point where the data rows are inserted.
					nCol = nCol_LOG
					nRiga = nRiga_LOG

					Cella = XLS_AggiornaCella(nCol, nRiga)
					sheet.Range(Cella).Text = intestazione
					nRiga += nRigheRange
					XLS_ApportiSolari_Serramenti_ZR_CaptazioneEffettiva_RigheTabella(nColonneRange, locale)
					nCount += 1
				End If
			Next
		Next

	End Sub


	''' <summary>
	''' Inserts one styled row per qualifying window, always starting at column A rather than at the
	''' marker column. The columns are: 1 code, 2 element, 3 orientation, 4 left empty, 5 net area,
	''' 6 Ff_2013, and 7 to 18 the twelve months. Column 18 matches nColonneTabella, so letteraFINE
	''' is R.
	''' </summary>
	Private Sub XLS_ApportiSolari_Serramenti_ZR_CaptazioneEffettiva_RigheTabella(nColonneTabella As Integer, ByRef locale As TERMOLOG.Archivi.Edificio.clLocale_11300)
		On Error Resume Next


		letteraFINE = Chr(64 + (nColonneTabella))

		Dim boolStampa As Boolean
		Dim disp As clDispersione_11300
		For Each disp In locale.collDispersioni

			boolStampa = False

			'SECONDO TIPO 
			Select Case disp.tipoStrutt
				Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

					If disp.Verso_SerraSolare Then
						boolStampa = True
					Else
						If clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, disp, boolRISC) Then
							boolStampa = True
						End If
					End If

			End Select


			If boolStampa Then

				nCol = 1

				sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
				sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

				Cella = XLS_AggiornaCella(nCol, nRiga)
				sheet.Range(Cella).Text = disp.Codice
				nCol += 1
				Cella = XLS_AggiornaCella(nCol, nRiga)
				sheet.Range(Cella).Text = disp.Elemento_Disperdente
				nCol += 1
				Cella = XLS_AggiornaCella(nCol, nRiga)
				sheet.Range(Cella).Text = disp.Verso

				nCol += 2
				Cella = XLS_AggiornaCella(nCol, nRiga)
				sheet.Range(Cella).Number = disp.AreaNetta

				nCol += 1
				Cella = XLS_AggiornaCella(nCol, nRiga)
				sheet.Range(Cella).Number = disp.OutINV.Ff_2013

				nCol += 1
				Dim i As Int16
				For i = 0 To 11
					Cella = XLS_AggiornaCella(nCol, nRiga)
					' Months excluded by MeseOK show "-" so that all twelve month columns stay
					' aligned.
					If MeseOK(i) Then
						If boolRISC Then
							sheet.Range(Cella).Number = disp.OutINV.ASol_Risc(i)
						Else
							sheet.Range(Cella).Number = disp.OutINV.ASol_Raff(i)
						End If
					Else
						sheet.Range(Cella).Text = "-"

					End If
					nCol += 1
				Next

				nRiga += 1
			End If
		Next

		' A spacer row in the "Normale" style closes the table, and nRiga ends just below it for
		' the next block.
		sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
		sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
		nRiga += 1

	End Sub


	''' <summary>
	''' Same flow as the effective collection area section, with a 16-column template. Here a window
	''' qualifies only through the shared rule, because facing a sunspace does not count.
	''' </summary>
	Private Sub XLS_ApportiSolari_Serramenti_ZR_SuperficieOpaca()
		On Error Resume Next


		nColonneRange = 16
		nRigheRange = 3

		Dim rng As IRange

		rng = sheet.FindFirst("[LogApportiSuperficieOpaca]", ExcelFindType.SheetValues)
		nCol_LOG = rng.Column
		nRiga_LOG = rng.Row
		Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
		sheet.Range(Cella).Text = "" 'elimina la label "log"

		primaCella_Range_SOURCE = Chr(64 + (nCol_LOG)) & nRiga_LOG.ToString
		ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG +    (nColonneRange - 1)))  & (nRiga_LOG + (nRigheRange - 1)).ToString

		'scritture dei serramenti
		Dim zr As clZonaRiscaldata_11300
		Dim locale As clLocale_11300
		Dim disp As clDispersione_11300

		Dim nCount As Integer = 0
		Dim boolStampa As Boolean
		For Each zr In involucroCalcolato.ZoneRiscaldate_INV
			For Each locale In zr.collLocali

				boolStampa = False


				For Each disp In locale.collDispersioni
					'SECONDO TIPO 
					Select Case disp.tipoStrutt
						Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
							If clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, disp, boolRISC) Then
								boolStampa = True
								Exit For
							End If
					End Select
				Next


				If boolStampa Then

					Dim intestazione As String = Me.Edificio.GetUnitàImmobiliare(zr.GUID_UI).Nome & " - " & zr.Descrizione & " - " & locale.Descrizione

					If nCount > 0 Then
						XLS_CopiaRange()
					End If

					nCol = nCol_LOG
					nRiga = nRiga_LOG

					Cella = XLS_AggiornaCella(nCol, nRiga)
					sheet.Range(Cella).Text = intestazione
					nRiga += nRigheRange
					XLS_ApportiSolari_Serramenti_ZR_SuperficieOpaca_RigheTabella(nColonneRange, locale)
					nCount += 1
				End If
			Next
		Next

	End Sub


	''' <summary>
	''' The columns are: 1 code, 2 element, 3 beta, 4 gamma, and 5 to 16 the monthly Qsol values.
	''' That makes 4 + 12 = 16 columns, so letteraFINE is P.
	''' </summary>
	Private Sub XLS_ApportiSolari_Serramenti_ZR_SuperficieOpaca_RigheTabella(nColonneTabella As Integer, ByRef locale As TERMOLOG.Archivi.Edificio.clLocale_11300)
		On Error Resume Next


		letteraFINE = Chr(64 + (nColonneTabella))

		Dim boolStampa As Boolean
		Dim disp As clDispersione_11300
		For Each disp In locale.collDispersioni

			boolStampa = False

			'SECONDO TIPO 
			Select Case disp.tipoStrutt
				Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

					If clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, disp, boolRISC) Then
						boolStampa = True
					End If

			End Select


			If boolStampa Then

				nCol = 1

				sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
				sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

				Cella = XLS_AggiornaCella(nCol, nRiga)
				sheet.Range(Cella).Text = disp.Codice
				nCol += 1
				Cella = XLS_AggiornaCella(nCol, nRiga)
				sheet.Range(Cella).Text = disp.Elemento_Disperdente
				nCol += 1
				Cella = XLS_AggiornaCella(nCol, nRiga)
				sheet.Range(Cella).Number = disp.beta

				nCol += 1
				Cella = XLS_AggiornaCella(nCol, nRiga)
				sheet.Range(Cella).Number = disp.gamma

				nCol += 1
				Dim i As Int16
				For i = 0 To 11
					Cella = XLS_AggiornaCella(nCol, nRiga)
					If MeseOK(i) Then
						If boolRISC Then
							sheet.Range(Cella).Number = disp.OutINV.Qsol_Risc(i)
						Else
							sheet.Range(Cella).Number = disp.OutINV.Qsol_Raff(i)
						End If
					Else
						sheet.Range(Cella).Text = "-"

					End If
					nCol += 1
				Next

				nRiga += 1
			End If
		Next

		sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
		sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
		nRiga += 1

	End Sub

	Private Sub XLS_ApportiSolari_Serramenti_ZR()

		On Error Resume Next

		Dim titolo As String = "Apporti solari sulle strutture trasparenti delle zone riscaldate"
		frm.Avanza(1)
		frm.Stato = titolo

		' The target sheet is found by position: 8 plus the number of sheets added at run time
		' before it.
		sheet = workbook.Worksheets(8 + nSheets_RunTime)
		XLS_Titolo_Generico(titolo)

		' The three sections share the sheet and the cursor fields and are called in this order.
		' Each section searches the sheet for its own marker.
		XLS_ApportiSolari_Serramenti_ZR_CaptazioneEffettiva()
		XLS_ApportiSolari_Serramenti_ZR_SuperficieOpaca()
		XLS_ApportiSolari_Serramenti_ZR_VsSerre()

	End Sub

#End Region


#Region "SCHERMATURE MOBILI"

	''' <summary>
	''' Writes one 8-row block per qualifying window, not one block per room. The template is 7
	''' columns wide (A to G).
	''' </summary>
	Private Sub XLS_SchermatureMobili_ZR_Elemento()
		On Error Resume Next

		nColonneRange = 7
		nRigheRange = 8

		letteraFINE = Chr(64 + (nColonneRange))

		Dim rng As IRange

		rng = sheet.FindFirst("[LogElemento]", ExcelFindType.SheetValues)
		nCol_LOG = rng.Column
		nRiga_LOG = rng.Row
		Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
		sheet.Range(Cella).Text = "" 'elimina la label "log"

		primaCella_Range_SOURCE = Chr(64 + (nCol_LOG)) & nRiga_LOG.ToString
		ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG +    (nColonneRange - 1)))  & (nRiga_LOG + (nRigheRange - 1)).ToString

		' nMesi counts the active months. It sets how many month rows each block needs.
		Dim nMesi As Integer = 0
		Dim m As Short
		For m = 0 To 11
			If MeseOK(m) Then nMesi += 1
		Next

		Dim nCount As Integer = 0
		'scritture dei serramenti
		Dim zr As clZonaRiscaldata_11300
		Dim locale As clLocale_11300
		Dim disp As clDispersione_11300
		Dim finestra As Archivi.Elementi.Finestra

		For Each zr In involucroCalcolato.ZoneRiscaldate_INV
			For Each locale In zr.collLocali
				For Each disp In locale.collDispersioni
					Dim boolStampa As Boolean = False

					'SECONDO TIPO 
					Select Case disp.tipoStrutt
						Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
							If clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, disp, boolRISC) Then
								boolStampa = True
							End If
					End Select

					If boolStampa Then

						' The window definition comes from the computed envelope's dictionary when
						' present. Otherwise it is loaded by ID from the current relation database
						' in the temp folder.
						If involucroCalcolato.dictionaryFINESTRE.ContainsKey(disp.IDStruttura) Then
							finestra = involucroCalcolato.dictionaryFINESTRE.Item(disp.IDStruttura)
						Else
							finestra = New Archivi.Elementi.Finestra(Strumenti.Programma.Nome_dbRelazioneCorrente(Me.folderTemp), Me.progettoCorrente, Me.folderTemp)
							finestra.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(Me.folderTemp), disp.IDStruttura, Nothing)
						End If

						If nCount > 0 Then
							XLS_CopiaRange()
						End If

						Dim Stringa As String = ""
						Stringa = disp.Codice & " - " & disp.Elemento_Disperdente

						nCol = nCol_LOG
						nRiga = nRiga_LOG

						' Block layout from the marker row L: L holds code and element, L+1 holds
						' unit, zone and room, L+2 holds area, gamma and g_gl_n in every second
						' column, and L+3 holds the shading factors.
						Cella = XLS_AggiornaCella(nCol, nRiga)
						sheet.Range(Cella).Text = Stringa

						Stringa = Me.Edificio.GetUnitàImmobiliare(zr.GUID_UI).Nome & " - " & zr.Descrizione & " - " & locale.Descrizione

						nCol = nCol_LOG
						nRiga += 1
						Cella = XLS_AggiornaCella(nCol, nRiga)
						sheet.Range(Cella).Text = Stringa
						nRiga += 1

						nCol = nCol_LOG
						nCol += 2
						Cella = XLS_AggiornaCella(nCol, nRiga)
						sheet.Range(Cella).Number = disp.AreaNetta
						nCol += 2
						Cella = XLS_AggiornaCella(nCol, nRiga)
						sheet.Range(Cella).Number = disp.gamma
						nCol += 2
						Cella = XLS_AggiornaCella(nCol, nRiga)
						sheet.Range(Cella).Number = finestra.primoCoeffTrasmSolare.g_gl_n
						nRiga += 1

						nCol = nCol_LOG
						nCol += 2
						Cella = XLS_AggiornaCella(nCol, nRiga)

						' With a curtain-type shading, only ggl_sh_su_ggl is filled. Otherwise
						' that cell gets "-" and the two cells to its right get ggl_sh_b and
						' ggl_sh_d.
						If finestra.SchermatureMobili_Tenda() Then
							sheet.Range(Cella).Number = finestra.ggl_sh_su_ggl
						Else
							sheet.Range(Cella).Text = "-"
						End If

						nCol += 2
						Cella = XLS_AggiornaCella(nCol, nRiga)
						If finestra.SchermatureMobili_Tenda() Then
							sheet.Range(Cella).Text = "-"
						Else
							sheet.Range(Cella).Number = finestra.ggl_sh_b
						End If


						nCol += 2
						Cella = XLS_AggiornaCella(nCol, nRiga)
						If finestra.SchermatureMobili_Tenda() Then
							sheet.Range(Cella).Text = "-"
						Else
							sheet.Range(Cella).Number = finestra.ggl_sh_d
						End If

						' nRiga moves from L+3 to L+6, which is the template's single month row.
						nRiga += 3

						' The template has one month row, so nMesi - 1 rows are inserted below it.
						' For example, with 9 active months, 8 rows are inserted and the months
						' fill L+6 to L+14.
						sheet.InsertRow(nRiga + 1, nMesi - 1, ExcelInsertOptions.FormatDefault)
						Dim i As Int16
						For i = 0 To 11
							If Not MeseOK(i) Then Continue For
							nCol = 1

							sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
							Cella = XLS_AggiornaCella(nCol, nRiga)
							' The first column gets the full month name in the current culture.
							' Columns 4 to 7 get Fw, G_gl, FShWith and the heating or cooling
							' FShGl.
							sheet.Range(Cella).Text = MonthName(i + 1, False)
							nCol += 3

							Cella = XLS_AggiornaCella(nCol, nRiga)
							sheet.Range(Cella).Number = disp.OutINV.Fw(i)
							nCol += 1
							Cella = XLS_AggiornaCella(nCol, nRiga)
							sheet.Range(Cella).Number = disp.OutINV.G_gl(i)
							nCol += 1
							Cella = XLS_AggiornaCella(nCol, nRiga)
							sheet.Range(Cella).Number = disp.OutINV.FShWith(i)
							nCol += 1
							Cella = XLS_AggiornaCella(nCol, nRiga)
							If boolRISC Then
								sheet.Range(Cella).Number = disp.OutINV.FShGl_Risc(i)
							Else
								sheet.Range(Cella).Number = disp.OutINV.FShGl_Raff(i)
							End If
							nCol += 1
							nRiga += 1
						Next

						' A closing "Normale" row separates this block from the copy that the next
						' qualifying window gets.
						sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
						sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

						nRiga += 1
						nCount += 1
						finestra = Nothing
					End If
				Next
			Next
		Next


	End Sub
#End Region

End Class

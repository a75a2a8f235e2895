' Sets up the ribbon window for the panel calculation: localized texts, tooltips and icons on the
' buttons, ribbon bar styling, a one-row panel grid with validated columns, and licence checks at
' startup and during use. Help, support, folder and file commands are passed on to shared helpers
' in TERMOLOG.Strumenti and Archivi. Keyboard shortcuts call RaiseClick on the same buttons that
' mouse clicks use, so both paths run one handler. Sharing and the support upload first call
' IO_Salva(False), then go on only if pNomeFileCorrente exists on disk. Most methods start with On
' Error Resume Next, so a failing statement is skipped and the next lines still run.
Imports System.Net.Mail
Imports System.Drawing
Imports System
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti



Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300
	Inherits DevComponents.DotNetBar.RibbonForm

#Region "Metodi del form sviluppatore"


	''' <summary>
	''' Fills ribbon buttons and tabs with texts, tooltips and icons from resources. Under On Error
	''' Resume Next, a failing assignment is skipped and the rest are still applied.
	''' </summary>
	Private Sub InitRibbonBar()
		'Errore del programma
		On Error Resume Next


		btnDati_Archivio.Text = My.Resources.Anagrafica
		btnTop_calcola.Image = My.Resources.Resources.risultati_16
		btnPannello_ArchivioPannelli.Tooltip = My.Resources.Visualizza_l_archivio_dei_pann
		btnPannello_ArchivioPannelliNuovo.Tooltip = My.Resources.Crea_un_nuovo_pannello_solare_
		btnDati_Archivio.Tooltip = My.Resources.Accedi_all_archivio_anagrafico
		btnDati_Comune.Tooltip = My.Resources.Visualizza_i_dati_climatici_de
		btnPannello_Fabbisogni.Tooltip = My.Resources.Calcola_il_fabbisogno_energeti
		btnCalcolo_Calcola.Tooltip = My.Resources.Avvia_il_calcolo_del_pannello_
		btnCalcolo_Relazione.Tooltip = My.Resources.Crea_una_relazione_di_calcolo
		btnCartaSolare_OstacoloPoligonale.Tooltip = My.Resources.disegnaPoligonale
		btnCartaSolare_OstacoloRettangolare.Tooltip = My.Resources.disegnaRettangolare
		btnCartaSolare_Circolare.Tooltip = My.Resources.Passa_alla_visualizzazione_circolare
		btnTop_Nuovo.Image = My.Resources.nuovo_
		btnTop_Apri.Image = My.Resources.Resources.apri_16
		btnTop_Salva.Image = My.Resources.Resources.salva_16

		btnTop_Nuovo.Tooltip = My.Resources.Nuovo_pannello
		btnTop_calcola.Tooltip = My.Resources.Calcola_l_impianto_a_pannelli_
		btnTop_Apri.Tooltip = My.Resources.Apri_un_impianto_a_pannelli_da
		btnTop_Salva.Tooltip = My.Resources.Salva_l_impianto_a_pannelli_co
		btnRecenti_Aggiorna.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
		btnRecenti_Apri.Image = My.Resources.Resources.modifica_16
		btnRecenti_Cartella.Image = My.Resources.Resources.apri_16
		btnRecenti_Elimina.Image = My.Resources.Resources.elimina_16

		btnRecenti_Aggiorna.Text = My.Resources.Aggiorna_l_elenco_degli_ultimi
		btnRecenti_Apri.Text = My.Resources.Apri_la_cartella_dei_progetti
		btnRecenti_Cartella.Text = My.Resources.Cambia_la_cartella_dei_progett0
		btnRecenti_Elimina.Text = My.Resources.Elimina_l_elenco_degli_ultimi_

		btnRecenti_Aggiorna.Tooltip = My.Resources.Aggiorna_l_elenco_degli_ultimi
		btnRecenti_Apri.Tooltip = My.Resources.Apre_la_cartella_dei_progetti
		btnRecenti_Elimina.Tooltip = My.Resources.Elimina_l_elenco_degli_ultimi_
		btnRecenti_Cartella.Tooltip = My.Resources.Cambia_la_cartella_dei_progett0


		' Unlike the button tooltips above, these tab tooltips are literal Italian strings rather
		' than resource lookups.
		ApplicationButton1.Tooltip = "Comandi generali"
		TabHome.Tooltip = ""
		TABDatiGenerali.Tooltip = "Dati generali del progetto"
		TabCartaSolare.Tooltip = "Carta solare e ostacoli"
		TabPannello.Tooltip = "Pannelli e fabbisogno"
		TabCalcolo.Tooltip = "Risultati del calcolo"
		btnHelp.Tooltip = "Aiuto"
		' The icon comes from the Archivi resources, not from this project's own resources.
		btnDati_Archivio.Image = Archivi.My.Resources.Resources.anagrafica


	End Sub

	''' <summary>
	''' Closes the application menu first, then runs the open command. RaiseClick with
	''' eEventSource.Code executes the same handler as a user click on btnHome_Apri.
	''' </summary>
	Private Sub btnSuperTab_Apri_Click(sender As System.Object, e As System.EventArgs) Handles btnSuperTab_Apri.Click
		'Errore del programma
		On Error Resume Next

		ApplicationButton1.Expanded = False
		btnHome_Apri.RaiseClick(eEventSource.Code)
	End Sub

	Private Sub btnSuperTab_Condividi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_Condividi.Click

		' Saves before sharing so the attachment is the current work. If the save does not produce
		' a file, the existence check below shows a message instead.
		IO_Salva(False)

		If System.IO.File.Exists(pNomeFileCorrente) Then
			Me.Cursor = Cursors.WaitCursor

			' The MAPI helper attaches the saved file and opens a mail window. The subject is the
			' resource prefix plus the bare file name, and the body is empty.
			Dim vMAPI As New TERMOLOG.Strumenti.SendFileTo.MAPI
			vMAPI.AddAttachment(pNomeFileCorrente)
			vMAPI.SendMailPopup(My.Resources.Condivisione_di & System.IO.Path.GetFileName(pNomeFileCorrente), "")

			Me.Cursor = Cursors.Default
		Else
			MsgBox(My.Resources.Devi_prima_salvare_il_lavoro_c, MsgBoxStyle.Information, My.Resources.Attenzione0)
		End If

	End Sub

	Private Sub btnSuperTab_Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_Esci.Click
		' Application.Exit closes every open form of the application, not just this one.
		Application.Exit()
	End Sub

	''' <summary>
	''' Applies the shared ribbon styling and removes panel padding. A newly added ribbon bar only
	''' gets the same look if it is also passed to init_Form_SistemaRibbonBar here.
	''' </summary>
	Private Sub initForm_Metro()
		'Errore del programma
		On Error Resume Next

		'Rendere di qualità il metro
		BarUtilities.UseTextRenderer = IIf(Programma.isWinXP, False, True)

		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarHome_File)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarHome_Gestione)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarHome_Supporto)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarPannello_Archivio)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarCalcolo_Calcolo)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarDati_Archivio)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarHome_Last)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBar10)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarPannello_Last)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarCalcolo_Last)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarPannello_FabbisognoACS)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarCartaSolare_Last)
		Termolog.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarFabbisogni_Last)

		RibbonPanel1.Padding = New System.Windows.Forms.Padding(0)
		RibbonPanel2.Padding = New System.Windows.Forms.Padding(0)
		RibbonPanel3.Padding = New System.Windows.Forms.Padding(0)
		RibbonPanel4.Padding = New System.Windows.Forms.Padding(0)
		RibbonPanel5.Padding = New System.Windows.Forms.Padding(0)

	End Sub

	''' <summary>
	''' Starts the thermal bridge module only when the cache reports it enabled. An omitted NomeFile
	''' is passed on as an empty string.
	''' </summary>
	Public Sub Termolog_AvviaPonti(Optional ByVal NomeFile As String = "")
		'Errore del programma
		On Error Resume Next

		If TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) Then
			TERMOLOG.Strumenti.Programma.Termolog_AvviaPonti(NomeFile, "", TERMOLOG.Strumenti.Programma.Nome_db, False)
		End If
	End Sub

	''' <summary>
	''' Inizializza la griglia dei pannelli
	''' </summary>
	''' <remarks></remarks>
	Private Sub initGridPannelli()
		'Errore del programma
		On Error Resume Next

		' Sets up the panel grid: header row 0, then one data row with four columns (count,
		' single-panel area, azimuth, tilt). The new row starts at 1, 1, 0, 0.
		Termolog.Strumenti.Griglia.initGriglia(Me.gridPannelli, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
		Termolog.Strumenti.Griglia.PulisciGriglia(Me.gridPannelli)
		Termolog.Strumenti.Griglia.GrigliaDefaultAlignRight(Me.gridPannelli)
		Me.gridPannelli.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
		Me.gridPannelli.ColCount = 4
		Me.gridPannelli(0, 1).Text = "n°"
		Me.gridPannelli(0, 2).Text = My.Resources.Area
		Me.gridPannelli(0, 3).Text = My.Resources.Azimut
		Me.gridPannelli(0, 4).Text = My.Resources.Inclinazione
		Me.gridPannelli.ColStyles(1).CellTipText = My.Resources.Numero_di_pannelli_del_sistema
		Me.gridPannelli.ColStyles(2).CellTipText = My.Resources.Area_del_singolo_pannello_sola
		Me.gridPannelli.ColStyles(3).CellTipText = My.Resources.Angolo_formato_dalla_proiezion
		Me.gridPannelli.ColStyles(4).CellTipText = My.Resources.Angolo_in_tra_la_superficie_de
		Me.gridPannelli(0, 1).CellTipText = My.Resources.Numero_di_pannelli_del_sistema
		Me.gridPannelli(0, 2).CellTipText = My.Resources.Area_del_singolo_pannello_sola
		Me.gridPannelli(0, 3).CellTipText = My.Resources.Angolo_formato_dalla_proiezion
		Me.gridPannelli(0, 4).CellTipText = My.Resources.Angolo_in_tra_la_superficie_de
		Me.gridPannelli.RowCount = 1


		Me.gridPannelli(1, 1).CellValue = 1
		Me.gridPannelli(1, 2).CellValue = 1
		Me.gridPannelli(1, 3).CellValue = 0
		Me.gridPannelli(1, 4).CellValue = 0


		' The header row is made 4 pixels taller than the first data row, which is sized by the
		' grid helpers above.
		Me.gridPannelli.RowHeights(0) = Me.gridPannelli.RowHeights(1) + 4
		Me.gridPannelli.ColStyles(1).Format = "0"
		Me.gridPannelli.ColStyles(2).Format = "0.000"
		Me.gridPannelli.ColStyles(3).Format = "0.0"
		Me.gridPannelli.ColStyles(4).Format = "0.0"

		Dim n As Integer
		' Columns 2 to 4 accept only Double values. Allowed ranges: area at least 0.00001 (so zero
		' or negative is rejected), azimuth from -180 to 180, tilt from 0 to 90. Each column also
		' uses the program's decimal separator.
		For n = 2 To 4
			Me.gridPannelli.ColStyles(n).CellValueType = GetType(Double)
			Me.gridPannelli.ColStyles(n).StrictValueType = True
			Select Case n
				Case 2
					Me.gridPannelli.ColStyles(n).ValidateValue.Minimum = 0.00001
					Me.gridPannelli.ColStyles(n).ValidateValue.Maximum = Double.PositiveInfinity
					Me.gridPannelli.ColStyles(n).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor2
				Case 3
					Me.gridPannelli.ColStyles(n).ValidateValue.Minimum = -180
					Me.gridPannelli.ColStyles(n).ValidateValue.Maximum = 180
					Me.gridPannelli.ColStyles(n).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor3
				Case 4
					Me.gridPannelli.ColStyles(n).ValidateValue.Minimum = 0
					Me.gridPannelli.ColStyles(n).ValidateValue.Maximum = 90
					Me.gridPannelli.ColStyles(n).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor4
			End Select
			Me.gridPannelli.ColStyles(n).CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec
		Next

		' The count column is also typed Double and must be at least 1. Its "0" format shows it
		' without decimals.
		Me.gridPannelli.ColStyles(1).CellValueType = GetType(Double)
		Me.gridPannelli.ColStyles(1).StrictValueType = True
		Me.gridPannelli.ColStyles(1).ValidateValue.Minimum = 1
		Me.gridPannelli.ColStyles(1).ValidateValue.Maximum = Double.PositiveInfinity
		Me.gridPannelli.ColStyles(1).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor0
		Me.gridPannelli.ColStyles(1).CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec

		Dim w As Single
		' Splits the usable width, minus the vertical scrollbar, into four columns. Example: width
		' 400, scrollbar 17 gives 95.75. Columns 1 and 2 get CInt(94.75) = 95 and columns 3 and 4
		' get 96, totalling 382 pixels out of 383.
		w = (Me.gridPannelli.GridBounds.Width - SystemInformation.VerticalScrollBarWidth) / 4
		Me.gridPannelli.ColWidths(1) = CInt(w - 1)
		Me.gridPannelli.ColWidths(2) = CInt(w - 1)
		Me.gridPannelli.ColWidths(3) = CInt(w)
		Me.gridPannelli.ColWidths(4) = CInt(w)

		Dim cx As Integer
		For cx = 1 To Me.gridPannelli.ColCount
			Me.gridPannelli(0, cx).Font.Bold = True
			Me.gridPannelli(0, cx).TextColor = Color.Gray
		Next

		Dim r As Integer
		For r = 1 To Me.gridPannelli.RowCount
			' Data rows of the first column get the shared bordo left border. The header cell gets
			' a gray DashDot border instead.
			Me.gridPannelli(r, 1).Borders.Left = bordo
		Next
		Me.gridPannelli(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDot, Color.FromArgb(152, 152, 152))

		' Tag holds "A" only while Text is set to "1", and is cleared right after. Any code
		' reading Tag during that change sees "A".
		Me.cmbNumFile.Tag = "A"
		Me.cmbNumFile.Text = "1"
		Me.cmbNumFile.Tag = ""

	End Sub

	''' <summary>
	''' Startup licence check in three branches. In demo mode it does nothing. In trial mode it
	''' starts the trial, copies the demo flag into pVersioneDEMO, and ends the process if the
	''' program is still in demo. Otherwise pVersioneDEMO becomes the opposite of the solar module
	''' being enabled, and a True result from the key check ends the process.
	''' </summary>
	Private Sub controllaPresenzaChiaveAllAvvio()

		'Verifica della chiave all'avvio

		'Errore del programma
		On Error Resume Next

		If Programma.VersioneDEMO Then
			Exit Sub
		ElseIf Programma.IsProva Then
			Programma.AvviaModalitaProva()
			pVersioneDEMO = Programma.VersioneDEMO
			If Programma.VersioneDEMO Then
				Me.Close()
				' End right after Application.Exit stops the process at once, so no code after
				' this call runs.
				Application.Exit()
				End
			End If
		Else
			pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoSolare(True)
			If Abilitazione.controllaPresenzaChiaveAllAvvio Then
				Me.Close()
				Application.Exit()
				End
			Else
			End If
		End If

	End Sub

	''' <summary>
	''' Repeats the key check while the program is in use, skipping it in demo mode. A True result
	''' closes the form and ends the process.
	''' </summary>
	Private Sub controllaPresenzaChiaveNelProgramma()
		'Verifica della chiave durante l'uso del programma


		'Errore del programma
		On Error Resume Next
		If Programma.VersioneDEMO Then
			Exit Sub
		End If

		If Abilitazione.controllaPresenzaChiaveAllAvvio Then
			' The modified flag is cleared before Close, so the form closes with the document
			' marked as unmodified.
			pModificato = False
			Me.Close()
			Application.Exit()
			End
		Else
			'Sembra che sia andato tutto bene
		End If

	End Sub

	Private Sub CtrHome1_ApriFile(ByVal nomeFile As String)
		HomeApriFile(nomeFile)
	End Sub

	Private Sub linkFolderProgetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkFolderProgetti.Click
		'Errore del programma
		On Error Resume Next

		' Only Ctrl with no other modifier opens the temporary folder, so Ctrl+Shift falls through
		' to the projects folder. If the projects folder is missing, SetFolder_Progetti is called
		' with its own current path before the folder is opened.
		If ModifierKeys = Keys.Control Then
			Process.Start(folderTemp)
		Else
			If Not System.IO.Directory.Exists(Programma.Folder_Progetti) Then Programma.SetFolder_Progetti(Programma.Folder_Progetti())
			Process.Start(Programma.Folder_Progetti)
		End If

	End Sub

	Private Sub linkFolderProgramma_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderProgramma.Click
		' Opens the application's install directory in the shell.
		Process.Start(My.Application.Info.DirectoryPath)
	End Sub

	Private Sub linkFolderTutorials_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderTutorials.Click
		Process.Start(Programma.Folder_Tutorials)
	End Sub

	Private Sub linkFAQ_Click(sender As System.Object, e As System.EventArgs) Handles linkFAQ.Click
		faqNews.MostraFAQNEWS(False)
	End Sub

	Private Sub btnHelp_PrintScreen_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_PrintScreen.Click
		'Fotografa lo schermo
		Supporto.FotografaSchermo(Me.Handle, "SOLARE TERMICO")
	End Sub

	Private Sub btnHelp_ZIPArchivio_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_ZIPArchivio.Click
		'Comprimi la cartella degli archivi
		Supporto.ComprimiArchivio()
	End Sub

	Private Sub btnHelp_FAQ_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_FAQ.Click
		Programma.LanciaFAQ()
	End Sub

	Private Sub btnHelp_Manuale_Click1(sender As System.Object, e As System.EventArgs) Handles btnHelp_Manuale.Click
		'Visualizza il manuale
		Supporto.Supporto_LanciaManuale("Manuale_TERMOLOG.pdf")
	End Sub

	Private Sub btnHelp_Schermata_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_Schermata.Click

	End Sub

	Private Sub txtSearchForHelp_ButtonCustomClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchForHelp.ButtonCustomClick
		txtSearchForHelp.Text = ""
	End Sub

	Private Sub txtSearchForHelp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchForHelp.KeyDown
		'Errore del programma
		On Error Resume Next

		' Pressing Enter opens the search window. The text is escaped with Uri.EscapeDataString,
		' so spaces or "&" do not break the query string.
		If e.KeyCode = Keys.Return Then
			Dim frm As New frmSearchForHelp
			frm.Indirizzo = "http://www.softwarehouse.example/cerca_faq.aspx?p=termolog&q=" & Uri.EscapeDataString(txtSearchForHelp.Text)
			frm.Show()
		End If

	End Sub

	Private Sub btnHelp_UpLoad_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_UpLoad.Click

		'Errore del programma
		On Error Resume Next

		' Support upload runs only when the dialog returns OK with a positive ticket ID and a
		' requested file. It writes the full request text to domanda.txt in the support folder and
		' takes a screenshot. It then saves the work and, if the file exists, zips it together
		' with every screenshot_*.jpg found under folderTemp and its subfolders.
		Dim frm As New frmTicketNew
		frm.Modulo = "SOLARE"
		frm.Note = ""
		If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
			If frm.IDTicket > 0 AndAlso frm.FileRichiesto Then
				Dim Fdomanda As String = System.IO.Path.Combine(Programma.Folder_Assistenza, "domanda.txt")
				If System.IO.File.Exists(Fdomanda) Then
					System.IO.File.Delete(Fdomanda)
				End If
				System.IO.File.WriteAllText(Fdomanda, frm.TestoCompleto)
				TERMOLOG.Strumenti.Supporto.FotografaSchermo(Me.Handle, "SOLARE", True, "")
				IO_Salva(False)
				If System.IO.File.Exists(pNomeFileCorrente) Then
					Dim FileScreenShot As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(folderTemp, FileIO.SearchOption.SearchAllSubDirectories, "screenshot_*.jpg")
					Dim NomeFileZIP As String = TERMOLOG.Strumenti.Supporto.CreaFileZIPPerAssistenza(pNomeFileCorrente, True, True, frm.IDTicket, frm.Archivi, FileScreenShot)
				Else
					MsgBox(My.Resources.Per_inviare_il_file_all_assist, MsgBoxStyle.Information, My.Resources.Attenzione0)
				End If
			End If
		End If

		' The dialog is disposed on every path that reaches this line, whatever the dialog result.
		frm.Dispose()
	End Sub

	Private Sub btnHelp_HaspLog_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_HaspLog.Click
		LogWriter.MostraLog()
	End Sub

	Private Sub btnHelp_YouTube_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_YouTube.Click
		Programma.LanciaYoutube()
	End Sub

	Private Sub btnHelp_VideoCORSO_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_VideoCORSO.Click

	End Sub

	Private Sub btnHelp_DatiStudio_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_DatiStudio.Click
		'Chiamare l'archivio dati con finestra modulare
		TERMOLOG.Archivi.AnagraficaStudio.ModificaDati()
	End Sub

	Private Sub btnHelp_Esempi_Click_1(sender As System.Object, e As System.EventArgs) Handles btnHelp_Esempi.Click
		Process.Start(Programma.Folder_Progetti)
	End Sub

	Private Sub btnHelp_Autoupdate_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_Autoupdate.Click

	End Sub

	Private Sub btnHelp_Abbonamento_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_Abbonamento.Click
		' Subscribers and non-subscribers are sent to different pages. For non-subscribers, the
		' customer code is appended to the query string.
		If AbilitazioneCache.Cache.AbbonatoTermolog() Then
			Process.Start("http://www.softwarehouse.example/Software_Termolog.aspx")
		Else
			Process.Start("http://www.softwarehouse.example/utenti_registrazione_abbonamento.aspx?codice_cliente=" & Abilitazione.CodiceClienteStrong.ToString)
		End If
	End Sub

	Private Sub btnHelp_News_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp_News.Click
		faqNews.MostraFAQNEWS(True)

	End Sub

	Private Sub btnDati_Comune_Click(sender As System.Object, e As System.EventArgs) Handles btnDati_Comune.Click
		Comune_VisualizzaArchivio()
	End Sub

#End Region

	''' <summary>
	''' Refreshes the help menu texts each time it opens. Subscription details are shown only
	''' outside trial and academy modes; otherwise that button is hidden. The icon is set only when
	''' the formatted text contains "scaduto".
	''' </summary>
	Private Sub btnHelp_PopupShowing(sender As Object, e As EventArgs) Handles btnHelp.PopupShowing
		'Errore del programma
		On Error Resume Next

		'Dati abbonamento
		If Not Programma.IsProva AndAlso Not AbilitazioneCache.Cache.Academy() Then
			Me.btnHelp_Abbonamento.Text = String.Format(My.Resources.Il_mio_abbonamento_font_color_, Abilitazione.Abbonamento_Scadenza(Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG))
			If Me.btnHelp_Abbonamento.Text.Contains("scaduto") Then
				Me.btnHelp_Abbonamento.Symbol = "57393"
			Else
				Me.btnHelp_Abbonamento.Symbol = ""
			End If
		Else
			btnHelp_Abbonamento.Visible = False
		End If

		'Dati del mio studio
		If Archivi.AnagraficaStudio.Studio.ID = 0 Then
			Archivi.AnagraficaStudio.CaricaDati()
		End If
		If Archivi.AnagraficaStudio.Studio.ID = 0 Then
			Me.btnHelp_DatiStudio.Text = String.Format(My.Resources.Dati_del_mio_studio_font_color, My.Resources.clicca_per_impostare)
		Else
			Me.btnHelp_DatiStudio.Text = String.Format(My.Resources.Dati_del_mio_studio_font_color, Archivi.AnagraficaStudio.Studio.ToString)
		End If
		' RecalcSize after each text change lets the button resize to fit the new text.
		btnHelp_DatiStudio.RecalcSize()

		'Dati della versione
		Me.btnHelp_Autoupdate.Text = Termolog.Strumenti.Programma.LabelVersioneText
		Me.btnHelp_Autoupdate.RecalcSize()

		'Dati del cloud
		Dim utente As String = "", password As String = ""
		Abilitazione.Cloud_Credenziali_Get(utente, password)
		' The cloud label uses the first resource only when both user name and password are
		' non-empty.
		If utente <> "" And password <> "" Then
			Me.btnHelp_Cloud.Text = My.Resources.Accesso_Cloud_font_color_Gray_
		Else
			Me.btnHelp_Cloud.Text = My.Resources.Accesso_Cloud_font_color_Gray_0
		End If
		btnHelp_Cloud.RecalcSize()
		If Termolog.Strumenti.Abilitazione.Cloud_HaProxy Then
			btnHelp_Proxy.Text = My.Resources.Credenziali_proxy_font_color_G
		Else
			btnHelp_Proxy.Text = My.Resources.Credenziali_proxy_font_color_G0
		End If
		btnHelp_Proxy.RecalcSize()

	End Sub

	''' <summary>
	''' Shortcuts: Ctrl+L shares, Ctrl+N starts a new project, F5 calculates. With F12, Ctrl alone
	''' opens, Ctrl+Shift saves under a new name, and Shift alone saves; plain F12 does nothing.
	''' </summary>
	Private Sub frmSolareFotovoltaico_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		Select Case e.KeyCode
			Case Keys.L
				If e.Control Then btnSuperTab_Condividi.RaiseClick()
			Case Keys.N
				If e.Control Then btnHome_Nuovo.RaiseClick(eEventSource.Code)

			Case Keys.F5
				btnCalcolo_Calcola.RaiseClick(eEventSource.Code)
			Case Keys.F12
				If e.Control And Not (e.Shift Or e.Alt) Then btnHome_Apri.RaiseClick(eEventSource.Code)
				If e.Control And e.Shift And Not (e.Alt) Then btnSuperTab_SalvaConNome.RaiseClick(eEventSource.Code)
				If e.Shift And Not (e.Control Or e.Alt) Then btnHome_Salva.RaiseClick(eEventSource.Code)
		End Select

		' While the solar chart tab is selected, every key is also forwarded to the chart control,
		' including keys already handled above.
		If TabCartaSolare.Checked Then
			ctrCartaSolare1.dokeydown(sender, e)
		End If


	End Sub

	''' <summary>
	''' Three buttons share this handler. All view flags are reset and then only the sender's flag
	''' is set, so at most one of them is True.
	''' </summary>
	Private Sub btnCircolare_Click(sender As System.Object, e As System.EventArgs) Handles btnCartaSolare_Rettangolare.Click, btnCartaSolare_Circolare.Click, btnCartaSolare_3D.Click
		'Errore del programma
		On Error Resume Next
		cartaCircolare = False
		cartaRettangolare = False
		carta3D = False

		Select Case True
			Case sender Is btnCartaSolare_Circolare
				cartaCircolare = True
			Case sender Is btnCartaSolare_Rettangolare
				cartaRettangolare = True
			Case sender Is btnCartaSolare_3D
				carta3D = True
		End Select

		'Forzatura del ridisegno della barra
		RibbonBarCartaSolare_Opzioni.Width = 500
		RibbonBarCartaSolare_Opzioni.RecalcLayout()

		Me.ckbCircolare_CheckedChanged()

	End Sub

End Class
End Namespace

Imports System.Windows.Forms
Imports Termolog.Strumenti

Imports Termolog.Archivi
Imports System.Collections.Generic
Imports WW.Win32.Resources
Imports System.IO

Partial Public Class frmTermolog
	Inherits DevComponents.DotNetBar.RibbonForm

	'vedere se usiamo anche definitivo--------

	Private pCalcoloPreStampaKO As Boolean


#Region "STAMPA  *** da deliberazione ***"

	Public Overloads Sub Crea_ButtonMenu_APE_Annuncio_Immobiliare_2023(buttonStampa As DevComponents.DotNetBar.ButtonItem)
		On Error Resume Next

		'aggiungo le voci di "menu" in funzione del Edificio e Unità immobiliari
		buttonStampa.SubItems.Clear()
		buttonStampa.AutoExpandOnClick = True

		If ClGlobal.prog.IsLombardia Then

			' In Lombardia the print button has no submenu and prints the whole building directly,
			' so the click must reach the handler instead of opening a list.
			buttonStampa.AutoExpandOnClick = False
			buttonStampa.Tag = "EI_" & pEdificio.GUID & "_ANNUNCIO"
			' The handler is removed before it is added so that rebuilding the menu never attaches
			' it twice to the same button.
			RemoveHandler buttonStampa.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
			AddHandler buttonStampa.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90

		Else

			If pEdificio.CENTRALIZZATO_Riscaldamento Then
				'se c'e' il riscaldamento centralizzato allora bisogna scegliere quale UI dell'edificio
				RemoveHandler buttonStampa.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90

				If StampaGenerica.Permesso_ACE_PerUnitaimmobiliare(progettoCorrente) = True Then
					'faccio scegliere quale unita' immobiliare
					'provo a tenere le tre voci di "menu"
					If pEdificio.UnitàImmobiliari.Count > 1 Then
						For Each UI As Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari
							Dim nuovoButton As New DevComponents.DotNetBar.ButtonItem
							nuovoButton.Text = UI.Nome & My.Resources.Resources._br_font_color_Gray_Stampa_l_A0
							nuovoButton.Image = My.Resources.Document
							nuovoButton.Tag = "UI_" & UI.GUID
							nuovoButton.Tag &= "_ANNUNCIO"
							RemoveHandler nuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
							AddHandler nuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
							buttonStampa.SubItems.Add(nuovoButton)
						Next
					End If
				End If


				Dim nuovoButtonP As New DevComponents.DotNetBar.ButtonItem
				If (pEdificio.UnitàImmobiliari.Count = 1) Then
					nuovoButtonP.Text = pEdificio.UnitàImmobiliari(0).Nome & My.Resources.Resources._br_font_color_Gray_Stampa_l_A0
				Else
					' This starts a separate group for the whole-building entry after the list of
					' units.
					nuovoButtonP.BeginGroup = True
					nuovoButtonP.Text = My.Resources.Resources.Intero_edificio_br_font_color_0
				End If
				nuovoButtonP.Image = My.Resources.Document
				' The whole-building entry uses the building GUID, so the calculation and the
				' output name cover all units.
				nuovoButtonP.Tag = "EI_" & pEdificio.GUID
				nuovoButtonP.Tag &= "_ANNUNCIO"
				RemoveHandler nuovoButtonP.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
				AddHandler nuovoButtonP.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
				buttonStampa.SubItems.Add(nuovoButtonP)

			Else
				RemoveHandler buttonStampa.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
				'faccio scegliere quale unita' immobiliare
				'provo a tenere le tre voci di "menu"
				For Each UI As Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari
					Dim NuovoButton As New DevComponents.DotNetBar.ButtonItem
					NuovoButton.Text = UI.Nome & My.Resources.Resources._br_font_color_Gray_Stampa_l_A0
					NuovoButton.Image = My.Resources.Document
					' Without centralized heating, each unit is printed on its own, keyed by that
					' unit's GUID.
					NuovoButton.Tag = "EI_" & UI.GUID
					NuovoButton.Tag &= "_ANNUNCIO"
					RemoveHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
					AddHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
					buttonStampa.SubItems.Add(NuovoButton)
				Next

			End If

		End If

	End Sub


	Private Sub Crea_ButtonMenu_APE_Annuncio_Immobiliare_2014_Legge90_2(VoceMenuCliccato As DevComponents.DotNetBar.ButtonItem)
		On Error Resume Next

		Dim NuovoButton As New DevComponents.DotNetBar.ButtonItem
		'voce APE format DOCX o DOC
		NuovoButton = New DevComponents.DotNetBar.ButtonItem
		NuovoButton.Text = String.Format(My.Resources.Resources.APE_formato_0, IIf(Programma.StampaConEstensioneDOCX(), "DOCX", "DOC"))
		NuovoButton.Image = Archivi.My.Resources.Resources.generica_TV
		' Each entry appends its type to the clicked item's tag, and the shared click handler
		' later reads that type back from the third field.
		NuovoButton.Tag = VoceMenuCliccato.Tag & "_APE"
		RemoveHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
		AddHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
		VoceMenuCliccato.SubItems.Add(NuovoButton)

		' The parentheses are needed because And binds tighter than OrElse; without them a
		' Naevlarix project would get the PDF entry in any region.
		If (progettoCorrente.IsNaevlarix OrElse progettoCorrente.IsDinamicoOrario) And progettoCorrente.istanzaComune.Regione = "Liguria" Then
			' aggiungo la voce format PDF --- solo x imperia (REGIONE LIGURIA) --- 
			NuovoButton = New DevComponents.DotNetBar.ButtonItem
			NuovoButton.Text = My.Resources.Resources.APE_formato_PDF
			NuovoButton.Image = Archivi.My.Resources.Resources.generica_TV
			NuovoButton.Tag = VoceMenuCliccato.Tag & "_PDF"
			RemoveHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
			AddHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
			VoceMenuCliccato.SubItems.Add(NuovoButton)
		End If


		NuovoButton = New DevComponents.DotNetBar.ButtonItem
		NuovoButton.Text = My.Resources.Resources.Fac_simile_APE_formato_PDF
		NuovoButton.Image = Archivi.My.Resources.Resources.generica_TV
		NuovoButton.Tag = VoceMenuCliccato.Tag & "_FACSIMILE"
		RemoveHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
		AddHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
		VoceMenuCliccato.SubItems.Add(NuovoButton)

		'voce ANNUNCIO IMM format DOCX o DOC
		NuovoButton = New DevComponents.DotNetBar.ButtonItem
		NuovoButton.Text = String.Format(My.Resources.Resources.Annuncio_immobiliare_formato_0, IIf(Programma.StampaConEstensioneDOCX(), "DOCX", "DOC"))
		NuovoButton.Image = Archivi.My.Resources.Resources.generica_TV
		NuovoButton.Tag = VoceMenuCliccato.Tag & "_ANNUNCIO"
		RemoveHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
		AddHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90
		VoceMenuCliccato.SubItems.Add(NuovoButton)


	End Sub


	Public Sub Crea_ButtonMenu_AQE_2014()
		On Error Resume Next

		'aggiungo le voci di "menu" in funzione del Edificio e Unità immobiliari
		btnStampa_AttestatoQualificazione.SubItems.Clear()
		btnStampa_AttestatoQualificazione.AutoExpandOnClick = True

		If ClGlobal.prog.IsLombardia Then

			btnStampa_AttestatoQualificazione.AutoExpandOnClick = False
			' The tag holds no type field because the qualification handler reads only the GUID.
			btnStampa_AttestatoQualificazione.Tag = "EI_" & pEdificio.GUID
			RemoveHandler btnStampa_AttestatoQualificazione.Click, AddressOf Cliccato_ButtonMenu_AQE_Legge192
			AddHandler btnStampa_AttestatoQualificazione.Click, AddressOf Cliccato_ButtonMenu_AQE_Legge192
			' Lombardia stops here, so no submenu is built.
			Return

		End If

		If pEdificio.CENTRALIZZATO_Riscaldamento = True Then
			'se ce e' il riscaldamento centralizzato allora bisogna scegliere quale UI
			RemoveHandler btnStampa_AttestatoQualificazione.Click, AddressOf Cliccato_ButtonMenu_AQE_Legge192

			Dim NuovoButtonP As New DevComponents.DotNetBar.ButtonItem
			InitButton(NuovoButtonP, CStr(IIf(pEdificio.UnitàImmobiliari.Count = 1, pEdificio.UnitàImmobiliari(0).Nome & My.Resources.Resources._br_font_color_Gray_Stampa_l_A, My.Resources.Resources.Intero_edificio_br_font_color_)), My.Resources.Document, DevComponents.DotNetBar.eImagePosition.Left)
			NuovoButtonP.Tag = "EI_" & pEdificio.GUID
			RemoveHandler NuovoButtonP.Click, AddressOf Cliccato_ButtonMenu_AQE_Legge192
			AddHandler NuovoButtonP.Click, AddressOf Cliccato_ButtonMenu_AQE_Legge192
			btnStampa_AttestatoQualificazione.SubItems.Add(NuovoButtonP)
		Else
			RemoveHandler btnStampa_AttestatoQualificazione.Click, AddressOf Cliccato_ButtonMenu_AQE_Legge192
			'faccio scegliere quale unita' immobiliare
			For Each UI As Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari
				Dim NuovoButton As New DevComponents.DotNetBar.ButtonItem
				InitButton(NuovoButton, UI.Nome & My.Resources.Resources._br_font_color_Gray_Stampa_l_A, My.Resources.Document, DevComponents.DotNetBar.eImagePosition.Left)
				NuovoButton.Tag = "EI_" & UI.GUID
				RemoveHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_AQE_Legge192
				AddHandler NuovoButton.Click, AddressOf Cliccato_ButtonMenu_AQE_Legge192
				btnStampa_AttestatoQualificazione.SubItems.Add(NuovoButton)
			Next
		End If

	End Sub

	Public Sub Crea_ButtonMenu_Confronta_Stampa_Dinamico(buttonStampa As DevComponents.DotNetBar.ButtonItem)
		On Error Resume Next
		'aggiungo le voci di "menu" in funzione del Edificio e Unità immobiliare

		buttonStampa.SubItems.Clear()
		Dim Scenari As Certificazione.Scenari = ctrConfronta1.GetScenariStampa
		' With no scenarios the submenu stays empty, because it was cleared above.
		If Scenari.Count = 0 Then
			MsgBox("Per stampare la relazione di diagnosi è necessario avere almeno uno scenario migliorativo.", MsgBoxStyle.Information, My.Resources.Attenzione)
			Return
		End If

		Dim NuovoButton As DevComponents.DotNetBar.ButtonItem
		For Each S As Certificazione.Scenario In Scenari
			NuovoButton = New DevComponents.DotNetBar.ButtonItem
			InitButton(NuovoButton, S.Descrizione & My.Resources.Resources._br_font_color_Gray_Stampa_Dinamico, My.Resources.Document, DevComponents.DotNetBar.eImagePosition.Left)
			NuovoButton.Tag = S.GUID 'GUID Scenario, non GUID edificio o appartamento
			RemoveHandler NuovoButton.Click, AddressOf btnConfronta_StampaDiagnosiDinamicaScenario_Click
			AddHandler NuovoButton.Click, AddressOf btnConfronta_StampaDiagnosiDinamicaScenario_Click
			buttonStampa.SubItems.Add(NuovoButton)
		Next
	End Sub


#End Region

#Region "CONFRONTA  *** da deliberazione ***"

	Private Sub Cliccato_ButtonMenu_Confronta_Calcola_Legge90(sender As Object, e As System.EventArgs)
		On Error Resume Next
		'mette in f=calcolo e lancia il calcolo prima del confronto

		If progettoCorrente Is Nothing Then Exit Sub
		If TestSB() = False Then Exit Sub

		' Heat losses are refreshed only on the first calculation while pOldTab is empty; setting
		' it to "A" stops later calls from repeating it.
		If btnInvolucro_Salva.Checked Then
			If pOldTab = "" Then
				AggiornaDispersioni(True)
				pOldTab = "A"
			End If
		End If


		' Autosave is held off during the calculation. On Error Resume Next lets execution reach
		' the line that turns it back on even if a calculation raises.
		IO_AutoSave_InibisciTemporaneo(True)

		'eseguo il calcolo

		Dim Mode As String
		' A Nothing sender lets code run the selected-scenario calculation without a menu click.
		If sender IsNot Nothing Then
			Mode = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
		Else
			Mode = "SCENARIO"
		End If

		' An unknown tag runs nothing but still re-enables autosave.
		Select Case Mode
			Case "SCENARIO"
				ctrConfronta1.Calcola(ctrTabConfronta.E_COSA_CALCOLO.Scenario_selezionato, True, False)
			Case "TUTTI"
				ctrConfronta1.Calcola(ctrTabConfronta.E_COSA_CALCOLO.Tutti_gli_scenari_Legge90, True, False)
			Case "OGNI"
				ctrConfronta1.Calcola_Tutto(True, False)
			Case "VAN"
				ctrConfronta1.Calcola_Val15459()
			Case "VAN_TUTTI"
				ctrConfronta1.Calcola_Val15459_Tutto()
			Case "CONFRONTA"
				ctrConfronta1.Confronta()
			Case "ECO"
				ctrConfronta1.Calcola_Ecobonus()
			Case "ECO_TUTTI"
				ctrConfronta1.Calcola_Ecobonus_Tutto()
		End Select

		IO_AutoSave_InibisciTemporaneo(False)
		Me.Focus()
	End Sub

	Private Sub Cliccato_ButtonMenu_Confronta_Calcola_Superbonus(sender As Object, e As System.EventArgs)
		On Error Resume Next
		'mette in f=calcolo e lancia il calcolo prima del confronto

		If progettoCorrente Is Nothing Then Exit Sub
		If TestSB() = False Then Exit Sub

		If btnInvolucro_Salva.Checked Then
			If pOldTab = "" Then
				AggiornaDispersioni(True)
				pOldTab = "A"
			End If
		End If

		'eseguo il calcolo
		Dim Mode As String
		If sender IsNot Nothing Then
			Mode = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
		Else
			Mode = "SCENARIO"
		End If

		Select Case Mode
			Case "SCENARIO"
				SuperBonus_CalcolaIN(False)
			Case "TUTTI"
				' The Superbonus calculation runs only if building the combined scenario returns
				' True.
				If ctrConfronta1.Scenari_NuovoScenarioInsieme Then SuperBonus_CalcolaIN(False)
			Case "OGNI"
				SuperBonus_CalcolaIN(True)
		End Select


		Me.Focus()
	End Sub


#End Region

#Region "STAMPA"

	Private Sub Cliccato_ButtonMenu_AQE_Legge192(sender As Object, e As System.EventArgs)
		On Error Resume Next
		If progettoCorrente Is Nothing Then Exit Sub
		If TestSB() = False Then Exit Sub

		'ricavo la tipologia della stampa passando per il Tag del menu --> questo per poter gestire tutto con un sub cliccato unico ---

		Dim vettTag() As String = Split(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, "_")
		' The GUID is the second "_"-separated field; in Lombardia the whole-building tag is "EI_"
		' plus the building GUID, with no type field.
		Dim Tipo As String = CStr(vettTag(1)) 'GUID edificio o unita immobiliare

		Stampa_AQE_Legge90(Tipo)
		'aggiorno le check per la wizard
		pStampatoACE = True
		Wizard_AggiornaCheck()
	End Sub


	Private Sub Cliccato_ButtonMenu_APE_o_Annuncio_Immobiliare_Legge90(sender As Object, e As System.EventArgs)
		On Error Resume Next
		If progettoCorrente Is Nothing Then Exit Sub
		If TestSB() = False Then Exit Sub

		'ricavo la tipologia della stampa passando per il Tag del menu --> questo per poter gestire tutto con un sub cliccato unico ---
		Dim vettTag() As String = Split(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, "_")
		' The type is the third "_"-separated field of the tag, so the GUID in the second field
		' must contain no "_" or the fields shift.
		Dim Tipo As String = CStr(vettTag(2)) 'APE o FACSIMILE o ANNUNCIO o PDF
		' The panel is hidden and pending messages are processed so the screen repaints before the
		' long print work starts.
		If PanelAPE IsNot Nothing Then PanelAPE.Visible = False
		Application.DoEvents()
		If Tipo = "APE" Then
			Cliccato_ButtonMenu_APE_Legge90(sender, e, False, False)
		ElseIf Tipo = "ANNUNCIO" Then
			Cliccato_ButtonMenu_Annuncio_Immobiliare_Legge90(sender, e)
		ElseIf Tipo = "FACSIMILE" Then
			Cliccato_ButtonMenu_APE_Legge90(sender, e, True, False)
		ElseIf Tipo = "PDF" Then
			Cliccato_ButtonMenu_APE_Legge90(sender, e, False, True)
		End If

	End Sub

	Public Sub Stampa_Annuncio_Immobiliare_Legge90(cosaStampo As frmTermolog.E_COSA_STAMPO, GUID As String)
		On Error Resume Next
		Generale_controllaChiaveNelProgramma()


		' The demo version shows its message and never prints.
		If Programma.VersioneDEMO Then
			Programma.MessaggioDEMO("")
			Exit Sub
		End If
		' Enablement is checked again after the prompt, so printing goes on only if the package is
		' now enabled.
		If Abilitazione.AbilitatoCertificatore(True) = False Then
			If Programma.MessaggioGOPRO_MancaAbilitazionePacchetto(Abilitazione.E_BUNDLE.APE_L10) Then
				If Abilitazione.AbilitatoCertificatore(True) = False Then Exit Sub
			Else
				Exit Sub
			End If
		End If


		'esegue il calcolo Edificio, va benissimo sia che serva UI sia che serva edificio intero
		ControlloCalcolo_PreStampa_Legge90(GUID)
		If pCalcoloPreStampaKO Then
			MsgBox("Errore durante il calcolo: la stampa non è stata generata.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
			Exit Sub
		End If

		'faccio un array di tutti i file diversi
		Dim vettoreDocTemplateInput As New List(Of String)

		Dim docNomeFileconPercorso As String
		Dim NomeFileSenzaPercorso As String

		'***************APE
		NomeFileSenzaPercorso = StampaGenerica.NomeDOC_Annuncio_immobiliare_INPUT
		docNomeFileconPercorso = System.IO.Path.Combine(Programma.Folder_Templates(), NomeFileSenzaPercorso)
		If System.IO.File.Exists(docNomeFileconPercorso) Then vettoreDocTemplateInput.Add(docNomeFileconPercorso)
		'***************fine APE


		If vettoreDocTemplateInput.Count = 0 Then
			Exit Sub
		End If


		'definisco il nome del DOC in OUTPUT
		Dim docNomeFileOUTPUT As String = ""
		' With centralized heating, a whole-building request on a one-unit building is named as
		' that unit. Any other cosaStampo value leaves the output name empty.
		If pEdificio.CENTRALIZZATO_Riscaldamento Then
			If cosaStampo = frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato Then
				docNomeFileOUTPUT = System.IO.Path.Combine(FolderTemp, StampaGenerica.NomeDOC_Annuncio_Immobiliare_OUTPUT(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, GUID, pEdificio))
			Else
				If cosaStampo = frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE Then
					'intero edificio
					If pEdificio.UnitàImmobiliari.Count > 1 Then
						docNomeFileOUTPUT = System.IO.Path.Combine(FolderTemp, StampaGenerica.NomeDOC_Annuncio_Immobiliare_OUTPUT(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, "", pEdificio))
					Else
						docNomeFileOUTPUT = System.IO.Path.Combine(FolderTemp, StampaGenerica.NomeDOC_Annuncio_Immobiliare_OUTPUT(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, pEdificio.UnitàImmobiliari(0).GUID, pEdificio))
					End If
				End If
			End If
		Else
			' Without centralized heating, the output name always follows the per-unit pattern for
			' the given GUID.
			docNomeFileOUTPUT = System.IO.Path.Combine(FolderTemp, StampaGenerica.NomeDOC_Annuncio_Immobiliare_OUTPUT(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, GUID, pEdificio))
		End If
		'lancio la stampa
		Stampa_Documento_ConCampi(cosaStampo, vettoreDocTemplateInput, docNomeFileOUTPUT, E_QUALE_STAMPA.Annuncio_Immobiliare, GUID, "", False, False)
		' The list of existing prints is reloaded so the new document shows up.
		Me.ctrHOME_Stampa1.Carica_Stampe_Esistenti()

		vettoreDocTemplateInput = Nothing

	End Sub

	Private Sub ControlloCalcolo_PreStampa_Legge90(GUID As String)
		On Error Resume Next
		'PRIMA di generare la stampa eseguo il calcolo e salvo tutti i dati in IOSTampa
		'problema: se non c'e' nessun guid, questa funzione viene lanciata per tutte le unita immobiliari, di una stesso edificio. 
		If HoGiaCalcolato_Legge90(GUID) = False OrElse (ClGlobal.prog.IsLombardia AndAlso Not ClGlobal.prog.SuperBonus AndAlso Termolog.CENED20.ClCENED_Plus_2_0.CalcoloKO) Then
			'non ho ancora calcolato, qua forzo il calcolo
			Me.Cursor = Cursors.WaitCursor
			Controlli_Istanzia_RISULTATI(True)
			CtrHOME_Risultati1.New_Load()
			' The results control is shown and brought to the front before the calculation and
			' sent back afterwards; DoEvents lets it paint.
			If CtrHOME_Risultati1.Visible = False Then CtrHOME_Risultati1.Visible = True
			CtrHOME_Risultati1.BringToFront()
			Application.DoEvents()
			' These flags are on only for this calculation. Because errors resume at the next
			' line, the reset below runs even if the calculation raises.
			saltaPreformCENED = True
			usaAnagraficheFakeCENED = True


			CtrHOME_Risultati_CalcoloTutto(False, False)
			saltaPreformCENED = False
			usaAnagraficheFakeCENED = False
			CtrHOME_Risultati1.SendToBack()
			' The cursor is restored on the same path, so a failed calculation does not leave the
			' wait cursor showing.
			Me.Cursor = Cursors.Default
		End If
		' The calculation swallows its own errors; a failed one writes no results file, so the print
		' would have nothing to show.
		pCalcoloPreStampaKO = Not HoGiaCalcolato_Legge90(GUID)
	End Sub
#End Region


End Class

' Three print routines for the main form, each producing one document from a single template in
' the templates folder. Each first applies a demo-version check and a licence or trial check. It
' then hands the template list and an output path under FolderTemp to Stampa_Documento_ConCampi.
' After a print is attempted, ctrHOME_Stampa1 reloads the list of existing prints so the new
' document appears.
Option Explicit On

Imports System.IO
Imports TERMOLOG.Strumenti

Partial Public Class frmTermolog
	Inherits DevComponents.DotNetBar.RibbonForm
	''' <summary>
	''' Reloaded after each print routine below that reaches Stampa_Documento_ConCampi.
	''' </summary>
	Public WithEvents ctrHOME_Stampa1 As ctrHOME_Stampa

#Region "Stampa"

	Public Sub Stampa_ACE_Legge90(ByVal cosaStampo As E_COSA_STAMPO, ByVal GUID As String, ByVal guidScenario As String, ByVal facsim As Boolean, ByVal pdf As Boolean)

		' Any runtime error skips to the next statement, so a failing step does not stop the steps
		' after it.
		On Error Resume Next


		Generale_controllaChiaveNelProgramma()

		If Programma.VersioneDEMO Then
			Programma.MessaggioDEMO("")
		Else


			Dim enabled As Boolean = Abilitazione.AbilitatoCertificatore(True)

			If Not enabled Then
				' When the certifier licence is off, the upgrade message is shown, and the licence
				' is checked again only if that message returns True.
				If Programma.MessaggioGOPRO_MancaAbilitazionePacchetto(Abilitazione.E_BUNDLE.APE) Then
					enabled = Abilitazione.AbilitatoCertificatore(True)
				End If

			End If

			If enabled Then


				' The pre-print calculation sets pCalcoloPreStampaKO, and a set flag stops
				' printing before any file is chosen.
				ControlloCalcolo_PreStampa_Legge90(GUID)
				If pCalcoloPreStampaKO Then
					MsgBox("Errore durante il calcolo: la stampa non è stata generata.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
					Exit Sub
				End If


				Dim files_Templates_Da_Stampare As List(Of String) = New List(Of String)()
				Dim doc As String = Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_ACE_INPUT(GUID, progettoCorrente.SuperBonus))
				If File.Exists(doc) Then files_Templates_Da_Stampare.Add(doc)
				' Only one template is considered, so a missing template ends the routine without
				' any message.
				If files_Templates_Da_Stampare.Count = 0 Then Exit Sub


				Dim FileDiUscita As String = ""

				' With centralized heating, a CERTIFICAZIONE for one unit and no SuperBonus is
				' named as a single-unit print using the first unit's GUID. With two or more
				' units, or SuperBonus, it uses the generic name with an empty GUID. Any other
				' cosaStampo leaves FileDiUscita empty.
				If pEdificio.CENTRALIZZATO_Riscaldamento Then
					If cosaStampo = E_COSA_STAMPO.UI_Con_H_Centralizzato Then
						FileDiUscita = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_ACE_OUTPUT(E_COSA_STAMPO.UI_Con_H_Centralizzato, GUID))
					ElseIf cosaStampo = E_COSA_STAMPO.CERTIFICAZIONE Then
						If pEdificio.UnitàImmobiliari.Count > 1 OrElse progettoCorrente.SuperBonus Then
							FileDiUscita = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_ACE_OUTPUT(E_COSA_STAMPO.CERTIFICAZIONE, ""))
						Else
							FileDiUscita = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_ACE_OUTPUT(E_COSA_STAMPO.UI_Con_H_Centralizzato, pEdificio.UnitàImmobiliari(0).GUID))
						End If
					End If
				Else
					' Without centralized heating, the single-unit name with the given GUID is
					' used whatever cosaStampo is.
					FileDiUscita = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_ACE_OUTPUT(E_COSA_STAMPO.UI_Con_H_Centralizzato, GUID))
				End If


				Stampa_Documento_ConCampi(cosaStampo, files_Templates_Da_Stampare, FileDiUscita, E_QUALE_STAMPA.ACE_APE_AQE, GUID, guidScenario, facsim, pdf)
				ctrHOME_Stampa1.Carica_Stampe_Esistenti()
				files_Templates_Da_Stampare = Nothing


			End If

		End If
	End Sub

	Public Function Stampa_CarichiEstivi() As String

		On Error Resume Next


		' Academy licences, and trial copies where NGP is at most nrUIRisultati, get sample prints
		' instead of the real report.
		If (AbilitazioneCache.Cache.Academy() Or (Programma.IsProva And Programma.NGP <= nrUIRisultati)) Then
			MsgBox(String.Format(My.Resources.Questa_funzione_non_è_disponib1, Programma.NomeProgramma2), MsgBoxStyle.Information, My.Resources.Attenzione)
			Programma.Prova_VisualizzaEsempiStampa()
			Return String.Empty
		End If


		If Programma.VersioneDEMO Then
			Programma.MessaggioDEMO("")
			Return String.Empty
		End If

		Generale_controllaChiaveNelProgramma()

		Dim files_Templates_Da_Stampare As List(Of String) = New List(Of String)()
		Dim doc As String = Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_CalcoloProgettoEstivo_Base_INPUT)
		If File.Exists(doc) Then files_Templates_Da_Stampare.Add(doc)
		If files_Templates_Da_Stampare.Count > 0 Then
			Stampa_Documento_ConCampi(E_COSA_STAMPO.CERTIFICAZIONE, files_Templates_Da_Stampare, Path.Combine(FolderTemp, StampaGenerica.NomeDOC_CalcoloProgettoEstivo_OUTPUT), E_QUALE_STAMPA.Relazione_CarichiEstivi, "", "", False, False)
			ctrHOME_Stampa1.Carica_Stampe_Esistenti()
		End If
		files_Templates_Da_Stampare = Nothing

		' The path is returned even when the template was missing and no file was written, while
		' blocked or demo runs return an empty string.
		Return Path.Combine(FolderTemp, StampaGenerica.NomeDOC_CalcoloProgettoEstivo_OUTPUT)
	End Function

	Public Sub Stampa_AQE_Legge90(ByVal GUID As String)

		On Error Resume Next

		If Programma.VersioneDEMO Then
			Programma.MessaggioDEMO("")
			Exit Sub
		End If

		If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Certificatore, False) Then
			Exit Sub
		End If


		Generale_controllaChiaveNelProgramma()

		Dim files_Templates_Da_Stampare As List(Of String) = New List(Of String)()
		Dim doc As String = Path.Combine(Programma.Folder_Templates, StampaGenerica.NomeDOC_AQE_INPUT)
		If File.Exists(doc) Then files_Templates_Da_Stampare.Add(doc)
		If files_Templates_Da_Stampare.Count > 0 Then
			' The output is always named as a CERTIFICAZIONE for the given GUID, with no scenario,
			' no facsimile and no PDF.
			Stampa_Documento_ConCampi(E_COSA_STAMPO.CERTIFICAZIONE, files_Templates_Da_Stampare, Path.Combine(FolderTemp, StampaGenerica.NomeDOC_AQE_OUTPUT_Legge90(E_COSA_STAMPO.CERTIFICAZIONE, GUID)), E_QUALE_STAMPA.ACE_APE_AQE, GUID, "", False, False)
			ctrHOME_Stampa1.Carica_Stampe_Esistenti()
		End If
		files_Templates_Da_Stampare = Nothing

	End Sub


#End Region


End Class

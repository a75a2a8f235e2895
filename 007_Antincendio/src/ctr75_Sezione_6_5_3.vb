' Edits section V.6.5.3 as a form of tri-state check boxes, and most of them are paired with a
' ctrDeroga control. SettaSezione binds the control to its own section and looks up sections V.6.3
' and V.6.5.2 in the same archive. ReLoad then uses those sections and the stored answers to set
' which boxes are enabled, copies the answers into the boxes and loads each deroga by section code
' and sub-item key. CheckedChanged handlers recompute the dependent boxes and deroga visibility,
' so one answer cascades to others. Controlla copies the boxes back into the section before
' running the base checks.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_2
Public Class ctr75_Sezione_6_5_3

	Public Sub New()
		MyBase.New()

		'Chiamata richiesta da Progettazione Windows Form.
		InitializeComponent()

		'Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
	End Sub

	' Visibile Solo durante la compilazione
	Private sezione As CompilazioneSezione75_6_5_3
	''' <summary>
	''' Sections V.6.3 and V.6.5.2 are only read here, to decide enabled states and deroga
	''' visibility. ReLoad and every handler dereference these fields, so SettaSezione must have run
	''' first.
	''' </summary>
	Private sezione6_3 As CompilazioneSezione75_6_3
	Private sezione6_5_2 As CompilazioneSezione75_6_5_2

	''' <summary>
	''' Builds the boxes in display order. chkAttivitaPubblico and chkVieEsodoComuni start enabled
	''' because their handlers drive the others. The remaining boxes start disabled until ReLoad or
	''' a handler enables them.
	''' </summary>
	Protected Overrides Sub Init_Controllo()
		MyBase.Init_Controllo()


		chkCompartimentoDistinto = New CompilaCheckBox
		With chkCompartimentoDistinto
			.Testo = "I locali TM1, TM2, TT e SC costituiscono compartimento distinto"
			.Enabled = False
		End With

		' Aggiungi with two arguments pairs a box with the deroga that the SetDeroga methods show
		' or hide. chkAttivitaPubblico and chkPortaE30 are added alone, so they have no deroga.
		derogaCompartimentoDistinto = New ctrDeroga
		Aggiungi(chkCompartimentoDistinto, derogaCompartimentoDistinto)

		chkComunicazionePertinenze = New CompilaCheckBox
		With chkComunicazionePertinenze
			.Testo = "L'autorimessa comunica verso le pertinenze TM1, TM2, TT, TZ"
			.Enabled = False
		End With

		derogaComunicazionePertinenze = New ctrDeroga
		Aggiungi(chkComunicazionePertinenze, derogaComunicazionePertinenze)

		chkAttivitaPubblico = New CompilaCheckBox
		With chkAttivitaPubblico
			.Testo = "L'autorimessa comunica con compartimenti di altre attività in prevalenza aperti al pubblico"
		End With
		Aggiungi(chkAttivitaPubblico)


		chkComuncazioneFiltro = New CompilaCheckBox(False)
		With chkComuncazioneFiltro
			.Testo = "La comunicazione dell’autorimessa con altre attività avviene tramite filtro"
			.Enabled = False
		End With

		derogaComuncazioneFiltro = New ctrDeroga
		Aggiungi(chkComuncazioneFiltro, derogaComuncazioneFiltro)

		chkRequisitoSa = New CompilaCheckBox(False)
		With chkRequisitoSa
			.Testo = "Le porte sono munite del requisito Sa"
			.Enabled = False
		End With

		derogaRequisitoSa = New ctrDeroga
		Aggiungi(chkRequisitoSa, derogaRequisitoSa)

		chkProvaFumo = New CompilaCheckBox(False)
		With chkProvaFumo
			.Testo = "I compartimenti delle attività aperte al pubblico sono a prova di fumo proveniente dall’autorimessa"
			.Enabled = False
		End With

		derogaProvaFumo = New ctrDeroga
		Aggiungi(chkProvaFumo, derogaProvaFumo)

		chkVieEsodoComuni = New CompilaCheckBox
		With chkVieEsodoComuni
			.Testo = "Le vie di esodo sono comuni con altre attività in prevalenza aperte al pubblico"
		End With

		derogaVieEsodoComuni = New ctrDeroga
		Aggiungi(chkVieEsodoComuni, derogaVieEsodoComuni)

		chkPortaE30 = New CompilaCheckBox()
		With chkPortaE30
			.Testo = "La comunicazione autorimesse AA avviene tramite porta E30"
			.Enabled = False
		End With
		Aggiungi(chkPortaE30)

		chkVieEsodoFiltro = New CompilaCheckBox(False)
		With chkVieEsodoFiltro
			.Testo = "La comunicazione con le vie d'esodo avviene tramite filtro"
			.Enabled = False
		End With

		derogaVieEsodoFiltro = New ctrDeroga
		Aggiungi(chkVieEsodoFiltro, derogaVieEsodoFiltro)

		chkVieEsodoFumo = New CompilaCheckBox(False)
		With chkVieEsodoFumo
			.Testo = "Le vie di esodo sono a prova di fumo proveniente dall’autorimessa"
			.Enabled = False
		End With

		derogaVieEsodoFumo = New ctrDeroga
		Aggiungi(chkVieEsodoFumo, derogaVieEsodoFumo)

	End Sub

	''' <summary>
	''' Keeps the section being compiled and fetches the other two sections by code from the same
	''' archive. A code that Find_Codice cannot match would leave ReLoad dereferencing a missing
	''' result.
	''' </summary>
	Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
		sezione = SezioneInCompilazione
		sezione6_3 = clPratica.Archivio.Sezioni.Find_Codice("V.6.3").CompilazioneSezione
		sezione6_5_2 = clPratica.Archivio.Sezioni.Find_Codice("V.6.5.2").CompilazioneSezione
	End Sub

	Protected Overrides Sub ReLoad()
		MyBase.ReLoad()

		' Enabled states are set before the stored values are written, and they are computed from
		' the stored section data rather than from the boxes. The literal 2 is compared with
		' ClassificazioneServizio as it stands.
		chkCompartimentoDistinto.Enabled = sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value = 2
		' TM1 or TM2 pertinenze always enable the box. Non_compilato enables it only when
		' CompartimentoDistinto is stored as True. Any other value, or no value, disables it.
		chkComunicazionePertinenze.Enabled = sezione6_3.ClassificazionePertinenze.HasValue AndAlso (sezione6_3.ClassificazionePertinenze.Value = TIPO_CLASSE_PERTINENZE.TM1 OrElse sezione6_3.ClassificazionePertinenze.Value = TIPO_CLASSE_PERTINENZE.TM2 OrElse (sezione6_3.ClassificazionePertinenze.Value = TIPO_CLASSE_PERTINENZE.Non_compilato AndAlso sezione.CompartimentoDistinto.HasValue AndAlso sezione.CompartimentoDistinto.Value))
		' Example: if ClassificazioneServizio is 2, the box is enabled only when AttivitaPubblico
		' is stored as False. If it is any other value, the box is enabled whatever
		' AttivitaPubblico holds. If it has no value, the box is disabled.
		chkComuncazioneFiltro.Enabled = (sezione.AttivitaPubblico.HasValue AndAlso sezione.AttivitaPubblico.Value = False AndAlso sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value = 2) OrElse (sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value <> 2)
		chkProvaFumo.Enabled = sezione.AttivitaPubblico.HasValue AndAlso sezione.AttivitaPubblico.Value AndAlso sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value = 2

		ScriviCampiNelControllo()

		' Each deroga is bound to section code V.6.5.3 and the sub-item key of the box it sits
		' beside.
		derogaCompartimentoDistinto.New_Load("V.6.5.3", "1")
		derogaComunicazionePertinenze.New_Load("V.6.5.3", "2.b")
		derogaComuncazioneFiltro.New_Load("V.6.5.3", "2.d")
		derogaRequisitoSa.New_Load("V.6.5.3", "2.e")
		derogaProvaFumo.New_Load("V.6.5.3", "2.f")
		derogaVieEsodoComuni.New_Load("V.6.5.3", "2.g")
		derogaVieEsodoFiltro.New_Load("V.6.5.3", "2.i")
		derogaVieEsodoFumo.New_Load("V.6.5.3", "2.l")
	End Sub

	''' <summary>
	''' The section must hold the current screen state before the base validation reads it.
	''' </summary>
	Public Overrides Function Controlla() As Boolean
		LeggiCampiDalControllo()

		Return MyBase.Controlla()
	End Function

	Public Overrides Sub Registra()
		MyBase.Registra()
	End Sub

	''' <summary>
	''' On Error Resume Next lets one failing assignment be skipped without stopping the rest.
	''' Nullable section values go straight into the tri-state Checked property, so an unset value
	''' stays unset.
	''' </summary>
	Private Sub ScriviCampiNelControllo()
		On Error Resume Next
		With sezione
			chkCompartimentoDistinto.Checked = .CompartimentoDistinto
			chkComunicazionePertinenze.Checked = .ComunicazionePertinenze
			chkAttivitaPubblico.Checked = .AttivitaPubblico
			chkComuncazioneFiltro.Checked = .ComuncazioneFiltro
			chkRequisitoSa.Checked = .RequisitoSa
			chkProvaFumo.Checked = .ProvaFumo
			chkVieEsodoComuni.Checked = .VieEsodoComuni
			chkPortaE30.Checked = .PortaE30
			chkVieEsodoFiltro.Checked = .VieEsodoFiltro
			chkVieEsodoFumo.Checked = .VieEsodoFumo

		End With
	End Sub

	''' <summary>
	''' Mirror of ScriviCampiNelControllo. Every box is written back, including disabled ones, so a
	''' disabled box still stores whatever state it holds.
	''' </summary>
	Private Sub LeggiCampiDalControllo()
		On Error Resume Next

		With sezione
			.CompartimentoDistinto = chkCompartimentoDistinto.Checked
			.ComunicazionePertinenze = chkComunicazionePertinenze.Checked
			.AttivitaPubblico = chkAttivitaPubblico.Checked
			.ComuncazioneFiltro = chkComuncazioneFiltro.Checked
			.RequisitoSa = chkRequisitoSa.Checked
			.ProvaFumo = chkProvaFumo.Checked
			.VieEsodoComuni = chkVieEsodoComuni.Checked
			.PortaE30 = chkPortaE30.Checked
			.VieEsodoFiltro = chkVieEsodoFiltro.Checked
			.VieEsodoFumo = chkVieEsodoFumo.Checked
		End With
	End Sub

	''' <summary>
	''' Hides the deroga when the answer is unset or True. On False it shows the deroga only when
	''' V.6.3 has a servizio other than Non_Compilato, a superficie other than MaggioreS1 and quote
	''' other than Interrato. A missing value on any of these three keeps it hidden.
	''' </summary>
	Private Sub SetDerogaCompartimentoDistinto()
		' CompartimentoDistinto
		'    la  sezione non prevede deroga se vera
		'    la  sezione può prevedere delle deroghe se falsa
		If chkCompartimentoDistinto.Checked.HasValue = False OrElse chkCompartimentoDistinto.Checked.Value = True Then
			derogaCompartimentoDistinto.Visible = False
			Return
		End If

		derogaCompartimentoDistinto.Visible = sezione6_3.ClassificazioneServizio.HasValue AndAlso _
											 sezione6_3.ClassificazioneServizio.Value <> TIPO_CLASSE_SERVIZIO.Non_Compilato AndAlso _
											 sezione6_3.ClassificazioneSuperficie.HasValue AndAlso _
											 sezione6_3.ClassificazioneSuperficie.Value <> TIPO_CLASSE_SUPERFICIE.MaggioreS1 AndAlso _
											 sezione6_3.ClassificazioneQuote.HasValue AndAlso _
											 sezione6_3.ClassificazioneQuote.Value <> TIPO_CLASSE_QUOTE.Interrato
	End Sub

	''' <summary>
	''' Shows the deroga only when the answer is True and V.6.5.2's fire-resistance requisito falls
	''' below a threshold. The threshold is chosen by autorimessa tipologia, by V.6.3 quote and by
	''' AltezzaAntincendi.
	''' </summary>
	Private Sub SetDerogaComunicazionePertinenze()
		'la  sezione può prevedere delle deroghe se vera (TZ)	dagli anni 72-92
		'nessuna deroga se falsa
		If chkComunicazionePertinenze.Checked.HasValue = False OrElse chkComunicazionePertinenze.Checked.Value = False Then
			derogaComunicazionePertinenze.Visible = False
			Return
		End If


		Dim Requisito As CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI

		'la  sezione prevede delle deroghe se
		derogaComunicazionePertinenze.Visible = False

		If sezione6_5_2.RequisitoREI.HasValue = False OrElse sezione6_5_2.Tipologia.HasValue = False OrElse sezione6_3.ClassificazioneQuote.HasValue = False Then Return
		Requisito = sezione6_5_2.RequisitoREI.Value

		' The less-than tests rely on the underlying numeric order of TIPO_REQUISITO_REI. Example:
		' an automatizzata at quote Interrato takes Case Else, so the deroga shows only if the
		' requisito is ordered below R120.
		Select Case sezione6_5_2.Tipologia.Value
			Case TIPO_AUTORIMESSE.automatizzata
				Select Case sezione6_3.ClassificazioneQuote.Value
					Case TIPO_CLASSE_QUOTE.minoreUguale5
						'Se : l'autorimessa automatizzata antincendi ≤  5 m, 
						'		requisito < 120'
						'		requisito < 60' 
						If sezione6_5_2.AltezzaAntincendi.HasValue AndAlso sezione6_5_2.AltezzaAntincendi.Value = True Then
							If Requisito < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R120 Then derogaComunicazionePertinenze.Visible = True
						Else
							If Requisito < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R60 Then derogaComunicazionePertinenze.Visible = True
						End If
					Case Else
						'Se : negli altri casi
						'       requisito < 120'
						If Requisito < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R120 Then derogaComunicazionePertinenze.Visible = True

				End Select


			Case TIPO_AUTORIMESSE.semiautomatizzata
				Select Case sezione6_3.ClassificazioneQuote.Value
					' For semiautomatizzata, Interrato and minoreUguale5 share one branch.
					' AltezzaAntincendi True raises the threshold to R180, while False or unset
					' uses R120. Other quote use R180.
					Case TIPO_CLASSE_QUOTE.Interrato, _
						 TIPO_CLASSE_QUOTE.minoreUguale5
						'se l’autorimessa semiautomatizzata ≤  5 m e antincendi ≤ 10 m
						'	requisito < 180'
						If sezione6_5_2.AltezzaAntincendi.HasValue AndAlso sezione6_5_2.AltezzaAntincendi.Value = True Then
							If Requisito < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R180 Then derogaComunicazionePertinenze.Visible = True
						Else
							If Requisito < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R120 Then derogaComunicazionePertinenze.Visible = True
						End If
					Case Else
						'negli altri casi
						'requisito < 180' 	
						If Requisito < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R180 Then derogaComunicazionePertinenze.Visible = True
				End Select

		End Select

	End Sub

	Private Sub SetDerogaVieEsodoComuni()
		' Shown only when the answer is True and V.6.3 servizio is
		' AutoriparazioneAutorimesseAaPertinenze. An unset or False answer hides it.
		On Error Resume Next
		'la  sezione può prevedere delle deroghe se vera (V.6.5.3)	in 6.3 Servizio compilato con TIPO=2
		'nessuna deroga se falsa
		If chkVieEsodoComuni.Checked.HasValue = False OrElse chkVieEsodoComuni.Checked.Value = False Then
			derogaVieEsodoComuni.Visible = False
			Exit Sub
		Else
			derogaVieEsodoComuni.Visible = sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value = TIPO_CLASSE_SERVIZIO.AutoriparazioneAutorimesseAaPertinenze
			Exit Sub
		End If
	End Sub

	''' <summary>
	''' Re-evaluates this box's deroga, then applies the same TM1/TM2/Non_compilato rule as ReLoad
	''' but reads the live box instead of the stored value. Unset pertinenze disables the dependent
	''' box.
	''' </summary>
	Private Sub chkCompartimentoDistinto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompartimentoDistinto.CheckedChanged
		SetDerogaCompartimentoDistinto()

		'ComunicazionePertinenze ammessa
		If sezione6_3.ClassificazionePertinenze.HasValue = False Then
			chkComunicazionePertinenze.Enabled = False
		Else
			Select Case sezione6_3.ClassificazionePertinenze.Value
				Case TIPO_CLASSE_PERTINENZE.Non_compilato
					chkComunicazionePertinenze.Enabled = (chkCompartimentoDistinto.Checked.HasValue AndAlso chkCompartimentoDistinto.Checked.Value)
				Case TIPO_CLASSE_PERTINENZE.TM1, TIPO_CLASSE_PERTINENZE.TM2
					chkComunicazionePertinenze.Enabled = True
				Case Else
					chkComunicazionePertinenze.Enabled = False
			End Select
		End If
	End Sub

	Private Sub chkComunicazionePertinenze_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkComunicazionePertinenze.CheckedChanged
		SetDerogaComunicazionePertinenze()
	End Sub


	Private Sub chkAttivitaPubblico_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAttivitaPubblico.CheckedChanged
		' Computed here and in chkComuncazioneFiltro_CheckedChanged, so a change to either box
		' refreshes it. It needs filtro True and AttivitaPubblico explicitly False.
		chkRequisitoSa.Enabled = chkComuncazioneFiltro.Checked.HasValue AndAlso chkComuncazioneFiltro.Checked.Value AndAlso chkAttivitaPubblico.Checked.HasValue AndAlso chkAttivitaPubblico.Checked.Value = False

		' An unset answer disables both dependents before the servizio checks, which need a
		' definite value.
		If chkAttivitaPubblico.Checked.HasValue = False Then
			chkComuncazioneFiltro.Enabled = False
			chkProvaFumo.Enabled = False
			Exit Sub
		End If

		' With servizio AutoriparazioneAutorimesseAaPertinenze, a No answer enables the filtro box
		' and a Yes answer enables the smoke box, so the two exclude each other. Any other
		' servizio enables only the filtro box.
		chkComuncazioneFiltro.Enabled = (chkAttivitaPubblico.Checked.Value = False AndAlso sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value = TIPO_CLASSE_SERVIZIO.AutoriparazioneAutorimesseAaPertinenze) OrElse (sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value <> TIPO_CLASSE_SERVIZIO.AutoriparazioneAutorimesseAaPertinenze)
		chkProvaFumo.Enabled = chkAttivitaPubblico.Checked.Value AndAlso sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value = TIPO_CLASSE_SERVIZIO.AutoriparazioneAutorimesseAaPertinenze
	End Sub

	Private Sub chkComuncazioneFiltro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkComuncazioneFiltro.CheckedChanged
		chkRequisitoSa.Enabled = chkComuncazioneFiltro.Checked.HasValue AndAlso chkComuncazioneFiltro.Checked.Value AndAlso chkAttivitaPubblico.Checked.HasValue AndAlso chkAttivitaPubblico.Checked.Value = False
	End Sub

	Private Sub chkVieEsodoComuni_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVieEsodoComuni.CheckedChanged
		SetDerogaVieEsodoComuni()

		' After Init_Controllo, only this handler changes the Enabled state of these three boxes.
		If chkVieEsodoComuni.Checked.HasValue = False Then
			chkPortaE30.Enabled = False
			chkVieEsodoFiltro.Enabled = False
			chkVieEsodoFumo.Enabled = False
			Exit Sub
		End If

		' Example: a No answer with superficie Minoreuguale500S2 enables only chkPortaE30. A Yes
		' answer enables the filtro and smoke boxes only when servizio is set and differs from
		' AutoriparazioneAutorimesseAaPertinenze.
		chkPortaE30.Enabled = chkVieEsodoComuni.Checked.Value = False AndAlso (sezione6_3.ClassificazioneSuperficie.HasValue AndAlso sezione6_3.ClassificazioneSuperficie.Value = TIPO_CLASSE_SUPERFICIE.Minoreuguale500S2)
		chkVieEsodoFiltro.Enabled = chkVieEsodoComuni.Checked.Value AndAlso (sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value <> TIPO_CLASSE_SERVIZIO.AutoriparazioneAutorimesseAaPertinenze)
		chkVieEsodoFumo.Enabled = chkVieEsodoComuni.Checked.Value AndAlso (sezione6_3.ClassificazioneServizio.HasValue AndAlso sezione6_3.ClassificazioneServizio.Value <> TIPO_CLASSE_SERVIZIO.AutoriparazioneAutorimesseAaPertinenze)
	End Sub

End Class

' Derives a life-safety risk value for a section from the user's choices. The user picks the
' occupant type and the fire growth rate and sets a control-measures flag; from these the form
' fills Rvita and an expected RvitaAtteso. Change handlers on those three inputs recompute the
' derived combos. A deroga panel beside RvitaAtteso appears only when the expected value differs
' from the derived one. ReLoad copies the stored record into the controls and then loads both
' deroga panels, while Controlla copies the controls back before the base check. SettaSezione must
' run first.
Imports TERMOLOG
Imports Antincendio.Compilazione

Partial Public Class ctr75_Sezione_6_4_3_2

	Protected Overrides Sub Init_Controllo()
		MyBase.Init_Controllo()

		cmbDeltaOcc = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_OCCUPANTI))
		cmbDeltaOcc.Testo = "Caratteristiche prevalenti degli occupanti"
		Aggiungi(cmbDeltaOcc)

		cmbDeltaA = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO))
		cmbDeltaA.Testo = "Velocità caratteristica prevalente di crescita dell’incendio"
		Aggiungi(cmbDeltaA)

		chkMisureControllo = New CompilaCheckBox()
		chkMisureControllo.Testo = "Attività servita da misure di controllo dell’incendio di livello di prestazione V"
		Aggiungi(chkMisureControllo)

		' Unlike cmbRvitaAtteso, cmbRvita is built with an extra array holding NonAmmesso.
		' NonAmmesso is the value CalcolaRvita assigns for type B with slow growth and no control
		' measures.
		cmbRvita = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA), New UInteger() {CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.NonAmmesso, Integer)})
		cmbRvita.Testo = "Rvita"
		cmbRvita.Precompilato = True
		derogaRvita = New ctrDeroga()
		Aggiungi(cmbRvita, derogaRvita)

		cmbRvitaAtteso = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA))
		cmbRvitaAtteso.Testo = "RvitaAtteso"
		cmbRvitaAtteso.Precompilato = True
		derogaRvitaAtteso = New ctrDeroga()
		Aggiungi(cmbRvitaAtteso, derogaRvitaAtteso)

	End Sub

#Region " Controlli "

	Dim WithEvents cmbDeltaOcc As CompilaCombo
	Dim WithEvents cmbDeltaA As CompilaCombo
	Dim WithEvents chkMisureControllo As CompilaCheckBox
	''' <summary>
	''' cmbRvita is not WithEvents, so its changes raise no handler here. The deroga visibility
	''' check is instead called directly from the growth-rate handler.
	''' </summary>
	Dim cmbRvita As CompilaCombo
	Dim WithEvents cmbRvitaAtteso As CompilaCombo
	Dim derogaRvita As ctrDeroga
	Dim derogaRvitaAtteso As ctrDeroga

#End Region

#Region " Dati "

	Dim Sezione As Archivi.Antincendio.CompilazioneSezione75_6_4_3_2

	Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
		Sezione = CType(SezioneInCompilazione, Archivi.Antincendio.CompilazioneSezione75_6_4_3_2)
	End Sub

	Protected Overrides Sub ReLoad()
		MyBase.ReLoad()

		ScriviCampiNelControllo()

		' The deroga panels are loaded only after the fields are written, each with its own pair
		' of codes.
		derogaRvita.New_Load("V.6.4", "1.ad")
		derogaRvitaAtteso.New_Load("V.6.4", "1.ae")

	End Sub

	Public Overrides Function Controlla() As Boolean

		LeggiCampiDalControllo()

		Return MyBase.Controlla()

	End Function

	Public Overrides Sub Registra()
		MyBase.Registra()
	End Sub

#End Region

#Region " Utility "

	Private Sub ScriviCampiNelControllo()
		On Error Resume Next
		With Sezione
			cmbDeltaOcc.SelectedValue = .DeltaOcc
			cmbDeltaA.SelectedValue = .DeltaA
			chkMisureControllo.Checked = .MisureControllo
			cmbRvita.SelectedValue = .Rvita
			cmbRvitaAtteso.SelectedValue = .RvitaAtteso
		End With
	End Sub

	Private Sub LeggiCampiDalControllo()
		On Error Resume Next
		With Sezione
			' Casting to nullable enums means an empty combo stores Nothing rather than a default
			' member.
			.DeltaOcc = CType(cmbDeltaOcc.SelectedValue, Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_OCCUPANTI?)
			.DeltaA = CType(cmbDeltaA.SelectedValue, Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO?)

			.MisureControllo = chkMisureControllo.Checked

			.Rvita = CType(cmbRvita.SelectedValue, Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA?)
			.RvitaAtteso = CType(cmbRvitaAtteso.SelectedValue, Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA?)
		End With

	End Sub

	''' <summary>
	''' Maps occupant type and growth rate to Rvita. Type A gives A1 through A4 from ultra-fast to
	''' slow; type B gives B1 through B3 from ultra-fast to medium. If either input is empty, Rvita
	''' is cleared. A value outside the listed cases leaves Rvita as it was. Example: type B with
	''' Rapida yields B2.
	''' </summary>
	Private Sub CalcolaRvita()
		On Error Resume Next

		If Not cmbDeltaOcc.SelectedValue.HasValue OrElse Not cmbDeltaA.SelectedValue.HasValue Then
			cmbRvita.SelectedValue = Nothing
		Else
			Select Case cmbDeltaOcc.SelectedValue.Value
				Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_OCCUPANTI.A

					Select Case cmbDeltaA.SelectedValue.Value
						Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO.Ultrarapida
							cmbRvita.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.A1, UInteger?)

						Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO.Rapida
							cmbRvita.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.A2, UInteger?)

						Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO.Media
							cmbRvita.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.A3, UInteger?)

						Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO.Lenta
							cmbRvita.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.A4, UInteger?)

					End Select

				Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_OCCUPANTI.B

					Select Case cmbDeltaA.SelectedValue.Value
						Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO.Ultrarapida
							cmbRvita.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.B1, UInteger?)

						Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO.Rapida
							cmbRvita.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.B2, UInteger?)

						Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO.Media
							cmbRvita.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.B3, UInteger?)

						Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_VELOCITA_INCENDIO.Lenta
							' For type B with slow growth, only an explicit True on the checkbox
							' yields B3; False or an unset checkbox yields NonAmmesso.
							If chkMisureControllo.Checked.HasValue AndAlso CBool(chkMisureControllo.Checked.Value) Then
								cmbRvita.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.B3, UInteger?)
							Else
								cmbRvita.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.NonAmmesso, UInteger?)
							End If

					End Select

			End Select

		End If

	End Sub

	''' <summary>
	''' The expected value depends only on occupant type: A gives A2, B gives B2, and no selection
	''' clears it. Growth rate and the checkbox play no part here.
	''' </summary>
	Private Sub CalcolaRvitaAtteso()
		If Not cmbDeltaOcc.SelectedValue.HasValue Then
			cmbRvitaAtteso.SelectedValue = Nothing
		Else
			Select Case cmbDeltaOcc.SelectedValue.Value
				Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_OCCUPANTI.A
					cmbRvitaAtteso.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.A2, UInteger?)

				Case Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_OCCUPANTI.B
					cmbRvitaAtteso.SelectedValue = CType(Archivi.Antincendio.CompilazioneSezione75_6_4_3_2.TIPO_RVITA.B2, UInteger?)

			End Select
		End If
	End Sub

	''' <summary>
	''' Occupant type feeds both derived values, so both are recomputed.
	''' </summary>
	Private Sub cmbDeltaOcc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDeltaOcc.SelectedIndexChanged
		CalcolaRvita()
		CalcolaRvitaAtteso()
	End Sub

	''' <summary>
	''' Growth rate changes only Rvita. Because cmbRvita raises no event, the visibility check is
	''' invoked directly to compare the new Rvita with RvitaAtteso.
	''' </summary>
	Private Sub cmbDeltaA_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDeltaA.SelectedIndexChanged
		CalcolaRvita()
		cmbRvitaAtteso_SelectedIndexChanged(cmbRvitaAtteso, e)
	End Sub

	''' <summary>
	''' The checkbox matters only in the type B, slow-growth branch of CalcolaRvita.
	''' </summary>
	Private Sub chkMisureControllo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMisureControllo.CheckedChanged
		CalcolaRvita()
	End Sub

	''' <summary>
	''' The panel is shown only when both values are set and differ. Type B, slow growth and an
	''' unset checkbox give Rvita NonAmmesso against an expected B2, so it appears. Type A with
	''' Rapida gives A2 against A2, so it stays hidden.
	''' </summary>
	Private Sub cmbRvitaAtteso_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbRvitaAtteso.SelectedIndexChanged
		If Not cmbRvitaAtteso.SelectedValue.HasValue OrElse Not cmbRvita.SelectedValue.HasValue Then
			derogaRvitaAtteso.Visible = False
		Else
			derogaRvitaAtteso.Visible = (cmbRvitaAtteso.SelectedValue.Value <> cmbRvita.SelectedValue.Value)
		End If
	End Sub

#End Region

End Class

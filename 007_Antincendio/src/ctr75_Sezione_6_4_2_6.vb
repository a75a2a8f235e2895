' Edits five free-text fields of a compilation section, copying them between the stored section
' record and the text controls. SettaSezione must run first, since ReLoad and Controlla both work
' on the Sezione it stores. ReLoad pushes record values into the controls. Controlla pulls the
' control values back into the record, then enforces a shared 4000-character limit before
' deferring to the base check.
Imports TERMOLOG
Imports Antincendio.Compilazione

Public Class ctr75_Sezione_6_4_2_6

	Protected Overrides Sub Init_Controllo()
		MyBase.Init_Controllo()

		' Each field is a CompilaTesto with no deroga condition, added in this order.
		txtLocalizzazione = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtLocalizzazione.Testo = "Localizzazione e contesto"
		Aggiungi(txtLocalizzazione)

		txtFinalità = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtFinalità.Testo = "Finalità"
		Aggiungi(txtFinalità)

		txtVincoli = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtVincoli.Testo = "Vincoli"
		Aggiungi(txtVincoli)

		txtStruttura = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtStruttura.Testo = "Struttura organizzativa e responsabilità"
		Aggiungi(txtStruttura)

		txtDescrizione = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtDescrizione.Testo = "Descrizione"
		Aggiungi(txtDescrizione)

	End Sub

#Region " Controlli "

	Dim txtLocalizzazione As CompilaTesto
	Dim txtFinalità As CompilaTesto
	Dim txtVincoli As CompilaTesto
	Dim txtStruttura As CompilaTesto
	Dim txtDescrizione As CompilaTesto

#End Region

#Region " Dati "

	''' <summary>
	''' Typed view of the section handed to SettaSezione; every read and write in this class goes
	''' through it.
	''' </summary>
	Dim Sezione As Archivi.Antincendio.CompilazioneSezione75_6_4_2_6

	Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
		Sezione = CType(SezioneInCompilazione, Archivi.Antincendio.CompilazioneSezione75_6_4_2_6)
	End Sub

	Protected Overrides Sub ReLoad()
		MyBase.ReLoad()

		ScriviCampiNelControllo()

	End Sub

	Public Overrides Function Controlla() As Boolean

		' The controls are copied into Sezione before the limit is checked, so the record keeps
		' the typed text even when the check fails.
		LeggiCampiDalControllo()

		Dim Numero_Caratteri_Totali As Integer = 0
		With Sezione
			Numero_Caratteri_Totali += .Localizzazione.Length
			Numero_Caratteri_Totali += .Finalità.Length
			Numero_Caratteri_Totali += .Vincoli.Length
			Numero_Caratteri_Totali += .Struttura.Length
			Numero_Caratteri_Totali += .Descrizione.Length
		End With

		' The limit applies to the sum of all five fields, not to each one. Five fields of 900
		' characters give 4500 and are rejected with a message; a total of exactly 4000 passes.
		If Numero_Caratteri_Totali > 4000 Then
			ShowMessageLimiteCaratteri()
			Return False
		End If

		Return MyBase.Controlla()

	End Function

	Public Overrides Sub Registra()
		MyBase.Registra()
	End Sub

#End Region

#Region " Utility "

	Private Sub ScriviCampiNelControllo()
		' With On Error Resume Next a failing assignment is skipped and the remaining fields are
		' still copied.
		On Error Resume Next

		With Sezione
			txtLocalizzazione.Value = .Localizzazione
			txtFinalità.Value = .Finalità
			txtVincoli.Value = .Vincoli
			txtStruttura.Value = .Struttura
			txtDescrizione.Value = .Descrizione
		End With
	End Sub

	Private Sub LeggiCampiDalControllo()
		On Error Resume Next

		With Sezione
			.Localizzazione = txtLocalizzazione.Value
			.Finalità = txtFinalità.Value
			.Vincoli = txtVincoli.Value
			.Struttura = txtStruttura.Value
			.Descrizione = txtDescrizione.Value
		End With
	End Sub

#End Region

End Class

' Edits six free-text fields of a risk-assessment section: hazards, context, occupants, exposed
' assets, consequences and preventive measures. SettaSezione stores the typed section that the
' other methods use, so it must run before them. ReLoad copies the record's strings into the text
' controls. Controlla copies them back and rejects the section when their combined length exceeds
' 4000 characters; otherwise the base class decides. The two copy routines use the same field
' pairing in opposite directions, so a new field must be added to both and to the length sum.
Imports TERMOLOG
Imports Antincendio.Compilazione

Public Class ctr75_Sezione_6_4_2_6_1

	Protected Overrides Sub Init_Controllo()
		MyBase.Init_Controllo()

		' All six controls are plain text fields with no deroga condition, added in this order.
		txtPericoli = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtPericoli.Testo = "Individuazione dei pericoli d’incendio"
		Aggiungi(txtPericoli)

		txtContesto = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtContesto.Testo = "Descrizione del contesto e dell’ambiente nei quali i pericoli sono inseriti"
		Aggiungi(txtContesto)

		txtOccupanti = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtOccupanti.Testo = "Determinazione di quantità e tipologia degli occupanti esposti al rischio d’incendio"
		Aggiungi(txtOccupanti)

		txtBeni = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtBeni.Testo = "Individuazione dei beni esposti al rischio d’incendio"
		Aggiungi(txtBeni)

		txtConseguenze = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtConseguenze.Testo = "Valutazione qualitativa o quantitativa delle conseguenze dell’incendio su occupanti, beni ed ambiente"
		Aggiungi(txtConseguenze)

		txtPreventive = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
		txtPreventive.Testo = "Individuazione delle misure preventive che possano rimuovere o ridurre i pericoli che determinano rischi significativi"
		Aggiungi(txtPreventive)

	End Sub

#Region " Controlli "

	Dim txtPericoli As CompilaTesto
	Dim txtContesto As CompilaTesto
	Dim txtOccupanti As CompilaTesto
	Dim txtBeni As CompilaTesto
	Dim txtConseguenze As CompilaTesto
	Dim txtPreventive As CompilaTesto

#End Region

#Region " Dati "

	''' <summary>
	''' Typed section record set by SettaSezione and shared by the load, check and copy routines.
	''' </summary>
	Dim Sezione As Archivi.Antincendio.CompilazioneSezione75_6_4_2_6_1

	Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
		Sezione = CType(SezioneInCompilazione, Archivi.Antincendio.CompilazioneSezione75_6_4_2_6_1)
	End Sub

	Protected Overrides Sub ReLoad()
		MyBase.ReLoad()

		ScriviCampiNelControllo()

	End Sub

	Public Overrides Function Controlla() As Boolean

		' Reading first means the length is measured on the current control contents, which stay
		' in the record even if the check fails.
		LeggiCampiDalControllo()

		' The budget is shared across all six fields. For example, 700 characters in each field
		' give 4200, so the section is rejected; 650 each give 3900, which passes on to the base
		' check.
		Dim Numero_Caratteri_Totali As Integer = 0
		With Sezione
			Numero_Caratteri_Totali += .Pericoli.Length
			Numero_Caratteri_Totali += .Contesto.Length
			Numero_Caratteri_Totali += .Occupanti.Length
			Numero_Caratteri_Totali += .Beni.Length
			Numero_Caratteri_Totali += .Conseguenze.Length
			Numero_Caratteri_Totali += .Preventive.Length
		End With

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
		' On Error Resume Next lets the remaining fields be written if one assignment fails.
		On Error Resume Next

		With Sezione
			txtPericoli.Value = .Pericoli
			txtContesto.Value = .Contesto
			txtOccupanti.Value = .Occupanti
			txtBeni.Value = .Beni
			txtConseguenze.Value = .Conseguenze
			txtPreventive.Value = .Preventive
		End With
	End Sub

	Private Sub LeggiCampiDalControllo()
		' Same error handling as the write direction, so one failing field does not stop the
		' others from being read.
		On Error Resume Next

		With Sezione
			.Pericoli = txtPericoli.Value
			.Contesto = txtContesto.Value
			.Occupanti = txtOccupanti.Value
			.Beni = txtBeni.Value
			.Conseguenze = txtConseguenze.Value
			.Preventive = txtPreventive.Value
		End With
	End Sub

#End Region

End Class

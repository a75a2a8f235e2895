' Turns a Celsius temperature into a value on a straight-line curve. CalcolaDelta checks the two
' selector properties, then dispatches on TipoInterpolazione to one of five lines, taking the C or
' P form of that line according to TipoParametro. Each line clamps negative temperatures to 0, so
' any input below 0 returns the line's value at 0. The two properties are the only state and must
' be set before calling.
Imports TERMOLOG.Strumenti

Namespace Glaser

Friend Class ClassiConcentrazione

	''' <summary>
	''' Error numbers passed to Err.Raise; the second member takes the value after the first.
	''' </summary>
	Public Enum ClassiConcentrazioneError
		ClassiConcentrazioneTipoNonInizializzato = &H80040201
		ClassiConcentrazioneValoreNonNumerico
	End Enum
	''' <summary>
	''' Selects one of five straight lines; both slope and intercept grow in size from Tipo1 to
	''' Tipo5.
	''' </summary>
	Public Enum TipologiaInterpolazione
		Tipo1
		Tipo2
		Tipo3
		Tipo4
		Tipo5
	End Enum
	Public Enum TipologiaParametro
		PressioneParziale
		ConcentrazioneVapore
	End Enum


	''' <summary>
	''' identifica il parametro di uscita
	''' </summary>
	''' <remarks>può assumere i valori presenti nell'enumerazione TipologiaParametro</remarks>
	Public Property TipoParametro As TipologiaParametro
	''' <summary>
	''' identifica l'equazione che rappresenta la curva delle CVS
	''' </summary>
	''' <remarks>può assumere i valori presenti nell'enumerazione TipologiaInterpolazione</remarks>
	Public Property TipoInterpolazione As TipologiaInterpolazione


	''' <summary>
	''' Funzione di calcolo del valore della CVS a partire dalla temperatura
	''' </summary>
	''' <param name="Temperatura">valore di Temperatura calcolato sulla curva</param>
	''' <returns>Pressione parziale o concentrazione del vapore sulla curva</returns>
	''' <remarks>La Temperatura deve essere espressa in gradi Celsius</remarks>
	Function CalcolaDelta(ByVal Temperatura As Double) As Double

		If Not IsNumeric(Temperatura) Then
			Err.Raise(ClassiConcentrazioneError.ClassiConcentrazioneValoreNonNumerico, "ClassiConcentrazione::CalcolaDelta", My.Resources.Il_parametro_Temperatura_deve_)
			Exit Function
		End If

		' Enum properties start at their first member (PressioneParziale, Tipo1), so these checks
		' fire only if -1 has been assigned.
		If Me.TipoParametro = -1 Then
			Err.Raise(ClassiConcentrazioneError.ClassiConcentrazioneTipoNonInizializzato, "ClassiConcentrazione::CalcoloDelta", My.Resources.Parametro_TipoParametro_non_im)
			Exit Function
		End If

		If Me.TipoInterpolazione = -1 Then
			Err.Raise(ClassiConcentrazioneError.ClassiConcentrazioneTipoNonInizializzato, "ClassiConcentrazione::CalcoloDelta", My.Resources.Parametro_TipoInterpolazione_n)
			Exit Function
		End If

		Dim Ris As Double

		' A TipoInterpolazione or TipoParametro outside the listed members matches no branch, and
		' the function returns 0.
		Select Case Me.TipoInterpolazione

			Case TipologiaInterpolazione.Tipo1
				If Me.TipoParametro = TipologiaParametro.ConcentrazioneVapore Then
					Ris = Tipo1C(Temperatura)
				ElseIf Me.TipoParametro = TipologiaParametro.PressioneParziale Then
					Ris = Tipo1P(Temperatura)
				End If

			Case TipologiaInterpolazione.Tipo2
				If Me.TipoParametro = TipologiaParametro.ConcentrazioneVapore Then
					Ris = Tipo2C(Temperatura)
				ElseIf Me.TipoParametro = TipologiaParametro.PressioneParziale Then
					Ris = Tipo2P(Temperatura)
				End If

			Case TipologiaInterpolazione.Tipo3
				If Me.TipoParametro = TipologiaParametro.ConcentrazioneVapore Then
					Ris = Tipo3C(Temperatura)
				ElseIf Me.TipoParametro = TipologiaParametro.PressioneParziale Then
					Ris = Tipo3P(Temperatura)
				End If

			Case TipologiaInterpolazione.Tipo4
				If Me.TipoParametro = TipologiaParametro.ConcentrazioneVapore Then
					Ris = Tipo4C(Temperatura)
				ElseIf Me.TipoParametro = TipologiaParametro.PressioneParziale Then
					Ris = Tipo4P(Temperatura)
				End If

			Case TipologiaInterpolazione.Tipo5
				If Me.TipoParametro = TipologiaParametro.ConcentrazioneVapore Then
					Ris = Tipo5C(Temperatura)
				ElseIf Me.TipoParametro = TipologiaParametro.PressioneParziale Then
					Ris = Tipo5P(Temperatura)
				End If

		End Select

		Return Ris

	End Function

	''' <summary>
	''' Every TipoN function shares the clamp below 0 and has no upper limit, so results fall
	''' linearly and turn negative once the temperature passes intercept divided by slope.
	''' </summary>
	Private Function Tipo1C(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		' For example, 0.5 gives -0.00065 + 0.002 = 0.00135, and the result reaches zero near
		' 1.54.
		Return -0.0013000000000000002 * Temperatura + 0.002

	End Function

	Private Shared Function Tipo1P(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		' For example, 10 gives -85 + 270 = 185, and -5 clamps to 0 and gives 270; the result is
		' negative above about 31.8.
		Return -8.5 * Temperatura + 270

	End Function

	Private Shared Function Tipo2C(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		Return -0.0033 * Temperatura + 0.004

	End Function

	Private Shared Function Tipo2P(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		Return -27 * Temperatura + 640

	End Function

	Private Shared Function Tipo3C(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		Return -0.0053 * Temperatura + 0.006

	End Function

	Private Shared Function Tipo3P(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		Return -35.5 * Temperatura + 810

	End Function

	Private Shared Function Tipo4C(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		Return -0.0073 * Temperatura + 0.008

	End Function

	Private Shared Function Tipo4P(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		Return -49 * Temperatura + 1080

	End Function

	Private Shared Function Tipo5C(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		Return -0.00852 * Temperatura + 0.01

	End Function

	Private Shared Function Tipo5P(ByVal Temperatura As Double) As Double

		If Temperatura < 0 Then Temperatura = 0

		' For example, 20 gives -1160 + 1360 = 200.
		Return -58 * Temperatura + 1360

	End Function

End Class

End Namespace

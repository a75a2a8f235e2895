Namespace Antincendio
''' <summary>
''' Every field always applies, so CountCampi is fixed at 6 and only the filled count changes with
''' the answers.
''' </summary>
Public Class CompilazioneSezione74_7_3_4
	Inherits TERMOLOG.Archivi.Antincendio.CompilazioneSezione

	''' <summary>
	''' Pareti verticali confinanti con l&apos;esterno 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("a")>
	Public Property ParetiEsterne As Boolean?

	''' <summary>
	''' Impianto di rilevazione gas 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("b")>
	Public Property RilevazioneGas As Boolean?

	''' <summary>
	''' Tipologia locale di installazione (*) 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("c")>
	Public Property Ubicazione As TIPO_UBICAZIONE_LOCALE_7?
	''' <summary>
	''' Ubicazione is nullable, so choosing Fuori, the first member with value 0, still counts as an
	''' answer. Only Nothing means unanswered.
	''' </summary>
	Public Enum TIPO_UBICAZIONE_LOCALE_7
		<System.ComponentModel.Description("Locali fuori terra")> Fuori
		<System.ComponentModel.Description("Locali seminterrati")> Seminterrati
		<System.ComponentModel.Description("Locali interrati di tipo A")> InterratiA
	End Enum

	''' <summary>
	''' Superficie in pianta complessiva dei locali serviti 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("d")>
	Public Property Superficie As Single?

	''' <summary>
	''' Adeguati all&apos;ubicazione, ai combustibili utilizzati ed alle attività 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("e")>
	Public Property Apparecchi As Boolean?

	''' <summary>
	''' Adeguato alle attività presenti, separati e indipendenti progettati secondo UNI 7129-3 par. 5.3.3
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("f")>
	Public Property Evacuazione As Boolean?

	''' <summary>
	''' 6
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampi As UInteger
		Get
			'ParetiEsterne
			'RilevazioneGas
			'Ubicazione
			'Superficie
			'Apparecchi
			'Evacuazione
			Return 6
		End Get
	End Property

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampiCompilati As UInteger
		Get
			Dim count As UInteger = 0

			'ParetiEsterne
			If Me.ParetiEsterne IsNot Nothing Then
				count += 1
			End If
			'RilevazioneGas
			If Me.RilevazioneGas IsNot Nothing Then
				count += 1
			End If
			'Ubicazione
			If Me.Ubicazione IsNot Nothing Then
				count += 1
			End If
			'Superficie
			If Me.Superficie IsNot Nothing Then
				' A surface of 0 counts as filled. Only a missing value is left out.
				count += 1
			End If
			'Apparecchi
			If Me.Apparecchi IsNot Nothing Then
				count += 1
			End If
			'Evacuazione
			If Me.Evacuazione IsNot Nothing Then
				count += 1
			End If

			Return count
		End Get
	End Property

	''' <summary>
	''' A key missing from the JSON comes back as Nothing and clears the stored answer.
	''' </summary>
	Public Overrides Sub FromJSON(json As String)
		'codice automatico, non modificare.
		Dim tmp As CompilazioneSezione74_7_3_4 = DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_3_4)), CompilazioneSezione74_7_3_4)
		Me.ParetiEsterne = tmp.ParetiEsterne
		Me.RilevazioneGas = tmp.RilevazioneGas
		Me.Ubicazione = tmp.Ubicazione
		Me.Superficie = tmp.Superficie
		Me.Apparecchi = tmp.Apparecchi
		Me.Evacuazione = tmp.Evacuazione

	End Sub

End Class
End Namespace

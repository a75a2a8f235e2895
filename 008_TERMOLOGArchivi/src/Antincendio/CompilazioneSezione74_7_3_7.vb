' Records five yes/no answers for a form section, where Impianto applies only when Aerazione is
' True. CountCampi and CountCampiCompilati share that rule, so the totals move together: four
' questions by default, five once Aerazione is True. FromJSON reloads all five answers from
' serialized text.
Namespace Antincendio
Public Class CompilazioneSezione74_7_3_7
	Inherits TERMOLOG.Archivi.Antincendio.CompilazioneSezione

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("a")>
	Public Property Locale As Boolean?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("b")>
	Public Property Interruzione As Boolean?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("c")>
	Public Property Aerazione As Boolean?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("d")>
	Public Property Impianto As Boolean?

	''' <summary>
	''' Impianto di rilevazione gas o vapori infiammabili 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("e")>
	Public Property Rilevazione As Boolean?

	''' <summary>
	''' 4 + Impianto
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampi As UInteger
		Get
			'Locale
			'Interruzione
			'Aerazione
			'Rilevazione
			Dim count As UInteger = 4

			' A nullable Boolean in this condition treats Nothing like False, so an unanswered
			' Aerazione keeps the total at 4.
			If Me.Aerazione AndAlso Me.Aerazione Then
				'Impianto
				count += 1
			End If

			Return count
		End Get
	End Property

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampiCompilati As UInteger
		Get
			Dim count As UInteger = 0

			'Locale
			If Me.Locale IsNot Nothing Then
				count += 1
			End If
			'Interruzione
			If Me.Interruzione IsNot Nothing Then
				count += 1
			End If
			'Aerazione
			If Me.Aerazione IsNot Nothing Then
				count += 1
			End If
			' Mirrors the CountCampi rule; for example, all four base answers given, Aerazione
			' True and Impianto empty yields 4 of 5.
			If Me.Aerazione IsNot Nothing AndAlso Me.Aerazione Then
				'Impianto
				If Me.Impianto IsNot Nothing Then
					count += 1
				End If
			End If
			'Rilevazione
			If Me.Rilevazione IsNot Nothing Then
				count += 1
			End If

			Return count
		End Get
	End Property

	''' <summary>
	''' Deserializes into a temporary instance and copies each property onto this one, replacing any
	''' earlier values, including with Nothing. The order of the assignments does not matter because
	''' the properties are independent.
	''' </summary>
	Public Overrides Sub FromJSON(json As String)
		'codice automatico, non modificare.
		Dim tmp As CompilazioneSezione74_7_3_7 = DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_3_7)), CompilazioneSezione74_7_3_7)
		Me.Locale = tmp.Locale
		Me.Aerazione = tmp.Aerazione
		Me.Interruzione = tmp.Interruzione
		Me.Impianto = tmp.Impianto
		Me.Rilevazione = tmp.Rilevazione

	End Sub

End Class
End Namespace

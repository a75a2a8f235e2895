' Holds a single yes/no answer for a form section: one applicable question, counted as answered
' once it is non-null, and reloaded from serialized text by FromJSON.
Namespace Antincendio
Public Class CompilazioneSezione74_7_3_6_1
	Inherits TERMOLOG.Archivi.Antincendio.CompilazioneSezione

	''' <summary>
	''' Comunicazione al Comando dei VV.F. 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("a")>
	Public Property Comunicazione As Boolean?

	''' <summary>
	''' 1
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampi As UInteger
		Get
			'Comunicazione
			Return 1
		End Get
	End Property

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampiCompilati As UInteger
		Get
			' The result is 0 when Comunicazione is Nothing and 1 when it holds either True or
			' False, so False still counts as answered.
			Dim count As UInteger = 0

			'Comunicazione
			If Me.Comunicazione IsNot Nothing Then
				count += 1
			End If

			Return count
		End Get
	End Property

	Public Overrides Sub FromJSON(json As String)
		'codice automatico, non modificare.
		Dim tmp As CompilazioneSezione74_7_3_6_1 = DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_3_6_1)), CompilazioneSezione74_7_3_6_1)
		Me.Comunicazione = tmp.Comunicazione

	End Sub

End Class
End Namespace

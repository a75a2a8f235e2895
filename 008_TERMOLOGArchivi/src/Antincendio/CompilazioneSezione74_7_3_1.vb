Namespace Antincendio
''' <summary>
''' Single-question subsection. The total is always 1, and Apparecchi counts as filled once it holds
''' True or False, so the ratio is 0/1 or 1/1.
''' </summary>
Public Class CompilazioneSezione74_7_3_1
	Inherits TERMOLOG.Archivi.Antincendio.CompilazioneSezione

	''' <summary>
	''' Comunicazione al Comando dei VV.F. 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("a")>
	Public Property Apparecchi As Boolean?

	''' <summary>
	''' 1
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampi As UInteger
		Get
			'Apparecchi
			Return 1
		End Get
	End Property

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampiCompilati As UInteger
		Get
			Dim count As UInteger = 0

			'Apparecchi
			If Me.Apparecchi IsNot Nothing Then
				count += 1
			End If

			Return count
		End Get
	End Property

	''' <summary>
	''' A key missing from the JSON leaves tmp's property Nothing, so any earlier answer is cleared.
	''' </summary>
	Public Overrides Sub FromJSON(json As String)
		'codice automatico, non modificare.
		Dim tmp As CompilazioneSezione74_7_3_1 = DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_3_1)), CompilazioneSezione74_7_3_1)
		Me.Apparecchi = tmp.Apparecchi

	End Sub

End Class
End Namespace

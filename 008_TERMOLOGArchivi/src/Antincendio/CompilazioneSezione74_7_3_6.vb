Namespace Antincendio
Public Class CompilazioneSezione74_7_3_6
	Inherits TERMOLOG.Archivi.Antincendio.CompilazioneSezione

	''' <summary>
	''' Comunicazione al Comando dei VVF
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("a")>
	Public Property Comunicazione As Boolean?

	''' <summary>
	''' Resistenza al fuoco degli elementi di intercettazione con comunicazione tra locali ai piani 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("b")>
	Public Property Resistenza As TIPO_EI?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("c")>
	Public Property AltreModalita As Boolean?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("d")>
	Public Property Descrizione As String

	''' <summary>
	''' 1 + Comunicazione + Resistenza + AltreModalita + Descrizione
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampi As UInteger
		Get
			'Comunicazione
			Dim count As UInteger = 1

			' The fields form a chain. Resistenza applies after Comunicazione is True,
			' AltreModalita after Resistenza is EI_15, and Descrizione after AltreModalita is
			' True. A Nothing answer reads as False here.
			If Me.Comunicazione AndAlso Me.Comunicazione Then
				'Resistenza
				count += 1
			End If
			' Example: Comunicazione True with Resistenza EI_15 and AltreModalita True gives 4
			' fields, while Comunicazione False or Nothing gives 1.
			If Me.Comunicazione AndAlso Me.Comunicazione AndAlso Me.Resistenza IsNot Nothing AndAlso Me.Resistenza = TIPO_EI.EI_15 Then
				'AltreModalita
				count += 1
			End If
			If Me.AltreModalita AndAlso Me.AltreModalita Then
				'Descrizione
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

			'Comunicazione
			If Me.Comunicazione IsNot Nothing Then
				count += 1
			End If
			' This uses the same gates as CountCampi, so Resistenza and AltreModalita answers left
			' from an earlier choice stop counting when the chain no longer reaches them.
			If Me.Comunicazione IsNot Nothing AndAlso Me.Comunicazione Then
				'Resistenza
				If Me.Resistenza IsNot Nothing Then
					count += 1
				End If
			End If
			If Me.Comunicazione IsNot Nothing AndAlso Me.Comunicazione AndAlso Me.Resistenza IsNot Nothing AndAlso Me.Resistenza = TIPO_EI.EI_15 Then
				'AltreModalita
				If Me.AltreModalita IsNot Nothing Then
					count += 1
				End If
			End If
			If Me.AltreModalita IsNot Nothing AndAlso Me.AltreModalita Then
				'Descrizione
				If Not String.IsNullOrWhiteSpace(Me.Descrizione) Then
					count += 1
				End If
			End If

			Return count
		End Get
	End Property

	''' <summary>
	''' A key missing from the JSON comes back as Nothing and clears the stored answer.
	''' </summary>
	Public Overrides Sub FromJSON(json As String)
		'codice automatico, non modificare.
		Dim tmp As CompilazioneSezione74_7_3_6 = DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_3_6)), CompilazioneSezione74_7_3_6)
		Me.Comunicazione = tmp.Comunicazione
		Me.Resistenza = tmp.Resistenza
		Me.AltreModalita = tmp.AltreModalita
		Me.Descrizione = tmp.Descrizione

	End Sub

End Class
End Namespace

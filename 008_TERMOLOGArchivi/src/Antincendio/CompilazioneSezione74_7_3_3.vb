Namespace Antincendio
Public Class CompilazioneSezione74_7_3_3
	Inherits TERMOLOG.Archivi.Antincendio.CompilazioneSezione

	''' <summary>
	''' Costituzione in ogni piano di un intero compartimento antincendio 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("a")>
	Public Property CompartimentoAnticendio As Boolean?

	''' <summary>
	''' Strutture portanti compartimentazioni
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("b")>
	Public Property RPortanti As TIPO_R?

	''' <summary>
	''' Strutture separanti compartimentazioni
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("c")>
	Public Property REISeparanti As TIPO_REI?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("d")>
	Public Property Separazione As Boolean?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("e")>
	Public Property Quota As Single?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("f")>
	Public Property SeparazioneA1 As Boolean?

	''' <summary>
	''' Cappe per la ripresa di fumi 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("g")>
	Public Property Cappe As Boolean?

	''' <summary>
	''' 5
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampi As UInteger
		Get
			'CompartimentoAnticendio
			'RPortanti
			'REISeparanti
			'Separazione
			'Cappe
			Dim count As UInteger = 5

			' Quota and SeparazioneA1 apply only when Separazione is True. Nothing or False keeps
			' the total at 5, and True raises it to 7.
			If Me.Separazione AndAlso Me.Separazione Then
				'Quota
				'SeparazioneA1
				count += 2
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

			'CompartimentoAnticendio
			If Me.CompartimentoAnticendio IsNot Nothing Then
				count += 1
			End If
			'RPortanti
			If Me.RPortanti IsNot Nothing Then
				count += 1
			End If
			'REISeparanti
			If Me.REISeparanti IsNot Nothing Then
				count += 1
			End If
			'Separazione
			If Me.Separazione IsNot Nothing Then
				count += 1
			End If
			' This uses the same gate as CountCampi, so the follow-ups count only while they
			' apply. Answers kept from an earlier True stay stored but stop counting. Example:
			' Separazione True, Quota filled, SeparazioneA1 empty and the other four filled gives
			' 6 of 7.
			If Me.Separazione IsNot Nothing AndAlso Me.Separazione Then
				'Quota
				If Me.Quota IsNot Nothing Then
					count += 1
				End If
				'SeparazioneA1
				If Me.SeparazioneA1 IsNot Nothing Then
					count += 1
				End If
			End If
			'Cappe
			If Me.Cappe IsNot Nothing Then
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
		Dim tmp As CompilazioneSezione74_7_3_3 = DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_3_3)), CompilazioneSezione74_7_3_3)
		Me.CompartimentoAnticendio = tmp.CompartimentoAnticendio
		Me.RPortanti = tmp.RPortanti
		Me.REISeparanti = tmp.REISeparanti
		Me.Separazione = tmp.Separazione
		Me.Quota = tmp.Quota
		Me.SeparazioneA1 = tmp.SeparazioneA1
		Me.Cappe = tmp.Cappe

	End Sub

End Class
End Namespace

' Tracks a three-question form section in which later questions apply only after certain answers,
' and reports how many questions apply and how many are answered. CountCampi and
' CountCampiCompilati use the same chain of conditions: Larghezza counts only when Accesso is
' esterno, and Classe0 only when Larghezza is also piu09. Because of this, the answered count
' never exceeds the applicable count. FromJSON refreshes this instance from serialized text, and
' the enum types are shared with CompilazioneSezione74_7_2_5.
Namespace Antincendio
Public Class CompilazioneSezione74_7_3_5
	Inherits TERMOLOG.Archivi.Antincendio.CompilazioneSezione

	''' <summary>
	''' Accesso ai locali 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("a")>
	Public Property Accesso As CompilazioneSezione74_7_2_5.TIPO_ACCESSO_7?

	''' <summary>
	''' Larghezza libera minima 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("b")>
	Public Property Larghezza As CompilazioneSezione74_7_2_5.TIPO_LARGHEZZA_PORTA_7?

	''' <summary>
	''' Elementi di chiusura in classe 0 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("c")>
	Public Property Classe0 As Boolean?

	''' <summary>
	''' 1 + Accesso = 1 + 1 + Larghezza = 1 + 1 + Classe0
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampi As UInteger
		Get
			'Accesso
			Dim count As UInteger = 1

			If Me.Accesso IsNot Nothing AndAlso Me.Accesso = CompilazioneSezione74_7_2_5.TIPO_ACCESSO_7.esterno Then
				'Larghezza
				count += 1
			End If
			' Classe0 needs both conditions. With Accesso esterno and Larghezza piu09 the total is
			' 3, and with Accesso esterno and any other width it stays 2.
			If Me.Accesso IsNot Nothing AndAlso Me.Accesso = CompilazioneSezione74_7_2_5.TIPO_ACCESSO_7.esterno AndAlso Me.Larghezza IsNot Nothing AndAlso Me.Larghezza = CompilazioneSezione74_7_2_5.TIPO_LARGHEZZA_PORTA_7.piu09 Then
				'Classe0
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

			'Accesso
			If Me.Accesso IsNot Nothing Then
				count += 1
			End If
			If Me.Accesso IsNot Nothing AndAlso Me.Accesso = CompilazioneSezione74_7_2_5.TIPO_ACCESSO_7.esterno Then
				'Larghezza
				If Me.Larghezza IsNot Nothing Then
					count += 1
				End If
				' This check sits inside the esterno branch, so a stored Classe0 is ignored when
				' Accesso is not esterno; for example, Accesso and Larghezza set with Classe0
				' empty gives 2 of 3.
				If Me.Larghezza IsNot Nothing AndAlso Me.Larghezza = CompilazioneSezione74_7_2_5.TIPO_LARGHEZZA_PORTA_7.piu09 Then
					'Classe0
					If Me.Classe0 IsNot Nothing Then
						count += 1
					End If
				End If
			End If

			Return count
		End Get
	End Property

	Public Overrides Sub FromJSON(json As String)
		'codice automatico, non modificare.
		Dim tmp As CompilazioneSezione74_7_3_5 = DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_3_5)), CompilazioneSezione74_7_3_5)
		Me.Accesso = tmp.Accesso
		Me.Larghezza = tmp.Larghezza
		Me.Classe0 = tmp.Classe0

	End Sub

End Class
End Namespace

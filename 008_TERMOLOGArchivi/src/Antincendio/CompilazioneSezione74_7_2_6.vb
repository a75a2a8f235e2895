Namespace Antincendio
''' <summary>
''' Holds the answers of subsection 74.7.2.6. CountCampi gives how many fields apply to the current
''' answers, and CountCampiCompilati gives how many of those are answered.
''' </summary>
Public Class CompilazioneSezione74_7_2_6
	Inherits TERMOLOG.Archivi.Antincendio.CompilazioneSezione

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("a")>
	Public Property Comunicazione As Boolean?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("b")>
	Public Property Spettacolo As Boolean?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("c")>
	Public Property AltriAmbienti As TIPO_DISIMPEGNO?
	Public Enum TIPO_DISIMPEGNO
		<System.ComponentModel.Description("Tramite disimpegno di tipo 2")> tipo2
		<System.ComponentModel.Description("Tramite disimpegno di tipo 3")> tipo3
	End Enum

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("d")>
	Public Property Aperture As Boolean?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("e")>
	Public Property AltreModalita As Boolean?

	''' <summary>
	''' 
	''' </summary>
	''' <returns></returns>
	<Jayrock.Json.Conversion.JsonMemberName("f")>
	Public Property Descrizione As String

	''' <summary>
	''' 5
	''' </summary>
	''' <returns></returns>
	Public Overrides ReadOnly Property CountCampi As UInteger
		Get
			'Comunicazione
			'Spettacolo
			'AltriAmbienti
			'Aperture
			'AltreModalita
			Dim count As UInteger = 5

			' A Nothing Boolean? makes an If condition False in VB, so Descrizione applies only
			' when AltreModalita is explicitly True. Example: True gives 6 fields; Nothing or
			' False gives 5.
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
			' Starts at 1 for Aperture: the panel enables it only when the gas density is above 0.8,
			' and a disabled box stores no answer, so it is taken as given.
			Dim count As UInteger = 1

			'Comunicazione
			If Me.Comunicazione IsNot Nothing Then
				count += 1
			End If
			'Spettacolo
			If Me.Spettacolo IsNot Nothing Then
				count += 1
			End If
			If Me.AltriAmbienti IsNot Nothing Then
				count += 1
			End If
			'AltreModalita
			If Me.AltreModalita IsNot Nothing Then
				count += 1
			End If
			If Me.AltreModalita IsNot Nothing AndAlso Me.AltreModalita AndAlso Not String.IsNullOrEmpty(Me.Descrizione) Then
				'Descrizione
				count += 1
			End If

			Return count
		End Get
	End Property

	''' <summary>
	''' Copies each property from a freshly deserialized instance, so this object keeps its
	''' identity. A property added to the class must also be copied here, or it is lost on reload.
	''' </summary>
	Public Overrides Sub FromJSON(json As String)
		'codice automatico, non modificare.
		Dim tmp As CompilazioneSezione74_7_2_6 = DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_2_6)), CompilazioneSezione74_7_2_6)
		Me.Comunicazione = tmp.Comunicazione
		Me.Spettacolo = tmp.Spettacolo
		Me.AltriAmbienti = tmp.AltriAmbienti
		Me.Aperture = tmp.Aperture
		Me.AltreModalita = tmp.AltreModalita
		Me.Descrizione = tmp.Descrizione

	End Sub

End Class
End Namespace

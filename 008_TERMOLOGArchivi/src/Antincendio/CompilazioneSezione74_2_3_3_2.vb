' Stores one section's answers as nullable values, where Nothing means unanswered, and serializes
' them under one-letter JSON member names. CountCampi gives how many fields apply under the
' current answers, CountCampiCompilati how many of those are filled, and FromJSON reloads the
' properties from a JSON string.
Imports System.ComponentModel
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility
Namespace Antincendio
Public Class CompilazioneSezione74_2_3_3_2
    Inherits CompilazioneSezione

    <JsonMemberName("a")>
    Public Property Alloggiamenti As Boolean?

    Public Enum TIPO_ALLOGGIAMENTI
        <Description("Impermeabile ai gas")> Impermeabile
        <Description("Realizzato con materiali di classe 0 italiana o euroclasse A1")> Classe
    End Enum


    ''' <summary>
    ''' Sizes Caratteristiche to two elements, indices 0 and 1. FromJSON later swaps in the
    ''' deserialized array.
    ''' </summary>
    Public Sub New()
        ReDim Caratteristiche(1)
    End Sub
    <JsonMemberName("b")>
    Public Property Caratteristiche As Boolean()

    <JsonMemberName("c")>
    Public Property REI As TIPO_REI?

    <JsonMemberName("d")>
    Public Property Canalizzazioni As Boolean?

    <JsonMemberName("e")>
    Public Property Giunti As Boolean?

    <JsonMemberName("f")>
    Public Property Aerati As Boolean?

    <JsonMemberName("g")>
    Public Property ReteTagliafiamma As Boolean?

    <JsonMemberName("h")>
    Public Property PianoCampagna As Boolean?

    ''' <summary>
    ''' A True Alloggiamenti adds two fields and a True Canalizzazioni adds four; False or Nothing
    ''' adds none. Caratteristiche and PianoCampagna never change either count.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim count As UInteger = 2
            If Alloggiamenti IsNot Nothing AndAlso Alloggiamenti Then count += 2
            If Canalizzazioni IsNot Nothing AndAlso Canalizzazioni Then count += 4
            Return count
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            ' Example: Alloggiamenti True, REI Nothing and Canalizzazioni False give 1+1+0+1 = 3
            ' filled of 4 applicable.
            Dim count As UInteger = 0
            If Alloggiamenti IsNot Nothing Then count += 1
            If Alloggiamenti IsNot Nothing AndAlso Alloggiamenti Then
                count += 1
                If REI IsNot Nothing Then count += 1
            End If
            If Canalizzazioni IsNot Nothing Then count += 1
            ' A True Canalizzazioni adds one field with no check, plus one for each of Giunti,
            ' Aerati and ReteTagliafiamma that is set. That is four, matching the four CountCampi
            ' adds.
            If Canalizzazioni IsNot Nothing AndAlso Canalizzazioni Then
                If Giunti IsNot Nothing Then count += 1
                If Aerati IsNot Nothing Then count += 1
                If ReteTagliafiamma IsNot Nothing Then count += 1
                count += 1
            End If
            Return count
        End Get
    End Property

    Public Overrides Sub FromJSON(jsonString As String)
        ' The method must fill this existing object, so it deserializes into a temporary instance
        ' and copies each property across.
        Dim copia = CType(Json.Json.Deserialize(jsonString, GetType(CompilazioneSezione74_2_3_3_2)), CompilazioneSezione74_2_3_3_2)
        Alloggiamenti = copia.Alloggiamenti
        Caratteristiche = copia.Caratteristiche
        REI = copia.REI
        Canalizzazioni = copia.Canalizzazioni
        Giunti = copia.Giunti
        Aerati = copia.Aerati
        ReteTagliafiamma = copia.ReteTagliafiamma
        PianoCampagna = copia.PianoCampagna
    End Sub
End Class
End Namespace

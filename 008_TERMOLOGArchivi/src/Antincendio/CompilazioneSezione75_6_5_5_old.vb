' Stores four optional yes/no answers for one form section and reports completion as a fixed total
' of 4, with one filled field counted for each answer that is not Nothing. FromJSON deserializes
' the string into a separate instance of this class and copies the four properties, matched by the
' JSON keys "a" to "d".
Imports System.ComponentModel
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_5_5_old
    Inherits CompilazioneSezione

    <JsonMemberName("a")>
    Public Property Segnaletica As Boolean?

    <JsonMemberName("b")>
    Public Property GPL6m As Boolean?

    <JsonMemberName("c")>
    Public Property GPL As Boolean?

    <JsonMemberName("d")>
    Public Property Gestione As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim out As UInteger = 4

            Return out
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim out As UInteger = 0

            ' An answer of False still counts as filled, since only Nothing is treated as
            ' unanswered.
            If Segnaletica IsNot Nothing Then out += 1
            If GPL6m IsNot Nothing Then out += 1
            If GPL IsNot Nothing Then out += 1
            If Gestione IsNot Nothing Then out += 1

            Return out
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        ' All four fields are overwritten from the parsed copy, so the JSON fully replaces
        ' whatever answers this object held before.
        With CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_5_old)), CompilazioneSezione75_6_5_5_old)
            Segnaletica = .Segnaletica
            GPL6m = .GPL6m
            GPL = .GPL
            Gestione = .Gestione
        End With
    End Sub

End Class
End Namespace

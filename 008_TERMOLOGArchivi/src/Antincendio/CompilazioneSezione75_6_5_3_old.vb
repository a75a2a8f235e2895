' Holds eight optional yes/no answers to one form section and reports its completion.
' VieEsodoComuni drives both counts: when it is True, the section gains VieEsodoFumo as an extra
' field. FromJSON deserializes into a separate instance of this class and copies every property,
' keyed "a" to "h".
Imports System.ComponentModel
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_5_3_old
    Inherits CompilazioneSezione

    <JsonMemberName("a")>
    Public Property CompartimentoAutonomo As Boolean?

    <JsonMemberName("b")>
    Public Property CompartimentoTM1 As Boolean?

    <JsonMemberName("c")>
    Public Property CompartimentoTM2TT As Boolean?

    <JsonMemberName("d")>
    Public Property ComuncazioneFiltro As Boolean?

    <JsonMemberName("e")>
    Public Property RequisitoSa As Boolean?

    <JsonMemberName("f")>
    Public Property PortaE30 As Boolean?

    <JsonMemberName("g")>
    Public Property VieEsodoComuni As Boolean?

    <JsonMemberName("h")>
    Public Property VieEsodoFumo As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim out As UInteger = 7

            ' The total is 7, or 8 when VieEsodoComuni is True. False or Nothing both leave it at
            ' 7.
            If VieEsodoComuni IsNot Nothing AndAlso VieEsodoComuni Then out += 1

            Return out
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            ' The count starts at 5 without checking CompartimentoAutonomo, CompartimentoTM1,
            ' CompartimentoTM2TT, RequisitoSa or PortaE30. For example, with ComuncazioneFiltro
            ' set, VieEsodoComuni True and VieEsodoFumo set, the result is 5 + 1 + 1 + 1 = 8 of 8.
            Dim out As UInteger = 5

            If ComuncazioneFiltro IsNot Nothing Then out += 1
            If VieEsodoComuni IsNot Nothing Then out += 1
            ' VieEsodoFumo counts only when VieEsodoComuni is True, the same condition that adds
            ' it to CountCampi.
            If VieEsodoComuni IsNot Nothing AndAlso VieEsodoComuni Then
                If VieEsodoFumo IsNot Nothing Then out += 1
            End If

            Return out
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        With CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_3_old)), CompilazioneSezione75_6_5_3_old)
            CompartimentoAutonomo = .CompartimentoAutonomo
            CompartimentoTM1 = .CompartimentoTM1
            CompartimentoTM2TT = .CompartimentoTM2TT
            ComuncazioneFiltro = .ComuncazioneFiltro
            RequisitoSa = .RequisitoSa
            PortaE30 = .PortaE30
            VieEsodoComuni = .VieEsodoComuni
            VieEsodoFumo = .VieEsodoFumo
        End With
    End Sub

End Class
End Namespace

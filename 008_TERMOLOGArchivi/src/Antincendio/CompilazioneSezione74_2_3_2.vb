' Models one section of a fire-safety form, with nullable answers that stay Nothing until
' answered, and reports how many fields apply and how many are filled. Fire dampers enable the
' fire-resistance rating field, and recirculation enables three further yes/no fields, so both
' counters read the same two gates. FromJSON reloads every answer from serialized text.
Imports System.ComponentModel
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio
Public Class CompilazioneSezione74_2_3_2
    Inherits CompilazioneSezione

    ''' <summary>
    ''' The Description text is the display label for each rating. Values are numbered from zero in
    ''' declaration order, so reordering them changes the number stored for each rating.
    ''' </summary>
    Public Enum TIPO_RES_FUOCO
        <Description("EI 15")> EI_15
        <Description("EI 30")> EI_30
        <Description("EI 45")> EI_45
        <Description("EI 60")> EI_60
        <Description("EI 90")> EI_90
        <Description("EI 120")> EI_120
        <Description("EI 180")> EI_180
    End Enum

    ''' <summary>
    ''' The single-letter JsonMemberName keys are the JSON names FromJSON reads. Renaming one stops
    ''' that answer from loading.
    ''' </summary>
    <JsonMemberName("a")> Public Property SerrandeTagliafuoco As Boolean?
    <JsonMemberName("b")> Public Property ResistenzaFuoco As TIPO_RES_FUOCO?
    <JsonMemberName("c")> Public Property Ricircolo As Boolean?
    <JsonMemberName("d")> Public Property ImpiantoRilevazione As Boolean?
    <JsonMemberName("e")> Public Property SpegnimentoAuto As Boolean?
    <JsonMemberName("f")> Public Property EspulsioneAria As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' The two gate questions always count. A Nothing gate counts as False in If, so it
            ' adds no dependent fields; with both gates True the total is 2+1+3 = 6.
            Dim Nr As UInteger = 2
            If Me.SerrandeTagliafuoco Then Nr += 1
            If Me.Ricircolo Then Nr += 3

            Return Nr
        End Get
    End Property
    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            ' Mirrors CountCampi: a dependent answer counts only while its gate is True, so
            ' answers left behind after a gate flips to False are ignored.
            Dim Nr As UInteger = 0
            If Me.SerrandeTagliafuoco.HasValue Then Nr += 1
            If Me.SerrandeTagliafuoco Then
                If Me.ResistenzaFuoco.HasValue Then Nr += 1
            End If
            If Me.Ricircolo.HasValue Then Nr += 1
            If Me.Ricircolo Then
                If Me.ImpiantoRilevazione.HasValue Then Nr += 1
                If Me.SpegnimentoAuto.HasValue Then Nr += 1
                If Me.EspulsioneAria.HasValue Then Nr += 1
            End If
            Return Nr
        End Get
    End Property
    Public Overrides Sub FromJSON(ByVal json As String)
        ' The text is deserialized into a temporary instance and then copied property by property,
        ' because Me cannot be replaced; a new property must be added to this copy list as well.
        Dim Temp As CompilazioneSezione74_2_3_2 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_3_2)), CompilazioneSezione74_2_3_2)

        Me.SerrandeTagliafuoco = Temp.SerrandeTagliafuoco
        Me.ResistenzaFuoco = Temp.ResistenzaFuoco
        Me.Ricircolo = Temp.Ricircolo
        Me.ImpiantoRilevazione = Temp.ImpiantoRilevazione
        Me.SpegnimentoAuto = Temp.SpegnimentoAuto
        Me.EspulsioneAria = Temp.EspulsioneAria
    End Sub

End Class
End Namespace

' Records a section whose first yes/no answer, FormazioneGasEsplosioni, opens one of two groups of
' follow-up questions: four when True, two when False. CountCampi and CountCampiCompilati apply
' the same branching so completion stays comparable. FromJSON refills all seven properties from
' text keyed by single letters. Answers in the group not chosen are kept and loaded but ignored by
' both counts.
Imports LOGICAL_Strumenti
Imports Jayrock.Json.Conversion

Namespace Antincendio
    Public Class CompilazioneSezione74_2_2_1
        Inherits CompilazioneSezione

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim c As UInteger
                c = 1
                ' Worked totals: True gives 1+4 = 5, False gives 1+2 = 3, and null satisfies
                ' neither test because Not of a null Boolean? is also null, leaving 1.
                If FormazioneGasEsplosioni Then c += 4
                If Not FormazioneGasEsplosioni Then c += 2
                Return c
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger
                c = 0
                If FormazioneGasEsplosioni.HasValue Then c += 1
                ' Only the group chosen by the first answer is counted, so a fully answered True
                ' case reads 5 of 5.
                If FormazioneGasEsplosioni Then
                    If AtmosfereEsplosive.HasValue Then c += 1
                    If ZonePericolose.HasValue Then c += 1
                    If ApparecchiDlgs85.HasValue Then c += 1
                    If InstallazioneDispositiviSI.HasValue Then c += 1
                End If
                ' A separate test rather than Else, because Else would also run when the first
                ' answer is null and count fields that CountCampi leaves out.
                If Not FormazioneGasEsplosioni Then
                    If DistanzeSicurezza.HasValue Then c += 1
                    If InstallazioneDispositiviNO.HasValue Then c += 1
                End If
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Copies both groups whatever the first answer is, so switching that answer back later
            ' finds the other group's values still present.
            Dim dati As CompilazioneSezione74_2_2_1 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_2_1))

            FormazioneGasEsplosioni = dati.FormazioneGasEsplosioni
            AtmosfereEsplosive = dati.AtmosfereEsplosive
            ZonePericolose = dati.ZonePericolose
            ApparecchiDlgs85 = dati.ApparecchiDlgs85
            InstallazioneDispositiviSI = dati.InstallazioneDispositiviSI
            DistanzeSicurezza = dati.DistanzeSicurezza
            InstallazioneDispositiviNO = dati.InstallazioneDispositiviNO
        End Sub


#Region "Campi"

        <JsonMemberName("a")>
        Public Property FormazioneGasEsplosioni As Boolean?

        <JsonMemberName("b")>
        Public Property AtmosfereEsplosive As Boolean?

        <JsonMemberName("c")>
        Public Property ZonePericolose As Boolean?

        <JsonMemberName("d")>
        Public Property ApparecchiDlgs85 As Boolean?

        <JsonMemberName("e")>
        Public Property InstallazioneDispositiviSI As Boolean?


        <JsonMemberName("f")>
        Public Property DistanzeSicurezza As Boolean?

        <JsonMemberName("g")>
        Public Property InstallazioneDispositiviNO As Boolean?

#End Region
    End Class
End Namespace

' Stores a yes/no answer on LuoghiAffollati plus two follow-ups that apply only when it is True,
' and reports the applicable and filled field counts for completion. FromJSON reloads all three
' from text keyed by single letters.
Imports LOGICAL_Strumenti
Imports Jayrock.Json.Conversion

Namespace Antincendio
    Public Class CompilazioneSezione74_2_2_2
        Inherits CompilazioneSezione

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim c As UInteger
                c = 1
                ' A null or False answer leaves 1; True gives 3.
                If LuoghiAffollati Then c += 2
                Return c
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger
                c = 0
                If LuoghiAffollati.HasValue Then c += 1
                ' Follow-ups count only when the first answer is True, matching the 3 in
                ' CountCampi; stale follow-up values are otherwise ignored.
                If LuoghiAffollati Then
                    If AtmosfereEsplosive.HasValue Then c += 1
                    If InstallazioneDispositivi.HasValue Then c += 1
                End If
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            Dim dati As CompilazioneSezione74_2_2_2 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_2_2))

            LuoghiAffollati = dati.LuoghiAffollati
            AtmosfereEsplosive = dati.AtmosfereEsplosive
            InstallazioneDispositivi = dati.InstallazioneDispositivi
        End Sub

#Region "Campi"

        <JsonMemberName("a")>
        Public Property LuoghiAffollati As Boolean?

        <JsonMemberName("b")>
        Public Property AtmosfereEsplosive As Boolean?

        <JsonMemberName("c")>
        Public Property InstallazioneDispositivi As Boolean?

#End Region

    End Class
End Namespace

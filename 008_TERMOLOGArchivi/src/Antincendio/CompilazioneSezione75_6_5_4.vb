' Holds one nullable answer, AccessoPubblico, serialized under the JSON key a. CountCampi always
' returns 1 and CountCampiCompilati always returns 0, whatever the answer holds.
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_5_4
    Inherits CompilazioneSezione

    <JsonMemberName("a")> Public Property AccessoPubblico As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get

            Dim count As UInteger = 1

            Return count

        End Get
    End Property
    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get

            Dim count As UInteger = 0

            Return count

        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)

        ' There is no Try and no old-layout fallback here, so any deserialization or cast
        ' exception reaches the caller.
        Dim compilazione = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_4)), CompilazioneSezione75_6_5_4)
        AccessoPubblico = compilazione.AccessoPubblico

    End Sub

End Class
End Namespace

' One nullable answer, ObblighiManutenzione, saved under JSON name a. The section always has
' exactly one field, counted as filled once the answer is not Nothing, and FromJSON copies it from
' a freshly deserialized instance.
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility
Namespace Antincendio
Public Class CompilazioneSezione74_2_3_8
    Inherits CompilazioneSezione

    <JsonMemberName("a")>
    Public Property ObblighiManutenzione As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Return 1
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim count As UInteger = 0
            If ObblighiManutenzione IsNot Nothing Then count += 1
            Return count
        End Get
    End Property

    Public Overrides Sub FromJSON(jsonString As String)
        Dim copia = CType(Json.Json.Deserialize(jsonString, GetType(CompilazioneSezione74_2_3_8)), CompilazioneSezione74_2_3_8)
        ObblighiManutenzione = copia.ObblighiManutenzione
    End Sub
End Class
End Namespace

' Two nullable yes/no answers under JSON names a and b. Both fields always apply, and each one not
' Nothing counts as filled. FromJSON reloads both by copying from a freshly deserialized instance.
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility
Namespace Antincendio
Public Class CompilazioneSezione74_2_3_6
    Inherits CompilazioneSezione

    <JsonMemberName("a")>
    Public Property Conforme As Boolean?

    <JsonMemberName("b")>
    Public Property PosizioneValvola As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Return 2
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim count As UInteger = 0
            If Conforme IsNot Nothing Then count += 1
            If PosizioneValvola IsNot Nothing Then count += 1
            Return count
        End Get
    End Property

    Public Overrides Sub FromJSON(jsonString As String)
        Dim copia = CType(Json.Json.Deserialize(jsonString, GetType(CompilazioneSezione74_2_3_6)), CompilazioneSezione74_2_3_6)
        Conforme = copia.Conforme
        PosizioneValvola = copia.PosizioneValvola
    End Sub
End Class
End Namespace

Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_5_1
    Inherits CompilazioneSezione

    '     SEZIONE :
    ' 
    ' 75.6.5.1
    ' 

    ' DOMANDA :
    ' 
    ' C3 - Prestazioni dei materiali costituenti le coperture (EI, REI) o
    ' C1 - Presenza strutture portanti

    ' RISPOSTA :
    ' 
    <JsonMemberName("a")>
    Public Property Prestazione As TIPO_PRESTAZIONE_MATERIALI?
    <JsonMemberName("b")>
    Public Property StrutturePortanti As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim count As UInteger = 2
            Return count
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim count As UInteger = 1
            If Prestazione IsNot Nothing Then count += 1
            Return count
        End Get
    End Property

    Public Overrides Sub FromJSON(Json As String)
        ' Deserializes into a separate instance, then copies both values across, so this object is
        ' updated in place rather than replaced.
        Dim def As CompilazioneSezione75_6_5_1 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(Json, GetType(CompilazioneSezione75_6_5_1)), CompilazioneSezione75_6_5_1)
        Prestazione = def.Prestazione
        StrutturePortanti = def.StrutturePortanti
    End Sub

End Class
End Namespace

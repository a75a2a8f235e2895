' Stores a single optional elevation value for one form section. The completion count is 1 once a
' value is present, out of a fixed total of 1. FromJSON refreshes the value from JSON key "a".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>NO CONDIZIONI ESTERNE AI GAS</summary>
    Public Class CompilazioneSezione74_3_2_2
        Inherits CompilazioneSezione

        ''' <summary>Quota occupata meno di -5 m</summary>
        <JsonMemberName("a")>
        Public Property Quota As Single?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                ' Any stored number counts as filled, including 0 and negative elevations; only
                ' Nothing leaves the field empty.
                If Quota.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' The JSON is read into a separate instance, and only Quota is copied onto Me.
            Dim d As CompilazioneSezione74_3_2_2 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_2_2)), Object)
            Me.Quota = d.Quota
        End Sub

    End Class

End Namespace

' Stores one optional yes/no answer on gas detection for this section. The total is fixed at 1,
' and the field is filled once the answer is set. FromJSON reloads it from JSON key "a".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>ADDOSSATE</summary>
    Public Class CompilazioneSezione74_3_3_2_1
        Inherits CompilazioneSezione

        ''' <summary>Rilevazione di gas</summary>
        <JsonMemberName("a")>
        Public Property RilevazioneGas As Boolean?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                ' A False answer counts as filled; only Nothing leaves the field empty.
                If RilevazioneGas.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' The JSON is read into a separate instance, and RilevazioneGas is then copied onto
            ' Me.
            Dim d As CompilazioneSezione74_3_3_2_1 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_2_1)), Object)
            Me.RilevazioneGas = d.RilevazioneGas
        End Sub

    End Class

End Namespace

' Pairs an optional yes/no answer (Classe) with an optional height in metres for one form section.
' CountCampi is fixed at 2 and CountCampiCompilati counts the non-Nothing values. FromJSON copies
' both values from JSON keys "a" and "b".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>NO CONDIZIONI ESTERNE AI GAS</summary>
    Public Class CompilazioneSezione74_3_2_3
        Inherits CompilazioneSezione

        ''' <summary>Locale ubicato al di sopra del piano terreno</summary>
        <JsonMemberName("a")>
        Public Property Classe As Boolean?

        ''' <summary>Altezza in metri</summary>
        <JsonMemberName("b")>
        Public Property Altezza As Single?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 2
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                ' A False answer still counts as filled; a height of 0 also counts.
                If Classe.HasValue Then
                    count += 1
                End If
                If Altezza.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' The JSON is read into a separate instance, and both properties are then copied onto
            ' Me, so this object is updated in place.
            Dim d As CompilazioneSezione74_3_2_3 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_2_3)), Object)
            Me.Classe = d.Classe
            Me.Altezza = d.Altezza
        End Sub

    End Class

End Namespace

' Holds two optional yes/no answers for one form section and reports how complete the section is.
' CountCampi is the fixed total of 2 fields. CountCampiCompilati counts the answers that are not
' Nothing. FromJSON reloads both answers from a JSON string whose members use the one-letter keys
' "a" and "b".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>NO CONDIZIONI ESTERNE AI GAS</summary>
    Public Class CompilazioneSezione74_3_2_1
        Inherits CompilazioneSezione

        ''' <summary>Aperture in locale esclusivamente destinato al servizio</summary>
        <JsonMemberName("a")>
        Public Property LocaleEsclusivo As Boolean?

        ''' <summary>Locale contenente solo apparecchi complementari a gas</summary>
        <JsonMemberName("b")>
        Public Property ApparecchiComplementari As Boolean?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 2
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                ' A field counts as filled when it has any value, so an answer of False counts
                ' just like True; only Nothing leaves it empty.
                If LocaleEsclusivo.HasValue Then
                    count += 1
                End If
                If ApparecchiComplementari.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' The JSON is read into a separate instance, and its fields are then copied onto Me,
            ' so this object keeps its identity and anyone holding it sees the new values.
            Dim d As CompilazioneSezione74_3_2_1 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_2_1)), Object)
            Me.LocaleEsclusivo = d.LocaleEsclusivo
            Me.ApparecchiComplementari = d.ApparecchiComplementari
        End Sub

    End Class

End Namespace

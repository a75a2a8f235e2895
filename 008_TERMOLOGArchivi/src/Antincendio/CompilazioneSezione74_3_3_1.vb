' Stores one optional yes/no answer about openings in a room used only for the service. The
' section has a fixed total of 1 field, which is filled once the answer is set. FromJSON reloads
' the answer from JSON key "a".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>STAZIONE DI POMPAGGIO O INSTALLAZIONI SINGOLE</summary>
    Public Class CompilazioneSezione74_3_3_1
        Inherits CompilazioneSezione

        ''' <summary>Aperture in locale esclusivamente destinato al servizio</summary>
        <JsonMemberName("a")>
        Public Property LocaleEsclusivo As Boolean?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                ' False counts as an answer; only Nothing leaves the field unfilled.
                If LocaleEsclusivo.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' The JSON is read into a separate instance, and its value is copied onto Me, so this
            ' object is updated in place.
            Dim d As CompilazioneSezione74_3_3_1 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_1)), Object)
            Me.LocaleEsclusivo = d.LocaleEsclusivo
        End Sub

    End Class

End Namespace

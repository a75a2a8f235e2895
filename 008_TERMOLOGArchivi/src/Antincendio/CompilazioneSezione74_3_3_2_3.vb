' Stores three optional values: whether the openings are in a room used only for the service,
' whether a fail-safe safety solenoid valve is present, and the maximum operating pressure. Each
' field is counted on its own against a fixed total of 3, and FromJSON reloads all three from JSON
' keys "a" to "c".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>ADDOSSATE</summary>
    Public Class CompilazioneSezione74_3_3_2_3
        Inherits CompilazioneSezione

        ''' <summary>Aperture in locale esclusivamente destinato al servizio</summary>
        <JsonMemberName("a")>
        Public Property ApertureEsclusive As Boolean?

        ''' <summary>Presenza di elettrovalvola di sicurezza con fail-safe</summary>
        <JsonMemberName("b")>
        Public Property Elettrovalvola As Boolean?

        ''' <summary>Pressione max d'esercizio</summary>
        <JsonMemberName("c")>
        Public Property Pressione As Single?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 3
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                ' Only HasValue decides, so False answers and a pressure of 0 still count as
                ' filled.
                If ApertureEsclusive.HasValue Then
                    count += 1
                End If
                If Elettrovalvola.HasValue Then
                    count += 1
                End If
                If Pressione.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' The JSON is read into a separate instance, and the three values are copied onto Me,
            ' so this object is updated in place.
            Dim d As CompilazioneSezione74_3_3_2_3 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_2_3)), Object)
            Me.ApertureEsclusive = d.ApertureEsclusive
            Me.Elettrovalvola = d.Elettrovalvola
            Me.Pressione = d.Pressione
        End Sub

    End Class

End Namespace

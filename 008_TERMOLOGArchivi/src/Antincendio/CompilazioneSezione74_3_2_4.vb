' Describes the outer walls, gas detection, the position of the exhaust outlets and the
' air-permeable surface for one form section. The section has four independent optional fields, so
' CountCampi is fixed at 4 and CountCampiCompilati counts each field that is not Nothing.
' Ubicazione uses the inherited TIPO_UBICAZIONE_ESTERNO enum. FromJSON copies every field from
' JSON keys "a" to "d".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>PRESENZA DI CONDENSATORI DI VAPORE A GAS</summary>
    Public Class CompilazioneSezione74_3_2_4
        Inherits CompilazioneSezione

        ''' <summary>Pareti esterne permeabili all'aria</summary>
        <JsonMemberName("a")>
        Public Property ParetiEsterne As Boolean?

        ''' <summary>Rilevazione di gas</summary>
        <JsonMemberName("b")>
        Public Property RilevazioneGas As Boolean?

        ''' <summary>Ubicazione degli scarichi</summary>
        <JsonMemberName("c")>
        Public Property Ubicazione As CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO?

        ''' <summary>Superficie comunicante con l’esterno permeabile all’aria</summary>
        <JsonMemberName("d")>
        Public Property Superficie As Single?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                ' No field depends on another, so the total stays 4 however the yes/no answers are
                ' set.
                Return 4
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                ' Only HasValue is tested, so False answers and a Superficie of 0 still count as
                ' filled. For example, ParetiEsterne = False with the other three fields Nothing
                ' gives 1 of 4.
                If ParetiEsterne.HasValue Then
                    count += 1
                End If
                If RilevazioneGas.HasValue Then
                    count += 1
                End If
                If Ubicazione.HasValue Then
                    count += 1
                End If
                If Superficie.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' The JSON is read into a separate instance, and the four values are copied onto Me,
            ' which replaces every field, including any field that the JSON leaves empty.
            Dim d As CompilazioneSezione74_3_2_4 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_2_4)), Object)
            Me.ParetiEsterne = d.ParetiEsterne
            Me.RilevazioneGas = d.RilevazioneGas
            Me.Ubicazione = d.Ubicazione
            Me.Superficie = d.Superficie
        End Sub

    End Class

End Namespace

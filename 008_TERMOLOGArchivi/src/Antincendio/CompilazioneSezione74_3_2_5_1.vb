' Describes a door or opening: its opening direction, its height and width, and a yes/no class
' answer. Height and width are counted only when the direction is TIPO_SENSO_APERTURA.Esterno, so
' both CountCampi and CountCampiCompilati depend on Senso. FromJSON still loads all four values
' from JSON keys "a" to "d", whatever the direction is.
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>PRESENZA DI CONDENSATORI DI VAPORE A GAS</summary>
    Public Class CompilazioneSezione74_3_2_5_1
        Inherits CompilazioneSezione

        ''' <summary>Senso di apertura</summary>
        <JsonMemberName("a")>
        Public Property Senso As CompilazioneSezione.TIPO_SENSO_APERTURA?

        ''' <summary>Altezza in metri</summary>
        <JsonMemberName("b")>
        Public Property Altezza As Single?

        ''' <summary>Larghezza in metri</summary>
        <JsonMemberName("c")>
        Public Property Larghezza As Single?

        ''' <summary>Classe secondo DM 16-2-82</summary>
        <JsonMemberName("d")>
        Public Property Classe As Boolean?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get

                ' Senso and Classe always make up the base of 2. An Esterno opening adds Altezza
                ' and Larghezza: Esterno gives 4, and any other direction or no direction gives 2.
                Dim count As UInteger = 2

                If Me.Senso.HasValue AndAlso Me.Senso.Value = CompilazioneSezione.TIPO_SENSO_APERTURA.Esterno Then
                    count += 2
                End If

                Return count

            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                If Senso.HasValue Then
                    count += 1
                End If

                ' This test must stay the same as the one in CountCampi. Dimensions entered for a
                ' non-Esterno opening are then ignored, so with Senso set to another value and all
                ' four fields set, the result is 2 out of 2 and not 4 out of 2.
                If Me.Senso.HasValue AndAlso Me.Senso.Value = CompilazioneSezione.TIPO_SENSO_APERTURA.Esterno Then

                    If Altezza.HasValue Then
                        count += 1
                    End If
                    If Larghezza.HasValue Then
                        count += 1
                    End If

                End If

                If Classe.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Altezza and Larghezza are copied even when Senso is not Esterno; they are simply
            ' left out of the counts.
            Dim d As CompilazioneSezione74_3_2_5_1 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_2_5_1)), Object)
            Me.Senso = d.Senso
            Me.Classe = d.Classe
            Me.Altezza = d.Altezza
            Me.Larghezza = d.Larghezza
        End Sub

    End Class

End Namespace

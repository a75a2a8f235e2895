' Records what kind of room borders the installation and, when there is one, its perimeter, its
' length and the maximum operating pressure. The three measurements apply only when LocaliContigui
' holds a value other than Nessuno, so both counts depend on that choice. FromJSON still loads all
' four values from JSON keys "a" to "d".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>ADDOSSATE</summary>
    Public Class CompilazioneSezione74_3_3_2_2
        Inherits CompilazioneSezione

#Region " ENUM "

        ''' <summary>
        ''' Nessuno must stay the first member, which gives it the value 0. The counts below treat 0
        ''' as "no adjacent room" and every other value as an adjacent room.
        ''' </summary>
        Public Enum TIPO_LOCALI_CONTIGUI
            <ComponentModel.Description("Nessuno")> Nessuno
            <ComponentModel.Description("Locali di pubblico spettacolo")> Pubblico
            <ComponentModel.Description("Ambienti soggetti ad affollamento superiore a 0,4 pers/mq")> Affollamento
            <ComponentModel.Description("Sistemi di vie di uscita")> Uscita
        End Enum

#End Region

        ''' <summary>Adiacenza a locali</summary>
        <JsonMemberName("a")>
        Public Property LocaliContigui As TIPO_LOCALI_CONTIGUI?

        ''' <summary>Perimetro in metri</summary>
        <JsonMemberName("b")>
        Public Property Perimetro As Single?

        ''' <summary>Lunghezza in metri</summary>
        <JsonMemberName("c")>
        Public Property Lunghezza As Single?

        ''' <summary>Pressione max d'esercizio</summary>
        <JsonMemberName("d")>
        Public Property Pressione As Single?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get

                ' The enum value is converted to Boolean, so Nessuno (0) is False and every other
                ' choice is True. Pubblico gives 1 + 3 = 4 fields, while Nessuno or no choice
                ' gives 1.
                Dim count As UInteger = 1

                If Me.LocaliContigui.HasValue AndAlso Me.LocaliContigui.Value Then
                    count += 3
                End If

                Return count

            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                ' Choosing Nessuno still counts as filling the first field, because only HasValue
                ' is tested here.
                If Me.LocaliContigui.HasValue Then
                    count += 1
                End If

                ' This uses the same test as CountCampi. Perimetro, Lunghezza and Pressione
                ' therefore count only when an adjacent room is chosen, which keeps the filled
                ' count within the total; with Nessuno and all three measurements set, the result
                ' is 1 of 1.
                If Me.LocaliContigui.HasValue AndAlso Me.LocaliContigui.Value Then

                    If Perimetro.HasValue Then
                        count += 1
                    End If
                    If Lunghezza.HasValue Then
                        count += 1
                    End If
                    If Pressione.HasValue Then
                        count += 1
                    End If

                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' The measurements are copied even when LocaliContigui is Nessuno; the counts simply
            ' ignore them in that case.
            Dim d As CompilazioneSezione74_3_3_2_2 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_2_2)), Object)
            Me.LocaliContigui = d.LocaliContigui
            Me.Perimetro = d.Perimetro
            Me.Lunghezza = d.Lunghezza
            Me.Pressione = d.Pressione
        End Sub

    End Class

End Namespace

' Stores the elevation, the room perimeter and the length of the addossata for one form section.
' Two read-only checks are derived from these values: whether the length falls between 10% and 15%
' of the perimeter, and whether the elevation lies between -5 and -10 m. The completion counts
' cover only the three stored values, and FromJSON reloads them from JSON keys "a" to "c".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>ADDOSSATE</summary>
    Public Class CompilazioneSezione74_3_3_2
        Inherits CompilazioneSezione

        ''' <summary>Quota occupata meno di -5 m</summary>
        <JsonMemberName("a")>
        Public Property Quota As Single?

        ''' <summary>Perimetro locale</summary>
        <JsonMemberName("b")>
        Public Property Perimetro As Single?

        ''' <summary>Lunghezza dell'addossata</summary>
        <JsonMemberName("c")>
        Public Property Lunghezza As Single?

        ''' <summary>
        ''' Both bounds are strict. A perimeter of 40 gives limits of 4 and 6, so a length of 5 is
        ''' True, while a length of 4 or 6 is False.
        ''' </summary>
        Public ReadOnly Property Parete_10_15_Perimetro As Boolean
            Get

                ' Nothing returned from a Boolean property becomes False, so a missing perimeter
                ' or length reads the same as a length outside the range.
                If Not Me.Perimetro.HasValue OrElse Not Me.Lunghezza.HasValue Then
                    Return Nothing
                End If

                Dim p As Single = Me.Perimetro.Value
                Dim l As Single = Me.Lunghezza.Value

                Return l > p * 0.1 AndAlso l < p * 0.15

            End Get
        End Property

        ''' <summary>
        ''' Both bounds are strict: -7 gives True, while exactly -5 or -10 gives False.
        ''' </summary>
        Public ReadOnly Property Quota_meno_5_10 As Boolean
            Get

                ' As above, a missing quota makes this property read False.
                If Not Me.Quota.HasValue Then
                    Return Nothing
                End If

                Dim q As Single = Me.Quota.Value

                Return q < -5 AndAlso q > -10

            End Get
        End Property

        ''' <summary>
        ''' The two derived checks are not fields, so only Quota, Perimetro and Lunghezza make up
        ''' the total of 3.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 3
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                If Quota.HasValue Then
                    count += 1
                End If
                If Perimetro.HasValue Then
                    count += 1
                End If
                If Lunghezza.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Only the stored values are copied. The derived checks are recomputed on each read,
            ' so they follow the new values at once.
            Dim d As CompilazioneSezione74_3_3_2 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_2)), Object)
            Me.Quota = d.Quota
            Me.Perimetro = d.Perimetro
            Me.Lunghezza = d.Lunghezza
        End Sub

    End Class

End Namespace

' Records how a room is separated from its adjacent walls and its shared walls. Each of the two
' wall kinds has a wall type taken from TIPO_PARETE and a fire-resistance rating taken from the
' inherited TIPO_REI enum, which gives four optional fields in all. CountCampi is fixed at 4
' whatever answers are chosen, so a rating counts toward the total even when the matching wall is
' Assente. FromJSON copies all four fields from JSON keys "a" to "d".
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio

    ''' <summary>NO CONDIZIONI ESTERNE AI GAS</summary>
    Public Class CompilazioneSezione74_3_2_3_1
        Inherits CompilazioneSezione

#Region " ENUM "

        ''' <summary>
        ''' The first three members get the values 0, 1 and 2 from their position, so inserting a
        ''' member before them would change their numeric values.
        ''' </summary>
        Public Enum TIPO_PARETE
            <ComponentModel.Description("Assente")> Assente
            <ComponentModel.Description("Priva di aperture")> NoAperture
            <ComponentModel.Description("Con aperture")> Aperture
            ' Named by the section forms of 007 (an earlier list), with their own new numbers.
            <System.ComponentModel.Browsable(False)> Incombustibile = 3
            ''' <summary>
            ''' Browsable(False) keeps these two members from being listed in browsable UI, although
            ''' they remain valid values that can be assigned or deserialized.
            ''' </summary>
            <System.ComponentModel.Browsable(False)> CLS = 4
        End Enum

#End Region

        ''' <summary>Pareti esterne adiacenti interamente compartimentate</summary>
        <JsonMemberName("a")>
        Public Property PareteAdiacente As TIPO_PARETE?

        ''' <summary>Resistenza al fuoco di separazione dalle pareti adiacenti</summary>
        <JsonMemberName("b")>
        Public Property REIAdiacente As CompilazioneSezione.TIPO_REI?

        ''' <summary>Pareti comuni</summary>
        <JsonMemberName("c")>
        Public Property PareteComune As TIPO_PARETE?

        ''' <summary>Resistenza al fuoco di separazione dalle pareti comuni</summary>
        <JsonMemberName("d")>
        Public Property REIComune As CompilazioneSezione.TIPO_REI?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 4
            End Get
        End Property

        ''' <summary>
        ''' Each of the four fields counts once it holds any value, so Assente counts as a filled
        ''' wall type.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim count As UInteger = 0

                If PareteAdiacente.HasValue Then
                    count += 1
                End If
                If REIAdiacente.HasValue Then
                    count += 1
                End If
                If PareteComune.HasValue Then
                    count += 1
                End If
                If REIComune.HasValue Then
                    count += 1
                End If

                Return count

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' All four values are copied from the deserialized instance, so a rating that is
            ' absent from the JSON overwrites any earlier rating on Me.
            Dim d As CompilazioneSezione74_3_2_3_1 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_2_3_1)), Object)
            Me.PareteAdiacente = d.PareteAdiacente
            Me.REIAdiacente = d.REIAdiacente
            Me.PareteComune = d.PareteComune
            Me.REIComune = d.REIComune
        End Sub

    End Class

End Namespace

' Holds one form section of seven nullable answers, where Nothing means unanswered; one is a
' Single and one is an enum choice. CountCampi and CountCampiCompilati give the fixed total and
' the number of answers set. FromJSON tries the current stored format first. If that throws, it
' converts the older format, turning its numeric height into a yes/no answer and clearing the
' answers that format lacks.
Option Explicit On
Option Compare Binary

Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility
Imports System.ComponentModel
Imports TERMOLOG.Strumenti

Namespace Antincendio

    Public Class CompilazioneSezione75_6_5_7
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property SuperficieAperture As Single?

        <JsonMemberName("b")>
        Public Property Realizzazione As TIPO_REALIZZAZIONE_APERTURE?

        ''' <summary>
        ''' SEa to SEe take 0 to 4 implicitly, and the hidden members continue from 5; the legacy
        ''' conversion in FromJSON depends on these numbers.
        ''' </summary>
        Public Enum TIPO_REALIZZAZIONE_APERTURE
            <Description("SEa")>
            SEa
            <Description("SEb")>
            SEb
            <Description("SEc")>
            SEc
            <Description("SEd")>
            SEd
            <Description("SEe")>
            SEe
            ' Named by the section forms of 007 (an earlier list), with their own new numbers.
            <System.ComponentModel.Browsable(False)> PerEsigenzeSpecifiche = 5
            <System.ComponentModel.Browsable(False)> NonDefinito = 6
        End Enum

        <JsonMemberName("c")>
        Public Property Roffset30 As Boolean?

        <JsonMemberName("d")>
        Public Property AltezzaLocali As Boolean?

        <JsonMemberName("e")>
        Public Property Roffset30Altezza As Boolean?

        <JsonMemberName("f")>
        Public Property SVOF As Boolean?

        <JsonMemberName("g")>
        Public Property BoxAuto As Boolean?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 7
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim i As UInteger = 0

                If Me.SuperficieAperture.HasValue Then i += 1
                If Me.Realizzazione.HasValue Then i += 1
                If Me.Roffset30.HasValue Then i += 1
                If Me.AltezzaLocali.HasValue Then i += 1
                If Me.Roffset30Altezza.HasValue Then i += 1
                If Me.SVOF.HasValue Then i += 1
                If Me.BoxAuto.HasValue Then i += 1

                Return i

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)

            ' Provo il nuovo
            Try
                ' Any exception here falls through to the legacy attempt, while success returns
                ' without reaching it.
                With DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_7)), CompilazioneSezione75_6_5_7)
                    Me.SuperficieAperture = .SuperficieAperture
                    Me.Realizzazione = .Realizzazione
                    Me.Roffset30 = .Roffset30
                    Me.AltezzaLocali = .AltezzaLocali
                    Me.Roffset30Altezza = .Roffset30Altezza
                    Me.SVOF = .SVOF
                    Me.BoxAuto = .BoxAuto
                End With
                Exit Sub
            Catch ex As Exception
            End Try

            ' Provo quello vecchio che convertiamo nel nuovo 

            Try

                Dim old As New CompilazioneSezione75_6_5_7_old
                old.FromJSON(json)

                Me.SuperficieAperture = old.SuperficieAperture

                ' CType converts by underlying number, so a legacy value of 5 becomes
                ' PerEsigenzeSpecifiche and 0 becomes SEa.
                Me.Realizzazione = CType(old.Realizzazione, TIPO_REALIZZAZIONE_APERTURE?)
                Me.Roffset30 = old.Roffset30
                ' The legacy height becomes True only within 3.5 to 5 inclusive: 4.2 gives True,
                ' 5.5 or 3 gives False, and a missing height stays unset.
                Me.AltezzaLocali = If(old.AltezzaLocali IsNot Nothing, old.AltezzaLocali >= 3.5 AndAlso old.AltezzaLocali <= 5, Nothing)
                ' These three answers have no legacy counterpart and are cleared, so a converted
                ' section reports at most 4 of 7 answers set.
                Me.Roffset30Altezza = Nothing
                Me.SVOF = Nothing

                Me.BoxAuto = Nothing

            Catch ex As Exception
            End Try

        End Sub

    End Class

End Namespace

' Holds one form section of six nullable answers, where Nothing means unanswered, and two of them
' are choices from enums declared here. CountCampi and CountCampiCompilati report the fixed total
' and how many answers are set. FromJSON replaces all six from the stored text in a single format.
Option Explicit On
Option Compare Binary

Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility
Imports System.ComponentModel
Imports TERMOLOG.Strumenti

Namespace Antincendio

    Public Class CompilazioneSezione75_6_5_6
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property Prestazione As TIPO_PRESTAZIONE_CONTROLLO?

        <JsonMemberName("b")>
        Public Property Pericolosita As TIPO_PERICOLOSITA?

        ''' <summary>
        ''' Members without an explicit value take 0 to 3 in declaration order, and the hidden
        ''' members continue the sequence from 4. Inserting a member before Tre would renumber the
        ''' members after it.
        ''' </summary>
        Public Enum TIPO_PERICOLOSITA
            <Description("Nessuno")>
            Nessuno
            <Description("1")>
            Uno
            <Description("2")>
            Due
            <Description("3")>
            Tre
            ' Named by the section forms of 007 (an earlier list), with their own new numbers.
            <System.ComponentModel.Browsable(False)> pElevata = 4
            <System.ComponentModel.Browsable(False)> pMedia = 5
            <System.ComponentModel.Browsable(False)> pLieve = 6
        End Enum

        <JsonMemberName("c")>
        Public Property ProtezioneEsterna As Boolean?
        <JsonMemberName("d")>
        Public Property Sprinkler12845 As Boolean?

        <JsonMemberName("e")>
        Public Property Alimentazione12845 As TIPO_ALIMENTAZIONE?

        ''' <summary>
        ''' The same numbering rule applies: Promiscuo, Singola and Superiore are 0 to 2, and the
        ''' hidden members follow as 3 and 4.
        ''' </summary>
        Public Enum TIPO_ALIMENTAZIONE
            <Description("Alimentazione di tipo promiscuo")>
            Promiscuo
            <Description("Alimentazione singola")>
            Singola
            <Description("Alimentazione singola superiore")>
            Superiore
            ' Named by the section forms of 007 (an earlier list), with their own new numbers.
            <System.ComponentModel.Browsable(False)> assTOTALITARIA = 3
            <System.ComponentModel.Browsable(False)> assConforme_12845 = 4
        End Enum

        <JsonMemberName("f")>
        Public Property Verifica10779 As Boolean?

        ''' <summary>
        ''' Must match the six properties counted in CountCampiCompilati.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 6
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                Dim i As UInteger = 0

                If Me.Prestazione.HasValue Then i += 1
                If Me.Pericolosita.HasValue Then i += 1
                If Me.ProtezioneEsterna.HasValue Then i += 1
                If Me.Sprinkler12845.HasValue Then i += 1
                If Me.Alimentazione12845.HasValue Then i += 1
                If Me.Verifica10779.HasValue Then i += 1

                Return i

            End Get
        End Property

        ''' <summary>
        ''' There is no Try block and no legacy fallback here, so a deserialization failure reaches
        ''' the caller and leaves every property unchanged.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            With DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_6)), CompilazioneSezione75_6_5_6)
                Me.Prestazione = .Prestazione
                Me.Pericolosita = .Pericolosita
                Me.ProtezioneEsterna = .ProtezioneEsterna
                Me.Sprinkler12845 = .Sprinkler12845
                Me.Alimentazione12845 = .Alimentazione12845
                Me.Verifica10779 = .Verifica10779
            End With
        End Sub

    End Class

End Namespace

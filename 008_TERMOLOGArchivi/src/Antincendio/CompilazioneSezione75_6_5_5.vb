' Holds one form section as sixteen nullable yes/no answers, where Nothing means the question is
' unanswered. CountCampi gives the fixed total and CountCampiCompilati counts the answers that are
' set. FromJSON first reads the current stored format and, if that throws, converts the older
' format, keeping only the three answers it shares with this one.
Option Explicit On
Option Compare Binary

Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility
Imports System.ComponentModel
Imports TERMOLOG.Strumenti

Namespace Antincendio

    Public Class CompilazioneSezione75_6_5_5
        Inherits CompilazioneSezione

        ''' <summary>
        ''' The short JSON keys are what the stored text holds, so renaming one stops existing data
        ''' from loading into that property; the letters run a to i and then l to r, with j and k
        ''' unused.
        ''' </summary>
        <JsonMemberName("a")>
        Public Property Fumo As Boolean?

        <JsonMemberName("b")>
        Public Property Fiamme As Boolean?

        <JsonMemberName("c")>
        Public Property Manutenzione As Boolean?

        <JsonMemberName("d")>
        Public Property Fluidi As Boolean?

        <JsonMemberName("e")>
        Public Property Miscele As Boolean?

        <JsonMemberName("f")>
        Public Property Serbatoi As Boolean?

        <JsonMemberName("g")>
        Public Property Perdite As Boolean?

        <JsonMemberName("h")>
        Public Property ParcamentoSostanze As Boolean?

        <JsonMemberName("i")>
        Public Property ParcamentoNum As Boolean?

        <JsonMemberName("l")>
        Public Property ParcamentoGPL As Boolean?

        <JsonMemberName("m")>
        Public Property ParcamentoGPL6m As Boolean?

        <JsonMemberName("n")>
        Public Property ParcamentoEndotermici As Boolean?

        <JsonMemberName("o")>
        Public Property PostiDistinti As Boolean?

        <JsonMemberName("p")>
        Public Property Ricarica As Boolean?

        <JsonMemberName("q")>
        Public Property Regolamento As Boolean?

        <JsonMemberName("r")>
        Public Property Cartelloni As Boolean?

        ''' <summary>
        ''' Must equal the number of properties checked in CountCampiCompilati, so adding an answer
        ''' means updating both.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 16
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get

                ' Counts each answer that has a value, whether True or False; for example Fumo =
                ' False and Cartelloni = True with the rest unset gives 2 of 16.
                Dim i As UInteger = 0

                If Fumo.HasValue Then i += 1
                If Fiamme.HasValue Then i += 1
                If Manutenzione.HasValue Then i += 1
                If Fluidi.HasValue Then i += 1
                If Miscele.HasValue Then i += 1
                If Serbatoi.HasValue Then i += 1
                If Perdite.HasValue Then i += 1
                If ParcamentoSostanze.HasValue Then i += 1
                If ParcamentoNum.HasValue Then i += 1
                If ParcamentoGPL.HasValue Then i += 1
                If ParcamentoGPL6m.HasValue Then i += 1
                If ParcamentoEndotermici.HasValue Then i += 1
                If PostiDistinti.HasValue Then i += 1
                If Ricarica.HasValue Then i += 1
                If Regolamento.HasValue Then i += 1
                If Cartelloni.HasValue Then i += 1

                Return i

            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)

            ' Provo il nuovo

            Try
                ' Any exception from deserializing or casting sends control to the legacy attempt
                ' below; on success every property is copied from the deserialized instance.
                With DirectCast(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_5)), CompilazioneSezione75_6_5_5)
                    Me.Fumo = .Fumo
                    Me.Fiamme = .Fiamme
                    Me.Manutenzione = .Manutenzione
                    Me.Fluidi = .Fluidi
                    Me.Miscele = .Miscele
                    Me.Serbatoi = .Serbatoi
                    Me.Perdite = .Perdite
                    Me.ParcamentoSostanze = .ParcamentoSostanze
                    Me.ParcamentoNum = .ParcamentoNum
                    Me.ParcamentoGPL = .ParcamentoGPL
                    Me.ParcamentoGPL6m = .ParcamentoGPL6m
                    Me.ParcamentoEndotermici = .ParcamentoEndotermici
                    Me.PostiDistinti = .PostiDistinti
                    Me.Ricarica = .Ricarica
                    Me.Regolamento = .Regolamento
                    Me.Cartelloni = .Cartelloni
                End With
                ' Skips the legacy attempt once the current format has been read.
                Exit Sub
            Catch ex As Exception
            End Try

            ' Provo quello vecchio che convertiamo nel nuovo 

            Try

                ' Only GPL, GPL6m and Segnaletica have counterparts, so the other thirteen answers
                ' are cleared and CountCampiCompilati afterwards is at most 3. If this path throws
                ' as well, the exception is swallowed before any property is assigned, and the
                ' object keeps its earlier values.
                Dim old As New CompilazioneSezione75_6_5_5_old
                old.FromJSON(json)

                Me.Fumo = Nothing
                Me.Fiamme = Nothing
                Me.Manutenzione = Nothing

                Me.Fluidi = Nothing
                Me.Miscele = Nothing
                Me.Serbatoi = Nothing
                Me.Perdite = Nothing

                Me.ParcamentoSostanze = Nothing
                Me.ParcamentoNum = Nothing
                Me.ParcamentoGPL = old.GPL
                Me.ParcamentoGPL6m = old.GPL6m
                Me.ParcamentoEndotermici = Nothing
                Me.PostiDistinti = Nothing

                Me.Ricarica = Nothing

                Me.Regolamento = Nothing
                Me.Cartelloni = old.Segnaletica

            Catch ex As Exception
            End Try

        End Sub

    End Class

End Namespace

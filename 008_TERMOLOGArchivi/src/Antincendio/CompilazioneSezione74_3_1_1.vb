' Records an installation location and related measures as nullable answers under one-letter JSON
' names. The chosen Luogo decides which fields apply: CountCampi sizes the section from it,
' CountCampiCompilati counts filled answers under the same gates, and FromJSON reloads all six
' properties.
Imports System.ComponentModel
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility
Namespace Antincendio
Public Class CompilazioneSezione74_3_1_1
    Inherits CompilazioneSezione

    <JsonMemberName("a")>
    Public Property Luogo As TIPO_LUOGO_INSTALLAZIONE?

    <JsonMemberName("b")>
    Public Property Descrizione As String

    <JsonMemberName("c")>
    Public Property REI As TIPO_REI?

    <JsonMemberName("d")>
    Public Property Classe As Boolean?

    <JsonMemberName("e")>
    Public Property Aperture As TIPO_APERTURE?

    <JsonMemberName("f")>
    Public Property Integrative As TIPO_MISURE_INTEGRATIVE?

    Public Enum TIPO_LUOGO_INSTALLAZIONE
        <Description("In adiacenza alle pareti")> Pareti
        <Description("In copertura")> Copertura
        <Description("Non in adiacenza alle pareti o in copertura")> Altro
    End Enum


    Public Enum TIPO_APERTURE
        <Description("Assenti")> Assenti
        <Description("Esterne alla zona limite")> Esterne
        <Description("Interne alla zona limite")> Interne
    End Enum

    Public Enum TIPO_MISURE_INTEGRATIVE
        <Description("Apparecchi distanti almeno 0,6 m dalle pareti degli edifici")> Distanti
        <Description("Interposizione di elemento costruttivo almeno REI/EI 120")> Interposizione
    End Enum

    ''' <summary>
    ''' Altro adds one field and Pareti adds two. Copertura or an unset Luogo adds none, because
    ''' comparing a Nothing Luogo yields Nothing, which If treats as False. So Pareti gives 5, Altro
    ''' 4 and Copertura 3.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim count As UInteger = 3
            If Luogo = TIPO_LUOGO_INSTALLAZIONE.Altro Then count += 1
            If Luogo = TIPO_LUOGO_INSTALLAZIONE.Pareti Then count += 2
            Return count
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            ' An empty Descrizione counts as unfilled, like Nothing. Example: Pareti with REI set,
            ' Classe Nothing, and Aperture and Integrative set gives 1+1+0+1+1 = 4 of 5.
            Dim count As UInteger = 0
            If Luogo IsNot Nothing Then count += 1
            ' The same gates as CountCampi: Descrizione counts only when Luogo is Altro, REI and
            ' Classe only when Luogo is Pareti. Aperture and Integrative count whatever the
            ' location.
            If Luogo = TIPO_LUOGO_INSTALLAZIONE.Altro AndAlso Not String.IsNullOrEmpty(Descrizione) Then count += 1
            If Luogo = TIPO_LUOGO_INSTALLAZIONE.Pareti Then
                If REI IsNot Nothing Then count += 1
                If Classe IsNot Nothing Then count += 1
            End If
            If Aperture IsNot Nothing Then count += 1
            If Integrative IsNot Nothing Then count += 1
            Return count
        End Get
    End Property

    ''' <summary>
    ''' Values for fields the current Luogo does not gate in are still copied, so a later change of
    ''' Luogo brings them back into the counts.
    ''' </summary>
    Public Overrides Sub FromJSON(jsonString As String)
        Dim copia = CType(Json.Json.Deserialize(jsonString, GetType(CompilazioneSezione74_3_1_1)), CompilazioneSezione74_3_1_1)
        Luogo = copia.Luogo
        Descrizione = copia.Descrizione
        REI = copia.REI
        Classe = copia.Classe
        Aperture = copia.Aperture
        Integrative = copia.Integrative
    End Sub
End Class
End Namespace

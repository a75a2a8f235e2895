' Records answers about equipment and extinguishers as nullable values under one-letter JSON
' names. ApparecchiLocale and Inferiore15 decide which extra fields apply, and both counts follow
' the same gates. FromJSON reloads all twelve properties from a JSON string.
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility
Namespace Antincendio
Public Class CompilazioneSezione74_2_3_5
    Inherits CompilazioneSezione

    <JsonMemberName("a")>
    Public Property ApparecchiLocale As Boolean?

    <JsonMemberName("b")>
    Public Property Carica As Single?

    <JsonMemberName("c")>
    Public Property CapacitaEstinguente As Boolean?

    <JsonMemberName("d")>
    Public Property PosizioneUscita As Boolean?

    <JsonMemberName("e")>
    Public Property Inferiore15 As Boolean?

    <JsonMemberName("f")>
    Public Property NumeroEstintori As Single?

    <JsonMemberName("g")>
    Public Property EstintoriBiossido As Boolean?

    <JsonMemberName("h")>
    Public Property SuperficieCottura As Single?

    <JsonMemberName("i")>
    Public Property Estintori5F As Single?

    <JsonMemberName("l")>
    Public Property Estintori25F As Single?

    <JsonMemberName("m")>
    Public Property Estintori40F As Single?

    <JsonMemberName("n")>
    Public Property Estintori75F As Single?

    ''' <summary>
    ''' A True ApparecchiLocale adds Carica and CapacitaEstinguente, and a False Inferiore15 adds
    ''' NumeroEstintori; Nothing adds none for either gate.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim count As UInteger = 9
            If ApparecchiLocale IsNot Nothing AndAlso ApparecchiLocale Then count += 2
            If Inferiore15 IsNot Nothing AndAlso Not Inferiore15 Then count += 1
            Return count
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            ' Starts at five: five fields count as filled whatever their values, so with every
            ' property Nothing the result is 5 of 9.
            Dim count As UInteger = 5
            If ApparecchiLocale IsNot Nothing Then count += 1
            If ApparecchiLocale IsNot Nothing AndAlso ApparecchiLocale Then
                If Carica IsNot Nothing Then count += 1
                If CapacitaEstinguente IsNot Nothing Then count += 1
            End If
            If PosizioneUscita IsNot Nothing Then count += 1
            If Inferiore15 IsNot Nothing Then count += 1
            ' The IsNot check comes first so an unanswered Inferiore15 never adds NumeroEstintori.
            ' Example: ApparecchiLocale True, Inferiore15 False and every field set give
            ' 5+1+2+1+1+1+1 = 12, equal to CountCampi's 9+2+1.
            If Inferiore15 IsNot Nothing AndAlso Not Inferiore15 Then
                If NumeroEstintori IsNot Nothing Then count += 1
            End If
            If EstintoriBiossido IsNot Nothing Then count += 1
            Return count
        End Get
    End Property

    ''' <summary>
    ''' Copies every property, including those neither count looks at, from a temporary deserialized
    ''' instance into this one.
    ''' </summary>
    Public Overrides Sub FromJSON(jsonString As String)
        Dim copia = CType(Json.Json.Deserialize(jsonString, GetType(CompilazioneSezione74_2_3_5)), CompilazioneSezione74_2_3_5)
        ApparecchiLocale = copia.ApparecchiLocale
        Carica = copia.Carica
        CapacitaEstinguente = copia.CapacitaEstinguente
        PosizioneUscita = copia.PosizioneUscita
        Inferiore15 = copia.Inferiore15
        NumeroEstintori = copia.NumeroEstintori
        EstintoriBiossido = copia.EstintoriBiossido
        SuperficieCottura = copia.SuperficieCottura
        Estintori5F = copia.Estintori5F
        Estintori25F = copia.Estintori25F
        Estintori40F = copia.Estintori40F
        Estintori75F = copia.Estintori75F
    End Sub
End Class
End Namespace

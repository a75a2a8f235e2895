Imports System.ComponentModel
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_5_7_old
    Inherits CompilazioneSezione
    Public Enum TIPO_PRESTAZIONE_FUMO_old
        <Description("I")> I
        <Description("II")> II
        <Description("III")> III
    End Enum
    Public Enum TIPO_APERTURA_SMALTIMENTO_old
        <Description("SE1")> SE1
        <Description("SE2")> SE2
        <Description("SE3")> SE3
        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> NonRichiesto = 3
        <System.ComponentModel.Browsable(False)> Diurno = 4
        <System.ComponentModel.Browsable(False)> Notturno = 5
    End Enum

    Public Enum TIPO_REALIZZAZIONE_APERTURE_old
        <Description("SEa")> SEa
        <Description("SEb")> SEb
        <Description("SEc")> SEc
        <Description("SEd")> SEd
        <Description("SEe")> SEe
        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> Camini = 5
    End Enum

    ' SEZIONE :
    ' 
    ' 75.6.5.7
    ' 

    ' DOMANDA :
    ' 
    ' Campo A
    ' stenditura per la resistenza al fumo
    ' Campo B 
    ' Altezza sulla linea di colmo delle aperture di smaltimento dei fumi
    ' Campo C
    ' altezza media dei locali serviti
    ' Campo D
    ' Tipo apertura di smaltimento dei fumi
    ' Campo E
    ' superficie minima delle aperture di smaltimento
    ' Campo F
    ' Realizzazione aperture
    '
    ' Campo G
    ' presenza di pattino d'offset < 20 mm
    '
    ' Campo H
    ' presenza di pattino d'offset compreso tra 20 e 30 mm
    '
    ' Campo I
    ' presenza di sistema di controllo del fumo
    '
    ' Campo L
    ' presenza di quadro di comando

    ' RISPOSTA :
    ' 
    <JsonMemberName("a")>
    Public Property PrestazioneFumo As TIPO_PRESTAZIONE_FUMO_old?
    ''' <summary>
    ''' JSON keys are single letters that follow the field letters above, with no j or k. Changing
    ''' one stops saved JSON from filling that property.
    ''' </summary>
    <JsonMemberName("b")>
    Public Property AltezzaTA As Single?
    <JsonMemberName("c")>
    Public Property AltezzaLocali As Single?
    <JsonMemberName("d")>
    Public Property Smaltimento As TIPO_APERTURA_SMALTIMENTO_old?
    <JsonMemberName("e")>
    Public Property SuperficieAperture As Single?
    <JsonMemberName("f")>
    Public Property Realizzazione As TIPO_REALIZZAZIONE_APERTURE_old?
    <JsonMemberName("g")>
    Public Property Roffset20 As Boolean?
    <JsonMemberName("h")>
    Public Property Roffset30 As Boolean?
    <JsonMemberName("i")>
    Public Property ControlloFumo As Boolean?
    <JsonMemberName("l")>
    Public Property QuadroComando As Boolean?
    ''' <summary>
    ''' Fields a to g and i always apply, which gives 8. Fields h and l are added only under the
    ''' conditions below, so the total is 8 to 10. For example, SEb with ControlloFumo True gives
    ''' 10.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim count As UInteger = 8
            ' SEa is the first member, so it is the value 0 tested here. SEa, SEb and SEc make
            ' field h (Roffset30) apply. SEa must stay first in the enum for this test to keep
            ' matching it.
            If (Realizzazione IsNot Nothing AndAlso (Realizzazione.Value = 0 OrElse Realizzazione.Value = TIPO_REALIZZAZIONE_APERTURE_old.SEb OrElse Realizzazione.Value = TIPO_REALIZZAZIONE_APERTURE_old.SEc)) Then
                ' count + Roffset30
                count += 1
            End If
            If ControlloFumo IsNot Nothing AndAlso ControlloFumo.Value Then
                ' count + QuadroComando
                count += 1
            End If

            Return count
        End Get
    End Property
    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim count As UInteger = 1
            If PrestazioneFumo IsNot Nothing Then count += 1
            If AltezzaLocali IsNot Nothing Then count += 1
            If Smaltimento IsNot Nothing Then count += 1
            If SuperficieAperture IsNot Nothing Then count += 1
            If Realizzazione IsNot Nothing Then count += 1
            If Roffset20 IsNot Nothing Then count += 1
            ' Same condition as in CountCampi, so an answer left in Roffset30 after switching to
            ' SEd or SEe is not counted.
            If (Realizzazione IsNot Nothing AndAlso (Realizzazione.Value = 0 OrElse Realizzazione.Value = TIPO_REALIZZAZIONE_APERTURE_old.SEb OrElse Realizzazione.Value = TIPO_REALIZZAZIONE_APERTURE_old.SEc)) Then
                If Roffset30 IsNot Nothing Then count += 1
            End If
            If ControlloFumo IsNot Nothing Then count += 1
            ' QuadroComando counts only while ControlloFumo is True, matching the extra field
            ' added in CountCampi.
            If ControlloFumo IsNot Nothing AndAlso ControlloFumo.Value Then
                If QuadroComando IsNot Nothing Then count += 1
            End If

            Return count
        End Get
    End Property

    ''' <summary>
    ''' Every answer is copied from the freshly deserialized instance, so a value the new instance
    ''' leaves as Nothing replaces the current one. A property added to the class needs its own line
    ''' here. If Deserialize returns Nothing, the first read of r throws.
    ''' </summary>
    Public Overrides Sub FromJSON(Json As String)
        Dim r As CompilazioneSezione75_6_5_7_old = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(Json, GetType(CompilazioneSezione75_6_5_7_old)), CompilazioneSezione75_6_5_7_old)
        PrestazioneFumo = r.PrestazioneFumo
        AltezzaTA = r.AltezzaTA
        AltezzaLocali = r.AltezzaLocali
        Smaltimento = r.Smaltimento
        SuperficieAperture = r.SuperficieAperture
        Realizzazione = r.Realizzazione
        Roffset20 = r.Roffset20
        Roffset30 = r.Roffset30
        ControlloFumo = r.ControlloFumo
        QuadroComando = r.QuadroComando
    End Sub
End Class
End Namespace

' Holds the answers to one section about garages. Which fields count toward completion depends on
' the chosen type. CountCampi and CountCampiCompilati both read Tipologia, so the total and the
' filled count rise together when it is Isolate. FromJSON deserializes into a separate instance of
' this class and copies all eight properties, keyed "a" to "h". The enums use implicit ordinals,
' so the load band is 0 to 8 from qfd_200 to qfd_oltre_2400 and the fire-resistance requirement is
' 0 to 8 from Nessuno to R240.
Imports System.ComponentModel
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_5_2_old
    Inherits CompilazioneSezione

#Region "ENUM"

    Public Enum TIPO_CARICO_old
        <Description("qf,d ≤ 200 MJ/mq")> qfd_200
        <Description("qf,d ≤ 300 MJ/mq")> qfd_300
        <Description("qf,d ≤ 450 MJ/mq")> qfd_450
        <Description("qf,d ≤ 600 MJ/mq")> qfd_600
        <Description("qf,d ≤ 900 MJ/mq")> qfd_900
        <Description("qf,d ≤ 1200 MJ/mq")> qfd_1200
        <Description("qf,d ≤ 1800 MJ/mq")> qfd_1800
        <Description("qf,d ≤ 2400 MJ/mq")> qfd_2400
        <Description("qf,d > 2400 MJ/mq")> qfd_oltre_2400
    End Enum

    Public Enum TIPO_REQUISITO_REI_old
        <Description("Nessun requisito")> Nessuno
        <Description("15")> R15
        <Description("30")> R30
        <Description("45")> R45
        <Description("60")> R60
        <Description("90")> R90
        <Description("120")> R120
        <Description("180")> R180
        <Description("240")> R240
    End Enum

    ''' <summary>
    ''' Fuori and Interrati take 0 and 1 implicitly, so the explicit 2 and 3 below follow on without
    ''' sharing a value.
    ''' </summary>
    Public Enum TIPO_COPARTIMENTI_old
        <Description("Fuori terra")> Fuori
        <Description("Interrati")> Interrati
        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> No = 2
        <System.ComponentModel.Browsable(False)> Si = 3
    End Enum

    Public Enum TIPO_AUTORIMESSE_old
        <Description("Autorimesse isolate")> Isolate
        <Description("Autorimesse aperte")> Aperte
        <Description("Autorimesse chiuse")> Chiuse
    End Enum

#End Region

    <JsonMemberName("a")>
    Public Property Tipologia As TIPO_AUTORIMESSE_old?

    <JsonMemberName("b")>
    Public Property Compartimenti As TIPO_COPARTIMENTI_old?

    <JsonMemberName("c")>
    Public Property CaricoNoto As Boolean?

    ''' <summary>
    ''' Carico holds a numeric load, while CaricoSpecifico holds one of the bands from
    ''' TIPO_CARICO_old.
    ''' </summary>
    <JsonMemberName("d")>
    Public Property Carico As Single?

    <JsonMemberName("e")>
    Public Property CaricoSpecifico As TIPO_CARICO_old?

    <JsonMemberName("f")>
    Public Property RequisitoREI As TIPO_REQUISITO_REI_old?

    <JsonMemberName("g")>
    Public Property Indipendenza As Boolean?

    <JsonMemberName("h")>
    Public Property Separata As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' The base total is 3. Isolate adds five more, for 8, and any other type or no type
            ' leaves it at 3.
            Dim out As UInteger = 3

            If Tipologia IsNot Nothing AndAlso Tipologia = TIPO_AUTORIMESSE_old.Isolate Then
                out += 5
            End If

            Return out
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            ' The count starts at 2 without checking any field, and Indipendenza and Separata are
            ' not examined. With Tipologia unset the result is 2 of 3. With Aperte it is 3 of 3.
            ' With Isolate and all five dependent fields set it is 8 of 8.
            Dim out As UInteger = 2

            If Tipologia IsNot Nothing Then
                out += 1

                ' The five dependent fields count only under Isolate, matching the five that
                ' CountCampi adds for that type.
                If Tipologia = TIPO_AUTORIMESSE_old.Isolate Then
                    If Compartimenti IsNot Nothing Then out += 1
                    If CaricoNoto IsNot Nothing Then out += 1
                    If Carico IsNot Nothing Then out += 1
                    If CaricoSpecifico IsNot Nothing Then out += 1
                    If RequisitoREI IsNot Nothing Then out += 1

                End If

            End If

            Return out
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        With CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_2_old)), CompilazioneSezione75_6_5_2_old)
            Tipologia = .Tipologia
            Compartimenti = .Compartimenti
            CaricoNoto = .CaricoNoto
            Carico = .Carico
            CaricoSpecifico = .CaricoSpecifico
            RequisitoREI = .RequisitoREI
            Indipendenza = .Indipendenza
            Separata = .Separata
        End With
    End Sub

End Class
End Namespace

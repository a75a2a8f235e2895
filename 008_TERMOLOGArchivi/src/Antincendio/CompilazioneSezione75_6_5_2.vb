' Holds the answers to a garage fire-safety section as nullable fields, which are written to JSON
' under the short keys a to g, and reports how many fields apply and how many are filled. Both
' counts hinge on Isolate: the five follow-up fields count only when it is explicitly False.
' FromJSON first reads the current layout into this instance. If that throws, it rereads the text
' through CompilazioneSezione75_6_5_2_old and splits that class's single garage-type choice into
' Isolate plus Tipologia. An exception during that second read is swallowed silently.
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_5_2
    Inherits CompilazioneSezione

    ''' <summary>
    ''' Null means unanswered. False opens the five follow-up fields, while True or null leaves only
    ''' the two base fields counted.
    ''' </summary>
    <JsonMemberName("a")> Public Property Isolate As Boolean?
    <JsonMemberName("b")> Public Property Tipologia As TIPO_AUTORIMESSE?
    <JsonMemberName("c")> Public Property AltezzaAntincendi As Boolean?
    <JsonMemberName("d")> Public Property CaricoNoto As Boolean?
    <JsonMemberName("e")> Public Property Carico As Single?
    <JsonMemberName("f")> Public Property CaricoSpecifico As TIPO_CARICO?
    <JsonMemberName("g")> Public Property RequisitoREI As TIPO_REQUISITO_REI?

    ''' <summary>
    ''' Aperte and Chiuse take the implicit values 0 and 1, so the hidden members below continue
    ''' from 2 without a clash.
    ''' </summary>
    Public Enum TIPO_AUTORIMESSE

        <ComponentModel.Description("Autorimesse aperte")> Aperte
        <ComponentModel.Description("Autorimesse chiuse")> Chiuse

        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> Strutture_interrate = 2
        <System.ComponentModel.Browsable(False)> Strutture_fuori_terra = 3
        <System.ComponentModel.Browsable(False)> automatizzata = 4
        <System.ComponentModel.Browsable(False)> semiautomatizzata = 5
    End Enum
    Public Enum TIPO_CARICO

        ''' <summary>
        ''' FromJSON converts old load values by their underlying number, so reordering these
        ''' members would change how stored old data reads.
        ''' </summary>
        <ComponentModel.Description("qf,d ≤ 200 MJ/mq")> qfd_200
        <ComponentModel.Description("qf,d ≤ 300 MJ/mq")> qfd_300
        <ComponentModel.Description("qf,d ≤ 450 MJ/mq")> qfd_450
        <ComponentModel.Description("qf,d ≤ 600 MJ/mq")> qfd_600
        <ComponentModel.Description("qf,d ≤ 900 MJ/mq")> qfd_900
        <ComponentModel.Description("qf,d ≤ 1200 MJ/mq")> qfd_1200
        <ComponentModel.Description("qf,d ≤ 1800 MJ/mq")> qfd_1800
        <ComponentModel.Description("qf,d ≤ 2400 MJ/mq")> qfd_2400
        <ComponentModel.Description("qf,d > 2400 MJ/mq")> qfd_oltre_2400

    End Enum
    Public Enum TIPO_REQUISITO_REI

        ''' <summary>
        ''' Old requirement values are also converted by number, so Nessuno must stay at 0 and the
        ''' order must stay as it is.
        ''' </summary>
        <ComponentModel.Description("Nessun requisito")> Nessuno
        <ComponentModel.Description("15")> R15
        <ComponentModel.Description("30")> R30
        <ComponentModel.Description("45")> R45
        <ComponentModel.Description("60")> R60
        <ComponentModel.Description("90")> R90
        <ComponentModel.Description("120")> R120
        <ComponentModel.Description("180")> R180
        <ComponentModel.Description("240")> R240

    End Enum

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get

            ' The two base answers always count. For example, Isolate = False gives 2 + 5 = 7, and
            ' Isolate null or True gives 2.
            Dim count As UInteger = 2

            If Me.Isolate.HasValue AndAlso Not Me.Isolate.Value Then count += 5

            Return count

        End Get
    End Property
    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get

            Dim count As UInteger = 0

            If (Me.Isolate.HasValue) Then count += 1
            If (Me.Tipologia.HasValue) Then count += 1

            ' Follow-up answers are counted only under the same condition that adds them to
            ' CountCampi, so the filled count can never exceed the total.
            If (Me.Isolate.HasValue AndAlso Not Me.Isolate.Value) Then

                If (Me.AltezzaAntincendi.HasValue) Then count += 1
                If (Me.CaricoNoto.HasValue) Then count += 1
                If (Me.Carico.HasValue) Then count += 1
                If (Me.CaricoSpecifico.HasValue) Then count += 1
                If (Me.RequisitoREI.HasValue) Then count += 1

            End If

            Return count

        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)

        Try

            ' If deserialization or the cast fails, control moves to the fallback reader below.
            Dim compilazione = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_2)), CompilazioneSezione75_6_5_2)

            ' The method fills this instance rather than returning a new one, so each value is
            ' copied across.
            Isolate = compilazione.Isolate
            Tipologia = compilazione.Tipologia
            AltezzaAntincendi = compilazione.AltezzaAntincendi
            CaricoNoto = compilazione.CaricoNoto
            Carico = compilazione.Carico
            CaricoSpecifico = compilazione.CaricoSpecifico
            RequisitoREI = compilazione.RequisitoREI

            ' Returning here skips the fallback once the current layout has been read.
            Return

        Catch ex As Exception
            ' Continua con il metodo precedente: la sezione corrisponde ad un vecchio formato

        End Try

        Try

            Dim compilazione As New CompilazioneSezione75_6_5_2_old
            compilazione.FromJSON(json)

            ' Both fields are cleared first, so an old record with no type leaves them null
            ' instead of keeping earlier values.
            Isolate = Nothing
            Tipologia = Nothing

            ' Any old type sets Isolate to False unless it is the old Isolate member. For example,
            ' old Chiuse gives Isolate = False with Tipologia = Chiuse, and old Isolate gives
            ' Isolate = True with Tipologia null.
            If compilazione.Tipologia.HasValue Then
                Isolate = False
                Select Case compilazione.Tipologia.Value
                    Case CompilazioneSezione75_6_5_2_old.TIPO_AUTORIMESSE_old.Isolate : Isolate = True
                    Case CompilazioneSezione75_6_5_2_old.TIPO_AUTORIMESSE_old.Aperte : Tipologia = CompilazioneSezione75_6_5_2.TIPO_AUTORIMESSE.Aperte
                    Case CompilazioneSezione75_6_5_2_old.TIPO_AUTORIMESSE_old.Chiuse : Tipologia = CompilazioneSezione75_6_5_2.TIPO_AUTORIMESSE.Chiuse
                End Select
            End If

            ' The old layout has no height answer, so this field stays unanswered.
            AltezzaAntincendi = Nothing
            CaricoNoto = compilazione.CaricoNoto
            Carico = compilazione.Carico
            ' The old value is cast to the new enum by its number, and null is kept as null.
            CaricoSpecifico = If(compilazione.CaricoSpecifico Is Nothing, Nothing, CType(compilazione.CaricoSpecifico, TIPO_CARICO?))
            RequisitoREI = If(compilazione.RequisitoREI Is Nothing, Nothing, CType(compilazione.RequisitoREI, TIPO_REQUISITO_REI?))

        Catch ex As Exception

        End Try

    End Sub

End Class
End Namespace

' Holds a section of ten yes/no answers, stored in JSON under the keys a to l, and reports how
' many fields apply and how many are filled. Follow-up questions open according to
' AttivitaPubblico, ComuncazioneFiltro and VieEsodoComuni, and both counts branch on those same
' answers. FromJSON tries the current layout and, if that throws, falls back to
' CompilazioneSezione75_6_5_3_old. The fallback keeps only the answers that have a counterpart
' there and nulls the rest.
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_5_3
    Inherits CompilazioneSezione

    <JsonMemberName("a")> Public Property CompartimentoDistinto As Boolean?
    <JsonMemberName("b")> Public Property ComunicazionePertinenze As Boolean?
    <JsonMemberName("c")> Public Property AttivitaPubblico As Boolean?
    <JsonMemberName("d")> Public Property ComuncazioneFiltro As Boolean?
    <JsonMemberName("e")> Public Property RequisitoSa As Boolean?
    <JsonMemberName("f")> Public Property ProvaFumo As Boolean?
    <JsonMemberName("g")> Public Property VieEsodoComuni As Boolean?
    <JsonMemberName("h")> Public Property PortaE30 As Boolean?
    <JsonMemberName("i")> Public Property VieEsodoFiltro As Boolean?
    <JsonMemberName("l")> Public Property VieEsodoFumo As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get

            ' The count starts from five base fields. For example, AttivitaPubblico = False,
            ' ComuncazioneFiltro = True and VieEsodoComuni = True give 5 + 1 + 1 + 2 = 9, and all
            ' null gives 5.
            Dim count As UInteger = 5

            If (Me.AttivitaPubblico.HasValue AndAlso Not Me.AttivitaPubblico.Value) Then

                If (Me.ComuncazioneFiltro.HasValue AndAlso Me.ComuncazioneFiltro.Value) Then count += 1
                ' This one is added whenever AttivitaPubblico is False, and it pairs with
                ' ProvaFumo in the filled count.
                count += 1

            End If

            If (Me.VieEsodoComuni.HasValue AndAlso Not Me.VieEsodoComuni.Value) Then count += 1
            ' True opens two fields (VieEsodoFiltro, VieEsodoFumo) and False opens one (PortaE30),
            ' so null adds nothing.
            If (Me.VieEsodoComuni.HasValue AndAlso Me.VieEsodoComuni.Value) Then count += 2

            Return count

        End Get
    End Property
    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get

            ' The count starts at 3 whether or not any field holds a value, so an empty record
            ' reports 3 filled out of 5.
            Dim count As UInteger = 3
            If (Me.AttivitaPubblico.HasValue) Then count += 1
            If (Me.AttivitaPubblico.HasValue AndAlso Not Me.AttivitaPubblico.Value) Then

                ' RequisitoSa counts only when ComuncazioneFiltro is True, which mirrors the
                ' conditional +1 in CountCampi.
                If (Me.ComuncazioneFiltro.HasValue AndAlso Me.ComuncazioneFiltro.Value) Then If (Me.RequisitoSa.HasValue) Then count += 1
                If (Me.ProvaFumo.HasValue) Then count += 1

            End If

            If (Me.VieEsodoComuni.HasValue) Then count += 1
            ' PortaE30 matches the single field that CountCampi adds when VieEsodoComuni is False.
            If (Me.VieEsodoComuni.HasValue AndAlso Not Me.VieEsodoComuni.Value) Then If (Me.PortaE30.HasValue) Then count += 1
            If (Me.VieEsodoComuni.HasValue AndAlso Me.VieEsodoComuni.Value) Then

                If (Me.VieEsodoFiltro.HasValue) Then count += 1
                If (Me.VieEsodoFumo.HasValue) Then count += 1

            End If

            Return count

        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)

        Try

            ' A failure here sends control to the old-layout reader, and Return prevents that
            ' reader from running after a successful read.
            Dim compilazione = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_5_3)), CompilazioneSezione75_6_5_3)

            CompartimentoDistinto = compilazione.CompartimentoDistinto
            ComunicazionePertinenze = compilazione.ComunicazionePertinenze
            AttivitaPubblico = compilazione.AttivitaPubblico
            ComuncazioneFiltro = compilazione.ComuncazioneFiltro
            RequisitoSa = compilazione.RequisitoSa
            ProvaFumo = compilazione.ProvaFumo
            VieEsodoComuni = compilazione.VieEsodoComuni
            PortaE30 = compilazione.PortaE30
            VieEsodoFiltro = compilazione.VieEsodoFiltro
            VieEsodoFumo = compilazione.VieEsodoFumo

            Return

        Catch ex As Exception
            ' Continua con il metodo precedente: la sezione corrisponde ad un vecchio formato

        End Try

        Try

            Dim compilazione As New CompilazioneSezione75_6_5_3_old
            compilazione.FromJSON(json)

            ' Fields that have no counterpart in the old layout are nulled, and the rest are
            ' copied as read.
            CompartimentoDistinto = Nothing
            ComunicazionePertinenze = Nothing
            AttivitaPubblico = Nothing
            ComuncazioneFiltro = compilazione.ComuncazioneFiltro
            RequisitoSa = compilazione.RequisitoSa
            ProvaFumo = Nothing
            VieEsodoComuni = compilazione.VieEsodoComuni
            PortaE30 = compilazione.PortaE30
            VieEsodoFiltro = Nothing
            VieEsodoFumo = compilazione.VieEsodoFumo

        Catch ex As Exception

        End Try

    End Sub

End Class
End Namespace

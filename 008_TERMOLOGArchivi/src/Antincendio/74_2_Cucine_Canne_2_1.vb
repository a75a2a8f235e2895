' Holds three related sets of answers for one form section. Each class stores nullable answers,
' and Nothing means the question is not yet answered. Each class reports how many answers its
' current state requires (CountCampi) and how many are filled (CountCampiCompilati), so a caller
' can compare the two to track completion. In the first class, a True for wall or floor
' installation adds two follow-up answers to both counts. FromJSON in each class parses a JSON
' string into a temporary object and copies every property onto the current instance.
Imports Jayrock.Json
Imports LOGICAL_Strumenti.Utility
Imports TERMOLOG.Archivi.Antincendio

Namespace Antincendio
    Public Class CompilazioneSezione74_2_1
        Inherits CompilazioneSezione

#Region "PARAMETRI"

        ''' <summary>
        ''' Serialized under the one-letter key "a", and the others follow with "b" to "h". Renaming
        ''' a property keeps the JSON shape, but changing a key stops JSON written with the old key
        ''' from filling that property.
        ''' </summary>
        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property NonEspostoUrti As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property PassaggioPerimetro As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("c")>
        Public Property InstallazioneParete As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("d")>
        Public Property InstallazionePavimento As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("e")>
        Public Property Raggiungibili As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("f")>
        Public Property EvitaFormazioneSaccheGas As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("g")>
        Public Property RaggiungibileConStrutture As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("h")>
        Public Property PianoSenzaAvvallamenti As Boolean?

#End Region

#Region "DI STATO"

        ''' <summary>
        ''' Number of required answers: always 6, plus 2 when either installation flag is True,
        ''' because that opens the Raggiungibili and EvitaFormazioneSaccheGas questions. A flag that
        ''' is Nothing or False adds nothing. For example, InstallazioneParete = False with
        ''' InstallazionePavimento = True gives 8.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim out As UInteger = 6

                If (InstallazioneParete.HasValue AndAlso InstallazioneParete.Value) OrElse
                    (InstallazionePavimento.HasValue AndAlso InstallazionePavimento.Value) Then
                    out += 2
                End If

                Return out
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                ' The tally starts at 1, so the five unconditional checks below can bring it to at
                ' most 6, the base of CountCampi. An instance with nothing set reports 1.
                Dim out As UInteger = 1

                If NonEspostoUrti.HasValue Then
                    out += 1
                End If

                If PassaggioPerimetro.HasValue Then
                    out += 1
                End If

                If InstallazioneParete.HasValue Then
                    out += 1
                End If

                If InstallazionePavimento.HasValue Then
                    out += 1
                End If

                ' Uses the same condition as CountCampi, so the two follow-up answers are counted
                ' only while they are also required. Values left on them after both flags turn
                ' False are not counted.
                If (InstallazioneParete.HasValue AndAlso InstallazioneParete.Value) OrElse
                    (InstallazionePavimento.HasValue AndAlso InstallazionePavimento.Value) Then
                    If Raggiungibili.HasValue Then
                        out += 1
                    End If

                    If EvitaFormazioneSaccheGas.HasValue Then
                        out += 1
                    End If
                End If

                If RaggiungibileConStrutture.HasValue Then
                    out += 1
                End If

                Return out
            End Get
        End Property

#End Region

        Public Overrides Sub FromJSON(json As String)
            ' Deserializes into a separate instance and then copies each property, so this object
            ' is updated in place rather than replaced. Every property is reassigned from the
            ' parsed object, so none of the previous values survives the call.
            Dim o As CompilazioneSezione74_2_1 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_1))

            Me.NonEspostoUrti = o.NonEspostoUrti
            Me.PassaggioPerimetro = o.PassaggioPerimetro
            Me.InstallazioneParete = o.InstallazioneParete
            Me.InstallazionePavimento = o.InstallazionePavimento
            Me.Raggiungibili = o.Raggiungibili
            Me.EvitaFormazioneSaccheGas = o.EvitaFormazioneSaccheGas
            Me.RaggiungibileConStrutture = o.RaggiungibileConStrutture
            Me.PianoSenzaAvvallamenti = o.PianoSenzaAvvallamenti
        End Sub

    End Class

    Public Class CompilazioneSezione74_2_1_1
        Inherits CompilazioneSezione

#Region "PARAMETRI"

        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property CostruitiPerEsterno As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property InstallazioneArmadio As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("c")>
        Public Property InstallazioneTettoia As Boolean?

#End Region

#Region "DI STATO"

        ''' <summary>
        ''' Fixed at 3 because none of these answers depends on another.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 3
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim out As UInteger = 0

                If CostruitiPerEsterno.HasValue Then
                    out += 1
                End If

                If InstallazioneArmadio.HasValue Then
                    out += 1
                End If

                If InstallazioneTettoia.HasValue Then
                    out += 1
                End If

                Return out
            End Get
        End Property

#End Region

        Public Overrides Sub FromJSON(json As String)
            ' Follows the same parse-then-copy pattern as the first class, limited to the three
            ' answers.
            Dim o As CompilazioneSezione74_2_1_1 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_1_1))

            Me.CostruitiPerEsterno = o.CostruitiPerEsterno
            Me.InstallazioneArmadio = o.InstallazioneArmadio
            Me.InstallazioneTettoia = o.InstallazioneTettoia
        End Sub

    End Class

    Public Class CompilazioneSezione74_2_1_1_1
        Inherits CompilazioneSezione

#Region "PARAMETRI"

        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property DistanzaDaAltro As Single?

#End Region

#Region "DI STATO"

        ''' <summary>
        ''' There is a single answer, so the section reads 1 of 1 once DistanzaDaAltro has any
        ''' value, including zero.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim out As UInteger = 0

                If DistanzaDaAltro.HasValue Then
                    out += 1
                End If

                Return out
            End Get
        End Property

#End Region

        Public Overrides Sub FromJSON(json As String)
            Dim o As CompilazioneSezione74_2_1_1_1 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_1_1_1))

            Me.DistanzaDaAltro = o.DistanzaDaAltro
        End Sub

    End Class
End Namespace

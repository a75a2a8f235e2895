' Models questionnaire sections as nullable answers that are saved as JSON under one-letter keys
' and loaded through FromJSON. Each class pairs CountCampi, the number of questions that apply
' given the current answers, with CountCampiCompilati, the number of those that hold a value. A
' yes/no answer set to True opens follow-up questions, and both properties test the same
' condition. As a result, the filled count here never exceeds the applicable count. Loading
' deserializes a new instance and copies its answers onto the current object.
Imports Jayrock.Json
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti


Namespace Antincendio


#Region "5.1 Impianti ad acqua - Reti idranti interni"

    ''' <summary>
    ''' One choice of location makes up the whole section: it is complete, 1 of 1, as soon as Luogo
    ''' is set.
    ''' </summary>
    Public Class CompilazioneSezione74_5_1_1
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property Luogo As TIPO_LUOGO_INTERNO?

        ''' <summary>
        ''' The members take the implicit values 0 to 4 in declaration order. Each Description holds
        ''' the text shown for that choice.
        ''' </summary>
        Public Enum TIPO_LUOGO_INTERNO
            <ComponentModel.Description("All'interno di locali interrati")> interrati
            <ComponentModel.Description("All'interno di locali di pubblico spettacolo")> spettacolo
            <ComponentModel.Description("All'interno di locali soggetti ad affollamento superiore a 0,4 pers/mq")> affollamento
            <ComponentModel.Description("In impianti sportivi")> sportivi
            <ComponentModel.Description("Altri luoghi diversi dai precedenti")> diversi
        End Enum

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim tot As UInteger = 0
                If Luogo.HasValue Then
                    tot += 1
                End If
                Return tot
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            Dim sez As CompilazioneSezione74_5_1_1 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_5_1_1))
            Luogo = sez.Luogo
        End Sub
    End Class


    ''' <summary>
    ''' Tubiradianti and Nastriradianti always apply. Nastriradianti True adds the two volume
    ''' fields, and either flag True adds Aperture, Rilevazione, Ubicazione and Superficie.
    ''' </summary>
    Public Class CompilazioneSezione74_5_1_3
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property Tubiradianti As Boolean?

        <JsonMemberName("b")>
        Public Property Nastriradianti As Boolean?

        ''' <summary>
        ''' The volume and area answers are counted through HasValue alone, so a value of 0 still
        ''' counts as filled.
        ''' </summary>
        <JsonMemberName("c")>
        Public Property VolumeLocale As Single?

        <JsonMemberName("d")>
        Public Property VolumeInterno As Single?


        <JsonMemberName("e")>
        Public Property Aperture As Boolean?

        <JsonMemberName("f")>
        Public Property Rilevazione As Boolean?

        <JsonMemberName("g")>
        Public Property Ubicazione As TIPO_LUOGO_UBICAZIONE?

        <JsonMemberName("h")>
        Public Property Superficie As Single?

        Public Enum TIPO_LUOGO_UBICAZIONE
            <ComponentModel.Description("Fuori terra")> Fuori
            <ComponentModel.Description("Semiinterrati")> Semiinterrati
            <ComponentModel.Description("Interrati di tipo A")> Interrati
        End Enum

        ''' <summary>
        ''' Worked example: both flags Nothing or False give 2. Tubiradianti True alone gives 2+4 =
        ''' 6. Nastriradianti True gives 2+2+4 = 8, whatever Tubiradianti holds.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim tot As UInteger = 2
                '        b. si tratta di locali con volume complessivo maggiore di 320 mc (inserire volume locale + volume altri locali serviti)
                If Nastriradianti.HasValue AndAlso Nastriradianti.Value Then
                    tot += 2
                End If
                '        b. il sistema ad acqua sia costituito da:
                '        - sistema di tubi radianti in acciaio;
                '        - o sia costituito da nastri radianti a sviluppo lineare di vario spessore e conduttività termica allettati direttamente nell’intonaco o nel calcestruzzo;
                If (Nastriradianti.HasValue AndAlso Nastriradianti.Value) OrElse (Tubiradianti.HasValue AndAlso Tubiradianti.Value) Then
                    tot += 4
                End If
                Return tot
            End Get
        End Property

        ''' <summary>
        ''' Example: Tubiradianti True, Nastriradianti False, and Aperture and Superficie set give 2
        ''' for the flags plus 2 = 4 of 6. If Nastriradianti were Nothing instead, the result would
        ''' be 3 of 6.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim tot As UInteger = 0
                If Tubiradianti.HasValue Then
                    tot += 1
                End If
                If Nastriradianti.HasValue Then
                    tot += 1
                End If
                If Nastriradianti.HasValue AndAlso Nastriradianti.Value Then
                    If VolumeLocale.HasValue Then
                        tot += 1
                    End If
                    If VolumeInterno.HasValue Then
                        tot += 1
                    End If
                End If
                ' This uses the same OrElse test as CountCampi, so the four follow-ups are counted
                ' exactly when they are required. Stored values stay uncounted while both flags
                ' are not True.
                If (Nastriradianti.HasValue AndAlso Nastriradianti.Value) OrElse (Tubiradianti.HasValue AndAlso Tubiradianti.Value) Then
                    If Aperture.HasValue Then
                        tot += 1
                    End If
                    If Rilevazione.HasValue Then
                        tot += 1
                    End If
                    If Ubicazione.HasValue Then
                        tot += 1
                    End If
                    If Superficie.HasValue Then
                        tot += 1
                    End If
                End If
                Return tot
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Copies every answer onto this object, including volume and follow-up values that the
            ' counts currently ignore.
            Dim sez As CompilazioneSezione74_5_1_3 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_5_1_3))
            Tubiradianti = sez.Tubiradianti
            Nastriradianti = sez.Nastriradianti
            VolumeLocale = sez.VolumeLocale
            VolumeInterno = sez.VolumeInterno

            Aperture = sez.Aperture
            Rilevazione = sez.Rilevazione
            Ubicazione = sez.Ubicazione
            Superficie = sez.Superficie
        End Sub


    End Class


#End Region

#Region "5.1.4 Schermature con sistema ad acqua"

    ''' <summary>
    ''' At first only Tubiradianti applies. Setting it True adds Materiali, Schermature and
    ''' Temperatura, and Materiali True on top of that adds Distanza, so the applicable total is 1,
    ''' 4 or 5.
    ''' </summary>
    Public Class CompilazioneSezione74_5_1_4_1
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property Tubiradianti As Boolean?

        <JsonMemberName("b")>
        Public Property Materiali As Boolean?

        <JsonMemberName("c")>
        Public Property Distanza As Single?

        <JsonMemberName("d")>
        Public Property Temperatura As Single?

        <JsonMemberName("e")>
        Public Property Schermature As Boolean?

        ''' <summary>
        ''' Example: Tubiradianti False or Nothing gives 1, True with Materiali not True gives 1+3 =
        ''' 4, and both True give 5. Materiali True alone adds nothing while Tubiradianti is not
        ''' True.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                'a. i corpi radianti con sistema ad acqua sono costituiti da tubi di acciaio montati a moduli
                Dim tot As UInteger = 1
                If Tubiradianti.HasValue AndAlso Tubiradianti.Value Then
                    tot += 3
                End If
                '        - oppure da materiali incombustibili (schermature in lamina metallica o in cartongesso con luce libera inferiore a 80 cm di spessore);
                If Tubiradianti.HasValue AndAlso Tubiradianti.Value AndAlso Materiali.HasValue AndAlso Materiali.Value Then
                    tot += 1
                End If
                Return tot
            End Get
        End Property

        ''' <summary>
        ''' Follows the same nesting as CountCampi. Example: Tubiradianti and Materiali both True,
        ''' with Temperatura and Distanza set and Schermature Nothing, gives 1+1+0+1+1 = 4 of 5.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim tot As UInteger = 0
                If Tubiradianti.HasValue Then
                    tot += 1
                End If
                If Tubiradianti.HasValue AndAlso Tubiradianti.Value Then
                    If Materiali.HasValue Then
                        tot += 1
                    End If
                    If Schermature.HasValue Then
                        tot += 1
                    End If
                    If Temperatura.HasValue Then
                        tot += 1
                    End If
                End If
                '        - oppure da materiali incombustibili (schermature in lamina metallica o in cartongesso con luce libera inferiore a 80 cm di spessore);
                If Tubiradianti.HasValue AndAlso Tubiradianti.Value AndAlso Materiali.HasValue AndAlso Materiali.Value Then
                    ' Distanza counts when both Tubiradianti and Materiali are True, matching
                    ' the +1 in CountCampi.
                    If Distanza.HasValue Then
                        tot += 1
                    End If
                End If
                Return tot
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Overwrites all five answers from the new instance, so a section loaded from JSON
            ' replaces whatever this object held before.
            Dim sez As CompilazioneSezione74_5_1_4_1 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_5_1_4_1))
            Tubiradianti = sez.Tubiradianti
            Materiali = sez.Materiali
            Distanza = sez.Distanza
            Temperatura = sez.Temperatura
            Schermature = sez.Schermature
        End Sub
    End Class

#End Region

End Namespace

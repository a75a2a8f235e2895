' Defines the answer models for several fire-safety form sections. Each section keeps its answers
' as nullable properties that stay Nothing until the user answers. Every class overrides the same
' three members of CompilazioneSezione: CountCampi gives how many fields the section expects under
' the current answers, CountCampiCompilati gives how many of those fields are filled, and FromJSON
' loads saved answers. When a gating answer opens extra questions, CountCampi grows, and the extra
' answers are counted only under that same condition. This keeps the two counts comparable.
' Answers are stored in JSON under one-letter keys.
Imports System.ComponentModel

Namespace Antincendio

    Public Class CompilazioneSezione74_8_1_1
        Inherits CompilazioneSezione

        ''' <summary>
        ''' The JSON key is the letter, not the property name. Renaming the property leaves stored
        ''' data readable, but changing the letter stops saved answers from loading into it.
        ''' </summary>
        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property Luogo As TIPO_LUOGO_INSTALLAZIONE_7?
        Public Enum TIPO_LUOGO_INSTALLAZIONE_7
            <Description("All'interno di locali aperti al pubblico (punti 41, 66, 67, 71, 72, 73, 78, 79 DPR 151/2011")>
            interno1
            <Description("All'interno di locali di intrattanimento e pubblico spettacolo")>
            interno2
            <Description("All'interno di locali interrati e seminterrati")>
            interno3
            <Description("All'interno di ambienti soggetti a depressione")>
            interno4
            <Description("All'interno di locali con rischio di incendi e/o esplosione da  gas, vapori e/o polveri")>
            interno5
            <Description("All'interno di luoghi di culto")>
            interno6
            <Description("Altri luoghi diversi dai precedenti")>
            interno7
        End Enum


        ''' <summary>
        ''' The section has a single question, so one field is expected whatever the answers are.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim campi As UInteger = 0
                ' An unanswered Luogo stays Nothing, so the result is 0 or 1.
                If Luogo.HasValue Then campi += 1
                Return campi
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Deserializes into a fresh instance of the same class, then copies each property onto
            ' this one. Callers that already hold a reference to this object see the loaded
            ' answers.
            Dim _campiCompilati As CompilazioneSezione74_8_1_1 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_8_1_1))
            Luogo = _campiCompilati.Luogo
        End Sub
    End Class


    Public Class CompilazioneSezione74_8_1_3
        Inherits CompilazioneSezione

        ''' <summary>
        ''' This answer decides which follow-up fields the counts include.
        ''' </summary>
        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property Luogo As TIPO_LUOGO_elementi_8?
        Public Enum TIPO_LUOGO_elementi_8
            <Description("Su elementi orizzontali")>
            orizzontali
            <Description("Su elementi verticali")>
            verticali
            <Description("Su elementi orizzontali e verticali")>
            orizzontaliverticali
            <Description("Altro")>
            altro
        End Enum

        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property Descrizione As String

        ''' <summary>
        ''' The type is declared on the base class.
        ''' </summary>
        <Jayrock.Json.Conversion.JsonMemberName("c")>
        Public Property REI As CompilazioneSezione.TIPO_RREI?

        <Jayrock.Json.Conversion.JsonMemberName("d")>
        Public Property Reazione As Boolean?

        ''' <summary>
        ''' Reuses the opening choices declared on CompilazioneSezione74_3_1_1.
        ''' </summary>
        <Jayrock.Json.Conversion.JsonMemberName("e")>
        Public Property Aperture As CompilazioneSezione74_3_1_1.TIPO_APERTURE?

        <Jayrock.Json.Conversion.JsonMemberName("f")>
        Public Property Integrative As TIPO_MISURE_INTEGRATIVE_8?
        Public Enum TIPO_MISURE_INTEGRATIVE_8
            <Description("Apparecchi distanti almeno 0,6 m dalle pareti degli edifici")>
            Distanti
            <Description("Interposizione di elemento costruttivo almeno REI/EI 120")>
            Interposizione
            <Description("Nessuna misura integrativa")>
            Nessuna
        End Enum


        <Jayrock.Json.Conversion.JsonMemberName("g")>
        Public Property Combustibili As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("h")>
        Public Property Misure As TIPO_MISURE_ADOTTATE?
        Public Enum TIPO_MISURE_ADOTTATE
            <Description("Idonei distanziamenti")>
            Distanziamenti
            <Description("Apposite schermature")>
            schermature
            <Description("Nessuna")>
            Nessuna
        End Enum

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                ' Four fields are always expected: Luogo, Aperture, Integrative and Combustibili.
                ' Choosing altro adds Descrizione, any other place adds REI and Reazione, and
                ' Combustibili = True adds Misure. For example, Luogo = verticali with
                ' Combustibili = True gives 4 + 2 + 1 = 7. With Luogo unanswered, neither place
                ' branch is added.
                Dim campi As UInteger = 4
                ' This line and the next are mutually exclusive, so at most one of them adds to
                ' the count.
                If Luogo.HasValue AndAlso Luogo.Value = TIPO_LUOGO_elementi_8.altro Then campi += 1
                If Luogo.HasValue AndAlso Luogo.Value <> TIPO_LUOGO_elementi_8.altro Then campi += 2
                If Combustibili.HasValue AndAlso Combustibili.Value Then campi += 1
                Return campi

            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim campi As UInteger = 0
                If Luogo.HasValue Then campi += 1
                ' Descrizione counts only when altro is chosen and the text is not empty. A
                ' description left from an earlier altro choice is not counted after the place
                ' changes.
                If Luogo.HasValue AndAlso Luogo.Value = TIPO_LUOGO_elementi_8.altro AndAlso Not String.IsNullOrEmpty(Descrizione) Then campi += 1
                ' REI and Reazione are counted under the same condition that makes CountCampi
                ' expect them. Values left after switching to altro are therefore ignored.
                If Luogo.HasValue AndAlso Luogo.Value <> TIPO_LUOGO_elementi_8.altro Then
                    If REI.HasValue Then campi += 1
                    If Reazione.HasValue Then campi += 1
                End If
                If Aperture.HasValue Then campi += 1
                If Integrative.HasValue Then campi += 1
                If Combustibili.HasValue Then campi += 1
                ' Misure counts only when Combustibili is True, matching the extra field in
                ' CountCampi. If Combustibili is False, Misure is not counted even when set.
                If Combustibili.HasValue AndAlso Combustibili.Value Then
                    If Misure.HasValue Then campi += 1
                End If
                Return campi
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' All eight properties are copied, including branch fields that the current answers
            ' may not count.
            Dim _campiCompilati As CompilazioneSezione74_8_1_3 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_8_1_3))
            Luogo = _campiCompilati.Luogo
            Descrizione = _campiCompilati.Descrizione
            REI = _campiCompilati.REI
            Reazione = _campiCompilati.Reazione

            Aperture = _campiCompilati.Aperture

            Integrative = _campiCompilati.Integrative

            Combustibili = _campiCompilati.Combustibili
            Misure = _campiCompilati.Misure
        End Sub
    End Class

    Public Class CompilazioneSezione74_8_1_4
        Inherits CompilazioneSezione

        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property Locali As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property Superficie As Single?

        <Jayrock.Json.Conversion.JsonMemberName("c")>
        Public Property ventilazione As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("d")>
        Public Property Aperture As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("e")>
        Public Property vmc As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("f")>
        Public Property AttivazioneVmc As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("g")>
        Public Property AlimentazioneGas As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("h")>
        Public Property Interruzionegas As Boolean?


        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                ' Five base fields are expected: Locali, Superficie, ventilazione, Aperture and
                ' vmc. When vmc is True, the three follow-up questions are added for 8; when it is
                ' False or unanswered, the total stays 5.
                Dim campi As UInteger = 5
                If vmc.HasValue AndAlso vmc.Value Then campi += 3
                Return campi
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim campi As UInteger = 0
                If Locali.HasValue Then campi += 1
                If Superficie.HasValue Then campi += 1
                If ventilazione.HasValue Then campi += 1
                If Aperture.HasValue Then campi += 1
                If vmc.HasValue Then campi += 1
                ' The three follow-ups count only under the condition that made CountCampi expect
                ' them.
                If vmc.HasValue AndAlso vmc.Value = True Then
                    If AttivazioneVmc.HasValue Then campi += 1
                    If AlimentazioneGas.HasValue Then campi += 1
                    If Interruzionegas.HasValue Then campi += 1
                End If
                Return campi
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Same load pattern as the other sections: deserialize a temporary instance, then copy
            ' every property across.
            Dim _campiCompilati As CompilazioneSezione74_8_1_4 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_8_1_4))
            Locali = _campiCompilati.Locali
            Superficie = _campiCompilati.Superficie
            ventilazione = _campiCompilati.ventilazione
            Aperture = _campiCompilati.Aperture
            vmc = _campiCompilati.vmc
            AttivazioneVmc = _campiCompilati.AttivazioneVmc
            AlimentazioneGas = _campiCompilati.AlimentazioneGas
            Interruzionegas = _campiCompilati.Interruzionegas
        End Sub
    End Class

    Public Class CompilazioneSezione74_8_1_5
        Inherits CompilazioneSezione

        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property Locali As TIPO_LUOGO_LOCALI_COMUNICAZIONE?
        Public Enum TIPO_LUOGO_LOCALI_COMUNICAZIONE
            <Description("Diretta")>
            diretta
            <Description("Funevlarix")>
            Funevlarix
            <Description("Assente")>
            Assente
        End Enum


        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property Valutazione As Boolean?


        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                ' Both questions are unconditional, so two fields are always expected.
                Return 2
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim campi As UInteger = 0
                If Locali.HasValue Then campi += 1
                If Valutazione.HasValue Then campi += 1

                Return campi
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Copies both answers from the deserialized temporary instance.
            Dim _campiCompilati As CompilazioneSezione74_8_1_5 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_8_1_5))
            Locali = _campiCompilati.Locali
            Valutazione = _campiCompilati.Valutazione
        End Sub
    End Class

    Public Class CompilazioneSezione74_8_1_6
        Inherits CompilazioneSezione

        ''' <summary>
        ''' Holds one Boolean flag per choice of the enum below; the constructor allocates it.
        ''' </summary>
        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property Valutazione As Boolean()
        Public Enum TIPO_VALUTAZIONE_RISCHIO
            <Description("Individuazione sorgenti di emissione di perdite di gas")>
            individuazione
            <Description("Determinazione della portata di rilascio")>
            determinazione
            <Description("Individuazione fonti di innesco efficaci")>
            innesco
            <Description("Valutazione aree con rischio di esplosione")>
            valutazione
        End Enum

        ''' <summary>
        ''' Holds one Boolean flag per choice of TIPO_MISURE_COMPENSATIVE, sized by the constructor
        ''' like Valutazione.
        ''' </summary>
        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property Misure As Boolean()
        Public Enum TIPO_MISURE_COMPENSATIVE
            <Description("Impianti di rilevazione ed allarme")>
            impianti
            <Description("Valvole di intercettazione automatica del flusso")>
            valvole
            <Description("Pressostati")>
            pressostati
            <Description("Prove di tenuta a cadenza periodica")>
            prove
        End Enum

        <Jayrock.Json.Conversion.JsonMemberName("c")>
        Public Property Distanza As Single?


        <Jayrock.Json.Conversion.JsonMemberName("d")>
        Public Property DistanzaDeposito As Single?

        Sub New()
            ' ReDim with upper bound 3 creates four elements, indices 0 to 3, as many as the
            ' members of TIPO_VALUTAZIONE_RISCHIO; every element starts False.
            ReDim Valutazione(3)
            ' Also four elements, matching the four members of TIPO_MISURE_COMPENSATIVE.
            ReDim Misure(3)
        End Sub

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                ' Four fields are expected: the two flag groups and the two distances.
                Return 4
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                ' The two flag arrays always count as filled, so only the distances can be
                ' missing. The result therefore ranges from 2 to 4, for example 3 when only
                ' Distanza is set.
                Dim campi As UInteger = 2
                If Distanza.HasValue Then campi += 1
                If DistanzaDeposito.HasValue Then campi += 1
                Return campi
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            Dim _campiCompilati As CompilazioneSezione74_8_1_6 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_8_1_6))
            ' The arrays are replaced by the deserialized ones, so their length follows the JSON,
            ' not the four slots from the constructor.
            Misure = _campiCompilati.Misure
            Valutazione = _campiCompilati.Valutazione
            Distanza = _campiCompilati.Distanza
            DistanzaDeposito = _campiCompilati.DistanzaDeposito
        End Sub
    End Class

    Public Class CompilazioneSezione75
        Inherits CompilazioneSezione


        ''' <summary>
        ''' The section has no fields, so both counts are zero.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Return 0
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            Throw New NotImplementedException()
        End Sub
    End Class

End Namespace

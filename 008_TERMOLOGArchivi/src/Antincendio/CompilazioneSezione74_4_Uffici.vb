' Models three form sections as nullable answers that are saved as JSON under one-letter keys and
' loaded back through FromJSON. Each class reports two counts. CountCampi gives how many questions
' apply, given the answers already chosen. CountCampiCompilati gives how many of those applicable
' questions have an answer, so the pair measures how complete the section is. A chosen place or a
' True flag opens follow-up questions, and both counts add those follow-ups only under the same
' condition. A null answer never counts as filled, and an unanswered controlling question keeps
' its follow-ups out of both counts.
Imports Jayrock.Json
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti


Namespace Antincendio


#Region "4.4 Altre attività"

    ''' <summary>
    ''' The chosen place decides which follow-ups apply. Altro asks for the free-text Descrizione,
    ''' and any other place asks for REI and Classe. Luogo, Aperture and Integrative apply in every
    ''' case.
    ''' </summary>
    Public Class CompilazioneSezione74_4_4_3
        Inherits CompilazioneSezione

        ''' <summary>
        ''' The one-letter string is the key written to and read from JSON. Renaming the property
        ''' keeps saved sections readable, but changing the letter does not.
        ''' </summary>
        <JsonMemberName("a")>
        Public Property Luogo As TIPO_LUOGO_INSTALLAZIONE4?

        <JsonMemberName("b")>
        Public Property Descrizione As String

        <JsonMemberName("c")>
        Public Property REI As TIPO_RREI?

        <JsonMemberName("d")>
        Public Property Classe As Boolean?

        ''' <summary>
        ''' Aperture and Integrative reuse enums declared inside CompilazioneSezione74_3_1_1, so
        ''' editing those enums changes the choices offered here as well.
        ''' </summary>
        <JsonMemberName("e")>
        Public Property Aperture As CompilazioneSezione74_3_1_1.TIPO_APERTURE?

        <JsonMemberName("f")>
        Public Property Integrative As CompilazioneSezione74_3_1_1.TIPO_MISURE_INTEGRATIVE?

        ''' <summary>
        ''' The members take the implicit values 0 to 3 in declaration order. The Description
        ''' attribute carries the text shown for each choice.
        ''' </summary>
        Public Enum TIPO_LUOGO_INSTALLAZIONE4
            <ComponentModel.Description("Su elementi orizzontali")> Orizzontali
            <ComponentModel.Description("Su elementi verticali")> Verticali
            <ComponentModel.Description("Su elementi orizzontali e verticali")> Entrambi
            <ComponentModel.Description("Altro")> Altro
        End Enum

        ''' <summary>
        ''' The base of 3 matches the three answers that CountCampiCompilati counts unconditionally.
        ''' Worked example: Luogo Nothing gives 3, Altro gives 3+1 = 4 (with Descrizione), and
        ''' Orizzontali gives 3+2 = 5 (with REI and Classe).
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim tot As UInteger = 3
                If Luogo.HasValue AndAlso Luogo = TIPO_LUOGO_INSTALLAZIONE4.Altro Then
                    tot += 1
                End If
                If Luogo.HasValue AndAlso Luogo <> TIPO_LUOGO_INSTALLAZIONE4.Altro Then
                    tot += 2
                End If
                Return tot
            End Get
        End Property

        ''' <summary>
        ''' Example: Luogo Verticali, REI set, Classe Nothing, Aperture set and Integrative Nothing
        ''' give 1+1+0+1+0 = 3 of the 5 fields that CountCampi reports.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                ' The count starts at 0, so a section with no answers reports no filled field.
                Dim tot As UInteger = 0
                If Luogo.HasValue Then
                    tot += 1
                End If
                ' REI and Classe are counted only while Luogo is not Altro, and Descrizione only
                ' while it is Altro. A value left over from an earlier choice stops counting once
                ' the place changes.
                If Luogo.HasValue AndAlso Luogo <> TIPO_LUOGO_INSTALLAZIONE4.Altro Then
                    If REI.HasValue Then
                        tot += 1
                    End If
                    If Classe.HasValue Then
                        tot += 1
                    End If
                ElseIf Luogo.HasValue AndAlso Not String.IsNullOrEmpty(Descrizione) Then
                    ' This branch is reached with Luogo set only when it is Altro. An empty
                    ' Descrizione counts as no answer, just like Nothing.
                    tot += 1
                End If
                If Aperture.HasValue Then
                    tot += 1
                End If
                If Integrative.HasValue Then
                    tot += 1
                End If
                Return tot
            End Get
        End Property

        ''' <summary>
        ''' Deserializes into a separate instance, then copies each answer onto this object, so
        ''' callers already holding it see the loaded values. Every property is overwritten, which
        ''' means earlier answers are replaced rather than merged. A new property must be copied
        ''' here too, or it is lost on load.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Dim sez As CompilazioneSezione74_4_4_3 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_4_4_3))
            Luogo = sez.Luogo
            Descrizione = sez.Descrizione
            REI = sez.REI
            Classe = sez.Classe
            Aperture = sez.Aperture
            Integrative = sez.Integrative
        End Sub
    End Class

    ''' <summary>
    ''' Five independent questions with no follow-ups, so CountCampi is fixed at 5 and each answered
    ''' property adds one to the filled count.
    ''' </summary>
    Public Class CompilazioneSezione74_4_4_4
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property ParetiEsterne As Boolean?

        <JsonMemberName("b")>
        Public Property Serra As Boolean?

        <JsonMemberName("c")>
        Public Property RilevazioneGas As Boolean?

        <JsonMemberName("d")>
        Public Property Ubicazione As TIPO_UBICAZIONE_ESTERNO?

        <JsonMemberName("e")>
        Public Property Superficie As Single?


        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 5
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim tot As UInteger = 0
                If ParetiEsterne.HasValue Then
                    tot += 1
                End If
                If Serra.HasValue Then
                    tot += 1
                End If
                If RilevazioneGas.HasValue Then
                    tot += 1
                End If
                If Ubicazione.HasValue Then
                    tot += 1
                End If
                ' A Superficie of 0 still counts as answered, because only HasValue is checked.
                If Superficie.HasValue Then
                    tot += 1
                End If
                Return tot
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Same load pattern as the other sections: deserialize a new instance, then copy all
            ' five answers onto this one.
            Dim sez As CompilazioneSezione74_4_4_4 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_4_4_4))
            ParetiEsterne = sez.ParetiEsterne
            Serra = sez.Serra
            RilevazioneGas = sez.RilevazioneGas
            Ubicazione = sez.Ubicazione
            Superficie = sez.Superficie
        End Sub
    End Class


    ''' <summary>
    ''' Two yes/no answers open follow-ups: Depressione True asks for Tipologia, and Polveri True
    ''' asks for Tipologia2. The other five questions always apply, so the applicable total runs
    ''' from 5 to 7.
    ''' </summary>
    Public Class CompilazioneSezione74_4_4_5
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property LuogoInstallazione As TIPO_LUOGO_INSTALLAZIONE_BIS?

        <JsonMemberName("b")>
        Public Property Recinzione As Boolean?

        <JsonMemberName("c")>
        Public Property Distanza As Single?

        <JsonMemberName("d")>
        Public Property Depressione As Boolean?

        <JsonMemberName("e")>
        Public Property Tipologia As TIPO_APPARECCHI?

        <JsonMemberName("f")>
        Public Property Polveri As Boolean?

        <JsonMemberName("g")>
        Public Property Tipologia2 As TIPO_APPARECCHI2?


        ''' <summary>
        ''' The first three members take the implicit values 0 to 2, and the hidden members continue
        ''' at 3 to 5, so no two members share a value. Browsable(False) marks the last three as not
        ''' browsable, which keeps them out of lists built from that attribute.
        ''' </summary>
        Public Enum TIPO_LUOGO_INSTALLAZIONE_BIS
            <ComponentModel.Description("A pavimento")> Pavimento
            <ComponentModel.Description("Ad altezza inferiore di 2,5m")> AltezzaInferiore2_5
            <ComponentModel.Description("Ad altezza superiore di 2,5m")> AltezzaSuperiore2_5
            ' Named by the section forms of 007 (an earlier list), with their own new numbers.
            <System.ComponentModel.Browsable(False)> PAREETE = 3
            <System.ComponentModel.Browsable(False)> INTERNO = 4
            <System.ComponentModel.Browsable(False)> ESTERNO = 5
        End Enum

        Public Enum TIPO_APPARECCHI
            <ComponentModel.Description("Tipo C")> TipologiaC
            <ComponentModel.Description("Tipo B con ventilatore")> TipologiaB
            <ComponentModel.Description("Tipologia diversa da C o B")> DiversaDaCoB
        End Enum
        Public Enum TIPO_APPARECCHI2
            <ComponentModel.Description("Tipo C")> TipologiaC
            <ComponentModel.Description("Tipologia diversa da C")> DiversaDaC
        End Enum

        ''' <summary>
        ''' Example: Depressione True and Polveri False gives 5+1 = 6. A flag that is False or
        ''' unanswered adds nothing.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim tot As UInteger = 5
                If Depressione.HasValue AndAlso Depressione.Value Then
                    tot += 1
                End If
                If Polveri.HasValue AndAlso Polveri.Value Then
                    tot += 1
                End If
                Return tot
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim tot As UInteger = 0
                If LuogoInstallazione.HasValue Then
                    tot += 1
                End If
                If Recinzione.HasValue Then
                    tot += 1
                End If
                If Distanza.HasValue Then
                    tot += 1
                End If
                If Depressione.HasValue Then
                    tot += 1
                End If
                ' Tipologia may still hold a value after Depressione is set back to False, but it
                ' counts only while Depressione is True, matching CountCampi. Tipologia2 follows
                ' the same rule with Polveri.
                If Depressione.HasValue AndAlso Depressione.Value Then
                    If Tipologia.HasValue Then
                        tot += 1
                    End If
                End If
                If Polveri.HasValue Then
                    tot += 1
                End If
                If Polveri.HasValue AndAlso Polveri.Value Then
                    If Tipologia2.HasValue Then
                        tot += 1
                    End If
                End If
                Return tot
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Copies all seven answers, including the follow-ups whose flag is False, so a stored
            ' Tipologia survives a save and load even while it is not counted.
            Dim sez As CompilazioneSezione74_4_4_5 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_4_4_5))
            LuogoInstallazione = sez.LuogoInstallazione
            Recinzione = sez.Recinzione
            Distanza = sez.Distanza
            Depressione = sez.Depressione
            Tipologia = sez.Tipologia
            Polveri = sez.Polveri
            Tipologia2 = sez.Tipologia2
        End Sub

    End Class

#End Region

End Namespace

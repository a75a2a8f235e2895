' Holds the answers to several fire-safety questionnaire items, one class per item, with each
' answer in a nullable property so that an unanswered question stays Nothing. Every class
' recomputes two counts on each read. CountCampi is how many fields apply given the answers so
' far, and CountCampiCompilati is how many of those applicable fields have a value. Door width and
' access type switch follow-up fields in or out of both counts. FromJSON deserializes into a
' temporary instance of the same class and copies every property the class declares onto the
' current object, overwriting earlier answers even with Nothing.
Imports Jayrock.Json.Conversion
Namespace Antincendio
    'TIPO A DOMANDA 5
    Public Class CompilazioneSezione74_6_1_5 : Inherits CompilazioneSezione

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The Jayrock member-name attributes store each property under a single-letter key, so the
        ''' JSON format depends on the key, not the property name. The letters are only unique
        ''' within one class, and other classes here reuse a, b, c for different answers.
        ''' </summary>
        <JsonMemberNameAttribute("a")>
        Public Property AccessoEsterno As Boolean?
        <JsonMemberNameAttribute("b")>
        Public Property Larghezza As [TIPO_LARGHEZZA_PORTA]?
        <JsonMemberNameAttribute("c")>
        Public Property PorteClasse0 As Boolean?

        <JsonMemberNameAttribute("d")>
        Public Property Resistenza As TIPO_EI?

        <JsonMemberNameAttribute("e")>
        Public Property AltreModalita As Boolean?
        <JsonMemberNameAttribute("f")>
        Public Property DescrizioneAccesso As String

#Region "Funzioni"
        ''' <summary>
        ''' Starts at 2 for the access and width questions. If AccessoEsterno is Nothing, the
        ''' comparisons yield Nothing, which If treats as False, so no follow-up is added until
        ''' access is answered. Once it is answered, a piu09 width adds exactly one follow-up:
        ''' PorteClasse0 when access is external, Resistenza when it is not.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                CountCampi = 2
                If AccessoEsterno Then
                    If Larghezza = TIPO_LARGHEZZA_PORTA.piu09 Then
                        CountCampi += 1
                    End If
                End If
                If AccessoEsterno = False Then
                    If Larghezza = TIPO_LARGHEZZA_PORTA.piu09 Then
                        CountCampi += 1
                    End If
                End If
                ' The AltreModalita question applies in only two cases: external access with a
                ' wide door and PorteClasse0 answered False, or non-external access with a wide
                ' door rated EI_15.
                If (AccessoEsterno = True AndAlso Larghezza = TIPO_LARGHEZZA_PORTA.piu09 AndAlso PorteClasse0 = False) OrElse (AccessoEsterno = False AndAlso Larghezza = TIPO_LARGHEZZA_PORTA.piu09 AndAlso Resistenza = TIPO_EI.EI_15) Then
                    CountCampi += 1
                End If

                ' A True AltreModalita adds the DescrizioneAccesso field. Example: AccessoEsterno
                ' True, piu09, PorteClasse0 False, AltreModalita True gives 2+1+1+1 = 5.
                If AltreModalita Then
                    CountCampi += 1
                End If
            End Get
        End Property

        ''' <summary>
        ''' Uses the same conditions as CountCampi, so a follow-up that no longer applies is not
        ''' counted even if it still holds an old value. For the example above, with a non-empty
        ''' DescrizioneAccesso, this also returns 5.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                CountCampiCompilati = 0
                If AccessoEsterno.HasValue Then CountCampiCompilati += 1
                If Larghezza.HasValue Then CountCampiCompilati += 1
                If AccessoEsterno = True AndAlso Larghezza = TIPO_LARGHEZZA_PORTA.piu09 Then
                    If PorteClasse0.HasValue Then CountCampiCompilati += 1
                End If
                If AccessoEsterno = False AndAlso Larghezza = TIPO_LARGHEZZA_PORTA.piu09 Then
                    If Resistenza.HasValue Then CountCampiCompilati += 1
                End If
                If (AccessoEsterno = True AndAlso Larghezza = TIPO_LARGHEZZA_PORTA.piu09 AndAlso PorteClasse0 = False) OrElse (AccessoEsterno = False AndAlso Larghezza = TIPO_LARGHEZZA_PORTA.piu09 AndAlso Resistenza = TIPO_EI.EI_15) Then
                    If AltreModalita.HasValue Then CountCampiCompilati += 1
                End If
                ' The description counts only while AltreModalita is True, and an empty string is
                ' treated as unanswered.
                If AltreModalita AndAlso Not String.IsNullOrEmpty(DescrizioneAccesso) Then CountCampiCompilati += 1
            End Get
        End Property
        ''' <summary>
        ''' Because loading copies properties one by one from a separate instance, any property
        ''' added to the class must also be copied here, or its loaded value is dropped.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Dim appoggio As CompilazioneSezione74_6_1_5 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_6_1_5))
            Me.AccessoEsterno = appoggio.AccessoEsterno
            Me.Larghezza = appoggio.Larghezza
            Me.Resistenza = appoggio.Resistenza
            Me.AltreModalita = appoggio.AltreModalita
            Me.DescrizioneAccesso = appoggio.DescrizioneAccesso
            Me.PorteClasse0 = appoggio.PorteClasse0
        End Sub
        ''' <summary>
        ''' Only piu09 opens follow-up questions; meno09 leaves the count at its base. The
        ''' Description attributes hold the label text for each choice.
        ''' </summary>
        Public Enum TIPO_LARGHEZZA_PORTA
            <ComponentModel.Description("Meno di 0,9 m")>
            meno09 = 0
            <ComponentModel.Description("Più di 0,9 m")>
            piu09 = 1
        End Enum


#End Region
    End Class
    'TIPO A DOMANDA 6
    Public Class CompilazioneSezione74_6_1_6 : Inherits CompilazioneSezione

        Public Sub New()
            MyBase.New()
        End Sub

        <JsonMemberNameAttribute("a")>
        Public Property Aerazione As Boolean?
        <JsonMemberNameAttribute("b")>
        Public Property Rilevazione As Boolean?
        <JsonMemberNameAttribute("c")>
        Public Property Dispositivi As Boolean?

#Region "Funzioni"
        ''' <summary>
        ''' Aerazione and Dispositivi always apply. Rilevazione applies only when Aerazione is True,
        ''' so Nothing or False gives 2 and True gives 3.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                CountCampi = 2
                If Aerazione Then CountCampi += 1
            End Get
        End Property
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                CountCampiCompilati = 0
                If Aerazione IsNot Nothing Then CountCampiCompilati += 1
                ' Rilevazione counts only while Aerazione is True, matching CountCampi. Example:
                ' Aerazione False, a leftover Rilevazione True and Dispositivi True give 2 filled
                ' out of 2.
                If Aerazione AndAlso Rilevazione IsNot Nothing Then CountCampiCompilati += 1
                If Dispositivi IsNot Nothing Then CountCampiCompilati += 1
            End Get
        End Property
        ''' <summary>
        ''' Overwrites all three answers with the deserialized ones, including Nothing for keys
        ''' absent from the JSON.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Dim appoggio As CompilazioneSezione74_6_1_6 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_6_1_6))
            Me.Aerazione = appoggio.Aerazione
            Me.Rilevazione = appoggio.Rilevazione
            Me.Dispositivi = appoggio.Dispositivi
        End Sub

#End Region
    End Class

    'TIPO B DOMANDA 1
    Public Class CompilazioneSezione74_7_1_1 : Inherits CompilazioneSezione

        Public Sub New()
            MyBase.New()
        End Sub
        <JsonMemberNameAttribute("a")>
        Public Property LuogoUsoEsclusivo As Boolean?
        <JsonMemberNameAttribute("b")>
        Public Property Servizi As Boolean?
#Region "Funzioni"
        ''' <summary>
        ''' Both questions always apply, so the total is fixed and the item is complete when both
        ''' properties hold a value.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                CountCampi = 2
            End Get
        End Property
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                CountCampiCompilati = 0
                If LuogoUsoEsclusivo IsNot Nothing Then CountCampiCompilati += 1
                If Servizi IsNot Nothing Then CountCampiCompilati += 1
            End Get
        End Property
        Public Overrides Sub FromJSON(json As String)
            Dim appoggio As CompilazioneSezione74_7_1_1 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_1_1))
            Me.LuogoUsoEsclusivo = appoggio.LuogoUsoEsclusivo
            Me.Servizi = appoggio.Servizi
        End Sub

#End Region
    End Class
    'TIPO B DOMANDA 3
    Public Class CompilazioneSezione74_7_1_3 : Inherits CompilazioneSezione

        Public Sub New()
            MyBase.New()
        End Sub

        <JsonMemberNameAttribute("a")>
        Public Property Classe As Boolean?

#Region "Funzioni"
        ''' <summary>
        ''' A single unconditional question, so completion is 1 of 1 once Classe holds a value,
        ''' whether True or False.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                CountCampi = 1
            End Get
        End Property
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                CountCampiCompilati = 0
                If Classe IsNot Nothing Then CountCampiCompilati += 1
            End Get
        End Property
        Public Overrides Sub FromJSON(json As String)
            Dim appoggio As CompilazioneSezione74_7_1_3 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_1_3))
            Me.Classe = appoggio.Classe
        End Sub

#End Region
    End Class
    'TIPO B DOMANDA 5
    Public Class CompilazioneSezione74_7_1_5 : Inherits CompilazioneSezione

        Public Sub New()
            MyBase.New()
        End Sub

        <JsonMemberNameAttribute("a")>
        Public Property AccessoEsterno As Boolean?
        <JsonMemberNameAttribute("b")>
        Public Property Larghezza As [TIPO_LARGHEZZA_PORTA_SETTE]?
        <JsonMemberNameAttribute("c")>
        Public Property PorteClasse0 As Boolean?

#Region "Funzioni"

        ''' <summary>
        ''' Follows the same pattern as the type A version, but without the resistance and
        ''' other-modes branches. Only external access with a piu09 width adds PorteClasse0.
        ''' Example: AccessoEsterno False with piu09 stays at 2.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                CountCampi = 2
                If AccessoEsterno Then
                    If Larghezza = TIPO_LARGHEZZA_PORTA_SETTE.piu09 Then
                        CountCampi += 1
                    End If
                End If
            End Get
        End Property
        ''' <summary>
        ''' PorteClasse0 counts only under the same condition as in CountCampi, so an answer given
        ''' before switching to non-external access is ignored.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                CountCampiCompilati = 0
                If AccessoEsterno.HasValue Then CountCampiCompilati += 1
                If Larghezza.HasValue Then CountCampiCompilati += 1
                If AccessoEsterno = True AndAlso Larghezza = TIPO_LARGHEZZA_PORTA_SETTE.piu09 Then
                    If PorteClasse0.HasValue Then CountCampiCompilati += 1
                End If

            End Get
        End Property
        Public Overrides Sub FromJSON(json As String)
            Dim appoggio As CompilazioneSezione74_7_1_5 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_1_5))
            Me.AccessoEsterno = appoggio.AccessoEsterno
            Me.Larghezza = appoggio.Larghezza
            Me.PorteClasse0 = appoggio.PorteClasse0
        End Sub
        ''' <summary>
        ''' A separate enum from TIPO_LARGHEZZA_PORTA with the same members. Each class compares
        ''' Larghezza only against its own nested type.
        ''' </summary>
        Public Enum TIPO_LARGHEZZA_PORTA_SETTE
            <ComponentModel.Description("Meno di 0,9 m")>
            meno09 = 0
            <ComponentModel.Description("Più di 0,9 m")>
            piu09 = 1
        End Enum

#End Region
    End Class
    'TIPO B DOMANDA 6
    Public Class CompilazioneSezione74_7_1_6 : Inherits CompilazioneSezione

        Public Sub New()
            MyBase.New()
        End Sub

        <JsonMemberNameAttribute("a")>
        Public Property Aerazione As Boolean?
        <JsonMemberNameAttribute("b")>
        Public Property Rilevazione As Boolean?
        <JsonMemberNameAttribute("c")>
        Public Property Dispositivi As Boolean?

#Region "Funzioni"
        ''' <summary>
        ''' Same rules as the type A question 6 class: Rilevazione is a follow-up that applies only
        ''' when Aerazione is True.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                CountCampi = 2
                If Aerazione Then CountCampi += 1
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                CountCampiCompilati = 0
                If Aerazione IsNot Nothing Then CountCampiCompilati += 1
                ' As in CountCampi, a Nothing Aerazione combined with AndAlso gives False or
                ' Nothing, and If treats both as not counted.
                If Aerazione AndAlso Rilevazione IsNot Nothing Then CountCampiCompilati += 1
                If Dispositivi IsNot Nothing Then CountCampiCompilati += 1
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            Dim appoggio As CompilazioneSezione74_7_1_6 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_1_6))
            Me.Aerazione = appoggio.Aerazione
            Me.Rilevazione = appoggio.Rilevazione
            Me.Dispositivi = appoggio.Dispositivi
        End Sub


#End Region
    End Class


    'TIPO C DOMANDA 3
    Public Class CompilazioneSezione74_7_2_3 : Inherits CompilazioneSezione

        Public Sub New()
            MyBase.New()
        End Sub

        <JsonMemberNameAttribute("a")>
        Public Property CompartimentoAnticendio As Boolean?

        <JsonMemberNameAttribute("b")>
        Public Property RPortanti As TIPO_R?
        <JsonMemberNameAttribute("c")>
        Public Property REISeparanti As TIPO_REI?

#Region "Funzioni"
        ''' <summary>
        ''' All three questions apply unconditionally, so the answers never change the total.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                CountCampi = 3
            End Get
        End Property
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                CountCampiCompilati = 0

                ' HasValue is enough here because no field depends on another answer.
                If CompartimentoAnticendio.HasValue Then CountCampiCompilati += 1
                If RPortanti.HasValue Then CountCampiCompilati += 1
                If REISeparanti.HasValue Then CountCampiCompilati += 1

            End Get
        End Property
        Public Overrides Sub FromJSON(json As String)
            Dim appoggio As CompilazioneSezione74_7_2_3 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_2_3))
            Me.CompartimentoAnticendio = appoggio.CompartimentoAnticendio
            Me.RPortanti = appoggio.RPortanti
            Me.REISeparanti = appoggio.REISeparanti
        End Sub
#End Region
    End Class

    'TIPO C DOMANDA 5
    Public Class CompilazioneSezione74_7_2_5 : Inherits CompilazioneSezione

        Public Sub New()
            MyBase.New()
        End Sub

        <JsonMemberNameAttribute("a")>
        Public Property Accesso As TIPO_ACCESSO_7?

        <JsonMemberNameAttribute("b")>
        Public Property Larghezza As TIPO_LARGHEZZA_PORTA_7?

        <JsonMemberNameAttribute("c")>
        Public Property Classe0 As Boolean?

        <JsonMemberNameAttribute("d")>
        Public Property Resistenza As TIPO_EI?
        <JsonMemberNameAttribute("e")>
        Public Property AutoChiusura As Boolean?


#Region "Funzioni"
        ''' <summary>
        ''' A piu09 width opens follow-ups according to the access type: esterno adds Classe0, and
        ''' zonapasti adds both Resistenza and AutoChiusura. A meno09 width, or a Nothing access or
        ''' width, adds nothing, since the comparison yields Nothing.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                CountCampi = 2

                If Accesso = TIPO_ACCESSO_7.esterno AndAlso Larghezza = TIPO_LARGHEZZA_PORTA_7.piu09 Then
                    CountCampi += 1
                End If
                If Accesso = TIPO_ACCESSO_7.zonapasti AndAlso Larghezza = TIPO_LARGHEZZA_PORTA_7.piu09 Then
                    CountCampi += 2
                End If

            End Get
        End Property

        ''' <summary>
        ''' Example: zonapasti, piu09, Resistenza set and AutoChiusura Nothing give CountCampi 4 and
        ''' 3 filled. Switching access to esterno drops both follow-ups from the count, even though
        ''' their values stay stored.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                CountCampiCompilati = 0
                If Accesso.HasValue Then CountCampiCompilati += 1
                If Larghezza.HasValue Then CountCampiCompilati += 1
                ' Classe0 counts only in the external, wide-door case, the same condition under
                ' which CountCampi adds it.
                If Accesso = TIPO_ACCESSO_7.esterno AndAlso Larghezza = TIPO_LARGHEZZA_PORTA_7.piu09 AndAlso Classe0 IsNot Nothing Then
                    CountCampiCompilati += 1
                End If
                If Accesso = TIPO_ACCESSO_7.zonapasti AndAlso Larghezza = TIPO_LARGHEZZA_PORTA_7.piu09 Then
                    If Resistenza IsNot Nothing Then CountCampiCompilati += 1
                    If AutoChiusura IsNot Nothing Then CountCampiCompilati += 1
                End If
            End Get
        End Property

        ''' <summary>
        ''' Accesso selects which follow-up set applies once the width is piu09. The Description
        ''' text is the label for each choice.
        ''' </summary>
        Public Enum TIPO_ACCESSO_7
            <ComponentModel.Description("Dall'esterno")>
            esterno = 0
            <ComponentModel.Description("Dalla zona consumazione pasti")>
            zonapasti = 1
        End Enum
        Public Enum TIPO_LARGHEZZA_PORTA_7
            <ComponentModel.Description("Meno di 0,9 m")>
            meno09 = 0
            <ComponentModel.Description("Più di 0,9 m")>
            piu09 = 1
        End Enum
        ''' <summary>
        ''' Copies all five answers from the temporary instance, including follow-ups that the
        ''' current access and width would exclude from the counts.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Dim appoggio As CompilazioneSezione74_7_2_5 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_7_2_5))
            Me.Accesso = appoggio.Accesso
            Me.Larghezza = appoggio.Larghezza
            Me.Classe0 = appoggio.Classe0
            Me.Resistenza = appoggio.Resistenza
            Me.AutoChiusura = appoggio.AutoChiusura
        End Sub
#End Region

    End Class


End Namespace

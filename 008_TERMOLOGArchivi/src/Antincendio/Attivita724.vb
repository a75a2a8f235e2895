' Six fire-safety form sections derived from CompilazioneSezione, each reporting how many fields
' currently apply (CountCampi) and how many of those hold a value (CountCampiCompilati). A field
' counts as filled when its nullable value HasValue, or, for text, when it is non-empty. Some
' sections make the applicable count depend on an earlier answer, and the filled count follows the
' same condition so the two stay comparable. FromJSON deserializes into a fresh instance of the
' same class and copies its properties onto Me, so the existing object is updated in place.
' Properties are persisted under single-letter JSON keys rather than their names.
Imports System.ComponentModel
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione74_5_1_4_2
    Inherits CompilazioneSezione
    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' The one always-applicable field is Nastriradianti itself.
            Dim C As UInteger = 1
            ' An If on a Boolean? that is Nothing takes the False branch, so the total is 1 while
            ' unanswered or False and 1 + 8 = 9 only when True.
            If Me.Nastriradianti Then C += 8
            Return C
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim C As UInteger = 0
            If Me.Nastriradianti.HasValue Then C += 1
            ' The eight dependent fields are counted only when Nastriradianti is True, matching
            ' CountCampi. Values left set after switching it to False are ignored, so the filled
            ' count never exceeds 1 in that state.
            If Me.Nastriradianti Then
                If Me.TemperaturaSuperficiale.HasValue Then C += 1
                If Me.CondotteTemperatura.HasValue Then C += 1
                If Me.CondotteIsolate.HasValue Then C += 1
                If Me.CondotteDepressione.HasValue Then C += 1
                If Me.DistanzaPiano.HasValue Then C += 1
                If Me.DistanzaEsterna.HasValue Then C += 1
                If Me.Temperatura.HasValue Then C += 1
                If Me.Schermature.HasValue Then C += 1
            End If
            Return C
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        ' The deserialized copy is used only as a source. Each of the nine properties is then
        ' overwritten on Me, so this replaces the section's state rather than merging into it.
        Dim Dati As CompilazioneSezione74_5_1_4_2 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_5_1_4_2))
        Me.Nastriradianti = Dati.Nastriradianti
        Me.TemperaturaSuperficiale = Dati.TemperaturaSuperficiale
        Me.CondotteTemperatura = Dati.CondotteTemperatura
        Me.CondotteIsolate = Dati.CondotteIsolate
        Me.CondotteDepressione = Dati.CondotteDepressione
        Me.DistanzaPiano = Dati.DistanzaPiano
        Me.DistanzaEsterna = Dati.DistanzaEsterna
        Me.Temperatura = Dati.Temperatura
        Me.Schermature = Dati.Schermature
    End Sub

    ''' <summary>
    ''' The letter in JsonMemberName is the stored key. Renaming a property keeps existing data
    ''' readable, while changing or reusing a letter would map saved values to a different field.
    ''' </summary>
    <JsonMemberName("a")> Property Nastriradianti As Boolean?
    <JsonMemberName("b")> Property TemperaturaSuperficiale As Boolean?
    <JsonMemberName("c")> Property CondotteTemperatura As Boolean?
    <JsonMemberName("d")> Property CondotteIsolate As Boolean?
    <JsonMemberName("e")> Property CondotteDepressione As Boolean?
    <JsonMemberName("f")> Property DistanzaPiano As Single?
    <JsonMemberName("g")> Property DistanzaEsterna As Single?
    <JsonMemberName("h")> Property Temperatura As Single?
    <JsonMemberName("i")> Property Schermature As Boolean?
End Class

Public Class CompilazioneSezione74_5_2_1
    Inherits CompilazioneSezione
    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' The only field is Luogo, so the section is complete when the filled count reaches 1.
            Dim C As UInteger = 1
            Return C
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim C As UInteger = 0
            If Me.Luogo.HasValue Then C += 1
            Return C
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        Dim Dati As CompilazioneSezione74_5_2_1 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_5_2_1))
        Me.Luogo = Dati.Luogo
    End Sub


    <JsonMemberName("a")> Property Luogo As TIPO_LUOGO_INTERNO_N?

    ''' <summary>
    ''' Description holds the display text for each choice, and the property stores the enum member.
    ''' </summary>
    Public Enum TIPO_LUOGO_INTERNO_N
        <Description("All'interno di locali interrati")> interrati
        <Description("All'interno degli impianti sportivi")> sportivi
        <Description("All'interno di locali di pubblico spettacolo")> spettacolo
        <Description("All'interno di locali soggetti ad affollamento superiore a 0,1 pers/mq")> affollamento
        <Description("Altri luoghi diversi dai precedenti")> diversi
    End Enum
End Class

Public Class CompilazioneSezione74_5_2_2
    Inherits CompilazioneSezione

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' Perimetro and Lunghezza always apply, so this total does not depend on any answer.
            Dim C As UInteger = 2
            Return C
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim C As UInteger = 0
            If Me.Perimetro.HasValue Then C += 1
            If Me.Lunghezza.HasValue Then C += 1
            Return C
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        Dim Dati As CompilazioneSezione74_5_2_2 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_5_2_2))
        Me.Perimetro = Dati.Perimetro
        Me.Lunghezza = Dati.Lunghezza
    End Sub

    <JsonMemberName("a")> Property Perimetro As Single?
    <JsonMemberName("b")> Property Lunghezza As Single?

End Class


Public Class CompilazioneSezione74_5_2_3
    Inherits CompilazioneSezione

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' The base of 3 covers Luogo, Aperture and Integrative. Choosing altro adds
            ' Descrizione, giving 4. Any other choice adds REI and Reazione, giving 5. While Luogo
            ' is unset the total stays 3.
            Dim C As UInteger = 3
            If Me.Luogo.HasValue AndAlso Me.Luogo = TIPO_LUOGO_elementi.altro Then C += 1
            If Me.Luogo.HasValue AndAlso Me.Luogo <> TIPO_LUOGO_elementi.altro Then C += 2
            Return C
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim C As UInteger = 0
            ' Luogo, Aperture and Integrative are counted whenever set, mirroring the base of 3 in
            ' CountCampi.
            If Me.Luogo.HasValue Then C += 1
            ' Descrizione counts only under altro and only when non-empty, so an empty string
            ' leaves the field unfilled. Example: altro with Descrizione "x" and nothing else
            ' gives 2 of 4.
            If Me.Luogo.HasValue AndAlso Me.Luogo = TIPO_LUOGO_elementi.altro AndAlso Not String.IsNullOrEmpty(Me.Descrizione) Then C += 1
            ' REI and Reazione are counted only for a non-altro place. Example: verticali with REI
            ' set and Reazione unset, plus Aperture set, gives 3 of 5.
            If Me.Luogo.HasValue AndAlso Me.Luogo <> TIPO_LUOGO_elementi.altro Then
                If Me.REI.HasValue Then C += 1
                If Me.Reazione.HasValue Then C += 1
            End If
            If Me.Aperture.HasValue Then C += 1
            If Me.Integrative.HasValue Then C += 1
            Return C
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        Dim Dati As CompilazioneSezione74_5_2_3 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_5_2_3))
        Me.Luogo = Dati.Luogo
        ' Descrizione is restored here; the filled count tests it when Luogo is altro.
        Me.Descrizione = Dati.Descrizione
        Me.REI = Dati.REI
        Me.Reazione = Dati.Reazione
        Me.Aperture = Dati.Aperture
        Me.Integrative = Dati.Integrative
    End Sub


    <JsonMemberName("a")> Property Luogo As TIPO_LUOGO_elementi?
    <JsonMemberName("b")> Property Descrizione As String
    ''' <summary>
    ''' Value types come from CompilazioneSezione and CompilazioneSezione74_3_1_1, so this section
    ''' shares its choice lists with those classes.
    ''' </summary>
    <JsonMemberName("c")> Property REI As CompilazioneSezione.TIPO_RREI?
    <JsonMemberName("d")> Property Reazione As Boolean?
    <JsonMemberName("e")> Property Aperture As CompilazioneSezione74_3_1_1.TIPO_APERTURE?
    <JsonMemberName("f")> Property Integrative As CompilazioneSezione74_3_1_1.TIPO_MISURE_INTEGRATIVE?

    ''' <summary>
    ''' Only altro changes which fields apply; the other three members all lead to the REI/Reazione
    ''' branch.
    ''' </summary>
    Public Enum TIPO_LUOGO_elementi
        <Description("Su elementi orizzontali")> orizzontali
        <Description("Su elementi verticali")> verticali
        <Description("Su elementi orizzontali e verticali")> orizzontaliverticali
        <Description("Altro")> altro
    End Enum
End Class


Public Class CompilazioneSezione74_6_1_1
    Inherits CompilazioneSezione
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' LuogoUsoEsclusivo is the single field; answering it either way completes the
            ' section.
            Dim C As UInteger = 1
            Return C
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim C As UInteger = 0
            ' A False answer still HasValue, so it counts as filled just like True.
            If Me.LuogoUsoEsclusivo.HasValue Then C += 1
            Return C
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        Dim Dati As CompilazioneSezione74_6_1_1 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_6_1_1))
        Me.LuogoUsoEsclusivo = Dati.LuogoUsoEsclusivo
    End Sub

    <JsonMemberName("a")> Property LuogoUsoEsclusivo As Boolean?
End Class

Public Class CompilazioneSezione74_6_1_2
    Inherits CompilazioneSezione

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' Quota, Perimetro and Lunghezza always apply, so no answer changes this total.
            Dim C As UInteger = 3
            Return C
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim C As UInteger = 0
            If Me.Quota.HasValue Then C += 1
            If Me.Perimetro.HasValue Then C += 1
            If Me.Lunghezza.HasValue Then C += 1
            Return C
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        ' Each of the three values is copied from the deserialized instance, replacing whatever Me
        ' held.
        Dim Dati As CompilazioneSezione74_6_1_2 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_6_1_2))
        Me.Quota = Dati.Quota
        Me.Perimetro = Dati.Perimetro
        Me.Lunghezza = Dati.Lunghezza
    End Sub

    <JsonMemberName("a")> Property Quota As Single?
    <JsonMemberName("b")> Property Perimetro As Single?
    <JsonMemberName("c")> Property Lunghezza As Single?
End Class

Public Class CompilazioneSezione74_6_1_3
    Inherits CompilazioneSezione

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' All three fields always apply, regardless of the compartment answer.
            Dim C As UInteger = 3
            Return C
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim C As UInteger = 0
            ' Each field is counted independently. RPortanti and REISeparanti count even when
            ' CompartimentoAnticendio is False or unset.
            If Me.CompartimentoAnticendio.HasValue Then C += 1
            If Me.RPortanti.HasValue Then C += 1
            If Me.REISeparanti.HasValue Then C += 1
            Return C
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        Dim Dati As CompilazioneSezione74_6_1_3 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_6_1_3))
        Me.CompartimentoAnticendio = Dati.CompartimentoAnticendio
        Me.RPortanti = Dati.RPortanti
        Me.REISeparanti = Dati.REISeparanti
    End Sub

    <JsonMemberName("a")> Property CompartimentoAnticendio As Boolean?
    ''' <summary>
    ''' TIPO_R and TIPO_REI are the classification lists declared on CompilazioneSezione.
    ''' </summary>
    <JsonMemberName("b")> Property RPortanti As CompilazioneSezione.TIPO_R?
    <JsonMemberName("c")> Property REISeparanti As CompilazioneSezione.TIPO_REI?

End Class
End Namespace

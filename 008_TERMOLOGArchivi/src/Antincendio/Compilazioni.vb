Imports System.ComponentModel
Imports Jayrock.Json
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility

Namespace Antincendio


    ''' <summary>
    ''' Sezione [3.3.3] sottosezione
    ''' </summary>
    Public Class CompilazioneSezione74_3_3_3
        Inherits CompilazioneSezione

        ''' <summary>
        ''' The letter keys, not the property names, are what the JSON holds. Renaming a property
        ''' leaves the format alone, but changing a key stops it matching JSON written earlier. The
        ''' keys here run from a to i and then l.
        ''' </summary>
        <JsonMemberName("a")>
        Public Property CompartimentoAnticendio As Boolean?
        <JsonMemberName("b")>
        Public Property RPortanti As CompilazioneSezione.TIPO_R?
        <JsonMemberName("c")>
        Public Property ReazionePortanti As Boolean?
        <JsonMemberName("d")>
        Public Property REISeparanti As CompilazioneSezione.TIPO_REI?
        <JsonMemberName("e")>
        Public Property ReazioneSeparanti As Boolean?
        <JsonMemberName("f")>
        Public Property ReazioneAltri As Boolean?
        <JsonMemberName("g")>
        Public Property Maggiorata As Boolean?
        <JsonMemberName("h")>
        Public Property RilevazioneGas As Boolean?
        <JsonMemberName("i")>
        Public Property Altezza As Single?
        <JsonMemberName("l")>
        Public Property AltezzaRidotta As Single?

        ''' <summary>
        ''' Starts from eight and adds at most one more, because the two conditions below exclude
        ''' each other: the first needs both answers False, and the second needs at least one True.
        ''' Traced: Maggiorata False with RilevazioneGas False gives 9. Maggiorata True with
        ''' RilevazioneGas Nothing gives 9. Maggiorata False with RilevazioneGas Nothing gives 8,
        ''' and so does leaving both unanswered.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim count As UInteger = 8
                If Maggiorata.HasValue AndAlso Not Maggiorata.Value AndAlso RilevazioneGas.HasValue AndAlso Not RilevazioneGas.Value Then
                    count += 1
                End If
                ' OrElse makes both answers True still add only one, so the total stays at 9.
                If (Maggiorata.HasValue AndAlso Maggiorata.Value) OrElse (RilevazioneGas.HasValue AndAlso RilevazioneGas.Value) Then
                    count += 1
                End If
                Return count
            End Get
        End Property

        ''' <summary>
        ''' Counts each of the ten properties that holds a value. Only Nothing is skipped, so a
        ''' False or 0 answer counts as filled.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger = 0
                If CompartimentoAnticendio IsNot Nothing Then c += 1
                If RPortanti IsNot Nothing Then c += 1
                If ReazionePortanti IsNot Nothing Then c += 1
                If REISeparanti IsNot Nothing Then c += 1
                If ReazioneSeparanti IsNot Nothing Then c += 1
                If ReazioneAltri IsNot Nothing Then c += 1
                If Maggiorata IsNot Nothing Then c += 1
                If RilevazioneGas IsNot Nothing Then c += 1
                If Altezza IsNot Nothing Then c += 1
                If AltezzaRidotta IsNot Nothing Then c += 1
                Return c
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds this instance from JSON that uses the letter keys above. Each of the ten
        ''' properties is overwritten with what the fresh instance holds, so a key absent from the
        ''' text replaces any current answer with whatever the deserializer left there. Anything
        ''' held by the base class is not copied.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Dim cast = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_3)), CompilazioneSezione74_3_3_3)
            CompartimentoAnticendio = cast.CompartimentoAnticendio
            RPortanti = cast.RPortanti
            ReazionePortanti = cast.ReazionePortanti
            REISeparanti = cast.REISeparanti
            ReazioneSeparanti = cast.ReazioneSeparanti
            ReazioneAltri = cast.ReazioneAltri
            Maggiorata = cast.Maggiorata
            RilevazioneGas = cast.RilevazioneGas
            Altezza = cast.Altezza
            AltezzaRidotta = cast.AltezzaRidotta
        End Sub
    End Class

    ''' <summary>
    ''' Sezione [3.3.4] sottosezione
    ''' </summary>
    Public Class CompilazioneSezione74_3_3_4
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property ParetiEsterne As Boolean?
        <JsonMemberName("b")>
        Public Property RilevazioneGas As Boolean?
        <JsonMemberName("c")>
        Public Property Ubicazione As TIPO_UBICAZIONE_LOCALE?
        <JsonMemberName("d")>
        Public Property Superficie As Single?

        ''' <summary>
        ''' Fixed at four whatever has been answered, unlike the 3.3.3 subsection.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 4
            End Get
        End Property

        ''' <summary>
        ''' Counts the set properties, from 0 to 4, and reaches CountCampi only when all four
        ''' answers are given.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger = 0
                If ParetiEsterne IsNot Nothing Then c += 1
                If RilevazioneGas IsNot Nothing Then c += 1
                If Ubicazione IsNot Nothing Then c += 1
                If Superficie IsNot Nothing Then c += 1
                Return c
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as the other subsections: deserialize into a new 3.3.4 instance, then copy
        ''' all four answers over this one.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Dim cast = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_4)), CompilazioneSezione74_3_3_4)
            ParetiEsterne = cast.ParetiEsterne
            RilevazioneGas = cast.RilevazioneGas
            Ubicazione = cast.Ubicazione
            Superficie = cast.Superficie
        End Sub

        ''' <summary>
        ''' Description attaches a readable label to the first four choices. Values 4 to 9 carry
        ''' Browsable(False), so components that honor that attribute, such as a PropertyGrid, leave
        ''' them out of the choices they offer. Code can still assign those values.
        ''' </summary>
        Public Enum TIPO_UBICAZIONE_LOCALE
            <Description("Locali fuori terra")>
            Fuori = 0
            <Description("Locali seminterrati")>
            Seminterrati = 1
            <Description("Locali interrati di tipo A")>
            InterratiA = 2
            <Description("Locali interrati di tipo B")>
            InterratiB = 3
            ' Named by the section forms of 007 (an earlier list), with their own new numbers.
            <System.ComponentModel.Browsable(False)> Principale = 4
            <System.ComponentModel.Browsable(False)> VanoScala_Esalatore = 5
            <System.ComponentModel.Browsable(False)> VanoScala_Metodo1 = 6
            <System.ComponentModel.Browsable(False)> VanoScala_Metodo2 = 7
            <System.ComponentModel.Browsable(False)> ESTERNO = 8
            <System.ComponentModel.Browsable(False)> INTERRATO = 9
        End Enum
    End Class
    ''' <summary>
    ''' Sezione [3.3.4.1] sottosezione
    ''' </summary>
    Public Class CompilazioneSezione74_3_3_4_1
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property Maggiorata As Boolean?
        <JsonMemberName("b")>
        Public Property Estensione As Boolean?
        <JsonMemberName("c")>
        Public Property FiloSoffitto As Boolean?
        <JsonMemberName("d")>
        Public Property FiloPavimento As Boolean?

        ''' <summary>
        ''' Fixed at four fields whatever the answers are.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 4
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                ' Starts at two, so FiloSoffitto and FiloPavimento are counted as filled whether
                ' or not they hold a value. Only Maggiorata and Estensione are checked. The result
                ' is 2 with neither answered, 3 with one and 4 with both.
                Dim c As UInteger = 2
                If Maggiorata IsNot Nothing Then c += 1
                If Estensione IsNot Nothing Then c += 1
                Return c
            End Get
        End Property

        ''' <summary>
        ''' All four answers are copied from the deserialized instance, including the two that
        ''' CountCampiCompilati does not check.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Dim cast = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_4_1)), CompilazioneSezione74_3_3_4_1)
            Maggiorata = cast.Maggiorata
            Estensione = cast.Estensione
            FiloSoffitto = cast.FiloSoffitto
            FiloPavimento = cast.FiloPavimento
        End Sub
    End Class


    ''' <summary>
    ''' Sezione [3.3.5] sottosezione
    ''' </summary>
    Public Class CompilazioneSezione74_3_3_5
        Inherits CompilazioneSezione

        ''' <summary>
        ''' A single choice, so CountCampi is 1 and CountCampiCompilati is 0 or 1.
        ''' </summary>
        <JsonMemberName("a")>
        Public Property Accesso As TIPO_ACCESSO_LOCALE?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger = 0
                If Accesso IsNot Nothing Then c += 1
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            Dim cast = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_5)), CompilazioneSezione74_3_3_5)
            Accesso = cast.Accesso
        End Sub

        ''' <summary>
        ''' Numbering starts at 0 and the property is nullable, so Spazio is a real answer, distinct
        ''' from an unanswered Nothing. Values 6 and 7 are the two catch-all choices beside the
        ''' concrete access routes, split by how cautious the access is.
        ''' </summary>
        Public Enum TIPO_ACCESSO_LOCALE
            <Description("Da spazio scoperto")>
            Spazio = 0
            <Description("Da strada pubblica scoperta")>
            StradaPubblica = 1
            <Description("Da strada privata scoperta")>
            StradaPrivata = 2
            <Description("Da porticato")>
            Porticato = 3
            <Description("Da intercapedine anticendi di larghezza non inferiore a 0,9 m")>
            Intercapedine = 4
            <Description("Dall'interno tramite disimpegno di tipo 3")>
            Interno = 5
            <Description("Con modalità di accesso più cautelative")>
            AltrePiùCaute = 6
            <Description("Con modalità di accesso meno cautelative")>
            AltreMenoCaute = 7
        End Enum

    End Class
    ''' <summary>
    ''' Sezione [3.3.5.1] sottosezione
    ''' </summary>
    Public Class CompilazioneSezione74_3_3_5_1
        Inherits CompilazioneSezione

        ''' <summary>
        ''' Senso takes values of TIPO_SENSO_APERTURA and EI takes values of TIPO_EI, both declared
        ''' outside this class.
        ''' </summary>
        <JsonMemberName("a")>
        Public Property Senso As TIPO_SENSO_APERTURA?
        <JsonMemberName("b")>
        Public Property Altezza As Single?
        <JsonMemberName("c")>
        Public Property Larghezza As Single?
        <JsonMemberName("d")>
        Public Property EI As TIPO_EI?
        <JsonMemberName("e")>
        Public Property Classe As Boolean?

        ''' <summary>
        ''' Three fields always apply. Senso equal to Esterno adds two more, giving 5. Any other
        ''' value, or Nothing, leaves 3, because the IsNot Nothing guard treats an unanswered Senso
        ''' like a non-Esterno one.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim count As UInteger = 3
                If Senso IsNot Nothing AndAlso Senso = TIPO_SENSO_APERTURA.Esterno Then count += 2
                Return count
            End Get
        End Property

        ''' <summary>
        ''' Counts all five properties one by one, without looking at Senso.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger = 0
                If Senso IsNot Nothing Then c += 1
                If Altezza IsNot Nothing Then c += 1
                If Larghezza IsNot Nothing Then c += 1
                If EI IsNot Nothing Then c += 1
                If Classe IsNot Nothing Then c += 1
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            Dim cast = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_5_1)), CompilazioneSezione74_3_3_5_1)
            Senso = cast.Senso
            Altezza = cast.Altezza
            Larghezza = cast.Larghezza
            EI = cast.EI
            Classe = cast.Classe
        End Sub
    End Class
    ''' <summary>
    ''' Sezione [3.3.5.2] sottosezione
    ''' </summary>
    Public Class CompilazioneSezione74_3_3_5_2
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property Accesso As Boolean?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' Returns 1 without reading Accesso, so this subsection counts as complete even while
        ''' Accesso is Nothing.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' Copies the single answer from the deserialized instance.
        ''' </summary>
        Public Overrides Sub FromJSON(json As String)
            Dim cast = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_3_3_5_2)), CompilazioneSezione74_3_3_5_2)
            Accesso = cast.Accesso
        End Sub
    End Class
    ''' <summary>
    ''' Sezione [4.1.2] sottosezione
    ''' </summary>
    Public Class CompilazioneSezione74_4_1_2
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property Serrande As Boolean?

        ''' <summary>
        ''' One Boolean field, so CountCampiCompilati is 0 or 1 against this fixed total.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger = 0
                If Serrande IsNot Nothing Then c += 1
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Deserializes into a fresh 4.1.2 instance and takes its Serrande answer.
            Dim cast = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_4_1_2)), CompilazioneSezione74_4_1_2)
            Serrande = cast.Serrande
        End Sub
    End Class

    ''' <summary>
    ''' Sezione [4.4.1] sottosezione
    ''' </summary>
    Public Class CompilazioneSezione74_4_4_1
        Inherits CompilazioneSezione

        <JsonMemberName("a")>
        Public Property Luogo As TIPO_LUOGO?

        ''' <summary>
        ''' One choice from TIPO_LUOGO, so the total is always 1.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Return 1
            End Get
        End Property
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger = 0
                If Luogo IsNot Nothing Then c += 1
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Copies Luogo from the deserialized instance. Nothing replaces any earlier choice if
            ' the key is absent and the deserializer leaves it unset.
            Dim cast = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_4_4_1)), CompilazioneSezione74_4_4_1)
            Luogo = cast.Luogo
        End Sub

        ''' <summary>
        ''' Values 0 to 3 are specific kinds of place. The value diversi is the choice for places
        ''' outside those four.
        ''' </summary>
        Public Enum TIPO_LUOGO
            <Description("All'interno di locali interrati")>
            interrati = 0
            <Description("All'interno degli impianti sportivi")>
            sportivi = 1
            <Description("All'interno di locali di pubblico spettacolo")>
            spettacolo = 2
            <Description("All'interno di locali soggetti ad affollamento superiore a 0,1 pers/mq")>
            affollamento = 3
            <Description("Altri luoghi diversi dai precedenti")>
            diversi = 4
        End Enum
    End Class
    ''' <summary>
    ''' Sezione [4.4.2] sottosezione
    ''' </summary>
    Public Class CompilazioneSezione74_4_4_2
        Inherits CompilazioneSezione

        ''' <summary>
        ''' Two measurements stored as Single?. A value of 0 counts as filled, and only Nothing does
        ''' not.
        ''' </summary>
        <JsonMemberName("a")>
        Public Property Perimetro As Single?
        <JsonMemberName("b")>
        Public Property Lunghezza As Single?

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                ' Fixed at two, so progress for this subsection is 0, 1 or 2 out of 2.
                Return 2
            End Get
        End Property
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger = 0
                If Perimetro IsNot Nothing Then c += 1
                If Lunghezza IsNot Nothing Then c += 1
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Both measurements are copied from the fresh instance, so each one is replaced even
            ' when the JSON holds only the other key.
            Dim cast = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_4_4_2)), CompilazioneSezione74_4_4_2)
            Perimetro = cast.Perimetro
            Lunghezza = cast.Lunghezza
        End Sub
    End Class
End Namespace

Namespace Antincendio
''' <summary>
''' Classification of the car park. Every stored property is nullable so that Nothing marks an
''' unanswered field. JSON keys come from JsonMemberName, not from property names. A property can be
''' renamed without touching the JSON, but changing a key changes what is read and written.
''' </summary>
Public Class CompilazioneSezione75_6_3
    Inherits CompilazioneSezione

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Classificazione del servizio
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("a")>
    Public Property ClassificazioneServizio As TIPO_CLASSE_SERVIZIO?


    ''' <summary>
    ''' Superficie lorda di ogni piano f.t.
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("b")>
    Public Property SupLordaPiano As Single?
    ''' <summary>
    ''' Classificazione della superficie lorda
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("c")>
    Public Property ClassificazioneSuperficie As TIPO_CLASSE_SUPERFICIE?
    ''' <summary>
    ''' Indica se l’attività è interrata in tutti i piani
    ''' </summary>
    Public ReadOnly Property Interrata As Boolean
        Get
            ' Nothing for Quota gives False, and a Quota of exactly 0 does not count as
            ' underground. Only a strictly negative level marks the activity as fully underground.
            ' Interrata has no JSON name and is never stored; it is recomputed from Quota after
            ' every load.
            Return Quota.HasValue AndAlso Quota < 0
        End Get
    End Property
    ''' <summary>
    ''' Quota minima per attività interamente interrata, massima per le attività fuori terra, del piano di livello più alto.
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("d")>
    Public Property Quota As Single?
    ''' <summary>
    ''' Classificazione delle quote espresse in metri
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("e")>
    Public Property ClassificazioneQuote As TIPO_CLASSE_QUOTE?
    ''' <summary>
    ''' Members carry no explicit values, so SA, SB and SC are 0, 1 and 2. Inserting or reordering
    ''' members shifts these numbers.
    ''' </summary>
    Public Enum TIPO_CLASSE_SERVIZIO

        ''' <summary>
        ''' SA: autorimesse private
        ''' </summary>
        <ComponentModel.Description("SA: autorimesse private")> SA
        ''' <summary>
        ''' SB: autorimesse pubbliche
        ''' </summary>
        <ComponentModel.Description("SB: autorimesse pubbliche")> SB
        ''' <summary>
        ''' SC: autosilo
        ''' </summary>
        <ComponentModel.Description("SC: autosilo")> SC
        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> IMS_Impatto_Significativo = 3
        <System.ComponentModel.Browsable(False)> C = 4
        <System.ComponentModel.Browsable(False)> ClasseServizioIV = 5
        <System.ComponentModel.Browsable(False)> Rischio_326 = 6
        <System.ComponentModel.Browsable(False)> A = 7
        <System.ComponentModel.Browsable(False)> AutoriparazioneAutorimesseAaPertinenze = 8
        <System.ComponentModel.Browsable(False)> Non_Compilato = 9
        <System.ComponentModel.Browsable(False)> smMeccanizzato = 10
        <System.ComponentModel.Browsable(False)> smDeposito = 11
        <System.ComponentModel.Browsable(False)> RifugioAlpino = 12
        <System.ComponentModel.Browsable(False)> NonRiconducibile = 13
    End Enum

    ''' <summary>
    ''' Classificazione della superficie lorda
    ''' </summary>
    Public Enum TIPO_CLASSE_SUPERFICIE
        ''' <summary>
        ''' AA: 300 mq &lt; A ≤ 1000 mq
        ''' </summary>
        <ComponentModel.Description("AA: 300 mq < A ≤ 1000 mq")> AA
        ''' <summary>
        '''  AB: 1000 mq &lt; A ≤ 5000 mq
        ''' </summary>
        <ComponentModel.Description("AB: 1000 mq < A ≤ 5000 mq")> AB
        ''' <summary>
        ''' AC: 5000 mq &lt; A ≤ 10000 mq
        ''' </summary>
        <ComponentModel.Description("AC: 5000 mq < A ≤ 10000 mq")> AC
        ''' <summary>
        ''' AD: A &gt; 10000 mq
        ''' </summary>
        <ComponentModel.Description("AD: A > 10000 mq")> AD
        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> M = 4
        <System.ComponentModel.Browsable(False)> MaggioreS1 = 5
        <System.ComponentModel.Browsable(False)> Minoreuguale500S2 = 6
        <System.ComponentModel.Browsable(False)> P = 7
        <System.ComponentModel.Browsable(False)> ssSuperiore1500 = 8
        <System.ComponentModel.Browsable(False)> ssSuperore1000 = 9
        <System.ComponentModel.Browsable(False)> ssInferiore1000 = 10
        <System.ComponentModel.Browsable(False)> ssCompresa1000_1500 = 11
        <System.ComponentModel.Browsable(False)> Minore1000 = 12
        <System.ComponentModel.Browsable(False)> Minore3000 = 13
        <System.ComponentModel.Browsable(False)> Minore10000 = 14
        <System.ComponentModel.Browsable(False)> Oltre10000 = 15
    End Enum
    ''' <summary>
    ''' Classificazione delle quote espresse in metri
    ''' </summary>
    Public Enum TIPO_CLASSE_QUOTE
        ''' <summary>
        ''' "HA: -6 m &lt; h ≤ 12 m"
        ''' </summary>
        <ComponentModel.Description("HA: -6 m < h ≤ 12 m")> HA
        ''' <summary>
        ''' "HB: -6 m &lt; h ≤ 24 m, non ricomprese in HA"
        ''' </summary>
        <ComponentModel.Description("HB: -6 m < h ≤ 24 m, non ricomprese in HA")> HB
        ''' <summary>
        ''' "HC: -10 m &lt; h ≤ 32 m, non ricomprese in HA e HB"
        ''' </summary>
        <ComponentModel.Description("HC: -10 m < h ≤ 32 m, non ricomprese in HA e HB")> HC

        ''' <summary>
        ''' "HD: qualsiasi h, non ricomprese in HA, HB e HC"
        ''' </summary>
        <ComponentModel.Description("HD: qualsiasi h, non ricomprese in HA, HB e HC")> HD

        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> ClasseQuoteC1_C2_o_C3 = 4
        <System.ComponentModel.Browsable(False)> ClasseQuoteA1 = 5
        <System.ComponentModel.Browsable(False)> ClasseQuoteB = 6
        <System.ComponentModel.Browsable(False)> B_1T2 = 7
        <System.ComponentModel.Browsable(False)> B_3T4 = 8
        <System.ComponentModel.Browsable(False)> B_5T6 = 9
        <System.ComponentModel.Browsable(False)> Interrato = 10
        <System.ComponentModel.Browsable(False)> minoreUguale5 = 11
        <System.ComponentModel.Browsable(False)> F = 12
        <System.ComponentModel.Browsable(False)> I1 = 13
        <System.ComponentModel.Browsable(False)> _I = 14
        <System.ComponentModel.Browsable(False)> esInferiore24 = 15
        <System.ComponentModel.Browsable(False)> esCompresa24_32 = 16
        <System.ComponentModel.Browsable(False)> esCompresa32_54 = 17
        <System.ComponentModel.Browsable(False)> esSuperiore54 = 18
        <System.ComponentModel.Browsable(False)> Sottosuolo = 19
        <System.ComponentModel.Browsable(False)> NeiPressi = 20
    End Enum
    ''' <summary>
    ''' Classificazione dell’attività
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("g")>
    Public Property ClassificazioneAttivita As TIPO_CLASSE_ATTIVITA?
    ''' <summary>
    ''' Classificazione dell’attività
    ''' </summary>
    Public Enum TIPO_CLASSE_ATTIVITA
        ''' <summary>
        ''' "TA: aree destinate al ricovero, alla sosta ed alla manovra di veicoli"
        ''' </summary>
        <ComponentModel.Description("TA: aree destinate al ricovero, alla sosta ed alla manovra di veicoli")> TA
        ''' <summary>
        ''' "TZ: aree destinate ai servizi annessi all’autorimessa"
        ''' </summary>
        <ComponentModel.Description("TZ: aree destinate ai servizi annessi all’autorimessa")> TZ
        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> Attivita_780_1 = 2
        <System.ComponentModel.Browsable(False)> RifugioAlpino = 3
    End Enum
    ''' <summary>
    ''' Classificazione delle aree o pertinenze
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("i")>
    Public Property ClassificazionePertinenze As TIPO_CLASSE_PERTINENZE?
    ''' <summary>
    ''' Classificazione delle aree o pertinenze
    ''' </summary>
    Public Enum TIPO_CLASSE_PERTINENZE
        ''' <summary>
        ''' "TM1: aree o locali destinati a depositi di materiali combustibili, con esclusione di sostanze o miscele pericolose, di superficie lorda complessivamente ≤ 25 m2 e con carico di incendio specifico qf ≤ 300 MJ/m2, non classificati come aree a rischio specifico"
        ''' </summary>
        <ComponentModel.Description("TM1: aree o locali destinati a depositi di materiali combustibili, con esclusione di sostanze o miscele pericolose, di superficie lorda complessivamente ≤ 25 m2 e con carico di incendio specifico qf ≤ 300 MJ/m2, non classificati come aree a rischio specifico")> TM1
        ''' <summary>
        ''' "TM2: aree destinate anche a depositi di materiali combustibili, con esclusione di sostanze o miscele pericolose in quantità significative, con carico di incendio specifico qf ≤ 1200 MJ/m2 non classificate come aree a rischio specifico"
        ''' </summary>
        <ComponentModel.Description("TM2: aree destinate anche a depositi di materiali combustibili, con esclusione di sostanze o miscele pericolose in quantità significative, con carico di incendio specifico qf ≤ 1200 MJ/m2 non classificate come aree a rischio specifico")> TM2
        ''' <summary>
        ''' "TT: locali tecnici rilevanti ai fini della sicurezza antincendio"
        ''' </summary>
        <ComponentModel.Description("TT: locali tecnici rilevanti ai fini della sicurezza antincendio")> TT
        ' Named by the section forms of 007 (an earlier list), with their own new numbers.
        <System.ComponentModel.Browsable(False)> Non_compilato = 3
    End Enum


    ''' <summary>
    ''' Seven is the number of properties tested in CountCampiCompilati; the derived Interrata is
    ''' not counted. Change both together so the filled count cannot exceed this total.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim out As UInteger = 7
            Return out
        End Get
    End Property

    ''' <summary>
    ''' HasValue is the only test, so a Quota or SupLordaPiano of 0 counts as filled. Only Nothing
    ''' counts as empty.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim out As UInteger = 0
            If ClassificazioneServizio.HasValue Then out += 1
            If SupLordaPiano.HasValue Then out += 1
            ' The class is kept apart from SupLordaPiano, and nothing here checks that they agree.
            ' Upper bounds are inclusive, so 1000 mq is AA and 1000.5 mq is AB. No member covers
            ' 300 mq or less.
            If ClassificazioneSuperficie.HasValue Then out += 1
            If Quota.HasValue Then out += 1
            ' ClassificazioneQuote is stored as chosen and is not derived from Quota in this
            ' class. Its ranges overlap, and each class excludes the earlier ones. So h = 20 m is
            ' HB (above 12), h = -8 m is HC (below -6), and h = 40 m is HD.
            If ClassificazioneQuote.HasValue Then
                out += 1
            End If

            If ClassificazioneQuote.HasValue AndAlso ClassificazioneQuote.Value = TIPO_CLASSE_QUOTE.HB Then

            End If
            If ClassificazioneAttivita.HasValue Then
                out += 1
            End If

            If ClassificazionePertinenze.HasValue Then
                out += 1
            End If

            Return out
        End Get
    End Property
    Public Overrides Sub FromJSON(json As String)
        ' The JSON is read into a separate instance and every stored property is then copied
        ' across. A load therefore replaces all seven values rather than merging them. A property
        ' added to the class needs its own copy line here, or it will not survive a reload.
        Dim obj As CompilazioneSezione75_6_3 = Logical_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_3))
        Me.ClassificazioneServizio = obj.ClassificazioneServizio
        Me.SupLordaPiano = obj.SupLordaPiano
        Me.ClassificazioneSuperficie = obj.ClassificazioneSuperficie
        Me.Quota = obj.Quota
        Me.ClassificazioneQuote = obj.ClassificazioneQuote
        Me.ClassificazioneAttivita = obj.ClassificazioneAttivita
        Me.ClassificazionePertinenze = obj.ClassificazionePertinenze
    End Sub
End Class
''' <summary>
''' Each objective is a three-state flag. Nothing means not yet answered, while False is an answer
''' and counts as filled.
''' </summary>
Public Class CompilazioneSezione75_6_4_2_5
    Inherits CompilazioneSezione

    ''' <summary>
    ''' Minimizzazione delle conseguenze dell’incendio sulle persone
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("a")>
    Public Property Minimizzare As Boolean?
    ''' <summary>
    ''' Mantenimento della stabilità per un tempo adeguato delle strutture portanti
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("b")>
    Public Property Stabilità As Boolean?
    ''' <summary>
    ''' Limitazione della produzione e propagazione dell’incendio all’interno dell’attività
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("c")>
    Public Property IncendioInterno As Boolean?
    ''' <summary>
    ''' Limitazione della propagazione dell’incendio verso attività contigue
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("d")>
    Public Property IncendioContiguo As Boolean?
    ''' <summary>
    ''' Limitazione del rischio conseguente ad esplosione
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("e")>
    Public Property Esplosione As Boolean?
    ''' <summary>
    ''' Garanzia dell’evacuazione in luogo sicuro delle persone
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("f")>
    Public Property Evacuazione As Boolean?
    ''' <summary>
    ''' Garanzia della possibilità per i soccorritori mobili di avvicinarsi e operare in sicurezza
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("g")>
    Public Property Soccorsi As Boolean?
    ''' <summary>
    ''' Tutela dei beni durevoli e degli edifici pregevoli per arte e storia
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("h")>
    Public Property EdificiPregevoli As Boolean?
    ''' <summary>
    ''' Tutela del patrimonio informativo pubblico e delle opere strategiche di pubblica utilità
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("i")>
    Public Property OpereStrategiche As Boolean?
    ''' <summary>
    ''' Limitazione dell’inquinamento e dei danni per l’ambiente causati da incendio
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("l")>
    Public Property Ambientale As Boolean?

    ''' <summary>
    ''' Ten matches the ten flags tested in CountCampiCompilati; keep the two in step.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim out As UInteger = 10


            Return out
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim out As UInteger = 0
            If Minimizzare.HasValue Then
                out += 1
            End If
            If Stabilità.HasValue Then
                out += 1
            End If
            If IncendioInterno.HasValue Then
                out += 1
            End If
            If IncendioContiguo.HasValue Then
                out += 1
            End If
            If Esplosione.HasValue Then
                out += 1
            End If
            If Evacuazione.HasValue Then
                out += 1
            End If
            If Soccorsi.HasValue Then
                out += 1
            End If
            If EdificiPregevoli.HasValue Then
                out += 1
            End If
            If OpereStrategiche.HasValue Then
                out += 1
            End If
            If Ambientale.HasValue Then
                out += 1
            End If

            Return out
        End Get
    End Property
    ''' <summary>
    ''' Every flag is overwritten from the freshly read instance, so the load replaces all ten
    ''' answers.
    ''' </summary>
    Public Overrides Sub FromJSON(json As String)
        Dim obj As CompilazioneSezione75_6_4_2_5 = Logical_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_4_2_5))
        Me.Minimizzare = obj.Minimizzare
        Me.Stabilità = obj.Stabilità
        Me.IncendioInterno = obj.IncendioInterno
        Me.IncendioContiguo = obj.IncendioContiguo
        Me.Esplosione = obj.Esplosione
        Me.Evacuazione = obj.Evacuazione
        Me.Soccorsi = obj.Soccorsi
        Me.EdificiPregevoli = obj.EdificiPregevoli
        Me.OpereStrategiche = obj.OpereStrategiche
        Me.Ambientale = obj.Ambientale
    End Sub
End Class
''' <summary>
''' Free-text description of the activity. IsNullOrEmpty is the only test, so a string of spaces
''' counts as filled.
''' </summary>
Public Class CompilazioneSezione75_6_4_2_6
    Inherits CompilazioneSezione

    ''' <summary>
    ''' A) localizzazione dell’attività e delle sue parti
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("a")>
    Public Property Localizzazione As String
    ''' <summary>
    ''' B) finalità dell’attività
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("b")>
    Public Property Finalità As String
    ''' <summary>
    ''' vincoli esistenti
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("c")>
    Public Property Vincoli As String
    ''' <summary>
    ''' C) struttura dell’attività con riferimento ai seguenti punti
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("d")>
    Public Property Struttura As String
    ''' <summary>
    ''' D) contenuto dell’attività in termini di materiali, sostanze e prodotti, anche pericolosi, loro utilizzazione, deposito, movimentazione e lavorazione
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("e")>
    Public Property Descrizione As String

    ''' <summary>
    ''' Five matches the five strings tested below.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim out As UInteger = 5


            Return out
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim out As UInteger = 0
            If Not String.IsNullOrEmpty(Localizzazione) Then
                out += 1
            End If
            If Not String.IsNullOrEmpty(Finalità) Then
                out += 1
            End If
            If Not String.IsNullOrEmpty(Vincoli) Then
                out += 1
            End If
            If Not String.IsNullOrEmpty(Struttura) Then
                out += 1
            End If
            If Not String.IsNullOrEmpty(Descrizione) Then
                out += 1
            End If

            Return out
        End Get
    End Property
    Public Overrides Sub FromJSON(json As String)
        Dim obj As CompilazioneSezione75_6_4_2_6 = Logical_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_4_2_6))
        Me.Localizzazione = obj.Localizzazione
        Me.Finalità = obj.Finalità
        Me.Vincoli = obj.Vincoli
        Me.Struttura = obj.Struttura
        Me.Descrizione = obj.Descrizione
    End Sub
End Class
''' <summary>
''' Free-text risk profile, counted like the previous section: Nothing or an empty string is
''' unfilled, and anything else, whitespace included, is filled.
''' </summary>
Public Class CompilazioneSezione75_6_4_2_6_1
    Inherits CompilazioneSezione

    ''' <summary>
    ''' individuazione delle pericolosità dell’ambiente circostante e le possibili interazioni con l’attività, lo stato dei luoghi, i sistemi di protezione, ecc.
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("a")>
    Public Property Pericoli As String
    ''' <summary>
    ''' descrizione degli utenti dal punto di vista delle specifiche capacità di coscienza (abilità psicofisica, numero, distribuzione, ecc.)
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("b")>
    Public Property Contesto As String
    ''' <summary>
    ''' individuazione dei possibili occupanti dal punto di vista quantitativo (affollamento, ecc.) e dal punto di vista delle specifiche capacità di movimento (anche con riferimento a quanto riportato al paragrafo G.2.4)
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("c")>
    Public Property Occupanti As String
    ''' <summary>
    ''' individuazione delle tipologie di beni (persone, animali, beni culturali, ambiente, processi, ecc.) e loro sensibilità
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("d")>
    Public Property Beni As String
    ''' <summary>
    ''' individuazione delle possibili conseguenze connesse a rilascio di sostanze pericolose
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("e")>
    Public Property Conseguenze As String
    ''' <summary>
    ''' valutazione delle misure preventive atte ad evitare l’innesco di un incendio
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("f")>
    Public Property Preventive As String

    ''' <summary>
    ''' Six matches the six strings tested below.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim out As UInteger = 6


            Return out
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim out As UInteger = 0
            If Not String.IsNullOrEmpty(Pericoli) Then
                out += 1
            End If
            If Not String.IsNullOrEmpty(Contesto) Then
                out += 1
            End If
            If Not String.IsNullOrEmpty(Occupanti) Then
                out += 1
            End If
            If Not String.IsNullOrEmpty(Beni) Then
                out += 1
            End If
            If Not String.IsNullOrEmpty(Conseguenze) Then
                out += 1
            End If
            If Not String.IsNullOrEmpty(Preventive) Then
                out += 1
            End If


            Return out
        End Get
    End Property
    Public Overrides Sub FromJSON(json As String)
        Dim obj As CompilazioneSezione75_6_4_2_6_1 = Logical_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_4_2_6_1))
        Me.Pericoli = obj.Pericoli
        Me.Contesto = obj.Contesto
        Me.Occupanti = obj.Occupanti
        Me.Beni = obj.Beni
        Me.Conseguenze = obj.Conseguenze
        Me.Preventive = obj.Preventive
    End Sub
End Class
''' <summary>
''' Inputs and result of the escape-route index. DeltaOcc, DeltaA and MisureControllo are stored
''' next to Rvita and RvitaAtteso. Nothing in this class derives the indices from the inputs, so the
''' stored values are not checked against each other.
''' </summary>
Public Class CompilazioneSezione75_6_4_3_2
    Inherits CompilazioneSezione

    ''' <summary>
    ''' Numero degli occupanti
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("aa")>
    Public Property DeltaOcc As TIPO_OCCUPANTI?
    ''' <summary>
    ''' A and B take values 0 and 1 from declaration order.
    ''' </summary>
    Public Enum TIPO_OCCUPANTI

        ''' <summary>
        ''' A - autorimessa privata 
        ''' </summary>
        <ComponentModel.Description("A - autorimessa privata")> A
        ''' <summary>
        ''' B - autorimessa pubblica
        ''' </summary>
        <ComponentModel.Description("B - autorimessa pubblica")> B

    End Enum


    ''' <summary>
    ''' Tempo di sviluppo dell’incendio
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("ab")>
    Public Property DeltaA As TIPO_VELOCITA_INCENDIO?
    ''' <summary>
    ''' The description numbers run 1 to 4, while the underlying values run 0 to 3. Rapida is
    ''' labelled 3 but has value 2. Each step halves the time: 600, 300, 150, 75 s.
    ''' </summary>
    Public Enum TIPO_VELOCITA_INCENDIO

        ''' <summary>
        ''' 1 - 600 s lenta 
        ''' </summary>
        <ComponentModel.Description("1 - 600 s lenta")> Lenta
        ''' <summary>
        ''' 2 - 300 s media
        ''' </summary>
        <ComponentModel.Description("2 - 300 s media")> Media

        ''' <summary>
        ''' 3 - 150 s rapida 
        ''' </summary>
        <ComponentModel.Description("3 - 150 s rapida")> Rapida
        ''' <summary>
        ''' 4 - 75 s ultrarapida
        ''' </summary>
        <ComponentModel.Description("4 - 75 s ultrarapida")> Ultrarapida

    End Enum
    ''' <summary>
    ''' Assenza o presenza di misure di controllo in grado di agire sullo sviluppo dell’incendio
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("ac")>
    Public Property MisureControllo As Boolean?

    ''' <summary>
    ''' Indice delle vie di esodo (R vita)
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("ad")>
    Public Property Rvita As TIPO_RVITA?

    ''' <summary>
    ''' One enum serves both Rvita and RvitaAtteso, so the two can be compared member by member.
    ''' Values follow declaration order from A1 = 0 to NonAmmesso = 7, so inserting a member
    ''' renumbers everything after it.
    ''' </summary>
    Public Enum TIPO_RVITA
        <ComponentModel.Description("A1")> A1
        <ComponentModel.Description("A2")> A2
        <ComponentModel.Description("A3")> A3
        <ComponentModel.Description("A4")> A4
        <ComponentModel.Description("B1")> B1
        <ComponentModel.Description("B2")> B2
        <ComponentModel.Description("B3")> B3
        <ComponentModel.Description("Non ammesso")> NonAmmesso
    End Enum

    ''' <summary>
    ''' Indice delle vie di esodo in funzione del tipo di occupanti (R vita,atteso)
    ''' </summary>
    <Jayrock.Json.Conversion.JsonMemberName("ae")>
    Public Property RvitaAtteso As TIPO_RVITA?

    ''' <summary>
    ''' Five matches the five nullable properties tested below. MisureControllo set to False still
    ''' counts as filled.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim out As UInteger = 5


            Return out
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim out As UInteger = 0
            If DeltaOcc.HasValue Then
                out += 1

            End If
            If DeltaA.HasValue Then
                out += 1

            End If
            If MisureControllo.HasValue Then
                out += 1

            End If
            If Rvita.HasValue Then
                out += 1

            End If
            If RvitaAtteso.HasValue Then
                out += 1

            End If

            Return out
        End Get
    End Property
    ''' <summary>
    ''' All five values are replaced from the freshly read instance, including Rvita and
    ''' RvitaAtteso. A stored index is never kept across a load.
    ''' </summary>
    Public Overrides Sub FromJSON(json As String)
        Dim obj As CompilazioneSezione75_6_4_3_2 = Logical_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_4_3_2))
        Me.DeltaOcc = obj.DeltaOcc
        Me.DeltaA = obj.DeltaA
        Me.MisureControllo = obj.MisureControllo
        Me.Rvita = obj.Rvita
        Me.RvitaAtteso = obj.RvitaAtteso

    End Sub
End Class
End Namespace

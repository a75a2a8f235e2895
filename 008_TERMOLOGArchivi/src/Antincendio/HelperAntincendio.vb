' Builds and drives the section tree of the ministerial fire-safety document for two activity
' types, and also moves materials between the archive and the Relazione database and finds the
' next attachment order. Each public section method dispatches on Pratica.TIPO_ATTIVITA to a
' private Att_74 or Att_75 variant, and falls back to an empty collection, Nothing or page 1 for
' any other value. The usual sequence is: SezioneDefault builds a flat list and links children to
' parents by code; TipoCompilazioneSezione supplies a fresh form object for each section code;
' AbilitaSezioni then reads answers from those forms and switches sections on or off by code.
' Every private method catches its own exceptions and writes them to Trace, so callers get partial
' or default results instead of errors.
Namespace Antincendio

    ''' <summary>
    ''' The module has no fields of its own; the only shared state its members touch is
    ''' clArchivioAntincendio, which the import, export and attachment helpers use.
    ''' </summary>
    Public Module HelperAntincendio

#Region "Sezioni Documento DM"

        ''' <summary>
        ''' Sezioni di default
        ''' </summary>
        Public Function SezioneDefault(attivita As Pratica.TIPO_ATTIVITA) As SezioniCollection
            ' With On Error Resume Next, a failure while evaluating either Return skips that
            ' statement and execution reaches the final Return, so the caller gets an empty
            ' collection instead of an exception.
            On Error Resume Next

            Select Case attivita
                Case Pratica.TIPO_ATTIVITA.Att_74
                    Return SezioneDefaultAttività74()
                Case Pratica.TIPO_ATTIVITA.Att_75
                    Return SezioneDefaultAttività75()
            End Select

            ' Reached for any activity other than Att_74 and Att_75. The collection is empty but
            ' not Nothing, so callers can iterate it without a null check.
            Return New SezioniCollection
        End Function


        Private Function SezioneDefaultAttività74() As SezioniCollection
            Dim r As New SezioniCollection
            Try

                With r
                    ' One variable is reused for every entry. Each New creates a distinct section,
                    ' so reassigning x does not affect the sections already added.
                    Dim x As Sezione74

                    ' Chapter 2 is driven by the general answers on code '0'. 2.1 and its children
                    ' follow the outdoor and indoor flags and the gas-density flag, and 2.2
                    ' follows Generatori, NastriRadianti and ApparecchiA. Among the 2.3 entries,
                    ' AbilitaSezioni74 toggles only 2.3.3.1.
                    x = New Sezione74("2", "Disposizioni comuni")
                    .Add(x)

                    x = New Sezione74("2.1", "Luoghi di installazione degli apparecchi")
                    .Add(x)

                    x = New Sezione74("2.1.1", "Disposizioni comuni per gli apparecchi installati all’aperto")
                    .Add(x)

                    x = New Sezione74("2.1.1.1", "Prescrizioni aggiuntive per gli apparecchi alimentati con gas a densità > a 0,8")
                    .Add(x)

                    x = New Sezione74("2.1.2", "Disposizioni comuni per gli apparecchi installati all’interno dei locali")
                    .Add(x)

                    x = New Sezione74("2.1.2.1", "Prescrizioni aggiuntive per gli apparecchi alimentati con gas a densità > a 0,8")
                    .Add(x)

                    x = New Sezione74("2.2", "Valutazione del rischio")
                    .Add(x)

                    x = New Sezione74("2.2.1", "Disposizioni per i generatori di aria calda, i moduli a tubi radianti e i nastri radianti")
                    .Add(x)

                    x = New Sezione74("2.2.2", "Disposizioni per gli apparecchi di tipo A realizzati con diffusori radianti ad incandescenza")
                    .Add(x)

                    x = New Sezione74("2.3", "Disposizioni complementari")
                    .Add(x)

                    x = New Sezione74("2.3.1", "Condotte aerotermiche")
                    .Add(x)

                    x = New Sezione74("2.3.2", "Serrande tagliafuoco")
                    .Add(x)

                    x = New Sezione74("2.3.3", "Impianto interno di adduzione gas")
                    .Add(x)

                    ' Its Attiva depends on the Guaine answer stored on the form of its parent
                    ' 2.3.3. That section must therefore carry a CompilazioneSezione74_2_3_3 when
                    ' AbilitaSezioni74 runs.
                    x = New Sezione74("2.3.3.1", "Guaine")
                    .Add(x)

                    x = New Sezione74("2.3.3.2", "Alloggiamenti antincendi")
                    .Add(x)

                    x = New Sezione74("2.3.4", "Impianto elettrico")
                    .Add(x)

                    x = New Sezione74("2.3.5", "Mezzi di estinzione degli incendi")
                    .Add(x)

                    x = New Sezione74("2.3.6", "Segnaletica di sicurezza")
                    .Add(x)

                    x = New Sezione74("2.3.7", "Stabilità dei componenti")
                    .Add(x)

                    x = New Sezione74("2.3.8", "Esercizio e manutenzione")
                    .Add(x)

                    x = New Sezione74("3", "Apparecchi per la climatizzazione di edifici ed ambienti, per la produzione centralizzata di acqua calda, acqua surriscaldata e/o vapore")
                    .Add(x)

                    x = New Sezione74("3.1", "Installazione all’aperto")
                    .Add(x)

                    x = New Sezione74("3.1.1", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("3.2", "Installazione in locale esterno")
                    .Add(x)

                    x = New Sezione74("3.2.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("3.2.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("3.2.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("3.2.3.1", "Prescrizioni aggiuntive per i locali esterni realizzati in adiacenza all’edificio servito")
                    .Add(x)

                    x = New Sezione74("3.2.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("3.2.5", "Accesso")
                    .Add(x)

                    x = New Sezione74("3.2.5.1", "Porte")
                    .Add(x)

                    x = New Sezione74("3.3", "Installazione in apposito locale inserito nella volumetria del fabbricato servito")
                    .Add(x)

                    x = New Sezione74("3.3.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("3.3.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("3.3.2.1", "Locali con parete esterna di lunghezza compresa tra il 10 % e il 15 % del perimetro")
                    .Add(x)

                    x = New Sezione74("3.3.2.2", "Locali sottostanti o contigui a locali di pubblico spettacolo, ad ambienti soggetti ad affollamento > 0,4 pers/m2 o sistemi di vie di uscita")
                    .Add(x)

                    x = New Sezione74("3.3.2.3", "Installazione a quota < a -5 m e sino a -10 m al di sotto del piano di riferimento")
                    .Add(x)

                    x = New Sezione74("3.3.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("3.3.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("3.3.4.1", "Locali sottostanti o contigui a locali di pubblico spettacolo o soggetti ad affollamento > 0,4 pers/m2 o sistemi di via di uscita")
                    .Add(x)

                    x = New Sezione74("3.3.5", "Accesso")
                    .Add(x)

                    x = New Sezione74("3.3.5.1", "Porte")
                    .Add(x)

                    x = New Sezione74("3.3.5.2", "Ulteriori prescrizioni in caso di ubicazioni particolari")
                    .Add(x)

                    ' Chapter 4 is active only when Generatori is True. At most one of 4.1–4.4 is
                    ' switched on, the one matching LuogoGneratori, and all four are off when the
                    ' location has no value.
                    x = New Sezione74("4", "Generatori di aria calda a scambio diretto")
                    .Add(x)

                    x = New Sezione74("4.1", "Installazione all’aperto")
                    .Add(x)

                    x = New Sezione74("4.1.1", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("4.1.2", "Disposizioni particolari")
                    .Add(x)

                    x = New Sezione74("4.2", "Installazione in locale esterno")
                    .Add(x)

                    x = New Sezione74("4.2.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("4.2.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("4.2.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("4.2.3.1", "Prescrizioni aggiuntive per i locali esterni realizzati in adiacenza all’edificio servito")
                    .Add(x)

                    x = New Sezione74("4.2.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("4.2.5", "Accesso")
                    .Add(x)

                    x = New Sezione74("4.2.5.1", "Porte")
                    .Add(x)

                    x = New Sezione74("4.2.6", "Disposizioni particolari")
                    .Add(x)

                    x = New Sezione74("4.3", "Installazione in apposito locale inserito nella volumetria del fabbricato servito")
                    .Add(x)

                    x = New Sezione74("4.3.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("4.3.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("4.3.2.1", "Locali con parete esterna di lunghezza compresa tra il 10 % e il 15 % del perimetro")
                    .Add(x)

                    x = New Sezione74("4.3.2.2", "Locali sottostanti o contigui a locali di pubblico spettacolo, ad ambienti soggetti ad affollamento > 0,4 pers/m2 o sistemi di vie di uscita")
                    .Add(x)

                    x = New Sezione74("4.3.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("4.3.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("4.3.4.1", "Locali sottostanti o contigui a locali di pubblico spettacolo o soggetti ad affollamento > 0,4 pers/m2 o sistemi di via di uscita")
                    .Add(x)

                    x = New Sezione74("4.3.5", "Accesso")
                    .Add(x)

                    x = New Sezione74("4.3.5.1", "Porte")
                    .Add(x)

                    x = New Sezione74("4.3.5.2", "Ulteriori prescrizioni in caso di ubicazioni particolari")
                    .Add(x)

                    x = New Sezione74("4.3.6", "Disposizioni particolari")
                    .Add(x)

                    ' Each parent in 4.4 is found by dropping the last '.n' of a code, so
                    ' 4.4.1–4.4.5 all resolve to '4.4'.
                    x = New Sezione74("4.4", "Installazione nei locali serviti")
                    .Add(x)

                    x = New Sezione74("4.4.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("4.4.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("4.4.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("4.4.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("4.4.5", "Disposizioni particolari")
                    .Add(x)

                    ' Chapter 5 follows NastriRadianti, and LuogoNastri picks 5.1 or 5.2. Only
                    ' Aperto and LocServito are tested, so any other location value leaves both
                    ' branches off.
                    x = New Sezione74("5", "Nastri radianti e moduli a tubi radianti")
                    .Add(x)

                    x = New Sezione74("5.1", "Installazione all’aperto")
                    .Add(x)

                    x = New Sezione74("5.1.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("5.1.2", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("5.1.3", "Aperture di aerazione (dei locali serviti)")
                    .Add(x)

                    x = New Sezione74("5.1.4", "Disposizioni particolari")
                    .Add(x)

                    x = New Sezione74("5.1.4.1", "Moduli a tubi radianti")
                    .Add(x)

                    x = New Sezione74("5.1.4.2", "Nastri radianti")
                    .Add(x)

                    x = New Sezione74("5.2", "Installazione nei locali serviti")
                    .Add(x)

                    x = New Sezione74("5.2.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("5.2.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("5.2.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("5.2.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("5.2.5", "Disposizioni particolari")
                    .Add(x)

                    x = New Sezione74("5.2.5.1", "Moduli a tubi radianti")
                    .Add(x)

                    x = New Sezione74("5.2.5.2", "Nastri radianti")
                    .Add(x)

                    ' Chapter 6 is toggled only as a whole, from Forni. AbilitaSezioni74 never
                    ' switches 6.1 or its children.
                    x = New Sezione74("6", "Impianti per la cottura del pane e di altri prodotti simili (forni) ed altri laboratori artigiani, per il lavaggio biancheria e per la sterilizzazione")
                    .Add(x)

                    x = New Sezione74("6.1", "Installazione nei locali serviti")
                    .Add(x)

                    x = New Sezione74("6.1.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("6.1.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("6.1.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("6.1.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("6.1.5", "Accesso")
                    .Add(x)

                    x = New Sezione74("6.1.6", "Disposizioni particolari")
                    .Add(x)

                    x = New Sezione74("7", "Impianti per la cottura di alimenti (cucine) e lavaggio stoviglie, anche nell’ambito dell’ospitalità professionale, di comunità e ambiti similari")
                    .Add(x)

                    x = New Sezione74("7.1", "Installazione in locale esterno")
                    .Add(x)

                    x = New Sezione74("7.1.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("7.1.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("7.1.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("7.1.3.1", "Prescrizioni aggiuntive per i locali esterni realizzati in adiacenza all’edificio servito")
                    .Add(x)

                    x = New Sezione74("7.1.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("7.1.5", "Accesso")
                    .Add(x)

                    x = New Sezione74("7.1.6", "Disposizioni particolari")
                    .Add(x)

                    x = New Sezione74("7.2", "Installazione in apposito locale inserito nella volumetria del fabbricato servito")
                    .Add(x)

                    x = New Sezione74("7.2.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("7.2.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("7.2.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("7.2.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("7.2.5", "Accesso")
                    .Add(x)

                    x = New Sezione74("7.2.6", "Comunicazioni")
                    .Add(x)

                    x = New Sezione74("7.2.7", "Disposizioni particolari")
                    .Add(x)

                    x = New Sezione74("7.3", "Installazione in locale in cui avviene la consumazione pasti")
                    .Add(x)

                    x = New Sezione74("7.3.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("7.3.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("7.3.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("7.3.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("7.3.5", "Accesso")
                    .Add(x)

                    x = New Sezione74("7.3.6", "Comunicazioni")
                    .Add(x)

                    x = New Sezione74("7.3.6.1", "Limitazioni per gli apparecchi alimentati con gas a densità maggiore di 0,8")
                    .Add(x)

                    x = New Sezione74("7.3.7", "Disposizioni particolari")
                    .Add(x)

                    ' Chapter 8 shares its switch with 2.2.2: both are active exactly when
                    ' ApparecchiA is True.
                    x = New Sezione74("8", "Apparecchi di riscaldamento di tipo A realizzati con diffusori radianti ad incandescenza")
                    .Add(x)

                    x = New Sezione74("8.1", "Installazione nei locali serviti")
                    .Add(x)

                    x = New Sezione74("8.1.1", "Disposizioni generali")
                    .Add(x)

                    x = New Sezione74("8.1.2", "Ubicazione")
                    .Add(x)

                    x = New Sezione74("8.1.3", "Caratteristiche costruttive")
                    .Add(x)

                    x = New Sezione74("8.1.4", "Aperture di aerazione")
                    .Add(x)

                    x = New Sezione74("8.1.5", "Comunicazioni")
                    .Add(x)

                    x = New Sezione74("8.1.6", "Disposizioni particolari")
                    .Add(x)

                End With

                ' Runs only after all entries are added, because it looks parents up by code
                ' inside this same collection. Its traversal order comes from Livello, not from
                ' insertion order.
                SistemaParentelaSezioni(r)

            Catch ex As Exception
                ' The exception is logged and swallowed, so the caller receives whatever was built
                ' before the failure, possibly without parent links.
                Trace.WriteLine("Helper.SezioneDefaultAttività74() - " & ex.Message)
            End Try

            Return r
        End Function

        ''' <summary>
        ''' Builds the Att_75 list, which mixes 'V.' codes with 'G.' codes. No 'G.' prefix matches
        ''' any 'V.' code, so the G entries get their level and parent set by hand here.
        ''' SistemaParentelaSezioni can fill only the parents it derives from a dotted prefix that
        ''' exists in the list.
        ''' </summary>
        Private Function SezioneDefaultAttività75() As SezioniCollection
            ' Built the same way as the Att_74 list; on an exception the partly filled list is
            ' returned.
            Dim r As New SezioniCollection
            Try

                With r
                    Dim x As Sezione75

                    ' The V entries set no Livello here. Their level, and therefore whether
                    ' SistemaParentelaSezioni looks for a parent, comes from how Sezione75 handles
                    ' the code.
                    x = New Sezione75("V.6.3", "Classificazioni")
                    .Add(x)

                    x = New Sezione75("V.6.4", "Valutazione del rischio di incendio")
                    .Add(x)

                    ' x still refers to the V.6.4 section just added. Its GUID is captured here to
                    ' serve as the explicit parent of the G.2.x and G.3.x entries below.
                    Dim guidValutazione As String = x.GUID

                    x = New Sezione75("G.2.5", "Obiettivi della progettazione della sicurezza antincendio")
                    ' Level and parent are set explicitly. In SistemaParentelaSezioni the prefix
                    ' 'G.2' matches no code, so the Padre set here is left as it is.
                    x.Livello = 2
                    x.Padre = guidValutazione
                    .Add(x)

                    x = New Sezione75("G.2.6", "Metodologia generale")
                    x.Livello = 2
                    x.Padre = guidValutazione
                    .Add(x)

                    ' No Padre is set here. With Livello 3 this entry is visited after G.2.6
                    ' (level 2), so SistemaParentelaSezioni finds 'G.2.6' in its dictionary and
                    ' sets the parent to that GUID.
                    x = New Sezione75("G.2.6.1", "Valutazione del rischio d’incendio per l’attività")
                    x.Livello = 3
                    .Add(x)

                    x = New Sezione75("G.3.2", "Profilo di rischio Rvita")
                    x.Livello = 2
                    x.Padre = guidValutazione
                    .Add(x)

                    x = New Sezione75("G.3.3", "Profilo di rischio Rbeni")
                    x.Livello = 2
                    x.Padre = guidValutazione
                    .Add(x)

                    x = New Sezione75("G.3.4", "Profilo di rischio Rambiente")
                    x.Livello = 2
                    x.Padre = guidValutazione
                    .Add(x)

                    ' Only V.6.5.4 among the strategy subsections is toggled by AbilitaSezioni75.
                    ' The others keep whatever Attiva they are created with.
                    x = New Sezione75("V.6.5", "Strategia antincendio")
                    .Add(x)

                    x = New Sezione75("V.6.5.1", "Reazione al fuoco")
                    .Add(x)

                    x = New Sezione75("V.6.5.2", "Resistenza al fuoco")
                    .Add(x)

                    x = New Sezione75("V.6.5.3", "Compartimentazione")
                    .Add(x)

                    x = New Sezione75("V.6.5.4", "Esodo")
                    .Add(x)

                    x = New Sezione75("V.6.5.5", "Gestione della sicurezza antincendio")
                    .Add(x)

                    x = New Sezione75("V.6.5.6", "Controllo dell’incendio")
                    .Add(x)

                    x = New Sezione75("V.6.5.7", "Controllo di fumo e calore")
                    .Add(x)

                    x = New Sezione75("V.6.5.8", "Sicurezza degli impianti tecnologici e di servizio")
                    .Add(x)

                    x = New Sezione75("V.6.6", "Valutazione del rischio di esplosione")
                    .Add(x)

                    x = New Sezione75("V.6.7", "Metodi")
                    .Add(x)

                    x = New Sezione75("V.6.7.1", "Scenari per la verifica della capacità portante in caso di incendio")
                    .Add(x)


                End With

                ' Applies the same prefix linking as for Att_74. The hand-set G parents survive
                ' because their prefixes 'G.2' and 'G.3' are not codes in the list.
                SistemaParentelaSezioni(r)

            Catch ex As Exception
                Trace.WriteLine("Helper.SezioneDefaultAttività75() - " & ex.Message)
            End Try

            Return r
        End Function

        Private Sub SistemaParentelaSezioni(ByRef sezione As SezioniCollection)
            Try
                ' Maps the code of each section visited so far to its GUID. Add throws on a
                ' repeated code; the Catch logs it, which ends the pass for the remaining
                ' sections.
                Dim itemVerifica As New Dictionary(Of String, String)
                Dim codicePadre As String = String.Empty

                ' OrderBy is a stable sort, so sections of equal Livello keep their list order.
                For Each s As Sezione In sezione.OrderBy(Function(x) x.Livello)
                    itemVerifica.Add(s.Codice, s.GUID)
                    If s.Livello <= 1 Then
                        ' Entries at level 1 or below are recorded for their children but never
                        ' get a parent assigned.
                        Continue For
                    End If

                    codicePadre = s.Codice.Substring(0, s.Codice.LastIndexOf("."))

                    ' An empty prefix comes from a code whose only dot is its first character,
                    ' such as '.5'. That section, like one whose prefix code is unknown, is left
                    ' untouched.
                    If Not String.IsNullOrEmpty(codicePadre) AndAlso itemVerifica.ContainsKey(codicePadre) Then
                        ' Overwrites any Padre set earlier, including one set by hand, whenever
                        ' the prefix code exists.
                        s.Padre = itemVerifica.Item(codicePadre)
                    End If
                Next
            Catch ex As Exception
                Trace.WriteLine("Helper.SistemaParentelaSezioni() - " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Switches the Attiva flag of sections in an already built collection according to the
        ''' answers given. Call it after SezioneDefault and after each section's CompilazioneSezione
        ''' has been set, because the Att_74 path reads forms stored on specific sections. For
        ''' Att_74, sezione0 is the general form created for code '0'; Att_75 ignores it.
        ''' </summary>
        Public Sub AbilitaSezioni(attivita As Pratica.TIPO_ATTIVITA, sezione0 As CompilazioneSezione, ByRef sezione As SezioniCollection)
            ' sezione0 is implicitly narrowed to CompilazioneSezione74 at the Att_74 call. If that
            ' conversion fails, this statement skips the call and no flag changes. A Nothing form
            ' passes the conversion but fails on the first read inside AbilitaSezioni74, which
            ' likewise changes nothing.
            On Error Resume Next

            Select Case attivita
                Case Pratica.TIPO_ATTIVITA.Att_74
                    AbilitaSezioni74(sezione0, sezione)
                Case Pratica.TIPO_ATTIVITA.Att_75
                    AbilitaSezioni75(sezione)
            End Select
        End Sub

        ''' <summary>
        ''' Sets Attiva on a fixed list of codes; codes not named here keep the value they already
        ''' have. A Nullable answer with no value counts as False, so an unanswered question
        ''' disables the sections it governs. The five With blocks after the first read answers from
        ''' specific sections' forms. Any cast or null failure jumps to the Catch and skips every
        ''' assignment after it.
        ''' </summary>
        Private Sub AbilitaSezioni74(sezione0 As CompilazioneSezione74, ByRef sezione As SezioniCollection)
            Try
                With sezione0
                    sezione.Find_Codice("2.1").Attiva = .ImpiantiInstallatiAperto OrElse .ImpiantiInstallatiInterno
                    sezione.Find_Codice("2.1.1").Attiva = .ImpiantiInstallatiAperto
                    sezione.Find_Codice("2.1.1.1").Attiva = .ImpiantiInstallatiAperto AndAlso .DensitàGasSuperiore08
                    sezione.Find_Codice("2.1.2").Attiva = .ImpiantiInstallatiInterno OrElse (.ApparecchiA.HasValue AndAlso .ApparecchiA.Value)
                    sezione.Find_Codice("2.1.2.1").Attiva = (.ImpiantiInstallatiInterno OrElse (.ApparecchiA.HasValue AndAlso .ApparecchiA.Value)) AndAlso .DensitàGasSuperiore08
                    ' The result equals 2.2.1 OR 2.2.2: 2.2.1 covers generators and radiant
                    ' strips, and 2.2.2 covers type A appliances.
                    sezione.Find_Codice("2.2").Attiva = (.Generatori.HasValue AndAlso .Generatori.Value) OrElse (.NastriRadianti.HasValue AndAlso .NastriRadianti.Value) OrElse (.ApparecchiA.HasValue AndAlso .ApparecchiA.Value)
                    sezione.Find_Codice("2.2.1").Attiva = (.Generatori.HasValue AndAlso .Generatori.Value) OrElse (.NastriRadianti.HasValue AndAlso .NastriRadianti.Value)
                    sezione.Find_Codice("2.2.2").Attiva = .ApparecchiA.HasValue AndAlso .ApparecchiA.Value
                    ' Chapters 3 to 8 each depend on a single Nullable answer. Their branches
                    ' repeat that test and add a location comparison.
                    sezione.Find_Codice("3").Attiva = .Climatizzazione.HasValue AndAlso .Climatizzazione.Value
                    ' Example: Climatizzazione True with LuogoImpianto = LocEsterno gives 3.1 off,
                    ' 3.2 on and 3.3 off. With Climatizzazione False, all three are off whatever
                    ' the location.
                    sezione.Find_Codice("3.1").Attiva = .Climatizzazione.HasValue AndAlso .Climatizzazione.Value AndAlso .LuogoImpianto.HasValue AndAlso .LuogoImpianto.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_IMPIANTO.Aperto
                    sezione.Find_Codice("3.2").Attiva = .Climatizzazione.HasValue AndAlso .Climatizzazione.Value AndAlso .LuogoImpianto.HasValue AndAlso .LuogoImpianto.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_IMPIANTO.LocEsterno
                    sezione.Find_Codice("3.3").Attiva = .Climatizzazione.HasValue AndAlso .Climatizzazione.Value AndAlso .LuogoImpianto.HasValue AndAlso .LuogoImpianto.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_IMPIANTO.LocApposito
                    sezione.Find_Codice("4").Attiva = .Generatori.HasValue AndAlso .Generatori.Value
                    ' Each of 4.1–4.4 repeats the Generatori test, so a leftover LuogoGneratori
                    ' value cannot activate a branch once Generatori is False or unset.
                    sezione.Find_Codice("4.1").Attiva = .Generatori.HasValue AndAlso .Generatori.Value AndAlso .LuogoGneratori.HasValue AndAlso .LuogoGneratori.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_GENERATORI.Aperto
                    sezione.Find_Codice("4.2").Attiva = .Generatori.HasValue AndAlso .Generatori.Value AndAlso .LuogoGneratori.HasValue AndAlso .LuogoGneratori.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_GENERATORI.LocEsterno
                    sezione.Find_Codice("4.3").Attiva = .Generatori.HasValue AndAlso .Generatori.Value AndAlso .LuogoGneratori.HasValue AndAlso .LuogoGneratori.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_GENERATORI.LocApposito
                    sezione.Find_Codice("4.4").Attiva = .Generatori.HasValue AndAlso .Generatori.Value AndAlso .LuogoGneratori.HasValue AndAlso .LuogoGneratori.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_GENERATORI.LocServito
                    sezione.Find_Codice("5").Attiva = .NastriRadianti.HasValue AndAlso .NastriRadianti.Value
                    sezione.Find_Codice("5.1").Attiva = .NastriRadianti.HasValue AndAlso .NastriRadianti.Value AndAlso .LuogoNastri.HasValue AndAlso .LuogoNastri.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_NASTRI.Aperto
                    sezione.Find_Codice("5.2").Attiva = .NastriRadianti.HasValue AndAlso .NastriRadianti.Value AndAlso .LuogoNastri.HasValue AndAlso .LuogoNastri.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_NASTRI.LocServito
                    sezione.Find_Codice("6").Attiva = .Forni.HasValue AndAlso .Forni.Value
                    sezione.Find_Codice("7").Attiva = .Cucine.HasValue AndAlso .Cucine.Value
                    sezione.Find_Codice("7.1").Attiva = .Cucine.HasValue AndAlso .Cucine.Value AndAlso .LuogoCucine.HasValue AndAlso .LuogoCucine.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_CUCINE.LocEsterno
                    sezione.Find_Codice("7.2").Attiva = .Cucine.HasValue AndAlso .Cucine.Value AndAlso .LuogoCucine.HasValue AndAlso .LuogoCucine.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_CUCINE.LocApposito
                    sezione.Find_Codice("7.3").Attiva = .Cucine.HasValue AndAlso .Cucine.Value AndAlso .LuogoCucine.HasValue AndAlso .LuogoCucine.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_CUCINE.LocPasti
                    sezione.Find_Codice("7.3.6.1").Attiva = .Cucine.HasValue AndAlso .Cucine.Value AndAlso .LuogoCucine.HasValue AndAlso .LuogoCucine.Value = CompilazioneSezione74.TIPO_LUOGO_INSTALLAZIONE_CUCINE.LocPasti AndAlso .DensitàGasSuperiore08
                    sezione.Find_Codice("8").Attiva = .ApparecchiA.HasValue AndAlso .ApparecchiA.Value
                End With

                ' DirectCast needs the form stored on 2.3.3 to be a CompilazioneSezione74_2_3_3,
                ' which is the type TipoCompilazioneSezione74 creates for '2.3.3'. If that section
                ' has no form, reading .Guaine throws and control goes to the Catch.
                With DirectCast(sezione.Find_Codice("2.3.3").CompilazioneSezione, CompilazioneSezione74_2_3_3)
                    sezione.Find_Codice("2.3.3.1").Attiva = .Guaine.HasValue AndAlso .Guaine.Value
                End With

                ' Both of these children are switched from flags read directly from the 3.3.2
                ' form, with no HasValue test.
                With DirectCast(sezione.Find_Codice("3.3.2").CompilazioneSezione, CompilazioneSezione74_3_3_2)
                    sezione.Find_Codice("3.3.2.1").Attiva = .Parete_10_15_Perimetro
                    sezione.Find_Codice("3.3.2.3").Attiva = .Quota_meno_5_10
                End With

                With DirectCast(sezione.Find_Codice("3.3.2.2").CompilazioneSezione, CompilazioneSezione74_3_3_2_2)
                    sezione.Find_Codice("3.3.5.2").Attiva = .LocaliContigui.HasValue AndAlso .LocaliContigui.Value
                End With

                ' TipoCompilazioneSezione74 maps '4.3.2' to CompilazioneSezione74_3_3_2, so the
                ' same cast type as for 3.3.2 is used. Only the perimeter flag is read here; no
                ' quota rule applies to chapter 4.
                With DirectCast(sezione.Find_Codice("4.3.2").CompilazioneSezione, CompilazioneSezione74_3_3_2)
                    sezione.Find_Codice("4.3.2.1").Attiva = .Parete_10_15_Perimetro
                End With

                With DirectCast(sezione.Find_Codice("4.3.2.2").CompilazioneSezione, CompilazioneSezione74_3_3_2_2)
                    sezione.Find_Codice("4.3.5.2").Attiva = .LocaliContigui.HasValue AndAlso .LocaliContigui.Value
                End With

            Catch ex As Exception
                Trace.WriteLine("Helper.AbilitaSezioni74() - " & ex.Message)

            End Try
        End Sub

        ''' <summary>
        ''' For Att_75 only V.6.5.4 is switched, from the service classification on the V.6.3 form;
        ''' every other section keeps its current Attiva. If V.6.3 has no form or a form of another
        ''' type, the Catch logs it and V.6.5.4 is left unchanged.
        ''' </summary>
        Private Sub AbilitaSezioni75(ByRef sezione As SezioniCollection)
            Try
                With DirectCast(sezione.Find_Codice("V.6.3").CompilazioneSezione, CompilazioneSezione75_6_3)
                    ' Example: ClassificazioneServizio = SC turns V.6.5.4 on; any other value, or
                    ' no value, turns it off.
                    sezione.Find_Codice("V.6.5.4").Attiva = .ClassificazioneServizio.HasValue AndAlso .ClassificazioneServizio.Value = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.SC
                End With
            Catch ex As Exception
                Trace.WriteLine("Helper.AbilitaSezioni75() - " & ex.Message)
            End Try
        End Sub
#End Region

#Region "Sezioni Delibera - Compilazione - Tipo Attività"

        ''' <summary>
        ''' Factory for the form object that holds the answers of one section, chosen by activity
        ''' and code. Each call returns a new instance, so two sections mapped to the same class
        ''' still keep separate data. Nothing means the section has no form.
        ''' </summary>
        Public Function TipoCompilazioneSezione(attivita As Pratica.TIPO_ATTIVITA, codice As String) As CompilazioneSezione
            ' As in SezioneDefault, an error in the selected branch skips its Return and falls
            ' through to Return Nothing.
            On Error Resume Next

            Select Case attivita
                Case Pratica.TIPO_ATTIVITA.Att_74
                    Return TipoCompilazioneSezione74(codice)
                Case Pratica.TIPO_ATTIVITA.Att_75
                    Return TipoCompilazioneSezione75(codice)
            End Select

            Return Nothing
        End Function

        ''' <summary>
        ''' Code '0' is not in the list built by SezioneDefaultAttività74. It yields the general
        ''' form that AbilitaSezioni74 reads as sezione0. Heading codes such as '2', '2.2' or '3.1'
        ''' fall to Case Else and get no form.
        ''' </summary>
        Private Function TipoCompilazioneSezione74(codice As String) As CompilazioneSezione
            Try
                Select Case codice
                    Case "0"
                        Return New CompilazioneSezione74
                    Case "2.1"
                        Return New CompilazioneSezione74_2_1
                    Case "2.1.1"
                        Return New CompilazioneSezione74_2_1_1
                    Case "2.1.1.1"
                        Return New CompilazioneSezione74_2_1_1_1
                    Case "2.1.2"
                        Return New CompilazioneSezione74_2_1_2
                    Case "2.1.2.1"
                        Return New CompilazioneSezione74_2_1_2_1
                    Case "2.2.1"
                        Return New CompilazioneSezione74_2_2_1
                    Case "2.2.2"
                        Return New CompilazioneSezione74_2_2_2
                    Case "2.3.1"
                        Return New CompilazioneSezione74_2_3_1
                    Case "2.3.2"
                        Return New CompilazioneSezione74_2_3_2
                    Case "2.3.3"
                        ' AbilitaSezioni74 casts the form of '2.3.3' to this type, so changing
                        ' this mapping also affects that cast.
                        Return New CompilazioneSezione74_2_3_3
                    Case "2.3.3.1"
                        Return New CompilazioneSezione74_2_3_3_1
                    Case "2.3.3.2"
                        Return New CompilazioneSezione74_2_3_3_2
                    Case "2.3.4"
                        Return New CompilazioneSezione74_2_3_4
                    Case "2.3.5"
                        Return New CompilazioneSezione74_2_3_5
                    Case "2.3.6"
                        Return New CompilazioneSezione74_2_3_6
                    Case "2.3.7"
                        Return New CompilazioneSezione74_2_3_7
                    Case "2.3.8"
                        Return New CompilazioneSezione74_2_3_8
                    Case "3.1.1"
                        Return New CompilazioneSezione74_3_1_1
                    Case "3.2.1"
                        Return New CompilazioneSezione74_3_2_1
                    Case "3.2.2"
                        Return New CompilazioneSezione74_3_2_2
                    Case "3.2.3"
                        Return New CompilazioneSezione74_3_2_3
                    Case "3.2.3.1"
                        Return New CompilazioneSezione74_3_2_3_1
                    Case "3.2.4"
                        Return New CompilazioneSezione74_3_2_4
                    Case "3.2.5"
                        Return New CompilazioneSezione74_3_2_5
                    Case "3.2.5.1"
                        Return New CompilazioneSezione74_3_2_5_1
                    Case "3.3.1"
                        Return New CompilazioneSezione74_3_3_1
                    Case "3.3.2"
                        ' Also returned for '4.3.2', '7.2.2' and '7.3.2'. AbilitaSezioni74 relies
                        ' on this when it casts the forms of 3.3.2 and 4.3.2.
                        Return New CompilazioneSezione74_3_3_2
                    Case "3.3.2.1"
                        Return New CompilazioneSezione74_3_3_2_1
                    Case "3.3.2.2"
                        Return New CompilazioneSezione74_3_3_2_2
                    Case "3.3.2.3"
                        Return New CompilazioneSezione74_3_3_2_3
                    Case "3.3.3"
                        Return New CompilazioneSezione74_3_3_3
                    Case "3.3.4"
                        Return New CompilazioneSezione74_3_3_4
                    Case "3.3.4.1"
                        Return New CompilazioneSezione74_3_3_4_1
                    Case "3.3.5"
                        Return New CompilazioneSezione74_3_3_5
                    Case "3.3.5.1"
                        Return New CompilazioneSezione74_3_3_5_1
                    Case "3.3.5.2"
                        Return New CompilazioneSezione74_3_3_5_2
                    ' From here many codes reuse a 3.x class. 4.1.1 and 5.1.2 share the 3.1.1
                    ' form, the 4.2.x codes mirror 3.2.x, and the 4.3.x codes mirror 3.3.x. 4.1.2,
                    ' 4.2.6 and 4.3.6 share the 4.1.2 form.
                    Case "4.1.1"
                        Return New CompilazioneSezione74_3_1_1
                    Case "4.1.2"
                        Return New CompilazioneSezione74_4_1_2
                    Case "4.2.1"
                        Return New CompilazioneSezione74_3_2_1
                    Case "4.2.2"
                        Return New CompilazioneSezione74_3_2_2
                    Case "4.2.3"
                        Return New CompilazioneSezione74_3_2_3
                    Case "4.2.3.1"
                        Return New CompilazioneSezione74_3_2_3_1
                    Case "4.2.4"
                        Return New CompilazioneSezione74_3_2_4
                    Case "4.2.5"
                        Return New CompilazioneSezione74_3_2_5
                    Case "4.2.5.1"
                        Return New CompilazioneSezione74_3_2_5_1
                    Case "4.2.6"
                        Return New CompilazioneSezione74_4_1_2
                    Case "4.3.1"
                        Return New CompilazioneSezione74_3_3_1
                    Case "4.3.2"
                        Return New CompilazioneSezione74_3_3_2
                    Case "4.3.2.1"
                        Return New CompilazioneSezione74_3_3_2_1
                    Case "4.3.2.2"
                        Return New CompilazioneSezione74_3_3_2_2
                    Case "4.3.3"
                        Return New CompilazioneSezione74_3_3_3
                    Case "4.3.4"
                        Return New CompilazioneSezione74_3_3_4
                    Case "4.3.4.1"
                        Return New CompilazioneSezione74_3_3_4_1
                    Case "4.3.5"
                        Return New CompilazioneSezione74_3_3_5
                    Case "4.3.5.1"
                        Return New CompilazioneSezione74_3_3_5_1
                    Case "4.3.5.2"
                        Return New CompilazioneSezione74_3_3_5_2
                    Case "4.3.6"
                        Return New CompilazioneSezione74_4_1_2
                    Case "4.4.1"
                        Return New CompilazioneSezione74_4_4_1
                    Case "4.4.2"
                        Return New CompilazioneSezione74_4_4_2
                    Case "4.4.3"
                        Return New CompilazioneSezione74_4_4_3
                    Case "4.4.4"
                        Return New CompilazioneSezione74_4_4_4
                    Case "4.4.5"
                        Return New CompilazioneSezione74_4_4_5
                    Case "5.1.1"
                        Return New CompilazioneSezione74_5_1_1
                    Case "5.1.2"
                        Return New CompilazioneSezione74_3_1_1
                    Case "5.1.3"
                        Return New CompilazioneSezione74_5_1_3
                    Case "5.1.4.1"
                        Return New CompilazioneSezione74_5_1_4_1
                    Case "5.1.4.2"
                        Return New CompilazioneSezione74_5_1_4_2
                    Case "5.2.1"
                        Return New CompilazioneSezione74_5_2_1
                    Case "5.2.2"
                        Return New CompilazioneSezione74_5_2_2
                    Case "5.2.3"
                        Return New CompilazioneSezione74_5_2_3
                    Case "5.2.4"
                        Return New CompilazioneSezione74_4_4_4
                    Case "5.2.5.1"
                        Return New CompilazioneSezione74_5_1_4_1
                    Case "5.2.5.2"
                        Return New CompilazioneSezione74_5_1_4_2
                    Case "6.1.1"
                        Return New CompilazioneSezione74_6_1_1
                    Case "6.1.2"
                        Return New CompilazioneSezione74_6_1_2
                    Case "6.1.3"
                        Return New CompilazioneSezione74_6_1_3
                    ' The aeration-opening form of 3.2.4 is reused here and by 4.2.4, 7.1.4 and
                    ' 7.2.4.
                    Case "6.1.4"
                        Return New CompilazioneSezione74_3_2_4
                    Case "6.1.5"
                        Return New CompilazioneSezione74_6_1_5
                    Case "6.1.6"
                        Return New CompilazioneSezione74_6_1_6
                    Case "7.1.1"
                        Return New CompilazioneSezione74_7_1_1
                    Case "7.1.2"
                        Return New CompilazioneSezione74_3_2_2
                    Case "7.1.3"
                        Return New CompilazioneSezione74_7_1_3
                    Case "7.1.3.1"
                        Return New CompilazioneSezione74_3_2_3_1
                    Case "7.1.4"
                        Return New CompilazioneSezione74_3_2_4
                    Case "7.1.5"
                        Return New CompilazioneSezione74_7_1_5
                    Case "7.1.6"
                        Return New CompilazioneSezione74_7_1_6
                    ' 7.2.1 and 7.2.7 reuse the 7.1.1 and 7.1.6 forms, and 7.2.2 reuses the 3.3.2
                    ' form.
                    Case "7.2.1"
                        Return New CompilazioneSezione74_7_1_1
                    Case "7.2.2"
                        Return New CompilazioneSezione74_3_3_2
                    Case "7.2.3"
                        Return New CompilazioneSezione74_7_2_3
                    Case "7.2.4"
                        Return New CompilazioneSezione74_3_2_4
                    Case "7.2.5"
                        Return New CompilazioneSezione74_7_2_5
                    Case "7.2.6"
                        Return New CompilazioneSezione74_7_2_6
                    Case "7.2.7"
                        Return New CompilazioneSezione74_7_1_6
                    Case "7.3.1"
                        Return New CompilazioneSezione74_7_3_1
                    Case "7.3.2"
                        Return New CompilazioneSezione74_3_3_2
                    Case "7.3.3"
                        Return New CompilazioneSezione74_7_3_3
                    Case "7.3.4"
                        Return New CompilazioneSezione74_7_3_4
                    Case "7.3.5"
                        Return New CompilazioneSezione74_7_3_5
                    Case "7.3.6"
                        Return New CompilazioneSezione74_7_3_6
                    Case "7.3.6.1"
                        Return New CompilazioneSezione74_7_3_6_1
                    Case "7.3.7"
                        Return New CompilazioneSezione74_7_3_7
                    Case "8.1.1"
                        Return New CompilazioneSezione74_8_1_1
                    ' 8.1.2 reuses the 4.4.2 form.
                    Case "8.1.2"
                        Return New CompilazioneSezione74_4_4_2
                    Case "8.1.3"
                        Return New CompilazioneSezione74_8_1_3
                    Case "8.1.4"
                        Return New CompilazioneSezione74_8_1_4
                    Case "8.1.5"
                        Return New CompilazioneSezione74_8_1_5
                    Case "8.1.6"
                        Return New CompilazioneSezione74_8_1_6

                    ' Any other code, including headings such as '5' or '7.1', has no form.
                    Case Else
                        Return Nothing
                End Select

            Catch ex As Exception
                ' Creating a form is the only step here that can throw. The failure is logged and
                ' treated like an unknown code.
                Trace.WriteLine("Helper.TipoCompilazioneSezione74() - " & ex.Message)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Att_75 has no general form: '0' returns Nothing, which matches AbilitaSezioni75 ignoring
        ''' sezione0. The headings V.6.4, V.6.5 and V.6.7 fall to Case Else and have no form either.
        ''' </summary>
        Private Function TipoCompilazioneSezione75(codice As String) As CompilazioneSezione
            Try
                Select Case codice
                    Case "0"
                        Return Nothing

                    Case "V.6.3"
                        ' AbilitaSezioni75 casts the V.6.3 form to this type to read
                        ' ClassificazioneServizio.
                        Return New CompilazioneSezione75_6_3

                    Case "G.2.5"
                        Return New CompilazioneSezione75_6_4_2_5
                    Case "G.2.6"
                        Return New CompilazioneSezione75_6_4_2_6
                    Case "G.2.6.1"
                        Return New CompilazioneSezione75_6_4_2_6_1

                    Case "G.3.2"
                        Return New CompilazioneSezione75_6_4_3_2
                    Case "G.3.3"
                        Return New CompilazioneSezione75_6_4_3_3
                    Case "G.3.4"
                        Return New CompilazioneSezione75_6_4_3_4

                    Case "V.6.5.1"
                        Return New CompilazioneSezione75_6_5_1
                    Case "V.6.5.2"
                        Return New CompilazioneSezione75_6_5_2
                    Case "V.6.5.3"
                        Return New CompilazioneSezione75_6_5_3
                    Case "V.6.5.4"
                        Return New CompilazioneSezione75_6_5_4
                    Case "V.6.5.5"
                        Return New CompilazioneSezione75_6_5_5
                    Case "V.6.5.6"
                        Return New CompilazioneSezione75_6_5_6
                    Case "V.6.5.7"
                        Return New CompilazioneSezione75_6_5_7
                    Case "V.6.5.8"
                        Return New CompilazioneSezione75_6_5_8

                    Case "V.6.6"
                        Return New CompilazioneSezione75_6_6
                    Case "V.6.7.1"
                        Return New CompilazioneSezione75_6_7_1

                    Case Else
                        Return Nothing
                End Select

            Catch ex As Exception
                Trace.WriteLine("Helper.TipoCompilazioneSezione75() - " & ex.Message)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Ritorna la pagina del documento ministeriale in cui è richiesta la compilazione della sezione
        ''' </summary>
        Public Function PaginaDMSezione(attivita As Pratica.TIPO_ATTIVITA, codice As String) As Integer
            ' An error in the chosen lookup skips its Return, so the result is also 1.
            On Error Resume Next

            Select Case attivita
                Case Pratica.TIPO_ATTIVITA.Att_74
                    Return PaginaDMSezione74(codice)
                Case Pratica.TIPO_ATTIVITA.Att_75
                    Return PaginaDMSezione75(codice)
            End Select

            ' Returned for any activity other than Att_74 and Att_75.
            Return 1
        End Function

        ''' <summary>
        ''' Returns the page for a code, e.g. '3.3.4' gives 27 and '6.1.6' gives 42. Codes without a
        ''' Case, such as '4.4.2' or '7.2.1', get the fallback 1.
        ''' </summary>
        Private Function PaginaDMSezione74(codice As String) As Integer
            Try
                Select Case codice
                    Case "0"
                        ' The general form '0' is placed on page 3.
                        Return 3

                    Case "2.1"
                        Return 18
                    Case "2.1.1"
                        Return 18
                    Case "2.1.1.1"
                        Return 18
                    Case "2.1.2"
                        Return 18
                    Case "2.1.2.1"
                        Return 19

                    Case "2.2.1"
                        Return 19
                    Case "2.2.2"
                        Return 19

                    Case "2.3.1"
                        Return 19
                    Case "2.3.2"
                        Return 20
                    Case "2.3.3"
                        Return 20
                    Case "2.3.3.1"
                        Return 21
                    Case "2.3.3.2"
                        Return 21
                    Case "2.3.4"
                        Return 21
                    Case "2.3.5"
                        Return 21
                    Case "2.3.6"
                        Return 22
                    Case "2.3.7"
                        Return 22
                    Case "2.3.8"
                        Return 22

                    Case "3.1.1"
                        Return 23
                    Case "3.2.1"
                        Return 24
                    Case "3.2.2"
                        Return 24
                    Case "3.2.3"
                        Return 24
                    Case "3.2.3.1"
                        Return 24
                    Case "3.2.4"
                        Return 24
                    Case "3.2.5"
                        Return 25
                    Case "3.2.5.1"
                        Return 25
                    Case "3.3.1"
                        Return 26
                    Case "3.3.2"
                        Return 26
                    Case "3.3.2.1"
                        Return 26
                    Case "3.3.2.2"
                        Return 26
                    Case "3.3.2.3"
                        Return 26
                    Case "3.3.3"
                        Return 26
                    Case "3.3.4"
                        Return 27
                    Case "3.3.4.1"
                        Return 27
                    Case "3.3.5"
                        Return 28
                    Case "3.3.5.1"
                        Return 28
                    Case "3.3.5.2"
                        Return 28

                    Case "4.1.1"
                        Return 29
                    Case "4.1.2"
                        Return 29
                    Case "4.2.1"
                        Return 30
                    Case "4.2.2"
                        Return 30
                    Case "4.2.3"
                        Return 30
                    Case "4.2.3.1"
                        Return 30
                    Case "4.2.4"
                        Return 30
                    Case "4.2.5"
                        Return 31
                    Case "4.2.5.1"
                        Return 31
                    Case "4.2.6"
                        Return 31
                    Case "4.3.1"
                        Return 32
                    Case "4.3.2"
                        Return 32
                    Case "4.3.2.1"
                        Return 32
                    Case "4.3.2.2"
                        Return 32
                    Case "4.3.3"
                        Return 32
                    Case "4.3.4"
                        Return 32
                    Case "4.3.4.1"
                        Return 33
                    Case "4.3.5"
                        Return 33
                    Case "4.3.5.1"
                        Return 33
                    Case "4.3.5.2"
                        Return 34
                    Case "4.3.6"
                        Return 34
                    Case "4.4.1"
                        Return 35

                    Case "5.1.1"
                        Return 37
                    Case "5.1.2"
                        Return 37
                    Case "5.1.3"
                        Return 37
                    Case "5.1.4.1"
                        Return 38
                    Case "5.1.4.2"
                        Return 38
                    Case "5.2.1"
                        Return 39
                    Case "5.2.2"
                        Return 39
                    Case "5.2.3"
                        Return 39
                    Case "5.2.4"
                        Return 39
                    Case "5.2.5.1"
                        Return 39
                    Case "5.2.5.2"
                        Return 40
                    Case "6.1.1"
                        Return 41
                    Case "6.1.2"
                        Return 41
                    Case "6.1.3"
                        Return 41
                    Case "6.1.4"
                        Return 41
                    Case "6.1.5"
                        Return 41
                    Case "6.1.6"
                        Return 42
                    Case "7.1.1"
                        Return 43
                    Case "7.1.2"
                        Return 43
                    Case "7.1.3"
                        Return 43
                    Case "7.1.3.1"
                        Return 43
                    Case "7.1.4"
                        Return 43
                    Case "7.1.5"
                        Return 43
                    Case "7.1.6"
                        Return 44
                    Case "7.2.2"
                        Return 45
                    Case "7.2.3"
                        Return 45
                    Case "7.2.4"
                        Return 45
                    Case "7.2.5"
                        Return 46
                    Case "7.2.6"
                        Return 46
                    Case "7.2.7"
                        Return 46
                    Case "7.3.1"
                        Return 47
                    Case "7.3.2"
                        Return 47
                    Case "7.3.3"
                        Return 47
                    Case "7.3.4"
                        Return 47
                    Case "7.3.5"
                        Return 48
                    Case "7.3.6"
                        Return 48
                    Case "7.3.6.1"
                        Return 48
                    Case "7.3.7"
                        Return 48

                    Case "8.1.1"
                        Return 49
                    Case "8.1.2"
                        Return 49
                    Case "8.1.3"
                        Return 49
                    Case "8.1.4"
                        Return 49
                    Case "8.1.5"
                        Return 50
                    Case "8.1.6"
                        Return 50
                End Select
            Catch ex As Exception
                Trace.WriteLine("Helper.TipoCompilazioneSezione74() - " & ex.Message)
            End Try

            ' The Select has no Case Else, so an unmatched code leaves it and reaches this
            ' fallback.
            Return 1
        End Function


        ''' <summary>
        ''' Unlike the Att_74 table, this one also lists the heading codes V.6.4, V.6.5 and V.6.7,
        ''' which have no form.
        ''' </summary>
        Private Function PaginaDMSezione75(codice As String) As Integer
            Try
                Select Case codice
                    Case "V.6.3"
                        Return 192
                    Case "V.6.4"
                        Return 193

                    Case "G.2.5"
                        Return 34
                    Case "G.2.6"
                        Return 36
                    Case "G.2.6.1"
                        Return 36

                    Case "G.3.2"
                        Return 42
                    Case "G.3.3"
                        Return 45
                    Case "G.3.4"
                        Return 45

                    Case "V.6.5"
                        Return 193
                    Case "V.6.5.1"
                        Return 193
                    Case "V.6.5.2"
                        Return 193
                    Case "V.6.5.3"
                        Return 193
                    Case "V.6.5.4"
                        Return 194
                    Case "V.6.5.5"
                        Return 194
                    Case "V.6.5.6"
                        Return 194
                    Case "V.6.5.7"
                        Return 195
                    Case "V.6.5.8"
                        Return 195

                    Case "V.6.6"
                        Return 195
                    Case "V.6.7"
                        Return 196
                    Case "V.6.7.1"
                        Return 196

                End Select
            Catch ex As Exception
                Trace.WriteLine("Helper.TipoCompilazioneSezione75() - " & ex.Message)
            End Try

            ' Fallback for unlisted codes and for a caught exception.
            Return 1
        End Function

#End Region

#Region "Metodi di importazione"
        ''' <summary>
        ''' Importa il materiale dall'archivio nel db di Relazione
        ''' </summary>
        ''' <returns>In caso di successo restituisce il valore maggiore di 0</returns>
        Public Function ImportaMateriale(ID As Integer, Optional chiudiConnessione As Boolean = True) As Integer
            ' Copies one material from the archive into the Relazione database, unless a material
            ' with the same GUID is already there. Returns the Relazione ID of the existing or
            ' newly imported record. Returns 0 when there is no Relazione connection, when the
            ' source ID is not found, or when anything throws. chiudiConnessione is passed on to
            ' the Relazione read and to the import.
            Try
                ' Checked first, so nothing is read when no Relazione database is open.
                If clArchivioAntincendio.ConnectionRelazione Is Nothing Then Return 0

                Dim matRel As New Materiale
                ' No SettaConnessione precedes this read, so the source record is read through
                ' Materiale's default connection.
                matRel.ReadFromDB(ID)
                ' An ID of 0 or less after reading means the record was not found.
                If matRel.ID <= 0 Then Return 0

                Dim mat As New Materiale
                mat.SettaConnessione(clArchivioAntincendio.ConnectionRelazione)
                ' The lookup uses the GUID rather than the ID, so a material already imported is
                ' recognised even if its ID in the Relazione database differs.
                mat.ReadFromDB(matRel.GUID, chiudiConnessione)
                ' If the material is already present, its ID is returned, so a second call returns
                ' the same ID without importing again.
                If mat.ID > 0 Then Return mat.ID

                ' mat carries the Relazione connection set above, so the import writes to that
                ' database. The resulting ID is then read from mat.
                mat.ImportaDaArchivio(matRel, True, chiudiConnessione)

                Return mat.ID

            Catch ex As Exception
                Trace.WriteLine("Helper.ImportaMateriale() - " & ex.Message)
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Esporta il materiale dal db di Relazione nell'archivio
        ''' </summary>
        ''' <returns>In caso di successo restituisce il valore maggiore di 0</returns>
        Public Function EsportaMateriale(ID As Integer, Optional chiudiConnessione As Boolean = True) As Integer
            ' Reverse of ImportaMateriale: reads the material by ID from the Relazione database
            ' and, unless the default database already has one with the same GUID, writes it there
            ' through EsportaDaRelazione. The return values follow the same pattern: the existing
            ' or new ID, or 0 for no connection, a missing record or an exception.
            Try
                If clArchivioAntincendio.ConnectionRelazione Is Nothing Then Return 0

                Dim matRel As New Materiale
                ' Here the connection is set on the source, so the roles are swapped compared with
                ' ImportaMateriale: matRel is read from Relazione, and mat uses the default
                ' connection.
                matRel.SettaConnessione(clArchivioAntincendio.ConnectionRelazione)
                matRel.ReadFromDB(ID)
                If matRel.ID <= 0 Then Return 0

                Dim mat As New Materiale
                mat.ReadFromDB(matRel.GUID, chiudiConnessione)
                If mat.ID > 0 Then Return mat.ID

                ' Called on the source with the target as argument, whereas ImportaDaArchivio is
                ' called on the target.
                matRel.EsportaDaRelazione(mat, True, chiudiConnessione)

                Return mat.ID

            Catch ex As Exception
                Trace.WriteLine("Helper.EsportaMateriale() - " & ex.Message)
                Return 0
            End Try
        End Function
#End Region

#Region "Metodi di allegato"

        ''' <summary>
        ''' Ricarica l'archivio e restituisce il valore maggiore del campo Ordine degli allegati non obbligatori
        ''' </summary>
        Public Function TrovaMaxOrdineAllegati() As UShort
            ' Returns the highest Ordine among attachments whose Obbligatorio is False; for
            ' example, Ordine values 1, 4 and 2 give 4. Mandatory attachments are ignored. 0 is
            ' returned when there are no such attachments and also on error, so callers cannot
            ' tell those cases apart from a real maximum of 0.
            Try
                ' The reload happens before the connection check, so the query sees the current
                ' archive state. If the reload leaves no Relazione connection, 0 is returned.
                clArchivioAntincendio.Ricarica()
                If clArchivioAntincendio.ConnectionRelazione Is Nothing Then Return 0


                ' Only the Allegati of TabelleRelazione are queried, so attachments in other
                ' tables are not considered.
                Dim lista As List(Of UShort) = (From x As Allegato In clArchivioAntincendio.TabelleRelazione.Allegati
                               Where x.Obbligatorio = False
                               Select x.Ordine).ToList

                ' Max on an empty list throws, so the empty case is handled before calling it.
                If lista Is Nothing OrElse lista.Count = 0 Then
                    Return 0
                End If

                Return lista.Max

            Catch ex As Exception
                Trace.WriteLine("Helper.TrovaMaxOrdineAllegati() - " & ex.Message)
                Return 0
            End Try
        End Function


#End Region

    End Module

End Namespace

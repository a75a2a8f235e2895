' Builds and stores a fixed catalogue of sustainability recommendations: a list of recommendation
' items, each tagged with an ambito category and holding a text. AggiornaRaccomandazioni runs one
' private builder per category in a fixed order. Each builder appends newly constructed items to a
' temporary list, and only then does the method replace the contents of the project's
' Raccomandazioni list, so the builder order becomes the group order the project sees. An instance
' can also be saved to or loaded from a JSON file in the archive folder, written to or read from
' XML as an rr element holding the items' own r elements, and copied item by item through Clone.
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace ProgettoSostenibilita

    ''' <summary>
    ''' A list of recommendation items with file, XML and copy support added on top of List(Of
    ''' clSostenibilita_Raccomandazione). Items keep insertion order, and nothing here sorts them or
    ''' removes duplicates. The same text can appear under several ambito values: the
    ''' building-permit note that opens the cappotto, relamping and generatore groups is one
    ''' example. Code that looks items up should therefore pair Text with Ambito rather than rely on
    ''' Text alone.
    ''' </summary>
    Public Class clSostenibilita_Raccomandazioni
        Inherits List(Of clSostenibilita_Raccomandazione)
        Implements ICloneable
        Implements IXmlSerializable

        ''' <summary>
        ''' Regenerates the project's recommendations from scratch. The builders never receive
        ''' progetto, so the resulting list is the same whatever the project contains. Because the
        ''' project list is cleared and refilled, repeated calls do not pile up duplicates, but any
        ''' item added to or edited in progetto.Raccomandazioni beforehand is discarded. Every call
        ''' creates new item objects, so no instance is shared with an earlier run.
        ''' </summary>
        Public Shared Sub AggiornaRaccomandazioni(progetto As clSostenibilita)
            ' An exception inside a builder that has no handler of its own ends that builder
            ' early, and execution resumes at the next Call here. A failure in one category leaves
            ' that category partial while the later categories are still built. If progetto or its
            ' list is Nothing, Clear and AddRange fail silently and nothing is replaced.
            On Error Resume Next

            ' The items are collected in a separate list first, so the project's current
            ' recommendations stay in place until every builder has run. The swap at the end is
            ' the only step that touches progetto.
            Dim r As New clSostenibilita_Raccomandazioni

            ' The call order fixes the group order in the result: cappotto items first, then
            ' tettoverde, facciataventilata, geotermia, solaretermico, fotovoltaico, generatore,
            ' relamping, and colonnine last. Moving these lines reorders the project's list.
            Call Crea_Involucro(r)
            Call Crea_TettoGiardino(r)
            Call Crea_FacciataVentilata(r)
            Call Crea_Geotermia(r)
            Call Crea_SolareTermico(r)
            Call Crea_Fotovoltaico(r)
            Call Crea_Generatore(r)
            Call Crea_Relamping(r)
            Call Crea_Colonnine(r)

            ' Clearing before AddRange makes this a replacement rather than a merge with the
            ' previous contents.
            progetto.Raccomandazioni.Clear()
            ' ToArray passes the collected items in their current order. Afterwards the project
            ' list references the same item objects, and the temporary list is not used again.
            progetto.Raccomandazioni.AddRange(r.ToArray)

        End Sub

        ''' <summary>
        ''' Appends 24 items, all tagged colonnine, covering fire-safety, signage, cable and
        ''' documentation requirements for electric vehicle charging stations. There is no local
        ''' error handler, so the first exception ends this group and is absorbed by the handler in
        ''' AggiornaRaccomandazioni. The method never reassigns lista; it only calls Add on it.
        ''' </summary>
        Private Shared Sub Crea_Colonnine(ByRef lista As clSostenibilita_Raccomandazioni)

            ' Declared without an instance; every entry below assigns a new object before using
            ' it.
            Dim r As clSostenibilita_Raccomandazione

            ' Read once and passed to every constructor below, so all items of this group share
            ' the same ambito. Retagging the whole group means changing only this line.
            Dim t = clSostenibilita_Raccomandazione.E_AMBITO.colonnine

            ' The constructor receives the ambito, so each item is tagged at creation and only
            ' Text remains to be set before Add.
            r = New clSostenibilita_Raccomandazione(t)
            ' A doubled quote inside a VB string literal stands for one quote character, so the
            ' stored text contains the quoted title with ordinary quotes.
            r.Text = "Per l'installazione nell'ambito di attività soggette al controllo dei vigili del fuoco è necessario seguire le indicazioni riportate nella Circolare 05/11/18, n. 2 - prot. n. 15000 con allegate le ""Linee guida per l'installazione di infrastrutture per la ricarica dei veicoli elettrici."""
            lista.Add(r)

            ' A new instance is needed for every entry. The list stores references, so reusing the
            ' previous object and only changing Text would make every earlier entry show the
            ' latest text.
            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Qualora il professionista utilizzasse misure diverse di quelle delle linee guida, la modifica è da inquadrare in quelle previste al comma 6 dell'art. 4 del D.P.R. 1° agosto 2011, n. 151."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Limitare la probabilità di costituire causa di incendio o di esplosione"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Limitare la propagazione di un incendio all'interno degli ambienti di installazione e contigui"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Non rendere inefficaci le altre misure antincendio, con particolare riferimento agli elementi di compartimentazione, qualora presenti"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Consentire agli occupanti di lasciare gli ambienti in condizione di sicurezza"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Consentire alle squadre di soccorso di operare in condizioni di sicurezza"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Essere disattivabili, o altrimenti gestibili, a seguito di incendio"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La stazione di ricarica deve essere dotata di un dispositivo di comando di sgancio di emergenza, ubicato In posizione segnalata ed accessibile anche agli operatori di soccorso, che determini il sezionamento dell'impianto elettrico nei confronti delle sorgenti di alimentazione. Qualora sia presente un comando generale di sgancio elettrico di emergenza a servizio dell’intera attività, tale comando deve agire anche sulla stazione di ricarica"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La stazione di ricarica deve utilizzare un modo di carica Modo 3 o Modo 4"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La stazione di ricarica deve essere dotata di estintori portatili idonei all'uso su impianti o apparecchi elettrici in tensione, in aggiunta a quelli già previsti, in ragione di uno ogni 5 punti di connessione o frazione, collocati in posizione segnalata, sicura e facilmente accessibile"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'area in cui è ubicata la stazioni di ricarica ed i suoi accessori deve essere segnalata con idonea cartellonistica collocata in posizione facilmente visibile anche da terzi e deve riportare la seguente dicitura: STAZIONE DI RICARICA PER VEICOLI ELETTRICI"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nel caso in cui il veicolo elettrico sia connesso al punto di carica utilizzando un cavo di alimentazione e un connettore mobile permanentemente fissati all'infrastruttura, nei pressi della stazione di ricarica deve essere riportato, con apposito cartello/etichetta, l’obbligo di ispezionare a vista il cavo prima di ciascun utilizzo"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "In caso di presenza di gas, vapori, nebbie infiammabili o polveri combustibili, al fine di evitare i pericoli determinati dalla presenza di eventuali inneschi elettrici, le stazioni di ricarica dovranno essere installate all'esterno delle zone classificate (nei luoghi di lavoro tale classificazione dovrà essere effettuata ai sensi del D. Lgs. 81/2008 - allegato XLIX)."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'isolamento del cavo di connessione per la carica deve resistere all’usura"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il cavo di connessione deve essere verificato a vista prima di ciascun utilizzo"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Qualora il cavo di alimentazione per la carica sia dotato di schermatura metallica, la stessa deve essere messa a terra"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'installazione delle infrastrutture di ricarica nelle autorimesse pubbliche deve essere prevista in un’unica area/settore. Qualora le autorimesse si sviluppino su più piani o siano suddivise in compartimenti, l’area/settore per l’installazione delle infrastrutture di ricarica deve essere localizzata nel piano e/o nel compartimento che possa garantire le condizioni migliori per l’operatività antincendio."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            ' Nearly the same wording as the emergency-disconnect entry for new stations, but for
            ' existing installations. The two are kept as separate items with the same ambito.
            r.Text = "Le infrastrutture di ricarica esistenti devono essere dotate di un dispositivo di comando di sgancio di emergenza, ubicato In posizione segnalata ed accessibile anche agli operatori di soccorso, che determini il sezionamento dell'impianto elettrico nei confronti delle sorgenti di alimentazione. Qualora sia presente un comando generale di sgancio elettrico di emergenza a servizio dell’intera attività, tale comando deve agire anche sulla stazione di ricarica"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per le infrastrutture di ricarica esistenti, l'area in cui sono ubicati la stazione di ricarica ed i suoi accessori deve essere conforme al punto a) della precedente sezione 3 per quanto attiene la cartellonistica e la dotazione di estintori portatili"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Deve essere predisposta una relazione sulle caratteristiche tecniche della/delle infrastrutture di ricarica che deve contenere almeno i particolari costruttivi/installativi tra cui: le dimensioni, i colori, l'interfaccia con l’utente (tipologia del modo di carica), gli standard delle prese di cui all’allegato del decreto legislativo n. 257 del 16 dicembre 2016, le modalità di accesso, eventuali misure di protezione dall’incendio/esplosione adottate"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "In occasione dei controlli deve essere reso disponibile il numero delle infrastrutture di ricarica previste dal progetto, l'indicazione del proprietario del punto di ricarica e del soggetto che provvederà alla gestione e manutenzione ordinaria delle infrastrutture"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "In occasione dei controlli devono essere rese disponibili le modalità e le attività di informazione e comunicazione previste per gli utenti"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "In occasione dei controlli deve essere resa disponibile la dichiarazione di conformità aggiornata dell'impianto elettrico, ai sensi del D.M. 37/2008, con esplicito riferimento alla normativa che è stata applicata"
            lista.Add(r)

        End Sub

        ''' <summary>
        ''' Appends 22 items tagged relamping, covering lamp efficiency, light pollution, shielding
        ''' and switching schedules for lighting. The first item repeats, word for word, the permit
        ''' note that opens the cappotto and generatore groups. The copies are separate objects told
        ''' apart only by ambito. Like Crea_Colonnine it has no own error handler, so an exception
        ''' ends the group early.
        ''' </summary>
        Private Shared Sub Crea_Relamping(ByRef lista As clSostenibilita_Raccomandazioni)

            Dim r As clSostenibilita_Raccomandazione

            Dim t = clSostenibilita_Raccomandazione.E_AMBITO.relamping

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L'intervento si considera Manutenzione straordinaria e, secondo l’art. 22 comma 1 lett. a) del Testo Unico sull'Edilizia DPR 380/2001 è necessaria una Segnalazione Certificata di Inizio Attività SCIA."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Sono da adottare le lampade più efficienti disponibili sul mercato, considerando gli aspetti legati sia alla potenza che alla luminanza. Solo nei casi in cui risulti indispensabile un'elevata resa cromatica si può ricorrere all’uso di lampade a largo spettro purché funzionali in termini di massima efficienza e minor potenza installata"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La luminanza media mantenuta delle superfici da illuminare deve essere limitata il più possibile in modo da garantire comunque i livelli minimi previsti dalle normative tecniche di sicurezza"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "È opportuno evitare, se non addirittura vietare, l'uso di fasci di luce roteanti o fissi"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Gli apparecchi d'illuminazione nella loro posizione di installazione devono illuminare di principio dall’alto verso il basso, evitando emissioni di luce diretta e diffusa sopra l’orizzonte"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Occorre prevedere l'uso di schermi che impediscano l’illuminazione di spazi che non la richiedano, soprattutto al di sopra dell’orizzonte"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per tutte le infrastrutture, è necessario che il sistema di illuminazione sia acceso in certi orari definiti in funzione delle effettive esigenze"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Prevedere sistemi di controllo che provvedano allo spegnimento parziale o totale, o alla diminuzione di potenza impiegata, entro le ore 24 (timer e/o potenziometri), anche considerando l'aspetto stagionale e il cambio dell’ora"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Valutare l'utilizzo di dispositivi che si accendano solo in caso di necessità (rilevatori di presenza)"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Può essere applicato un sistema di regolazione della potenza dell'impianto in funzione del suo utilizzo e dell’orario"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'illuminazione di pannelli ed insegne di informazione, fatta eccezione per i servizi prioritari, va limitata (es. fino alle ore 24.00)"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per realizzare una rete illuminotecnica efficiente occorre definire tutti gli elementi che concorrono a fornire l'illuminazione artificiale ad un ambiente, cercando la soluzione che meglio risponda alle esigenze di utilizzazione"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'illuminazione esterna di strade, piazzali o svincoli deve utilizzare armature full cut-off (secondo le definizioni CIE) che limitano le dispersioni di luce e l'abbagliamento"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nell 'illuminazione dei centri storici e turistici, evitare le lampade del tipo a ""globo"" che, anche se dotate di schermi, sono particolarmente dispersive"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nell 'illuminazione delle pareti verticali è consigliato usare, per quanto possibile, dei proiettori a riflettore asimmetrico"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Illuminare sempre dall'alto verso il basso. Questo rende minore la quantità di luce diffusa in cielo"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il limite del fascio del proiettore non deve mai andare oltre il bordo della parete da illuminare. Applicare se necessario degli schermi"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nell 'illuminazione di capannoni industriali usare sempre lampade al sodio a bassa pressione mentre per gli edifici di interesse turistico utilizzare lampade al sodio ad alta pressione"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per l'illuminazione di impianti sportivi è necessario prevedere diversi livelli di illuminazione nei casi di allenamento, partita e riprese televisive"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per l'illuminazione di impianti sportivi l’uso di proiettori a riflettore asimmetrico, montati orizzontalmente, o altri speciali proiettori schermati, reperibili in commercio, montati con la minor inclinazione rispetto alla verticale permette di ridurre gli sprechi energetici e di inquinamento"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nell 'illuminazione di sicurezza di edifici, accessi e depositi è consigliato l’uso di sistemi con sensori a raggi infrarossi che accendano le lampade solo all'avvicinarsi di una persona"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il parametro più importante da prendere in considerazione nella scelta di nuovi apparecchi luminosi è il rendimento ottico che esprime la frazione di flusso luminoso emesso dall'apparecchio rispetto al flusso emesso dalle lampade"
            lista.Add(r)

        End Sub

        ''' <summary>
        ''' Appends 31 items tagged generatore, covering boilers, flues, burners, pumps, valves,
        ''' piping, noise and heat pumps. This is the largest group built here. There is no own
        ''' error handler, so an exception stops the group at that point.
        ''' </summary>
        Private Shared Sub Crea_Generatore(ByRef lista As clSostenibilita_Raccomandazioni)

            Dim r As clSostenibilita_Raccomandazione

            Dim t = clSostenibilita_Raccomandazione.E_AMBITO.generatore

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L'intervento si considera Manutenzione straordinaria e, secondo l’art. 22 comma 1 lett. a) del Testo Unico sull'Edilizia DPR 380/2001 è necessaria una Segnalazione Certificata di Inizio Attività SCIA."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            ' The kW limits exist only inside the texts. This method cannot see the project, so it
            ' cannot choose between the 35 kW and 116 kW cases, and both notes are always listed.
            r.Text = "Per impianti termici di portata superiore a 35 kW deve essere assicurato il rispetto della regola tecnica stabilita dal d.m. 12 aprile 2012"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La soglia di assoggettabilità ai controlli di prevenzione incendi è 116 kW. Occorre fare riferimento alla potenza termica al focolare del generatore; se superiore a 116 kW sarà ricompreso al punto 74 del d.P.R. 151/2011"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le canne fumarie e i canali da fumo (cioè i canali che collegano fra loro le caldaie e le canne fumarie) devono essere realizzati secondo quanto richiesto dalla legge 615/66, le cui prescrizioni principali sono richiamate nel disegno sotto riportato"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le canne fumarie devono essere dimensionate e realizzate in base alla norme UNI/CTI 9615/90 e UNI/CIG 7129/92. Norme che impongono la realizzazione di canne fumarie: impermeabili ai gas e termicamente isolate; con andamento verticale; con sviluppo senza strozzature; con camera per la raccolta dei materiali solidi; con comignolo a norma UNI 7129"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per le caldaie a combustibile liquido con potenza termica superiore a 35 kW valgono le prescrizioni della circolare 73/71"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per le caldaie a gas con potenza termica superiore a 35 kW valgono invece le prescrizioni del D.M. 12.04.96, in base al quale le distanze tra la caldaia e le pareti del locale devono: permettere una buona accessibilità agli organi di regolazione, sicurezza e controllo del locale; consentire facili interventi di manutenzione ordinaria"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per la manutenzione degli impianti bisogna lasciare appositi spazi liberi sia sul lato acqua della caldaia (servono per rimuovere -fanghiglie- e depositi che dipendono dal livello di ossidazione dell'impianto e dalla ""durezza"" dell’acqua utilizzata), sia sul lato fumi (servono invece per la pulizia della fuliggine, che aumenta notevolmente quando la combustione non è regolare, oppure quando si usano combustibili scadenti)"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per caldaie di tipo standard è necessario evitare la condensa dei fumi all'interno delle caldaie per non compromettere il rendimento della combustione e impedire un rapido degrado delle caldaie stesse"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per i bruciatori di combustibile liquido vanno rispettate le prescrizioni della Circolare 73 – 29.07.71: Norme di sicurezza per impianti termici ad olio combustibile e gasolio."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per i bruciatori di gas invece vanno rispettate le prescrizioni della norma UNI 8042: Bruciatori di gas – Prescrizioni di sicurezza"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "I circolatori vanno installati con asse orizzontale, mentre le elettropompe possono essere installate con asse sia orizzontale che verticale"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "È consigliabile mettere In opera le pompe medio-grandi con giunti elastici per evitare che le vibrazioni e i rumori, generati dalle pompe stesse, siano trasmessi all'impianto"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "È consigliabile installare termometri sulle andate e sui ritorni dei vari circuiti. È così possibile, con una semplice lettura, conoscere le temperature medie a cui stanno funzionando i terminali"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le valvole di intercettazoine vanno previste e poste in opera in modo da rendere intercettabili tutti i componenti più importanti dell'impianto"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            ' The doubled quote is VB's escape for a single quote character, stored as the inch
            ' mark after the 2.
            r.Text = "Normalmente per derivazioni fino a 2"" si possono usare valvole a sfera. Per derivazioni con diametro maggiore conviene invece utilizzare saracinesche a cuneo oppure valvole a farfalla"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le tubazione devono essere installate In modo da consentire non solo il regolare passaggio del fluido scaldante, ma anche il completo svuotamento dell'impianto. A tal fine devono essere realizzate le giuste pendenze e posti in opera i necessari rubinetti di scarico."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Gli attacchi alle varie apparecchiature (caldaie, pompe, valvole di regolazione, ecc…) con diametri diversi da quelli dei tubi, vanno realizzati con variazioni ""dolci"" a tronco di cono per non creare perdite di carico troppo elevate."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "In caso di impianti di tipo centralizzato è richiesta la contabilizzazione del calore e la termoregolazione"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per ridurre/eliminare il rumore dovuto al funzionamento degli impianti è necessario realizzare le tracce per gli impianti di dimensioni sufficienti, ma contenute; l'immersione delle tubazioni in una giusta quantità di malta ed evitare collegamenti rigidi tra le strutture"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nel caso degli impianti idrici di scarico, ad esempio, è possibile rivestire i tubi con appositi prodotti fonoassorbenti che limitano la propagazione del rumore o inserire l’isolamento nei cavedi attrezzati"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per evitare i rumori dovuti alla vibrazione è importante svincolare gli impianti dagli elementi solidi della struttura. Si possono utilizzare anche appositi ""collari"" smorzanti o ricorrere ad apposite tubazioni insonorizzate o adottare cavedi tecnici con adeguata prestazione fonoisolante"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per limitare i rumori trasmessi per via solida si possono installare le pompe di calore con supporti elastici e con collegamenti (ai tubi del circuito e ai canali d’aria) a giunti antivibranti"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per quanto riguarda i rumori trasmessi per via aerea dalle pompe di calore, vanno considerati i valori di pressione sonora forniti dai Produttori e, se necessario, devono essere adottate misure (ad esempio mettendo in opera barriere fonoassorbenti) in grado di mantenere la rumorosità entro i limiti fissati dalle norme"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le pompe di calore da esterno devono essere poste in opera, con supporti antivibranti, su superfici piane e rigide, rispettando gli spazi tecnici minimi richiesti dal costruttore"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "I locali tecnici riservati alle pompe di calore devono essere protetti dal gelo ed assicurare una accesso agevole nonché il rispetto degli spazi richiesti dal Costruttore"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Con pompe di calore che utilizzano l’aria esterna, le bocche di ripresa e di espulsione non vanno poste sulla stessa parete del locale per evitare cortocircuitazioni dell’aria. Se ciò non è possibile vanno adottati particolari accorgimenti"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le pareti e i solai del locale tecnico possono essere isolati con pannelli fonoassorbenti nel caso in cui l’indice di rumorosità della pompa di calore sia troppo elevato"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nei locali interni (ad esempio cucine e vani di servizio) possono essere poste in opera solo pompe di calore espressamente realizzate per questo tipo di installazione"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L'utilizzo di pompe di calore con sorgente fredda aria con temperature al di sotto dei 5-6°C diminuisce le prestazioni della macchina e può essere necessario adottare sistemi integrativi del calore"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le prestazioni delle pompe di calore aumentano col diminuire della differenza di temperatura fra la sorgente fredda e il fluido caldo"
            lista.Add(r)

        End Sub

        ''' <summary>
        ''' Appends 29 items about building-envelope work, from permits and fire behaviour of
        ''' insulation to laying instructions. Every item is tagged cappotto, so callers filtering
        ''' by ambito find this group under that value. Its own On Error Resume Next skips a failing
        ''' statement and continues with the next one, so errors here do not reach
        ''' AggiornaRaccomandazioni.
        ''' </summary>
        Private Shared Sub Crea_Involucro(ByRef lista As clSostenibilita_Raccomandazioni)
            On Error Resume Next
            Dim r As clSostenibilita_Raccomandazione

            Dim t = clSostenibilita_Raccomandazione.E_AMBITO.cappotto

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L'intervento si considera Manutenzione straordinaria e, secondo l’art. 22 comma 1 lett. a) del Testo Unico sull'Edilizia DPR 380/2001 è necessaria una Segnalazione Certificata di Inizio Attività SCIA."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Ai sensi dell’art. 10, comma 1, lett. c del DPR 380/2001, se si intervenie su un immobile vincolato, è necessaria la SCIA alternativa al Permesso di Costruire."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per gli immobili soggetti a vincolo diretto, e per gli interventi che modifichino l’aspetto esteriore di immobili ricadenti in vincolo paesaggistico deve essere preventivamente acquisita l’Autorizzazione della Soprintendenza (rif. artt. 21 e 22 del DLgs 42/2004), in modo da assicurare che tali interventi siano compatibili con le finalità di tutela del bene e di mantenimento dei relativi valori. A seguito dell’ottenimento dell’Autorizzazione della Soprintendenza è possibile depositare la pratica edilizia."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Gli interventi di cui al comma 13 ter dell'art. 119 del Decreto Legge n. 34/2020 (Decreto Rilancio), con esclusione di quelli comportanti la demolizione e ricostruzione degli edifici, costituiscono manutenzione straordinaria e sono realizzabili mediante comunicazione di inizio lavori asseverata (CILA). Nella CILA sono attestati gli estremi del titolo abilitativo che ha previsto la costruzione dell’immobile oggetto d’intervento o del provvedimento che ne ha consentito la legittimazione ovvero è attestato che la costruzione è stata completata in data antecedente al 1° settembre 1967."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nel caso di un condominio è necessario richiedere una maggioranza qualificata dei condomini che vi abitano."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Ai sensi del comma 7 dell’art. 14 del D.lgs 102/2014, è previsto che nel caso di interventi di manutenzione straordinaria, restauro e ristrutturazione edilizia, il maggior spessore delle murature esterne e degli elementi di chiusura superiori e inferiori, necessario per ottenere il risparmio energetico indicato dalla norma non è considerato nei computi per la determinazione dei volumi, delle altezze, delle superfici, dei rapporti di copertura."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Entro i limiti del maggior spessore di cui sopra, è inoltre permesso derogare a quanto previsto dalle normative nazionali, regionali o dai regolamenti edilizi comunali, in merito alle distanze minime tra edifici, alle distanze minime dai confini di proprietà, alle distanze minime di protezione del nastro stradale e ferroviario, alle altezze massime degli edifici."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le deroghe vanno comunque esercitate nel rispetto delle distanze minime riportate nel Codice civile, che pertanto non possono essere derogate."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La realizzazione di cappotti termici sulla facciata di edifici lungo la strada determina una serie di problematiche legate all’occupazione di una porzione di marciapiede pubblico, alla riduzione delle di distanze tra gli edifici prospicienti e alla 'rottura' degli allineamenti dei fronti lungo strada. L’intervento implica una richiesta di concessione previa presentazione di apposita istanza, nella maggior parte dei casi gratuita, per l’occupazione di suolo pubblico."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per l'intervento deve essere sempre dimostrata e garantita l’accessibilità degli spazi pubblici con particolare attenzione ai marciapiedi. A tale proposito, l’intervento incontrerà un limite qualora l’applicazione del cappotto sia suscettibile di rendere difficoltoso il passaggio delle persone con disabilità, non rispettando le prescrizioni tecniche di cui agli artt. 3-11 del D.P.R. 24/07/1996, n. 503."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L’intervento deve essere compatibile con le esigenze di tutela del paesaggio e sicurezza della circolazione veicolare e pedonale."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Al termine dell’intervento andrà presentata la Segnalazione certificata di agibilità."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Se il condominio ha un’altezza antincendio superiore a 24 metri è soggetto al controllo di prevenzione incendio."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "E' richiesto di evitare che la propagazione dell’incendio per mezzo dell’involucro edilizio vada a compromettere le compartimentazioni."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "E' richiesto di limitare il rischio di propagazione, all’interno dell’edificio, di fiamme originatesi all’esterno."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "E' richiesto di scongiurare il rischio che in caso di incendio parti della facciata possano cadere compromettendo l’esodo e la sicurezza dei soccorritori."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            ' The fire classes are plain text; nothing here checks a chosen insulation product
            ' against them.
            r.Text = "I prodotti isolanti di facciata devono essere di classe 1 ovvero calsse B-s3-d0. Per i prodotti isolanti protetti da materiale di classe A2 devono essere almeno Cs3d2; se invece è protetto da materiale A1 con spessore superiore a 15mm la classe non dovrà essere inferiore ad E."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Gli isolanti vanno protetti da materiali incombustibili di adeguato spessore."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La verifica di resistenza al fuoco può essere svolta sia mediante prove in laboratorio e quindi rispondenti alle norme EN 1364 ed EN1366, oppure mediante il metodo tabellare previsto dal D.M. 16/02/2007."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per una facciata realizzata con un cappotto in classe B, le barriere tagliafiamma incombustibili sono indispensabili e il materiale più adatto per realizzarle è la lana minerale."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "I materiali isolanti utilizzati devono rispettare i Criteri Ambientali Minimi – CAM (di cui al Decreto 23-06-2022)."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Qualsiasi sia la tipologia di muro che fungerà da supporto al cappotto termico è necessario verificare l’adeguatezza del supporto murario attraverso una verifica della planarità e, in presenza di rivestimenti già esistenti come vecchie pitture o intonaci, dei test di battittura dell’intonaco e di tenuta all’adesione."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "I tasselli per cappotto vanno applicati 2-3 giorni dopo aver installato i pannelli in polistirene bianco, devono invece essere applicati immediatamente se il cappotto è realizzato in EPS con grafite."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "I tasselli di ancoraggio meccanico devono essere applicati in numero adeguato e in punti stabiliti seguendo lo schema a T o, meglio, a W e devono essere scelti in base al supporto murario."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "In corrispondenza degli angoli dell’edificio da coibentare o di aperture per porte e finestre è necessario utilizzare opportuni rinforzi angolari per cappotto per preservare gli spigoli da urti e colpi."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il rivestimento della facciata deve essere applicato con condizioni atmosferiche adatte che ne permettano una adeguata asciugatura, pioggia o nebbia possono incidere negativamente."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Lo spessore dell’intonaco di finitura deve essere compreso tra 1,2 o 1,5 mm."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il cappotto termico non deve essere applicato se la temperatura scende sotto i 5°C o sale sopra i 30°C."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La corretta applicazione della rete di armatura prevede che prima si applichi l’intonaco di base, su cui inserire la rete in fibra di vetro dall’alto verso il basso, in verticale con sovrapposizione di 10 cm tra i lembi adiacenti e senza pieghe. Successivamente si applica ancora rasante per la completa copertura della rete."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)

        End Sub

        ''' <summary>
        ''' Appends 25 items tagged solaretermico: permit rules for collectors, shading and
        ''' orientation, tilt ranges, overheating and frost protection, and material limits for
        ''' piping and storage. The summer, winter and year-round tilt entries are independent
        ''' items, and nothing selects one from the project's use profile, so all three are always
        ''' present.
        ''' </summary>
        Private Shared Sub Crea_SolareTermico(ByRef lista As clSostenibilita_Raccomandazioni)
            On Error Resume Next
            Dim r As clSostenibilita_Raccomandazione

            Dim t = clSostenibilita_Raccomandazione.E_AMBITO.solaretermico

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'installazione dei collettori solari termici è considerata attività di edilizia libera e non occorrono comunicazioni o titoli abilitativi da richiedere al Comune se l'impianto è integrato ed ha la stessa inclinazione e lo stesso orientamento del tetto."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "I componenti non devono modificare la sagoma dell'edificio e la superficie dell'impianto non deve essere superiore a quella del tetto su cui è realizzato."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Se l'impianto non è integrato e non ha la stessa inclinazione e orientamento del tetto o modifica la sagoma dell'edificio e la superficie dell'impianto è superiore a quella del tetto su cui è realizzato scatta l'obbligo di presentazione della CILA."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "In caso di vincolo culturale o paesaggistico, gli interventi di installazione di collettori solari possono essere assimilati alle voci A6 o B8 del Dpr 31 del 2017."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "I pannelli solari devono essere installati su superfici In grado di garantire una buona insolazione, un ancoraggio sicuro e un'adeguata manutenzione."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'ambiente circostante può indurre ombre sui pannelli: bisogna verificare se ci sono ostacoli in grado di impedire o limitare l’irraggiamento diretto. Ostacoli, ad esempio, costituiti da edifici, muri, alture o anche da vegetazione d’alto fusto. In ogni caso, l’ombra indotta da tali ostacoli deve essere molto limitata o di breve durata, per non penalizzare troppo la resa dei pannelli."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'orientamento ottimale dei pannelli è a Sud, con una tolleranza di ± 15 °."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'inclinazione ottimale per impianti a funzionamento estivo è di circa 20-40°."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'inclinazione ottimale per impianti a funzionamento invernale è di circa 50-65°."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'inclinazione ottimale per impianti a funzionamento annuale è di circa 40-60°."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nei sistemi a circolazione naturale, il serbatoio di accumulo dell'acqua deve essere sempre più alto del pannello ed a breve distanza dallo stesso."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per evitare pericolosi surriscaldamenti si devono utilizzare caldaie murali con sistemi che regolano direttamente (e non in base alla portata) la temperatura dell'acqua sanitaria."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'acqua contenuta nei serbatoi d’accumulo non può superare la temperatura massima riportata sui certificati di omologazione. Per evitare questi pericoli si può utilizzare una di queste soluzioni: un termostato e una valvola elettrica a due vie per scaricare all’esterno l’acqua del serbatoio; un termostato, o una sonda di sicurezza, per fermare la pompa del circuito solare al superamento del limite ammesso."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Dove sussiste pericolo di gelo, nel circuito solare devono essere utilizzate miscele antigelo, con protezione estesa fino ad una temperatura di 10°C inferiore a quella considerata per il calcolo delle dispersioni termiche."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le tubazioni devono resistere, con i relativi pezzi speciali, alle temperature e pressioni che si riscontrano negli impianti solari. Pertanto non possono essere utilizzati tubi In plastica né multistrato. Non possono essere utilizzati neppure i tubi zincati, in quanto oltre i 60°C sono esposti a fenomeni di dezincatura."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Nei tratti di percorso esterno, il materiale isolante delle tubazioni deve essere protetto dalle infiltrazioni d'acqua, dal possibile precoce invecchiamento provocato dai raggi solari e dal degrado che può essere causato da topi e uccelli."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Possono essere utilizzati regolatori sia di tipo statico che dinamico."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "È consigliabile utilizzare valvole di sicurezza con elevato valore (5-6 ate) di apertura sia per limitare le dimensioni dei vasi di espansione, sia per tener elevata la temperatura di ebollizione del fluido vettore."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Le valvole di sfiuto vanno poste nelle zone più alte del circuito e dove possono formarsi sacche d'aria."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per una buona disaerazione del circuito solare anche In fase di funzionamento è consigliabile utilizzare disaeratori automatici, da installarsi sul ritorno (cioè dopo lo scambiatore di calore) e nella zona bassa del circuito solare, dove non può formarsi vapore."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "I serbatoi di accumulo devono poter funzionare a temperature non inferiori a 75-80°C. Non sono pertanto utilizzabili serbatoi in acciaio zincato in quanto oltre i 60°C sono esposti a fenomeni di dezincatura."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il tubo che collega il serbatoio solare al miscelatore non può essere realizzato in acciaio zincato in quanto l'acqua convogliata può superare i 60°C, limite di dezincatura."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Se la rete di distribuzione è In acciaio zincato, il collegamento non può essere realizzato In rame, in quanto potrebbero insorgere corrosioni di tipo galvanico. È però possibile utilizzare l'acciaio inox."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Per la protezione dei serbatoi d'accumulo possono essere utilizzate anche valvole combinate in grado di intervenire quando l’acqua supera determinati valori sia di temperatura che di pressione."
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Idonei miscelatori vanno interposti fra i serbatoi e le reti di distribuzione, dato che negli impianti solari possono essere raggiunte temperature molto elevate anche nei serbatoi d'accumulo dell’acqua sanitaria."
            lista.Add(r)

        End Sub

        ''' <summary>
        ''' Appends 7 items tagged tettoverde about load bearing, waterproofing, drainage and wind
        ''' ballast for green roofs. Several texts end with trailing spaces, and they are stored
        ''' unchanged, so any comparison against these strings has to include those spaces.
        ''' </summary>
        Private Shared Sub Crea_TettoGiardino(ByRef lista As clSostenibilita_Raccomandazioni)
            On Error Resume Next
            Dim r As clSostenibilita_Raccomandazione

            Dim t = clSostenibilita_Raccomandazione.E_AMBITO.tettoverde

            r = New clSostenibilita_Raccomandazione(t)
            ' Crea_Geotermia adds the same text, including the trailing space, under the geotermia
            ' ambito.
            r.Text = "Prediligere aree di terreno esposte al sole e alla pioggia. "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La struttura sottostante deve essere adeguatamente verificata e dimensionata in base al peso del terreno e del manto erboso sovrastante.  "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L'impermeabilizzazione deve essere eseguita correttamente, con saldatura tra i manti realizzata a regola d’arte. Lo strato di tenuta all’acqua deve essere resistente a radici secondo la norma UNI EN 13948 "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Lo strato di tenuta deve risvoltare per almeno 15 cm sopra al livello del substrato di coltivazione e protetto meccanicamente.  "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il posizionamento degli scarichi deve essere valutato correttamente per il corretto smaltimento dell’acqua. Il rischio è quello di sovraccaricare la struttura e danneggiare il verde.  "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "È necessario avere un numero di scarichi e una portata adeguata alla permeabilità del filtro o del substrato in modo da evitare asfissia radicale e deperimento della vegetazione.  "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "È necessario considerare la forza erosiva del vento soprattutto al perimetro. Si richiede un dimensionamento corretto della zavorratura, con fasce perimetrali di ghiaia di 50 cm di larghezza.  "
            lista.Add(r)

        End Sub

        ''' <summary>
        ''' Appends 7 items tagged facciataventilata about the air gap, fixings, fire compartments,
        ''' insulation laying and thermal bridges. Trailing spaces in several texts are stored as
        ''' written.
        ''' </summary>
        Private Shared Sub Crea_FacciataVentilata(ByRef lista As clSostenibilita_Raccomandazioni)
            On Error Resume Next
            Dim r As clSostenibilita_Raccomandazione

            Dim t = clSostenibilita_Raccomandazione.E_AMBITO.facciataventilata

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Lo spessore dell'intercapedine non può essere inferiore a 2 cm così da favorire l’evacuazione dell'acqua meteorica o da condensazione. "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il numero e la qualità dei fissaggi alla struttura devono garantire il sostegno del peso e la resistenza allo strappo per azione del vento;  "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "È necessario evitare la propagazione di fiamme o fumi In caso di incendio, e quindi prevedere un'adeguata compartimentazione dei camini verticali. È necessario il rispetto dei requisiti antincendio previste dal Codice di Prevenzione incendi per le facciate.  "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il miglioramento delle prestazioni estive ottenuto attraverso l'uso delle facciate ventilate è spesso corrispondente ad un lieve peggioramento in periodo invernale. Si consiglia di adeguare correttamente lo spessore dell’isolante necessario a compensare il comportamento.  "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "La posa dello strato isolante deve garantire che i giunti tra pannelli siano ben chiusi e sfalsati tra loro se la posa avviene su file sovrapposte.  "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Deve essere garantita l'assenza di ogni lama d'aria parassita tra isolante e struttura edilizia.  "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Il Sistema deve essere progettato in modo che venga ridotto al minimo il numero di ponti termici e sia limitato ogni incremento di conduttività in ciascun ponte termico. Si consiglia di ricorrere a spessori di materiale isolanti interposti tra le staffe e il supporto edilizio."
            lista.Add(r)

        End Sub

        ''' <summary>
        ''' Appends 5 items tagged fotovoltaico. Unlike the other builders, it uses the
        ''' parameterless constructor and sets Ambito afterwards. Each item therefore needs its own
        ''' Ambito assignment before Add; an item added without one keeps whatever ambito the
        ''' parameterless constructor gives. Hyphenated word breaks such as manu- tenzione are
        ''' stored exactly as written.
        ''' </summary>
        Private Shared Sub Crea_Fotovoltaico(ByRef lista As clSostenibilita_Raccomandazioni)
            On Error Resume Next

            ' The first item is created at declaration; each later one is replaced with New before
            ' its fields are set.
            Dim r As New clSostenibilita_Raccomandazione

            r.Text = "Le strutture di supporto devono essere realizzate in modo da durare almeno quanto l'impianto, cioè 25-30 anni, e devono essere montate in modo da permettere un facile accesso ai moduli per la sostituzione e la pulizia, e alle scatole di giunzione elettrica, per l’ispezione e la manu- tenzione. Esse devono, altresì, garantire la resistenza alla corrosione ed al vento."

            ' Set after Text; the order of the two assignments does not matter as long as both
            ' come before Add.
            r.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.fotovoltaico
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione
            r.Text = "I generatori fotovoltaici collocati sui tetti e sulle coperture non devono interferire con la im- permeabilizzazione e la coibentazione delle superfici e in alcuni casi possono richiedere la creazione di passerelle fisse o mobili."
            r.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.fotovoltaico
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione
            r.Text = "Fra i moduli è necessario interporre uno spazio vuoto, da un minimo di 5mm, per i generatori posti parallelamente e a poca distanza da altre superfici fisse, fino a 5cm, per i generatori sui quali la pressione del vento può raggiungere valori elevati."
            r.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.fotovoltaico
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione
            r.Text = "In caso di montaggio dei moduli su tetti o su facciate, è indispensabile che fra i moduli e la su- perficie rimanga uno spazio (4-6cm) tale da assicurare una buona circolazione d'aria e quindi un buon raffreddamento della superficie del modulo."
            r.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.fotovoltaico
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione
            r.Text = "I cavi elettrici e le scatole di derivazione e di interconnessione devono essere di dimensione idonea, rispondenti alle norme elettriche e assicurare il prescritto grado di isolamento, di pro- tezione e di impermeabilizzazione richiesto."
            r.Ambito = clSostenibilita_Raccomandazione.E_AMBITO.fotovoltaico
            lista.Add(r)

        End Sub

        ''' <summary>
        ''' Appends 8 items tagged geotermia, giving distance, exposure and soil guidance for ground
        ''' heat exchangers. Distances such as 3 m, 2 m and 1, 5 m are plain text and are not
        ''' computed or checked anywhere here.
        ''' </summary>
        Private Shared Sub Crea_Geotermia(ByRef lista As clSostenibilita_Raccomandazioni)
            On Error Resume Next
            Dim r As clSostenibilita_Raccomandazione

            Dim t = clSostenibilita_Raccomandazione.E_AMBITO.geotermia

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Si consiglia di rispettare 3 m di distanza dalle fondazioni. "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Evitare superfici coperte con altre costruzioni, garages, prefabbricati in genere. "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Prediligere aree di terreno esposte al sole e alla pioggia. "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "L 'area dove si sviluppano gli scambiatori deve garantire distanze di almeno 2 m dalle zone d’ombra indotte da edifici, muri di cinta, alberi e siepi. "
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Si consiglia di rispettare 1, 5 m di distanza dalle reti interrate (reti elettriche, del telefono e del gas)"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Si consiglia di rispettare 2 m di distanza dagli impianti idraulici (reti di acs, piovane, di scarico)"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Evitare l'eccessiva deriva di calore dal terreno che può portare al collasso dell'impianto, alla moria della vegetazione superiore"
            lista.Add(r)

            r = New clSostenibilita_Raccomandazione(t)
            r.Text = "Se è necessario istallare gli scambiatori in terreni argillosi si consiglia di procedere alla frantumazione del terreno prima di riempire gli scavi. con i terreni argillosi è spesso necessario ricorrere ad una loro frantumazione prima di riempire gli scavi."
            lista.Add(r)

        End Sub

        ''' <summary>
        ''' Loads items from the JSON file given by nomeFile(tipo) and appends a clone of each to
        ''' this list. Existing items are kept, so loading into a non-empty list merges rather than
        ''' replaces, and loading the same file twice doubles every item. A missing file is a silent
        ''' no-op. Read and parse errors are not caught here and reach the caller.
        ''' </summary>
        Public Sub Carica(tipo As String)

            ' Checking existence first avoids the exception File.ReadAllText raises for a missing
            ' path, so an absent archive just leaves the list as it was.
            If Not File.Exists(nomeFile(tipo)) Then Exit Sub

            ' Deserialize builds a whole temporary collection. This list then receives each item's
            ' Clone result rather than the deserialized object itself, and the temporary
            ' collection is discarded.
            Dim lista = Deserialize(File.ReadAllText(nomeFile(tipo)))
            For Each cmd In lista
                Me.Add(cmd.Clone)
            Next

        End Sub

        ''' <summary>
        ''' Lets callers test for a saved file without loading it. It resolves the path through
        ''' nomeFile, as Carica and Salva do, so all three agree on which file a given tipo means.
        ''' </summary>
        Public Shared Function EsisteArchivio(tipo As String) As Boolean
            Return File.Exists(nomeFile(tipo))
        End Function

        ''' <summary>
        ''' Writes the whole list as JSON to nomeFile(tipo), replacing any existing file with that
        ''' name. The folder is not created here, so File.WriteAllText fails if it does not exist,
        ''' and that error reaches the caller.
        ''' </summary>
        Public Sub Salva(tipo As String)
            File.WriteAllText(nomeFile(tipo), Serialize)

        End Sub

        ''' <summary>
        ''' Builds the archive path for a tipo: the archive folder joined with tipo, followed by
        ''' .json. For tipo colonnine, the result is colonnine.json inside the archive folder. tipo
        ''' is not validated: a value already ending in .json gives name.json.json, and under
        ''' Path.Combine's rules a rooted tipo replaces the folder entirely.
        ''' </summary>
        Public Shared Function nomeFile(tipo As String) As String

            ' Path.Combine adds a separator only when needed, so it works whether or not
            ' Folder_Archivi returns a trailing backslash.
            Dim f As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Archivi(), tipo)

            ' The extension is appended after Combine, so it attaches to the file name and not to
            ' the folder.
            f &= ".json"

            Return f

        End Function

        ''' <summary>
        ''' Json.NET writes a type derived from List as a JSON array of its items, so only the
        ''' items' serializable members are stored, and this class adds nothing of its own to the
        ''' output.
        ''' </summary>
        Public Function Serialize() As String
            Return Newtonsoft.Json.JsonConvert.SerializeObject(Me)
        End Function

        ''' <summary>
        ''' Json.NET creates a new instance of this class and adds each array element in order.
        ''' Malformed text raises a Json.NET exception, and a text that is just JSON null yields
        ''' Nothing.
        ''' </summary>
        Public Shared Function Deserialize(text As String) As clSostenibilita_Raccomandazioni
            Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of clSostenibilita_Raccomandazioni)(text)
        End Function

#Region "IXmlSerializable"
        ''' <summary>
        ''' Returns Nothing, as IXmlSerializable implementations do when they supply no schema. The
        ''' XML shape is defined only by ReadXml and WriteXml.
        ''' </summary>
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the shape WriteXml produces: an rr element whose children are r elements, each
        ''' parsed by the item's own ReadXml. The reader must be on the rr start element; otherwise
        ''' the method returns at once, adds nothing and leaves the reader where it was. Items are
        ''' appended, so any existing contents are kept.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' Any error while reading is skipped and the next statement runs, so a malformed child
            ' can leave the list partly filled without an exception reaching the caller.
            On Error Resume Next

            If reader.Name <> "rr" Then Exit Sub

            ' Must be read before ReadStartElement, which moves the reader off the rr node. An
            ' empty <rr/> element has no children and no separate end tag.
            Dim vuoto As Boolean = reader.IsEmptyElement
            reader.ReadStartElement()

            ' Loops while the current node is an r element. Each item's ReadXml has to advance
            ' past its own element so that the next r, or the closing rr, becomes current.
            While reader.Name = "r"

                ' A new item per element, because the list keeps the reference it is given.
                Dim rr As New clSostenibilita_Raccomandazione
                rr.ReadXml(reader)
                Me.Add(rr)

            End While

            ' Consumes the closing rr tag, which an empty rr element does not have. If this fails,
            ' the error is skipped.
            If Not vuoto Then reader.ReadEndElement()

        End Sub

        ''' <summary>
        ''' Emits the rr wrapper and lets each item write its own r element inside it, in list
        ''' order, which is the order ReadXml restores. An empty list produces an rr element with no
        ''' children.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            ' A failing item write is skipped and the loop moves on to the next item, and the
            ' closing WriteEndElement still runs afterwards.
            On Error Resume Next

            ' The wrapper name must stay rr to match the check at the start of ReadXml, or reading
            ' returns without loading anything.
            writer.WriteStartElement("rr")

            For Each rr In Me
                rr.WriteXml(writer)
            Next

            writer.WriteEndElement()

        End Sub

#End Region

        ''' <summary>
        ''' Produces a new list holding each item's Clone result in the same order. Adding to or
        ''' removing from the copy does not affect this list. How deep each item copy goes depends
        ''' on the item's own Clone.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' If an item's Clone or the Add fails, that statement is skipped and the copy simply
            ' lacks that item.
            On Error Resume Next

            Dim r As New clSostenibilita_Raccomandazioni

            For Each i In Me
                r.Add(i.Clone)
            Next

            ' Returned as Object to satisfy ICloneable, so callers cast it back to
            ' clSostenibilita_Raccomandazioni.
            Return r

        End Function
    End Class

End Namespace

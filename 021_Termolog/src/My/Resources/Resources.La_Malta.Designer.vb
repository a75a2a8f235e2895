Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Cerca una stringa localizzata simile a La relazione corrente attualmente significativa può essere salvata su file o stampata in formato Word.
        '''</summary>
        Friend ReadOnly Property La_relazione_corrente_attualme() As String
            Get
                Return ResourceManager.GetString("La_relazione_corrente_attualme", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La relazione vale per le pareti, per i pavimenti e per le coperture..
        '''</summary>
        Friend ReadOnly Property La_relazione_vale_per_le_paret() As String
            Get
                Return ResourceManager.GetString("La_relazione_vale_per_le_paret", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La ricerca ha trovato più di 100 records.
        '''</summary>
        Friend ReadOnly Property La_ricerca_ha_trovato_più_di() As String
            Get
                Return ResourceManager.GetString("La_ricerca_ha_trovato_più_di", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La ripartizione della centrale non è stata inserita..
        '''</summary>
        Friend ReadOnly Property La_ripartizione_della_centrale() As String
            Get
                Return ResourceManager.GetString("La_ripartizione_della_centrale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La somma dei volumi netti dei locali di una zona non puo&apos; essere maggiore del volume netto della zona..
        '''</summary>
        Friend ReadOnly Property La_somma_dei_volumi_netti_dei_() As String
            Get
                Return ResourceManager.GetString("La_somma_dei_volumi_netti_dei_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La somma delle deve essere 100%.
        '''</summary>
        Friend ReadOnly Property La_somma_delle_deve_essere_100() As String
            Get
                Return ResourceManager.GetString("La_somma_delle_deve_essere_100", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La somma delle percentuali di esercizio di unità immobiliari diverse non può superare il 100%..
        '''</summary>
        Friend ReadOnly Property La_somma_delle_percentuali_di_() As String
            Get
                Return ResourceManager.GetString("La_somma_delle_percentuali_di_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La somma delle superfici nette dei locali di una zona non puo&apos; essere maggiore della superficie netta della zona..
        '''</summary>
        Friend ReadOnly Property La_somma_delle_superfici_nette() As String
            Get
                Return ResourceManager.GetString("La_somma_delle_superfici_nette", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La stampa dell&apos; APE non è permessa per gli edifici con destinazionew d&apos;uso E8..
        '''</summary>
        Friend ReadOnly Property La_stampa_dell_APE_non_è_perme() As String
            Get
                Return ResourceManager.GetString("La_stampa_dell_APE_non_è_perme", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La stampa dell&apos; attestato di prestazione energetica e&apos; disponibile solo a partire dal 02/10/2015.
        '''</summary>
        Friend ReadOnly Property La_stampa_dell_attestato_di_pr() As String
            Get
                Return ResourceManager.GetString("La_stampa_dell_attestato_di_pr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a la stampa dell&apos; attestato di prestazione energetica e&apos; disponibile solo a partire dal 02/10/2015.
        '''</summary>
        Friend ReadOnly Property La_stampa_dell_attestato_di_pr0() As String
            Get
                Return ResourceManager.GetString("La_stampa_dell_attestato_di_pr0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La stampa non è attiva nella versione lite.
        '''</summary>
        Friend ReadOnly Property La_stampa_non_è_attiva_nella_v() As String
            Get
                Return ResourceManager.GetString("La_stampa_non_è_attiva_nella_v", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a la stampa non è attiva nella versione lite.
        '''</summary>
        Friend ReadOnly Property La_stampa_non_è_attiva_nella_v0() As String
            Get
                Return ResourceManager.GetString("La_stampa_non_è_attiva_nella_v0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura.
        '''</summary>
        Friend ReadOnly Property La_struttura() As String
            Get
                Return ResourceManager.GetString("La_struttura", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura &lt;i&gt;{0}&lt;/i&gt; disperde verso locali condizionati moderatamente/fortemente..
        '''</summary>
        Friend ReadOnly Property La_struttura_0_disperde_verso_() As String
            Get
                Return ResourceManager.GetString("La_struttura_0_disperde_verso_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura &lt;i&gt;{0}&lt;/i&gt; è stata definita facendo riferimento a un Catalogo Ufficiale che rimane non modificabile. Per apportare modifiche tutti i campi devono essere compilati in modo manuale..
        '''</summary>
        Friend ReadOnly Property La_struttura_0_è_stata_definit() As String
            Get
                Return ResourceManager.GetString("La_struttura_0_è_stata_definit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura &apos;{0}&apos; non è definita nel Catalogo delle strutture cinematica o ha un nome diverso nell&apos; XML..
        '''</summary>
        Friend ReadOnly Property La_struttura_0_non_è_definita_() As String
            Get
                Return ResourceManager.GetString("La_struttura_0_non_è_definita_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura &apos;&lt;i&gt;{0}&lt;/i&gt;&apos; non è definita nel Catalogo delle strutture cinematica o ha un nome diverso nell&apos; XML..
        '''</summary>
        Friend ReadOnly Property La_struttura_0_non_è_definita_0() As String
            Get
                Return ResourceManager.GetString("La_struttura_0_non_è_definita_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura &apos;{0}&apos; non è definita nel Catalogo delle strutture cinematica..
        '''</summary>
        Friend ReadOnly Property La_struttura_0_non_è_definita_1() As String
            Get
                Return ResourceManager.GetString("La_struttura_0_non_è_definita_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura &apos;&lt;i&gt;{0}&lt;/i&gt;&apos; non è definita nel Catalogo delle strutture cinematica o nell&apos; XML..
        '''</summary>
        Friend ReadOnly Property La_struttura_0_non_è_definita_2() As String
            Get
                Return ResourceManager.GetString("La_struttura_0_non_è_definita_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura &apos;&lt;i&gt;{0}&lt;/i&gt;&apos; non è definita nel Catalogo delle strutture..
        '''</summary>
        Friend ReadOnly Property La_struttura_0_non_è_definita_3() As String
            Get
                Return ResourceManager.GetString("La_struttura_0_non_è_definita_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura {0} non è definita nel catalogo delle strutture oppure l&apos;XML non è compatibile..
        '''</summary>
        Friend ReadOnly Property La_struttura_0_non_è_definita_4() As String
            Get
                Return ResourceManager.GetString("La_struttura_0_non_è_definita_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura che vuoi eliminare è presente nella lista di calcolo della temperatura di progetto e verrà eliminata anche da lì..
        '''</summary>
        Friend ReadOnly Property La_struttura_che_vuoi_eliminar() As String
            Get
                Return ResourceManager.GetString("La_struttura_che_vuoi_eliminar", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura &apos;{0}&apos; ha una o più aperture e occorre specificare l&apos;orientamento per tutte le aperture..
        '''</summary>
        Friend ReadOnly Property La_struttura_cite() As String
            Get
                Return ResourceManager.GetString("La_struttura_cite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura non è mai stata rilevata come interna.
        '''</summary>
        Friend ReadOnly Property La_struttura_non_è_mai_stata_r() As String
            Get
                Return ResourceManager.GetString("La_struttura_non_è_mai_stata_r", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura selezionata è già stata analizzata all&apos;interno della relazione in essere.
        '''</summary>
        Friend ReadOnly Property La_struttura_selezionata_è_già() As String
            Get
                Return ResourceManager.GetString("La_struttura_selezionata_è_già", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La superficie disperdente totale dell&apos; involucro rispetta i requisiti richiesti..
        '''</summary>
        Friend ReadOnly Property La_superficie_disperdente_tota() As String
            Get
                Return ResourceManager.GetString("La_superficie_disperdente_tota", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La superficie disperdente totale dell&apos; involucro rispetta i requisiti richiesti ..
        '''</summary>
        Friend ReadOnly Property La_superficie_disperdente_tota0() As String
            Get
                Return ResourceManager.GetString("La_superficie_disperdente_tota0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LA SUPERFICIE DISPERDENTE è NECESSARIA PER OGNI TIPO DI DESCRIZIONE DELL&apos;AMBIENTE.
        '''</summary>
        Friend ReadOnly Property La_superficie_è_necessaria() As String
            Get
                Return ResourceManager.GetString("La_superficie_è_necessaria", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La superficie lorda della zona e&apos; minore delle superfici delle strutture componenti..
        '''</summary>
        Friend ReadOnly Property La_superficie_lorda_della_zona() As String
            Get
                Return ResourceManager.GetString("La_superficie_lorda_della_zona", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La superficie utile della zona ha generato un volume netto della zona non verosimile..
        '''</summary>
        Friend ReadOnly Property La_superficie_utile_della_zona() As String
            Get
                Return ResourceManager.GetString("La_superficie_utile_della_zona", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La superficie utile della zona ha generato un volume netto della zona non verosimile.
        '''</summary>
        Friend ReadOnly Property La_superficie_utile_della_zona0() As String
            Get
                Return ResourceManager.GetString("La_superficie_utile_della_zona0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La superficie utile non è accettata come input dalla normativa..
        '''</summary>
        Friend ReadOnly Property La_superficie_utile_non_è_acce() As String
            Get
                Return ResourceManager.GetString("La_superficie_utile_non_è_acce", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La superficie utile non può essere minore della superficie netta della zona.
        '''</summary>
        Friend ReadOnly Property La_superficie_utile_non_può_es() As String
            Get
                Return ResourceManager.GetString("La_superficie_utile_non_può_es", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura che vuoi aggiungere è già presente.
        '''</summary>
        Friend ReadOnly Property La_temperatura_che_vuoi_aggiun() As String
            Get
                Return ResourceManager.GetString("La_temperatura_che_vuoi_aggiun", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di cut off della biomassa non è stata inserita.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_cut_off_dell() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_cut_off_dell", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a la temperatura di cut off della biomassa non è stata inserita.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_cut_off_dell0() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_cut_off_dell0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di immissione dell&apos; aria esterna deve essere compresa tra -22° C e 5° C..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_immissione_d() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_immissione_d", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di immissione dell&apos; aria esterna deve essere compresa tra -22° C e 5° C.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_immissione_d0() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_immissione_d0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di immissione dell&apos; aria esterna deve essere compresa tra -25° C e +5° C..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_immissione_d1() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_immissione_d1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di immissione dell&apos; aria esterna deve essere compresa tra -25° C e +5° C.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_immissione_d2() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_immissione_d2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di immissione dell&apos;aria esterna deve essere compresa tra -15 °C e +5 °C.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_immissione_d3() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_immissione_d3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di immissione dell&apos;aria esterna deve essere compresa tra -18°C e +7°C.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_immissione_d4() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_immissione_d4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di immissione dell&apos;aria esterna deve essere compresa tra -18°C e +7°C..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_immissione_d5() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_immissione_d5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di immissione dell&apos;aria esterna e&apos; legata alla temperatura convenevlarix del mese di riferimento..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_immissione_d6() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_immissione_d6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di mandata al terreno integrativo è infeferiore rispetto alla temperatura minima. Immettere al termine la temperatura di mandata desiderata.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_mandata_al_t() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_al_t", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di mandata al terreno integrativo è infeferiore rispetto alla temperatura minima. Immettere al termine la temperatura di mandata desiderata..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_mandata_al_t0() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_al_t0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di mandata al terreno integrativo è inferiore rispetto alla temperatura minima. Immettere al termine la temperatura di mandata desiderata.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_mandata_al_t1() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_al_t1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di mandata de la temperatura di ritorno del fluido in riscaldamento/raffrescamento non sono valori tipici. Verifica attentamente..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_mandata_del_() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_del_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di mandata di progetto risulta non corretta in base alla tipologia se moderatamente/fortemente inferiore rispetto al valore di progetto.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_mandata_di_p() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_di_p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di mandata di progetto risulta non corretta in base alla tipologia se moderatamente/fortemente inferiore rispetto al valore di progetto..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_mandata_di_p0() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_di_p0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di mandata di progetto risulta non corretta se moderatamente/fortemente inferiore rispetto al valore tipico (65 °C).
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_mandata_di_p1() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_di_p1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di mandata e di ritorno non possono essere uguali.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_mandata_e_di() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_e_di", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di mandata è null.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_mandata_è_nu() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_è_nu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di progetto sul reintegro del circuito utenze e&apos; inferiore rispetto alla temperatura minima. immettere al termine la minima temperatura di reintegro desiderata..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_progetto_sul() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_progetto_sul", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di progetto sul reintegro del circuito utenze e&apos; inferiore rispetto alla temperatura minima. Immettere al termine la minima temperatura di reintegro desiderata.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_progetto_sul0() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_progetto_sul0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di progetto sul reintegro è inferiore rispetto alla temperatura minima. Immettere al termine la minima temperatura di reintegro desiderata.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_progetto_sul1() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_progetto_sul1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di progetto sul reintegro e&apos; inferiore rispetto alla temperatura minima desiderata..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_progetto_sul2() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_progetto_sul2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno dal terreno integrativo è inferiore rispetto alla temperatura minima. Immettere al termine la temperatura di ritorno desiderata..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_dal_() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_dal_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno dal terreno integrativo è inferiore rispetto alla temperatura minima. Immettere al termine la temperatura di ritorno desiderata.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_dal_0() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_dal_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno dal terreno integrativo è inferiore rispetto alla temperatura minima. Immettere al termine la temperatura di ritorno desiderata..
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_dal_1() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_dal_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno dal terreno integrativo è inferiore rispetto alla temperatura minima. Inserire al termine la minima temperatura di ritorno desiderata.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_dal_2() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_dal_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno di progetto risulta non corretta in base alla tipologia se moderatamente/fortemente inferiore rispetto al valore di progetto. 
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_di_p() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_di_p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno di progetto risulta non corretta in base alla tipologia se moderatamente/fortemente inferiore rispetto al valore di progetto. .
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_di_p0() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_di_p0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno di progetto risulta non corretta in base alla tipologia. 
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_di_p1() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_di_p1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno di progetto risulta non corretta in base alla tipologia.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_di_p2() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_di_p2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno di progetto risulta non corretta in base alla tipologia.. 
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_di_p3() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_di_p3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno di progetto risulta non corretta.. 
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_di_p4() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_di_p4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura di ritorno è null.
        '''</summary>
        Friend ReadOnly Property La_temperatura_di_ritorno_è_nu() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_ritorno_è_nu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura estiva di progetto deve essere maggiore della temperatura interna..
        '''</summary>
        Friend ReadOnly Property La_temperatura_estiva_di_proge() As String
            Get
                Return ResourceManager.GetString("La_temperatura_estiva_di_proge", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura interna di progetto  è minore della temperatura minima di progetto.
        '''</summary>
        Friend ReadOnly Property La_temperatura_interna_di_prog() As String
            Get
                Return ResourceManager.GetString("La_temperatura_interna_di_prog", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura media del fluido è stata calcolata come media tra mandata e ritorno..
        '''</summary>
        Friend ReadOnly Property La_temperatura_media_del_fluid() As String
            Get
                Return ResourceManager.GetString("La_temperatura_media_del_fluid", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura media dell&apos; acqua deve essere superiore ai 40 °.
        '''</summary>
        Friend ReadOnly Property La_temperatura_media_dell_acqu() As String
            Get
                Return ResourceManager.GetString("La_temperatura_media_dell_acqu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura media dell&apos; acqua non deve superare i 75 °C.
        '''</summary>
        Friend ReadOnly Property La_temperatura_media_dell_acqu0() As String
            Get
                Return ResourceManager.GetString("La_temperatura_media_dell_acqu0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura media dell&apos; acqua troppo elevata per i collettori piani o sottovuoto (può danneggiare il liquido).
        '''</summary>
        Friend ReadOnly Property La_temperatura_media_dell_acqu1() As String
            Get
                Return ResourceManager.GetString("La_temperatura_media_dell_acqu1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura media dell&apos; acqua troppo elevata per i moduli fotovoltaici (può causare un deterioramento della produzione elettrica).
        '''</summary>
        Friend ReadOnly Property La_temperatura_media_dell_acqu2() As String
            Get
                Return ResourceManager.GetString("La_temperatura_media_dell_acqu2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura media della superficie utile - (pavimento, parete o soffitto secondo le definizioni) non è accettabile per il tipo di superificie tipica di questo tipo di finitura..
        '''</summary>
        Friend ReadOnly Property La_temperatura_media_della_sup() As String
            Get
                Return ResourceManager.GetString("La_temperatura_media_della_sup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura media della superficie utile - (pavimento parete o soffitto secondo le definizioni) non è accettabile per il tipo di superificie tipica di questo tipo di finitura.
        '''</summary>
        Friend ReadOnly Property La_temperatura_media_della_sup0() As String
            Get
                Return ResourceManager.GetString("La_temperatura_media_della_sup0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura media della superficie utile (pavimento o soffitto secondo le definizioni) non è accettabile per il tipo di superficie tipica di questo tipo di finitura.
        '''</summary>
        Friend ReadOnly Property La_temperatura_media_della_sup1() As String
            Get
                Return ResourceManager.GetString("La_temperatura_media_della_sup1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura media della superficie utile (pavimento parete o soffitto secondo le definizioni) non è accettabile per il tipo di superificie tipica di questo tipo di finitura..
        '''</summary>
        Friend ReadOnly Property La_temperatura_media_della_sup2() As String
            Get
                Return ResourceManager.GetString("La_temperatura_media_della_sup2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La temperatura nell&apos; ambiente di deposito non deve superare la temperatura di evaporizzazione..
        '''</summary>
        Friend ReadOnly Property La_temperatura_nell_ambiente_d() As String
            Get
                Return ResourceManager.GetString("La_temperatura_nell_ambiente_d", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La tipologia selezionata non ha trasmittenze valide.
        '''</summary>
        Friend ReadOnly Property La_tipologia_selezionata_non_h() As String
            Get
                Return ResourceManager.GetString("La_tipologia_selezionata_non_h", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La trasmittanza del sottofinestra non è stata inserita.
        '''</summary>
        Friend ReadOnly Property La_trasmittanza_del_sottofines() As String
            Get
                Return ResourceManager.GetString("La_trasmittanza_del_sottofines", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La trasmittanza dell&apos; elemento può essere modificata per le tipologie di parete. Generalmente è maggiore se viene inclusa la resistenza liminare dell&apos; aria esterna..
        '''</summary>
        Friend ReadOnly Property La_trasmittanza_dell_elemento_() As String
            Get
                Return ResourceManager.GetString("La_trasmittanza_dell_elemento_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La trasmittanza dell&apos; elemento può essere modificata solo per le pareti.
        '''</summary>
        Friend ReadOnly Property La_trasmittanza_dell_elemento_0() As String
            Get
                Return ResourceManager.GetString("La_trasmittanza_dell_elemento_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La trasmittanza dell&apos; elemento può essere modificata solo per le pareti..
        '''</summary>
        Friend ReadOnly Property La_trasmittanza_dell_elemento_1() As String
            Get
                Return ResourceManager.GetString("La_trasmittanza_dell_elemento_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La trasmittanza U non può essere minore del Ful previsto dalla legge del 10%..
        '''</summary>
        Friend ReadOnly Property La_trasmittanza_U_non_può_esse() As String
            Get
                Return ResourceManager.GetString("La_trasmittanza_U_non_può_esse", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La tua relazione.
        '''</summary>
        Friend ReadOnly Property La_tua_relazione() As String
            Get
                Return ResourceManager.GetString("La_tua_relazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La umidildàç relativa estiva di progetto non deve essere maggiore del 50% .
        '''</summary>
        Friend ReadOnly Property La_umidità_relativa_estiva_di_() As String
            Get
                Return ResourceManager.GetString("La_umidità_relativa_estiva_di_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LA UTA.
        '''</summary>
        Friend ReadOnly Property La_UTA() As String
            Get
                Return ResourceManager.GetString("La_UTA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La valutazione analitica del consumo energetico delle apparecchiature non è stata definita in dettaglio. Puoi comunque inserire qualche progetto contribuendo allo sviluppo del software..
        '''</summary>
        Friend ReadOnly Property La_valutazione_analitica_del_c() As String
            Get
                Return ResourceManager.GetString("La_valutazione_analitica_del_c", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LA VALUTAZIONE ANALITICA DEL CONSUMO ENERGETICO DELLE APPARECCHIATURE NON È STATA DEFINITA IN DETTAGLIO. PUOI COMUNQUE INSERIRE QUALCHE PROGETTO CONTRIBUENDO ALLO SVILUPPO DEL SOFTWARE..
        '''</summary>
        Friend ReadOnly Property La_valutazione_analitica_del_c0() As String
            Get
                Return ResourceManager.GetString("La_valutazione_analitica_del_c0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LA VALUTAZIONE DEL FABBISOGNO DI ENERGIA ELETTRICA IN CONDIZIONI CORRENTI DI ESERCIZIO NON E&apos; STATA DEFINITA IN DETTAGLIO DALLE NORMATIVE; SI SUGGERISCE DI INSERIRE I DATI E LE NOTE RITENUTE PIU&apos; OPPORTUNE NEI RELATIVI CAMPI DI INPUT..
        '''</summary>
        Friend ReadOnly Property La_valutazione_del_fabbisogno_() As String
            Get
                Return ResourceManager.GetString("La_valutazione_del_fabbisogno_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La valutazione del fabbisogno di energia elettrica in condizioni correnti di esercizio non e&apos; stata definita in dettaglio dalle normative; si suggerisce di inserire i dati e le note ritenute piu&apos; opportune nei relativi campi di Input..
        '''</summary>
        Friend ReadOnly Property La_valutazione_del_fabbisogno_0() As String
            Get
                Return ResourceManager.GetString("La_valutazione_del_fabbisogno_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La velocità del vento deve essere compresa tra 0 e 30 km/h. Il valore deve comunque avere una verosimiglianza legata al contesto..
        '''</summary>
        Friend ReadOnly Property La_velocità_del_vento_deve_ess() As String
            Get
                Return ResourceManager.GetString("La_velocità_del_vento_deve_ess", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La Yie del sottofinestra non è stata definita. Puoi comunque inserire qualche progetto contribuendo allo sviluppo del software..
        '''</summary>
        Friend ReadOnly Property La_Yie_del_sottofinestra_non_è() As String
            Get
                Return ResourceManager.GetString("La_Yie_del_sottofinestra_non_è", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La zona {0} non ha nessun locale di tipo cucina  in quanto richiesto dalla normativa, verrà automaticamente creato al salvataggio dello stesso.
        '''</summary>
        Friend ReadOnly Property La_zona_0_non_ha_nessun_locale() As String
            Get
                Return ResourceManager.GetString("La_zona_0_non_ha_nessun_locale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La zona che vuoi eliminare è presente nella lista di calcolo della temperatura di progetto e verrà eliminata anche da lì. Vuoi procedere?.
        '''</summary>
        Friend ReadOnly Property La_zona_che_vuoi_eliminare_è_p() As String
            Get
                Return ResourceManager.GetString("La_zona_che_vuoi_eliminare_è_p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La zona con ACS.
        '''</summary>
        Friend ReadOnly Property La_zona_con_ACS() As String
            Get
                Return ResourceManager.GetString("La_zona_con_ACS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La zona con la descrizione inserita non è presente nelle zone dell&apos; edificio, inserirla nell&apos; albero di sinistra..
        '''</summary>
        Friend ReadOnly Property La_zona_con_la_descrizione_ins() As String
            Get
                Return ResourceManager.GetString("La_zona_con_la_descrizione_ins", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La zona raffrescata.
        '''</summary>
        Friend ReadOnly Property La_zona_raffrescata() As String
            Get
                Return ResourceManager.GetString("La_zona_raffrescata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a La zona riscaldata.
        '''</summary>
        Friend ReadOnly Property La_zona_riscaldata() As String
            Get
                Return ResourceManager.GetString("La_zona_riscaldata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property laboratorio_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("laboratorio_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property laboratorio_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("laboratorio_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lambda_G.
        '''</summary>
        Friend ReadOnly Property Lambda_G() As String
            Get
                Return ResourceManager.GetString("Lambda_G", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property lampadina() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lampadina", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lancio dell&apos; aria immessa dal diffusore è compreso tra 2 e10 m.
        '''</summary>
        Friend ReadOnly Property Lancio_dell_aria_immessa_dal_d() As String
            Get
                Return ResourceManager.GetString("Lancio_dell_aria_immessa_dal_d", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lancio dell&apos; aria immessa dal diffusore è compreso tra 2 e10 m..
        '''</summary>
        Friend ReadOnly Property Lancio_dell_aria_immessa_dal_d0() As String
            Get
                Return ResourceManager.GetString("Lancio_dell_aria_immessa_dal_d0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Largh_m.
        '''</summary>
        Friend ReadOnly Property Largh_m() As String
            Get
                Return ResourceManager.GetString("Largh_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Larghezza.
        '''</summary>
        Friend ReadOnly Property Larghezza() As String
            Get
                Return ResourceManager.GetString("Larghezza", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Larghezza della finestra.
        '''</summary>
        Friend ReadOnly Property Larghezza_della_finestra() As String
            Get
                Return ResourceManager.GetString("Larghezza_della_finestra", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Larghezza della portafinestra.
        '''</summary>
        Friend ReadOnly Property Larghezza_della_portafinestra() As String
            Get
                Return ResourceManager.GetString("Larghezza_della_portafinestra", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Larghezza della struttura in m..
        '''</summary>
        Friend ReadOnly Property Larghezza_della_struttura_in_m() As String
            Get
                Return ResourceManager.GetString("Larghezza_della_struttura_in_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Larghezza in cm del serramento.
        '''</summary>
        Friend ReadOnly Property Larghezza_in_cm_del_serramento() As String
            Get
                Return ResourceManager.GetString("Larghezza_in_cm_del_serramento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Larghezza in cm del telaio.
        '''</summary>
        Friend ReadOnly Property Larghezza_in_cm_del_telaio() As String
            Get
                Return ResourceManager.GetString("Larghezza_in_cm_del_telaio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Larghezza in cm delle divisioni vetrate in quadrati della finestra..
        '''</summary>
        Friend ReadOnly Property Larghezza_in_cm_delle_division() As String
            Get
                Return ResourceManager.GetString("Larghezza_in_cm_delle_division", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Larghezza in metri dell&apos; elemento (m)..
        '''</summary>
        Friend ReadOnly Property Larghezza_in_metri_dell_elemen() As String
            Get
                Return ResourceManager.GetString("Larghezza_in_metri_dell_elemen", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Larghezza sup.
        '''</summary>
        Friend ReadOnly Property Larghezza_sup() As String
            Get
                Return ResourceManager.GetString("Larghezza_sup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lati.
        '''</summary>
        Friend ReadOnly Property Lati() As String
            Get
                Return ResourceManager.GetString("Lati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Latitudine.
        '''</summary>
        Friend ReadOnly Property Latitudine() As String
            Get
                Return ResourceManager.GetString("Latitudine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lato.
        '''</summary>
        Friend ReadOnly Property Lato() As String
            Get
                Return ResourceManager.GetString("Lato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le caratteristiche delle schermature come uno strato isolante sono determinate in base al valore R..
        '''</summary>
        Friend ReadOnly Property Le_caratteristiche_delle_scher() As String
            Get
                Return ResourceManager.GetString("Le_caratteristiche_delle_scher", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le dimensioni di un componente tradievlarix in legno. Preassemblati e componenti similari corrispondono a dimensioni superiori..
        '''</summary>
        Friend ReadOnly Property Le_dimensioni_di_un_componente() As String
            Get
                Return ResourceManager.GetString("Le_dimensioni_di_un_componente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le direzioni sono identiche.
        '''</summary>
        Friend ReadOnly Property Le_direzioni_sono_identiche() As String
            Get
                Return ResourceManager.GetString("Le_direzioni_sono_identiche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le dispersioni termiche della soletta su spazio non riscaldato superiori allo 0,15 W/ m2K vincolano le prestazioni del fine lavori. E&apos; un&apos; indicazione rilevante che preserva la corretta progettazione..
        '''</summary>
        Friend ReadOnly Property Le_dispersioni_termiche_della_() As String
            Get
                Return ResourceManager.GetString("Le_dispersioni_termiche_della_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le dispersioni termiche della soletta su spazio non riscaldato superiori allo 0,15 W/ m2K vincolano le prestazioni del fine lavori. E&apos; un&apos; indicazione rilevante che preserva la corretta progettazione. .
        '''</summary>
        Friend ReadOnly Property Le_dispersioni_termiche_della_0() As String
            Get
                Return ResourceManager.GetString("Le_dispersioni_termiche_della_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le potenza della pompa di calore deve essere verificata ed integrata, nei casi di estrema rigidità climatica, dagli apparecchi convenzionali a combustione..
        '''</summary>
        Friend ReadOnly Property Le_potenza_della_pompa_di_calo() As String
            Get
                Return ResourceManager.GetString("Le_potenza_della_pompa_di_calo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le strutture (&lt;i&gt;{0}&lt;/i&gt;) che vuoi eliminare sono presenti nelle liste di calcolo del mq specifico dell&apos;infisso e della temperatura di progetto e verranno eliminate anche da lì..
        '''</summary>
        Friend ReadOnly Property Le_strutture_0_che_vuoi_elimin() As String
            Get
                Return ResourceManager.GetString("Le_strutture_0_che_vuoi_elimin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le strutture disperdenti contenenti trasmittanze di pavimenti su suolo minori dello 0,5 W/ m2K richiedono la realizzazione di strutture isolanti anche nei confronti del terreno. Aumentando il volume riscaldato è conveniente installare dei pavimenti radianti..
        '''</summary>
        Friend ReadOnly Property Le_strutture_disperdenti_conte() As String
            Get
                Return ResourceManager.GetString("Le_strutture_disperdenti_conte", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le temperature esterne medie mensili non vengono utilizzate per determinare il fabbisogno annuo di energia convenevlarix per la climatizzazione invernale ed estiva..
        '''</summary>
        Friend ReadOnly Property Le_temperature_esterne_medie_m() As String
            Get
                Return ResourceManager.GetString("Le_temperature_esterne_medie_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le trasmittanze del ponte termico sono valori calcolati che possono subire variazioni oltre a determinare risultati diversi su ponti termici formati dagli stessi materiali a seconda dell&apos;applicazione da Lei effettuata. I valori possono variare.. Vuoi applicare un valore deciso dalla normativa? {0}.
        '''</summary>
        Friend ReadOnly Property Le_trasmittanze_del_ponte_term() As String
            Get
                Return ResourceManager.GetString("Le_trasmittanze_del_ponte_term", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le verifiche di efficienza devono essere sviluppate in dettaglio dopo l&apos; analisi di fattibilità per definire le caratteristiche degli apparati migliori..
        '''</summary>
        Friend ReadOnly Property Le_verifiche_di_efficienza_dev() As String
            Get
                Return ResourceManager.GetString("Le_verifiche_di_efficienza_dev", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Le verifiche seguenti si consiglia di analizzarle interrogando esperti del settore poichè la nostra attuale disposizione normativa è a carattere generico. Vi sono alcuni spunti interessanti nella tabella Caratteristiche. Le verifiche seguenti si consiglia di analizzarle interrogando eseprti del settore. Poichè la nostra attuale disposizione normativa è a carattere generico. Vi sono alcuni spunti interessanti nella tabella Caratteristiche..
        '''</summary>
        Friend ReadOnly Property Le_verifiche_seguenti_si_consi() As String
            Get
                Return ResourceManager.GetString("Le_verifiche_seguenti_si_consi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LEGENDA.
        '''</summary>
        Friend ReadOnly Property LEGENDA() As String
            Get
                Return ResourceManager.GetString("LEGENDA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Legenda delle colonne.
        '''</summary>
        Friend ReadOnly Property Legenda_delle_colonne() As String
            Get
                Return ResourceManager.GetString("Legenda_delle_colonne", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Legenda.
        '''</summary>
        Friend ReadOnly Property Legenda0() As String
            Get
                Return ResourceManager.GetString("Legenda0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Legge 10 / Zona.
        '''</summary>
        Friend ReadOnly Property Legge_10__Zona() As String
            Get
                Return ResourceManager.GetString("Legge_10__Zona", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Legno.
        '''</summary>
        Friend ReadOnly Property Legno() As String
            Get
                Return ResourceManager.GetString("Legno", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lettura dati climatici.
        '''</summary>
        Friend ReadOnly Property Lettura_dati_climatici() As String
            Get
                Return ResourceManager.GetString("Lettura_dati_climatici", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LETTURA FILE.
        '''</summary>
        Friend ReadOnly Property LETTURA_FILE() As String
            Get
                Return ResourceManager.GetString("LETTURA_FILE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lettura input grafico.
        '''</summary>
        Friend ReadOnly Property Lettura_input_grafico() As String
            Get
                Return ResourceManager.GetString("Lettura_input_grafico", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lettura licenza.
        '''</summary>
        Friend ReadOnly Property Lettura_licenza() As String
            Get
                Return ResourceManager.GetString("Lettura_licenza", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Limite.
        '''</summary>
        Friend ReadOnly Property Limite() As String
            Get
                Return ResourceManager.GetString("Limite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Limite normativo.
        '''</summary>
        Friend ReadOnly Property Limite_normativo() As String
            Get
                Return ResourceManager.GetString("Limite_normativo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Limiti relativi alla Normativa.
        '''</summary>
        Friend ReadOnly Property Limiti_relativi_alla_Normativa() As String
            Get
                Return ResourceManager.GetString("Limiti_relativi_alla_Normativa", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Limiti relativi alla Regione Lombardia.
        '''</summary>
        Friend ReadOnly Property Limiti_relativi_alla_Regione_L() As String
            Get
                Return ResourceManager.GetString("Limiti_relativi_alla_Regione_L", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Limiti tra le classi energetiche:.
        '''</summary>
        Friend ReadOnly Property Limiti_tra_le_classi_energetic() As String
            Get
                Return ResourceManager.GetString("Limiti_tra_le_classi_energetic", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Livello.
        '''</summary>
        Friend ReadOnly Property Livello() As String
            Get
                Return ResourceManager.GetString("Livello", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo scenario collettivo&lt;br&gt;&lt;font size=1&gt;Lo scenario collettivo non è mai stato definito&lt;/font&gt;.
        '''</summary>
        Friend ReadOnly Property Lo_scenario_collettivo_br_font() As String
            Get
                Return ResourceManager.GetString("Lo_scenario_collettivo_br_font", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo scenario collettivo non è mai stato definito.
        '''</summary>
        Friend ReadOnly Property Lo_scenario_collettivo_non_è_m() As String
            Get
                Return ResourceManager.GetString("Lo_scenario_collettivo_non_è_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo scenario collettivo superbonus.
        '''</summary>
        Friend ReadOnly Property Lo_scenario_collettivo_superbonus() As String
            Get
                Return ResourceManager.GetString("Lo_scenario_collettivo_superbonus", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo scenario precalcolato per le caratteristiche degli elementi dell&apos;involucro e degli impianti con bonus selettivi. Lo stesso scenario può essere ottenuto in modalità manuale.
        '''</summary>
        Friend ReadOnly Property Lo_scenario_precalcolato_per_l() As String
            Get
                Return ResourceManager.GetString("Lo_scenario_precalcolato_per_l", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo scenario selezionato non innesca alcune agevolazioni tra quelle possibili..
        '''</summary>
        Friend ReadOnly Property Lo_scenario_selezionato_non_in() As String
            Get
                Return ResourceManager.GetString("Lo_scenario_selezionato_non_in", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo scenario selezionato risulta non congruente con questo tipo di bonus.
        '''</summary>
        Friend ReadOnly Property Lo_scenario_selezionato_risult() As String
            Get
                Return ResourceManager.GetString("Lo_scenario_selezionato_risult", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo scostamento per almeno &quot;un&apos; elemento isolante rispetto ai valori di rendimento massimo è maggiore rispetto a quello minimo. La differenza è accettabile entro i confini di un elemento isolante. Per elementi accoppiati dovrebbero essere maggiore lo spessore e la trasmittanza in prossimità dell&apos; ambiente climatizzato.. Vuoi che venga assegnato ad entrambi lo spessore maggiore? {0}.
        '''</summary>
        Friend ReadOnly Property Lo_scostamento_per_almeno_un_b() As String
            Get
                Return ResourceManager.GetString("Lo_scostamento_per_almeno_un_b", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo scostamento per almeno &quot;un&apos; elemento isolante rispetto ai valori di rendimento massimo è maggiore rispetto a quello minimo. La differenza è accettabile entro i confini di un elemento isolante. Per elementi accoppiati dovrebbero essere maggiore lo spessore e la trasmittanza in prossimità dell&apos; ambiente climatizzato..
        '''</summary>
        Friend ReadOnly Property Lo_scostamento_per_almeno_un_b0() As String
            Get
                Return ResourceManager.GetString("Lo_scostamento_per_almeno_un_b0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo spessore del sottofinestra non è stato inserito..
        '''</summary>
        Friend ReadOnly Property Lo_spessore_del_sottofinestra_() As String
            Get
                Return ResourceManager.GetString("Lo_spessore_del_sottofinestra_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lo strato.
        '''</summary>
        Friend ReadOnly Property Lo_strato() As String
            Get
                Return ResourceManager.GetString("Lo_strato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Locale.
        '''</summary>
        Friend ReadOnly Property Locale() As String
            Get
                Return ResourceManager.GetString("Locale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Locale {0} la tipologia di ambiente selezionata prevede classificarlo non riscaldato, ma questa zona è dichiarata come riscaldata. 
        '''Conferma la scelta per assegnare valori diversi dal catalogo. .
        '''</summary>
        Friend ReadOnly Property Locale_0_la_tipologia_di_ambie() As String
            Get
                Return ResourceManager.GetString("Locale_0_la_tipologia_di_ambie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Locale interno alla zona.
        '''</summary>
        Friend ReadOnly Property Locale_interno_alla_zona() As String
            Get
                Return ResourceManager.GetString("Locale_interno_alla_zona", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Locale unico.
        '''</summary>
        Friend ReadOnly Property Locale_unico() As String
            Get
                Return ResourceManager.GetString("Locale_unico", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LOCALE USO COMUNE.
        '''</summary>
        Friend ReadOnly Property LOCALE_USO_COMUNE() As String
            Get
                Return ResourceManager.GetString("LOCALE_USO_COMUNE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Locale.
        '''</summary>
        Friend ReadOnly Property LOCALE0() As String
            Get
                Return ResourceManager.GetString("LOCALE0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Locali di abitazione.
        '''</summary>
        Friend ReadOnly Property Locali_di_abitazione() As String
            Get
                Return ResourceManager.GetString("Locali_di_abitazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Locali H 4 m.
        '''</summary>
        Friend ReadOnly Property Locali_H_4_m() As String
            Get
                Return ResourceManager.GetString("Locali_H_4_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LOCALI H 4 m.
        '''</summary>
        Friend ReadOnly Property Locali_H_4_m0() As String
            Get
                Return ResourceManager.GetString("Locali_H_4_m0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Locali pavimenti soffitti o comunque delimitazioni verso giardini, cortili al piano terreno o estinti ad un piano... sono tutti disperdenti..
        '''</summary>
        Friend ReadOnly Property Locali_pavimenti_soffitti_o_co() As String
            Get
                Return ResourceManager.GetString("Locali_pavimenti_soffitti_o_co", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LOCALI USO COMUNE.
        '''</summary>
        Friend ReadOnly Property LOCALI_USO_COMUNE() As String
            Get
                Return ResourceManager.GetString("LOCALI_USO_COMUNE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property lock_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lock_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logoTE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logoTE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Longitudine.
        '''</summary>
        Friend ReadOnly Property Longitudine() As String
            Get
                Return ResourceManager.GetString("Longitudine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a lpontifinetre.
        '''</summary>
        Friend ReadOnly Property lpontifinetre() As String
            Get
                Return ResourceManager.GetString("lpontifinetre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lucernari.
        '''</summary>
        Friend ReadOnly Property Lucernari() As String
            Get
                Return ResourceManager.GetString("Lucernari", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lug.
        '''</summary>
        Friend ReadOnly Property Lug() As String
            Get
                Return ResourceManager.GetString("Lug", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a LUG.
        '''</summary>
        Friend ReadOnly Property LUG0() As String
            Get
                Return ResourceManager.GetString("LUG0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Luglio.
        '''</summary>
        Friend ReadOnly Property Luglio() As String
            Get
                Return ResourceManager.GetString("Luglio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property luna() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("luna", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lunghezza.
        '''</summary>
        Friend ReadOnly Property Lunghezza() As String
            Get
                Return ResourceManager.GetString("Lunghezza", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lunghezza barrette (mm).
        '''</summary>
        Friend ReadOnly Property Lunghezza_barrette_mm() As String
            Get
                Return ResourceManager.GetString("Lunghezza_barrette_mm", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lunghezza della parete.
        '''</summary>
        Friend ReadOnly Property Lunghezza_della_parete() As String
            Get
                Return ResourceManager.GetString("Lunghezza_della_parete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lunghezza di calcolo.
        '''</summary>
        Friend ReadOnly Property Lunghezza_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Lunghezza_di_calcolo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Lunghezza parete (m).
        '''</summary>
        Friend ReadOnly Property Lunghezza_parete_m() As String
            Get
                Return ResourceManager.GetString("Lunghezza_parete_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a m_h_persona.
        '''</summary>
        Friend ReadOnly Property m_h_persona() As String
            Get
                Return ResourceManager.GetString("m_h_persona", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a macchina.
        '''</summary>
        Friend ReadOnly Property Macchina() As String
            Get
                Return ResourceManager.GetString("Macchina", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Macchinario.
        '''</summary>
        Friend ReadOnly Property Macchinario() As String
            Get
                Return ResourceManager.GetString("Macchinario", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Macchine e altre sorgenti.
        '''</summary>
        Friend ReadOnly Property Macchine_e_altre_sorgenti() As String
            Get
                Return ResourceManager.GetString("Macchine_e_altre_sorgenti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Mag.
        '''</summary>
        Friend ReadOnly Property Mag() As String
            Get
                Return ResourceManager.GetString("Mag", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a MAG.
        '''</summary>
        Friend ReadOnly Property MAG0() As String
            Get
                Return ResourceManager.GetString("MAG0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Maggio.
        '''</summary>
        Friend ReadOnly Property Maggio() As String
            Get
                Return ResourceManager.GetString("Maggio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Maggiorazione.
        '''</summary>
        Friend ReadOnly Property Maggiorazione() As String
            Get
                Return ResourceManager.GetString("Maggiorazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Maggiore di 24.
        '''</summary>
        Friend ReadOnly Property Maggiore_di_24() As String
            Get
                Return ResourceManager.GetString("Maggiore_di_24", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Maggiore di 60 I lati minori hanno dimensioni di 60 cm mentre i maggiori variabili. Le dimensioni sono consigliate da alcuni test in commercio per la presa dell&apos;aria interna allo spessore murario isolato esterno..
        '''</summary>
        Friend ReadOnly Property Maggiore_di_60() As String
            Get
                Return ResourceManager.GetString("Maggiore_di_60", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Malta.
        '''</summary>
        Friend ReadOnly Property Malta() As String
            Get
                Return ResourceManager.GetString("Malta", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Ricerca una stringa localizzata simile a È evidente che un elemento della via di esfiltrazione non risulta connesso ad alcun elemento: la via di esfiltrazione màgari hai già usato l&apos;artificio del ponte che non è connesso a niente.
        '''</summary>
        Friend ReadOnly Property _non_risulta_connesso_ad_alcun1() As String
            Get
                Return ResourceManager.GetString("_non_risulta_connesso_ad_alcun1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  sono correttamente connessi.
        '''</summary>
        Friend ReadOnly Property _non_risulta_connesso_ad_alcun2() As String
            Get
                Return ResourceManager.GetString("_non_risulta_connesso_ad_alcun2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  non risulta legata ad alcun zona climatizzata.
        '''</summary>
        Friend ReadOnly Property _non_risulta_legata_ad_alcun_s() As String
            Get
                Return ResourceManager.GetString("_non_risulta_legata_ad_alcun_s", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  non risulta legata ad alcun sistema di emissione. È indispensabile completarne la definizione..
        '''</summary>
        Friend ReadOnly Property _non_risulta_legata_ad_alcun_s0() As String
            Get
                Return ResourceManager.GetString("_non_risulta_legata_ad_alcun_s0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  non risulta legata ad alcun sistema.
        '''</summary>
        Friend ReadOnly Property _non_risulta_legata_ad_alcun_s1() As String
            Get
                Return ResourceManager.GetString("_non_risulta_legata_ad_alcun_s1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Non selezionato.
        '''</summary>
        Friend ReadOnly Property _Non_selezionato() As String
            Get
                Return ResourceManager.GetString("_Non_selezionato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  non sono definite correttamente per non creare dei fondati dubbi: presenta valori nulli, negativi o evidentemente fuori del campo di credibilità. Prima di procedere al calcolo è indispensabile modificare anche solo l&apos;ultima cifra decimale dei valori di rendimento dell&apos;impianto..
        '''</summary>
        Friend ReadOnly Property _non_sono_definite_correttamen() As String
            Get
                Return ResourceManager.GetString("_non_sono_definite_correttamen", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  non sono disponibili perché associati ad un elemento disattivato. È indispensabile attivare lo stesso..
        '''</summary>
        Friend ReadOnly Property _non_sono_disponibili_perché_a() As String
            Get
                Return ResourceManager.GetString("_non_sono_disponibili_perché_a", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  non sono state definite correttamente. Occorre verificare la correttezza delle diverse combinazioni di vie di esfiltrazioni entranti e uscenti.
        '''</summary>
        Friend ReadOnly Property _non_sono_state_definite_corre() As String
            Get
                Return ResourceManager.GetString("_non_sono_state_definite_corre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  non sono state definite per il valore impostato come valore normativo nella zona climatica di ubicazione dell&apos;edificio. Scegliere a differenza.
        '''</summary>
        Friend ReadOnly Property _non_sono_state_definite_Occor() As String
            Get
                Return ResourceManager.GetString("_non_sono_state_definite_Occor", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Nov.
        '''</summary>
        Friend ReadOnly Property _Nov() As String
            Get
                Return ResourceManager.GetString("_Nov", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Numero appartamenti.
        '''</summary>
        Friend ReadOnly Property _Numero_appartamenti() As String
            Get
                Return ResourceManager.GetString("_Numero_appartamenti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Numero edifici.
        '''</summary>
        Friend ReadOnly Property _Numero_edifici() As String
            Get
                Return ResourceManager.GetString("_Numero_edifici", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Nuovo scenario precalcolato.
        '''</summary>
        Friend ReadOnly Property _Nuovo_scenario_precalcolato() As String
            Get
                Return ResourceManager.GetString("_Nuovo_scenario_precalcolato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Or.
        '''</summary>
        Friend ReadOnly Property _Or() As String
            Get
                Return ResourceManager.GetString("_Or", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Ora.
        '''</summary>
        Friend ReadOnly Property _Ora() As String
            Get
                Return ResourceManager.GetString("_Ora", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ore.
        '''</summary>
        Friend ReadOnly Property _ore() As String
            Get
                Return ResourceManager.GetString("_ore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  orizzontale.
        '''</summary>
        Friend ReadOnly Property _orizzontale() As String
            Get
                Return ResourceManager.GetString("_orizzontale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Ott.
        '''</summary>
        Friend ReadOnly Property _Ott() As String
            Get
                Return ResourceManager.GetString("_Ott", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Per esempio, si ha questa condizione di scambio (dall&apos;interno verso destra): E-1-2-I (potrebbe capitare di un ufficio con finestra esposta ad Est, linea di confine con un altro ufficio e muro verso l&apos;atrio). E-1-2-I risulta diversa da I-2-1-E, perché muta l&apos;orientamento della superficie (il percorso della fuorsuscita costeggia il limitrofo): è differente nord-ovest rispetto a sud-est. È indispensabile introdurre entrambe le vie di esfiltrazi [Testo troncato]&quot;;.
        '''</summary>
        Friend ReadOnly Property _Per_esempio_si_ha_questa_cond() As String
            Get
                Return ResourceManager.GetString("_Per_esempio_si_ha_questa_cond", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Per esempio, si ha questa condizione di scambio (dall&apos;interno verso destra): E-1-2-I (potrebbe capitare di un ufficio con finestra esposta ad Est, linea di confine con un altro ufficio e muro verso l&apos;atrio). E-1-2-I risulta diversa da I-2-1-E, perché muta l&apos;orientamento della superficie (il percorso della fuorsuscita costeggia il limitrofo): è differente nord-ovest rispetto a sud-est. È indispensabile introdurre entrambe le vie di esfiltrazi [Testo troncato]&quot;;.
        '''</summary>
        Friend ReadOnly Property _Per_esempio_si_ha_questa_cond0() As String
            Get
                Return ResourceManager.GetString("_Per_esempio_si_ha_questa_cond0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  per il sistema impiantistico.
        '''</summary>
        Friend ReadOnly Property _per_il_sistema_impiantistico() As String
            Get
                Return ResourceManager.GetString("_per_il_sistema_impiantistico", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  per la zona.
        '''</summary>
        Friend ReadOnly Property _per_la_zona() As String
            Get
                Return ResourceManager.GetString("_per_la_zona", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  per la zona raffrescata.
        '''</summary>
        Friend ReadOnly Property _per_la_zona_raffrescata() As String
            Get
                Return ResourceManager.GetString("_per_la_zona_raffrescata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  per la zona riscaldata.
        '''</summary>
        Friend ReadOnly Property _per_la_zona_riscaldata() As String
            Get
                Return ResourceManager.GetString("_per_la_zona_riscaldata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  per poterne visualizzare il dettaglio relativo alle condizioni installate di verifica durante l&apos;estate e l&apos;inverno: dopo aver scelto il dettaglio dal menu, mantieni premuto il pulsante &quot;Crtl&quot; della tastiera.
        '''</summary>
        Friend ReadOnly Property _per_poterne_visualizzare_i_de() As String
            Get
                Return ResourceManager.GetString("_per_poterne_visualizzare_i_de", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  per poterne visualizzare il grafico.
        '''</summary>
        Friend ReadOnly Property _per_poterne_visualizzare_il_g() As String
            Get
                Return ResourceManager.GetString("_per_poterne_visualizzare_il_g", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  0-49.
        '''</summary>
        Friend ReadOnly Property _Perm_0_49() As String
            Get
                Return ResourceManager.GetString("_Perm_0_49", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  50-100.
        '''</summary>
        Friend ReadOnly Property _Perm_50_100() As String
            Get
                Return ResourceManager.GetString("_Perm_50_100", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Persist Security Info=False.
        '''</summary>
        Friend ReadOnly Property _Persist_Security_Info_False() As String
            Get
                Return ResourceManager.GetString("_Persist_Security_Info_False", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Poliuretano espanso (preformat.
        '''</summary>
        Friend ReadOnly Property _Poliuretano_espanso_preformat() As String
            Get
                Return ResourceManager.GetString("_Poliuretano_espanso_preformat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ponte.
        '''</summary>
        Friend ReadOnly Property _ponte() As String
            Get
                Return ResourceManager.GetString("_ponte", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  portata d&apos;aria effettiva di ventilazione measure_per_la_zona_ra .
        '''</summary>
        Friend ReadOnly Property _portata_d_aria_effettiva_di_v() As String
            Get
                Return ResourceManager.GetString("_portata_d_aria_effettiva_di_v", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Portata d&apos;aria esterna o di infiltrazione G_e_o_if.
        '''</summary>
        Friend ReadOnly Property _Portata_d_aria_esterna_o_di_i() As String
            Get
                Return ResourceManager.GetString("_Portata_d_aria_esterna_o_di_i", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  portata non collegata a nessuna coppia sovrapponibile..
        '''</summary>
        Friend ReadOnly Property _portata_non_collegata_a_nessu() As String
            Get
                Return ResourceManager.GetString("_portata_non_collegata_a_nessu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  potenza termica di progetto del diffusore per la zona riscaldata .
        '''</summary>
        Friend ReadOnly Property _potenza_termica_di_progetto_d() As String
            Get
                Return ResourceManager.GetString("_potenza_termica_di_progetto_d", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  potenza termica di progetto del diffusore per la zona raffrescata .
        '''</summary>
        Friend ReadOnly Property _potenza_termica_di_progetto_d0() As String
            Get
                Return ResourceManager.GetString("_potenza_termica_di_progetto_d0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  potenza termica di ripresa (W).
        '''</summary>
        Friend ReadOnly Property _potenza_termica_di_ripresa_W() As String
            Get
                Return ResourceManager.GetString("_potenza_termica_di_ripresa_W", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  potenza termica dispersa per trasmissione del ponte attraversato dalla portata d&apos;aria esterna A_Troy_2_[TSA_R_TSA_IT] (W).
        '''</summary>
        Friend ReadOnly Property _potenza_termica_dispersa_per_() As String
            Get
                Return ResourceManager.GetString("_potenza_termica_dispersa_per_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  potenza termica dispersa per trasmissione verso il piano basamentale A_Troy_2_[TSA_R_TSA_IT] .
        '''</summary>
        Friend ReadOnly Property _potenza_termica_dispersa_per_0() As String
            Get
                Return ResourceManager.GetString("_potenza_termica_dispersa_per_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  potenza termica specifica dell&apos;ambiente o della zona: comunque è irragionevolmente bassa. Prima di procedere al calcolo è indispensabile verificare i dati relativi alle strutture che affacciano verso gli ambienti non dichiarati.
        '''</summary>
        Friend ReadOnly Property _potenza_termica_specifica_del() As String
            Get
                Return ResourceManager.GetString("_potenza_termica_specifica_del", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  presenta capacità termica nulla. Il valore impostato di m risulterà ininfluente.
        '''</summary>
        Friend ReadOnly Property _presenta_capacità_termica_nul() As String
            Get
                Return ResourceManager.GetString("_presenta_capacità_termica_nul", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  presentano alcuni valori negativi.
        '''</summary>
        Friend ReadOnly Property _presentano_alcuni_valori_nega() As String
            Get
                Return ResourceManager.GetString("_presentano_alcuni_valori_nega", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  presentano alcuni valori nulli.
        '''</summary>
        Friend ReadOnly Property _presentano_alcuni_valori_null() As String
            Get
                Return ResourceManager.GetString("_presentano_alcuni_valori_null", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Primario.
        '''</summary>
        Friend ReadOnly Property _Primario() As String
            Get
                Return ResourceManager.GetString("_Primario", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  TermicoPrimario.
        '''</summary>
        Friend ReadOnly Property _Primario0() As String
            Get
                Return ResourceManager.GetString("_Primario0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Produttore.
        '''</summary>
        Friend ReadOnly Property _Produttore() As String
            Get
                Return ResourceManager.GetString("_Produttore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  produzione ACS separata.
        '''</summary>
        Friend ReadOnly Property _produzione_ACS_separata() As String
            Get
                Return ResourceManager.GetString("_produzione_ACS_separata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  produzione combinata.
        '''</summary>
        Friend ReadOnly Property _produzione_combinata() As String
            Get
                Return ResourceManager.GetString("_produzione_combinata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Qaux_w_d_tot Fabbisogno degli ausiliari dedicati alla produzione separata dell&apos;acqua calda sanitaria (Wh).
        '''</summary>
        Friend ReadOnly Property _Qaux_w_d_tot_Fabbisogno_degli() As String
            Get
                Return ResourceManager.GetString("_Qaux_w_d_tot_Fabbisogno_degli", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Qh_w Fabbisogno di energia utile delle prese d&apos;acqua calda a servizio dell&apos;utenza termica S (Wh).
        '''</summary>
        Friend ReadOnly Property _Qh_w_Fabbisogno_di_energia_ut() As String
            Get
                Return ResourceManager.GetString("_Qh_w_Fabbisogno_di_energia_ut", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Qhnd Frazione di energia termica non dispersa [0,1].
        '''</summary>
        Friend ReadOnly Property _Qhnd_Frazione_di_energia_term() As String
            Get
                Return ResourceManager.GetString("_Qhnd_Frazione_di_energia_term", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Qhw Frazione di energia termica dispersa recuperabile per gli scopi della specifica utenza [0,1].
        '''</summary>
        Friend ReadOnly Property _Qhw_Frazione_di_energia_termi() As String
            Get
                Return ResourceManager.GetString("_Qhw_Frazione_di_energia_termi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Ql_w_d_pr Perdite del sottosistema di distribuzione dell&apos;acqua calda sanitaria (Wh).
        '''</summary>
        Friend ReadOnly Property _Ql_w_d_pr_Perdite_del_sottosi() As String
            Get
                Return ResourceManager.GetString("_Ql_w_d_pr_Perdite_del_sottosi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Ql_w_er Perdite del sottosistema di emissione riferite ai tratti di tubazione che possono risultare in vista all&apos;interno dell&apos;ambiente riscaldato della specifica utenza (Wh).
        '''</summary>
        Friend ReadOnly Property _Ql_w_er_Perdite_del_sottosist() As String
            Get
                Return ResourceManager.GetString("_Ql_w_er_Perdite_del_sottosist", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Ql_w_s Perdite del sottosistema di emissione indicate come capacità termica non dispersa(Wh).
        '''</summary>
        Friend ReadOnly Property _Ql_w_s_Perdite_del_sottosiste() As String
            Get
                Return ResourceManager.GetString("_Ql_w_s_Perdite_del_sottosiste", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Ql_w_s_pr Perdite del sottosistema di accumulo (Wh) dell&apos;acqua calda sanitaria.
        '''</summary>
        Friend ReadOnly Property _Ql_w_s_pr_Perdite_del_sottosi() As String
            Get
                Return ResourceManager.GetString("_Ql_w_s_pr_Perdite_del_sottosi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Qlrh_w_d_pr Recupero termico delle perdite del sottosistema di distribuzione dell&apos;acqua calda sanitaria (Wh).
        '''</summary>
        Friend ReadOnly Property _Qlrh_w_d_pr_Recupero_termico_() As String
            Get
                Return ResourceManager.GetString("_Qlrh_w_d_pr_Recupero_termico_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Qlrh_w_s Recupero termico delle perdite del sottosistema di accumulo (Wh).
        '''</summary>
        Friend ReadOnly Property _Qlrh_w_s_Recupero_termico_del() As String
            Get
                Return ResourceManager.GetString("_Qlrh_w_s_Recupero_termico_del", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Qw_d_in_pr Fabbisogno di energia primaria indicato nel progetto dell&apos;impianto che necessita della produzione separata dell&apos;acqua calda sanitaria (Wh).
        '''</summary>
        Friend ReadOnly Property _Qw_d_in_pr_Fabbisogno_di_ener() As String
            Get
                Return ResourceManager.GetString("_Qw_d_in_pr_Fabbisogno_di_ener", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Qw_er_in Fabbisogno di energia primaria per lo svolgimento del servizio ACS in caso di utilizzo delle reti elettriche: stando alla norma, peraltro, non dovrebbe comprendere quello relativo al solare elettrico (Wh).
        '''</summary>
        Friend ReadOnly Property _Qw_er_in_Fabbisogno_di_energi() As String
            Get
                Return ResourceManager.GetString("_Qw_er_in_Fabbisogno_di_energi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Qw_s_in_pr Fabbisogno di energia primaria indicato nel progetto dell&apos;impianto (Wh).
        '''</summary>
        Friend ReadOnly Property _Qw_s_in_pr_Fabbisogno_di_ener() As String
            Get
                Return ResourceManager.GetString("_Qw_s_in_pr_Fabbisogno_di_ener", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Raffrescamento.
        '''</summary>
        Friend ReadOnly Property _Raffrescamento() As String
            Get
                Return ResourceManager.GetString("_Raffrescamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  relativo al sistema di generazione definito nel suo intorno. In verità potrebbero esistere delle condizioni particolari lasciate allo studio del progettista, che non sono qui prese in considerazione..
        '''</summary>
        Friend ReadOnly Property _relativo_al_sistema_di_genera() As String
            Get
                Return ResourceManager.GetString("_relativo_al_sistema_di_genera", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  RELAZIONE NON VALIDA.
        '''</summary>
        Friend ReadOnly Property _RELAZIONE_NON_VALIDA() As String
            Get
                Return ResourceManager.GetString("_RELAZIONE_NON_VALIDA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Rendimento di secondo principio per il sistema di emissione.
        '''</summary>
        Friend ReadOnly Property _Rendimento_di_secondo_princip() As String
            Get
                Return ResourceManager.GetString("_Rendimento_di_secondo_princip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Rientrate di calore per trasmissione.
        '''</summary>
        Friend ReadOnly Property _Rientrate_di_calore_per_trasm() As String
            Get
                Return ResourceManager.GetString("_Rientrate_di_calore_per_trasm", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Riepilogo fabbisogno di energia utile.
        '''</summary>
        Friend ReadOnly Property _Riepilogo_fabbisogno_di_energ() As String
            Get
                Return ResourceManager.GetString("_Riepilogo_fabbisogno_di_energ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Risc.
        '''</summary>
        Friend ReadOnly Property _Risc() As String
            Get
                Return ResourceManager.GetString("_Risc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Riscaldamento.
        '''</summary>
        Friend ReadOnly Property _Riscaldamento() As String
            Get
                Return ResourceManager.GetString("_Riscaldamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  risulta connessa a più di un elemento delle strutture.
        '''</summary>
        Friend ReadOnly Property _risulta_connessa_a_più_di_un_() As String
            Get
                Return ResourceManager.GetString("_risulta_connessa_a_più_di_un_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  risulta connessa a più di un elemento etremo da prendere in relazione..
        '''</summary>
        Friend ReadOnly Property _risulta_connessa_a_più_di_un_0() As String
            Get
                Return ResourceManager.GetString("_risulta_connessa_a_più_di_un_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  risulta connesso a più di un oggetto.
        '''</summary>
        Friend ReadOnly Property _risulta_connesso_a_più_di_un_() As String
            Get
                Return ResourceManager.GetString("_risulta_connesso_a_più_di_un_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  risulta connesso a più di un oggetto: in certi casi la lista attuale non è stata completamente allestitan Cancellare quelle in precedenza inserite, di fatto, non aiuta a migliorare l&apos;affidabilità della procedura.
        '''</summary>
        Friend ReadOnly Property _risulta_connesso_a_più_di_un_0() As String
            Get
                Return ResourceManager.GetString("_risulta_connesso_a_più_di_un_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  risulta connesso a più di un oggetto: in realtà la connessione di destra non è qui indicata, ma nella connessione di sinistra dell&apos;oggetto che segue&apos;.
        '''</summary>
        Friend ReadOnly Property _risulta_connesso_a_più_di_un_1() As String
            Get
                Return ResourceManager.GetString("_risulta_connesso_a_più_di_un_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  risulta connesso a più di un oggetto: in realtà la connessione di sinistra non è qui indicata, ma nella connessione di destra dell&apos;oggetto che precede&apos;.
        '''</summary>
        Friend ReadOnly Property _risulta_connesso_a_più_di_un_2() As String
            Get
                Return ResourceManager.GetString("_risulta_connesso_a_più_di_un_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  risulta connesso a più di un oggetto: in realtà la connessione di sinistra non è qui indicata, ma nella connessione di destra dell&apos;oggetto che segue&apos;.
        '''</summary>
        Friend ReadOnly Property _risulta_connesso_a_più_di_un_3() As String
            Get
                Return ResourceManager.GetString("_risulta_connesso_a_più_di_un_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  risulta connesso a più di un oggetto: tra questi una parte si riferisce al circuito di mandata, un&apos;altra parte a quello di ritorno.
        '''</summary>
        Friend ReadOnly Property _risulta_connesso_a_più_di_un_4() As String
            Get
                Return ResourceManager.GetString("_risulta_connesso_a_più_di_un_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Sala riunioni o aula scolastica.
        '''</summary>
        Friend ReadOnly Property _Sala_riunioni_o_aula_scolasti() As String
            Get
                Return ResourceManager.GetString("_Sala_riunioni_o_aula_scolasti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  salto termico di progetto verso il terreno delta_T_du * [°C].
        '''</summary>
        Friend ReadOnly Property _salto_termico_di_progetto_ver() As String
            Get
                Return ResourceManager.GetString("_salto_termico_di_progetto_ver", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Salto termico di progetto verso il terreno  delta_T_du * [°C].
        '''</summary>
        Friend ReadOnly Property _Salto_termico_di_progetto_ver0() As String
            Get
                Return ResourceManager.GetString("_Salto_termico_di_progetto_ver0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  salto termico di riferimento.
        '''</summary>
        Friend ReadOnly Property _salto_termico_di_riferimento_() As String
            Get
                Return ResourceManager.GetString("_salto_termico_di_riferimento_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Set.
        '''</summary>
        Friend ReadOnly Property _Set() As String
            Get
                Return ResourceManager.GetString("_Set", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  SET.
        '''</summary>
        Friend ReadOnly Property _SET0() As String
            Get
                Return ResourceManager.GetString("_SET0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Sfasamento.
        '''</summary>
        Friend ReadOnly Property _Sfasamento() As String
            Get
                Return ResourceManager.GetString("_Sfasamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Si consiglia quindi di rivedere il progetto edilizio. Nei contesti vincolati dei centri storici può succedere di attestarsi su valori superiori. Aggiungo anche che nel mio progetto preliminare Casa Classe B per edifici pubblici effettuo questo calcolo e poi rimpicciolisco questa percentuale del 20% (ad es. se viene 50% le finestre saranno al 40% della parete). Buona giornata.
        '''</summary>
        Friend ReadOnly Property _Si_consiglia_quindi_di_rivede() As String
            Get
                Return ResourceManager.GetString("_Si_consiglia_quindi_di_rivede", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  si disattiva per alcuni periodi e si riattiva quando richiesto.
        '''</summary>
        Friend ReadOnly Property _si_disattiva_per_alcuni_perio() As String
            Get
                Return ResourceManager.GetString("_si_disattiva_per_alcuni_perio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Si disattiva per alcuni periodi e si riattiva quando richiesto.
        '''</summary>
        Friend ReadOnly Property _si_disattiva_per_alcuni_perio0() As String
            Get
                Return ResourceManager.GetString("_si_disattiva_per_alcuni_perio0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Smalt.
        '''</summary>
        Friend ReadOnly Property _Smalt() As String
            Get
                Return ResourceManager.GetString("_Smalt", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  sono nulli o negativi.
        '''</summary>
        Friend ReadOnly Property _sono_nulli_o_negativi() As String
            Get
                Return ResourceManager.GetString("_sono_nulli_o_negativi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  specifica i dati nelle condizioni di verifica richieste.
        '''</summary>
        Friend ReadOnly Property _specifica_i_dati_nelle_condiz() As String
            Get
                Return ResourceManager.GetString("_specifica_i_dati_nelle_condiz", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Temperatura della sorgente fredda [°C].
        '''</summary>
        Friend ReadOnly Property _Temperatura_della_sorgente_fr() As String
            Get
                Return ResourceManager.GetString("_Temperatura_della_sorgente_fr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  termico A-T.
        '''</summary>
        Friend ReadOnly Property _termico_AT() As String
            Get
                Return ResourceManager.GetString("_termico_AT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  termico B-T.
        '''</summary>
        Friend ReadOnly Property _termico_BT() As String
            Get
                Return ResourceManager.GetString("_termico_BT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  terminale della zona raffrescata della adottata componente utenza termica della componente.
        '''</summary>
        Friend ReadOnly Property _terminale_della_zona_raffresc() As String
            Get
                Return ResourceManager.GetString("_terminale_della_zona_raffresc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  terminale della zona riscaldata alla adottata componente utenza termica della componente.
        '''</summary>
        Friend ReadOnly Property _terminale_della_zona_riscalda() As String
            Get
                Return ResourceManager.GetString("_terminale_della_zona_riscalda", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Terziario.
        '''</summary>
        Friend ReadOnly Property _Terziario() As String
            Get
                Return ResourceManager.GetString("_Terziario", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Tipologia.
        '''</summary>
        Friend ReadOnly Property _Tipologia() As String
            Get
                Return ResourceManager.GetString("_Tipologia", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Trasmissione.
        '''</summary>
        Friend ReadOnly Property _Trasmissione() As String
            Get
                Return ResourceManager.GetString("_Trasmissione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Trasmittanza di energia solare ( ).
        '''</summary>
        Friend ReadOnly Property _Trasmittanza_di_energia_solar() As String
            Get
                Return ResourceManager.GetString("_Trasmittanza_di_energia_solar", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  trasmittanza per le strutture isolate al confine con ambienti non dichiarati o adiacenti climatizzati.
        '''</summary>
        Friend ReadOnly Property _trasmittanza_per_le_strutture() As String
            Get
                Return ResourceManager.GetString("_trasmittanza_per_le_strutture", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Trasmittanza termica della struttura  (W/m²·K).
        '''</summary>
        Friend ReadOnly Property _Trasmittanza_termica_della_st() As String
            Get
                Return ResourceManager.GetString("_Trasmittanza_termica_della_st", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Ufficio_1_0.
        '''</summary>
        Friend ReadOnly Property _Ufficio_1_0() As String
            Get
                Return ResourceManager.GetString("_Ufficio_1_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  umidità esterna.
        '''</summary>
        Friend ReadOnly Property _umidità_esterna() As String
            Get
                Return ResourceManager.GetString("_umidità_esterna", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  umidità interna.
        '''</summary>
        Friend ReadOnly Property _umidità_interna() As String
            Get
                Return ResourceManager.GetString("_umidità_interna", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  unità immobiliari.
        '''</summary>
        Friend ReadOnly Property _unità_immobiliari() As String
            Get
                Return ResourceManager.GetString("_unità_immobiliari", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  unità immobiliari in contesto più ampio.
        '''</summary>
        Friend ReadOnly Property _unità_immobiliari_in_contesto() As String
            Get
                Return ResourceManager.GetString("_unità_immobiliari_in_contesto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  unità immobiliari termoautonome.
        '''</summary>
        Friend ReadOnly Property _unità_immobiliari_termoautono() As String
            Get
                Return ResourceManager.GetString("_unità_immobiliari_termoautono", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  unità termoautonome.
        '''</summary>
        Friend ReadOnly Property _unità_termoautonome() As String
            Get
                Return ResourceManager.GetString("_unità_termoautonome", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Utenza.
        '''</summary>
        Friend ReadOnly Property _Utenza() As String
            Get
                Return ResourceManager.GetString("_Utenza", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  TermicoUtenza.
        '''</summary>
        Friend ReadOnly Property _Utenza0() As String
            Get
                Return ResourceManager.GetString("_Utenza0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  utlizzato dal generatore ad essa collegato.
        '''</summary>
        Friend ReadOnly Property _utlizzato_dal_generatore() As String
            Get
                Return ResourceManager.GetString("_utlizzato_dal_generatore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Valore di verifica di H_T&apos; [W/m²K].
        '''</summary>
        Friend ReadOnly Property _Valore_di_verifica_di_H_T_W_m() As String
            Get
                Return ResourceManager.GetString("_Valore_di_verifica_di_H_T_W_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Var.
        '''</summary>
        Friend ReadOnly Property _Var() As String
            Get
                Return ResourceManager.GetString("_Var", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Ventilazione.
        '''</summary>
        Friend ReadOnly Property _Ventilazione() As String
            Get
                Return ResourceManager.GetString("_Ventilazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Verifica la correttezza dei valori impostati. Relativamente al terreno, tali valori sono definiti dall&apos;autore del rilievo; in caso di dispersione verso piano interrato potrebbero essere così validi: ks=0,31 W/m°K ks=0,083 W/m°K ks=0,023 W/m°K ..
        '''</summary>
        Friend ReadOnly Property _Verifica_la_correttezza_dei_v() As String
            Get
                Return ResourceManager.GetString("_Verifica_la_correttezza_dei_v", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Versione dimostrativa.
        '''</summary>
        Friend ReadOnly Property _Versione_dimostrativa() As String
            Get
                Return ResourceManager.GetString("_Versione_dimostrativa", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Versione in prova.
        '''</summary>
        Friend ReadOnly Property _Versione_in_prova() As String
            Get
                Return ResourceManager.GetString("_Versione_in_prova", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Verso.
        '''</summary>
        Friend ReadOnly Property _Verso() As String
            Get
                Return ResourceManager.GetString("_Verso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  verso ambienti adiacenti climatizzati.
        '''</summary>
        Friend ReadOnly Property _verso_ambienti_adiacenti_clim() As String
            Get
                Return ResourceManager.GetString("_verso_ambienti_adiacenti_clim", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  verso esterno.
        '''</summary>
        Friend ReadOnly Property _verso_esterno() As String
            Get
                Return ResourceManager.GetString("_verso_esterno", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  verso terreno.
        '''</summary>
        Friend ReadOnly Property _verso_terreno() As String
            Get
                Return ResourceManager.GetString("_verso_terreno", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  verso zone non climatizzate.
        '''</summary>
        Friend ReadOnly Property _verso_zone_non_climatizzate() As String
            Get
                Return ResourceManager.GetString("_verso_zone_non_climatizzate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Verso.
        '''</summary>
        Friend ReadOnly Property _Verso0() As String
            Get
                Return ResourceManager.GetString("_Verso0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  verso.
        '''</summary>
        Friend ReadOnly Property _verso1() As String
            Get
                Return ResourceManager.GetString("_verso1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Vuoi proseguire?.
        '''</summary>
        Friend ReadOnly Property _Vuoi_proseguire() As String
            Get
                Return ResourceManager.GetString("_Vuoi_proseguire", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  W/m², impianto centralizzato.
        '''</summary>
        Friend ReadOnly Property _W_impianto_centralizzato_n() As String
            Get
                Return ResourceManager.GetString("_W_impianto_centralizzato_n", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  W/m² è obbligatorio il rispetto dei limiti imposti (non inferiori a 10 W/m²), oltre che coerenti con la normativa energetica e termotecnica..
        '''</summary>
        Friend ReadOnly Property _W_m_è_obbligatorio_il_rispett() As String
            Get
                Return ResourceManager.GetString("_W_m_è_obbligatorio_il_rispett", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  W/m², singola unità centralizzata.
        '''</summary>
        Friend ReadOnly Property _W_Singola_unità_centralizzata() As String
            Get
                Return ResourceManager.GetString("_W_Singola_unità_centralizzata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  W/m², singola unità termoautonoma.
        '''</summary>
        Friend ReadOnly Property _W_Singola_unità_termoautonoma() As String
            Get
                Return ResourceManager.GetString("_W_Singola_unità_termoautonoma", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  W/m², unità termoautonome.
        '''</summary>
        Friend ReadOnly Property _W_unità_termoautonome_n() As String
            Get
                Return ResourceManager.GetString("_W_unità_termoautonome_n", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  zona.
        '''</summary>
        Friend ReadOnly Property _zona() As String
            Get
                Return ResourceManager.GetString("_zona", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Zona.
        '''</summary>
        Friend ReadOnly Property _Zona0() As String
            Get
                Return ResourceManager.GetString("_Zona0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A monte della valvola miscelatrice.
        '''</summary>
        Friend ReadOnly Property A_monte_della_valvola_miscelat() As String
            Get
                Return ResourceManager.GetString("A_monte_della_valvola_miscelat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A_netta.
        '''</summary>
        Friend ReadOnly Property A_netta() As String
            Get
                Return ResourceManager.GetString("A_netta", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A_netta  Area delle strutture al netto delle relative porte e finestre.
        '''</summary>
        Friend ReadOnly Property A_netta_Area_delle_strutture_a() As String
            Get
                Return ResourceManager.GetString("A_netta_Area_delle_strutture_a", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A o l_lorde.
        '''</summary>
        Friend ReadOnly Property A_o_l_lorde() As String
            Get
                Return ResourceManager.GetString("A_o_l_lorde", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A o l_lorde  Area delle strutture comprensiva delle porte e finestre.
        '''</summary>
        Friend ReadOnly Property A_o_l_lorde_Area_delle_struttu() As String
            Get
                Return ResourceManager.GetString("A_o_l_lorde_Area_delle_struttu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A seguito dell&apos;eliminazione in serie di tutte le coppie selezionate risulta eliminata almeno una struttura precedentemente collegata a tre elementi contigui. Effettuare le connessioni mancanti tramite una generica coppia.
        '''</summary>
        Friend ReadOnly Property A_seguito_dell_eliminazione_i_() As String
            Get
                Return ResourceManager.GetString("A_seguito_dell_eliminazione_i_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A seguito dell&apos;eliminazione in serie di tutte le coppie selezionate risulta indispensabile eliminare una parte dell&apos;altra.
        '''</summary>
        Friend ReadOnly Property A_seguito_dell_eliminazione_i_0() As String
            Get
                Return ResourceManager.GetString("A_seguito_dell_eliminazione_i_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A seguito dell&apos;eliminazione in serie di tutte le coppie selezionate risulta legata almeno una coppia a un solo elemento. Non rimane per le stessa alcuna coppia complementare al di sopra dell&apos;elemento rimanente.
        '''</summary>
        Friend ReadOnly Property A_seguito_dell_eliminazione_i_1() As String
            Get
                Return ResourceManager.GetString("A_seguito_dell_eliminazione_i_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A seguito dell&apos;eliminazione in serie di tutte le coppie selezionate risulta legato almeno un elemento a una coppia a tre elementi.
        '''</summary>
        Friend ReadOnly Property A_seguito_dell_eliminazione_i_2() As String
            Get
                Return ResourceManager.GetString("A_seguito_dell_eliminazione_i_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A seguito dell&apos;eliminazione in serie di tutte le coppie selezionate risulta legato almeno un elemento a una coppia che non lo prende in relazione. Ciò comporta un elenco delle coppie non sovrapponibili non congruente.
        '''</summary>
        Friend ReadOnly Property A_seguito_dell_eliminazione_i_3() As String
            Get
                Return ResourceManager.GetString("A_seguito_dell_eliminazione_i_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  A valle della valvola miscelatrice.
        '''</summary>
        Friend ReadOnly Property A_valle_della_valvola_miscelat() As String
            Get
                Return ResourceManager.GetString("A_valle_della_valvola_miscelat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Abaco_CESTEC.
        '''</summary>
        Friend ReadOnly Property Abaco_CESTEC() As String
            Get
                Return ResourceManager.GetString("Abaco_CESTEC", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Abaco_CTI.
        '''</summary>
        Friend ReadOnly Property Abaco_CTI() As String
            Get
                Return ResourceManager.GetString("Abaco_CTI", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Abaco delle strutture costituite da due pareti e interposizioni isolanti di aria ventilata o non ventilata.
        '''</summary>
        Friend ReadOnly Property Abaco_delle_strutture_costitue() As String
            Get
                Return ResourceManager.GetString("Abaco_delle_strutture_costitue", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Abaco_UNI.
        '''</summary>
        Friend ReadOnly Property Abaco_UNI() As String
            Get
                Return ResourceManager.GetString("Abaco_UNI", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Abbandonare l&apos;inserimento dati?.
        '''</summary>
        Friend ReadOnly Property Abbandonare_l_inserimento_dati() As String
            Get
                Return ResourceManager.GetString("Abbandonare_l_inserimento_dati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Abbandonare le modifiche?.
        '''</summary>
        Friend ReadOnly Property Abbandonare_le_modifiche() As String
            Get
                Return ResourceManager.GetString("Abbandonare_le_modifiche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Abbandoni le modifiche?.
        '''</summary>
        Friend ReadOnly Property Abbandoni_le_modifiche() As String
            Get
                Return ResourceManager.GetString("Abbandoni_le_modifiche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Abbonamento scaduto il {0}.
        '''</summary>
        Friend ReadOnly Property Abbonamento_scaduto_il_0() As String
            Get
                Return ResourceManager.GetString("Abbonamento_scaduto_il_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Abbonato fino a {0}.
        '''</summary>
        Friend ReadOnly Property Abbonato_fino_a_0() As String
            Get
                Return ResourceManager.GetString("Abbonato_fino_a_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accesso Cloud &lt;font color = &quot;Gray&quot;&gt;.
        '''</summary>
        Friend ReadOnly Property Accesso_Cloud_font_color_Gray_() As String
            Get
                Return ResourceManager.GetString("Accesso_Cloud_font_color_Gray_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accesso Cloud &lt;/ font&gt;.
        '''</summary>
        Friend ReadOnly Property Accesso_Cloud_font_color_Gray_0() As String
            Get
                Return ResourceManager.GetString("Accesso_Cloud_font_color_Gray_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ACCUMULI DI SISTEMA.
        '''</summary>
        Friend ReadOnly Property ACCUMULI_DI_SISTEMA() As String
            Get
                Return ResourceManager.GetString("ACCUMULI_DI_SISTEMA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo.
        '''</summary>
        Friend ReadOnly Property Accumulo() As String
            Get
                Return ResourceManager.GetString("Accumulo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo {0}: l&apos;accumulo non è connesso ad alcun elemento!.
        '''</summary>
        Friend ReadOnly Property Accumulo_0_l_accumulo_non_è_co() As String
            Get
                Return ResourceManager.GetString("Accumulo_0_l_accumulo_non_è_co", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo {0}: l&apos;ambiente di ubicazione non è stato definito. È indispensabile dichiarare tale dato!.
        '''</summary>
        Friend ReadOnly Property Accumulo_0_l_ambiente_di_ubica() As String
            Get
                Return ResourceManager.GetString("Accumulo_0_l_ambiente_di_ubica", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo {0}: l&apos;ambiente di ubicazione non è stato definito. È indispensabile dichiarare tale dato al fine di immettere dell&apos;energia nell&apos;accumulo!.
        '''</summary>
        Friend ReadOnly Property Accumulo_0_l_ambiente_di_ubica0() As String
            Get
                Return ResourceManager.GetString("Accumulo_0_l_ambiente_di_ubica0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo {0}: la configurazione è invalida. La forma prefissata dice che il ciclo deve essere congruente tra l&apos;accumulo e lo scambiatore e non è chiuso con nessun circuito secondario. Rivedere il progetto del sistema impiantistico.
        '''</summary>
        Friend ReadOnly Property Accumulo_0_la_configurazione_è() As String
            Get
                Return ResourceManager.GetString("Accumulo_0_la_configurazione_è", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo {0}: la configurazione è invalida. L&apos;elemento non risulta connesso contemporaneamente a uno scambiatore di calore e a dei generatori ausiliari. L&apos;eventuale coppia di controllo non è correttamente indicata..
        '''</summary>
        Friend ReadOnly Property Accumulo_0_la_configurazione_è0() As String
            Get
                Return ResourceManager.GetString("Accumulo_0_la_configurazione_è0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo {0}: la zona non climatizzata corrispondente non è stata indicata. Qualcosa non torna nella gestione dell&apos;algoritmo di contesto..
        '''</summary>
        Friend ReadOnly Property Accumulo_0_la_zona_non_climati() As String
            Get
                Return ResourceManager.GetString("Accumulo_0_la_zona_non_climati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo {0}: manca la zona climatizzata!.
        '''</summary>
        Friend ReadOnly Property Accumulo_0_manca_la_zona_clima() As String
            Get
                Return ResourceManager.GetString("Accumulo_0_manca_la_zona_clima", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo {0}: manca la zona non climatizzata corrispondente non è stata indicata. Qualcosa non torna nella gestione dell&apos;algoritmo di contesto..
        '''</summary>
        Friend ReadOnly Property Accumulo_0_manca_la_zona_non_c() As String
            Get
                Return ResourceManager.GetString("Accumulo_0_manca_la_zona_non_c", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ACCUMULO {0}.
        '''</summary>
        Friend ReadOnly Property ACCUMULO0() As String
            Get
                Return ResourceManager.GetString("ACCUMULO0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Accumulo1.
        '''</summary>
        Friend ReadOnly Property Accumulo1() As String
            Get
                Return ResourceManager.GetString("Accumulo1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  acqua.
        '''</summary>
        Friend ReadOnly Property acqua() As String
            Get
                Return ResourceManager.GetString("acqua", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Acqua calda sanitaria.
        '''</summary>
        Friend ReadOnly Property Acqua_calda_sanitaria() As String
            Get
                Return ResourceManager.GetString("Acqua_calda_sanitaria", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Acqua calda sanitaria fabbisogno di energia primaria.
        '''</summary>
        Friend ReadOnly Property Acqua_calda_sanitaria_fabbisog() As String
            Get
                Return ResourceManager.GetString("Acqua_calda_sanitaria_fabbisog", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ACQUA CALDA SANITARIA fabbisogni di energia primaria.
        '''</summary>
        Friend ReadOnly Property ACQUA_CALDA_SANITARIA_fabbisog0() As String
            Get
                Return ResourceManager.GetString("ACQUA_CALDA_SANITARIA_fabbisog0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ACQUA CALDA SANITARIA Risultati.
        '''</summary>
        Friend ReadOnly Property ACQUA_CALDA_SANITARIA_Risultat() As String
            Get
                Return ResourceManager.GetString("ACQUA_CALDA_SANITARIA_Risultat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ACQUA CALDA SANITARIA.
        '''</summary>
        Friend ReadOnly Property ACQUA_CALDA_SANITARIA0() As String
            Get
                Return ResourceManager.GetString("ACQUA_CALDA_SANITARIA0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ACS.
        '''</summary>
        Friend ReadOnly Property ACS() As String
            Get
                Return ResourceManager.GetString("ACS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ACS: devi aggiungere le tubazioni mancanti, le coppie sovrapponibili. Quando non hai connessa nessuna coppia a uno dei generatori ACS lo schema generale di configurazione non è corretto..
        '''</summary>
        Friend ReadOnly Property ACS_devi_aggiungere_le_tubazio() As String
            Get
                Return ResourceManager.GetString("ACS_devi_aggiungere_le_tubazio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  ACS fabbisogni di energia primaria.
        '''</summary>
        Friend ReadOnly Property ACS_fabbisogni_di_energia_prim() As String
            Get
                Return ResourceManager.GetString("ACS_fabbisogni_di_energia_prim", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una Bitmap localizzata.
        '''</summary>
        Friend ReadOnly Property acs1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("acs1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una Bitmap localizzata.
        '''</summary>
        Friend ReadOnly Property acs2_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("acs2_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Ad aria soffiata.
        '''</summary>
        Friend ReadOnly Property Ad_aria_soffiata() As String
            Get
                Return ResourceManager.GetString("Ad_aria_soffiata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una Bitmap localizzata.
        '''</summary>
        Friend ReadOnly Property Add_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Add_16x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una Bitmap localizzata.
        '''</summary>
        Friend ReadOnly Property add_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Adesso creo un file in formato {0}.
        '''</summary>
        Friend ReadOnly Property Adesso_creo_un_file_in_formato() As String
            Get
                Return ResourceManager.GetString("Adesso_creo_un_file_in_formato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aeraulico Disabilitato.
        '''</summary>
        Friend ReadOnly Property AeraulicoDisabilitato() As String
            Get
                Return ResourceManager.GetString("AeraulicoDisabilitato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  aero.
        '''</summary>
        Friend ReadOnly Property aero() As String
            Get
                Return ResourceManager.GetString("aero", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggetti automatici.
        '''</summary>
        Friend ReadOnly Property aggetti_automatici() As String
            Get
                Return ResourceManager.GetString("aggetti_automatici", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggetti automatici.
        '''</summary>
        Friend ReadOnly Property aggetti_automatici_pulsante() As String
            Get
                Return ResourceManager.GetString("aggetti_automatici_pulsante", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggetti automatici.
        '''</summary>
        Friend ReadOnly Property aggetti_automatici_tooltip() As String
            Get
                Return ResourceManager.GetString("aggetti_automatici_tooltip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggetti e ostruzioni.
        '''</summary>
        Friend ReadOnly Property Aggetti_e_ostruzioni() As String
            Get
                Return ResourceManager.GetString("Aggetti_e_ostruzioni", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggetti orizzontali.
        '''</summary>
        Friend ReadOnly Property Aggetti_orizzontali() As String
            Get
                Return ResourceManager.GetString("Aggetti_orizzontali", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggetti verticali.
        '''</summary>
        Friend ReadOnly Property Aggetti_verticali() As String
            Get
                Return ResourceManager.GetString("Aggetti_verticali", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggetti verticali destri.
        '''</summary>
        Friend ReadOnly Property Aggetti_verticali_destri() As String
            Get
                Return ResourceManager.GetString("Aggetti_verticali_destri", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggetti verticali sinistri.
        '''</summary>
        Friend ReadOnly Property Aggetti_verticali_sinistri() As String
            Get
                Return ResourceManager.GetString("Aggetti_verticali_sinistri", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  AGGIORNA.
        '''</summary>
        Friend ReadOnly Property AGGIORNA() As String
            Get
                Return ResourceManager.GetString("AGGIORNA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggiorna l&apos;elenco degli allegati associati all&apos;identificazione commessa del progetto software..
        '''</summary>
        Friend ReadOnly Property Aggiorna_l_elenco_degli_allega() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_allega", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggiorna l&apos;elenco degli oggetti relativi all&apos;identificazione commessa del progetto software..
        '''</summary>
        Friend ReadOnly Property Aggiorna_l_elenco_degli_oggett() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_oggett", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Ricerca una stringa localizzata simile a  Aggiorna l&apos;elenco degli ultimi files aperti.
        '''</summary>
        Friend ReadOnly Property Aggiorna_l_elenco_degli_ultimi() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_ultimi", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

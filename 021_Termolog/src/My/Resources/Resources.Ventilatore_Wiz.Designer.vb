Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilatore aria comburente: energia annualmente impiegata per il funzionamento dell&apos;induttore tirante e dell&apos;induttore soffiante
        '''{0}
        '''.
        '''</summary>
        Friend ReadOnly Property Ventilatore_aria_comburente_e_1() As String
            Get
                Return ResourceManager.GetString("Ventilatore_aria_comburente_e_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilatore aria comburente: energia annualmente impiegata per il funzionamento del bruciatore soffiante
        '''{0}
        '''.
        '''</summary>
        Friend ReadOnly Property Ventilatore_aria_comburente_e_2() As String
            Get
                Return ResourceManager.GetString("Ventilatore_aria_comburente_e_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VENTILATORE DI MANDATA.
        '''</summary>
        Friend ReadOnly Property VENTILATORE_DI_MANDATA() As String
            Get
                Return ResourceManager.GetString("VENTILATORE_DI_MANDATA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VENTILATORE DI RIPRESA.
        '''</summary>
        Friend ReadOnly Property VENTILATORE_DI_RIPRESA() As String
            Get
                Return ResourceManager.GetString("VENTILATORE_DI_RIPRESA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilazione.
        '''</summary>
        Friend ReadOnly Property Ventilazione() As String
            Get
                Return ResourceManager.GetString("Ventilazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ventilazione_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilazione_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VENTILAZIONE (fabbisogni di energia termica e elettrica finalizzati alla ventilazione ad uso residenziale - §3.6).
        '''</summary>
        Friend ReadOnly Property VENTILAZIONE_fabbisogni_di_ene() As String
            Get
                Return ResourceManager.GetString("VENTILAZIONE_fabbisogni_di_ene", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilazione (fabbisogni di energia termica e elettrica finalizzati alla ventilazione negli ambienti ad uso non residenziale - §3.7).
        '''</summary>
        Friend ReadOnly Property VENTILAZIONE_fabbisogni_di_ene0() As String
            Get
                Return ResourceManager.GetString("VENTILAZIONE_fabbisogni_di_ene0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ventilazione_installa_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilazione_installa_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilazione involucro.
        '''</summary>
        Friend ReadOnly Property Ventilazione_involucro() As String
            Get
                Return ResourceManager.GetString("Ventilazione_involucro", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilazione meccanica.
        '''</summary>
        Friend ReadOnly Property Ventilazione_meccanica() As String
            Get
                Return ResourceManager.GetString("Ventilazione_meccanica", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilazione naturale.
        '''</summary>
        Friend ReadOnly Property Ventilazione_naturale() As String
            Get
                Return ResourceManager.GetString("Ventilazione_naturale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilazione.
        '''</summary>
        Friend ReadOnly Property ventilazione0() As String
            Get
                Return ResourceManager.GetString("ventilazione0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilazione.
        '''</summary>
        Friend ReadOnly Property VENTILAZIONE1() As String
            Get
                Return ResourceManager.GetString("VENTILAZIONE1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilconvettori che trattano anche aria comburente (in caso non sia trattata da un sistema dedicato)
        '''{0}.
        '''</summary>
        Friend ReadOnly Property Ventilconvettori_che_trattano_() As String
            Get
                Return ResourceManager.GetString("Ventilconvettori_che_trattano_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Ventilconvettori n°1 che trattano anche aria comburente (in caso non sia trattata da un sistema dedicato)
        '''{0}.
        '''</summary>
        Friend ReadOnly Property Ventilconvettori_n_1() As String
            Get
                Return ResourceManager.GetString("Ventilconvettori_n_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property verde() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verde", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica.
        '''</summary>
        Friend ReadOnly Property Verifica() As String
            Get
                Return ResourceManager.GetString("Verifica", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property verifica_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verifica_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VERIFICA DELL&apos;INERZIA TERMICA.
        '''</summary>
        Friend ReadOnly Property VERIFICA_DELL_INERZIA_TERMICA() As String
            Get
                Return ResourceManager.GetString("VERIFICA_DELL_INERZIA_TERMICA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VERIFICA DELLA TRASMITTANZA MEDIA e DELTA PTE rispetto ai valori limite.
        '''</summary>
        Friend ReadOnly Property VERIFICA_DELLA_TRASMITTANZA_ME() As String
            Get
                Return ResourceManager.GetString("VERIFICA_DELLA_TRASMITTANZA_ME", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica di aver eseguito la ReCa dell&apos;intera unità immobiliare se è un intervento su di essa e se le ipotesi di progetto sono congruenti col suo utilizzo attuale{0}
        '''{1}
        ''' e n. 4: riepilogo delle eventuali zone le cui dispersioni sono calcolate col metodo semplificato{2}
        '''.
        '''</summary>
        Friend ReadOnly Property Verifica_di_aver_eseguito_la_R() As String
            Get
                Return ResourceManager.GetString("Verifica_di_aver_eseguito_la_R", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica di non aver lasciato &quot;valori limite&quot; prescritti dalla normativa vigente e riportati in Appendice nel pannello dedicato.
        '''</summary>
        Friend ReadOnly Property Verifica_di_non_aver_lasciato_() As String
            Get
                Return ResourceManager.GetString("Verifica_di_non_aver_lasciato_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica gli incentivi del Conto Termico sui requisiti ridotti.
        '''</summary>
        Friend ReadOnly Property Verifica_gli_incentivi_del_Con() As String
            Get
                Return ResourceManager.GetString("Verifica_gli_incentivi_del_Con", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica i CAM.
        '''</summary>
        Friend ReadOnly Property Verifica_i_CAM() As String
            Get
                Return ResourceManager.GetString("Verifica_i_CAM", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VERIFICA INERZIA ELEMENTI OPACHI.
        '''</summary>
        Friend ReadOnly Property VERIFICA_INERZIA_ELEMENTI_OPAC() As String
            Get
                Return ResourceManager.GetString("VERIFICA_INERZIA_ELEMENTI_OPAC", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica NEGATIVA, controlla le condizioni e le ipotesi di progetto impostate e verifica di aver compilato tutti i valori richiesti.
        '''</summary>
        Friend ReadOnly Property Verifica_NEGATIVA_controlla_le() As String
            Get
                Return ResourceManager.GetString("Verifica_NEGATIVA_controlla_le", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica nel pannello di destra e, in Appendice, la Relazione Tecnica.
        '''</summary>
        Friend ReadOnly Property Verifica_nel_pannello_di_destr() As String
            Get
                Return ResourceManager.GetString("Verifica_nel_pannello_di_destr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica positiva{0}
        '''.
        '''</summary>
        Friend ReadOnly Property Verifica_positiva() As String
            Get
                Return ResourceManager.GetString("Verifica_positiva", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VERIFICA PRESTAZIONE LIMITE D.M.N. 26.6.2015.
        '''</summary>
        Friend ReadOnly Property VERIFICA_PRESTAZIONE_LIMITE_D_() As String
            Get
                Return ResourceManager.GetString("VERIFICA_PRESTAZIONE_LIMITE_D_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica termoigrometrica dell&apos;involucro con il metodo di Glaser{0}
        '''{1}.
        '''</summary>
        Friend ReadOnly Property Verifica_termoigrometrica_dell() As String
            Get
                Return ResourceManager.GetString("Verifica_termoigrometrica_dell", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verificata Frsi max={0}.
        '''</summary>
        Friend ReadOnly Property Verificata_Frsi_max() As String
            Get
                Return ResourceManager.GetString("Verificata_Frsi_max", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verificato.
        '''</summary>
        Friend ReadOnly Property Verificato() As String
            Get
                Return ResourceManager.GetString("Verificato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VERIFICATO.
        '''</summary>
        Friend ReadOnly Property VERIFICATO0() As String
            Get
                Return ResourceManager.GetString("VERIFICATO0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property verifiche() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verifiche", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VERIFICHE AGGIUNTIVE PER IL RESIDENZIALE: progetti di riqualificazione ENERGETICA. DM 26 giugno 2015 e DM 06 agosto 2020.
        '''</summary>
        Friend ReadOnly Property VERIFICHE_AGGIUNTIVE_PER_IL_RE() As String
            Get
                Return ResourceManager.GetString("VERIFICHE_AGGIUNTIVE_PER_IL_RE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifiche di legge.
        '''</summary>
        Friend ReadOnly Property Verifiche_di_legge() As String
            Get
                Return ResourceManager.GetString("Verifiche_di_legge", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifiche di legge secondo D.M. 22/12/24.
        '''</summary>
        Friend ReadOnly Property Verifiche_di_legge_secondo() As String
            Get
                Return ResourceManager.GetString("Verifiche_di_legge_secondo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifiche effettuate per.
        '''</summary>
        Friend ReadOnly Property Verifiche_effettuate_per() As String
            Get
                Return ResourceManager.GetString("Verifiche_effettuate_per", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property verifiche_no() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verifiche_no", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VERSIONE DEMO.
        '''</summary>
        Friend ReadOnly Property VERSIONE_DEMO() As String
            Get
                Return ResourceManager.GetString("VERSIONE_DEMO", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Versione di TERMOTAB non più supportata, consigliato download manuale.
        '''</summary>
        Friend ReadOnly Property Versione_di_TERMOTAB_non_più_s() As String
            Get
                Return ResourceManager.GetString("Versione_di_TERMOTAB_non_più_s", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Versione Dimostrativa.
        '''</summary>
        Friend ReadOnly Property Versione_Dimostrativa() As String
            Get
                Return ResourceManager.GetString("Versione_Dimostrativa", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Versione HD Academy calcola massimo 10 unità immobiliari per volta, con massimo 4 ambienti ciascuno.
        '''</summary>
        Friend ReadOnly Property Versione_HD_Academy_calcola_ma() As String
            Get
                Return ResourceManager.GetString("Versione_HD_Academy_calcola_ma", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Versione in prova.
        '''</summary>
        Friend ReadOnly Property Versione_in_prova() As String
            Get
                Return ResourceManager.GetString("Versione_in_prova", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Versione rilevata:.
        '''</summary>
        Friend ReadOnly Property Versione_rilevata_0() As String
            Get
                Return ResourceManager.GetString("Versione_rilevata_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verso.
        '''</summary>
        Friend ReadOnly Property Verso() As String
            Get
                Return ResourceManager.GetString("Verso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verso centrale termica.
        '''</summary>
        Friend ReadOnly Property Verso_centrale_termica() As String
            Get
                Return ResourceManager.GetString("Verso_centrale_termica", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a &apos;Verso l&apos;ambiente&apos;&apos; = 0 disperdono verso gli ambienti e i prezzi li moltiplichi per 250/330, &apos;Disperdono verso l&apos;ambiente&apos;&apos; &gt; 0 disperdono verso il terreno e i prezzi non vanno corretti&apos;.
        '''</summary>
        Friend ReadOnly Property Verso_l_ambiente_0_disperdono_() As String
            Get
                Return ResourceManager.GetString("Verso_l_ambiente_0_disperdono_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vert_dx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vert_dx", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vert_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vert_finestra", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vert_finestra_dx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vert_finestra_dx", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Verticale.
        '''</summary>
        Friend ReadOnly Property Verticale() As String
            Get
                Return ResourceManager.GetString("Verticale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vetri.
        '''</summary>
        Friend ReadOnly Property Vetri() As String
            Get
                Return ResourceManager.GetString("Vetri", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vetro.
        '''</summary>
        Friend ReadOnly Property Vetro() As String
            Get
                Return ResourceManager.GetString("Vetro", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VideoCORSO non abilitato.
        '''</summary>
        Friend ReadOnly Property VideoCORSO_non_abilitato() As String
            Get
                Return ResourceManager.GetString("VideoCORSO_non_abilitato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VideoCORSO scaduto.
        '''</summary>
        Friend ReadOnly Property VideoCORSO_scaduto() As String
            Get
                Return ResourceManager.GetString("VideoCORSO_scaduto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VideoGUIDE riattivate.
        '''</summary>
        Friend ReadOnly Property VideoGUIDE_riattivate() As String
            Get
                Return ResourceManager.GetString("VideoGUIDE_riattivate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Viscosità dinamica del gas.
        '''</summary>
        Friend ReadOnly Property Viscosità_dinamica_del_gas() As String
            Get
                Return ResourceManager.GetString("Viscosità_dinamica_del_gas", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vista1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vista1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vista1_dis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vista1_dis", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vista2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vista2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vista2_dis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vista2_dis", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza edificio in 3D.
        '''</summary>
        Friend ReadOnly Property Visualizza_edificio_in_3D() As String
            Get
                Return ResourceManager.GetString("Visualizza_edificio_in_3D", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza gli schemi idraulici.
        '''</summary>
        Friend ReadOnly Property Visualizza_gli_schemi_idraulici() As String
            Get
                Return ResourceManager.GetString("Visualizza_gli_schemi_idraulici", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza i risultati del calcolo memorizzati in [&amp;M30].
        '''</summary>
        Friend ReadOnly Property Visualizza_i_risultati_del_cal() As String
            Get
                Return ResourceManager.GetString("Visualizza_i_risultati_del_cal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza i valori di trasmittanza termica o moltiplicatori del nodo selezionato.
        '''</summary>
        Friend ReadOnly Property Visualizza_i_valori_di_trasmit() As String
            Get
                Return ResourceManager.GetString("Visualizza_i_valori_di_trasmit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il calcolo del fabbisogno di energia termica e del Coefficiente Globale di Scambio Termico (G.C.S.T.).
        '''</summary>
        Friend ReadOnly Property Visualizza_il_calcolo_del_fabb() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_calcolo_del_fabb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il calcolo del fabbisogno di energia termica e del Coefficiente Globale di Scambio Termico (G.C.S.T.).
        '''</summary>
        Friend ReadOnly Property Visualizza_il_calcolo_del_fabb0() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_calcolo_del_fabb0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il calcolo del progetto dell&apos;impianto di climatizzazione.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_calcolo_del_prog() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_calcolo_del_prog", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il calcolo del progetto dell&apos;impianto di climatizzazione.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_calcolo_del_prog0() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_calcolo_del_prog0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il computo metrico per articoli con la descrizione delle opere in formato Microsoft Word.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_computo_metrico_() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_computo_metrico_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il disegno del ponte termico nella finestra di disegno.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_disegno_del_pont() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_disegno_del_pont", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il manuale del modulo di verifica dei requisiti acustici.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_manuale_del_modu() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_manuale_del_modu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il manuale del programma.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_manuale_del_prog() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_manuale_del_prog", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il modello dell&apos;edificio in un&apos;altra prospettiva 3D.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_modello_dell_edi() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_modello_dell_edi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il testo in formato compatibile con Adobe Acrobat.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_testo_in_formato() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_testo_in_formato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il video corso in cui viene spiegato come usare il programma.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_video_corso() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_video_corso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il VideoCORSO del programma.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_VideoCORSO_del_p() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_VideoCORSO_del_p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il VideoTUTORIAL.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_VideoTUTORIAL() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_VideoTUTORIAL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza il VideoTUTORIAL del software oggetto delle ricerche.
        '''</summary>
        Friend ReadOnly Property Visualizza_il_VideoTUTORIAL_de() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_VideoTUTORIAL_de", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza l&apos;archivio generale degli scenari e dei modelli salvati.
        '''</summary>
        Friend ReadOnly Property Visualizza_l_archivio_generale() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_generale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza l&apos;elenco dei gruppi privi di ambienti.
        '''</summary>
        Friend ReadOnly Property Visualizza_l_elenco_dei_gruppi() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_elenco_dei_gruppi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza la licenza d&apos;uso Pubblica GNU, GPL, Lesser.
        '''</summary>
        Friend ReadOnly Property Visualizza_la_licenza_d_uso_Pu() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_licenza_d_uso_Pu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza la pagina web con le frequenti richieste.
        '''</summary>
        Friend ReadOnly Property Visualizza_la_pagina_web_con_l() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_pagina_web_con_l", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza la relazione dello schema impiantistico.
        '''</summary>
        Friend ReadOnly Property Visualizza_la_relazione_dello_() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_relazione_dello_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza la riciclabilità dei materiali.
        '''</summary>
        Friend ReadOnly Property Visualizza_la_riciclabilità_dei_materiali() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_riciclabilità_dei_materiali", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza le informazioni sul software in uso.
        '''</summary>
        Friend ReadOnly Property Visualizza_le_informazioni_sul() As String
            Get
                Return ResourceManager.GetString("Visualizza_le_informazioni_sul", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza le notizie dal sito web.
        '''</summary>
        Friend ReadOnly Property Visualizza_le_notizie_da_www_l() As String
            Get
                Return ResourceManager.GetString("Visualizza_le_notizie_da_www_l", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza le opzioni di calcolo impostate dall&apos;utente.
        '''</summary>
        Friend ReadOnly Property Visualizza_le_opzioni_di_calco() As String
            Get
                Return ResourceManager.GetString("Visualizza_le_opzioni_di_calco", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza le strutture preferenziali definite nel modulo di verifica termoigrometrica.
        '''</summary>
        Friend ReadOnly Property Visualizza_le_strutture_prefer() As String
            Get
                Return ResourceManager.GetString("Visualizza_le_strutture_prefer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza lo schema di impianto CH+ACS+VF e la curva caratteristica della pompa di circolazione.
        '''</summary>
        Friend ReadOnly Property Visualizza_lo_schema_di_impian() As String
            Get
                Return ResourceManager.GetString("Visualizza_lo_schema_di_impian", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza, nasconde un grafico e tasto destro mouse cancella curve.
        '''</summary>
        Friend ReadOnly Property Visualizza_nascondi_un_grafico() As String
            Get
                Return ResourceManager.GetString("Visualizza_nascondi_un_grafico", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizzazione.
        '''</summary>
        Friend ReadOnly Property Visualizzazione() As String
            Get
                Return ResourceManager.GetString("Visualizzazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizzazione dati generali.
        '''</summary>
        Friend ReadOnly Property Visualizzazione_dati_generali() As String
            Get
                Return ResourceManager.GetString("Visualizzazione_dati_generali", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizzazione valori limite.
        '''</summary>
        Friend ReadOnly Property Visualizzazione_valori_limite() As String
            Get
                Return ResourceManager.GetString("Visualizzazione_valori_limite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizzo i dati.
        '''</summary>
        Friend ReadOnly Property Visualizzo_i_dati() As String
            Get
                Return ResourceManager.GetString("Visualizzo_i_dati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizzo tabella dispersioni.
        '''</summary>
        Friend ReadOnly Property Visualizzo_tabella_dispersioni() As String
            Get
                Return ResourceManager.GetString("Visualizzo_tabella_dispersioni", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vita.
        '''</summary>
        Friend ReadOnly Property Vita() As String
            Get
                Return ResourceManager.GetString("Vita", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vita utile.
        '''</summary>
        Friend ReadOnly Property Vita_utile() As String
            Get
                Return ResourceManager.GetString("Vita_utile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vita utile in anni.
        '''</summary>
        Friend ReadOnly Property Vita_utile_in_anni() As String
            Get
                Return ResourceManager.GetString("Vita_utile_in_anni", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vlordo raff .
        '''</summary>
        Friend ReadOnly Property Vlordo_raff() As String
            Get
                Return ResourceManager.GetString("Vlordo_raff", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vlordo raff - Volume lordo raffrescato dell&apos;unità abitativa in m³.
        '''</summary>
        Friend ReadOnly Property Vlordo_raff_Volume_lordo_raffr() As String
            Get
                Return ResourceManager.GetString("Vlordo_raff_Volume_lordo_raffr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vlordo risc.
        '''</summary>
        Friend ReadOnly Property Vlordo_risc() As String
            Get
                Return ResourceManager.GetString("Vlordo_risc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vlordo risc - Volume lordo riscaldato dell&apos;unità abitativa in m³.
        '''</summary>
        Friend ReadOnly Property Vlordo_risc_Volume_lordo_risca() As String
            Get
                Return ResourceManager.GetString("Vlordo_risc_Volume_lordo_risca", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VMC_CLI ventilazione meccanica centralizzata a semplice flusso con portata d&apos;aria di reintegro in estate variabile.
        '''</summary>
        Friend ReadOnly Property VMC_CLI_ventilazione_meccanica() As String
            Get
                Return ResourceManager.GetString("VMC_CLI_ventilazione_meccanica", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VMC ventilazione meccanica con recupero di calore.
        '''</summary>
        Friend ReadOnly Property VMC_ventilazione_meccanica_con() As String
            Get
                Return ResourceManager.GetString("VMC_ventilazione_meccanica_con", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a VMCI ventilazione ibrida meccanica centralizzata, a semplice deflusso con ricambio supplementare estate.
        '''</summary>
        Friend ReadOnly Property VMCI_ventilazione_ibrida_mecca() As String
            Get
                Return ResourceManager.GetString("VMCI_ventilazione_ibrida_mecca", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Voce.
        '''</summary>
        Friend ReadOnly Property Voce() As String
            Get
                Return ResourceManager.GetString("Voce", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Voce non eliminabile.
        '''</summary>
        Friend ReadOnly Property Voce_non_eliminabile() As String
            Get
                Return ResourceManager.GetString("Voce_non_eliminabile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vol d&apos;acqua dell&apos;unità V.
        '''</summary>
        Friend ReadOnly Property Vol_d_acqua_dell_unità_Vw() As String
            Get
                Return ResourceManager.GetString("Vol_d_acqua_dell_unità_Vw", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume Edificio (m&amp;#179;).
        '''</summary>
        Friend ReadOnly Property Volume_Edificio_m() As String
            Get
                Return ResourceManager.GetString("Volume_Edificio_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume lordo dell&apos;edificio implicato, &quot;&quot;spannato&quot;&quot;, in m³.
        '''</summary>
        Friend ReadOnly Property Volume_lordo_dell_edificio_imp() As String
            Get
                Return ResourceManager.GetString("Volume_lordo_dell_edificio_imp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume lordo dell&apos;intero fabbricato in m³.
        '''</summary>
        Friend ReadOnly Property Volume_lordo_dell_intero_fabbr() As String
            Get
                Return ResourceManager.GetString("Volume_lordo_dell_intero_fabbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume lordo raffrescato dell&apos;edificio.
        '''</summary>
        Friend ReadOnly Property Volume_lordo_raffrescato_dell_() As String
            Get
                Return ResourceManager.GetString("Volume_lordo_raffrescato_dell_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume lordo raffrescato in m³.
        '''</summary>
        Friend ReadOnly Property Volume_lordo_raffrescato_V_C() As String
            Get
                Return ResourceManager.GetString("Volume_lordo_raffrescato_V_C", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume lordo riscaldato dell&apos;unità.
        '''</summary>
        Friend ReadOnly Property Volume_lordo_riscaldato_dell_u() As String
            Get
                Return ResourceManager.GetString("Volume_lordo_riscaldato_dell_u", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume lordo riscaldato in m³.
        '''</summary>
        Friend ReadOnly Property Volume_lordo_riscaldato_V_H() As String
            Get
                Return ResourceManager.GetString("Volume_lordo_riscaldato_V_H", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume lordo V.
        '''</summary>
        Friend ReadOnly Property Volume_lordo_V() As String
            Get
                Return ResourceManager.GetString("Volume_lordo_V", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume m³.
        '''</summary>
        Friend ReadOnly Property Volume_m() As String
            Get
                Return ResourceManager.GetString("Volume_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Volume non corretto..
        '''</summary>
        Friend ReadOnly Property Volume_non_corretto() As String
            Get
                Return ResourceManager.GetString("Volume_non_corretto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi abbandonare il materiale appena definito ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_abbandonare_il_materiale_() As String
            Get
                Return ResourceManager.GetString("Vuoi_abbandonare_il_materiale_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi abbandonare il ponte termico corrente ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_abbandonare_il_ponte_term() As String
            Get
                Return ResourceManager.GetString("Vuoi_abbandonare_il_ponte_term", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi abbandonare la finestra corrente ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_abbandonare_la_finestra_c() As String
            Get
                Return ResourceManager.GetString("Vuoi_abbandonare_la_finestra_c", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi abbandonare la struttura appena definita ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_abbandonare_la_struttura_() As String
            Get
                Return ResourceManager.GetString("Vuoi_abbandonare_la_struttura_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi aprire il documento appena esportato ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_aprire_il_documento_appena_esportato_() As String
            Get
                Return ResourceManager.GetString("Vuoi_aprire_il_documento_appena_esportato_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi aprire il file ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_aprire_il_file() As String
            Get
                Return ResourceManager.GetString("Vuoi_aprire_il_file", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi aprire il file appena creato ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_aprire_il_file_appena_cre() As String
            Get
                Return ResourceManager.GetString("Vuoi_aprire_il_file_appena_cre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi aprire il file appena esportato ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_aprire_il_file_appena_esp() As String
            Get
                Return ResourceManager.GetString("Vuoi_aprire_il_file_appena_esp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi assegnare questa destinazione d&apos;uso ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_assegnare_questa_destinaz() As String
            Get
                Return ResourceManager.GetString("Vuoi_assegnare_questa_destinaz", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi calcolare l&apos;edificio ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_calcolare_l_edificio() As String
            Get
                Return ResourceManager.GetString("Vuoi_calcolare_l_edificio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi calcolarla adesso ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_calcolarla_adesso() As String
            Get
                Return ResourceManager.GetString("Vuoi_calcolarla_adesso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi calcolarlo adesso ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_calcolarlo_adesso() As String
            Get
                Return ResourceManager.GetString("Vuoi_calcolarlo_adesso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi cancellare definitivamente il modello salvato ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_cancellare_definitivament() As String
            Get
                Return ResourceManager.GetString("Vuoi_cancellare_definitivament", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi cancellare la parete selezionata ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_cancellare_la_parete_selezionata_() As String
            Get
                Return ResourceManager.GetString("Vuoi_cancellare_la_parete_selezionata_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi cancellare tutti i muri tracciati ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_cancellare_tutti_i_muri_tracciati_() As String
            Get
                Return ResourceManager.GetString("Vuoi_cancellare_tutti_i_muri_tracciati_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi chiudere APE Smart ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_chiudere_APE_Smart_() As String
            Get
                Return ResourceManager.GetString("Vuoi_chiudere_APE_Smart_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi continuare ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_continuare() As String
            Get
                Return ResourceManager.GetString("Vuoi_continuare", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi di più ? Scopri la potenza del pacchetto passando a P2P.
        '''</summary>
        Friend ReadOnly Property Vuoi_di_più_Scopri_la_potenza_() As String
            Get
                Return ResourceManager.GetString("Vuoi_di_più_Scopri_la_potenza_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi duplicare anche le dispersioni lineari abbinate ?{0}
        '''Rispondendo &apos;sì&apos;&apos; verranno duplicate tutte le zone e gli ambienti incontrati senza metterle in comune{0}
        '''Rispondendo &apos;no&apos;&apos; verranno duplicate solo le zone.
        '''</summary>
        Friend ReadOnly Property Vuoi_duplicare_anche_le_disper() As String
            Get
                Return ResourceManager.GetString("Vuoi_duplicare_anche_le_disper", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi duplicare anche le dispersioni lineari abbinate ?{0}
        '''Rispondendo &apos;sì&apos; verranno duplicate anche le dispersioni lineari{0}
        '''Rispondendo &apos;no&apos; le dispersioni verranno conteggiate una sola volta così come eventuali involucri abbinati o ponteggi.
        '''</summary>
        Friend ReadOnly Property Vuoi_duplicare_anche_le_disper0() As String
            Get
                Return ResourceManager.GetString("Vuoi_duplicare_anche_le_disper0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi duplicare anche le dispersioni lineari abbinate ?{0}
        '''Rispondendo &apos;sì&apos; verranno duplicate anche le dispersioni lineari{0}
        '''Rispondendo &apos;no&apos; le dispersioni verranno conteggiate una sola volta .{0}
        '''Se non verrà modificato, durante la ristampa, verrà considerato solo una volta quindi si possono inserire in qualsiasi ambiente .
        '''</summary>
        Friend ReadOnly Property Vuoi_duplicare_anche_le_disper1() As String
            Get
                Return ResourceManager.GetString("Vuoi_duplicare_anche_le_disper1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi duplicare la struttura ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_duplicare_la_struttura() As String
            Get
                Return ResourceManager.GetString("Vuoi_duplicare_la_struttura", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi effettuarlo ora ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_effettuarlo_ora() As String
            Get
                Return ResourceManager.GetString("Vuoi_effettuarlo_ora", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi eliminare i &quot;valori limite&quot;&quot; inseriti e ricopiare quelli pre-assegnati per la zona climatica in cui cade il caso .
        '''</summary>
        Friend ReadOnly Property Vuoi_eliminare_i_valori_limite() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_i_valori_limite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi eliminare il progetto ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_eliminare_il_progetto() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_il_progetto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi eliminare l&apos;allegato selezionato ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_eliminare_l_allegato_sele() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_l_allegato_sele", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi eliminare l&apos;immagine ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_eliminare_l_immagine() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_l_immagine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi eliminare lo scenario selezionato ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_eliminare_lo_scenario_sel() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_lo_scenario_sel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi eseguire le verifiche di legge ?{0}
        '''(vedi il menù Guida  riferimenti normativi  verifiche di legge 2015){0}
        '''{0}
        '''n.b.: &quot;si&quot; oppure premere &quot;invio&quot; o &quot;enter&quot; significa che vuoi abilitare il calcolo delle verifiche di legge 2015.
        '''</summary>
        Friend ReadOnly Property Vuoi_eseguire_le_verifiche_di_() As String
            Get
                Return ResourceManager.GetString("Vuoi_eseguire_le_verifiche_di_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi evitare il ricalcolo della relazione tecnica di input o mantenere la struttura corrente ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_evitare_il_ricalcolo_del_() As String
            Get
                Return ResourceManager.GetString("Vuoi_evitare_il_ricalcolo_del_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi provare a salvarlo in formato *.flx.
        '''</summary>
        Friend ReadOnly Property Vuoi_provare_a_salvarlo_in_for() As String
            Get
                Return ResourceManager.GetString("Vuoi_provare_a_salvarlo_in_for", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi ricalcolare l&apos;edificio selezionato o il gruppo corrente ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_ricalcolare_l_edificio_se() As String
            Get
                Return ResourceManager.GetString("Vuoi_ricalcolare_l_edificio_se", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi salvare adesso ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_salvare_adesso() As String
            Get
                Return ResourceManager.GetString("Vuoi_salvare_adesso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi salvare l&apos;edificio prima di rinominare il gruppo ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_salvare_l_edificio_prima_() As String
            Get
                Return ResourceManager.GetString("Vuoi_salvare_l_edificio_prima_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi salvare la relazione corrente ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_salvare_la_relazione_corr() As String
            Get
                Return ResourceManager.GetString("Vuoi_salvare_la_relazione_corr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi salvare la struttura corrente ?.
        '''</summary>
        Friend ReadOnly Property Vuoi_salvare_la_struttura_corr() As String
            Get
                Return ResourceManager.GetString("Vuoi_salvare_la_struttura_corr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a W = efficienza media stagionale del generatore alle condizioni di prova nominali.
        '''</summary>
        Friend ReadOnly Property W_efficienza_media_stagionale_() As String
            Get
                Return ResourceManager.GetString("W_efficienza_media_stagionale_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a w_er = Rendimento del sottosistema e_r.
        '''</summary>
        Friend ReadOnly Property w_er_Rendimento_del_sottosiste() As String
            Get
                Return ResourceManager.GetString("w_er_Rendimento_del_sottosiste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property W_Risultati_di_zona() As String
            Get
                Return ResourceManager.GetString("W_Risultati_di_zona", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a w_Sottosistemi_di_utilizzazione =.
        '''</summary>
        Friend ReadOnly Property W_Sottosistemi_di_utilizzazion() As String
            Get
                Return ResourceManager.GetString("W_Sottosistemi_di_utilizzazion", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property warning_n() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("warning_n", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a WIZARD.
        '''</summary>
        Friend ReadOnly Property WIZARD() As String
            Get
                Return ResourceManager.GetString("WIZARD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wizard_cic_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizard_cic_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wizard_confronta_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizard_confronta_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Wizard Finestra doppia anche asimmetrica.
        '''</summary>
        Friend ReadOnly Property wizard_finestre() As String
            Get
                Return ResourceManager.GetString("wizard_finestre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata simile a Finestra assegnata senza conoscere tale informazione dalla base documentale..
        '''</summary>
        Friend ReadOnly Property wizardfinestre_nomedefault() As String
            Get
                Return ResourceManager.GetString("wizardfinestre_nomedefault", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wizAvanti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizAvanti", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wizAvantiHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizAvantiHover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wizFine() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizFine", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wizFineHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizFineHover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wizIndietro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizIndietro", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wizIndietroHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizIndietroHover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

Namespace Global.TERMOLOG.My.Resources

    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.Impianti.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property _0_RalvaLin_Tutti_i_diritt() As String
            Get
                Return ResourceManager.GetString("_0_RalvaLin_Tutti_i_diritt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _2017_0_Codice_cliente_1_2() As String
            Get
                Return ResourceManager.GetString("_2017_0_Codice_cliente_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_certificato() As String
            Get
                Return ResourceManager.GetString("_del_certificato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_codice() As String
            Get
                Return ResourceManager.GetString("_del_codice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_Committente() As String
            Get
                Return ResourceManager.GetString("_del_Committente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_diametro() As String
            Get
                Return ResourceManager.GetString("_del_diametro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_livello_alla_riga() As String
            Get
                Return ResourceManager.GetString("_del_livello_alla_riga", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_modello() As String
            Get
                Return ResourceManager.GetString("_del_modello", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_nome() As String
            Get
                Return ResourceManager.GetString("_del_nome", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_nome_del_locale() As String
            Get
                Return ResourceManager.GetString("_del_nome_del_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_nome_del_locale_alla_riga() As String
            Get
                Return ResourceManager.GetString("_del_nome_del_locale_alla_riga", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_nome_del_produttore() As String
            Get
                Return ResourceManager.GetString("_del_nome_del_produttore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_nome_della_struttura() As String
            Get
                Return ResourceManager.GetString("_del_nome_della_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_nome_della_zona() As String
            Get
                Return ResourceManager.GetString("_del_nome_della_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_nome_della_zona_alla_riga() As String
            Get
                Return ResourceManager.GetString("_del_nome_della_zona_alla_riga", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_Operatore() As String
            Get
                Return ResourceManager.GetString("_del_Operatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_produttore() As String
            Get
                Return ResourceManager.GetString("_del_produttore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _del_tipo() As String
            Get
                Return ResourceManager.GetString("_del_tipo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _dell_edificio() As String
            Get
                Return ResourceManager.GetString("_dell_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _dell_Impianto() As String
            Get
                Return ResourceManager.GetString("_dell_Impianto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _dell_Indirizzo() As String
            Get
                Return ResourceManager.GetString("_dell_Indirizzo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _dell_Indirizzo_del_Committent() As String
            Get
                Return ResourceManager.GetString("_dell_Indirizzo_del_Committent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _della_descrizione() As String
            Get
                Return ResourceManager.GetString("_della_descrizione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _della_filettatura() As String
            Get
                Return ResourceManager.GetString("_della_filettatura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _della_marca() As String
            Get
                Return ResourceManager.GetString("_della_marca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_nullo_Digita_lo_spessore() As String
            Get
                Return ResourceManager.GetString("_è_nullo_Digita_lo_spessore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _ha_potenza_nulla_Correggi_il_() As String
            Get
                Return ResourceManager.GetString("_ha_potenza_nulla_Correggi_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Invia_il_file_al_Servizio_di_() As String
            Get
                Return ResourceManager.GetString("_Invia_il_file_al_Servizio_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Magg() As String
            Get
                Return ResourceManager.GetString("_Magg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Massa() As String
            Get
                Return ResourceManager.GetString("_Massa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _modulo_IMPIANTI() As String
            Get
                Return ResourceManager.GetString("_modulo_IMPIANTI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _modulo_IMPIANTI_Versione_dimo() As String
            Get
                Return ResourceManager.GetString("_modulo_IMPIANTI_Versione_dimo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_ben_definito_Cambia_il_() As String
            Get
                Return ResourceManager.GetString("_non_è_ben_definito_Cambia_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_definito_Inserisci_un_m() As String
            Get
                Return ResourceManager.GetString("_non_è_definito_Inserisci_un_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_numerico() As String
            Get
                Return ResourceManager.GetString("_non_è_numerico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Non_puoi_avere_locali_con_lo_() As String
            Get
                Return ResourceManager.GetString("_Non_puoi_avere_locali_con_lo_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Perm_0_49() As String
            Get
                Return ResourceManager.GetString("_Perm_0_49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Perm_50_100() As String
            Get
                Return ResourceManager.GetString("_Perm_50_100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Versione_dimostrativa() As String
            Get
                Return ResourceManager.GetString("_Versione_dimostrativa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Versione_in_prova() As String
            Get
                Return ResourceManager.GetString("_Versione_in_prova", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property A16locale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A16locale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Abbonamento_scaduto_il_0() As String
            Get
                Return ResourceManager.GetString("Abbonamento_scaduto_il_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Abbonato_fino_a_0() As String
            Get
                Return ResourceManager.GetString("Abbonato_fino_a_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Accesso_Cloud_font_color_Gray_() As String
            Get
                Return ResourceManager.GetString("Accesso_Cloud_font_color_Gray_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Accesso_Cloud_font_color_Gray_0() As String
            Get
                Return ResourceManager.GetString("Accesso_Cloud_font_color_Gray_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ad_esempio_puoi_impostare_i_da() As String
            Get
                Return ResourceManager.GetString("Ad_esempio_puoi_impostare_i_da", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ADDUZIONE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ADDUZIONE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Affiancamento_Tecnico() As String
            Get
                Return ResourceManager.GetString("Affiancamento_Tecnico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiorna_l_elenco_degli_ultimi() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_ultimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_del_progetto() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_del_progetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_il_generatore_all_imp() As String
            Get
                Return ResourceManager.GetString("Aggiunge_il_generatore_all_imp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_collegamento_ad_un() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_collegamento_ad_un", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_Collettore_all_arc() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_Collettore_all_arc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_collettore_di_dist() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_collettore_di_dist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_elemento_a_T_all_i() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_elemento_a_T_all_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_Generatore_all_arc() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_Generatore_all_arc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_montante() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_montante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_Pannello_all_archi() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_Pannello_all_archi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_pannello_radiante_() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_pannello_radiante_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_Pavimento_all_arch() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_Pavimento_all_arch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_Radiatore_all_arch() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_Radiatore_all_arch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_radiatore_all_impi() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_radiatore_all_impi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_Rubinetto_all_arch() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_Rubinetto_all_arch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_rubinetto_all_impi() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_rubinetto_all_impi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_Tubo_all_archivio() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_Tubo_all_archivio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_tubo_di_adduzione() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_tubo_di_adduzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_ventilconvettore_a() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_ventilconvettore_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_Ventilconvettore_a0() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_Ventilconvettore_a0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_Curva_all_archivi() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_Curva_all_archivi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_curva_all_impiant() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_curva_all_impiant", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_persona_o_impresa() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_persona_o_impresa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_T_all_archivio() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_T_all_archivio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_tubazione_all_imp() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_tubazione_all_imp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_Valvola_all_archi() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_Valvola_all_archi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_valvola_all_impia() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_valvola_all_impia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_Valvola_Detentore() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_Valvola_Detentore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property aggiungiConTesto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungiConTesto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aggiungiConTesto_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungiConTesto_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Anagrafica() As String
            Get
                Return ResourceManager.GetString("Anagrafica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Annulla_l_ultima_operazione() As String
            Get
                Return ResourceManager.GetString("Annulla_l_ultima_operazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apre_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apre_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apri() As String
            Get
                Return ResourceManager.GetString("Apri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apri_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apri_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apri_nel_word_processor_di_sis() As String
            Get
                Return ResourceManager.GetString("Apri_nel_word_processor_di_sis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property apriechiudi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apriechiudi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property APRIECHIUDI2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APRIECHIUDI2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Archivio() As String
            Get
                Return ResourceManager.GetString("Archivio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_COLLETTORI_Inseriment() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_COLLETTORI_Inseriment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_COLLETTORI_Modifica_e() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_COLLETTORI_Modifica_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_Curve_Inserimento_nuo() As String
            Get
                Return ResourceManager.GetString("Archivio_Curve_Inserimento_nuo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_Curve_Modifica_elimin() As String
            Get
                Return ResourceManager.GetString("Archivio_Curve_Modifica_elimin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_PANNELLI_Inserimento_() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_PANNELLI_Inserimento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_PANNELLI_Modifica_eli() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_PANNELLI_Modifica_eli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_RADIATORI_Inserimento() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_RADIATORI_Inserimento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_RADIATORI_Modifica_el() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_RADIATORI_Modifica_el", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_rubinetti_Inserimento() As String
            Get
                Return ResourceManager.GetString("Archivio_rubinetti_Inserimento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_rubinetti_Modifica_el() As String
            Get
                Return ResourceManager.GetString("Archivio_rubinetti_Modifica_el", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_Rubinetti_Modifica_el0() As String
            Get
                Return ResourceManager.GetString("Archivio_Rubinetti_Modifica_el0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_strutture_Inserimento() As String
            Get
                Return ResourceManager.GetString("Archivio_strutture_Inserimento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_strutture_Modifica_el() As String
            Get
                Return ResourceManager.GetString("Archivio_strutture_Modifica_el", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_T_Inserimento_nuova_T() As String
            Get
                Return ResourceManager.GetString("Archivio_T_Inserimento_nuova_T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_T_Modifica_eliminazio() As String
            Get
                Return ResourceManager.GetString("Archivio_T_Modifica_eliminazio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_TUBI_Inserimento_nuov() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_TUBI_Inserimento_nuov", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_TUBI_Modifica_elimina() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_TUBI_Modifica_elimina", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_Valvole_Inserimento_n() As String
            Get
                Return ResourceManager.GetString("Archivio_Valvole_Inserimento_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_Valvole_Modifica_elim() As String
            Get
                Return ResourceManager.GetString("Archivio_Valvole_Modifica_elim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_VENTILCONVETTORI_Inse() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_VENTILCONVETTORI_Inse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_VENTILCONVETTORI_Modi() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_VENTILCONVETTORI_Modi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_ottenuta_dall_input_grafi() As String
            Get
                Return ResourceManager.GetString("Area_ottenuta_dall_input_grafi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ATTENZIONE() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_abbandonare_le_modi() As String
            Get
                Return ResourceManager.GetString("Attenzione_abbandonare_le_modi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_cambia_il_nome_al_l() As String
            Get
                Return ResourceManager.GetString("Attenzione_cambia_il_nome_al_l", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_materiale_dello_() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_materiale_dello_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_progetto_corrent() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_progetto_corrent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Il_sistema_di_contr() As String
            Get
                Return ResourceManager.GetString("Attenzione_Il_sistema_di_contr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_l_area_utile_del_lo() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_area_utile_del_lo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_lo_spessore_del_mas() As String
            Get
                Return ResourceManager.GetString("Attenzione_lo_spessore_del_mas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_lo_spessore_del_pav() As String
            Get
                Return ResourceManager.GetString("Attenzione_lo_spessore_del_pav", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_lo_spessore_dello_s() As String
            Get
                Return ResourceManager.GetString("Attenzione_lo_spessore_dello_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_lo_strato_n() As String
            Get
                Return ResourceManager.GetString("Attenzione_lo_strato_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_non_hai_ancora_defi() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_hai_ancora_defi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_vuoi_impostare_il_c() As String
            Get
                Return ResourceManager.GetString("Attenzione_vuoi_impostare_il_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione0() As String
            Get
                Return ResourceManager.GetString("Attenzione0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attiva_una_connessione_in_desk() As String
            Get
                Return ResourceManager.GetString("Attiva_una_connessione_in_desk", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Banda() As String
            Get
                Return ResourceManager.GetString("Banda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Banda_proporevlarix() As String
            Get
                Return ResourceManager.GetString("Banda_proporevlarix", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property biomassa() As String
            Get
                Return ResourceManager.GetString("biomassa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola() As String
            Get
                Return ResourceManager.GetString("Calcola", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_l_impianto_e_mostra_i_() As String
            Get
                Return ResourceManager.GetString("Calcola_l_impianto_e_mostra_i_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola0() As String
            Get
                Return ResourceManager.GetString("Calcola0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cambia_il_nome_all_oggetto_sel() As String
            Get
                Return ResourceManager.GetString("Cambia_il_nome_all_oggetto_sel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cambia_la_cartella_dei_progett() As String
            Get
                Return ResourceManager.GetString("Cambia_la_cartella_dei_progett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cambia_la_cartella_dei_progett0() As String
            Get
                Return ResourceManager.GetString("Cambia_la_cartella_dei_progett0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancella_gli_elementi_selezion() As String
            Get
                Return ResourceManager.GetString("Cancella_gli_elementi_selezion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carattere_non_valido_alla_posi() As String
            Get
                Return ResourceManager.GetString("Carattere_non_valido_alla_posi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico() As String
            Get
                Return ResourceManager.GetString("Carico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property centra_sfondo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("centra_sfondo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property check() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("check", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Clic_per_visualizzare_altri_co() As String
            Get
                Return ResourceManager.GetString("Clic_per_visualizzare_altri_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_accedere_a_Logical_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_accedere_a_Logical_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_associare_un_immagi() As String
            Get
                Return ResourceManager.GetString("Clicca_per_associare_un_immagi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property clicca_per_impostare() As String
            Get
                Return ResourceManager.GetString("clicca_per_impostare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cloud() As String
            Get
                Return ResourceManager.GetString("Cloud", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Codice() As String
            Get
                Return ResourceManager.GetString("Codice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cogeneratore() As String
            Get
                Return ResourceManager.GetString("cogeneratore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Collettore() As String
            Get
                Return ResourceManager.GetString("Collettore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COLLETTORE_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLLETTORE_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Combustibile() As String
            Get
                Return ResourceManager.GetString("Combustibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property combustione() As String
            Get
                Return ResourceManager.GetString("combustione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property commenti_attiva() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("commenti_attiva", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property commenti_disattiva() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("commenti_disattiva", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Condivisione_di() As String
            Get
                Return ResourceManager.GetString("Condivisione_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Copia_di() As String
            Get
                Return ResourceManager.GetString("Copia_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Crea_un_nuovo_elemento() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_elemento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Credenziali_proxy_font_color_G() As String
            Get
                Return ResourceManager.GetString("Credenziali_proxy_font_color_G", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Credenziali_proxy_font_color_G0() As String
            Get
                Return ResourceManager.GetString("Credenziali_proxy_font_color_G0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Curva() As String
            Get
                Return ResourceManager.GetString("Curva", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CURVA_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CURVA_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dati_del_mio_studio_font_color() As String
            Get
                Return ResourceManager.GetString("Dati_del_mio_studio_font_color", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Descrizione() As String
            Get
                Return ResourceManager.GetString("Descrizione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Desideri_eliminare_il_locale() As String
            Get
                Return ResourceManager.GetString("Desideri_eliminare_il_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property detentore_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("detentore_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Devi_prima_salvare_il_lavoro_c() As String
            Get
                Return ResourceManager.GetString("Devi_prima_salvare_il_lavoro_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diametro() As String
            Get
                Return ResourceManager.GetString("Diametro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diametro_mm() As String
            Get
                Return ResourceManager.GetString("Diametro_mm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_dell_impianto() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_dell_impianto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_testo_da_cercare_nel() As String
            Get
                Return ResourceManager.GetString("Digita_il_testo_da_cercare_nel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dimensioni() As String
            Get
                Return ResourceManager.GetString("Dimensioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dimensioni_mm() As String
            Get
                Return ResourceManager.GetString("Dimensioni_mm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property disegna_adduzione_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disegna_adduzione_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disegna_area_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disegna_area_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disegna_coda_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disegna_coda_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disegna_griglia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disegna_griglia_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disegna_serpentina_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disegna_serpentina_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disegna_spirale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disegna_spirale_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Disegna_un_nuovo_locale() As String
            Get
                Return ResourceManager.GetString("Disegna_un_nuovo_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Document() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Document", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Duplica() As String
            Get
                Return ResourceManager.GetString("Duplica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Duplica_l_elemento_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DUPLICA0() As String
            Get
                Return ResourceManager.GetString("DUPLICA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_digitare_il_salto() As String
            Get
                Return ResourceManager.GetString("E_necessario_digitare_il_salto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_digitare_la_tempe() As String
            Get
                Return ResourceManager.GetString("E_necessario_digitare_la_tempe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_materiali() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_materiali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ELIMINA() As String
            Get
                Return ResourceManager.GetString("ELIMINA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_gli_oggetti_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimina_gli_oggetti_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elemento_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_elenco_degli_ultimi_() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elenco_degli_ultimi_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina0() As String
            Get
                Return ResourceManager.GetString("Elimina0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino() As String
            Get
                Return ResourceManager.GetString("Elimino", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_la_riga_corrente() As String
            Get
                Return ResourceManager.GetString("Elimino_la_riga_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutte_le_righe() As String
            Get
                Return ResourceManager.GetString("Elimino_tutte_le_righe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutti_gli_strati() As String
            Get
                Return ResourceManager.GetString("Elimino_tutti_gli_strati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_una_struttura_con_q() As String
            Get
                Return ResourceManager.GetString("Esiste_già_una_struttura_con_q", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esponente() As String
            Get
                Return ResourceManager.GetString("Esponente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esporta() As String
            Get
                Return ResourceManager.GetString("Esporta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esporta_in_formato_excel_compa() As String
            Get
                Return ResourceManager.GetString("Esporta_in_formato_excel_compa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property estrudi_tubo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("estrudi_tubo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("find", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property freccettina() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("freccettina", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Fuori_misura_max() As String
            Get
                Return ResourceManager.GetString("Fuori_misura_max", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore() As String
            Get
                Return ResourceManager.GetString("Generatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property generatore_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatore_impianto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gestione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gestione", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property griglia_mostra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("griglia_mostra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property griglia_nascondi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("griglia_nascondi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property grigliato() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grigliato", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Il_codice_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_codice_è_necessario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_comando_è_attivo_solo_se_il() As String
            Get
                Return ResourceManager.GetString("Il_comando_è_attivo_solo_se_il", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_richiesto_non_esiste() As String
            Get
                Return ResourceManager.GetString("Il_file_richiesto_non_esiste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_selezionato_non_è_un_i() As String
            Get
                Return ResourceManager.GetString("Il_file_selezionato_non_è_un_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_locale() As String
            Get
                Return ResourceManager.GetString("Il_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_modello_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_modello_è_necessario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_nome_della_struttura_è_nece() As String
            Get
                Return ResourceManager.GetString("Il_nome_della_struttura_è_nece", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_programma_non_è_stato_avvia() As String
            Get
                Return ResourceManager.GetString("Il_programma_non_è_stato_avvia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_salto_termico_deve_essere_m() As String
            Get
                Return ResourceManager.GetString("Il_salto_termico_deve_essere_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_salto_termico_non_può_esser() As String
            Get
                Return ResourceManager.GetString("Il_salto_termico_non_può_esser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_passo_alla_riga() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_passo_alla_riga", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_relativo_al_diametro() As String
            Get
                Return ResourceManager.GetString("Il_valore_relativo_al_diametro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_relativo_al_diametro0() As String
            Get
                Return ResourceManager.GetString("Il_valore_relativo_al_diametro0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_relativo_al_diametro1() As String
            Get
                Return ResourceManager.GetString("Il_valore_relativo_al_diametro1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_relativo_al_peso_dev() As String
            Get
                Return ResourceManager.GetString("Il_valore_relativo_al_peso_dev", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_relativo_alla_conduc() As String
            Get
                Return ResourceManager.GetString("Il_valore_relativo_alla_conduc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_relativo_alla_L_roto() As String
            Get
                Return ResourceManager.GetString("Il_valore_relativo_alla_L_roto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Immagine_2023_01_27_160427() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Immagine_2023_01_27_160427", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Impara_TERMOLOG_con_il_b_Vi_de() As String
            Get
                Return ResourceManager.GetString("Impara_TERMOLOG_con_il_b_Vi_de", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Impara_TERMOLOG_con_il_b_Vi_de0() As String
            Get
                Return ResourceManager.GetString("Impara_TERMOLOG_con_il_b_Vi_de0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Impianto_BLOCCATO() As String
            Get
                Return ResourceManager.GetString("Impianto_BLOCCATO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Impianto_ImY_ImY() As String
            Get
                Return ResourceManager.GetString("Impianto_ImY_ImY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IMPORTA() As String
            Get
                Return ResourceManager.GetString("IMPORTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Importa_da_archivio_da_version() As String
            Get
                Return ResourceManager.GetString("Importa_da_archivio_da_version", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Importa_dall_archivio_web_un_g() As String
            Get
                Return ResourceManager.GetString("Importa_dall_archivio_web_un_g", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Importa_una_o_più_strutture_da() As String
            Get
                Return ResourceManager.GetString("Importa_una_o_più_strutture_da", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Importazione_disegno_edificio() As String
            Get
                Return ResourceManager.GetString("Importazione_disegno_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Importazione_pavimenti() As String
            Get
                Return ResourceManager.GetString("Importazione_pavimenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Imposta_la_griglia_di_disegno() As String
            Get
                Return ResourceManager.GetString("Imposta_la_griglia_di_disegno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Imposta_la_griglia_di_disegno0() As String
            Get
                Return ResourceManager.GetString("Imposta_la_griglia_di_disegno0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inquadra_tutto_il_disegno() As String
            Get
                Return ResourceManager.GetString("Inquadra_tutto_il_disegno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_diametro() As String
            Get
                Return ResourceManager.GetString("Inserire_il_diametro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_modello() As String
            Get
                Return ResourceManager.GetString("Inserire_il_modello", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_nome_del_locale() As String
            Get
                Return ResourceManager.GetString("Inserire_il_nome_del_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_nome_del_locale_al() As String
            Get
                Return ResourceManager.GetString("Inserire_il_nome_del_locale_al", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_nome_del_modello() As String
            Get
                Return ResourceManager.GetString("Inserire_il_nome_del_modello", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_nome_del_produttor() As String
            Get
                Return ResourceManager.GetString("Inserire_il_nome_del_produttor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_valore_relativo_al() As String
            Get
                Return ResourceManager.GetString("Inserire_il_valore_relativo_al", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_valore_relativo_al0() As String
            Get
                Return ResourceManager.GetString("Inserire_il_valore_relativo_al0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_valore_relativo_al1() As String
            Get
                Return ResourceManager.GetString("Inserire_il_valore_relativo_al1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_valore_relativo_al2() As String
            Get
                Return ResourceManager.GetString("Inserire_il_valore_relativo_al2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_valore_relativo_al3() As String
            Get
                Return ResourceManager.GetString("Inserire_il_valore_relativo_al3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_valore_relativo_al4() As String
            Get
                Return ResourceManager.GetString("Inserire_il_valore_relativo_al4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_il_valore_relativo_al5() As String
            Get
                Return ResourceManager.GetString("Inserire_il_valore_relativo_al5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_la_descrizione() As String
            Get
                Return ResourceManager.GetString("Inserire_la_descrizione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe0() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe1() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe10() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe11() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe12() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe13() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe14() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe15() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe16() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe17() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe18() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe19() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe2() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe20() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe21() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe22() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe23() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe24() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe25() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe3() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe4() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe5() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe6() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe7() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe8() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inserire_un_valore_numerico_pe9() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Invia_il_file_solo_se_ti_è_sta() As String
            Get
                Return ResourceManager.GetString("Invia_il_file_solo_se_ti_è_sta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property istockphoto_165750336_1024x1024() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("istockphoto_165750336_1024x1024", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property L_rotolo_m() As String
            Get
                Return ResourceManager.GetString("L_rotolo_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_marca_è_necessaria() As String
            Get
                Return ResourceManager.GetString("La_marca_è_necessaria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_temperatura_di_mandata_deve() As String
            Get
                Return ResourceManager.GetString("La_temperatura_di_mandata_deve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lambda_W_mK() As String
            Get
                Return ResourceManager.GetString("Lambda_W_mK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Livello() As String
            Get
                Return ResourceManager.GetString("Livello", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Locale() As String
            Get
                Return ResourceManager.GetString("Locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lock_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lock_161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logoTE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logoTE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Magg() As String
            Get
                Return ResourceManager.GetString("Magg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Materiale() As String
            Get
                Return ResourceManager.GetString("Materiale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property misura_distanza_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misura_distanza_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Modalità_di_selezione() As String
            Get
                Return ResourceManager.GetString("Modalità_di_selezione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Modello() As String
            Get
                Return ResourceManager.GetString("Modello", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MODIFICA() As String
            Get
                Return ResourceManager.GetString("MODIFICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Modifica_l_elemento_selezionat() As String
            Get
                Return ResourceManager.GetString("Modifica_l_elemento_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Modifica_radiatore() As String
            Get
                Return ResourceManager.GetString("Modifica_radiatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Modifica_valvola_o_detentore() As String
            Get
                Return ResourceManager.GetString("Modifica_valvola_o_detentore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Modifica_valvola_termostatica() As String
            Get
                Return ResourceManager.GetString("Modifica_valvola_termostatica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Modifica0() As String
            Get
                Return ResourceManager.GetString("Modifica0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property montante_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("montante_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property montante_giu_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("montante_giu_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property montante_su_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("montante_su_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Mostra_il_manuale_del_programm() As String
            Get
                Return ResourceManager.GetString("Mostra_il_manuale_del_programm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mostra_la_licenza_d_uso_Puoi_m() As String
            Get
                Return ResourceManager.GetString("Mostra_la_licenza_d_uso_Puoi_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mostra_le_revisioni_effettuate() As String
            Get
                Return ResourceManager.GetString("Mostra_le_revisioni_effettuate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property n_derivazioni() As String
            Get
                Return ResourceManager.GetString("n_derivazioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property N_elem() As String
            Get
                Return ResourceManager.GetString("N_elem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property n_vie() As String
            Get
                Return ResourceManager.GetString("n_vie", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessun_elemento_presente() As String
            Get
                Return ResourceManager.GetString("Nessun_elemento_presente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessun_locale_da_duplicare() As String
            Get
                Return ResourceManager.GetString("Nessun_locale_da_duplicare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessun_radiatore_è_associato_a() As String
            Get
                Return ResourceManager.GetString("Nessun_radiatore_è_associato_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_immagine_da_modificare() As String
            Get
                Return ResourceManager.GetString("Nessuna_immagine_da_modificare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome() As String
            Get
                Return ResourceManager.GetString("Nome", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_del_livello_automatico() As String
            Get
                Return ResourceManager.GetString("Nome_del_livello_automatico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_del_locale() As String
            Get
                Return ResourceManager.GetString("Nome_del_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_della_zona_riscaldata_fac() As String
            Get
                Return ResourceManager.GetString("Nome_della_zona_riscaldata_fac", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_ho_trovato_nessuna_version() As String
            Get
                Return ResourceManager.GetString("Non_ho_trovato_nessuna_version", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_sono_riuscito_a_stampare_l() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_a_stampare_l", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Note() As String
            Get
                Return ResourceManager.GetString("Note", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuov_radiatore() As String
            Get
                Return ResourceManager.GetString("Nuov_radiatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_valvola_o_detentore() As String
            Get
                Return ResourceManager.GetString("Nuova_valvola_o_detentore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_valvola_termostatica() As String
            Get
                Return ResourceManager.GetString("Nuova_valvola_termostatica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NUOVO() As String
            Get
                Return ResourceManager.GetString("NUOVO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ø_est() As String
            Get
                Return ResourceManager.GetString("Ø_est", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ø_int() As String
            Get
                Return ResourceManager.GetString("Ø_int", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OpenExistingPlace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OpenExistingPlace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Orienta_il_disegno() As String
            Get
                Return ResourceManager.GetString("Orienta_il_disegno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Orienta_il_disegno0() As String
            Get
                Return ResourceManager.GetString("Orienta_il_disegno0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property P_max_rad_W() As String
            Get
                Return ResourceManager.GetString("P_max_rad_W", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PANNELLI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PANNELLI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pannelli_radianti_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pannelli_radianti_impianto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pannello() As String
            Get
                Return ResourceManager.GetString("Pannello", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passi_cm() As String
            Get
                Return ResourceManager.GetString("Passi_cm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passo() As String
            Get
                Return ResourceManager.GetString("Passo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pavimento() As String
            Get
                Return ResourceManager.GetString("Pavimento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_inviare_il_file_all_assist() As String
            Get
                Return ResourceManager.GetString("Per_inviare_il_file_all_assist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Percorso_di_installazione_0() As String
            Get
                Return ResourceManager.GetString("Percorso_di_installazione_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Perdita() As String
            Get
                Return ResourceManager.GetString("Perdita", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Perdita_mm_c_a() As String
            Get
                Return ResourceManager.GetString("Perdita_mm_c_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Perdite_collettore() As String
            Get
                Return ResourceManager.GetString("Perdite_collettore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Peso_kg_m() As String
            Get
                Return ResourceManager.GetString("Peso_kg_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POMPA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POMPA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pompadicalore() As String
            Get
                Return ResourceManager.GetString("pompadicalore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Portata() As String
            Get
                Return ResourceManager.GetString("Portata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Portata_l_h() As String
            Get
                Return ResourceManager.GetString("Portata_l_h", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property portata_m_h() As String
            Get
                Return ResourceManager.GetString("portata_m_h", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Portate_collettore() As String
            Get
                Return ResourceManager.GetString("Portate_collettore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Posizione() As String
            Get
                Return ResourceManager.GetString("Posizione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Posizione_di_regolazione() As String
            Get
                Return ResourceManager.GetString("Posizione_di_regolazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Potenza() As String
            Get
                Return ResourceManager.GetString("Potenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Potenza_dispersa_per_trasmissi() As String
            Get
                Return ResourceManager.GetString("Potenza_dispersa_per_trasmissi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PREFERITA() As String
            Get
                Return ResourceManager.GetString("PREFERITA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintSetupHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintSetupHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Produttore() As String
            Get
                Return ResourceManager.GetString("Produttore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Progetto_RelX_RelX() As String
            Get
                Return ResourceManager.GetString("Progetto_RelX_RelX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Q_acqua_l() As String
            Get
                Return ResourceManager.GetString("Q_acqua_l", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_locale_è_usato_almeno_d() As String
            Get
                Return ResourceManager.GetString("Questo_locale_è_usato_almeno_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property raccordo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("raccordo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Radiatore() As String
            Get
                Return ResourceManager.GetString("Radiatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RADIATORE_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RADIATORE_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property radiatore_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radiatore_impianto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Radiatori() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Radiatori", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Relazione_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Relazione_di_calcolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza() As String
            Get
                Return ResourceManager.GetString("Resistenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza_m_K_W() As String
            Get
                Return ResourceManager.GetString("Resistenza_m_K_W", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Revisioni() As String
            Get
                Return ResourceManager.GetString("Revisioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ricambi_d_aria_orari_del_local() As String
            Get
                Return ResourceManager.GetString("Ricambi_d_aria_orari_del_local", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ricambi_n_1_h() As String
            Get
                Return ResourceManager.GetString("Ricambi_n_1_h", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rinomina() As String
            Get
                Return ResourceManager.GetString("Rinomina", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ripete_l_ultima_operazione() As String
            Get
                Return ResourceManager.GetString("Ripete_l_ultima_operazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property riqualificazione_involucro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riqualificazione_involucro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ristrutturazione_impianto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ristrutturazione_impianto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RITORNO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RITORNO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Rubinetto() As String
            Get
                Return ResourceManager.GetString("Rubinetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RUBINETTO_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RUBINETTO_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rubinetto_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rubinetto_impianto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ruota() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ruota", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ruota_elementi_selezionati() As String
            Get
                Return ResourceManager.GetString("Ruota_elementi_selezionati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ruota_gli_oggetti_selezionati() As String
            Get
                Return ResourceManager.GetString("Ruota_gli_oggetti_selezionati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva() As String
            Get
                Return ResourceManager.GetString("Salva", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_il_documento_visualizzat() As String
            Get
                Return ResourceManager.GetString("Salva_il_documento_visualizzat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schema_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_impianto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sei_sicuro_di_voler_eliminare_() As String
            Get
                Return ResourceManager.GetString("Sei_sicuro_di_voler_eliminare_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property seleziona() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("seleziona", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_locale_di_cui_vuo() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_locale_di_cui_vuo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_impianto_da_aprire() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_impianto_da_aprire", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_relazione_di_TERM() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_relazione_di_TERM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_radiatore() As String
            Get
                Return ResourceManager.GetString("Seleziona_radiatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_elemento_da_dupli() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento_da_dupli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_elemento_da_elimi() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento_da_elimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_elemento_da_modif() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento_da_modif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_elemento_da_stamp() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento_da_stamp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_locale_da_duplica() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_locale_da_duplica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_riga() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_riga", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_valvola_o_detentore() As String
            Get
                Return ResourceManager.GetString("Seleziona_valvola_o_detentore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_valvola_termostatica() As String
            Get
                Return ResourceManager.GetString("Seleziona_valvola_termostatica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selezionare_il_locale_che_si_d() As String
            Get
                Return ResourceManager.GetString("Selezionare_il_locale_che_si_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selezionare_il_materiale() As String
            Get
                Return ResourceManager.GetString("Selezionare_il_materiale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selezionare_il_materiale_da_el() As String
            Get
                Return ResourceManager.GetString("Selezionare_il_materiale_da_el", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selezionare_il_tipo() As String
            Get
                Return ResourceManager.GetString("Selezionare_il_tipo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property snap_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snap_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sostituisci_materiale_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_materiale_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sostituisci_struttura_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_struttura_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property specchia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("specchia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Specchia_gli_oggetti_seleziona() As String
            Get
                Return ResourceManager.GetString("Specchia_gli_oggetti_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spessore_mm() As String
            Get
                Return ResourceManager.GetString("Spessore_mm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sposta_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sposta_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sposta_gli_oggetti_selezionati() As String
            Get
                Return ResourceManager.GetString("Sposta_gli_oggetti_selezionati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sposta_gli_oggetti_selezionati0() As String
            Get
                Return ResourceManager.GetString("Sposta_gli_oggetti_selezionati0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sposta_il_disegno_clic_trascin() As String
            Get
                Return ResourceManager.GetString("Sposta_il_disegno_clic_trascin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stampa() As String
            Get
                Return ResourceManager.GetString("Stampa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stampa_il_documento_visualizza() As String
            Get
                Return ResourceManager.GetString("Stampa_il_documento_visualizza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stampa_la_relazione_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Stampa_la_relazione_di_calcolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stampa_non_disponibile() As String
            Get
                Return ResourceManager.GetString("Stampa_non_disponibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String2() As String
            Get
                Return ResourceManager.GetString("String2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strumenti() As String
            Get
                Return ResourceManager.GetString("Strumenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_in_pianta_netta_in_() As String
            Get
                Return ResourceManager.GetString("Superficie_in_pianta_netta_in_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T() As String
            Get
                Return ResourceManager.GetString("T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("T_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property teleriscaldamento() As String
            Get
                Return ResourceManager.GetString("teleriscaldamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_esterna_di_progett() As String
            Get
                Return ResourceManager.GetString("Temperatura_esterna_di_progett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_interna_del_locale() As String
            Get
                Return ResourceManager.GetString("Temperatura_interna_del_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipo() As String
            Get
                Return ResourceManager.GetString("Tipo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TITOLO_DELLA_STAMPA() As String
            Get
                Return ResourceManager.GetString("TITOLO_DELLA_STAMPA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TOTALE() As String
            Get
                Return ResourceManager.GetString("TOTALE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trascina_il_materiale_nella_gr() As String
            Get
                Return ResourceManager.GetString("Trascina_il_materiale_nella_gr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Troppi_elementi() As String
            Get
                Return ResourceManager.GetString("Troppi_elementi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TROVA() As String
            Get
                Return ResourceManager.GetString("TROVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tubo() As String
            Get
                Return ResourceManager.GetString("Tubo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TUBO_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TUBO_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tubo_allinea_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tubo_allinea_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tubo_curva_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tubo_curva_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tubo_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tubo_impianto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tubo_orizzontale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tubo_orizzontale_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tubo_spezza_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tubo_spezza_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tubo_spline() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tubo_spline", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tubo_T_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tubo_T_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tubo_unisci_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tubo_unisci_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tubo_verticale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tubo_verticale_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property unlock_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unlock_161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Uno_o_più_campi_obbligatori_no() As String
            Get
                Return ResourceManager.GetString("Uno_o_più_campi_obbligatori_no", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_di_Kv() As String
            Get
                Return ResourceManager.GetString("Valore_di_Kv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valori_dimostrativi() As String
            Get
                Return ResourceManager.GetString("Valori_dimostrativi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VALVOLA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VALVOLA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property valvola_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("valvola_impianto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Valvole() As String
            Get
                Return ResourceManager.GetString("Valvole", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valvole_Detentori() As String
            Get
                Return ResourceManager.GetString("Valvole_Detentori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ventilconvettore() As String
            Get
                Return ResourceManager.GetString("Ventilconvettore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ventilconvettore_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilconvettore_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ventilconvettore_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilconvettore_impianto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Verifica_i_dati() As String
            Get
                Return ResourceManager.GetString("Verifica_i_dati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Verifica_velocità_min() As String
            Get
                Return ResourceManager.GetString("Verifica_velocità_min", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Versione_rilevata_0() As String
            Get
                Return ResourceManager.GetString("Versione_rilevata_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property visibile_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("visibile_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property visibile_non_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("visibile_non_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_i_risultati_del_cal() As String
            Get
                Return ResourceManager.GetString("Visualizza_i_risultati_del_cal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_dei_coll() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_dei_coll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_dei_gene() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_dei_gene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_dei_pann() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_dei_pann", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_dei_radi() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_dei_radi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_dei_ripa() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_dei_ripa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_dei_rubi() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_dei_rubi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_dei_tubi() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_dei_tubi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_delle_an() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_delle_an", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_delle_cu() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_delle_cu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_delle_st() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_delle_st", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_delle_T() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_delle_T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_delle_va() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_delle_va", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_delle_va0() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_delle_va0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_l_archivio_delle_va1() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_delle_va1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_la_finestra_dei_dat() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_finestra_dei_dat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_la_finestra_per_l_i() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_finestra_per_l_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_la_pagina_web_con_l() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_pagina_web_con_l", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_le_informazioni_sul() As String
            Get
                Return ResourceManager.GetString("Visualizza_le_informazioni_sul", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_le_notizie_da_www_l() As String
            Get
                Return ResourceManager.GetString("Visualizza_le_notizie_da_www_l", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Visualizza_le_strutture_prefer() As String
            Get
                Return ResourceManager.GetString("Visualizza_le_strutture_prefer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Volume_netto_in_m_del_locale_p() As String
            Get
                Return ResourceManager.GetString("Volume_netto_in_m_del_locale_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Volume_ottenuto_dall_input_gra() As String
            Get
                Return ResourceManager.GetString("Volume_ottenuto_dall_input_gra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vuoi_abbandonare_le_modifiche_() As String
            Get
                Return ResourceManager.GetString("Vuoi_abbandonare_le_modifiche_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vuoi_eliminare_l_elemento_corr() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_l_elemento_corr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vuoi_eliminare_la_struttura_co() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_la_struttura_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vuoi_salvare_l_impianto_corren() As String
            Get
                Return ResourceManager.GetString("Vuoi_salvare_l_impianto_corren", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Word_processor_del_programma() As String
            Get
                Return ResourceManager.GetString("Word_processor_del_programma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona() As String
            Get
                Return ResourceManager.GetString("Zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zoom_a_finestra_clic_trascina() As String
            Get
                Return ResourceManager.GetString("Zoom_a_finestra_clic_trascina", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property FolderOpen_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FolderOpen_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Folder_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Team_Viewer_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Team_Viewer_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16_locale_aut() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16_locale_aut", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16_locale_aut_dxf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16_locale_aut_dxf", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3D_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3D_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aggiorna_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiorna_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aggiungi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ambienti_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ambienti_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_apri_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_apri_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_cloud_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_cloud_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_nuovo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_nuovo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_salva_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_salva_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calcola_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcola_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calcolo_estivo24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo_estivo24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calcolo_invernale24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo_invernale24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property condividi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condividi_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copia_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property duplica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("duplica_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property elimina_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property elimina_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property foto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("foto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generatori_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatori_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generica_TV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generica_TV_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generica_TV_arancio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV_arancio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property locale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("locale_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property locali_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("locali_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lock_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lock_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modifica_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modifica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property opzioni_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pavimenti_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pavimenti_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property righelli_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("righelli_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rinomina_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rinomina_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property salva_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property scenario_collettivo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scenario_collettivo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property snapSI_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snapSI_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property specchia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("specchia_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sposta_giu_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sposta_giu_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sposta_su_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sposta_su_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stampa_progetto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_progetto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stampa_relazione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_relazione", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tabella_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabella_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property taglia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taglia_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_interfaccia_TRM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_interfaccia_TRM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property unlock_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unlock_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property verifica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verifica_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property xls_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("xls_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace

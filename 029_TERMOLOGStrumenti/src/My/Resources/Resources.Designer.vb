Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.Strumenti.Resources", GetType(Resources).Assembly)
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
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public ReadOnly Property _Accesso_al_registry_consentit() As String
            Get
                Return ResourceManager.GetString("_Accesso_al_registry_consentit", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Accesso_al_registry_NEGATO() As String
            Get
                Return ResourceManager.GetString("_Accesso_al_registry_NEGATO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Accesso_alla_cartella_di_inst() As String
            Get
                Return ResourceManager.GetString("_Accesso_alla_cartella_di_inst", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Accesso_alla_cartella_di_inst0() As String
            Get
                Return ResourceManager.GetString("_Accesso_alla_cartella_di_inst0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _ai_sensi_dell_art_7_del_Decre() As String
            Get
                Return ResourceManager.GetString("_ai_sensi_dell_art_7_del_Decre", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _alla_procedura_di_calcolo_è_c() As String
            Get
                Return ResourceManager.GetString("_alla_procedura_di_calcolo_è_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Chiave_HARDWARE() As String
            Get
                Return ResourceManager.GetString("_Chiave_HARDWARE", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Chiave_Hardware0() As String
            Get
                Return ResourceManager.GetString("_Chiave_Hardware0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Chiave_SOFTWARE() As String
            Get
                Return ResourceManager.GetString("_Chiave_SOFTWARE", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Chiave_Software0() As String
            Get
                Return ResourceManager.GetString("_Chiave_Software0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Codice_Cliente() As String
            Get
                Return ResourceManager.GetString("_Codice_Cliente", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Codice_cliente_0_1() As String
            Get
                Return ResourceManager.GetString("_Codice_cliente_0_1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Comprime_archivio() As String
            Get
                Return ResourceManager.GetString("_Comprime_archivio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _dalla_pagina_che_adesso_ti_mo() As String
            Get
                Return ResourceManager.GetString("_dalla_pagina_che_adesso_ti_mo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _del() As String
            Get
                Return ResourceManager.GetString("_del", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _e_premi_OK() As String
            Get
                Return ResourceManager.GetString("_e_premi_OK", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _è_scaduta_Chiama_RalvaLin() As String
            Get
                Return ResourceManager.GetString("_è_scaduta_Chiama_RalvaLin", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Esempi() As String
            Get
                Return ResourceManager.GetString("_Esempi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Il_controllo_UAC_è_attivo_e_d() As String
            Get
                Return ResourceManager.GetString("_Il_controllo_UAC_è_attivo_e_d", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _in_prova() As String
            Get
                Return ResourceManager.GetString("_in_prova", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Invia_il_file_al_Servizio_di_() As String
            Get
                Return ResourceManager.GetString("_Invia_il_file_al_Servizio_di_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Manuale_del_programma() As String
            Get
                Return ResourceManager.GetString("_Manuale_del_programma", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Non_riesco_ad_accedere_alla_c() As String
            Get
                Return ResourceManager.GetString("_Non_riesco_ad_accedere_alla_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Non_riesco_ad_accedere_alle_c() As String
            Get
                Return ResourceManager.GetString("_Non_riesco_ad_accedere_alle_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Stato() As String
            Get
                Return ResourceManager.GetString("_Stato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _UAC_ATTIVO() As String
            Get
                Return ResourceManager.GetString("_UAC_ATTIVO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _UAC_NON_attivo() As String
            Get
                Return ResourceManager.GetString("_UAC_NON_attivo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Utente_Amministratore() As String
            Get
                Return ResourceManager.GetString("_Utente_Amministratore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Utente_SENZA_diritti_di_ammin() As String
            Get
                Return ResourceManager.GetString("_Utente_SENZA_diritti_di_ammin", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Visualizza_file_di_log_del_pr() As String
            Get
                Return ResourceManager.GetString("_Visualizza_file_di_log_del_pr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Abbandonare_le_modifiche() As String
            Get
                Return ResourceManager.GetString("Abbandonare_le_modifiche", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Abbonamento_attivo_fino_a() As String
            Get
                Return ResourceManager.GetString("Abbonamento_attivo_fino_a", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Abbonamento_NON_attivo_i_servi() As String
            Get
                Return ResourceManager.GetString("Abbonamento_NON_attivo_i_servi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Abbonamento_scaduto_il_0() As String
            Get
                Return ResourceManager.GetString("Abbonamento_scaduto_il_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Abbonato_fino_a_0() As String
            Get
                Return ResourceManager.GetString("Abbonato_fino_a_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Accede_alla_Cloud_di_Logical_S() As String
            Get
                Return ResourceManager.GetString("Accede_alla_Cloud_di_Logical_S", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Account_presente_e_attivo() As String
            Get
                Return ResourceManager.GetString("Account_presente_e_attivo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Account_utente() As String
            Get
                Return ResourceManager.GetString("Account_utente", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Affiancamento_Tecnico() As String
            Get
                Return ResourceManager.GetString("Affiancamento_Tecnico", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Aggiorna_l_elenco_degli_ultimi() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_ultimi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Aggiornamento_scaricato_e_inst() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_scaricato_e_inst", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Al_termine_della_procedura_ti_() As String
            Get
                Return ResourceManager.GetString("Al_termine_della_procedura_ti_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Al_termine_della_registrazione() As String
            Get
                Return ResourceManager.GetString("Al_termine_della_registrazione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property amministratore() As String
            Get
                Return ResourceManager.GetString("amministratore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property AnalisiDinamica() As String
            Get
                Return ResourceManager.GetString("AnalisiDinamica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property analisidinamica_tooltip() As String
            Get
                Return ResourceManager.GetString("analisidinamica_tooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property anteprima1_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anteprima1_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property anteprima2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anteprima2_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property anteprima3_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anteprima3_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property anteprima4_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anteprima4_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property anteprima6_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anteprima6_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aperto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aperto_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Apre_la_finestra_che_ti_permet() As String
            Get
                Return ResourceManager.GetString("Apre_la_finestra_che_ti_permet", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Apri_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apri_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Arrow_left_verde() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Arrow_left_verde", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Arrow_right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Arrow_right", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Arrow_right_verde() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Arrow_right_verde", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_devi_digitare_la_tu() As String
            Get
                Return ResourceManager.GetString("Attenzione_devi_digitare_la_tu", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_è_necessario_un_col() As String
            Get
                Return ResourceManager.GetString("Attenzione_è_necessario_un_col", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_è_necessario_un_col0() As String
            Get
                Return ResourceManager.GetString("Attenzione_è_necessario_un_col0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_hai_deciso_di_sospe() As String
            Get
                Return ResourceManager.GetString("Attenzione_hai_deciso_di_sospe", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_il_manuale_che_hai_() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_manuale_che_hai_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_il_manuale_che_hai_0() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_manuale_che_hai_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_il_programma_non_ri() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_programma_non_ri", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_Il_sistema_di_contr() As String
            Get
                Return ResourceManager.GetString("Attenzione_Il_sistema_di_contr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_la_licenza_non_è_an() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_licenza_non_è_an", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_la_tua_licenza_per_() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_tua_licenza_per_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_non_riesco_a_creare() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_riesco_a_creare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_non_riesco_a_scaric() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_riesco_a_scaric", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_non_riesco_a_trovar() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_riesco_a_trovar", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_non_riesco_ad_avvia() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_riesco_ad_avvia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ATTENZIONE_Per_utilizzare_la_p() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE_Per_utilizzare_la_p", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ATTENZIONE_Questa_procedura_el() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE_Questa_procedura_el", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ATTENZIONE_Questa_procedura_el0() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE_Questa_procedura_el0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ATTENZIONE_Questa_procedura_el1() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE_Questa_procedura_el1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ATTENZIONE_Stai_per_disattivar() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE_Stai_per_disattivar", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ATTENZIONE0() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attiva_una_connessione_in_desk() As String
            Get
                Return ResourceManager.GetString("Attiva_una_connessione_in_desk", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Avvia_una_nuova_certificazione() As String
            Get
                Return ResourceManager.GetString("Avvia_una_nuova_certificazione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Avvio_il_download_dei_driver_L() As String
            Get
                Return ResourceManager.GetString("Avvio_il_download_dei_driver_L", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property AWSClientPrivatePublic() As String
            Get
                Return ResourceManager.GetString("AWSClientPrivatePublic", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property AWSServerPublic() As String
            Get
                Return ResourceManager.GetString("AWSServerPublic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Background() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Background", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Calcola_la_potenza_del_camino() As String
            Get
                Return ResourceManager.GetString("Calcola_la_potenza_del_camino", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Calcola_ponte_termico_agli_ele() As String
            Get
                Return ResourceManager.GetString("Calcola_ponte_termico_agli_ele", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Calcola_ponte_termico_con_abac() As String
            Get
                Return ResourceManager.GetString("Calcola_ponte_termico_con_abac", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Cambia_la_cartella_dei_progett0() As String
            Get
                Return ResourceManager.GetString("Cambia_la_cartella_dei_progett0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Canale_b_YouTube_b_di_Logical_() As String
            Get
                Return ResourceManager.GetString("Canale_b_YouTube_b_di_Logical_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Carica_un_lavoro_Ctrl_F12() As String
            Get
                Return ResourceManager.GetString("Carica_un_lavoro_Ctrl_F12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Cerca_FAQ() As String
            Get
                Return ResourceManager.GetString("Cerca_FAQ", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Cerca_nella_sezione_FAQ_un_tes() As String
            Get
                Return ResourceManager.GetString("Cerca_nella_sezione_FAQ_un_tes", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Chiave_Hardware_non_trovata() As String
            Get
                Return ResourceManager.GetString("Chiave_Hardware_non_trovata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Chiave_HW_inserita() As String
            Get
                Return ResourceManager.GetString("Chiave_HW_inserita", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Chiave_HW_n() As String
            Get
                Return ResourceManager.GetString("Chiave_HW_n", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Chiave_SW() As String
            Get
                Return ResourceManager.GetString("Chiave_SW", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Chiave_SW_n() As String
            Get
                Return ResourceManager.GetString("Chiave_SW_n", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Chiedi_al_b_F_orum_b_di_TERMOL() As String
            Get
                Return ResourceManager.GetString("Chiedi_al_b_F_orum_b_di_TERMOL", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Chiudi_questa_finestra_e_ricon() As String
            Get
                Return ResourceManager.GetString("Chiudi_questa_finestra_e_ricon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property chiuso_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chiuso_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ci_scusiamo_per_il_disagio_e_t() As String
            Get
                Return ResourceManager.GetString("Ci_scusiamo_per_il_disagio_e_t", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ClientPrivatePublic() As String
            Get
                Return ResourceManager.GetString("ClientPrivatePublic", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Codice_abilitazione_32() As String
            Get
                Return ResourceManager.GetString("Codice_abilitazione_32", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Codice_Cliente_per_assistenza() As String
            Get
                Return ResourceManager.GetString("Codice_Cliente_per_assistenza", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Codice_di_abilitazione() As String
            Get
                Return ResourceManager.GetString("Codice_di_abilitazione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Collega_il_computer_ad_interne() As String
            Get
                Return ResourceManager.GetString("Collega_il_computer_ad_interne", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Comprime_l_archivio_generale_d() As String
            Get
                Return ResourceManager.GetString("Comprime_l_archivio_generale_d", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property condividi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condividi_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Condividi_il_lavoro_corrente_C() As String
            Get
                Return ResourceManager.GetString("Condividi_il_lavoro_corrente_C", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Condivisione() As String
            Get
                Return ResourceManager.GetString("Condivisione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Confermi_la_modifica_dell_abil() As String
            Get
                Return ResourceManager.GetString("Confermi_la_modifica_dell_abil", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Confronto_tra_gli_indici_delle() As String
            Get
                Return ResourceManager.GetString("Confronto_tra_gli_indici_delle", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Connessiona_ad_internet_mancan() As String
            Get
                Return ResourceManager.GetString("Connessiona_ad_internet_mancan", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Connetti_il_computer_ad_intern() As String
            Get
                Return ResourceManager.GetString("Connetti_il_computer_ad_intern", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Contabilizzazione_e_ripartizio() As String
            Get
                Return ResourceManager.GetString("Contabilizzazione_e_ripartizio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Controlla_a_ggiornamenti() As String
            Get
                Return ResourceManager.GetString("Controlla_a_ggiornamenti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Controlla_aggiornamenti_font_c() As String
            Get
                Return ResourceManager.GetString("Controlla_aggiornamenti_font_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Controlla_la_disponibilità_di_() As String
            Get
                Return ResourceManager.GetString("Controlla_la_disponibilità_di_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Controllo() As String
            Get
                Return ResourceManager.GetString("Controllo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Dati_del_mio_Studio() As String
            Get
                Return ResourceManager.GetString("Dati_del_mio_Studio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Diagnosi_energetica_con_simula() As String
            Get
                Return ResourceManager.GetString("Diagnosi_energetica_con_simula", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Digita_l_email_e_la_password_p() As String
            Get
                Return ResourceManager.GetString("Digita_l_email_e_la_password_p", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Digita_un_codice_di_abilitazio() As String
            Get
                Return ResourceManager.GetString("Digita_un_codice_di_abilitazio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Documento_compatibile_con_Word() As String
            Get
                Return ResourceManager.GetString("Documento_compatibile_con_Word", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Documento_compatibile_con_Word0() As String
            Get
                Return ResourceManager.GetString("Documento_compatibile_con_Word0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Download_terminato_avvio_l_app() As String
            Get
                Return ResourceManager.GetString("Download_terminato_avvio_l_app", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property E_disponibile_un_aggiornamento() As String
            Get
                Return ResourceManager.GetString("E_disponibile_un_aggiornamento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property E_necessaria_una_connessione_a() As String
            Get
                Return ResourceManager.GetString("E_necessaria_una_connessione_a", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property È_necessaria_una_connessione_a() As String
            Get
                Return ResourceManager.GetString("È_necessaria_una_connessione_a", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property E_necessario_riavviare_il_prog() As String
            Get
                Return ResourceManager.GetString("E_necessario_riavviare_il_prog", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property E_presente_un_aggiornamento_de() As String
            Get
                Return ResourceManager.GetString("E_presente_un_aggiornamento_de", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Effettua_il_calcolo_F5() As String
            Get
                Return ResourceManager.GetString("Effettua_il_calcolo_F5", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimina_l_elenco_degli_ultimi_() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elenco_degli_ultimi_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimino_i_file_selezionati() As String
            Get
                Return ResourceManager.GetString("Elimino_i_file_selezionati", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Energia() As String
            Get
                Return ResourceManager.GetString("Energia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Esci_dal_programma_Alt_F4() As String
            Get
                Return ResourceManager.GetString("Esci_dal_programma_Alt_F4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Esporta_in_formato_Excel_compa() As String
            Get
                Return ResourceManager.GetString("Esporta_in_formato_Excel_compa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Eventuali_modifiche_saranno_at() As String
            Get
                Return ResourceManager.GetString("Eventuali_modifiche_saranno_at", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property facebook() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("facebook", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property File_Excel_compatibile_xls_xls() As String
            Get
                Return ResourceManager.GetString("File_Excel_compatibile_xls_xls", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Firma_energetica() As String
            Get
                Return ResourceManager.GetString("Firma_energetica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Fotografa_lo_schermo_e_salva_u() As String
            Get
                Return ResourceManager.GetString("Fotografa_lo_schermo_e_salva_u", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Fotografa_sc_hermo() As String
            Get
                Return ResourceManager.GetString("Fotografa_sc_hermo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Funzione_non_abilitata() As String
            Get
                Return ResourceManager.GetString("Funzione_non_abilitata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Funzione_non_abilitata_in_prov() As String
            Get
                Return ResourceManager.GetString("Funzione_non_abilitata_in_prov", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Funzione_non_disponibile_in_de() As String
            Get
                Return ResourceManager.GetString("Funzione_non_disponibile_in_de", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property FunzioneAbbonata() As String
            Get
                Return ResourceManager.GetString("FunzioneAbbonata", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property gear_solid_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gear_solid_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property gear_solid_23() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gear_solid_23", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property generica_TV_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Hai_il_file_con_estensione_V2C() As String
            Get
                Return ResourceManager.GetString("Hai_il_file_con_estensione_V2C", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Byte[].
        '''</summary>
        Public ReadOnly Property HandgotBT() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("HandgotBT", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Byte[].
        '''</summary>
        Public ReadOnly Property HandgotLight() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("HandgotLight", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Public ReadOnly Property Ho_creato_un_documento_che_con() As String
            Get
                Return ResourceManager.GetString("Ho_creato_un_documento_che_con", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ho_rilevato_un_errore_durante_() As String
            Get
                Return ResourceManager.GetString("Ho_rilevato_un_errore_durante_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property htmlVideoYT() As String
            Get
                Return ResourceManager.GetString("htmlVideoYT", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_singoli_moduli_di_calcolo_no() As String
            Get
                Return ResourceManager.GetString("I_singoli_moduli_di_calcolo_no", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_tutorials_non_sono_presenti_() As String
            Get
                Return ResourceManager.GetString("I_tutorials_non_sono_presenti_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_bonus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_bonus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_bonus2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_bonus2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_camini() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_camini", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_camini2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_camini2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_certificatore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_certificatore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_certificatore2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_certificatore2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_contabilizzazione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_contabilizzazione", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_contabilizzazione2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_contabilizzazione2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_diagnosi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_diagnosi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_diagnosi2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_diagnosi2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_estivo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_estivo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_estivo2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_estivo2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_green_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_green_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_green_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_green_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_impianti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_impianti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_impianti2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_impianti2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_inail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_inail", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_inail2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_inail2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_lombardia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_lombardia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_lombardia2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_lombardia2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_ponti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_ponti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_ponti2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_ponti2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_pontiFEM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_pontiFEM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_pontiFEM2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_pontiFEM2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_progettista() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_progettista", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_progettista2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_progettista2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_retigas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_retigas", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_retigas2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_retigas2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_solarefotovoltaico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_solarefotovoltaico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_solarefotovoltaico2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_solarefotovoltaico2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_solaretermico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_solaretermico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_solaretermico2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_solaretermico2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_superbonus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_superbonus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ico_superbonus2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_superbonus2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Il_codice_di_abilitazione_che_() As String
            Get
                Return ResourceManager.GetString("Il_codice_di_abilitazione_che_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_codice_di_abilitazione_è_co() As String
            Get
                Return ResourceManager.GetString("Il_codice_di_abilitazione_è_co", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_computer_non_è_connesso_ad_() As String
            Get
                Return ResourceManager.GetString("Il_computer_non_è_connesso_ad_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_controllo_account_utente_di() As String
            Get
                Return ResourceManager.GetString("Il_controllo_account_utente_di", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_file_di_richiesta_dell_abil() As String
            Get
                Return ResourceManager.GetString("Il_file_di_richiesta_dell_abil", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_mio_a_bbonamento() As String
            Get
                Return ResourceManager.GetString("Il_mio_a_bbonamento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_periodo_di_prova_del_VideoC() As String
            Get
                Return ResourceManager.GetString("Il_periodo_di_prova_del_VideoC", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_programma_verrà_ora_avviato() As String
            Get
                Return ResourceManager.GetString("Il_programma_verrà_ora_avviato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_servizio_di_assistenza_tele() As String
            Get
                Return ResourceManager.GetString("Il_servizio_di_assistenza_tele", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_software_in_oggetto_è_confo() As String
            Get
                Return ResourceManager.GetString("Il_software_in_oggetto_è_confo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_software_in_oggetto_è_confo0() As String
            Get
                Return ResourceManager.GetString("Il_software_in_oggetto_è_confo0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_VideoCORSO_è_abilitato_per_() As String
            Get
                Return ResourceManager.GetString("Il_VideoCORSO_è_abilitato_per_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impara_TERMOLOG_con_il_b_Vi_de() As String
            Get
                Return ResourceManager.GetString("Impara_TERMOLOG_con_il_b_Vi_de", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Importa_un_documento_esterno() As String
            Get
                Return ResourceManager.GetString("Importa_un_documento_esterno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Importazione_dei_libretti_crea() As String
            Get
                Return ResourceManager.GetString("Importazione_dei_libretti_crea", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Importazione_dei_progetti_INAI() As String
            Get
                Return ResourceManager.GetString("Importazione_dei_progetti_INAI", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Importazione_delle_scadenze_cr() As String
            Get
                Return ResourceManager.GetString("Importazione_delle_scadenze_cr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impossibile_generare_la_stampa() As String
            Get
                Return ResourceManager.GetString("Impossibile_generare_la_stampa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Imposta_pagina() As String
            Get
                Return ResourceManager.GetString("Imposta_pagina", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property In_caso_il_computer_non_sia_co() As String
            Get
                Return ResourceManager.GetString("In_caso_il_computer_non_sia_co", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Indici_di_energia_termica_util() As String
            Get
                Return ResourceManager.GetString("Indici_di_energia_termica_util", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property info_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("info_161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Informazioni_sul_programma() As String
            Get
                Return ResourceManager.GetString("Informazioni_sul_programma", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Inizia_un_nuovo_lavoro_Ctrl_N() As String
            Get
                Return ResourceManager.GetString("Inizia_un_nuovo_lavoro_Ctrl_N", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Inserire_il_CAP_dell_utente() As String
            Get
                Return ResourceManager.GetString("Inserire_il_CAP_dell_utente", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Inserire_il_codice_di_abilitaz() As String
            Get
                Return ResourceManager.GetString("Inserire_il_codice_di_abilitaz", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Inserire_l_indirizzo_dell_uten() As String
            Get
                Return ResourceManager.GetString("Inserire_l_indirizzo_dell_uten", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Inserire_la_città_dell_utente() As String
            Get
                Return ResourceManager.GetString("Inserire_la_città_dell_utente", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Inserire_la_provincia_dell_ute() As String
            Get
                Return ResourceManager.GetString("Inserire_la_provincia_dell_ute", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Installazione_non_corretta() As String
            Get
                Return ResourceManager.GetString("Installazione_non_corretta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Installazione_terminata_premi_() As String
            Get
                Return ResourceManager.GetString("Installazione_terminata_premi_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intagram() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intagram", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ampliamento() As String
            Get
                Return ResourceManager.GetString("intervento_ampliamento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ampliamento_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_ampliamento_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ape() As String
            Get
                Return ResourceManager.GetString("intervento_ape", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ape_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_ape_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ape_tooltip_12() As String
            Get
                Return ResourceManager.GetString("intervento_ape_tooltip_12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_apesmart() As String
            Get
                Return ResourceManager.GetString("intervento_apesmart", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_apesmart_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_apesmart_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_bim_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_bim_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_bim1() As String
            Get
                Return ResourceManager.GetString("intervento_bim1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_capp() As String
            Get
                Return ResourceManager.GetString("intervento_capp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_capp_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_capp_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_computi_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_computi_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_computi_tooltip_12() As String
            Get
                Return ResourceManager.GetString("intervento_computi_tooltip_12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_computi1() As String
            Get
                Return ResourceManager.GetString("intervento_computi1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_cont() As String
            Get
                Return ResourceManager.GetString("intervento_cont", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_cont_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_cont_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_detrazioni_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_detrazioni_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_dia() As String
            Get
                Return ResourceManager.GetString("intervento_dia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_dia_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_dia_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_impianto() As String
            Get
                Return ResourceManager.GetString("intervento_impianto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_impianto_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_impianto_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_libretto_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_libretto_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_libretto1() As String
            Get
                Return ResourceManager.GetString("intervento_libretto1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_nuovo_edificio() As String
            Get
                Return ResourceManager.GetString("intervento_nuovo_edificio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_nuovo_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_nuovo_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_nuovofile() As String
            Get
                Return ResourceManager.GetString("intervento_nuovofile", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_nuovofile_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_nuovofile_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ponti() As String
            Get
                Return ResourceManager.GetString("intervento_ponti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ponti_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_ponti_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ponti_tooltip_12() As String
            Get
                Return ResourceManager.GetString("intervento_ponti_tooltip_12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_riq() As String
            Get
                Return ResourceManager.GetString("intervento_riq", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_riq_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_riq_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ristr() As String
            Get
                Return ResourceManager.GetString("intervento_ristr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_ristr_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_ristr_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_serr() As String
            Get
                Return ResourceManager.GetString("intervento_serr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_serr_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_serr_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_solare() As String
            Get
                Return ResourceManager.GetString("intervento_solare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_solare_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_solare_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_sost() As String
            Get
                Return ResourceManager.GetString("intervento_sost", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_sost_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_sost_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_termotab_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_termotab_tooltip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_termotab1() As String
            Get
                Return ResourceManager.GetString("intervento_termotab1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_videocorso() As String
            Get
                Return ResourceManager.GetString("intervento_videocorso", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property intervento_videocorso_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_videocorso_tooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Acustilog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Acustilog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Acustilog_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Acustilog_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Antincendio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Antincendio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Antincendio_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Antincendio_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_APE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_APE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_APE_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_APE_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Cic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Cic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Cic_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Cic_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Diagnosi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Diagnosi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Diagnosi_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Diagnosi_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Enea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Enea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Enea_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Enea_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_FEM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_FEM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_FEM_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_FEM_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Green_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Green_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Impianti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Impianti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Impianti_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Impianti_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Legge10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Legge10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Legge10_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Legge10_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_PDC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_PDC", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_PDC_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_PDC_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Solare() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Solare", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento15_Solare_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("intervento15_Solare_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Invia_il_file_solo_se_ti_è_sta() As String
            Get
                Return ResourceManager.GetString("Invia_il_file_solo_se_ti_è_sta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Invialo_all_indirizzo_staff_lo() As String
            Get
                Return ResourceManager.GetString("Invialo_all_indirizzo_staff_lo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Irradianza() As String
            Get
                Return ResourceManager.GetString("Irradianza", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property L_abilitazione_temporanea_è_sc() As String
            Get
                Return ResourceManager.GetString("L_abilitazione_temporanea_è_sc", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property L_aggiornamento_del_programma_() As String
            Get
                Return ResourceManager.GetString("L_aggiornamento_del_programma_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property L_analisi_non_ha_evidenziato_e() As String
            Get
                Return ResourceManager.GetString("L_analisi_non_ha_evidenziato_e", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property L_assenza_di_conflitto_di_inte() As String
            Get
                Return ResourceManager.GetString("L_assenza_di_conflitto_di_inte", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property L_email_o_la_password_sono_err() As String
            Get
                Return ResourceManager.GetString("L_email_o_la_password_sono_err", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property l_indirizzo_e_mail_deve_corris() As String
            Get
                Return ResourceManager.GetString("l_indirizzo_e_mail_deve_corris", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_chiave_hardware_inserita_no() As String
            Get
                Return ResourceManager.GetString("La_chiave_hardware_inserita_no", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_licenza_è_ancora_attiva_su_() As String
            Get
                Return ResourceManager.GetString("La_licenza_è_ancora_attiva_su_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_licenza_è_stata_disattivata() As String
            Get
                Return ResourceManager.GetString("La_licenza_è_stata_disattivata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_licenza_è_stata_installata_() As String
            Get
                Return ResourceManager.GetString("La_licenza_è_stata_installata_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_tua_licenza_non_è_ancora_di() As String
            Get
                Return ResourceManager.GetString("La_tua_licenza_non_è_ancora_di", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property lampadina() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lampadina", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Largo_2_5_cm() As String
            Get
                Return ResourceManager.GetString("Largo_2_5_cm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Licenza_d_uso_intestata_a() As String
            Get
                Return ResourceManager.GetString("Licenza_d_uso_intestata_a", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Licenza_scaduta() As String
            Get
                Return ResourceManager.GetString("Licenza_scaduta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property linkedin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("linkedin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property logo_termolog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_termolog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property logo_top_cfp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_top_cfp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Margin_Error() As String
            Get
                Return ResourceManager.GetString("Margin_Error", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property margini_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("margini_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Margini_larghi_2_5_cm() As String
            Get
                Return ResourceManager.GetString("Margini_larghi_2_5_cm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Margini_normali_1_7_cm() As String
            Get
                Return ResourceManager.GetString("Margini_normali_1_7_cm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Margini_personalizzati() As String
            Get
                Return ResourceManager.GetString("Margini_personalizzati", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Margini_personalizzati0() As String
            Get
                Return ResourceManager.GetString("Margini_personalizzati0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Margini_stretti_0_6_cm() As String
            Get
                Return ResourceManager.GetString("Margini_stretti_0_6_cm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Menù() As String
            Get
                Return ResourceManager.GetString("Menù", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Modello_energetico_per_il_calc() As String
            Get
                Return ResourceManager.GetString("Modello_energetico_per_il_calc", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Mostra_l_elenco_dei_documenti_() As String
            Get
                Return ResourceManager.GetString("Mostra_l_elenco_dei_documenti_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ne_ws_da_www_logical_it() As String
            Get
                Return ResourceManager.GetString("Ne_ws_da_www_logical_it", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nella_sezione_dedicata_alla_ch() As String
            Get
                Return ResourceManager.GetString("Nella_sezione_dedicata_alla_ch", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nessun_aggiornamento_disponibi() As String
            Get
                Return ResourceManager.GetString("Nessun_aggiornamento_disponibi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_è_possibile_accedere_a_que() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_accedere_a_que", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_è_stato_possibile_collegar() As String
            Get
                Return ResourceManager.GetString("Non_è_stato_possibile_collegar", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_è_stato_selezionato_nulla_() As String
            Get
                Return ResourceManager.GetString("Non_è_stato_selezionato_nulla_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_esiste_nessun_file_log_da_() As String
            Get
                Return ResourceManager.GetString("Non_esiste_nessun_file_log_da_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_inserito_un_codice_di_() As String
            Get
                Return ResourceManager.GetString("Non_hai_inserito_un_codice_di_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_ho_trovato_nessuna_version() As String
            Get
                Return ResourceManager.GetString("Non_ho_trovato_nessuna_version", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_mi_risulta_un_VideoCORSO_a() As String
            Get
                Return ResourceManager.GetString("Non_mi_risulta_un_VideoCORSO_a", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_riesco_a_creare_il_file_Ri() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_creare_il_file_Ri", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_riesco_a_creare_l_immagine() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_creare_l_immagine", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_riesco_a_leggere_la_chiave() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_leggere_la_chiave", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_riesco_a_trovare_l_applica() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_trovare_l_applica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_riesco_a_trovare_la_cartel() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_trovare_la_cartel", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_trovo_l_utente_mail() As String
            Get
                Return ResourceManager.GetString("Non_trovo_l_utente_mail", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_trovo_la_cartella_condivis() As String
            Get
                Return ResourceManager.GetString("Non_trovo_la_cartella_condivis", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Normale_1_7_cm() As String
            Get
                Return ResourceManager.GetString("Normale_1_7_cm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Numero_di_serie() As String
            Get
                Return ResourceManager.GetString("Numero_di_serie", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuova_abilitazione_codice_da_3() As String
            Get
                Return ResourceManager.GetString("Nuova_abilitazione_codice_da_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Oltre_al_file_di_TERMOLOG_vuoi() As String
            Get
                Return ResourceManager.GetString("Oltre_al_file_di_TERMOLOG_vuoi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Option_Error() As String
            Get
                Return ResourceManager.GetString("Option_Error", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Opzioni_del_programma() As String
            Get
                Return ResourceManager.GetString("Opzioni_del_programma", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property opzioni_puntini() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni_puntini", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ora_è_possibile_riattivarla_su() As String
            Get
                Return ResourceManager.GetString("Ora_è_possibile_riattivarla_su", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ore_di_funzionamento_per_perce() As String
            Get
                Return ResourceManager.GetString("Ore_di_funzionamento_per_perce", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property orientamento_orizz_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orientamento_orizz_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Orientamento_orizzontale() As String
            Get
                Return ResourceManager.GetString("Orientamento_orizzontale", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property orientamento_vert_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orientamento_vert_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Orientamento_verticale() As String
            Get
                Return ResourceManager.GetString("Orientamento_verticale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Orientation_Error() As String
            Get
                Return ResourceManager.GetString("Orientation_Error", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli_solari1() As String
            Get
                Return ResourceManager.GetString("Pannelli_solari1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Passa_a() As String
            Get
                Return ResourceManager.GetString("Passa_a", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PC_non_connesso_ad_internet() As String
            Get
                Return ResourceManager.GetString("PC_non_connesso_ad_internet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property pen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Per_accedere_al_Forum_di_TERMO() As String
            Get
                Return ResourceManager.GetString("Per_accedere_al_Forum_di_TERMO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_accedere_al_servizio_è_nec() As String
            Get
                Return ResourceManager.GetString("Per_accedere_al_servizio_è_nec", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_accedere_alla_pagina_prodo() As String
            Get
                Return ResourceManager.GetString("Per_accedere_alla_pagina_prodo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_poter_condividere_un_file_() As String
            Get
                Return ResourceManager.GetString("Per_poter_condividere_un_file_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_poter_modificare_l_attuale() As String
            Get
                Return ResourceManager.GetString("Per_poter_modificare_l_attuale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_riattivare_la_licenza_in_m() As String
            Get
                Return ResourceManager.GetString("Per_riattivare_la_licenza_in_m", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_verificare_la_presenza_di_() As String
            Get
                Return ResourceManager.GetString("Per_verificare_la_presenza_di_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Percorso_di_installazione_0() As String
            Get
                Return ResourceManager.GetString("Percorso_di_installazione_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Potrai_comunque_importare_i_li() As String
            Get
                Return ResourceManager.GetString("Potrai_comunque_importare_i_li", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Potrai_comunque_importare_i_pr() As String
            Get
                Return ResourceManager.GetString("Potrai_comunque_importare_i_pr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Potrai_comunque_importare_lo_s() As String
            Get
                Return ResourceManager.GetString("Potrai_comunque_importare_lo_s", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Premendo_Annulla_il_programma_() As String
            Get
                Return ResourceManager.GetString("Premendo_Annulla_il_programma_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Preparazione_file_in_corso() As String
            Get
                Return ResourceManager.GetString("Preparazione_file_in_corso", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Print_Error() As String
            Get
                Return ResourceManager.GetString("Print_Error", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Problema_durante_la_lettura_de() As String
            Get
                Return ResourceManager.GetString("Problema_durante_la_lettura_de", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Progetto_dei_terminali_di_emis() As String
            Get
                Return ResourceManager.GetString("Progetto_dei_terminali_di_emis", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Progetto_della_termoregolazion() As String
            Get
                Return ResourceManager.GetString("Progetto_della_termoregolazion", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Programma_avviato_come_0_1() As String
            Get
                Return ResourceManager.GetString("Programma_avviato_come_0_1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Programma_avviato_come_amminis() As String
            Get
                Return ResourceManager.GetString("Programma_avviato_come_amminis", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Programma_avviato_come_utente() As String
            Get
                Return ResourceManager.GetString("Programma_avviato_come_utente", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Programma_in_versione_dimostra() As String
            Get
                Return ResourceManager.GetString("Programma_in_versione_dimostra", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Programma_in_versione_dimostra0() As String
            Get
                Return ResourceManager.GetString("Programma_in_versione_dimostra0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Programma_non_ancora_abilitato() As String
            Get
                Return ResourceManager.GetString("Programma_non_ancora_abilitato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Programma_non_installato_corre() As String
            Get
                Return ResourceManager.GetString("Programma_non_installato_corre", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Questa_comando_è_da_utilizzars() As String
            Get
                Return ResourceManager.GetString("Questa_comando_è_da_utilizzars", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Questa_funzione_è_attiva_solo_() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_è_attiva_solo_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Questa_funzione_è_disponibile_() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_è_disponibile_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Questa_funzione_non_è_abilitat() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_non_è_abilitat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Questa_funzione_non_è_disponib() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_non_è_disponib", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Questa_funzione_non_è_disponib0() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_non_è_disponib0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Questa_funzione_non_è_disponib1() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_non_è_disponib1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Questa_funzione_ti_permette_di() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_ti_permette_di", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Questo_computer_non_è_connesso() As String
            Get
                Return ResourceManager.GetString("Questo_computer_non_è_connesso", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Rapporti_dispersioni_apporti_e() As String
            Get
                Return ResourceManager.GetString("Rapporti_dispersioni_apporti_e", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property RefreshArrow_Green_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshArrow_Green_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Reinstallare_il_prodotto() As String
            Get
                Return ResourceManager.GetString("Reinstallare_il_prodotto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Relazione_completa() As String
            Get
                Return ResourceManager.GetString("Relazione_completa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Richiesta_di_abilitazione_chia() As String
            Get
                Return ResourceManager.GetString("Richiesta_di_abilitazione_chia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Riqualifica_edificio_senza_incentivi() As String
            Get
                Return ResourceManager.GetString("Riqualifica_edificio_senza_incentivi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Riqualifica_impianto() As String
            Get
                Return ResourceManager.GetString("Riqualifica_impianto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ristrutturazione_totale() As String
            Get
                Return ResourceManager.GetString("Ristrutturazione_totale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Salva_il_lavoro_corrente_con_u() As String
            Get
                Return ResourceManager.GetString("Salva_il_lavoro_corrente_con_u", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Salva_il_lavoro_corrente_Maius() As String
            Get
                Return ResourceManager.GetString("Salva_il_lavoro_corrente_Maius", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Scarica_un_pacchetto_di_aggior() As String
            Get
                Return ResourceManager.GetString("Scarica_un_pacchetto_di_aggior", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Se_hai_ricevuto_il_VideoCORSO_() As String
            Get
                Return ResourceManager.GetString("Se_hai_ricevuto_il_VideoCORSO_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Se_il_problema_persiste_contat() As String
            Get
                Return ResourceManager.GetString("Se_il_problema_persiste_contat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Se_non_hai_ancora_il_VideoCORS() As String
            Get
                Return ResourceManager.GetString("Se_non_hai_ancora_il_VideoCORS", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Se_vuoi_acquistarlo_chiedi_inf() As String
            Get
                Return ResourceManager.GetString("Se_vuoi_acquistarlo_chiedi_inf", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Segnala_un_problema() As String
            Get
                Return ResourceManager.GetString("Segnala_un_problema", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sei_sicuro_di_voler_procedere_() As String
            Get
                Return ResourceManager.GetString("Sei_sicuro_di_voler_procedere_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sei_sicuro_di_voler_terminare_() As String
            Get
                Return ResourceManager.GetString("Sei_sicuro_di_voler_terminare_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_i_margini_del_docume() As String
            Get
                Return ResourceManager.GetString("Seleziona_i_margini_del_docume", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_combustibile_corr() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_combustibile_corr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_percorso_per_salv() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_percorso_per_salv", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_l_orientamento_del_d() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_orientamento_del_d", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_cartella_condivis() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_cartella_condivis", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_un_file_da_associare() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_file_da_associare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_una_cartella() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_cartella", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_una_tabella_da_espor() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_tabella_da_espor", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_uno_o_più_files() As String
            Get
                Return ResourceManager.GetString("Seleziona_uno_o_più_files", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ServerPublic() As String
            Get
                Return ResourceManager.GetString("ServerPublic", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Si() As String
            Get
                Return ResourceManager.GetString("Si", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Si_è_verificato_un_problema_du() As String
            Get
                Return ResourceManager.GetString("Si_è_verificato_un_problema_du", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sono_presenti_degli_aggiorname() As String
            Get
                Return ResourceManager.GetString("Sono_presenti_degli_aggiorname", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sono_stati_inseriti_caratteri_() As String
            Get
                Return ResourceManager.GetString("Sono_stati_inseriti_caratteri_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sono_stati_inseriti_caratteri_0() As String
            Get
                Return ResourceManager.GetString("Sono_stati_inseriti_caratteri_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sono_stati_inseriti_caratteri_1() As String
            Get
                Return ResourceManager.GetString("Sono_stati_inseriti_caratteri_1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sono_stati_inseriti_caratteri_2() As String
            Get
                Return ResourceManager.GetString("Sono_stati_inseriti_caratteri_2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sono_stati_inseriti_caratteri_3() As String
            Get
                Return ResourceManager.GetString("Sono_stati_inseriti_caratteri_3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sostituisci_generatore() As String
            Get
                Return ResourceManager.GetString("Sostituisci_generatore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sostituisci_serramenti() As String
            Get
                Return ResourceManager.GetString("Sostituisci_serramenti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sostituiscila_con_la_chiave_n() As String
            Get
                Return ResourceManager.GetString("Sostituiscila_con_la_chiave_n", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Stagioni_di_riscaldamento_e_ra() As String
            Get
                Return ResourceManager.GetString("Stagioni_di_riscaldamento_e_ra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property stampa_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Stampa_Ctrl_P() As String
            Get
                Return ResourceManager.GetString("Stampa_Ctrl_P", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Stampa_relazione() As String
            Get
                Return ResourceManager.GetString("Stampa_relazione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Sto_riscontrando_difficoltà_a_() As String
            Get
                Return ResourceManager.GetString("Sto_riscontrando_difficoltà_a_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Stretto_0_6_cm() As String
            Get
                Return ResourceManager.GetString("Stretto_0_6_cm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String10() As String
            Get
                Return ResourceManager.GetString("String10", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String11() As String
            Get
                Return ResourceManager.GetString("String11", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String12() As String
            Get
                Return ResourceManager.GetString("String12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String13() As String
            Get
                Return ResourceManager.GetString("String13", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String14() As String
            Get
                Return ResourceManager.GetString("String14", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String15() As String
            Get
                Return ResourceManager.GetString("String15", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String16() As String
            Get
                Return ResourceManager.GetString("String16", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String17() As String
            Get
                Return ResourceManager.GetString("String17", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String18() As String
            Get
                Return ResourceManager.GetString("String18", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String19() As String
            Get
                Return ResourceManager.GetString("String19", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String2() As String
            Get
                Return ResourceManager.GetString("String2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String21() As String
            Get
                Return ResourceManager.GetString("String21", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String22() As String
            Get
                Return ResourceManager.GetString("String22", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String28() As String
            Get
                Return ResourceManager.GetString("String28", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String33() As String
            Get
                Return ResourceManager.GetString("String33", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String34() As String
            Get
                Return ResourceManager.GetString("String34", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String35() As String
            Get
                Return ResourceManager.GetString("String35", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String36() As String
            Get
                Return ResourceManager.GetString("String36", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String4() As String
            Get
                Return ResourceManager.GetString("String4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String5() As String
            Get
                Return ResourceManager.GetString("String5", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String6() As String
            Get
                Return ResourceManager.GetString("String6", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String7() As String
            Get
                Return ResourceManager.GetString("String7", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String8() As String
            Get
                Return ResourceManager.GetString("String8", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String9() As String
            Get
                Return ResourceManager.GetString("String9", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Byte[].
        '''</summary>
        Public ReadOnly Property Swiss721BT() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Swiss721BT", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Byte[].
        '''</summary>
        Public ReadOnly Property Swiss721LightBT() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Swiss721LightBT", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Public ReadOnly Property Tabelle_millesimali() As String
            Get
                Return ResourceManager.GetString("Tabelle_millesimali", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Team_Viewer_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Team_Viewer_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura() As String
            Get
                Return ResourceManager.GetString("Temperatura", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tempo_rimanente_al_termine_del() As String
            Get
                Return ResourceManager.GetString("Tempo_rimanente_al_termine_del", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property TRM_LOGO_MARK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TRM_LOGO_MARK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Icon simile a (Icona).
        '''</summary>
        Public ReadOnly Property TRM_logo2022() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TRM_logo2022", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property trynbuy_grazie() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trynbuy_grazie", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property twitter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("twitter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Umidificazione() As String
            Get
                Return ResourceManager.GetString("Umidificazione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Umidita() As String
            Get
                Return ResourceManager.GetString("Umidita", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property utente() As String
            Get
                Return ResourceManager.GetString("utente", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Utente_amministratore() As String
            Get
                Return ResourceManager.GetString("Utente_amministratore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Utente_non_trovato() As String
            Get
                Return ResourceManager.GetString("Utente_non_trovato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Utente_senza_diritti_di_ammini() As String
            Get
                Return ResourceManager.GetString("Utente_senza_diritti_di_ammini", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valuta_compenso_Superbonus() As String
            Get
                Return ResourceManager.GetString("Valuta_compenso_Superbonus", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Verifica_l_assenza_di_formazio() As String
            Get
                Return ResourceManager.GetString("Verifica_l_assenza_di_formazio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Versione_2017() As String
            Get
                Return ResourceManager.GetString("Versione_2017", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Versione_in_prova() As String
            Get
                Return ResourceManager.GetString("Versione_in_prova", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Versione_Java_0_installata() As String
            Get
                Return ResourceManager.GetString("Versione_Java_0_installata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Versione_rilevata_0() As String
            Get
                Return ResourceManager.GetString("Versione_rilevata_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property videocorso_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("videocorso_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property VideoCORSO_non_abilitato() As String
            Get
                Return ResourceManager.GetString("VideoCORSO_non_abilitato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property VideoCORSO_scaduto() As String
            Get
                Return ResourceManager.GetString("VideoCORSO_scaduto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_i_dati_dello_studio() As String
            Get
                Return ResourceManager.GetString("Visualizza_i_dati_dello_studio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_il_manuale_del_prog() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_manuale_del_prog", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_il_VideoCORSO() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_VideoCORSO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_l_input_grafico() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_input_grafico", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_la_cartella_degli_e() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_cartella_degli_e", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_la_sezione_FAQ_del_() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_sezione_FAQ_del_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_la_versione_di_Java() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_versione_di_Java", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_lo_stato_del_tuo_ab() As String
            Get
                Return ResourceManager.GetString("Visualizza_lo_stato_del_tuo_ab", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_nel_tuo_browser_i_f() As String
            Get
                Return ResourceManager.GetString("Visualizza_nel_tuo_browser_i_f", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_nel_tuo_browser_le_() As String
            Get
                Return ResourceManager.GetString("Visualizza_nel_tuo_browser_le_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_aprire_il_file_appena_esp() As String
            Get
                Return ResourceManager.GetString("Vuoi_aprire_il_file_appena_esp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_cancellare_definitivament() As String
            Get
                Return ResourceManager.GetString("Vuoi_cancellare_definitivament", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_di_più_Scopri_la_potenza_() As String
            Get
                Return ResourceManager.GetString("Vuoi_di_più_Scopri_la_potenza_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_eliminare_l_elenco_degli_() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_l_elenco_degli_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_importare_i_libretti_che_() As String
            Get
                Return ResourceManager.GetString("Vuoi_importare_i_libretti_che_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_importare_i_progetti_INAI() As String
            Get
                Return ResourceManager.GetString("Vuoi_importare_i_progetti_INAI", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_importare_lo_scadenzario_() As String
            Get
                Return ResourceManager.GetString("Vuoi_importare_lo_scadenzario_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_provare_a_salvarlo_in_for() As String
            Get
                Return ResourceManager.GetString("Vuoi_provare_a_salvarlo_in_for", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_scaricarlo_adesso() As String
            Get
                Return ResourceManager.GetString("Vuoi_scaricarlo_adesso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property warn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("warn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property WarningHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WarningHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property whatsapp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("whatsapp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property zoom_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoom_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

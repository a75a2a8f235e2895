Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property _0_RalvaLin_Tutti_i_diritt() As String
            Get
                Return ResourceManager.GetString("_0_RalvaLin_Tutti_i_diritt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _alle_ore() As String
            Get
                Return ResourceManager.GetString("_alle_ore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _e_premi_OK() As String
            Get
                Return ResourceManager.GetString("_e_premi_OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_stato_aperto_in_sola_lettur() As String
            Get
                Return ResourceManager.GetString("_è_stato_aperto_in_sola_lettur", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Invia_il_file_al_Servizio_di_() As String
            Get
                Return ResourceManager.GetString("_Invia_il_file_al_Servizio_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuova_Certificazione_energeti() As String
            Get
                Return ResourceManager.GetString("_Nuova_Certificazione_energeti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuova_contabilizzazione_del_c() As String
            Get
                Return ResourceManager.GetString("_Nuova_contabilizzazione_del_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuova_Diagnosi_Energetica() As String
            Get
                Return ResourceManager.GetString("_Nuova_Diagnosi_Energetica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuova_Legge_10() As String
            Get
                Return ResourceManager.GetString("_Nuova_Legge_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuova_pratica_I_NAIL() As String
            Get
                Return ResourceManager.GetString("_Nuova_pratica_I_NAIL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuova_Rete_Gas() As String
            Get
                Return ResourceManager.GetString("_Nuova_Rete_Gas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuovo_ca_mino() As String
            Get
                Return ResourceManager.GetString("_Nuovo_ca_mino", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuovo_Carichi_estivi() As String
            Get
                Return ResourceManager.GetString("_Nuovo_Carichi_estivi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuovo_Impianto_di_riscaldamen() As String
            Get
                Return ResourceManager.GetString("_Nuovo_Impianto_di_riscaldamen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuovo_Impianto_solare_fotovol() As String
            Get
                Return ResourceManager.GetString("_Nuovo_Impianto_solare_fotovol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuovo_Impianto_solare_termico() As String
            Get
                Return ResourceManager.GetString("_Nuovo_Impianto_solare_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuovo_Libretto() As String
            Get
                Return ResourceManager.GetString("_Nuovo_Libretto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nuovo_Ponte_termico() As String
            Get
                Return ResourceManager.GetString("_Nuovo_Ponte_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _sarà_aperto_in_sola_lettura() As String
            Get
                Return ResourceManager.GetString("_sarà_aperto_in_sola_lettura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Accedi() As String
            Get
                Return ResourceManager.GetString("Accedi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Accedi_all_archivio_anagrafico() As String
            Get
                Return ResourceManager.GetString("Accedi_all_archivio_anagrafico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Accedi_all_area_di_TERMOTAB() As String
            Get
                Return ResourceManager.GetString("Accedi_all_area_di_TERMOTAB", resourceCulture)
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

        Friend ReadOnly Property Ad_esempio_puoi_creare_una_cop() As String
            Get
                Return ResourceManager.GetString("Ad_esempio_puoi_creare_una_cop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Affiancamento_Tecnico() As String
            Get
                Return ResourceManager.GetString("Affiancamento_Tecnico", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aggiorna() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiorna", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Aggiorna_l_elenco_degli_ultimi() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_ultimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_database_in_cors() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_database_in_cors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ANAGRAFICA() As String
            Get
                Return ResourceManager.GetString("ANAGRAFICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apre_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apre_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apri_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apri_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_COMUNI() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_COMUNI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_degli_elementi_di_imp() As String
            Get
                Return ResourceManager.GetString("Archivio_degli_elementi_di_imp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_degli_elementi_finest() As String
            Get
                Return ResourceManager.GetString("Archivio_degli_elementi_finest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_cassonetti_Puoi_v() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_cassonetti_Puoi_v", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_combustibili_Puoi() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_combustibili_Puoi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_generatori_di_cal() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_generatori_di_cal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_limiti_di_normati() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_limiti_di_normati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_materiali_Puoi_vi() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_materiali_Puoi_vi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_pannelli_fotovolt() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_pannelli_fotovolt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_parametri_climati() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_parametri_climati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_pavimenti_Puoi_vi() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_pavimenti_Puoi_vi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_ponti_termici_Puo() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_ponti_termici_Puo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_soffitti_Puoi_vis() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_soffitti_Puoi_vis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_vetri_Puoi_visual() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_vetri_Puoi_visual", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_coperture_Puoi_() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_coperture_Puoi_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_pareti_Puoi_vis() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_pareti_Puoi_vis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_porte_Puoi_visu() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_porte_Puoi_visu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_strutture_opach() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_strutture_opach", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_strutture_preca() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_strutture_preca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_IMPIANTI() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_IMPIANTI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ARCHIVIO_PANNELLI() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_PANNELLI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_ricostruito() As String
            Get
                Return ResourceManager.GetString("Archivio_ricostruito", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_web_dei_materiali_e_d() As String
            Get
                Return ResourceManager.GetString("Archivio_web_dei_materiali_e_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_ho_rilevato_un_prob() As String
            Get
                Return ResourceManager.GetString("Attenzione_ho_rilevato_un_prob", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_file() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_ripristino_dell_() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_ripristino_dell_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attiva_una_connessione_in_desk() As String
            Get
                Return ResourceManager.GetString("Attiva_una_connessione_in_desk", resourceCulture)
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

        Friend ReadOnly Property Carica_un_lavoro() As String
            Get
                Return ResourceManager.GetString("Carica_un_lavoro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carica_un_progetto_da_file() As String
            Get
                Return ResourceManager.GetString("Carica_un_progetto_da_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CASSONETTI() As String
            Get
                Return ResourceManager.GetString("CASSONETTI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cassonetti0() As String
            Get
                Return ResourceManager.GetString("Cassonetti0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_accedere_a_Logical_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_accedere_a_Logical_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property clicca_per_impostare() As String
            Get
                Return ResourceManager.GetString("clicca_per_impostare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_visualizzare_la_lic() As String
            Get
                Return ResourceManager.GetString("Clicca_per_visualizzare_la_lic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COMBUSTIBILI() As String
            Get
                Return ResourceManager.GetString("COMBUSTIBILI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Combustibili0() As String
            Get
                Return ResourceManager.GetString("Combustibili0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Completamento_operazione() As String
            Get
                Return ResourceManager.GetString("Completamento_operazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property concludiautoupdate() As String
            Get
                Return ResourceManager.GetString("concludiautoupdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_un_n() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_un_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_un_n0() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_un_n0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_un_n1() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_un_n1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_un_n2() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_un_n2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_un_n3() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_un_n3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_un_n4() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_un_n4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_un_n5() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_un_n5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_una_() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_una_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_una_0() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_una_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_una_1() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_una_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_una_2() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_una_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_una_3() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_una_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CONTROL_Clic_per_inserire_una_4() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_una_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Controlla() As String
            Get
                Return ResourceManager.GetString("Controlla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COPERTURE() As String
            Get
                Return ResourceManager.GetString("COPERTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Coperture0() As String
            Get
                Return ResourceManager.GetString("Coperture0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Copia_di_sicurezza_dell_archiv() As String
            Get
                Return ResourceManager.GetString("Copia_di_sicurezza_dell_archiv", resourceCulture)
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

        Friend ReadOnly Property Creo_una_copia_di_sicurezza_de() As String
            Get
                Return ResourceManager.GetString("Creo_una_copia_di_sicurezza_de", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Database_ripristinato_corretta() As String
            Get
                Return ResourceManager.GetString("Database_ripristinato_corretta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dati_del_mio_studio_font_color() As String
            Get
                Return ResourceManager.GetString("Dati_del_mio_studio_font_color", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_disponibile_un_aggiornamento() As String
            Get
                Return ResourceManager.GetString("E_disponibile_un_aggiornamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property È_presente_un_aggiornamento_di() As String
            Get
                Return ResourceManager.GetString("È_presente_un_aggiornamento_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eccezione_non_disponibile() As String
            Get
                Return ResourceManager.GetString("Eccezione_non_disponibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ELEMENTI_FINESTRATI() As String
            Get
                Return ResourceManager.GetString("ELEMENTI_FINESTRATI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenca_gli_strumenti_per_gesti() As String
            Get
                Return ResourceManager.GetString("Elenca_gli_strumenti_per_gesti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_elenco_degli_ultimi_() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elenco_degli_ultimi_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esce_dal_programma() As String
            Get
                Return ResourceManager.GetString("Esce_dal_programma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori() As String
            Get
                Return ResourceManager.GetString("Generatori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GENERATORI_DI_CALORE() As String
            Get
                Return ResourceManager.GetString("GENERATORI_DI_CALORE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GESTIONE() As String
            Get
                Return ResourceManager.GetString("GESTIONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_generatori_sono_registrati_n() As String
            Get
                Return ResourceManager.GetString("I_generatori_sono_registrati_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_comando_è_attivo_solo_se_il() As String
            Get
                Return ResourceManager.GetString("Il_comando_è_attivo_solo_se_il", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_mio_abbonamento_font_color_() As String
            Get
                Return ResourceManager.GetString("Il_mio_abbonamento_font_color_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_periodo_di_prova_del_VideoC() As String
            Get
                Return ResourceManager.GetString("Il_periodo_di_prova_del_VideoC", resourceCulture)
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

        Friend ReadOnly Property Impianti() As String
            Get
                Return ResourceManager.GetString("Impianti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inizia_un_nuovo_lavoro() As String
            Get
                Return ResourceManager.GetString("Inizia_un_nuovo_lavoro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inizializzazione_dati() As String
            Get
                Return ResourceManager.GetString("Inizializzazione_dati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Invia_il_file_solo_se_ti_è_sta() As String
            Get
                Return ResourceManager.GetString("Invia_il_file_solo_se_ti_è_sta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property l_indirizzo_e_mail_deve_corris() As String
            Get
                Return ResourceManager.GetString("l_indirizzo_e_mail_deve_corris", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_chiave_hardware_inserita_no() As String
            Get
                Return ResourceManager.GetString("La_chiave_hardware_inserita_no", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_licenza_d_uso_è_stata_aggio() As String
            Get
                Return ResourceManager.GetString("La_licenza_d_uso_è_stata_aggio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LicenzaUso() As String
            Get
                Return ResourceManager.GetString("LicenzaUso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LIMITI() As String
            Get
                Return ResourceManager.GetString("LIMITI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Limiti0() As String
            Get
                Return ResourceManager.GetString("Limiti0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MATERIALI() As String
            Get
                Return ResourceManager.GetString("MATERIALI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Materiali0() As String
            Get
                Return ResourceManager.GetString("Materiali0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mostra_delle_informazioni_rapi() As String
            Get
                Return ResourceManager.GetString("Mostra_delle_informazioni_rapi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mostra_le_opzioni_del_programm() As String
            Get
                Return ResourceManager.GetString("Mostra_le_opzioni_del_programm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_ho_trovato_nessuna_version() As String
            Get
                Return ResourceManager.GetString("Non_ho_trovato_nessuna_version", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_mi_risulta_un_VideoCORSO_a() As String
            Get
                Return ResourceManager.GetString("Non_mi_risulta_un_VideoCORSO_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_riesco_a_connettermi_al_se() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_connettermi_al_se", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_riesco_a_trovare_la_cartel() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_trovare_la_cartel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_sono_riuscito_a_creare_il_() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_a_creare_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_certificazione_energetic() As String
            Get
                Return ResourceManager.GetString("Nuova_certificazione_energetic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_contabili_zzazione() As String
            Get
                Return ResourceManager.GetString("Nuova_contabili_zzazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_diagnosi_energetica() As String
            Get
                Return ResourceManager.GetString("Nuova_diagnosi_energetica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_legge_10() As String
            Get
                Return ResourceManager.GetString("Nuova_legge_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_pratica_I_NAIL() As String
            Get
                Return ResourceManager.GetString("Nuova_pratica_I_NAIL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_Rete_Gas() As String
            Get
                Return ResourceManager.GetString("Nuova_Rete_Gas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_ca_mino() As String
            Get
                Return ResourceManager.GetString("Nuovo_ca_mino", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_impianto_di_riscaldament() As String
            Get
                Return ResourceManager.GetString("Nuovo_impianto_di_riscaldament", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_impianto_solare_fotovolt() As String
            Get
                Return ResourceManager.GetString("Nuovo_impianto_solare_fotovolt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_impianto_solare_termico() As String
            Get
                Return ResourceManager.GetString("Nuovo_impianto_solare_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_libretto() As String
            Get
                Return ResourceManager.GetString("Nuovo_libretto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Nuovo_ponte_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_del_programma() As String
            Get
                Return ResourceManager.GetString("Opzioni_del_programma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PARETI() As String
            Get
                Return ResourceManager.GetString("PARETI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pareti0() As String
            Get
                Return ResourceManager.GetString("Pareti0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PAVIMENTI() As String
            Get
                Return ResourceManager.GetString("PAVIMENTI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pavimenti0() As String
            Get
                Return ResourceManager.GetString("Pavimenti0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_attivare_la_licenza_d_uso_() As String
            Get
                Return ResourceManager.GetString("Per_attivare_la_licenza_d_uso_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_scaricare_l_aggiornamento_() As String
            Get
                Return ResourceManager.GetString("Per_scaricare_l_aggiornamento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Percorso_di_installazione_0() As String
            Get
                Return ResourceManager.GetString("Percorso_di_installazione_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PONTI_TERMICI() As String
            Get
                Return ResourceManager.GetString("PONTI_TERMICI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ponti_termici0() As String
            Get
                Return ResourceManager.GetString("Ponti_termici0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PORTE() As String
            Get
                Return ResourceManager.GetString("PORTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Porte0() As String
            Get
                Return ResourceManager.GetString("Porte0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRECALCOLATE() As String
            Get
                Return ResourceManager.GetString("PRECALCOLATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Precalcolate0() As String
            Get
                Return ResourceManager.GetString("Precalcolate0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Premendo_Annulla_il_programma_() As String
            Get
                Return ResourceManager.GetString("Premendo_Annulla_il_programma_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_funzione_non_è_disponib() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_non_è_disponib", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ripristino_del_database_richie() As String
            Get
                Return ResourceManager.GetString("Ripristino_del_database_richie", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_hai_ricevuto_il_VideoCORSO_() As String
            Get
                Return ResourceManager.GetString("Se_hai_ricevuto_il_VideoCORSO_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_non_hai_ancora_il_VideoCORS() As String
            Get
                Return ResourceManager.GetString("Se_non_hai_ancora_il_VideoCORS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_vuoi_acquistarlo_chiedi_inf() As String
            Get
                Return ResourceManager.GetString("Se_vuoi_acquistarlo_chiedi_inf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_cartella() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_cartella", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serramenti() As String
            Get
                Return ResourceManager.GetString("Serramenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SOFFITTI() As String
            Get
                Return ResourceManager.GetString("SOFFITTI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sostituiscila_con_la_chiave_n() As String
            Get
                Return ResourceManager.GetString("Sostituiscila_con_la_chiave_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String10() As String
            Get
                Return ResourceManager.GetString("String10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String11() As String
            Get
                Return ResourceManager.GetString("String11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String12() As String
            Get
                Return ResourceManager.GetString("String12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String13() As String
            Get
                Return ResourceManager.GetString("String13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String14() As String
            Get
                Return ResourceManager.GetString("String14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String15() As String
            Get
                Return ResourceManager.GetString("String15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String16() As String
            Get
                Return ResourceManager.GetString("String16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String17() As String
            Get
                Return ResourceManager.GetString("String17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String18() As String
            Get
                Return ResourceManager.GetString("String18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String19() As String
            Get
                Return ResourceManager.GetString("String19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String2() As String
            Get
                Return ResourceManager.GetString("String2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String20() As String
            Get
                Return ResourceManager.GetString("String20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String21() As String
            Get
                Return ResourceManager.GetString("String21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String22() As String
            Get
                Return ResourceManager.GetString("String22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String23() As String
            Get
                Return ResourceManager.GetString("String23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String24() As String
            Get
                Return ResourceManager.GetString("String24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String25() As String
            Get
                Return ResourceManager.GetString("String25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String26() As String
            Get
                Return ResourceManager.GetString("String26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String27() As String
            Get
                Return ResourceManager.GetString("String27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String28() As String
            Get
                Return ResourceManager.GetString("String28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String29() As String
            Get
                Return ResourceManager.GetString("String29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String30() As String
            Get
                Return ResourceManager.GetString("String30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String31() As String
            Get
                Return ResourceManager.GetString("String31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String32() As String
            Get
                Return ResourceManager.GetString("String32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String33() As String
            Get
                Return ResourceManager.GetString("String33", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String34() As String
            Get
                Return ResourceManager.GetString("String34", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String35() As String
            Get
                Return ResourceManager.GetString("String35", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String36() As String
            Get
                Return ResourceManager.GetString("String36", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String37() As String
            Get
                Return ResourceManager.GetString("String37", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String38() As String
            Get
                Return ResourceManager.GetString("String38", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String39() As String
            Get
                Return ResourceManager.GetString("String39", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String4() As String
            Get
                Return ResourceManager.GetString("String4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String40() As String
            Get
                Return ResourceManager.GetString("String40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String41() As String
            Get
                Return ResourceManager.GetString("String41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String42() As String
            Get
                Return ResourceManager.GetString("String42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String43() As String
            Get
                Return ResourceManager.GetString("String43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String44() As String
            Get
                Return ResourceManager.GetString("String44", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String45() As String
            Get
                Return ResourceManager.GetString("String45", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String46() As String
            Get
                Return ResourceManager.GetString("String46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String47() As String
            Get
                Return ResourceManager.GetString("String47", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String5() As String
            Get
                Return ResourceManager.GetString("String5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String6() As String
            Get
                Return ResourceManager.GetString("String6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String7() As String
            Get
                Return ResourceManager.GetString("String7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String8() As String
            Get
                Return ResourceManager.GetString("String8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String9() As String
            Get
                Return ResourceManager.GetString("String9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STRUTTURE_OPACHE() As String
            Get
                Return ResourceManager.GetString("STRUTTURE_OPACHE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TERMOLOG_è_già_aggiornato_all_() As String
            Get
                Return ResourceManager.GetString("TERMOLOG_è_già_aggiornato_all_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Versione_2017_0() As String
            Get
                Return ResourceManager.GetString("Versione_2017_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Versione_rilevata_0() As String
            Get
                Return ResourceManager.GetString("Versione_rilevata_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VETRI() As String
            Get
                Return ResourceManager.GetString("VETRI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vetri0() As String
            Get
                Return ResourceManager.GetString("Vetri0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VideoCORSO_non_abilitato() As String
            Get
                Return ResourceManager.GetString("VideoCORSO_non_abilitato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VideoCORSO_scaduto() As String
            Get
                Return ResourceManager.GetString("VideoCORSO_scaduto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vuoi_di_più_Scopri_la_potenza_() As String
            Get
                Return ResourceManager.GetString("Vuoi_di_più_Scopri_la_potenza_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vuoi_eliminare_l_elenco_degli_() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_l_elenco_degli_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vuoi_scaricarlo_adesso() As String
            Get
                Return ResourceManager.GetString("Vuoi_scaricarlo_adesso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wireframe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wireframe", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        ' images the home window and its tiles read (blank placeholders in Resources.resx)
        Friend ReadOnly Property Prova_Footer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Prova_Footer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Arrow_right() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Arrow_right", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Novita_Footer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Novita_Footer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property User_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property User_icon_over() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("User_icon_over", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Alert_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Alert_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Alert_icon_over() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Alert_icon_over", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Alert_icon_on() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Alert_icon_on", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Alert_icon_on_over() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Alert_icon_on_over", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        ' the side buttons' images and the video-course tip (006 ctrPulsantiLaterali)
        Friend ReadOnly Property start_nuovo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_nuovo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property start_apri() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_apri", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property start_archivio() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_archivio", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property start_licenza() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_licenza", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property gear_solid_23() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gear_solid_23", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property start_videocorso() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_videocorso", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property start_help() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_help", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property start_cti() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_cti", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property intervento_videocorso_tooltip() As String
            Get
                Return ResourceManager.GetString("intervento_videocorso_tooltip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

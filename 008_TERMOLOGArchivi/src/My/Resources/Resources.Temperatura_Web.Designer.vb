Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    Partial Public Module Resources
        
        Public ReadOnly Property Temperatura_esterna() As String
            Get
                Return ResourceManager.GetString("Temperatura_esterna", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_esterna_direzione_() As String
            Get
                Return ResourceManager.GetString("Temperatura_esterna_direzione_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_esterna_direzione_0() As String
            Get
                Return ResourceManager.GetString("Temperatura_esterna_direzione_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property temperatura_esterna_minima_di_() As String
            Get
                Return ResourceManager.GetString("temperatura_esterna_minima_di_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_interna_direzione_() As String
            Get
                Return ResourceManager.GetString("Temperatura_interna_direzione_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_interna_direzione_0() As String
            Get
                Return ResourceManager.GetString("Temperatura_interna_direzione_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_interna_direzione_1() As String
            Get
                Return ResourceManager.GetString("Temperatura_interna_direzione_1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_media_radiante_int() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_radiante_int", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_operante_interna() As String
            Get
                Return ResourceManager.GetString("Temperatura_operante_interna", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property temperatura_rosso_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("temperatura_rosso_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_terreno() As String
            Get
                Return ResourceManager.GetString("Temperatura_terreno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Terminali_di_erogazione_ad_acq() As String
            Get
                Return ResourceManager.GetString("Terminali_di_erogazione_ad_acq", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Terminali_di_erogazione_per_im() As String
            Get
                Return ResourceManager.GetString("Terminali_di_erogazione_per_im", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Terminali_privi_di_ventilatore() As String
            Get
                Return ResourceManager.GetString("Terminali_privi_di_ventilatore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Termocamini_termostufe_e_termo() As String
            Get
                Return ResourceManager.GetString("Termocamini_termostufe_e_termo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Termoconvettori() As String
            Get
                Return ResourceManager.GetString("Termoconvettori", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Termotab() As String
            Get
                Return ResourceManager.GetString("Termotab", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property termotab_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("termotab_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Terreno() As String
            Get
                Return ResourceManager.GetString("Terreno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property testo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("testo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property testo_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("testo_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property testo_piccolo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("testo_piccolo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ti_permette_di_comunicare_che_() As String
            Get
                Return ResourceManager.GetString("Ti_permette_di_comunicare_che_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ticket() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ticket", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ticket_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ticket_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ticket_file() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ticket_file", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property TicketRapido() As String
            Get
                Return ResourceManager.GetString("TicketRapido", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tipo() As String
            Get
                Return ResourceManager.GetString("Tipo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tipologia_10200() As String
            Get
                Return ResourceManager.GetString("Tipologia_10200", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property TIPOLOGIA_102000() As String
            Get
                Return ResourceManager.GetString("TIPOLOGIA_102000", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property TIPOLOGIA_DI_INTERVENTO() As String
            Get
                Return ResourceManager.GetString("TIPOLOGIA_DI_INTERVENTO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tipologia_di_radiatore_secondo() As String
            Get
                Return ResourceManager.GetString("Tipologia_di_radiatore_secondo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property togli_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("togli_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property top_interfaccia_TRM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_interfaccia_TRM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Torna_ai_file_recenti() As String
            Get
                Return ResourceManager.GetString("Torna_ai_file_recenti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Torna_all_elenco_degli_element() As String
            Get
                Return ResourceManager.GetString("Torna_all_elenco_degli_element", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tramezzi() As String
            Get
                Return ResourceManager.GetString("Tramezzi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property tramezzo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tramezzo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Trascina_il_materiale_nella_gr() As String
            Get
                Return ResourceManager.GetString("Trascina_il_materiale_nella_gr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Trascina_nella_griglia_per_agg() As String
            Get
                Return ResourceManager.GetString("Trascina_nella_griglia_per_agg", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property trasla_sfondo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trasla_sfondo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Trasmittanza() As String
            Get
                Return ResourceManager.GetString("Trasmittanza", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Trasmittanza_limite() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_limite", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Trasmittanza_non_verificata() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_non_verificata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Trasmittanza_OK() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_OK", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Trasmittanza_termica_periodica() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_periodica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property trasporto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trasporto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Trif() As String
            Get
                Return ResourceManager.GetString("Trif", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Triplo() As String
            Get
                Return ResourceManager.GetString("Triplo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property TRM_epix_logo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TRM_epix_logo", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property TRM_logo_splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TRM_logo_splash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property TROVA() As String
            Get
                Return ResourceManager.GetString("TROVA", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property TRV_logo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TRV_logo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Tubazioni_correnti_nel_cantina() As String
            Get
                Return ResourceManager.GetString("Tubazioni_correnti_nel_cantina", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tubazioni_incassate_a_paviment() As String
            Get
                Return ResourceManager.GetString("Tubazioni_incassate_a_paviment", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tubazioni_incassate_a_paviment0() As String
            Get
                Return ResourceManager.GetString("Tubazioni_incassate_a_paviment0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tutte_le_categorie_di_edifici_() As String
            Get
                Return ResourceManager.GetString("Tutte_le_categorie_di_edifici_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Uffici() As String
            Get
                Return ResourceManager.GetString("Uffici", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Uffici_alloggi_con_indice_norm() As String
            Get
                Return ResourceManager.GetString("Uffici_alloggi_con_indice_norm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Umidi() As String
            Get
                Return ResourceManager.GetString("Umidi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property umidificazione() As String
            Get
                Return ResourceManager.GetString("umidificazione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Umidità() As String
            Get
                Return ResourceManager.GetString("Umidità", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Umidità_interna_specifica_dell() As String
            Get
                Return ResourceManager.GetString("Umidità_interna_specifica_dell", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Umidità_relativa_interna_costa() As String
            Get
                Return ResourceManager.GetString("Umidità_relativa_interna_costa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Una_e_mail_di_conferma_ti_è_st() As String
            Get
                Return ResourceManager.GetString("Una_e_mail_di_conferma_ti_è_st", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Una_struttura_trovata_in_archi() As String
            Get
                Return ResourceManager.GetString("Una_struttura_trovata_in_archi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property undo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property undo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property UNI_12354_2_La_massa_deve_esse() As String
            Get
                Return ResourceManager.GetString("UNI_12354_2_La_massa_deve_esse", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property unisci_aree_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unisci_aree_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property unisci_pareti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unisci_pareti_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Unità_abitata() As String
            Get
                Return ResourceManager.GetString("Unità_abitata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Unità_con_solo_quota_involonta() As String
            Get
                Return ResourceManager.GetString("Unità_con_solo_quota_involonta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Unità_immobiliare() As String
            Get
                Return ResourceManager.GetString("Unità_immobiliare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property UNITÀ_IMMOBILIARE0() As String
            Get
                Return ResourceManager.GetString("UNITÀ_IMMOBILIARE0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Unità_in_affitto() As String
            Get
                Return ResourceManager.GetString("Unità_in_affitto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Unità_non_climatizzata() As String
            Get
                Return ResourceManager.GetString("Unità_non_climatizzata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Unità_sfitta() As String
            Get
                Return ResourceManager.GetString("Unità_sfitta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property unlock_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unlock_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Uno_o_più_campi_obbligatori_no() As String
            Get
                Return ResourceManager.GetString("Uno_o_più_campi_obbligatori_no", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Uno_o_più_elementi_hanno_porta() As String
            Get
                Return ResourceManager.GetString("Uno_o_più_elementi_hanno_porta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Uno_strato_non_ha_un_materiale() As String
            Get
                Return ResourceManager.GetString("Uno_strato_non_ha_un_materiale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property uta_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("uta_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property utente_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("utente_grande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Utilizza_la_tua_mail_e_la_tua_() As String
            Get
                Return ResourceManager.GetString("Utilizza_la_tua_mail_e_la_tua_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property VALIDO_FINO() As String
            Get
                Return ResourceManager.GetString("VALIDO_FINO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property valore() As String
            Get
                Return ResourceManager.GetString("valore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valore_attuale() As String
            Get
                Return ResourceManager.GetString("Valore_attuale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valore_di_Kv() As String
            Get
                Return ResourceManager.GetString("Valore_di_Kv", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valore_errato() As String
            Get
                Return ResourceManager.GetString("Valore_errato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valore_medio_mensile_della_pre() As String
            Get
                Return ResourceManager.GetString("Valore_medio_mensile_della_pre", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valore_mensile_della_temperatu() As String
            Get
                Return ResourceManager.GetString("Valore_mensile_della_temperatu", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valore_raggiungibile() As String
            Get
                Return ResourceManager.GetString("Valore_raggiungibile", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valore_utente() As String
            Get
                Return ResourceManager.GetString("Valore_utente", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valori_indicativi_della_condut() As String
            Get
                Return ResourceManager.GetString("Valori_indicativi_della_condut", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valutazione_del_tempo_di_ritor() As String
            Get
                Return ResourceManager.GetString("Valutazione_del_tempo_di_ritor", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property valutazione_economica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("valutazione_economica_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Valvola_non_assegnata() As String
            Get
                Return ResourceManager.GetString("Valvola_non_assegnata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valvola_non_assegnata_al_radia() As String
            Get
                Return ResourceManager.GetString("Valvola_non_assegnata_al_radia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valvola_non_calcolabile_Radiat() As String
            Get
                Return ResourceManager.GetString("Valvola_non_calcolabile_Radiat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valvola_senza_preregolazioni_R() As String
            Get
                Return ResourceManager.GetString("Valvola_senza_preregolazioni_R", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property valvola_termostatica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("valvola_termostatica_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property van_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("van_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property velocità_del_vento() As String
            Get
                Return ResourceManager.GetString("velocità_del_vento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ven() As String
            Get
                Return ResourceManager.GetString("ven", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Veneziane() As String
            Get
                Return ResourceManager.GetString("Veneziane", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property vent_ext() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vent_ext", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property vent_int() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vent_int", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ventilation() As String
            Get
                Return ResourceManager.GetString("ventilation", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ventilazione() As String
            Get
                Return ResourceManager.GetString("Ventilazione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ventilazione_meccanica_raffr_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilazione_meccanica_raffr_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ventilazione_meccanica_risc_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilazione_meccanica_risc_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ventilazione_meccanica_vent_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilazione_meccanica_vent_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ventilazione_meccanica_vent_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilazione_meccanica_vent_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ventilazione_naturale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilazione_naturale_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property VentilConvettore_con_coefficie() As String
            Get
                Return ResourceManager.GetString("VentilConvettore_con_coefficie", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property VentilConvettore_con_percentua() As String
            Get
                Return ResourceManager.GetString("VentilConvettore_con_percentua", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property VentilConvettore_con_potenza_a() As String
            Get
                Return ResourceManager.GetString("VentilConvettore_con_potenza_a", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ventilconvettori_valori_riferi() As String
            Get
                Return ResourceManager.GetString("Ventilconvettori_valori_riferi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Verifica() As String
            Get
                Return ResourceManager.GetString("Verifica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property verifica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verifica_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property verifica_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verifica_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Verificato() As String
            Get
                Return ResourceManager.GetString("Verificato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property verifiva_incentivi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verifiva_incentivi_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property VERSIONE_DEMO() As String
            Get
                Return ResourceManager.GetString("VERSIONE_DEMO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Versione_dimostrativa() As String
            Get
                Return ResourceManager.GetString("Versione_dimostrativa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Verticale() As String
            Get
                Return ResourceManager.GetString("Verticale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property verticali_pareti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("verticali_pareti_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property vetrato_verticale_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vetrato_verticale_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property vetro_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vetro_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property vetro_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vetro_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property video_play() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("video_play", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property videocorso() As String
            Get
                Return ResourceManager.GetString("videocorso", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property videocorso_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("videocorso_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property videocorso_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("videocorso_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property videotutorial_pannel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("videotutorial_pannel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Viscosità_dinamica_del_gas() As String
            Get
                Return ResourceManager.GetString("Viscosità_dinamica_del_gas", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property visibile_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("visibile_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property visibile_non_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("visibile_non_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property VISUALIZZA() As String
            Get
                Return ResourceManager.GetString("VISUALIZZA", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_e_se_permesso_modif() As String
            Get
                Return ResourceManager.GetString("Visualizza_e_se_permesso_modif", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_gli_esempi() As String
            Get
                Return ResourceManager.GetString("Visualizza_gli_esempi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_l_archivio_delle_an() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_delle_an", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_l_elenco_dei_gruppi() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_elenco_dei_gruppi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_solo_gli_elementi_p() As String
            Get
                Return ResourceManager.GetString("Visualizza_solo_gli_elementi_p", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vs_Ed_Conf() As String
            Get
                Return ResourceManager.GetString("Vs_Ed_Conf", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vs_Est() As String
            Get
                Return ResourceManager.GetString("Vs_Est", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vs_interno() As String
            Get
                Return ResourceManager.GetString("Vs_interno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vs_Ter() As String
            Get
                Return ResourceManager.GetString("Vs_Ter", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vs_ZNR() As String
            Get
                Return ResourceManager.GetString("Vs_ZNR", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_abbandonare_il_materiale_() As String
            Get
                Return ResourceManager.GetString("Vuoi_abbandonare_il_materiale_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_abbandonare_le_modifiche_() As String
            Get
                Return ResourceManager.GetString("Vuoi_abbandonare_le_modifiche_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_aprire_il_file_appena_esp() As String
            Get
                Return ResourceManager.GetString("Vuoi_aprire_il_file_appena_esp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_continuare_con_il_calcolo() As String
            Get
                Return ResourceManager.GetString("Vuoi_continuare_con_il_calcolo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_eliminare_l_allegato_sele() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_l_allegato_sele", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_eliminare_l_elemento_corr() As String
            Get
                Return ResourceManager.GetString("Vuoi_eliminare_l_elemento_corr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_proseguire_con_il_salvata() As String
            Get
                Return ResourceManager.GetString("Vuoi_proseguire_con_il_salvata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_ricalcolare_la_pressione_() As String
            Get
                Return ResourceManager.GetString("Vuoi_ricalcolare_la_pressione_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_ricalcolare_la_pressione_0() As String
            Get
                Return ResourceManager.GetString("Vuoi_ricalcolare_la_pressione_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_ricalcolare_pressione_nom() As String
            Get
                Return ResourceManager.GetString("Vuoi_ricalcolare_pressione_nom", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_sovrascrivere_la_copia_in() As String
            Get
                Return ResourceManager.GetString("Vuoi_sovrascrivere_la_copia_in", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property warning_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("warning_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property warning_24new() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("warning_24new", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property web() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("web", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Web1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Web1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

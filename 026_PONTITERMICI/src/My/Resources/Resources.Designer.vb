Option Strict On
Option Explicit On

Imports System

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PONTITERMICI.Resources", GetType(Resources).Assembly)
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
        
        Public ReadOnly Property _0_1_spessore_2_mm_3_4_W_mK() As String
            Get
                Return ResourceManager.GetString("_0_1_spessore_2_mm_3_4_W_mK", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _0_RalvaLin_Tutti_i_diritt() As String
            Get
                Return ResourceManager.GetString("_0_RalvaLin_Tutti_i_diritt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _00_quote() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_00_quote", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property _2017_0_Codice_cliente_1_2() As String
            Get
                Return ResourceManager.GetString("_2017_0_Codice_cliente_1_2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Clic_destro_b_termina_l_ins() As String
            Get
                Return ResourceManager.GetString("_b_Clic_destro_b_termina_l_ins", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Clic_destro_b_visualizza_la() As String
            Get
                Return ResourceManager.GetString("_b_Clic_destro_b_visualizza_la", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Clic_sinistro_b_aggiungi_un() As String
            Get
                Return ResourceManager.GetString("_b_Clic_sinistro_b_aggiungi_un", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Misura_b_la_lunghezza_uno_o() As String
            Get
                Return ResourceManager.GetString("_b_Misura_b_la_lunghezza_uno_o", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Misura_b_la_trasmittanza_lu() As String
            Get
                Return ResourceManager.GetString("_b_Misura_b_la_trasmittanza_lu", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Primo_clic_b_nel_punto_in_c() As String
            Get
                Return ResourceManager.GetString("_b_Primo_clic_b_nel_punto_in_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Primo_clic_b_nel_punto_in_c0() As String
            Get
                Return ResourceManager.GetString("_b_Primo_clic_b_nel_punto_in_c0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Primo_clic_b_nel_punto_in_c02() As String
            Get
                Return ResourceManager.GetString("_b_Primo_clic_b_nel_punto_in_c02", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Primo_clic_b_primo_punto_li() As String
            Get
                Return ResourceManager.GetString("_b_Primo_clic_b_primo_punto_li", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Primo_clic_b_su_uno_dei_ver() As String
            Get
                Return ResourceManager.GetString("_b_Primo_clic_b_su_uno_dei_ver", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Primo_clic_b_sull_oggetto_c() As String
            Get
                Return ResourceManager.GetString("_b_Primo_clic_b_sull_oggetto_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Secondo_clic_b_nel_punto_in() As String
            Get
                Return ResourceManager.GetString("_b_Secondo_clic_b_nel_punto_in", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Secondo_clic_b_secondo_punt() As String
            Get
                Return ResourceManager.GetString("_b_Secondo_clic_b_secondo_punt", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Secondo_clic_b_su_uno_dei_v() As String
            Get
                Return ResourceManager.GetString("_b_Secondo_clic_b_su_uno_dei_v", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _b_Taglia_tutti_i_poligoni_o_s() As String
            Get
                Return ResourceManager.GetString("_b_Taglia_tutti_i_poligoni_o_s", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _CALCOLO() As String
            Get
                Return ResourceManager.GetString("_CALCOLO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _con_conducibilità_termica_0_1() As String
            Get
                Return ResourceManager.GetString("_con_conducibilità_termica_0_1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _con_pilastro() As String
            Get
                Return ResourceManager.GetString("_con_pilastro", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _CONDIZIONI_AL_CONTORNO() As String
            Get
                Return ResourceManager.GetString("_CONDIZIONI_AL_CONTORNO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _di_0_dello_spessore_di_1_mm() As String
            Get
                Return ResourceManager.GetString("_di_0_dello_spessore_di_1_mm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _disposto_a_fasciare_completam() As String
            Get
                Return ResourceManager.GetString("_disposto_a_fasciare_completam", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _disposto_a_fasciare_parzialme() As String
            Get
                Return ResourceManager.GetString("_disposto_a_fasciare_parzialme", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _e_massa_volumica_di_0_1_kg_m() As String
            Get
                Return ResourceManager.GetString("_e_massa_volumica_di_0_1_kg_m", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _è_necessario_che_il_computer_() As String
            Get
                Return ResourceManager.GetString("_è_necessario_che_il_computer_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _esterno() As String
            Get
                Return ResourceManager.GetString("_esterno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _interno() As String
            Get
                Return ResourceManager.GetString("_interno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Invia_il_file_al_Servizio_di_() As String
            Get
                Return ResourceManager.GetString("_Invia_il_file_al_Servizio_di_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _MATERIALI() As String
            Get
                Return ResourceManager.GetString("_MATERIALI", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Modulo_PONTI_TERMICI() As String
            Get
                Return ResourceManager.GetString("_Modulo_PONTI_TERMICI", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _PONTE_TERMICO() As String
            Get
                Return ResourceManager.GetString("_PONTE_TERMICO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _soluzioni() As String
            Get
                Return ResourceManager.GetString("_soluzioni", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Versione_dimostrativa() As String
            Get
                Return ResourceManager.GetString("_Versione_dimostrativa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _VERSIONE_DIMOSTRATIVA0() As String
            Get
                Return ResourceManager.GetString("_VERSIONE_DIMOSTRATIVA0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property _Versione_in_prova() As String
            Get
                Return ResourceManager.GetString("_Versione_in_prova", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Abbandonare_le_modifiche() As String
            Get
                Return ResourceManager.GetString("Abbandonare_le_modifiche", resourceCulture)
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
        
        Public ReadOnly Property Accedi_all_area_di_TERMOTAB() As String
            Get
                Return ResourceManager.GetString("Accedi_all_area_di_TERMOTAB", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Accesso_Cloud_font_color_Gray_() As String
            Get
                Return ResourceManager.GetString("Accesso_Cloud_font_color_Gray_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Accesso_Cloud_font_color_Gray_0() As String
            Get
                Return ResourceManager.GetString("Accesso_Cloud_font_color_Gray_0", resourceCulture)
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
        
        Public ReadOnly Property Aggiorna_l_elenco_dei_material() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_dei_material", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Aggiungi_un_b_callout_b_al_dis() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_b_callout_b_al_dis", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Aggiungi_un_b_poligono_b_al_di() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_b_poligono_b_al_di", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Aggiungi_un_b_testo_b_al_diseg() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_b_testo_b_al_diseg", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Aggiungi_una_linea_di_b_condiz() As String
            Get
                Return ResourceManager.GetString("Aggiungi_una_linea_di_b_condiz", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Aiuto() As String
            Get
                Return ResourceManager.GetString("Aiuto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property altraparete() As String
            Get
                Return ResourceManager.GetString("altraparete", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Analizza() As String
            Get
                Return ResourceManager.GetString("Analizza", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Angoli_sporgenti_con_e_senza_p() As String
            Get
                Return ResourceManager.GetString("Angoli_sporgenti_con_e_senza_p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property angolo_00() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("angolo_00", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property angolo_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("angolo_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property angolo_02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("angolo_02", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property angolo_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("angolo_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Angolo_non_accettabile() As String
            Get
                Return ResourceManager.GetString("Angolo_non_accettabile", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Angolo_rientrante() As String
            Get
                Return ResourceManager.GetString("Angolo_rientrante", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property angolo_rientrante_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("angolo_rientrante_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property angolo_rientrante_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("angolo_rientrante_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Angolo_sporgente() As String
            Get
                Return ResourceManager.GetString("Angolo_sporgente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property angolo_sporgente_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("angolo_sporgente_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property angolo_sporgente_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("angolo_sporgente_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property angolo12() As String
            Get
                Return ResourceManager.GetString("angolo12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Annulla_l_ultimo_comando() As String
            Get
                Return ResourceManager.GetString("Annulla_l_ultimo_comando", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Annullo_il_calcolo() As String
            Get
                Return ResourceManager.GetString("Annullo_il_calcolo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Apre_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apre_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Apri_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apri_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Archivio_testi() As String
            Get
                Return ResourceManager.GetString("Archivio_testi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Assegna_allo_strato_un_materia() As String
            Get
                Return ResourceManager.GetString("Assegna_allo_strato_un_materia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Associa_ad_ogni_codice_il_mate() As String
            Get
                Return ResourceManager.GetString("Associa_ad_ogni_codice_il_mate", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_esiste_già_un_ponte() As String
            Get
                Return ResourceManager.GetString("Attenzione_esiste_già_un_ponte", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione_hai_deciso_di_sospe() As String
            Get
                Return ResourceManager.GetString("Attenzione_hai_deciso_di_sospe", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ATTENZIONE_Per_utilizzare_la_p() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE_Per_utilizzare_la_p", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attenzione0() As String
            Get
                Return ResourceManager.GetString("Attenzione0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Attiva_una_connessione_in_desk() As String
            Get
                Return ResourceManager.GetString("Attiva_una_connessione_in_desk", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property BALCONE() As String
            Get
                Return ResourceManager.GetString("BALCONE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property balcone1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("balcone1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property balcone1_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("balcone1_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property balcone11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("balcone11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property balcone2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("balcone2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property balcone2_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("balcone2_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property balcone3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("balcone3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property balcone3_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("balcone3_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property cad() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cad", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Calcola_il_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Calcola_il_ponte_termico", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Calcolo() As String
            Get
                Return ResourceManager.GetString("Calcolo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Calcolo_delle_temperature_in_c() As String
            Get
                Return ResourceManager.GetString("Calcolo_delle_temperature_in_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property CALCOLO0() As String
            Get
                Return ResourceManager.GetString("CALCOLO0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Cambia_la_cartella_dei_progett() As String
            Get
                Return ResourceManager.GetString("Cambia_la_cartella_dei_progett", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Cambia_la_cartella_dei_progett0() As String
            Get
                Return ResourceManager.GetString("Cambia_la_cartella_dei_progett0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Cambia_la_visualizzazione_del_() As String
            Get
                Return ResourceManager.GetString("Cambia_la_visualizzazione_del_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Cancello_la_descrizione_corren() As String
            Get
                Return ResourceManager.GetString("Cancello_la_descrizione_corren", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property carica_ico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carica_ico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property cassonetto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cassonetto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property cassonetto2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cassonetto2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ci_sono_dei_problemi_che_devi_() As String
            Get
                Return ResourceManager.GetString("Ci_sono_dei_problemi_che_devi_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Clicca_per_importare_da_questo() As String
            Get
                Return ResourceManager.GetString("Clicca_per_importare_da_questo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Clicca_per_importare_il_ponte_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_importare_il_ponte_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property clicca_per_impostare() As String
            Get
                Return ResourceManager.GetString("clicca_per_impostare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Clicca_per_visualizzare_la_lic() As String
            Get
                Return ResourceManager.GetString("Clicca_per_visualizzare_la_lic", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Codice() As String
            Get
                Return ResourceManager.GetString("Codice", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Codice_sbagliato() As String
            Get
                Return ResourceManager.GetString("Codice_sbagliato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Colora_tutti_gli_strati_a_cui_() As String
            Get
                Return ResourceManager.GetString("Colora_tutti_gli_strati_a_cui_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Colori_Alt_C() As String
            Get
                Return ResourceManager.GetString("Colori_Alt_C", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property colori_condutt_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colori_condutt_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property colori_materiale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colori_materiale_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property colori_nessuno_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colori_nessuno_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property colori_no() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colori_no", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property colori_vapore_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colori_vapore_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Commenti() As String
            Get
                Return ResourceManager.GetString("Commenti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Compenetrazione_parete_copertu() As String
            Get
                Return ResourceManager.GetString("Compenetrazione_parete_copertu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property compluvio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("compluvio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Compluvio_copertura() As String
            Get
                Return ResourceManager.GetString("Compluvio_copertura", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Compluvio_o_displuvio() As String
            Get
                Return ResourceManager.GetString("Compluvio_o_displuvio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property compluvio2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("compluvio2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Comune() As String
            Get
                Return ResourceManager.GetString("Comune", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Condivisione() As String
            Get
                Return ResourceManager.GetString("Condivisione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Condivisione_di() As String
            Get
                Return ResourceManager.GetString("Condivisione_di", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property condizioni_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condizioni_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Condizioni_al_contorno() As String
            Get
                Return ResourceManager.GetString("Condizioni_al_contorno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Condizioni_al_contorno_selezio() As String
            Get
                Return ResourceManager.GetString("Condizioni_al_contorno_selezio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property CONDIZIONI_AL_CONTORNO0() As String
            Get
                Return ResourceManager.GetString("CONDIZIONI_AL_CONTORNO0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property contorno_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contorno_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COPERTURA() As String
            Get
                Return ResourceManager.GetString("COPERTURA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property copertura_piana() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copertura_piana", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Copertura0() As String
            Get
                Return ResourceManager.GetString("Copertura0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property copia_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copia_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Copia_gli_elementi_selezionati() As String
            Get
                Return ResourceManager.GetString("Copia_gli_elementi_selezionati", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Copia_le_proprietà_del_materia() As String
            Get
                Return ResourceManager.GetString("Copia_le_proprietà_del_materia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Crea_un_nuovo_elemento() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_elemento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_0() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_1() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_10() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_10", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_2() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_3() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_4() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_5() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_5", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_6() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_6", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione_guidata_di_un_ponte_7() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_di_un_ponte_7", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Creazione12() As String
            Get
                Return ResourceManager.GetString("Creazione12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property CreazioneAngolo12() As String
            Get
                Return ResourceManager.GetString("CreazioneAngolo12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Credenziali_proxy_font_color_G() As String
            Get
                Return ResourceManager.GetString("Credenziali_proxy_font_color_G", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Credenziali_proxy_font_color_G0() As String
            Get
                Return ResourceManager.GetString("Credenziali_proxy_font_color_G0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Dati_del_mio_studio_font_color() As String
            Get
                Return ResourceManager.GetString("Dati_del_mio_studio_font_color", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Dati_generali_del_ponte_termic() As String
            Get
                Return ResourceManager.GetString("Dati_generali_del_ponte_termic", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property del_balcone() As String
            Get
                Return ResourceManager.GetString("del_balcone", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property del_cassonetto() As String
            Get
                Return ResourceManager.GetString("del_cassonetto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property del_pavimento() As String
            Get
                Return ResourceManager.GetString("del_pavimento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property dell_elemento_vetrato() As String
            Get
                Return ResourceManager.GetString("dell_elemento_vetrato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property della_copertura() As String
            Get
                Return ResourceManager.GetString("della_copertura", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property della_parete() As String
            Get
                Return ResourceManager.GetString("della_parete", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property della_porta() As String
            Get
                Return ResourceManager.GetString("della_porta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property DESCRIZIONE() As String
            Get
                Return ResourceManager.GetString("DESCRIZIONE", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Determinazione_della_mesh_di_c() As String
            Get
                Return ResourceManager.GetString("Determinazione_della_mesh_di_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Devi_effettuare_il_calcolo_pri() As String
            Get
                Return ResourceManager.GetString("Devi_effettuare_il_calcolo_pri", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Devi_prima_salvare_il_lavoro_c() As String
            Get
                Return ResourceManager.GetString("Devi_prima_salvare_il_lavoro_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Devi_rilasciare_il_colore_sopr() As String
            Get
                Return ResourceManager.GetString("Devi_rilasciare_il_colore_sopr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Devi_rilasciare_il_materiale_s() As String
            Get
                Return ResourceManager.GetString("Devi_rilasciare_il_materiale_s", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Devi_selezionare_almeno_due_po() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_almeno_due_po", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Devi_selezionare_almeno_un_pol() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_almeno_un_pol", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Digita_i_parametri_che_identif() As String
            Get
                Return ResourceManager.GetString("Digita_i_parametri_che_identif", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Digita_i_parametri_che_identif0() As String
            Get
                Return ResourceManager.GetString("Digita_i_parametri_che_identif0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Digita_i_parametri_dell_isolam() As String
            Get
                Return ResourceManager.GetString("Digita_i_parametri_dell_isolam", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Digita_il_codice_di_sblocco_te() As String
            Get
                Return ResourceManager.GetString("Digita_il_codice_di_sblocco_te", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Digita_il_nome_del_ponte_termi() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_ponte_termi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Digita_la_descrizione_del_pont() As String
            Get
                Return ResourceManager.GetString("Digita_la_descrizione_del_pont", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Disegna_solo_i_contorni_degli_() As String
            Get
                Return ResourceManager.GetString("Disegna_solo_i_contorni_degli_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property DISEGNO_CAD_dxf_dxf_dwg_dwg() As String
            Get
                Return ResourceManager.GetString("DISEGNO_CAD_dxf_dxf_dwg_dwg", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Disegno_del_ponte_termico_e_ma() As String
            Get
                Return ResourceManager.GetString("Disegno_del_ponte_termico_e_ma", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property DISEGNO_PONTE_TERMICO_dwg_dwg_() As String
            Get
                Return ResourceManager.GetString("DISEGNO_PONTE_TERMICO_dwg_dwg_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property DISEGNO_VETTORIALE_emf_emf() As String
            Get
                Return ResourceManager.GetString("DISEGNO_VETTORIALE_emf_emf", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Displuvio_copertura() As String
            Get
                Return ResourceManager.GetString("Displuvio_copertura", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Distanza_dall_estradosso() As String
            Get
                Return ResourceManager.GetString("Distanza_dall_estradosso", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property T_0_C() As String
            Get
                Return ResourceManager.GetString("T_0_C", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Distanza_misurata_Ltot_0_m() As String
            Get
                Return ResourceManager.GetString("Distanza_misurata_Ltot_0_m", resourceCulture)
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
        
        Public ReadOnly Property Doppio_clic_per_selezionare() As String
            Get
                Return ResourceManager.GetString("Doppio_clic_per_selezionare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property DXF_DWG_Alt_X() As String
            Get
                Return ResourceManager.GetString("DXF_DWG_Alt_X", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property E_necessario_inserire_un_valor() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property È_necessario_un_collegamento_a() As String
            Get
                Return ResourceManager.GetString("È_necessario_un_collegamento_a", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property È_presente_una_trave_di_dimens() As String
            Get
                Return ResourceManager.GetString("È_presente_una_trave_di_dimens", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property È_presente_una_trave_di_fondaz() As String
            Get
                Return ResourceManager.GetString("È_presente_una_trave_di_fondaz", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property È_presente_una_trave_di_largeh() As String
            Get
                Return ResourceManager.GetString("È_presente_una_trave_di_largeh", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property È_presente_una_trave_di_larghe() As String
            Get
                Return ResourceManager.GetString("È_presente_una_trave_di_larghe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property edificio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edificio_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Elimina_gli_elementi_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimina_gli_elementi_seleziona", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimina_il_documento_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimina_il_documento_seleziona", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimina_l_associazione_nome_ma() As String
            Get
                Return ResourceManager.GetString("Elimina_l_associazione_nome_ma", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimina_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elemento_selezionato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimina_l_elenco_degli_ultimi_() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elenco_degli_ultimi_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimina_tutte_le_associazioni_() As String
            Get
                Return ResourceManager.GetString("Elimina_tutte_le_associazioni_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimino_gli_elementi_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimino_gli_elementi_seleziona", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimino_il_ponte_termico_0() As String
            Get
                Return ResourceManager.GetString("Elimino_il_ponte_termico_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimino_l_associazione_0_1() As String
            Get
                Return ResourceManager.GetString("Elimino_l_associazione_0_1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Elimino_tutte_le_associazioni() As String
            Get
                Return ResourceManager.GetString("Elimino_tutte_le_associazioni", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Errore_durante_l_apertura_del_() As String
            Get
                Return ResourceManager.GetString("Errore_durante_l_apertura_del_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Errore_durante_l_apertura_del_0() As String
            Get
                Return ResourceManager.GetString("Errore_durante_l_apertura_del_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property errore_n() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("errore_n", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property estendi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("estendi_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Esterno() As String
            Get
                Return ResourceManager.GetString("Esterno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Flusso() As String
            Get
                Return ResourceManager.GetString("Flusso", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property FOGLIO_DI_CALCOLO_xls_xls() As String
            Get
                Return ResourceManager.GetString("FOGLIO_DI_CALCOLO_xls_xls", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fondazione_T() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fondazione_T", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fondazione_T_dx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fondazione_T_dx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fondazione_T_sx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fondazione_T_sx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Formato_non_riconosciuto() As String
            Get
                Return ResourceManager.GetString("Formato_non_riconosciuto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property FrecciaFlusso() As String
            Get
                Return ResourceManager.GetString("FrecciaFlusso", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property FunctionPlot() As String
            Get
                Return ResourceManager.GetString("FunctionPlot", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Geometria() As String
            Get
                Return ResourceManager.GetString("Geometria", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property help_ruota1() As String
            Get
                Return ResourceManager.GetString("help_ruota1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property help_ruota2() As String
            Get
                Return ResourceManager.GetString("help_ruota2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property help_trasla1() As String
            Get
                Return ResourceManager.GetString("help_trasla1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property help_trasla2() As String
            Get
                Return ResourceManager.GetString("help_trasla2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property help_trasla3() As String
            Get
                Return ResourceManager.GetString("help_trasla3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_0_rispetto_alla_parete() As String
            Get
                Return ResourceManager.GetString("Il_0_rispetto_alla_parete", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_balcone_si_estende_per_0_cm() As String
            Get
                Return ResourceManager.GetString("Il_balcone_si_estende_per_0_cm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_cassonetto_è_isolato_intern() As String
            Get
                Return ResourceManager.GetString("Il_cassonetto_è_isolato_intern", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_cassonetto_ha_dimensioni_di() As String
            Get
                Return ResourceManager.GetString("Il_cassonetto_ha_dimensioni_di", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_codice_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_codice_è_necessario", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_comando_agirà_solo_sui_poli() As String
            Get
                Return ResourceManager.GetString("Il_comando_agirà_solo_sui_poli", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_comando_agirà_su_tutti_i_po() As String
            Get
                Return ResourceManager.GetString("Il_comando_agirà_su_tutti_i_po", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_comando_è_attivo_solo_se_il() As String
            Get
                Return ResourceManager.GetString("Il_comando_è_attivo_solo_se_il", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_gruppo_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_gruppo_è_necessario", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_materiale_del_telaio_del_se() As String
            Get
                Return ResourceManager.GetString("Il_materiale_del_telaio_del_se", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_materiale_del_terreno_è_0() As String
            Get
                Return ResourceManager.GetString("Il_materiale_del_terreno_è_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_materiale_della_soglia_è_0() As String
            Get
                Return ResourceManager.GetString("Il_materiale_della_soglia_è_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_materiale_di_costruzione_de() As String
            Get
                Return ResourceManager.GetString("Il_materiale_di_costruzione_de", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_materiale_di_costruzione_de0() As String
            Get
                Return ResourceManager.GetString("Il_materiale_di_costruzione_de0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_materiale_isolante_è_0() As String
            Get
                Return ResourceManager.GetString("Il_materiale_isolante_è_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_materiale_non_appartiene_al() As String
            Get
                Return ResourceManager.GetString("Il_materiale_non_appartiene_al", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_mio_abbonamento_font_color_() As String
            Get
                Return ResourceManager.GetString("Il_mio_abbonamento_font_color_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_nome_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_nome_è_necessario", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_pavimento_prosegue_all_este() As String
            Get
                Return ResourceManager.GetString("Il_pavimento_prosegue_all_este", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_perimetro_del_pavimento_è_n() As String
            Get
                Return ResourceManager.GetString("Il_perimetro_del_pavimento_è_n", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_pilastro_è_isolato_con() As String
            Get
                Return ResourceManager.GetString("Il_pilastro_è_isolato_con", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_pilastro_è_isolato_con_uno_() As String
            Get
                Return ResourceManager.GetString("Il_pilastro_è_isolato_con_uno_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_ponte_termico_sarà_importat() As String
            Get
                Return ResourceManager.GetString("Il_ponte_termico_sarà_importat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_programma_non_è_stato_avvia() As String
            Get
                Return ResourceManager.GetString("Il_programma_non_è_stato_avvia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_programma_verrà_ora_avviato() As String
            Get
                Return ResourceManager.GetString("Il_programma_verrà_ora_avviato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_telaio_del_serramento_ha_di() As String
            Get
                Return ResourceManager.GetString("Il_telaio_del_serramento_ha_di", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_terreno_ricopre_la_parete_p() As String
            Get
                Return ResourceManager.GetString("Il_terreno_ricopre_la_parete_p", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_testo_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_testo_è_necessario", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impara_TERMOLOG_con_il_b_Vi_de() As String
            Get
                Return ResourceManager.GetString("Impara_TERMOLOG_con_il_b_Vi_de", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impara_TERMOLOG_con_il_b_Vi_de0() As String
            Get
                Return ResourceManager.GetString("Impara_TERMOLOG_con_il_b_Vi_de0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Importa_il_ponte_termico_in_fo() As String
            Get
                Return ResourceManager.GetString("Importa_il_ponte_termico_in_fo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Imposta_i_dati_del_comune() As String
            Get
                Return ResourceManager.GetString("Imposta_i_dati_del_comune", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Imposta_le_condizioni_al_conto() As String
            Get
                Return ResourceManager.GetString("Imposta_le_condizioni_al_conto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property In_questa_schermata_devi_assoc() As String
            Get
                Return ResourceManager.GetString("In_questa_schermata_devi_assoc", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property In_questa_schermata_trovi_il_d() As String
            Get
                Return ResourceManager.GetString("In_questa_schermata_trovi_il_d", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property In_questa_sezione_dello_wizard() As String
            Get
                Return ResourceManager.GetString("In_questa_sezione_dello_wizard", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property In_questa_sezione_dello_wizard0() As String
            Get
                Return ResourceManager.GetString("In_questa_sezione_dello_wizard0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property In_questa_sezione_dello_wizard1() As String
            Get
                Return ResourceManager.GetString("In_questa_sezione_dello_wizard1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property In_questa_sezione_dello_wizard2() As String
            Get
                Return ResourceManager.GetString("In_questa_sezione_dello_wizard2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property In_questa_sezione_dello_wizard3() As String
            Get
                Return ResourceManager.GetString("In_questa_sezione_dello_wizard3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property incolla_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("incolla_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property incolla_gli_elementi_copiati() As String
            Get
                Return ResourceManager.GetString("incolla_gli_elementi_copiati", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property incolla_le_proprietà_del_mater() As String
            Get
                Return ResourceManager.GetString("incolla_le_proprietà_del_mater", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Incolla_proprietà_del_material() As String
            Get
                Return ResourceManager.GetString("Incolla_proprietà_del_material", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Incolla_proprietà_del_material0() As String
            Get
                Return ResourceManager.GetString("Incolla_proprietà_del_material0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Indica_la_dimensione_della_men() As String
            Get
                Return ResourceManager.GetString("Indica_la_dimensione_della_men", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Indica_la_dimensione_della_men0() As String
            Get
                Return ResourceManager.GetString("Indica_la_dimensione_della_men0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Indica_la_geometria_del_telaio() As String
            Get
                Return ResourceManager.GetString("Indica_la_geometria_del_telaio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Indica_le_trasmittanze_delle_s() As String
            Get
                Return ResourceManager.GetString("Indica_le_trasmittanze_delle_s", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property infittimento() As String
            Get
                Return ResourceManager.GetString("infittimento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property infittisci_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("infittisci_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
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
        
        Public ReadOnly Property Installazione_non_corretta() As String
            Get
                Return ResourceManager.GetString("Installazione_non_corretta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Interno() As String
            Get
                Return ResourceManager.GetString("Interno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Introduci_almeno_un_muro() As String
            Get
                Return ResourceManager.GetString("Introduci_almeno_un_muro", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Introduci_almeno_un_punto() As String
            Get
                Return ResourceManager.GetString("Introduci_almeno_un_punto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Introduci_il_valore_della_tras() As String
            Get
                Return ResourceManager.GetString("Introduci_il_valore_della_tras", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Invia_il_file_solo_se_ti_è_sta() As String
            Get
                Return ResourceManager.GetString("Invia_il_file_solo_se_ti_è_sta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Isolamento() As String
            Get
                Return ResourceManager.GetString("Isolamento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ISOLAMENTO_PILASTRO() As String
            Get
                Return ResourceManager.GetString("ISOLAMENTO_PILASTRO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Isoterma() As String
            Get
                Return ResourceManager.GetString("Isoterma", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property L_angolo_formato_dalla_parete_() As String
            Get
                Return ResourceManager.GetString("L_angolo_formato_dalla_parete_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property L_angolo_formato_dalle_due_fal() As String
            Get
                Return ResourceManager.GetString("L_angolo_formato_dalle_due_fal", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property L_area_del_pavimento_è_nulla_I() As String
            Get
                Return ResourceManager.GetString("L_area_del_pavimento_è_nulla_I", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_conduttività_di_questo_stra() As String
            Get
                Return ResourceManager.GetString("La_conduttività_di_questo_stra", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_copertura_è_in_posizione_or() As String
            Get
                Return ResourceManager.GetString("La_copertura_è_in_posizione_or", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_lunghezza_della_fasciatura_() As String
            Get
                Return ResourceManager.GetString("La_lunghezza_della_fasciatura_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_stampa_non_è_attiva_nella_v() As String
            Get
                Return ResourceManager.GetString("La_stampa_non_è_attiva_nella_v", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property La_stratigrafia_0_1_è_descritt() As String
            Get
                Return ResourceManager.GetString("La_stratigrafia_0_1_è_descritt", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Larghezza() As String
            Get
                Return ResourceManager.GetString("Larghezza", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Larghezza_della_trave_non_acce() As String
            Get
                Return ResourceManager.GetString("Larghezza_della_trave_non_acce", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_aggiungicommento() As String
            Get
                Return ResourceManager.GetString("last_aggiungicommento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_callout() As String
            Get
                Return ResourceManager.GetString("last_callout", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_cc() As String
            Get
                Return ResourceManager.GetString("last_cc", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_inf() As String
            Get
                Return ResourceManager.GetString("last_inf", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_mis() As String
            Get
                Return ResourceManager.GetString("last_mis", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_poli() As String
            Get
                Return ResourceManager.GetString("last_poli", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_pp() As String
            Get
                Return ResourceManager.GetString("last_pp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Last_ruota() As String
            Get
                Return ResourceManager.GetString("Last_ruota", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_sel() As String
            Get
                Return ResourceManager.GetString("last_sel", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_taglia() As String
            Get
                Return ResourceManager.GetString("last_taglia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_taglia_3() As String
            Get
                Return ResourceManager.GetString("last_taglia_3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_taglia2() As String
            Get
                Return ResourceManager.GetString("last_taglia2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_trasc() As String
            Get
                Return ResourceManager.GetString("last_trasc", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Last_trasla() As String
            Get
                Return ResourceManager.GetString("Last_trasla", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property last_U() As String
            Get
                Return ResourceManager.GetString("last_U", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property LAYER_GEOMETRIA_PONTE_TERMICO() As String
            Get
                Return ResourceManager.GetString("LAYER_GEOMETRIA_PONTE_TERMICO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property LAYER_MATERIALI() As String
            Get
                Return ResourceManager.GetString("LAYER_MATERIALI", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Layers_Alt_L() As String
            Get
                Return ResourceManager.GetString("Layers_Alt_L", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property legenda_colori2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("legenda_colori2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Lo_spessore_complessivo_0_è_di() As String
            Get
                Return ResourceManager.GetString("Lo_spessore_complessivo_0_è_di", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Lungehzza_del_balcone_non_acce() As String
            Get
                Return ResourceManager.GetString("Lungehzza_del_balcone_non_acce", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Materiale() As String
            Get
                Return ResourceManager.GetString("Materiale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Materiale_a_conduttività_eleva() As String
            Get
                Return ResourceManager.GetString("Materiale_a_conduttività_eleva", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Materiale_di_TERMOLOG() As String
            Get
                Return ResourceManager.GetString("Materiale_di_TERMOLOG", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Materiale_file_XLS() As String
            Get
                Return ResourceManager.GetString("Materiale_file_XLS", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Materiale_pilastro() As String
            Get
                Return ResourceManager.GetString("Materiale_pilastro", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Materiale_trave() As String
            Get
                Return ResourceManager.GetString("Materiale_trave", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property MATERIALE0() As String
            Get
                Return ResourceManager.GetString("MATERIALE0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property MATERIALI() As String
            Get
                Return ResourceManager.GetString("MATERIALI", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property materiali_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("materiali_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Materiali_Alt_M() As String
            Get
                Return ResourceManager.GetString("Materiali_Alt_M", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Materiali_utilizzati() As String
            Get
                Return ResourceManager.GetString("Materiali_utilizzati", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property maz1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("maz1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property maz2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("maz2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property maz3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("maz3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property maz4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("maz4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Mese() As String
            Get
                Return ResourceManager.GetString("Mese", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property mese_critico() As String
            Get
                Return ResourceManager.GetString("mese_critico", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Mese_di_0() As String
            Get
                Return ResourceManager.GetString("Mese_di_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Mesh() As String
            Get
                Return ResourceManager.GetString("Mesh", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property messaggio_modificato() As String
            Get
                Return ResourceManager.GetString("messaggio_modificato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property MiniCORSO() As String
            Get
                Return ResourceManager.GetString("MiniCORSO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Misura_la_distanza() As String
            Get
                Return ResourceManager.GetString("Misura_la_distanza", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Misura_la_trasmittanza() As String
            Get
                Return ResourceManager.GetString("Misura_la_trasmittanza", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property misura_u_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misura_u_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property misura24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misura24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Misure_intermedie() As String
            Get
                Return ResourceManager.GetString("Misure_intermedie", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Modifica_l_elemento_selezionat() As String
            Get
                Return ResourceManager.GetString("Modifica_l_elemento_selezionat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Modifica_questo_elemento() As String
            Get
                Return ResourceManager.GetString("Modifica_questo_elemento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Mostra_delle_informazioni_rapi() As String
            Get
                Return ResourceManager.GetString("Mostra_delle_informazioni_rapi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Mostra_le_news_del_sito_www_lo() As String
            Get
                Return ResourceManager.GetString("Mostra_le_news_del_sito_www_lo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Mostra_le_opzioni_del_programm() As String
            Get
                Return ResourceManager.GetString("Mostra_le_opzioni_del_programm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property muffa_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("muffa_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property muffa_assente() As String
            Get
                Return ResourceManager.GetString("muffa_assente", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property muffa_PRESENTE() As String
            Get
                Return ResourceManager.GetString("muffa_PRESENTE", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property muretto() As String
            Get
                Return ResourceManager.GetString("muretto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property N_triangoli() As String
            Get
                Return ResourceManager.GetString("N_triangoli", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nessun_elemento_da_eliminare() As String
            Get
                Return ResourceManager.GetString("Nessun_elemento_da_eliminare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nessun_infittimento_aggiunto() As String
            Get
                Return ResourceManager.GetString("Nessun_infittimento_aggiunto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nessun_problema_riscontrato() As String
            Get
                Return ResourceManager.GetString("Nessun_problema_riscontrato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property nessuna_selezione() As String
            Get
                Return ResourceManager.GetString("nessuna_selezione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NO() As String
            Get
                Return ResourceManager.GetString("NO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_è_possibile_salvare_il_pro() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_salvare_il_pro", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_copiato_nessun_materia() As String
            Get
                Return ResourceManager.GetString("Non_hai_copiato_nessun_materia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_impostato_correttament() As String
            Get
                Return ResourceManager.GetString("Non_hai_impostato_correttament", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_il_balcone() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il_balcone", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_il_pavimen() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il_pavimen", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_il_ponte_t() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il_ponte_t", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_il_ponte_t0() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il_ponte_t0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_il_tipo_di() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il_tipo_di", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_il_vetro() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il_vetro", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_la_struttu() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_la_struttu", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_nessun_mat() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_nessun_mat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_nessuno_st() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_nessuno_st", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_hai_selezionato_nessuno_st0() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_nessuno_st0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_ho_trovato_nessun_poligono() As String
            Get
                Return ResourceManager.GetString("Non_ho_trovato_nessun_poligono", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_riesco_a_determinare_la_me() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_determinare_la_me", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_riesco_a_trovare_il_file_d() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_trovare_il_file_d", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Non_sono_riuscito_a_calcolare_() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_a_calcolare_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuova_certificazione_energetic() As String
            Get
                Return ResourceManager.GetString("Nuova_certificazione_energetic", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuova_contabilizzazione_UNI_10() As String
            Get
                Return ResourceManager.GetString("Nuova_contabilizzazione_UNI_10", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuova_diagnosi_energetica() As String
            Get
                Return ResourceManager.GetString("Nuova_diagnosi_energetica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuova_legge_10() As String
            Get
                Return ResourceManager.GetString("Nuova_legge_10", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuovo_impianto_di_riscaldament() As String
            Get
                Return ResourceManager.GetString("Nuovo_impianto_di_riscaldament", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuovo_impianto_solare_fotovolt() As String
            Get
                Return ResourceManager.GetString("Nuovo_impianto_solare_fotovolt", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuovo_impianto_solare_termico() As String
            Get
                Return ResourceManager.GetString("Nuovo_impianto_solare_termico", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuovo_libretto() As String
            Get
                Return ResourceManager.GetString("Nuovo_libretto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Nuovo_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Nuovo_ponte_termico", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ok1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property opzioni1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property orizzontale() As String
            Get
                Return ResourceManager.GetString("orizzontale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete() As String
            Get
                Return ResourceManager.GetString("Parete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_00() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_00", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_02", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_04", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_05", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_06() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_06", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_angolo_diverso() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_angolo_diverso", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Parete_balcone() As String
            Get
                Return ResourceManager.GetString("Parete_balcone", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_con_copertura() As String
            Get
                Return ResourceManager.GetString("Parete_con_copertura", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_con_pavimento_su_terren() As String
            Get
                Return ResourceManager.GetString("Parete_con_pavimento_su_terren", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_con_pilastro() As String
            Get
                Return ResourceManager.GetString("Parete_con_pilastro", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_copertura() As String
            Get
                Return ResourceManager.GetString("Parete_copertura", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_copertura_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_copertura_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Parete_copertura_piana() As String
            Get
                Return ResourceManager.GetString("Parete_copertura_piana", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete_diversa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_diversa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Parete_esterna_parete_interna() As String
            Get
                Return ResourceManager.GetString("Parete_esterna_parete_interna", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_inferiore() As String
            Get
                Return ResourceManager.GetString("Parete_inferiore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_interna() As String
            Get
                Return ResourceManager.GetString("Parete_interna", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_interna_con_parete_este() As String
            Get
                Return ResourceManager.GetString("Parete_interna_con_parete_este", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_pavimento() As String
            Get
                Return ResourceManager.GetString("Parete_pavimento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_pavimento_con_balcone() As String
            Get
                Return ResourceManager.GetString("Parete_pavimento_con_balcone", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_pavimento_su_terreno() As String
            Get
                Return ResourceManager.GetString("Parete_pavimento_su_terreno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_pavimento0() As String
            Get
                Return ResourceManager.GetString("Parete_pavimento0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_pilastro() As String
            Get
                Return ResourceManager.GetString("Parete_pilastro", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_principale() As String
            Get
                Return ResourceManager.GetString("Parete_principale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_serramento() As String
            Get
                Return ResourceManager.GetString("Parete_serramento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_serramento0() As String
            Get
                Return ResourceManager.GetString("Parete_serramento0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete0() As String
            Get
                Return ResourceManager.GetString("Parete0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete1_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete1_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property parete12() As String
            Get
                Return ResourceManager.GetString("parete12", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete2_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete2_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property parete3_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete3_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Passa_alla_modalità_di_selezio() As String
            Get
                Return ResourceManager.GetString("Passa_alla_modalità_di_selezio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pavimento() As String
            Get
                Return ResourceManager.GetString("Pavimento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property pavimento_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pavimento_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Per_inviare_il_file_all_assist() As String
            Get
                Return ResourceManager.GetString("Per_inviare_il_file_all_assist", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_migliorare_l_isolamento_al() As String
            Get
                Return ResourceManager.GetString("Per_migliorare_l_isolamento_al", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PILASTRO() As String
            Get
                Return ResourceManager.GetString("PILASTRO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property pilastro_angolo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pilastro_angolo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Pilastro_isolato() As String
            Get
                Return ResourceManager.GetString("Pilastro_isolato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property pilastro_parete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pilastro_parete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property platea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("platea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Poligoni() As String
            Get
                Return ResourceManager.GetString("Poligoni", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property poligono_disegna_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("poligono_disegna_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property poligono_taglio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("poligono_taglio_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property poligono_unisci_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("poligono_unisci_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ponte_3D_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponte_3D_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_Alt_P() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_Alt_P", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_dovuto_all_angol() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_dovuto_all_angol", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_dovuto_alla_giun() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_dovuto_alla_giun", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_dovuto_alla_giun0() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_dovuto_alla_giun0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_dovuto_alla_giun1() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_dovuto_alla_giun1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_dovuto_alla_giun2() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_dovuto_alla_giun2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_dovuto_alla_giun3() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_dovuto_alla_giun3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_dovuto_alla_pres() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_dovuto_alla_pres", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_dovuto_alla_pres0() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_dovuto_alla_pres0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_formato_dal_cont() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_formato_dal_cont", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_formato_dal_cont_cass() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_formato_dal_cont_cass", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_geometrico_forma() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_geometrico_forma", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_geometrico_forma0() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_geometrico_forma0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PONTE_TERMICO_PntX_PntX() As String
            Get
                Return ResourceManager.GetString("PONTE_TERMICO_PntX_PntX", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PonteTermico12() As String
            Get
                Return ResourceManager.GetString("PonteTermico12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PonteTermicoAngolo12() As String
            Get
                Return ResourceManager.GetString("PonteTermicoAngolo12", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ponti_direz_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponti_direz_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ponti_mesh_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponti_mesh_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ponti_temp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponti_temp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ponti_temp_mesh_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponti_temp_mesh_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PONTI_TERMICI_PntX_PntX() As String
            Get
                Return ResourceManager.GetString("PONTI_TERMICI_PntX_PntX", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Posizione_0_1_m() As String
            Get
                Return ResourceManager.GetString("Posizione_0_1_m", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Procedura_guidata_per_la_creaz() As String
            Get
                Return ResourceManager.GetString("Procedura_guidata_per_la_creaz", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Produce_una_relazione_di_calco() As String
            Get
                Return ResourceManager.GetString("Produce_una_relazione_di_calco", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Proprietà_F4() As String
            Get
                Return ResourceManager.GetString("Proprietà_F4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Psat_esterna_C() As String
            Get
                Return ResourceManager.GetString("Psat_esterna_C", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property psi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("psi_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property psi_quota_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("psi_quota_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Puoi_anche_specificare_la_pres() As String
            Get
                Return ResourceManager.GetString("Puoi_anche_specificare_la_pres", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Puoi_disegnare_il_ponte_termic() As String
            Get
                Return ResourceManager.GetString("Puoi_disegnare_il_ponte_termic", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Puoi_disegnare_il_ponte_termic0() As String
            Get
                Return ResourceManager.GetString("Puoi_disegnare_il_ponte_termic0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Puoi_eliminare_lo_strato_sotti() As String
            Get
                Return ResourceManager.GetString("Puoi_eliminare_lo_strato_sotti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Puoi_unire_lo_strato_sottile_c() As String
            Get
                Return ResourceManager.GetString("Puoi_unire_lo_strato_sottile_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Relazione_di_calcolo_il_ponte_() As String
            Get
                Return ResourceManager.GetString("Relazione_di_calcolo_il_ponte_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property rettangolare_sx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rettangolare_sx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ricambio_d_aria_del_locale_1_h() As String
            Get
                Return ResourceManager.GetString("Ricambio_d_aria_del_locale_1_h", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Riempie_gli_strati_del_colore_() As String
            Get
                Return ResourceManager.GetString("Riempie_gli_strati_del_colore_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Riempie_gli_strati_di_un_color() As String
            Get
                Return ResourceManager.GetString("Riempie_gli_strati_di_un_color", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Riempie_gli_strati_di_un_color0() As String
            Get
                Return ResourceManager.GetString("Riempie_gli_strati_di_un_color0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ripete_l_ultimo_comando() As String
            Get
                Return ResourceManager.GetString("Ripete_l_ultimo_comando", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ripristina_le_associazioni_sta() As String
            Get
                Return ResourceManager.GetString("Ripristina_le_associazioni_sta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Risvolto_completo() As String
            Get
                Return ResourceManager.GetString("Risvolto_completo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Risvolto_parziale() As String
            Get
                Return ResourceManager.GetString("Risvolto_parziale", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ruota_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ruota_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ruota_gli_elementi_selezionati() As String
            Get
                Return ResourceManager.GetString("Ruota_gli_elementi_selezionati", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ruota_gli_elementi_selezionati0() As String
            Get
                Return ResourceManager.GetString("Ruota_gli_elementi_selezionati0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ruota_gli_elementi_selezionati1() As String
            Get
                Return ResourceManager.GetString("Ruota_gli_elementi_selezionati1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ruota_gli_elementi_selezionati2() As String
            Get
                Return ResourceManager.GetString("Ruota_gli_elementi_selezionati2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Salva_il_documento_selezionato() As String
            Get
                Return ResourceManager.GetString("Salva_il_documento_selezionato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Salva_il_ponte_termico_in_form() As String
            Get
                Return ResourceManager.GetString("Salva_il_ponte_termico_in_form", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Salva_il_ponte_termico_in_form0() As String
            Get
                Return ResourceManager.GetString("Salva_il_ponte_termico_in_form0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Salva_il_ponte_termico_in_form1() As String
            Get
                Return ResourceManager.GetString("Salva_il_ponte_termico_in_form1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property screenshot_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("screenshot_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property seleziona() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("seleziona", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property seleziona_finestra_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("seleziona_finestra_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_gli_strati_e_risolvi() As String
            Get
                Return ResourceManager.GetString("Seleziona_gli_strati_e_risolvi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_comune_e_imposta_() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_comune_e_imposta_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_file_da_cui_impor() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_file_da_cui_impor", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_file_XLS_che_cont() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_file_XLS_che_cont", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_layer_che_contien() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_layer_che_contien", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_layer_che_contien0() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_layer_che_contien0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_layer_che_contien1() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_layer_che_contien1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_layer_da_cui_impo() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_layer_da_cui_impo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_nome_del_ponte_te() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_nome_del_ponte_te", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_il_ponte_termico_da_() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_ponte_termico_da_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_l_angolo_di_inclinaz() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_angolo_di_inclinaz", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_l_unità_di_misura_co() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_unità_di_misura_co", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_l_unità_di_misura_co0() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_unità_di_misura_co0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_l_unità_di_misura_co1() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_unità_di_misura_co1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_struttura_che_des() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_che_des", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_struttura_della_c() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_della_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_struttura_della_p() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_della_p", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_struttura_della_p0() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_della_p0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_struttura_della_p1() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_della_p1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_struttura_della_p2() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_della_p2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_struttura_della_p3() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_della_p3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_struttura_della_p4() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_della_p4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_struttura_oppure_() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_oppure_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_tipologia_del_pon() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_tipologia_del_pon", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_la_tipologia_di_pont() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_tipologia_di_pont", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_lo_strato() As String
            Get
                Return ResourceManager.GetString("Seleziona_lo_strato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_lo_strato_5() As String
            Get
                Return ResourceManager.GetString("Seleziona_lo_strato_5", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_tutti_gli_elementi_d() As String
            Get
                Return ResourceManager.GetString("Seleziona_tutti_gli_elementi_d", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Seleziona_un_materiale_dall_el() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_materiale_dall_el", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ser1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ser1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ser2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ser2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ser3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ser3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ser4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ser4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SERRAMENTO() As String
            Get
                Return ResourceManager.GetString("SERRAMENTO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_02", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_04", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Serramento_allineato_al_centro() As String
            Get
                Return ResourceManager.GetString("Serramento_allineato_al_centro", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Serramento_allineato_all_ester() As String
            Get
                Return ResourceManager.GetString("Serramento_allineato_all_ester", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Serramento_allineato_all_inter() As String
            Get
                Return ResourceManager.GetString("Serramento_allineato_all_inter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_inf_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_inf_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_inf_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_inf_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_mazzetta_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_mazzetta_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_mazzetta_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_mazzetta_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_sup_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_sup_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property serramento_sup_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_sup_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Si() As String
            Get
                Return ResourceManager.GetString("Si", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property snap_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snap_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property snap_griglia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snap_griglia_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property snap_griglia_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snap_griglia_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property snap_orto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snap_orto_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property snap_orto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snap_orto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property snap_vicino_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snap_vicino_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property snap_vicino_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snap_vicino_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property snapSI_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snapSI_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property soffitto() As String
            Get
                Return ResourceManager.GetString("soffitto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property solaio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solaio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property solaio_balcone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solaio_balcone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property sop1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sop1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property sop2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sop2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property sop3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sop3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property sop4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sop4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property specchia() As String
            Get
                Return ResourceManager.GetString("specchia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property specifica_calcolo() As String
            Get
                Return ResourceManager.GetString("specifica_calcolo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Specifica_i_parametri_che_defi() As String
            Get
                Return ResourceManager.GetString("Specifica_i_parametri_che_defi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Specifica_i_parametri_che_defi0() As String
            Get
                Return ResourceManager.GetString("Specifica_i_parametri_che_defi0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Specificare_la_stratigrafia_de() As String
            Get
                Return ResourceManager.GetString("Specificare_la_stratigrafia_de", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Spessore_dell_isolante_aggiunt() As String
            Get
                Return ResourceManager.GetString("Spessore_dell_isolante_aggiunt", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Spessore_dell_isolante_non_acc() As String
            Get
                Return ResourceManager.GetString("Spessore_dell_isolante_non_acc", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Spessore_isolante() As String
            Get
                Return ResourceManager.GetString("Spessore_isolante", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Spessore_isolante_2() As String
            Get
                Return ResourceManager.GetString("Spessore_isolante_2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Spessore_isolante_S1() As String
            Get
                Return ResourceManager.GetString("Spessore_isolante_S1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Stampa() As String
            Get
                Return ResourceManager.GetString("Stampa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Stampa_il_documento_selezionat() As String
            Get
                Return ResourceManager.GetString("Stampa_il_documento_selezionat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Stampa_l_immagine_corrente_in_() As String
            Get
                Return ResourceManager.GetString("Stampa_l_immagine_corrente_in_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Stampa_l_immagine_corrente_in_0() As String
            Get
                Return ResourceManager.GetString("Stampa_l_immagine_corrente_in_0", resourceCulture)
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
        
        Public ReadOnly Property String20() As String
            Get
                Return ResourceManager.GetString("String20", resourceCulture)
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
        
        Public ReadOnly Property String23() As String
            Get
                Return ResourceManager.GetString("String23", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String24() As String
            Get
                Return ResourceManager.GetString("String24", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String25() As String
            Get
                Return ResourceManager.GetString("String25", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String26() As String
            Get
                Return ResourceManager.GetString("String26", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String27() As String
            Get
                Return ResourceManager.GetString("String27", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String28() As String
            Get
                Return ResourceManager.GetString("String28", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String29() As String
            Get
                Return ResourceManager.GetString("String29", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String30() As String
            Get
                Return ResourceManager.GetString("String30", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String31() As String
            Get
                Return ResourceManager.GetString("String31", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property String32() As String
            Get
                Return ResourceManager.GetString("String32", resourceCulture)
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
        
        Public ReadOnly Property Strumenti_per_incollare_strati() As String
            Get
                Return ResourceManager.GetString("Strumenti_per_incollare_strati", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Strumenti_per_la_copia_di_stra() As String
            Get
                Return ResourceManager.GetString("Strumenti_per_la_copia_di_stra", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property STRUTTURA() As String
            Get
                Return ResourceManager.GetString("STRUTTURA", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property STRUTTURA0() As String
            Get
                Return ResourceManager.GetString("STRUTTURA0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Successivamente_ti_saranno_chi() As String
            Get
                Return ResourceManager.GetString("Successivamente_ti_saranno_chi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property successivo2() As String
            Get
                Return ResourceManager.GetString("successivo2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property T_est() As String
            Get
                Return ResourceManager.GetString("T_est", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property T_int() As String
            Get
                Return ResourceManager.GetString("T_int", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura() As String
            Get
                Return ResourceManager.GetString("Temperatura", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_esterna_media_mens() As String
            Get
                Return ResourceManager.GetString("Temperatura_esterna_media_mens", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_interna_del_locale() As String
            Get
                Return ResourceManager.GetString("Temperatura_interna_del_locale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Temperatura_T_C() As String
            Get
                Return ResourceManager.GetString("Temperatura_T_C", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property terra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("terra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property terra1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("terra1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property TERRENO() As String
            Get
                Return ResourceManager.GetString("TERRENO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property terreno_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("terreno_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Testerna_C() As String
            Get
                Return ResourceManager.GetString("Testerna_C", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Testo_disegno() As String
            Get
                Return ResourceManager.GetString("Testo_disegno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Testo_salvato_in_archivio() As String
            Get
                Return ResourceManager.GetString("Testo_salvato_in_archivio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property TIPOLOGIA_DI_PONTE_TERMICO() As String
            Get
                Return ResourceManager.GetString("TIPOLOGIA_DI_PONTE_TERMICO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property TMinima() As String
            Get
                Return ResourceManager.GetString("TMinima", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tra_il_serramento_e_la_parete_() As String
            Get
                Return ResourceManager.GetString("Tra_il_serramento_e_la_parete_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tra_il_serramento_e_la_parete_0() As String
            Get
                Return ResourceManager.GetString("Tra_il_serramento_e_la_parete_0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Tra_la_soglia_e_la_parete_è_in() As String
            Get
                Return ResourceManager.GetString("Tra_la_soglia_e_la_parete_è_in", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property trasla() As String
            Get
                Return ResourceManager.GetString("trasla", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Trasmittanza_U_misurata_0_W_mK() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_U_misurata_0_W_mK", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property TRAVE() As String
            Get
                Return ResourceManager.GetString("TRAVE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property trave1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trave1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property trave1_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trave1_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property trave2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trave2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property trave2_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trave2_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property trave3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trave3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property trave3_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trave3_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ucritica() As String
            Get
                Return ResourceManager.GetString("Ucritica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Umidità_relativa_esterna() As String
            Get
                Return ResourceManager.GetString("Umidità_relativa_esterna", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Umidità_relativa_interna_del_l() As String
            Get
                Return ResourceManager.GetString("Umidità_relativa_interna_del_l", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property una_fasciatura_completa() As String
            Get
                Return ResourceManager.GetString("una_fasciatura_completa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property una_fasciatura_parziale() As String
            Get
                Return ResourceManager.GetString("una_fasciatura_parziale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property UNITÀ_DI_MISURA_E_CONDIZIONI_A() As String
            Get
                Return ResourceManager.GetString("UNITÀ_DI_MISURA_E_CONDIZIONI_A", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Uno_o_più_strati_hanno_una_con() As String
            Get
                Return ResourceManager.GetString("Uno_o_più_strati_hanno_una_con", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property uno_strato() As String
            Get
                Return ResourceManager.GetString("uno_strato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property valore_massimo_0_cm() As String
            Get
                Return ResourceManager.GetString("valore_massimo_0_cm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property valore_minimo_0_cm() As String
            Get
                Return ResourceManager.GetString("valore_minimo_0_cm", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Valore_non_accettabile_della_r() As String
            Get
                Return ResourceManager.GetString("Valore_non_accettabile_della_r", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property velux() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("velux", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Verifica_di_non_aver_lasciato_() As String
            Get
                Return ResourceManager.GetString("Verifica_di_non_aver_lasciato_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property verticale() As String
            Get
                Return ResourceManager.GetString("verticale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_l_archivio_del_prog() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_del_prog", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Visualizza_le_domande_frequent() As String
            Get
                Return ResourceManager.GetString("Visualizza_le_domande_frequent", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_aprire_il_file_appena_esp() As String
            Get
                Return ResourceManager.GetString("Vuoi_aprire_il_file_appena_esp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_calcolare() As String
            Get
                Return ResourceManager.GetString("Vuoi_calcolare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_cancellare_definitivament() As String
            Get
                Return ResourceManager.GetString("Vuoi_cancellare_definitivament", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_cancellare_il_documento_c() As String
            Get
                Return ResourceManager.GetString("Vuoi_cancellare_il_documento_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_importare_un_poligono_dag() As String
            Get
                Return ResourceManager.GetString("Vuoi_importare_un_poligono_dag", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_ricalcolare() As String
            Get
                Return ResourceManager.GetString("Vuoi_ricalcolare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_salvare_il_progetto_corre() As String
            Get
                Return ResourceManager.GetString("Vuoi_salvare_il_progetto_corre", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Vuoi_sostituire_il_materiale_0() As String
            Get
                Return ResourceManager.GetString("Vuoi_sostituire_il_materiale_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property warning_n() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("warning_n", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property wizardZone1() As String
            Get
                Return ResourceManager.GetString("wizardZone1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property wizardZone2() As String
            Get
                Return ResourceManager.GetString("wizardZone2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property znr1_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("znr1_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property znr11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("znr11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property znr2_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("znr2_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property znr21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("znr21", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property znr3_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("znr3_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property znr31() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("znr31", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property zonanr() As String
            Get
                Return ResourceManager.GetString("zonanr", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property FolderOpen_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FolderOpen_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RefreshArrow_Green_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshArrow_Green_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Wizard_ponti_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wizard_ponti_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property aggiorna_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiorna_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property analizza_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("analizza_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property apriechiudi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apriechiudi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property archivi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("archivi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property bar_apri_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_apri_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property bar_nuovo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_nuovo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property bar_salva_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_salva_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property calcola_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcola_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property callout_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("callout_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property coordinate_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("coordinate_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property dati_generali_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dati_generali_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property elimina_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property elimina_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property esporta_cad_bim_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esporta_cad_bim_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("find", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property generica_TV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property help_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property importa_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("importa_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property limiti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("limiti_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property lock_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lock_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property modifica_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property multi_stampa_esporta_comp_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("multi_stampa_esporta_comp_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property nuovo_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property opzioni_stampa_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni_stampa_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pointer_grigio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pointer_grigio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property preferiti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferiti_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property redo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("redo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property salva() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property specchia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("specchia_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property stampa_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property stampa_relazione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_relazione", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property testo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("testo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property top_interfaccia_TRM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_interfaccia_TRM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property undo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property unlock_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unlock_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property videocorso_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("videocorso_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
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
        
        Public ReadOnly Property warning_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("warning_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property wizard_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizard_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property xls_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("xls_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
    End Module
End Namespace
